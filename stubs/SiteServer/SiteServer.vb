' Stand-in for the web servers the program talks to (video pages, media files, thumbnails, vendor,
' update and licence servers). Listens on 127.0.0.1:PORT (first argument, default 8765) and also
' works as an HTTP proxy for any host: every request is answered by its path alone.
'   /media/NAME.wav                -> a 3 s 440 Hz PCM WAV, sent in slow chunks (about 2.5 s) with Content-Length
'   other path or query containing 326077980 -> HTML video page: <title>Tone NAME</title> and <source src="/media/NAME.wav">
'   path ending .jpg/.jpeg/.png/.gif -> a small generated image
'   anything else                  -> text/plain "0" (licence and registration requests are always refused)
Module Program

    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8765)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SiteServer listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Try
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Latin1)
                Dim requestLine As String = reader.ReadLine()
                If String.IsNullOrEmpty(requestLine) Then Exit Sub
                Dim bodyLength As Integer = 0
                Dim header As String = reader.ReadLine()
                Do While Not String.IsNullOrEmpty(header)
                    If header.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then bodyLength = CInt(header.Substring(15).Trim())
                    header = reader.ReadLine()
                Loop
                If bodyLength > 0 Then reader.ReadBlock(New Char(bodyLength - 1) {}, 0, bodyLength)

                Dim parts As String() = requestLine.Split(" "c)
                Dim target As String = If(parts.Length > 1, parts(1), "/")
                Dim pathAndQuery As String = If(target.StartsWith("/"), target, New Uri(target).PathAndQuery)
                Dim path As String = pathAndQuery.Split("?"c)(0)
                Dim name As String = New String(Array.FindAll(IO.Path.GetFileNameWithoutExtension(path.TrimEnd("/"c)).ToCharArray(), AddressOf Char.IsLetterOrDigit))
                If name.Length = 0 Then name = "video"
                Dim extension As String = IO.Path.GetExtension(path).ToLowerInvariant()

                If path.StartsWith("/media/") AndAlso extension = ".wav" Then
                    Send(stream, requestLine, "audio/wav", MakeWave(3, 440), 25)
                ElseIf pathAndQuery.Contains("326077980") Then
                    Dim page As String = "<html><head><title>Tone " & name & "</title></head><body>" &
                        "<video controls><source src=""/media/" & name & ".wav"" type=""audio/wav""></video></body></html>"
                    Send(stream, requestLine, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(page), 1)
                ElseIf extension = ".jpg" OrElse extension = ".jpeg" OrElse extension = ".png" OrElse extension = ".gif" Then
                    Send(stream, requestLine, "image/" & If(extension = ".jpg", "jpeg", extension.Substring(1)), MakeImage(extension), 1)
                Else
                    Send(stream, requestLine, "text/plain", Encoding.ASCII.GetBytes("0"), 1)
                End If
            Catch ex As Exception
                Console.WriteLine("  failed: " & ex.Message)
            End Try
        End Using
    End Sub

    ' Sends a 200 answer, its body split into chunks with 100 ms between them.
    Private Sub Send(ByVal stream As Stream, ByVal requestLine As String, ByVal contentType As String, ByVal body As Byte(), ByVal chunks As Integer)
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & requestLine & " -> 200 " & contentType & " " & body.Length)
        Dim head As String = "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: " & contentType & vbCrLf &
            "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
        stream.Write(Latin1.GetBytes(head), 0, head.Length)
        If requestLine.StartsWith("HEAD ") Then Exit Sub
        Dim chunkSize As Integer = CInt(Math.Ceiling(body.Length / chunks))
        For offset As Integer = 0 To body.Length - 1 Step chunkSize
            If offset > 0 Then Thread.Sleep(100)
            stream.Write(body, offset, Math.Min(chunkSize, body.Length - offset))
        Next
    End Sub

    ' A mono 16-bit 22050 Hz PCM WAV file holding a sine tone.
    Private Function MakeWave(ByVal seconds As Integer, ByVal frequency As Double) As Byte()
        Const Rate As Integer = 22050
        Dim samples As Integer = Rate * seconds
        Using buffer As New MemoryStream(), writer As New BinaryWriter(buffer)
            writer.Write(Encoding.ASCII.GetBytes("RIFF")) : writer.Write(36 + samples * 2) : writer.Write(Encoding.ASCII.GetBytes("WAVEfmt "))
            writer.Write(16) : writer.Write(CShort(1)) : writer.Write(CShort(1)) : writer.Write(Rate) : writer.Write(Rate * 2) : writer.Write(CShort(2)) : writer.Write(CShort(16))
            writer.Write(Encoding.ASCII.GetBytes("data")) : writer.Write(samples * 2)
            For i As Integer = 0 To samples - 1
                writer.Write(CShort(Math.Sin(2 * Math.PI * frequency * i / Rate) * 8000))
            Next
            writer.Flush()
            Return buffer.ToArray()
        End Using
    End Function

    Private Function MakeImage(ByVal extension As String) As Byte()
        Using picture As New Bitmap(120, 90), canvas As Graphics = Graphics.FromImage(picture), buffer As New MemoryStream()
            canvas.Clear(Color.SteelBlue)
            canvas.FillEllipse(Brushes.White, 40, 25, 40, 40)
            picture.Save(buffer, If(extension = ".png", ImageFormat.Png, If(extension = ".gif", ImageFormat.Gif, ImageFormat.Jpeg)))
            Return buffer.ToArray()
        End Using
    End Function

End Module

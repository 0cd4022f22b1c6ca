' Stand-in for the COM library videoDownloaderLib (class link), which found a video page's media
' link and downloaded files. Here it fetches the page over HTTP and takes the HTML <title> and the
' first <source src> or <video src> as title and media link; downloads run on their own threads
' and report libcurl-style error codes. Events are raised on those worker threads.
Namespace videoDownloaderLib

    Public Class link

        Public Event linkFound(ByVal kind As Integer, ByVal pageUrl As String, ByVal title As String, ByVal link As String)
        Public Event progress(ByVal key As String, ByVal status As String, ByVal message As String, ByVal totalBytes As Double, ByVal receivedBytes As Double, ByVal percent As Integer, ByVal speed As Double, ByVal elapsed As Integer, ByVal remaining As Integer)
        Public Event finished(ByVal key As String, ByVal status As String, ByVal errorCode As Integer)

        ''' <summary>1 = use proxyName ("host:port") and proxyUser ("user:password" or "user").</summary>
        Public Property isUsingProxy As Integer
        Public Property proxyName As String = String.Empty
        Public Property proxyUser As String = String.Empty

        Private _licenceKey As Integer() = New Integer(3) {}
        Private _threadCount As Integer
        ' Running downloads by key, with the request that can be aborted to cancel them.
        Private ReadOnly _downloads As New Dictionary(Of String, HttpWebRequest)
        Private ReadOnly _cancelled As New HashSet(Of String)

        Private Shared ReadOnly TitlePattern As New Regex("<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private Shared ReadOnly MediaPattern As New Regex("<(?:source|video)\b[^>]*?\bsrc\s*=\s*[""']([^""']+)[""']", RegexOptions.IgnoreCase)

        Public ReadOnly Property isDownloading As Boolean
            Get
                SyncLock _downloads
                    Return _downloads.Count > 0
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property canEnd As Boolean
            Get
                Return Thread.VolatileRead(_threadCount) = 0
            End Get
        End Property

        Public Sub setLicenceKey(ByVal a As Integer, ByVal b As Integer, ByVal c As Integer, ByVal d As Integer)
            _licenceKey = New Integer() {a, b, c, d}
        End Sub

        Public Sub getVideoLinkAsync(ByVal pageUrl As String)
            StartWorker(Sub() FindLink(pageUrl))
        End Sub

        Public Sub download(ByVal url As String, ByVal fileName As String, ByVal key As String)
            SyncLock _downloads
                _cancelled.Remove(key)
                _downloads(key) = Nothing
            End SyncLock
            StartWorker(Sub() DownloadFile(url, fileName, key))
        End Sub

        Public Sub cancelDownload(ByVal key As String)
            Dim request As HttpWebRequest = Nothing
            SyncLock _downloads
                If Not _downloads.TryGetValue(key, request) Then Exit Sub
                _cancelled.Add(key)
            End SyncLock
            If request IsNot Nothing Then request.Abort()
        End Sub

        Public Sub cancelALL()
            Dim keys As List(Of String)
            SyncLock _downloads
                keys = New List(Of String)(_downloads.Keys)
            End SyncLock
            For Each key As String In keys
                cancelDownload(key)
            Next
        End Sub

        Private Sub StartWorker(ByVal work As ThreadStart)
            Interlocked.Increment(_threadCount)
            Dim worker As New Thread(Sub()
                                         Try
                                             work()
                                         Finally
                                             Interlocked.Decrement(_threadCount)
                                         End Try
                                     End Sub)
            worker.IsBackground = True
            worker.Start()
        End Sub

        Private Function CreateRequest(ByVal url As String) As HttpWebRequest
            Dim request As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            request.Timeout = 30000
            request.ReadWriteTimeout = 30000
            If isUsingProxy = 1 AndAlso proxyName.Length > 0 Then
                Dim parts As String() = proxyName.Split(":"c)
                Dim proxy As New WebProxy(parts(0), If(parts.Length > 1, CInt(Val(parts(1))), 80))
                If proxyUser.Length > 0 Then
                    Dim credentials As String() = proxyUser.Split(New Char() {":"c}, 2)
                    proxy.Credentials = New NetworkCredential(credentials(0), If(credentials.Length > 1, credentials(1), String.Empty))
                End If
                request.Proxy = proxy
            End If
            Return request
        End Function

        Private Sub FindLink(ByVal pageUrl As String)
            Dim title As String = String.Empty
            Dim media As String = String.Empty
            Try
                Dim page As String
                Using response As WebResponse = CreateRequest(pageUrl).GetResponse(),
                      reader As New StreamReader(response.GetResponseStream())
                    page = reader.ReadToEnd()
                End Using
                Dim found As Match = MediaPattern.Match(page)
                If found.Success Then
                    media = New Uri(New Uri(pageUrl), WebUtility.HtmlDecode(found.Groups(1).Value)).AbsoluteUri
                    found = TitlePattern.Match(page)
                    If found.Success Then title = WebUtility.HtmlDecode(found.Groups(1).Value).Trim()
                End If
            Catch ex As Exception
                media = String.Empty
            End Try
            If media.Length > 0 Then
                RaiseEvent linkFound(1, pageUrl, title, media)
            Else
                RaiseEvent linkFound(0, pageUrl, String.Empty, String.Empty)
            End If
        End Sub

        Private Sub DownloadFile(ByVal url As String, ByVal fileName As String, ByVal key As String)
            Dim errorCode As Integer = 0
            Dim status As String = "finished"
            Dim total As Double = 0
            Dim received As Double = 0
            Dim writing As Boolean = False
            Dim clock As Stopwatch = Stopwatch.StartNew()
            Try
                Dim request As HttpWebRequest = CreateRequest(url)
                SyncLock _downloads
                    If _cancelled.Contains(key) Then Throw New WebException("cancelled", WebExceptionStatus.RequestCanceled)
                    _downloads(key) = request
                End SyncLock
                Using response As WebResponse = request.GetResponse(),
                      source As Stream = response.GetResponseStream()
                    total = Math.Max(response.ContentLength, 0)
                    writing = True
                    Using target As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                        writing = False
                        Dim buffer(16383) As Byte
                        Dim lastReport As Long = -1000
                        Do
                            Dim count As Integer = source.Read(buffer, 0, buffer.Length)
                            If count <= 0 Then Exit Do
                            writing = True
                            target.Write(buffer, 0, count)
                            writing = False
                            received += count
                            If clock.ElapsedMilliseconds - lastReport >= 250 Then
                                lastReport = clock.ElapsedMilliseconds
                                ReportProgress(key, "downloading", total, received, clock)
                            End If
                        Loop
                    End Using
                End Using
                If total > 0 AndAlso received < total Then
                    errorCode = 18
                Else
                    ReportProgress(key, "downloading", If(total > 0, total, received), received, clock)
                End If
            Catch ex As Exception When writing
                errorCode = 23
            Catch ex As WebException
                Select Case ex.Status
                    Case WebExceptionStatus.NameResolutionFailure : errorCode = 6
                    Case WebExceptionStatus.ProxyNameResolutionFailure : errorCode = 5
                    Case WebExceptionStatus.ConnectFailure : errorCode = 7
                    Case WebExceptionStatus.Timeout : errorCode = 28
                    Case WebExceptionStatus.ProtocolError : errorCode = 22
                    Case WebExceptionStatus.RequestCanceled : errorCode = 42
                    Case Else : errorCode = If(received > 0, 18, 56)
                End Select
            Catch ex As IOException
                errorCode = If(received > 0, 18, 56)
            Catch ex As UriFormatException
                errorCode = 3
            Catch ex As NotSupportedException
                errorCode = 1
            Catch ex As Exception
                errorCode = 2
            End Try
            SyncLock _downloads
                If _cancelled.Remove(key) Then errorCode = 42
                _downloads.Remove(key)
            End SyncLock
            If errorCode <> 0 Then status = If(errorCode = 42, "cancelled", "error")
            RaiseEvent finished(key, status, errorCode)
        End Sub

        Private Sub ReportProgress(ByVal key As String, ByVal status As String, ByVal total As Double, ByVal received As Double, ByVal clock As Stopwatch)
            Dim seconds As Double = Math.Max(clock.Elapsed.TotalSeconds, 0.001)
            Dim speed As Double = received / seconds
            Dim percent As Integer = If(total > 0, CInt(Math.Min(100, received * 100 / total)), 0)
            Dim remaining As Integer = If(total > 0 AndAlso speed > 0, CInt((total - received) / speed), 0)
            RaiseEvent progress(key, status, String.Empty, total, received, percent, speed, CInt(Math.Floor(seconds)), remaining)
        End Sub

    End Class

End Namespace

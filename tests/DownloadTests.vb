Imports System.Net
Imports System.Threading

''' <summary>
''' The download panel as the program builds it: the main window's own instance, shown, with the
''' settings and the output in a fresh folder. A loopback web server stands for the video sites: a
''' path with the page marker 326077980 is a video page titled "Tone" and the path's last part,
''' whose media link is /media/(that part).wav, unless the path holds "nolink"; a media file is a
''' short WAV sent in ten pieces over a second, or a 404 when its name holds "missing".
''' </summary>
Friend NotInheritable Class DownloadPanel
    Implements IDisposable

    Public ReadOnly Form As MainForm
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()) & Path.DirectorySeparatorChar
    Private ReadOnly _listener As New HttpListener
    Private ReadOnly _address As String

    Public Sub New()
        StorageHelper._basePath = Folder
        StorageHelper.EnsureAppDataFolder()
        VideoConfig.IsAddingRecord = False
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        _address = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        _listener.Prefixes.Add(_address)
        _listener.Start()
        Dim server As New Thread(AddressOf Serve) With {.IsBackground = True}
        server.Start()
        Form = YoutubeToMp3.My.MyProject.Forms.MainForm
        Form.Show()
        Utilities.DataFolder = Folder
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Panel As DownloadControl
        Get
            Return VideoConfig.Player
        End Get
    End Property

    Public Function Page(ByVal name As String) As String
        Return _address & "watch/326077980/" & name
    End Function

    Public Function Records() As ConversionSettings()
        Return Utilities.RecordList.Where(Function(record) record IsNot Nothing).ToArray()
    End Function

    ''' <summary>Runs the message loop, as the program's would, until the condition holds.</summary>
    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If clock.Elapsed.TotalSeconds > seconds Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Runs a command of the list's context menu as its item for the first selected row.</summary>
    Public Sub MenuCommand(ByVal handler As String)
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(handler, Nothing)
        item.Tag = Panel.TreeList1.Selection(0)
        GetType(DownloadControl).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Panel, New Object() {item, EventArgs.Empty})
    End Sub

    ''' <summary>A mono 16-bit 8000 Hz WAV of one second holding a tone.</summary>
    Public Shared Function Wave() As Byte()
        Dim samples As Integer = 8000
        Using data As New MemoryStream, writer As New BinaryWriter(data)
            writer.Write(Text.Encoding.ASCII.GetBytes("RIFF")) : writer.Write(36 + samples * 2) : writer.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            writer.Write(16) : writer.Write(CShort(1)) : writer.Write(CShort(1)) : writer.Write(8000) : writer.Write(16000) : writer.Write(CShort(2)) : writer.Write(CShort(16))
            writer.Write(Text.Encoding.ASCII.GetBytes("data")) : writer.Write(samples * 2)
            For i As Integer = 0 To samples - 1
                writer.Write(CShort(8000 * Math.Sin(i * 2 * Math.PI * 440 / 8000)))
            Next
            Return data.ToArray()
        End Using
    End Function

    Private Sub Serve()
        Do
            Dim context As HttpListenerContext
            Try
                context = _listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            ThreadPool.QueueUserWorkItem(Sub() Answer(context))
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Try
            Dim path As String = context.Request.Url.AbsolutePath
            Dim name As String = path.Substring(path.LastIndexOf("/"c) + 1)
            Dim body As Byte()
            If path.Contains("326077980") Then
                body = Text.Encoding.UTF8.GetBytes("<html><head><title>Tone " & name & "</title></head><body>" &
                    If(path.Contains("nolink"), String.Empty, "<video><source src=""/media/" & name & ".wav""></video>") & "</body></html>")
            ElseIf path.StartsWith("/media/") AndAlso Not path.Contains("missing") Then
                body = Wave()
            Else
                context.Response.StatusCode = 404
                context.Response.Close()
                Exit Sub
            End If
            context.Response.ContentLength64 = body.Length
            Dim piece As Integer = If(path.StartsWith("/media/"), body.Length \ 10 + 1, body.Length)
            For offset As Integer = 0 To body.Length - 1 Step piece
                If offset > 0 Then Thread.Sleep(100)
                context.Response.OutputStream.Write(body, offset, Math.Min(piece, body.Length - offset))
            Next
            context.Response.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Lets page lookups still running end first, so none reaches the next test's list.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        WaitFor(Function() Panel.DOWNLOADER2.canEnd)
        Form.Close()
        Form.Dispose()
        _listener.Close()
    End Sub

End Class

''' <summary>
''' The download panel's jobs: an address typed into the URL box, a list from the links dialog, a
''' video queued by the search panel, and the unregistered limits on them.
''' </summary>
Public Class DownloadTests

    <Fact>
    Public Sub GetAudioLooksUpTheAddressAndDownloadsIntoTheOutputFolder()
        Using download As New DownloadPanel
            download.Panel.TextBox2.Text = download.Page("first")
            download.Panel.bt_FetchLink.PerformClick()
            DownloadPanel.WaitFor(Function() download.Records().Length = 1 AndAlso download.Records()(0).TrimEnd >= 2)
            Dim record As ConversionSettings = download.Records()(0)
            Assert.Equal(download.Page("first"), record.PageUrl)
            Assert.EndsWith("/media/first.wav", record.Url)
            Assert.Equal(1, download.Panel.TreeList1.Nodes.Count)
            Assert.Equal(DownloadPanel.Wave().Length, record.ReceivedBytes)
            Assert.Contains(Directory.GetFiles(download.Folder), Function(file) New FileInfo(file).Length = DownloadPanel.Wave().Length)
        End Using
    End Sub

    ''' <summary>
    ''' The pages are named with digits the title filter keeps (its characters are a placeholder),
    ''' so each download gets a file of its own.
    ''' </summary>
    <Fact>
    Public Sub LinksDialogQueuesEachLinkAndDownloadsAtMostTwoAtOnce()
        Using download As New DownloadPanel
            Dim dialog As ManualURL = download.Form.LinksDialog
            Dim timer As New Windows.Forms.Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       timer.Stop()
                                       dialog.UrlTextBox.Text = download.Page("1") & vbNewLine & download.Page("2") & vbNewLine & download.Page("3")
                                       dialog.ConfirmButton.PerformClick()
                                   End Sub
            timer.Start()
            download.Panel.StartScan()
            Dim most As Integer = 0
            DownloadPanel.WaitFor(Function()
                                      most = Math.Max(most, download.Records().Count(Function(record) record.TrimEnd = 1 And Not record.IsStopped))
                                      Return download.Records().Length = 3 AndAlso download.Records().All(Function(record) record.TrimEnd >= 2)
                                  End Function, 40)
            Assert.InRange(most, 1, 2)
            Assert.Equal(3, download.Panel.TreeList1.Nodes.Count)
            Assert.All(download.Records(), Sub(record) Assert.Equal(DownloadPanel.Wave().Length, record.ReceivedBytes))
        End Using
    End Sub

    <Fact>
    Public Sub AFailedDownloadMarksItsRowAndAFailedLookupGoesToTheErrorLog()
        Using download As New DownloadPanel
            download.Panel.AddDownloadItem("broken", download.Page("missing"), True)
            download.Panel.AddDownloadItem("empty", download.Page("nolink"), True)
            DownloadPanel.WaitFor(Function() Utilities.FailedLinks.Contains(download.Page("nolink")) AndAlso download.Panel.TreeList1.Nodes(0)(1) = IniSettings.ConfigValue066)
            Assert.Equal(6, download.Records()(0).TrimEnd)
            Assert.Equal(11, download.Records()(1).TrimEnd)
            Assert.Equal(IniSettings.ConfigValue085, download.Panel.TreeList1.Nodes(1)(0))
        End Using
    End Sub

    <Fact>
    Public Sub TheDailyQuotaRefusesMoreDownloadsAndOpensRegister()
        Using download As New DownloadPanel
            StorageHelper.GetIniValueAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), "111111111")
            download.Panel.AddDownloadItem("tenth", download.Page("tenth"), True)
            download.Panel.AddDownloadItem("eleventh", download.Page("eleventh"), True)
            Assert.Single(download.Records())
            Assert.True(YoutubeToMp3.My.MyProject.Forms.Purchase.Visible)
            YoutubeToMp3.My.MyProject.Forms.Purchase.Close()
            download.Panel.TextBox2.Text = download.Page("typed")
            download.Panel.bt_FetchLink.PerformClick()
            Assert.Equal(download.Page("typed"), download.Panel.TextBox2.Text)
            Assert.True(YoutubeToMp3.My.MyProject.Forms.Purchase.Visible)
            YoutubeToMp3.My.MyProject.Forms.Purchase.Close()
        End Using
    End Sub

End Class

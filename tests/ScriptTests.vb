Imports System.CodeDom.Compiler

''' <summary>
''' Site scripts: StartDownload finds the script for the page's site, compiles it with ScriptLoader,
''' hands it the panel as IHost and queues the link and title it returns.
''' </summary>
Public Class ScriptTests

    Private Const SiteScript As String =
        "Imports Interfaces" & vbCrLf &
        "<System.Runtime.InteropServices.ProgId(""326089493"")>" & vbCrLf &
        "Public Class SiteScript" & vbCrLf &
        "    Implements IScript" & vbCrLf &
        "    Private _host As IHost" & vbCrLf &
        "    Public Sub Initialize(ByVal host As IHost) Implements IScript.Initialize" & vbCrLf &
        "        _host = host" & vbCrLf &
        "    End Sub" & vbCrLf &
        "    Public Sub getDownloadLink(ByVal url As String, ByRef link As String, ByRef title As String) Implements IScript.getDownloadLink" & vbCrLf &
        "        Dim page As String = _host.GetWebDataSource(""PAGE"")" & vbCrLf &
        "        title = _host.strExtractString(page, ""<title>"", ""</title>"", 1, True)" & vbCrLf &
        "        link = _host.strExtractString(page, ""src="""""", """""""", 1, True)" & vbCrLf &
        "    End Sub" & vbCrLf &
        "End Class"

    <Fact>
    Public Sub StartDownloadQueuesTheLinkAndTitleTheSiteScriptReturns()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim page As String = Path.Combine(folder, "page.html")
        File.WriteAllText(page, "<html><head><title>2026</title></head><body><video><source src=""http://media.example/one.wav""></video></body></html>")
        Dim url As String = "http://www.videos.com/watch/326077980"
        Dim startFolder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            File.WriteAllText("326089678videos326104938", SiteScript.Replace("PAGE", New Uri(page).AbsoluteUri))
            Dim panel As New DownloadControl()
            Utilities.DataFolder = folder
            panel.StartDownload(url)

            Dim queued As ConversionSettings = Utilities.RecordList(0)
            Assert.Equal("http://media.example/one.wav", queued.Url)
            ' The title keeps only the allowed characters (a hidden string: digits of its placeholder).
            Assert.Equal("2026", queued.Title)
        Finally
            Environment.CurrentDirectory = startFolder
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' CompileScript's message lists Errors with their lines: only errors count (the unused
    ''' variable is a warning) and lines start at 1.
    ''' </summary>
    <Fact>
    Public Sub CompileErrorsAreCountedWithTheirLines()
        Dim source As String = "Public Class Broken" & vbCrLf &
            "    Sub Run()" & vbCrLf &
            "        Dim unused As Integer" & vbCrLf &
            "        Dim text As String = " & vbCrLf &
            "    End Sub" & vbCrLf &
            "End Class"
        Dim results As CompilerResults = ScriptLoader.Compile(source, String.Empty, ScriptLoader.LoadOptions.Default)

        Assert.Equal(1, results.Errors.Count)
        Assert.Equal(4, results.Errors(0).Line)
    End Sub

End Class

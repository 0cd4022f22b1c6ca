' Stand-in for ytdl.exe, the outside downloader that the search panel starts for "download as
' video" (VideoBrowserControl.OnLinkFound) with a media link as its only argument. It
' downloads that link into the folder it is started in, named after the link's last path part,
' through the proxy that http_proxy names (Mono honours it).
Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 Then Return 1
        Dim link As New Uri(args(0))
        Dim name As String = Path.GetFileName(link.LocalPath)
        If name.Length = 0 Then name = "video"
        Using client As New WebClient
            client.DownloadFile(link, name)
        End Using
        Return 0
    End Function

End Module

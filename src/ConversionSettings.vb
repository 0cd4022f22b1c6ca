''' <summary>
''' Fields without an initializer start as Nothing, 0 or False; CreatedAt starts as
''' DateTime.MinValue.
''' </summary>
Public NotInheritable Class ConversionSettings
    Public Url As String
    Public PageUrl As String
    Public Title As String
    Public FilePath As String
    Public TotalBytes As Long
    Public TrimEnd As Long = 0
    Public IsStopped As Boolean = False
    Public ErrorText As String
    Public Key As String
    Public Bitrate As Long
    Public SampleRate As Long
    Public ReceivedBytes As Long
    Public Container As String
    Public DownloadPercent As Long
    Public CreatedAt As DateTime
    Public IsRemovalRequested As Boolean = False
    Public KeepVideo As Boolean = False
    Public IsBeingAdded As Boolean = True
    Public HasPendingMove As Boolean = False
    Public PendingFilePath As String = String.Empty
    Public ConversionState As Integer = 0
    Public DefaultDirectory As String = String.Empty
    Public Enabled As Boolean = True
    ''' <summary>
    ''' Assigning this WithEvents field moves any Handles-clause handlers from the old job to the
    ''' new one.
    ''' </summary>
    Friend WithEvents myConverter As ConversionJob
    Public ConversionStage As Integer
    Public ConversionPercent As Integer
    Public Width As Long
    Public ConversionSecondsLeft As Long
    Public IsConverted As Boolean
    Private _lastLine As String
    Private _isRunning As Boolean = False
    Public IsLookingUpLink As Boolean = False
    Public NeedsLinkLookup As Boolean = False

    Private Delegate Sub LogLineHandler(ByVal text As String, ByVal level As String)

    ''' <summary>
    ''' Fills a new queue record. link is the media link, title the row's title, filePath the file
    ''' the download is written to and pageUrl the video page. With lookup True the link is still
    ''' unknown (NeedsLinkLookup): Start has link #2 look it up first. Key gets a value no other record
    ''' has, which also tags the record's row.
    ''' </summary>
    Public Sub Initialize(ByVal link As String, ByVal title As String, ByVal filePath As String, ByVal pageUrl As String, ByVal lookup As Boolean)
        Url = link
        Me.Title = title
        Me.FilePath = filePath
        Me.PageUrl = pageUrl
        NeedsLinkLookup = lookup
        Key = Guid.NewGuid().ToString()
        CreatedAt = Date.Now
    End Sub

    ''' <summary>
    ''' Starts a waiting record. One without its link has link #2 look it up and waits (IsLookingUpLink)
    ''' until RenameItem fills it in; otherwise link #1 downloads Url to FilePath under
    ''' Key, and its events tell SetProgress and UpdateStatus how the download goes.
    ''' </summary>
    Public Sub Start()
        If TrimEnd <> 0 Or IsLookingUpLink Then Exit Sub
        If NeedsLinkLookup Then
            IsLookingUpLink = True
            VideoConfig.Player.DOWNLOADER2.getVideoLinkAsync(PageUrl)
            Exit Sub
        End If
        TrimEnd = 1
        IsStopped = False
        VideoConfig.Player.DOWNLOADER.download(Url, FilePath, Key)
    End Sub

    ''' <summary>
    ''' Stops the record: a running download is cancelled (link #1 then reports it ended with an
    ''' error, which marks it failed), and a waiting one is marked stopped so the queue skips it.
    ''' </summary>
    Public Sub Cancel()
        If TrimEnd > 1 Then Exit Sub
        IsStopped = True
        If TrimEnd = 1 Then
            VideoConfig.Player.DOWNLOADER.cancelDownload(Key)
        Else
            TrimEnd = 6
            VideoConfig.Player.UpdateTreeNode(Key, 4, Utilities.GetStatusText(42), String.Empty, 0, Color.Empty, String.Empty, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Puts the record back to waiting, so Start or the queue begins it again: its conversion is
    ''' stopped and its counts cleared, and a record with no link has it looked up again. A converted
    ''' record is downloaded again into the file it converted, as Retry does. A download that is
    ''' still running (or still ending after Cancel) is left as it is.
    ''' </summary>
    Public Sub Reset()
        If TrimEnd = 1 Then Exit Sub
        Cleanup()
        If IsConverted Then FilePath = myConverter.SourceFile
        TrimEnd = 0
        IsStopped = False
        ConversionState = 0
        IsConverted = False
        IsLookingUpLink = False
        NeedsLinkLookup = String.IsNullOrEmpty(Url)
        TotalBytes = 0
        ReceivedBytes = 0
        DownloadPercent = 0
        ErrorText = String.Empty
        VideoConfig.Player.UpdateTreeNode(Key, 3, IniSettings.ConfigValue065, String.Empty, 0, Color.Empty, String.Empty, String.Empty)
    End Sub

    ''' <summary>
    ''' Tries a failed record again. After a conversion the file it converted is converted anew;
    ''' otherwise the record goes back to waiting and is downloaded again.
    ''' </summary>
    Public Sub Retry()
        If IsConverted AndAlso IO.File.Exists(myConverter.SourceFile) Then
            FilePath = myConverter.SourceFile
            IsConverted = False
            ConversionState = 0
            IsStopped = False
            TrimEnd = 2
        Else
            Reset()
        End If
    End Sub

    ''' <summary>
    ''' Gives the record a new file path, made unique as a new download's is when another file
    ''' has it. A file still being written keeps its name until the queue moves it (HasPendingMove,
    ''' PendingFilePath); one the record has downloaded is moved now, keeping its extension.
    ''' </summary>
    Public Sub SetFilePath(ByVal path As String)
        If path <> FilePath Then path = Utilities.GetUniqueFileName(path)
        If TrimEnd = 1 Or ConversionState = 1 Then
            PendingFilePath = path
            HasPendingMove = True
        ElseIf TrimEnd >= 2 AndAlso ReceivedBytes > 0 AndAlso IO.File.Exists(FilePath) Then
            path = IO.Path.ChangeExtension(path, IO.Path.GetExtension(FilePath))
            IO.File.Move(FilePath, path)
            FilePath = path
        Else
            FilePath = path
        End If
    End Sub

    ''' <summary>
    ''' Converts the downloaded file into a file of the chosen format, with the arguments that
    ''' format's settings give. myConverter's events fill ConversionPercent, ConversionStage and
    ''' ConversionSecondsLeft, and its end sets ConversionState 2, which ProcessQueue waits for.
    ''' </summary>
    Public Sub BeginConversion()
        myConverter = New ConversionJob
        myConverter.SourceFile = FilePath
        myConverter.TargetFile = Utilities.GetUniqueFileName(IO.Path.ChangeExtension(FilePath, VideoConfig.GetCurrentExtension()))
        myConverter.Arguments = VideoConfig.BuildArguments()
        myConverter.Tag = Key
        myConverter.Start()
    End Sub

    Public ReadOnly Property Converter As ConversionJob
        Get
            Return myConverter
        End Get
    End Property

    ''' <summary>
    ''' Stops the record's conversion while it runs; the converter removes what it wrote.
    ''' </summary>
    Public Sub Cleanup()
        If _isRunning Then myConverter.Cancel()
    End Sub

    Private Sub OnConversionStarted() Handles myConverter.Started
        _isRunning = True
    End Sub

    Private Sub OnConversionProgress(ByVal percent As Integer, ByVal stage As Integer, ByVal current As Long, ByVal total As Long) Handles myConverter.ProgressUpdate
        ConversionPercent = percent
        ConversionStage = stage
        ConversionSecondsLeft = total - current
    End Sub

    Private Sub OnConversionFinished() Handles myConverter.Finished
        _lastLine = myConverter.LastLine
        _isRunning = False
        IsConverted = True
        ConversionState = 2
    End Sub

    ''' <summary>
    ''' The record as text for the details window, one item a line: title, page, media link, file,
    ''' state, bytes received of the total, and after a conversion the converter's exit code and
    ''' last line.
    ''' </summary>
    Public Function GetDetails() As String
        Dim state As String
        Select Case TrimEnd
            Case 0
                state = IniSettings.ConfigValue065
            Case 1
                state = IniSettings.ConfigValue080
            Case 2
                state = If(ConversionState = 1, IniSettings.ConfigValue063, IniSettings.ConfigValue065)
            Case 10
                state = IniSettings.ConfigValue062
            Case Else
                state = IniSettings.ConfigValue066 & " " & ErrorText
        End Select
        Dim details As String = IniSettings.ConfigValue054 & ": " & Title & vbCrLf &
            IniSettings.ConfigValue104 & " " & PageUrl & vbCrLf &
            IniSettings.ConfigValue095 & " " & Url & vbCrLf &
            IniSettings.ConfigValue058 & ": " & FilePath & vbCrLf &
            IniSettings.ConfigValue055 & ": " & state & vbCrLf &
            IniSettings.ConfigValue056 & ": " & ReceivedBytes.ToString() & " / " & TotalBytes.ToString()
        If IsConverted Then details = details & vbCrLf & myConverter.ExitCode.ToString() & ": " & _lastLine
        Return details
    End Function
End Class

Public NotInheritable Class ConversionJob
    Public InputSize As Long
    Public OutputSize As Long
    Public Duration As Long
    Public Position As Long
    Public SourceFile As String
    Public TargetFile As String
    Public Arguments As String
    Public Tag As String
    Private _worker As System.Threading.Thread
    ''' <summary>
    ''' Each job creates its own process object, even before any tool path is set.
    ''' </summary>
    Private _process As Process = New Process()
    Private _cancelled As Boolean = False
    Private _exitCode As Integer
    Public ToolPath As String = String.Empty
    Private _onStarted As StartedHandler
    Private _onProgressUpdate As ProgressUpdateHandler
    Private _onFinished As FinishedHandler

    ''' <summary>
    ''' Auto selects the Unicode entry points; both return zero on failure and a value above
    ''' bufferSize when the buffer is too small.
    ''' </summary>
    Private Declare Auto Function GetShortPathName Lib "kernel32.dll" (ByVal longPath As String, ByVal shortPath As System.Text.StringBuilder, ByVal bufferSize As Integer) As Integer
    Private Declare Auto Function GetLongPathName Lib "kernel32.dll" (ByVal shortPath As String, ByVal longPath As System.Text.StringBuilder, ByVal bufferSize As Integer) As Integer

    Public Delegate Sub StartedHandler()
    Public Delegate Sub ProgressUpdateHandler(ByVal percent As Integer, ByVal stage As Integer, ByVal current As Long, ByVal total As Long)
    Public Delegate Sub FinishedHandler()

    ''' <summary>
    ''' The tool's last line of output, which after a failed run tells why it failed.
    ''' </summary>
    Private _lastLine As String = String.Empty

    Public Custom Event Started As StartedHandler
        AddHandler(ByVal value As StartedHandler)
            _onStarted = CType([Delegate].Combine(_onStarted, value), StartedHandler)
        End AddHandler
        RemoveHandler(ByVal value As StartedHandler)
            _onStarted = CType([Delegate].Remove(_onStarted, value), StartedHandler)
        End RemoveHandler
        RaiseEvent()
            If _onStarted IsNot Nothing Then _onStarted.Invoke()
        End RaiseEvent
    End Event

    Public Custom Event ProgressUpdate As ProgressUpdateHandler
        AddHandler(ByVal value As ProgressUpdateHandler)
            _onProgressUpdate = CType([Delegate].Combine(_onProgressUpdate, value), ProgressUpdateHandler)
        End AddHandler
        RemoveHandler(ByVal value As ProgressUpdateHandler)
            _onProgressUpdate = CType([Delegate].Remove(_onProgressUpdate, value), ProgressUpdateHandler)
        End RemoveHandler
        RaiseEvent(ByVal percent As Integer, ByVal stage As Integer, ByVal current As Long, ByVal total As Long)
            If _onProgressUpdate IsNot Nothing Then _onProgressUpdate.Invoke(percent, stage, current, total)
        End RaiseEvent
    End Event

    Public Custom Event Finished As FinishedHandler
        AddHandler(ByVal value As FinishedHandler)
            _onFinished = CType([Delegate].Combine(_onFinished, value), FinishedHandler)
        End AddHandler
        RemoveHandler(ByVal value As FinishedHandler)
            _onFinished = CType([Delegate].Remove(_onFinished, value), FinishedHandler)
        End RemoveHandler
        RaiseEvent()
            If _onFinished IsNot Nothing Then _onFinished.Invoke()
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The file the conversion writes, which the queue checks once the job has finished.
    ''' </summary>
    Public ReadOnly Property OutputFile As String
        Get
            Return TargetFile
        End Get
    End Property

    Public ReadOnly Property ExitCode As Integer
        Get
            Return _exitCode
        End Get
    End Property

    Public ReadOnly Property LastLine As String
        Get
            Return _lastLine
        End Get
    End Property

    ''' <summary>
    ''' Converts SourceFile into TargetFile on its own thread, with ffmpeg (or the tool in
    ''' ToolPath) and Arguments. TargetFile is created first, so a run that writes
    ''' nothing leaves an empty file, which the queue reports as a failed conversion.
    ''' </summary>
    Public Sub Start()
        If ToolPath.Length = 0 Then ToolPath = "ffmpeg"
        IO.File.Create(TargetFile).Close()
        _worker = New System.Threading.Thread(AddressOf Run)
        _worker.IsBackground = True
        _worker.Start()
    End Sub

    ''' <summary>
    ''' Stops the tool; the job then removes its unfinished output and reports Finished.
    ''' </summary>
    Public Sub Cancel()
        _cancelled = True
        Try
            If Not _process.HasExited Then _process.Kill()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the tool and reads its error output for the input's duration and the position
    ''' reached: ProgressUpdate gives the percent, stage 1 (ffmpeg converts in one pass) and the
    ''' position and duration in seconds.
    ''' </summary>
    Private Sub Run()
        RaiseEvent Started()
        Try
            InputSize = New IO.FileInfo(SourceFile).Length
            _process.StartInfo = New ProcessStartInfo(ToolPath, "-nostdin -y -i """ & SourceFile & """ " & Arguments & " """ & TargetFile & """")
            _process.StartInfo.UseShellExecute = False
            _process.StartInfo.RedirectStandardError = True
            _process.StartInfo.CreateNoWindow = True
            If Not _cancelled Then _process.Start()
            Do While Not _cancelled
                Dim line As String = _process.StandardError.ReadLine()
                If line Is Nothing Then Exit Do
                If line.Trim().Length > 0 Then _lastLine = line.Trim()
                Dim found As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(line, "Duration: (\d+:\d+:\d+(\.\d+)?)")
                If found.Success Then Duration = CLng(Math.Floor(TimeSpan.Parse(found.Groups(1).Value, Globalization.CultureInfo.InvariantCulture).TotalSeconds))
                found = Text.RegularExpressions.Regex.Match(line, "time=(\d+:\d+:\d+(\.\d+)?)")
                If found.Success And Duration > 0 Then
                    Position = CLng(Math.Floor(TimeSpan.Parse(found.Groups(1).Value, Globalization.CultureInfo.InvariantCulture).TotalSeconds))
                    RaiseEvent ProgressUpdate(CInt(Math.Min(100, Position * 100 \ Duration)), 1, Position, Duration)
                End If
            Loop
            _process.WaitForExit()
            _exitCode = _process.ExitCode
        Catch ex As Exception
            _exitCode = -1
            _lastLine = ex.Message
        End Try
        If _cancelled AndAlso IO.File.Exists(TargetFile) Then IO.File.Delete(TargetFile)
        If IO.File.Exists(TargetFile) Then OutputSize = New IO.FileInfo(TargetFile).Length
        RaiseEvent Finished()
    End Sub
End Class

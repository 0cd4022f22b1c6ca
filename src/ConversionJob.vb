Public NotInheritable Class ConversionJob
    Public InputSize As Long
    Public OutputSize As Long
    Public Duration As Long
    Public Position As Long
    Public SourceFile As String
    Public TargetFile As String
    Public Format As String
    Public Tag As String
    Private _worker As System.Threading.Thread
    ''' <summary>
    ''' Each job creates its own process object, even before any tool path is set.
    ''' </summary>
    Private _process As Process = New Process()
    Private _cancelled As Boolean = False
    Private _exitCode As Integer
    Public _toolPath As String = String.Empty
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
End Class

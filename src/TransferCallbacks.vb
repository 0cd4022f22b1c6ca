''' <summary>
''' Holds one handler per transfer event, plus a status text that starts empty rather than Nothing.
''' </summary>
Public NotInheritable Class TransferCallbacks
    Private _onProgress As ProgressHandler
    Private _onTotal As TotalHandler
    Private _onComplete As CompleteHandler
    Private _onError As ErrorHandler
    Private _status As String = String.Empty
    Private _busy As Boolean = False

    Public Delegate Sub ProgressHandler(ByVal value As Long)
    Public Delegate Sub TotalHandler(ByVal value As Long)
    Public Delegate Sub CompleteHandler()
    Public Delegate Sub ErrorHandler(ByVal ex As System.Exception)

    ''' <summary>
    ''' Drops the handlers, so a transfer that still reports after ClearAll reaches no one.
    ''' </summary>
    Public Sub Dispose()
        _onProgress = Nothing
        _onTotal = Nothing
        _onComplete = Nothing
        _onError = Nothing
        _busy = False
    End Sub
End Class

''' <summary>
''' Fields without an initializer start as Nothing, 0 or False; CreatedAt starts as
''' DateTime.MinValue.
''' </summary>
Public NotInheritable Class ConversionSettings
    Public Url As String
    Public OutputFolder As String
    Public FileName As String
    Public Extension As String
    Public TrimStart As Long
    Public TrimEnd As Long = 0
    Public Overwrite As Boolean = False
    Public Quality As String
    Public Codec As String
    Public Bitrate As Long
    Public SampleRate As Long
    Public Channels As Long
    Public Container As String
    Public Size As Long
    Public CreatedAt As DateTime
    Public UseCustomPath As Boolean = False
    Public KeepVideo As Boolean = False
    Public AutoStart As Boolean = True
    Public Verbose As Boolean = False
    Public Notes As String = String.Empty
    Public RetryCount As Integer = 0
    Public DefaultDirectory As String = String.Empty
    Public Enabled As Boolean = True
    ''' <summary>
    ''' Assigning this WithEvents field moves any Handles-clause handlers from the old job to the
    ''' new one.
    ''' </summary>
    Friend WithEvents myConverter As ConversionJob
    Public Volume As Integer
    Public Priority As Integer
    Public Width As Long
    Public Height As Long
    Public IsLoaded As Boolean
    Private _lastLine As String
    Private _isRunning As Boolean = False
    Public ShowLog As Boolean = False
    Public Minimized As Boolean = False

    Private Delegate Sub LogLineHandler(ByVal text As String, ByVal level As String)
End Class

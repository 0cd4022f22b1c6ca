''' <summary>
''' Holds one video's text tag fields, its source link and file path, a thumbnail, a cover image and
''' HasCover.
''' </summary>
Public NotInheritable Class VideoDetails
    Public Title As String
    Public Artist As String
    Public Album As String
    Public Year As String
    Public Genre As String
    Public Comment As String
    Public Track As String
    Public SourceUrl As String
    Public FilePath As String
    Public Thumbnail As Bitmap
    Public Cover As Bitmap
    Public HasCover As Boolean
End Class

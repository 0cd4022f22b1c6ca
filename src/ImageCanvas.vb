''' <summary>
''' Wraps one bitmap, keeping it both as image and as bitmap, with a Graphics that draws onto it.
''' </summary>
Public NotInheritable Class ImageCanvas
    Private _image As Image
    Private _bitmap As Bitmap
    Private _graphics As Graphics

    Public Sub New(ByVal source As Bitmap)
        _image = source
        _bitmap = source
        _graphics = Graphics.FromImage(source)
    End Sub
End Class

''' <summary>
''' Draws a picture fitted into a box: it keeps its proportions, is centred on black and leaves at
''' least margin pixels free on every side. For example, a 320 × 180 picture in a 200 × 150 box
''' with a margin of 5 is drawn 190 × 107 at (5, 21).
''' </summary>
Public NotInheritable Class ThumbnailRenderer

    Public Function Render(ByVal picture As Bitmap, ByVal width As Integer, ByVal height As Integer, ByVal margin As Integer) As Bitmap
        Dim thumbnail As New Bitmap(Math.Max(width, 1), Math.Max(height, 1))
        Dim scale As Double = Math.Min((width - 2 * margin) / picture.Width, (height - 2 * margin) / picture.Height)
        Dim drawWidth As Integer = CInt(picture.Width * scale)
        Dim drawHeight As Integer = CInt(picture.Height * scale)
        Using canvas As Graphics = Graphics.FromImage(thumbnail)
            canvas.Clear(Color.Black)
            If drawWidth > 0 AndAlso drawHeight > 0 Then
                canvas.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                canvas.DrawImage(picture, (width - drawWidth) \ 2, (height - drawHeight) \ 2, drawWidth, drawHeight)
            End If
        End Using
        Return thumbnail
    End Function

End Class

''' <summary>
''' Lists Utilities.FailedLinks in TextBox1, one per line, on load, and takes its title from
''' IniSettings.ConfigValue106.
''' </summary>
Public Class LogError

    Private Sub LogError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer = 1
        ' The loop starts at index 1, so element 0 is never shown.
        For i = 1 To Utilities.FailedLinks.Length - 1
            TextBox1.Text = TextBox1.Text & Utilities.FailedLinks(i) & vbCrLf
        Next
        Me.Text = IniSettings.ConfigValue106

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class

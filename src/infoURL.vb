''' <summary>
''' Dialog that fills its title and two labels from IniSettings values when it loads, and closes
''' when Button1 is clicked.
''' </summary>
Public Class infoURL

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub infoURL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = IniSettings.ConfigValue102
        Me.Label1.Text = IniSettings.ConfigValue103
        Me.Label2.Text = IniSettings.ConfigValue104
    End Sub

End Class

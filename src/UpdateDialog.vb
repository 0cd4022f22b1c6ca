''' <summary>
''' Tells that a newer version is published: CheckForUpdate fills the change log and shows it.
''' </summary>
Public Class UpdateDialog

    Private Sub UpdateDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OK_Button.Text = IniSettings.ConfigValue146
    End Sub

End Class

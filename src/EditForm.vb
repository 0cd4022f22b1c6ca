''' <summary>
''' Shows the properties of a download list row: the video page and the media link found for it.
''' </summary>
Public Class EditForm

    Private Sub EditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = IniSettings.ConfigValue156
        OutputFolderLabel.Text = IniSettings.ConfigValue104
        UrlLabel.Text = IniSettings.ConfigValue095
        OK_Button.Text = IniSettings.ConfigValue146
    End Sub

End Class

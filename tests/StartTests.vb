Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

Public Class StartTests

    <Fact>
    Public Sub ProgramStartBuildsTheMainFormWithItsPanels()
        Dim app As New YoutubeToMp3.My.MyApplication()
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Dim form As YoutubeToMp3.MainForm = GetType(WindowsFormsApplicationBase).GetProperty("MainForm", flags).GetValue(app)
        Try
            form.Show()
            Application.DoEvents()
            Assert.Same(form.PanelHost, YoutubeToMp3.VideoConfig.Player.Parent)
            Assert.Same(form.PanelHost, YoutubeToMp3.VideoConfig.Options.Parent)
            Assert.Same(form.PanelHost, YoutubeToMp3.VideoConfig.Playlist.Parent)
            Assert.True(YoutubeToMp3.VideoConfig.Player.Visible)
            Assert.Equal("10", YoutubeToMp3.Utilities.StatusMessage)
        Finally
            form.Close()
        End Try
    End Sub

End Class

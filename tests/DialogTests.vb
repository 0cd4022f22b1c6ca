''' <summary>
''' The dialogs as the main window opens them: options kept, audio settings written, plugins
''' listed, registration refused, the links list handed to the download panel, failed links
''' listed. Settings go to a fresh folder for each test.
''' </summary>
Public Class DialogTests

    Public Sub New()
        StorageHelper._basePath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()) & Path.DirectorySeparatorChar
        StorageHelper.EnsureAppDataFolder()
    End Sub

    ''' <summary>
    ''' Runs act once from the message loop of the modal dialog opened next.
    ''' </summary>
    Private Shared Sub WhenShown(ByVal act As Action)
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   act()
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndReadBackByANewDialog()
        VideoConfig.Player = New DownloadControl
        Using first As New PAram
            WhenShown(Sub()
                          first.maxconvert.Text = "3"
                          first.cbInformation.Checked = True
                          first.enableAnimations.Checked = False
                          first.CheckProxy.Checked = True
                          first.proxyName.Text = "proxy.example:3128"
                          first.OK_Button.PerformClick()
                      End Sub)
            Assert.Equal(DialogResult.OK, first.ShowDialog())
            Assert.Equal(2, first.maxdownload.Items.Count)
        End Using
        Assert.True(Utilities.UseProxy)
        Assert.Equal(1, VideoConfig.Player.DOWNLOADER.isUsingProxy)
        Assert.Equal("proxy.example:3128", VideoConfig.Player.DOWNLOADER2.proxyName)

        Using second As New PAram
            second.Show()
            Assert.Equal("3", second.maxconvert.Text)
            Assert.True(second.cbInformation.Checked)
            Assert.False(second.enableAnimations.Checked)
        End Using
        Assert.Equal("0", StorageHelper.ReadIniString("VERSION", "EXTRACTAUDIO", String.Empty))
    End Sub

    <Fact>
    Public Sub SettingsWriteTheModeAudioValuesToTheIni()
        VideoConfig.Player = New DownloadControl
        Using dialog As New settings
            WhenShown(Sub()
                          dialog.ComboFrequency.SelectedIndex = 1
                          dialog.ComboChannel.SelectedIndex = 0
                          dialog.ComboABitrate.SelectedIndex = 2
                          dialog.TextBox1.Text = "agent"
                          dialog.Button1.PerformClick()
                      End Sub)
            dialog.ShowDialog()
        End Using
        Dim section As String = VideoConfig.CurrentMode & "."
        Assert.Equal(CStr(VideoConfig.Frequencies(2)), StorageHelper.ReadIniString(section, "Frequence", String.Empty))
        Assert.Equal(CStr(VideoConfig.ChannelModes(1)), StorageHelper.ReadIniString(section, "Codec", String.Empty))
        Assert.Equal(CStr(VideoConfig.BitRates(3)), StorageHelper.ReadIniString(section, "Channel", String.Empty))
        Assert.Equal("agent", VideoConfig.RegexPattern)
        Assert.Equal("agent", StorageHelper.ReadIniString("Setting", "Regex", String.Empty))
    End Sub

    <Fact>
    Public Sub PluginsListsTheAuthorAndVersionLinesOfAPluginFile()
        Dim folder As String = Application.StartupPath & IniSettings.PluginsFolder
        Dim made As Boolean = Not Directory.Exists(folder)
        Directory.CreateDirectory(folder)
        File.WriteAllLines(folder & "dialogtest.ini", {"[dialogtest]", "author: Ann", "version: 1.2"})
        Try
            Using dialog As New plugins
                dialog.Show()
                Dim item As ListViewItem = dialog.PluginList.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "dialogtest")
                Assert.Equal("Ann", item.SubItems(1).Text)
                Assert.Equal("1.2", item.SubItems(2).Text)
            End Using
        Finally
            File.Delete(folder & "dialogtest.ini")
            If made Then Directory.Delete(folder)
        End Try
    End Sub

    <Fact>
    Public Sub RegisteringAKeyIsRefused()
        Using dialog As New Purchase
            WhenShown(Sub()
                          dialog.txtEmail.Text = "user@mail.example"
                          dialog.txtKey.Text = "1234-5678"
                          ' The failure message is the next modal window; close it from its loop.
                          WhenShown(Sub()
                                        For Each message As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = "YouTube To Mp3 Converter").ToArray()
                                            message.Close()
                                        Next
                                    End Sub)
                          dialog.btnRegister.PerformClick()
                          dialog.Close()
                      End Sub)
            dialog.ShowDialog()
            Assert.False(Utilities.IsInitialized)
            Assert.True(dialog.txtKey.Enabled)
        End Using
        Assert.Equal(String.Empty, StorageHelper.ReadIniString(StringDecryptor.LookupString(326094775), StringDecryptor.LookupString(326094804), String.Empty))
    End Sub

    <Fact>
    Public Sub LinksDialogListIsHandedToTheDownloadPanel()
        Dim main As MainForm = YoutubeToMp3.My.MyProject.Forms.MainForm
        main.Show()
        Try
            Dim links As String() = {"http://a.example/326077980/1", "http://b.example/326077980/2"}
            ' Typed lines, which the text box here joins with LF.
            WhenShown(Sub()
                          main.LinksDialog.UrlTextBox.Text = Join(links, vbLf)
                          main.LinksDialog.ConfirmButton.PerformClick()
                      End Sub)
            VideoConfig.Player.StartScan()
            Dim queued As Func(Of String()) = Function() Utilities.RecordList.Where(Function(r) r IsNot Nothing).Select(Function(r) r.PageUrl).ToArray()
            Dim deadline As Date = Date.Now.AddSeconds(10)
            While queued().Length < 2 And Date.Now < deadline
                Application.DoEvents()
            End While
            Assert.Equal(links, queued())
        Finally
            DownloadPanel.WaitFor(Function() VideoConfig.Player.DOWNLOADER2.canEnd, 40)
            main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub LinksSavedOverAnExistingFileReplaceIt()
        Dim saved As String = StorageHelper._basePath & "links.txt"
        File.WriteAllText(saved, "http://old.example/326077980/1" & vbCrLf & "http://old.example/326077980/2")
        Using dialog As New ManualURL
            dialog.Show()
            dialog.UrlTextBox.Text = "http://a.example/326077980/1"
            dialog.SaveFileDialog.FileName = saved
            ' The file dialog is accepted, and then its question whether to replace the file.
            WhenShown(Sub()
                          WhenShown(Sub() Application.OpenForms.Cast(Of Form).Last().AcceptButton.PerformClick())
                          Application.OpenForms.Cast(Of Form).Last().AcceptButton.PerformClick()
                      End Sub)
            dialog.SaveButton.PerformClick()
        End Using
        Assert.Equal("http://a.example/326077980/1", File.ReadAllText(saved))
    End Sub

    <Fact>
    Public Sub ErrorLogListsTheFailedLinksFromIndexOne()
        Utilities.FailedLinks = {String.Empty, "http://a.example/1", "http://b.example/2"}
        Using dialog As New LogError
            dialog.Show()
            Assert.Equal("http://a.example/1" & vbCrLf & "http://b.example/2" & vbCrLf, dialog.TextBox1.Text)
        End Using
    End Sub

End Class

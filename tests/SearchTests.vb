Imports System.Reflection
Imports DevExpress.Utils.Menu

''' <summary>
''' The search panel as the program joins it: its worker's thread and events, the results it raises
''' (tree row, gallery item, details, context menu, daily quota, playlist) and its saved settings.
''' Settings go to a fresh folder for each test. The search addresses are hidden strings, so results
''' are raised through the worker's ResultFound as its page fetches raise them.
''' </summary>
Public Class SearchTests

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()) & Path.DirectorySeparatorChar

    Public Sub New()
        StorageHelper._basePath = _folder
        StorageHelper.EnsureAppDataFolder()
        IniSettings.LoadConfiguration(IniSettings.DefaultLanguageFile)
        Utilities.StatusMessage = "10"
    End Sub

    Private Shared Function Worker(ByVal panel As VideoBrowserControl) As SearchWorker
        Return CType(GetType(VideoBrowserControl).GetField("_clsSearch", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(panel), SearchWorker)
    End Function

    Private Sub RaiseResult(ByVal panel As VideoBrowserControl, ByVal id As String, ByVal title As String)
        Dim picture As String = _folder & "thumbnail.png"
        Using image As New Drawing.Bitmap(64, 36)
            image.Save(picture, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim handlers As SearchWorker.ResultHandler = CType(GetType(SearchWorker).GetField("ResultFoundEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Worker(panel)), SearchWorker.ResultHandler)
        handlers(id, title, "About " & title, New Uri(picture).AbsoluteUri, "someone", "3:05", "42", StringDecryptor.LookupString(326102029), String.Empty)
    End Sub

    ''' <summary>Runs a context-menu command of the tree on its first row.</summary>
    Private Shared Sub MenuCommand(ByVal panel As VideoBrowserControl, ByVal name As String)
        Dim item As New DXMenuItem(name, Nothing)
        item.Tag = panel.VideoTree.Nodes(0)
        GetType(VideoBrowserControl).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(panel, New Object() {item, EventArgs.Empty})
    End Sub

    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(20)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(done())
    End Sub

    ''' <summary>Closes the next modal dialog shown on this thread and hands back its caption.</summary>
    Private Shared Function CloseNextDialog() As Func(Of String)
        Dim caption As String = Nothing
        Dim timer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                       caption = dialog.Text
                                       dialog.Close()
                                       timer.Dispose()
                                   Next
                               End Sub
        Return Function() caption
    End Function

    <Fact>
    Public Sub SearchRunsItsThreadAndReportsItsCount()
        Dim main As MainForm = YoutubeToMp3.My.MyProject.Forms.MainForm
        main.Show()
        Try
            Dim panel As VideoBrowserControl = VideoConfig.Options
            panel.Show()
            Dim events As New List(Of String)
            AddHandler Worker(panel).Started, Sub() events.Add("Started " & panel.SearchButton.Enabled)
            AddHandler Worker(panel).Finished, Sub() events.Add("Finished")
            panel.SearchBox.Text = "rock"
            panel.SearchButton.PerformClick()
            WaitFor(Function() events.Count = 2 AndAlso panel.SearchButton.Enabled)

            Assert.Equal(New String() {"Started False", "Finished"}, events.ToArray())
            Assert.Equal("0 videos " & IniSettings.ConfigValue036, main.statusBarNbVideo.Caption)
            Assert.True(main.SearchNavItem.Visible)
            Assert.False(main.StopSearchItem.Visible)
        Finally
            main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EmptyKeywordGivesTheMessageAndStartsNoSearch()
        Using panel As New VideoBrowserControl()
            Dim started As Boolean
            AddHandler Worker(panel).Started, Sub() started = True
            Dim dialog As Func(Of String) = CloseNextDialog()
            panel.StartSearch()

            Assert.NotNull(dialog())
            Threading.Thread.Sleep(200)
            Assert.False(started)
        End Using
    End Sub

    <Fact>
    Public Sub ResultFillsATreeRowTheDetailsAndOneGalleryItem()
        Using panel As New VideoBrowserControl()
            panel.ViewModeCombo.SelectedIndex = 1
            RaiseResult(panel, "v1", "First")

            Assert.Equal(New Object() {"First", "About First", "326102029", "v1"}, {0, 1, 5, 7}.Select(Function(i) panel.VideoTree.Nodes(0)(i)).ToArray())
            Assert.Equal("First", panel.DetailTitleLabel.Text)
            Assert.Equal("v1", panel.PreviewImage.Tag)
            WaitFor(Function() panel.PreviewImage.Image IsNot Nothing)

            ' Switching to the list and back shows each result once in the gallery.
            panel.ViewModeCombo.SelectedIndex = 0
            panel.ViewModeCombo.SelectedIndex = 1
            Dim gallery As GalleryPanel = panel.MainSplitter.Panel1.Controls.OfType(Of GalleryPanel)().Single()
            Assert.Equal("0", gallery.GalleryControl.Gallery.Groups(0).Items.Single().Caption)
            Dim title As String = Nothing, id As String = Nothing
            gallery.GetSearchResult(0, title, id)
            Assert.Equal({"First", "v1"}, {title, id})
        End Using
    End Sub

    <Fact>
    Public Sub CheckedResultsAreQueuedWithinTheDailyQuota()
        VideoConfig.Player = New DownloadControl()
        Using panel As New VideoBrowserControl()
            panel.LoadSettings()
            For Each id As String In {"a", "b", "c", "d", "e"}
                RaiseResult(panel, "http://video.example/" & id, id)
            Next
            MenuCommand(panel, "checkAll")
            Assert.True(panel.VideoTree.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().All(Function(n) n.Checked))
            MenuCommand(panel, "uncheckAll")
            Assert.False(panel.VideoTree.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Any(Function(n) n.Checked))

            ' Seven downloads today leave three of the ten a day.
            StorageHelper.GetIniValueAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), "1234567")
            MenuCommand(panel, "checkAll")
            Dim dialog As Func(Of String) = CloseNextDialog()
            panel.AddCheckedToPlaylist()

            Assert.Equal(3, StorageHelper.CountMatchingNodes())
            Assert.Equal(StringDecryptor.LookupString(326103356), dialog())
            Assert.Empty(Application.OpenForms.OfType(Of Purchase)())
        End Using
    End Sub

    <Fact>
    Public Sub ResultGoesOnThePlaylistWhichOpens()
        Dim main As MainForm = YoutubeToMp3.My.MyProject.Forms.MainForm
        main.Show()
        Try
            Dim panel As VideoBrowserControl = VideoConfig.Options
            RaiseResult(panel, "v1", "First")
            RaiseResult(panel, "v2", "Second")
            MenuCommand(panel, "addToPlaylist")
            Assert.True(VideoConfig.Playlist.Visible)
            Dim list As ListBox = VideoConfig.Playlist.Controls.OfType(Of ListBox)().Single()
            Assert.Equal(New Object() {"v1"}, list.Items.Cast(Of Object)().ToArray())
            Assert.Equal("v1", list.SelectedItem)
        Finally
            main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' With the video choice, Player has the result's media link looked up and starts ytdl.exe on
    ''' it, which saves it in the program's folder.
    ''' </summary>
    <Fact>
    Public Sub PlayerWithTheVideoChoiceHandsTheFoundLinkToTheDownloader()
        Using download As New DownloadPanel
            Dim panel As VideoBrowserControl = VideoConfig.Options
            Dim saved As String = Path.Combine(Application.StartupPath, "clip.wav")
            panel.Show()
            RaiseResult(panel, download.Page("clip"), "Clip")
            CType(CType(panel.ViewDropDown.DropDownControl, DXPopupMenu).Items(1), DXMenuCheckItem).Checked = True
            panel.ViewDropDown.PerformClick()
            Try
                WaitFor(Function() File.Exists(saved) AndAlso New FileInfo(saved).Length = DownloadPanel.Wave().Length)
            Finally
                File.Delete(saved)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SettingsComeBackInANewPanel()
        Using panel As New VideoBrowserControl()
            panel.LoadSettings()
            panel.SearchBox.Text = "jazz"
            panel.MaxResultsSpin.Text = "3"
            panel.SortCombo.SelectedIndex = 2
            panel.ViewModeCombo.SelectedIndex = 1
            panel.SaveSettings()
        End Using
        Using panel As New VideoBrowserControl()
            panel.LoadSettings()
            Assert.Equal({"jazz", "3"}, {panel.SearchBox.Text, panel.MaxResultsSpin.Text})
            Assert.Equal({2, 1}, {panel.SortCombo.SelectedIndex, panel.ViewModeCombo.SelectedIndex})
            Assert.True(panel.MainSplitter.Panel1.Controls.OfType(Of GalleryPanel)().Single().Visible)
        End Using
    End Sub

End Class

''' <summary>
''' The main window: hosts the download, search and playlist panels, the status bar and the
''' commands that open the dialogs.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' The main window that is shown. My.Forms keeps a default instance per thread, so the status methods,
    ''' which worker threads call, are Shared and marshal to this instance.
    ''' </summary>
    Private Shared _instance As MainForm

    Public ReadOnly StatusPanel As New StatusItems
    Public ReadOnly LinksDialog As New ManualURL
    Private _unlockBanner As UnlockBanner

    ''' <summary>
    ''' The status bar's items; SummaryItem shows the download queue's counts.
    ''' </summary>
    Public NotInheritable Class StatusItems
        Public ReadOnly SummaryItem As New DevExpress.XtraBars.BarStaticItem
    End Class

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _instance = Me
        getParameters()
        Utilities.AnimationsEnabled = StorageHelper.ReadIniString("VERSION", "EXTRACTAUDIO", "1") <> "0"
        VideoConfig.Player = New DownloadControl
        VideoConfig.Options = New VideoBrowserControl
        VideoConfig.Playlist = New PlayQueue
        For Each panel As Control In New Control() {VideoConfig.Player, VideoConfig.Options, VideoConfig.Playlist}
            panel.Dock = DockStyle.Fill
            panel.Visible = False
            PanelHost.Controls.Add(panel)
        Next
        If Not Utilities.IsInitialized Then
            _unlockBanner = New UnlockBanner
            _unlockBanner.Dock = DockStyle.Fill
            _unlockBanner.Visible = False
            PanelHost.Controls.Add(_unlockBanner)
        End If
        LanguageMenu.Items.AddRange(VideoConfig.Player.LanguageMenuItems.ToArray())
        VideoConfig.Options.LoadSettings()
        showFirstPanel()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        VideoConfig.Player.SaveSettings()
        VideoConfig.Options.SaveSettings()
    End Sub

    ''' <summary>
    ''' Sets the daily download quota of the unregistered program.
    ''' </summary>
    Public Sub getParameters()
        Utilities.StatusMessage = "10"
    End Sub

    Private Sub ShowPanel(ByVal panel As Control)
        For Each hosted As Control In PanelHost.Controls
            hosted.Visible = hosted Is panel
        Next
    End Sub

    Public Sub showFirstPanel()
        ShowPanel(VideoConfig.Player)
    End Sub

    ''' <summary>
    ''' Shows the panel of the named navigation group; the playlist group is the only one callers name.
    ''' </summary>
    Public Sub changeGroup(ByVal name As String)
        If name = StringDecryptor.LookupString(326104584) Then ShowPanel(VideoConfig.Playlist)
    End Sub

    Public Shared Sub changeBarErrorText(ByVal text As String)
        If _instance IsNot Nothing Then _instance.SetCaption(_instance.statusBarError, text)
    End Sub

    Public Shared Sub changestatusNbVideoText(ByVal text As String)
        If _instance IsNot Nothing Then _instance.SetCaption(_instance.statusBarNbVideo, text)
    End Sub

    Public Shared Sub changestatusPageText(ByVal text As String)
        If _instance IsNot Nothing Then _instance.SetCaption(_instance.statusBarPage, text)
    End Sub

    Private Sub SetCaption(ByVal item As DevExpress.XtraBars.BarStaticItem, ByVal text As String)
        If InvokeRequired Then
            Invoke(New Action(Of DevExpress.XtraBars.BarStaticItem, String)(AddressOf SetCaption), item, text)
        Else
            item.Caption = text
        End If
    End Sub

    Private Sub IsEnabledCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenFolderCheckBox.CheckedChanged
        VideoConfig.OpenFolderWhenDone = OpenFolderCheckBox.Checked
    End Sub

    Private Sub DownloadNavItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownloadNavItem.ItemClick
        showFirstPanel()
    End Sub

    Private Sub SimpleItemLock1_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchNavItem.ItemClick
        ShowPanel(VideoConfig.Options)
    End Sub

    Private Sub SimpleButton14_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StopSearchItem.ItemClick
        VideoConfig.Options.CancelSearch()
    End Sub

    Private Sub QueueCheckedItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueueCheckedItem.ItemClick
        VideoConfig.Options.AddCheckedToPlaylist()
    End Sub

    Private Sub PlaylistNavItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlaylistNavItem.ItemClick
        ShowPanel(VideoConfig.Playlist)
    End Sub

    Private Sub PreviewNavItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewNavItem.ItemClick
        ShowPanel(_unlockBanner)
    End Sub

    Private Sub RegisterNavBarItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegisterNavBarItem.ItemClick
        My.Forms.Purchase.ShowDialog(Me)
    End Sub

    Private Sub LinksItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinksItem.ItemClick
        VideoConfig.Player.StartScan()
    End Sub

    Private Sub OptionsItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionsItem.ItemClick
        My.Forms.PAram.ShowDialog(Me)
    End Sub

    Private Sub SettingsItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SettingsItem.ItemClick
        My.Forms.settings.ShowDialog(Me)
    End Sub

    Private Sub PluginsItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PluginsItem.ItemClick
        My.Forms.plugins.ShowDialog(Me)
    End Sub

    Private Sub ErrorLogItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ErrorLogItem.ItemClick
        Using log As New LogError
            log.ShowDialog(Me)
        End Using
    End Sub

    Private Sub LanguageItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LanguageItem.ItemClick
        LanguageMenu.Show(Cursor.Position)
    End Sub

    Private Sub AboutItem_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutItem.ItemClick
        My.Forms.About.ShowDialog(Me)
    End Sub

End Class

Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Menu
Imports DevExpress.Utils.Menu
Imports System.Threading
Imports System.IO
Imports DevExpress.XtraBars.Ribbon
Imports System.Runtime.InteropServices

Public NotInheritable Class VideoBrowserControl

    Inherits System.Windows.Forms.UserControl

    <DllImport("user32.dll", EntryPoint:="SetParent")> _
    Public Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Integer
    End Function

    <DllImport("GDI32.DLL", _
              EntryPoint:="BitBlt", _
              SetLastError:=True, _
              CharSet:=CharSet.Auto)> _
        Public Shared Function BitBlt( _
           ByVal hdcDest As System.IntPtr, _
           ByVal nXDest As Integer, _
           ByVal nYDest As Integer, _
           ByVal nWidth As Integer, _
           ByVal nHeight As Integer, _
           ByVal hdcSrc As System.IntPtr, _
           ByVal nXSrc As Integer, _
           ByVal nYSrc As Integer, _
           ByVal dwRop As System.Int32 _
           ) As Boolean
    End Function

    Private htmlPlayer As HtmlPreviewControl
    Private galleryView As GalleryPanel
    Private WithEvents clsSearch As SearchWorker
    Private thumbnailThread As System.Threading.Thread
    Private WithEvents myDownloader As videoDownloaderLib.link
    Private StartPop As Boolean
    Private convertMenu As DevExpress.Utils.Menu.DXPopupMenu
    Private wcDownMp3 As DevExpress.Utils.Menu.DXMenuCheckItem
    Private wcDownMp4 As DevExpress.Utils.Menu.DXMenuCheckItem
    Private isCheckedMenu As Boolean = False

    ''' <summary>
    ''' The HTML player is placed in the thumbnail's cell and stays hidden until a video is played.
    ''' The gallery is docked over the tree in Panel1 and starts visible; LoadSettings then restores
    ''' the saved view.
    ''' </summary>
    Public Sub New()

        Me.InitializeComponent()
        Me.clsSearch = New SearchWorker()
        htmlPlayer = New HtmlPreviewControl()
        Me.LayoutPlayer.Controls.Add(htmlPlayer, 0, 0)
        htmlPlayer.Dock = DockStyle.Fill
        htmlPlayer.Visible = False

        ApplyLocalizedText()


        Me.SearchBox.Focus()

        myDownloader = New videoDownloaderLib.link()
        myDownloader.setLicenceKey(7790, 136, 7334, 4579)

        galleryView = New GalleryPanel()
        Me.MainSplitter.Panel1.Controls.Add(galleryView)
        galleryView.Dock = DockStyle.Fill
        galleryView.Visible = True
        Me.VideoTree.Visible = False
    End Sub

    ''' <summary>
    ''' The conversion menu items are only created here. SaveSettings and PlaySelectedVideo both read
    ''' wcDownMp4 or wcDownMp3, so this must run before either of them.
    ''' </summary>
    Public Sub LoadSettings()
        Me.SearchBox.Text = StorageHelper.ReadIniString("search", "query", String.Empty)

        Dim num As Integer


        Dim res As String = StorageHelper.ReadIniString("search", "maxres", String.Empty)
        If res.Length = 0 Then
            Me.MaxResultsSpin.Text = StringDecryptor.LookupString(326093406)
        Else
            Me.MaxResultsSpin.Text = res
        End If


        ' The "viewmode" key stores the sort combo and the "convert" key stores the view mode
        ' combo. SaveSettings writes the same pairing, so both methods must change together.
        res = StorageHelper.ReadIniString("search", "viewmode", String.Empty)
        If res.Length > 0 Then
            Me.SortCombo.Text = res
        Else
            ' This relies on ApplyLocalizedText having already filled the sort items.
            Me.SortCombo.Text = CStr(Me.SortCombo.Items(0))
        End If

        res = StorageHelper.ReadIniString("search", "convert", String.Empty)
        If res.Length > 0 Then
            ' Selecting the saved view mode raises SelectedIndexChanged. That handler shows either
            ' the tree or the gallery that the constructor made visible.
            Me.ViewModeCombo.Text = res
        Else
            Me.ViewModeCombo.Text = CStr(Me.ViewModeCombo.Items(0))

        End If

        res = StorageHelper.ReadIniString("search", "downMp3", String.Empty)
        If res.Length > 0 Then
            ' A stored "1" selects mp3. Any other non-empty value, including text that Val reads
            ' as 0, selects the video conversion. A missing key also defaults to mp3.
            If Val(res) = 1 Then

                Me.wcDownMp3 = New DevExpress.Utils.Menu.DXMenuCheckItem("Conversion en mp3", True, Nothing, AddressOf OnMp3ItemClick)
                Me.wcDownMp4 = New DevExpress.Utils.Menu.DXMenuCheckItem("Conversion en avi [stream vidéo]", False, Nothing, AddressOf OnVideoItemClick)
            Else
                Me.wcDownMp3 = New DevExpress.Utils.Menu.DXMenuCheckItem("Conversion en mp3", False, Nothing, AddressOf OnMp3ItemClick)
                Me.wcDownMp4 = New DevExpress.Utils.Menu.DXMenuCheckItem("Conversion en avi [stream vidéo]", True, Nothing, AddressOf OnVideoItemClick)
            End If

        Else
            Me.wcDownMp3 = New DevExpress.Utils.Menu.DXMenuCheckItem("Conversion en mp3", True, Nothing, AddressOf OnMp3ItemClick)
            Me.wcDownMp4 = New DevExpress.Utils.Menu.DXMenuCheckItem("Conversion en avi [stream vidéo]", False, Nothing, AddressOf OnVideoItemClick)
        End If

        Me.convertMenu = New DevExpress.Utils.Menu.DXPopupMenu()

        num = Me.convertMenu.Items.Add(Me.wcDownMp3)
        Me.convertMenu.Items(num).Tag = "mp3"

        num = Me.convertMenu.Items.Add(Me.wcDownMp4)
        Me.convertMenu.Items(num).Tag = "mp4"

        Me.ViewDropDown.DropDownControl = Me.convertMenu

    End Sub

    ''' <summary>
    ''' This keeps the two conversion items mutually exclusive. Clicking the checked item leaves it
    ''' checked. The flag stops re-entry while this handler changes Checked.
    ''' </summary>
    Private Sub OnMp3ItemClick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.isCheckedMenu Then Return
        Me.isCheckedMenu = True
        If Me.wcDownMp4.Checked Then Me.wcDownMp4.Checked = False
        If Not Me.wcDownMp3.Checked Then Me.wcDownMp3.Checked = True
        Me.isCheckedMenu = False
    End Sub

    Private Sub OnVideoItemClick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.isCheckedMenu Then Return
        Me.isCheckedMenu = True
        If Me.wcDownMp3.Checked Then Me.wcDownMp3.Checked = False
        If Not Me.wcDownMp4.Checked Then Me.wcDownMp4.Checked = True
        Me.isCheckedMenu = False
    End Sub

    Public Sub ApplyLocalizedText()
        SearchLabel.Text = IniSettings.ConfigValue020
        SearchButton.Text = IniSettings.ConfigValue021
        TitleLabel.Text = IniSettings.ConfigValue022

        Me.ViewModeLabel.Text = IniSettings.ConfigValue024
        Me.SortLabel.Text = IniSettings.ConfigValue048


        SortCombo.Items.Clear()
        SortCombo.Items.Add(IniSettings.ConfigValue025)
        SortCombo.Items.Add(IniSettings.ConfigValue026)
        SortCombo.Items.Add(IniSettings.ConfigValue027)

        ' This resets the sort to its first item. LoadSettings runs afterwards and puts back the
        ' saved choice.
        SortCombo.Text = IniSettings.ConfigValue025

        ' definir menus traduction
        Me.VideoTree.Columns(0).Caption = IniSettings.ConfigValue029
        Me.VideoTree.Columns(1).Caption = IniSettings.ConfigValue030
        Me.VideoTree.Columns(2).Caption = IniSettings.ConfigValue031
        Me.VideoTree.Columns(3).Caption = IniSettings.ConfigValue026
        Me.VideoTree.Columns(4).Caption = IniSettings.ConfigValue032


        Me.DetailDurationLabel.Text = IniSettings.ConfigValue031 & StringDecryptor.LookupString(326103002)
        Me.DetailViewLabel.Text = IniSettings.ConfigValue026 & StringDecryptor.LookupString(326103002)

        Me.ViewDropDown.Text = IniSettings.ConfigValue033


        'traduction colonnes
        Me.DownloadButton.Text = IniSettings.ConfigValue034


        ' The items are replaced in place, so the designer's two placeholder items must exist.
        Me.ViewModeCombo.Items(0) = IniSettings.ConfigValue046
        Me.ViewModeCombo.Items(1) = IniSettings.ConfigValue047

    End Sub


    Public Sub CancelSearch()
        If Me.clsSearch IsNot Nothing Then
            Me.clsSearch.StopRequested = True
        End If

    End Sub

    ''' <summary>
    ''' A second call while a search is running does nothing. The tree and the gallery are both
    ''' emptied before a new search starts.
    ''' </summary>
    Public Sub StartSearch()

        If Not Me.clsSearch Is Nothing Then
            If Me.clsSearch.IsRunning Then
                Return
            End If
        End If

        My.Forms.MainForm.changeBarErrorText(String.Empty)

        ' The stop flag is cleared even when the empty-query check below then returns without
        ' searching.
        Me.clsSearch.StopRequested = False

        If Me.SearchBox.Text.Length = 0 Then
            MsgBox(IniSettings.ConfigValue035, MsgBoxStyle.Information)
            Return
        End If
        Me.clearDetail()
        Me.VideoTree.Nodes.Clear()
        My.Forms.MainForm.changestatusNbVideoText(String.Empty)
        If galleryView IsNot Nothing Then
            galleryView.ClearResults()
        End If

        Dim sSearch As String = "ytsearch"

        ' Val turns a non-numeric result count into 0. SelectedIndex is passed through as the sort
        ' code.
        Me.clsSearch.StartWorker(Me.SearchBox.Text, Me.SortCombo.SelectedIndex, CLng(Val(Me.MaxResultsSpin.Text)), sSearch)
    End Sub

    Private Sub AddResult(ByVal id As String, _
                                     ByVal title As String, _
                                     ByVal description As String, _
                                     ByVal imageUrl As String, _
                                     ByVal addDate As String, _
                                     ByVal nbView As String, _
                                     ByVal duration As String, _
                                     ByVal source As String, _
                                     ByVal embedcode As String)
        Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' The worker can raise results off the UI thread. Invoke re-enters here on the UI thread
        ' and blocks the worker until the node has been added.
        If Me.InvokeRequired Then
            Me.Invoke(New AddResultHandler(AddressOf AddResult), id, title, description, imageUrl, addDate, nbView, duration, source, embedcode)
            Return
        End If


        ' The load is bracketed for every single result, because results arrive one at a time from
        ' the worker.
        Me.VideoTree.BeginUnboundLoad()    ' Changer pour accelerer le chargment
        Try
            ' The value order must match the column order in VideoTree. Every other method reads
            ' nodes by index: 0 title, 1 description, 2 duration, 3 views, 4 added, 5 source
            ' (upper case), 6 image URL, 7 id, 8 embed code.
            node = Me.VideoTree.AppendNode(New Object() {title, description, duration, nbView, addDate, source.ToUpper(), imageUrl, id, embedcode}, Nothing)
            ' ImageIndex and SelectImageIndex always get the same SmallImages index for a source.
            ' Sources not listed here keep the default image.
            If source.ToUpper() = "YOUTUBE" Then
                node.ImageIndex = 0
            End If

            If source.ToUpper() = "YOUTUBE" Then
                node.SelectImageIndex = 0
            End If

            If source.ToUpper() = "VIMEO" Then
                node.ImageIndex = 1
            End If

            If source.ToUpper() = "VIMEO" Then
                node.SelectImageIndex = 1
            End If

            If source.ToUpper() = "FUNNYORDIE" Then
                node.ImageIndex = 2
            End If

            If source.ToUpper() = "FUNNYORDIE" Then
                node.SelectImageIndex = 2
            End If

            If source.ToUpper() = "DAILYMOTION" Then
                node.ImageIndex = 3
            End If

            If source.ToUpper() = "DAILYMOTION" Then
                node.SelectImageIndex = 3
            End If

            If source.ToUpper() = "COLLEGEHUMOR" Then
                node.ImageIndex = 4
            End If

            If source.ToUpper() = "COLLEGEHUMOR" Then
                node.SelectImageIndex = 4
            End If

            If source.ToUpper() = "METACAFE" Then
                node.ImageIndex = 5
            End If

            If source.ToUpper() = "METACAFE" Then
                node.SelectImageIndex = 5
            End If


            If source.ToUpper() = "GLOBO" Then
                node.ImageIndex = 7
            End If

            If source.ToUpper() = "GLOBO" Then
                node.SelectImageIndex = 7
            End If

            If source.ToUpper() = "SONYMUSIC" Then
                node.ImageIndex = 10
            End If

            If source.ToUpper() = "SONYMUSIC" Then
                node.SelectImageIndex = 10
            End If

            If source.ToUpper() = "GOOGLEMUSIC" Then
                node.ImageIndex = 11
            End If

            If source.ToUpper() = "GOOGLEMUSIC" Then
                node.SelectImageIndex = 11
            End If

            If source.ToUpper() = "TRUZEN" Then
                node.ImageIndex = 12
            End If

            If source.ToUpper() = "TRUZEN" Then
                node.SelectImageIndex = 12
            End If

            If source.ToUpper() = "TRUTUBE" Then
                node.ImageIndex = 13
            End If

            If source.ToUpper() = "TRUTUBE" Then
                node.SelectImageIndex = 13
            End If

        Catch ex As Exception
        End Try


        Me.VideoTree.EndUnboundLoad()     ' Changer pour accelerer le chargment

        ' Results only reach the gallery as they arrive when it is the active view. Otherwise
        ' switchModeView copies them over when the user switches.
        If Me.ViewModeCombo.SelectedIndex = 1 Then

            galleryView.AddSearchResult(id, title, description, imageUrl, addDate, nbView, duration, source, embedcode)
        End If

        ' The count is refreshed after every result, so the status shows progress during the
        ' search.
        My.Forms.MainForm.changestatusNbVideoText(Me.VideoTree.Nodes.Count.ToString() & " videos " & IniSettings.ConfigValue036)

    End Sub


    Private Sub switchModeView(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewModeCombo.SelectedIndexChanged

        ' Index 0 is the tree view and index 1 is the gallery. ApplyLocalizedText keeps that order
        ' when it renames the two items.
        If Me.ViewModeCombo.SelectedIndex = 0 Then

            Me.VideoTree.Visible = True
            galleryView.Visible = False
        Else

            Me.VideoTree.Visible = False
            galleryView.Visible = True
            galleryView.ClearResults()
            If Me.VideoTree.Nodes.Count > 0 Then
                For i As Integer = 0 To Me.VideoTree.Nodes.Count - 1
                    ' The argument order of AddSearchResult differs from the column order. Node
                    ' indices 7, 0, 1, 6, 4, 3, 2, 5, 8 map to id, title, description, image,
                    ' added, views, duration, source and embed code.
                    galleryView.AddSearchResult(CStr(Me.VideoTree.Nodes(i)(7)), _
                                              CStr(Me.VideoTree.Nodes(i)(0)), _
                                              CStr(Me.VideoTree.Nodes(i)(1)), _
                                              CStr(Me.VideoTree.Nodes(i)(6)), _
                                              CStr(Me.VideoTree.Nodes(i)(4)), _
                                              CStr(Me.VideoTree.Nodes(i)(3)), _
                                              CStr(Me.VideoTree.Nodes(i)(2)), _
                                              CStr(Me.VideoTree.Nodes(i)(5)), CStr(Me.VideoTree.Nodes(i)(8)))
                Next
            End If
        End If
    End Sub

    Private Sub OnResultFound(ByVal id As String, _
                                       ByVal title As String, _
                                       ByVal description As String, _
                                       ByVal imageUrl As String, _
                                       ByVal addDate As String, _
                                       ByVal nbView As String, _
                                       ByVal duration As String, _
                                       ByVal source As String, _
                                       ByVal embedcode As String) Handles clsSearch.ResultFound
        Me.AddResult(id, title, description, imageUrl, addDate, nbView, duration, source, embedcode)
    End Sub

    Private Sub OnSearchFinished() Handles clsSearch.Finished
        Try
            My.Forms.MainForm.changestatusNbVideoText(Me.VideoTree.Nodes.Count.ToString() & " videos " & IniSettings.ConfigValue036)
        Catch ex As Exception
        Finally
            ' The search button is re-enabled in Finally, so a failure while updating the count
            ' cannot leave it disabled.
            Me.changeSearchStatusCallBack(True, String.Empty)
        End Try
    End Sub

    Private Sub searchStarted() Handles clsSearch.Started
        Me.changeSearchStatusCallBack(False, IniSettings.ConfigValue037)
    End Sub

    Private Sub changestatusPageCallBack(ByVal txt As String)
        If Me.InvokeRequired Then
            Me.Invoke(New serverchangepage(AddressOf changestatusPageCallBack), txt)
            Return
        End If

        My.Forms.MainForm.changestatusPageText(txt)

    End Sub

    Private Sub changestatusPage(ByVal txt As String) Handles clsSearch.Message
        Me.changestatusPageCallBack(txt)
    End Sub

    ''' <summary>
    ''' While searching, the main form's stop button is shown in place of the lock item. The status
    ''' text is also copied to the count label.
    ''' </summary>
    Private Sub changeSearchStatusCallBack(ByVal bEnable As Boolean, ByVal txt As String)
        If Me.InvokeRequired Then
            Me.Invoke(New serverchangestatus(AddressOf changeSearchStatusCallBack), bEnable, txt)
            Return
        End If
        Me.SearchButton.Enabled = bEnable
        My.Forms.MainForm.SearchNavItem.Visible = bEnable
        My.Forms.MainForm.StopSearchItem.Visible = Not (bEnable)

        My.Forms.MainForm.changestatusPageText(txt)
        If Not bEnable Then
            My.Forms.MainForm.changestatusNbVideoText(txt)
        End If

    End Sub

    Private Sub clearDetail()


        Me.PreviewImage.Image = Nothing

        Me.DetailTitleLabel.Text = String.Empty
        Me.DetailDurationTextLabel.Text = String.Empty
        Me.DetailViewsTextLabel.Text = String.Empty

        Me.DetailDescriptionLabel.Text = String.Empty

        ' controles inutiles
        Me.DetailDurationLabel.Visible = False
        Me.DetailViewLabel.Visible = False
        Me.DownloadButton.Visible = False
        Me.ViewDropDown.Visible = False
        Me.PageButton.Visible = False

    End Sub


    Public Sub SaveSettings()
        StorageHelper.GetIniValue("search", "query", Me.SearchBox.Text)
        StorageHelper.GetIniValue("search", "maxres", Me.MaxResultsSpin.Text)
        StorageHelper.GetIniValue("search", "viewmode", Me.SortCombo.Text)
        StorageHelper.GetIniValue("search", "convert", Me.ViewModeCombo.Text)
        If Me.wcDownMp3.Checked Then
            StorageHelper.GetIniValue("search", "downMp3", "1")
        Else
            StorageHelper.GetIniValue("search", "downMp3", "0")
        End If
    End Sub

    Public Sub AdjustDetailSplitter()
        ' A zero height means the layout has not been sized yet. Without this return, the formula
        ' would give (0 - 28) × 1.67 = -47 as the splitter position.
        If Me.LayoutPlayer.Height = 0 Then
            Return
        End If
        ' The preview width is kept at about 5:3 of the free height above the buttons. For
        ' example, a height of 143 minus the 28-pixel action row gives 115, and 115 × 1.666666
        ' puts the splitter at 192.
        Me.DetailSplitter.SplitterPosition = CInt((Me.LayoutPlayer.Height - Me.ActionLayout.Height) * 1.666666)
    End Sub

    Private Sub OnPlayerLayoutChanged(ByVal sender As Object, ByVal e As EventArgs)
        AdjustDetailSplitter()
    End Sub

    Private Sub MainSplitter_SplitterPositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MainSplitter.SplitterPositionChanged
        AdjustDetailSplitter()
    End Sub

    Private Sub BottomLayout_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles BottomLayout.Resize
        AdjustDetailSplitter()
    End Sub

    Private Sub LoadThumbnail(ByVal state As Object)
        Try
            Dim thumbnail, picture As System.Drawing.Bitmap
            Dim imageUrl As String = CStr(state)
            Dim client As System.Net.WebClient = New System.Net.WebClient()
            picture = New System.Drawing.Bitmap(New MemoryStream(client.DownloadData(imageUrl)))
            ' The image is rendered at the current PictureBox size. Any failure while downloading
            ' or decoding is swallowed, which leaves the preview black.
            thumbnail = New ThumbnailRenderer().Render(picture, Me.PreviewImage.Width, Me.PreviewImage.Height, 5)
            Me.PreviewImage.Image = thumbnail
        Catch ex As Exception
        End Try
    End Sub

    Private Sub VideoTree_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles VideoTree.DoubleClick
        If Me.VideoTree.Selection.Count = 0 Then
            Return
        End If
        PlaySelectedVideo()
    End Sub

    ''' <summary>
    ''' Each 10 ms tick slides the detail area left by a tenth of its width. Once it has gone fully
    ''' off the left edge, it wraps to the right edge and StartPop clears, so it then slides back
    ''' in. With a width of 500, that is 50 pixels a tick and about 20 ticks for the round trip.
    ''' </summary>
    Private Sub AnimationTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AnimationTimer.Tick
        Me.AnimationTimer.Enabled = True
        Dim stepWidth As Integer = CInt(Me.DetailSplitter.Width / 10)
        Me.DetailSplitter.Left = Me.DetailSplitter.Left - stepWidth
        If Me.DetailSplitter.Left <= Me.DetailSplitter.Width * -1 Then
            Me.DetailSplitter.Left = Me.DetailSplitter.Width
            Me.StartPop = False
        End If
        ' This only runs on the way back in. Within 10 pixels of home it snaps to 0 and is
        ' re-docked, so no gap is left by the step size.
        If Not Me.StartPop AndAlso Me.DetailSplitter.Left <= 10 Then
            Me.DetailSplitter.Left = 0
            Me.DetailSplitter.Dock = DockStyle.Fill
            Me.AnimationTimer.Enabled = False
        End If
    End Sub


    Public Sub SelectVideoById(ByVal iId As String)
        'trouver l ID dans le treeview, et tout reactiver
        If Me.VideoTree Is Nothing Then Return

        If Me.VideoTree.Nodes.Count = 0 Then Return

        Dim iTmp As Integer
        For iTmp = 0 To Me.VideoTree.Nodes.Count - 1
            ' All nodes are deselected first, so that at most the matching node ends up selected.
            Me.VideoTree.Nodes(iTmp).Selected = False
        Next

        For iTmp = 0 To Me.VideoTree.Nodes.Count - 1
            If Me.VideoTree.Nodes(iTmp)(7) = iId Then
                ShowNodeDetails(Me.VideoTree.Nodes(iTmp))
                Exit For

            End If
        Next

        ' When nothing matches, the For loop leaves iTmp equal to Count, and no node is selected.
        If iTmp < Me.VideoTree.Nodes.Count Then
            Me.VideoTree.Nodes(iTmp).Selected = True
            Me.VideoTree.MakeNodeVisible(Me.VideoTree.Nodes(iTmp))
        End If

    End Sub


    Public Sub ShowNodeDetails(ByVal tn As TreeListNode)


        Try

            ' The width and height are copied from Panel2 before undocking, because Left can only
            ' be moved while Dock is None. The timer re-docks it to Fill when the slide ends.
            If Utilities.AnimationsEnabled Then
                Me.StartPop = True
                Me.DetailSplitter.Width = Me.MainSplitter.Panel2.Width
                Me.DetailSplitter.Height = Me.MainSplitter.Panel2.Height
                Me.DetailSplitter.Dock = DockStyle.None
                Me.AnimationTimer.Enabled = True
            End If

            ' These checks come after the slide has started, so the slide also runs when there is
            ' nothing to show.
            If Me.VideoTree.Nodes.Count = 0 Then
                Me.clearDetail()
                Return
            End If
            If tn Is Nothing Then
                Me.clearDetail()
                Return
            End If
            Dim sUrl As String
            If tn(5).ToString() = "YOUTUBE" Then
                ' An image value starting with "//" has no scheme, so the embed prefix is added to
                ' it. Any other value is used as given.
                If (tn(6).ToString().Substring(0, 2) = "//") Then
                    sUrl = "http://www.youtube.com/embed/" + tn(6).ToString()
                Else
                    sUrl = tn(6).ToString()
                End If

            Else
                sUrl = tn(6).ToString()


            End If

            htmlPlayer.ShowWelcome()
            PreviewImage.Visible = True

            htmlPlayer.Visible = False
            PreviewImage.Image = Nothing
            PreviewImage.BackColor = Color.Black
            ' Column 7 holds the video id. The Tag is the only place the download, playlist and
            ' player actions read it from.
            PreviewImage.Tag = tn(7).ToString() 'ID

            ' The thumbnail is fetched off the UI thread so that a slow download does not freeze
            ' the list. A new thread starts on every selection.
            thumbnailThread = New System.Threading.Thread(AddressOf Me.LoadThumbnail)
            thumbnailThread.Name = "Display Thumbnail"
            thumbnailThread.Start(sUrl)

            Me.DetailTitleLabel.Text = tn(0).ToString()
            Me.DetailTitleLabel.Tag = tn(5).ToString()
            Me.ViewDropDown.Tag = tn(8).ToString()   'fournir l'embcode
            Me.DetailDurationTextLabel.Text = tn(2).ToString()
            Me.DetailViewsTextLabel.Text = tn(3).ToString()
            Me.DetailDescriptionLabel.Text = tn(1).ToString()
            Me.DetailDurationLabel.Visible = True
            Me.DetailViewLabel.Visible = True

            Me.DownloadButton.Visible = True
            Me.ViewDropDown.Visible = True
            Me.PageButton.Visible = True
        Catch ex As Exception

        End Try

    End Sub


    Private Sub changeNodeEvent(ByVal sender As System.Object, ByVal e As FocusedNodeChangedEventArgs) Handles VideoTree.FocusedNodeChanged
        If Me.VideoTree.Nodes.Count = 0 Then
            Me.clearDetail()
            Return
        End If
        ShowNodeDetails(e.Node)


    End Sub

    Private Sub DetailSplitter_SplitterPositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DetailSplitter.SplitterPositionChanged
    End Sub

    ''' <summary>
    ''' Every menu item carries the right-clicked node in its Tag. The handlers act on that node,
    ''' not on the current selection.
    ''' </summary>
    Private Sub ShowNodeMenu(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VideoTree.MouseDown
        If e.Button = MouseButtons.Right Then
            ' Afficher les bouton dependant du composants de la grille
            Dim selectedTreeNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Me.VideoTree.Selection.Item(0)
            If selectedTreeNode Is Nothing Then
                Return
            End If

            Dim tlMenu As DevExpress.XtraTreeList.Menu.TreeListMenu
            tlMenu = New DevExpress.XtraTreeList.Menu.TreeListMenu(TryCast(sender, TreeList))

            Dim mnDelete As DXMenuItem = New DXMenuItem(IniSettings.ConfigValue038, (AddressOf Me.deleteNode))
            mnDelete.Tag = selectedTreeNode
            mnDelete.Image = ImageResources.DeleteIcon
            tlMenu.Items.Add(mnDelete)

            Dim mnClear As DXMenuItem = New DXMenuItem(IniSettings.ConfigValue039, (AddressOf Me.clearInterface))
            mnClear.Tag = selectedTreeNode
            mnClear.Image = ImageResources.ClearIcon
            tlMenu.Items.Add(mnClear)

            Dim mnAll As DXMenuItem = New DXMenuItem(IniSettings.ConfigValue040, (AddressOf Me.checkAll))
            mnAll.Tag = selectedTreeNode
            mnAll.BeginGroup = True
            mnAll.Image = ImageResources.CheckAllIcon
            tlMenu.Items.Add(mnAll)

            Dim mnNone As DXMenuItem = New DXMenuItem(IniSettings.ConfigValue041, (AddressOf Me.uncheckAll))
            mnNone.Tag = selectedTreeNode
            mnNone.Image = ImageResources.UncheckAllIcon
            tlMenu.Items.Add(mnNone)

            Dim mnPlaylist As DXMenuItem = New DXMenuItem(IniSettings.ConfigValue042, (AddressOf Me.addToPlaylist))
            mnPlaylist.Tag = selectedTreeNode
            mnPlaylist.Image = ImageResources.PlaylistIcon
            mnPlaylist.BeginGroup = True
            tlMenu.Items.Add(mnPlaylist)

            Dim mnDownload As DXMenuItem = New DXMenuItem(IniSettings.ConfigValue043, (AddressOf Me.downloadItem))
            mnDownload.Tag = selectedTreeNode
            mnDownload.Image = ImageResources.DownloadIcon
            tlMenu.Items.Add(mnDownload)

            tlMenu.Show(e.Location)
        End If
    End Sub

    Private Sub deleteNode(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnItem As DXMenuItem = TryCast(sender, DXMenuItem)
        If mnItem Is Nothing Then
            Return
        End If
        Dim selectTn As DevExpress.XtraTreeList.Nodes.TreeListNode
        selectTn = TryCast(mnItem.Tag, DevExpress.XtraTreeList.Nodes.TreeListNode)
        If selectTn Is Nothing Then
            Return
        End If
        ' Only the node stored in the menu Tag is removed. Other selected nodes stay.
        selectTn.TreeList.DeleteNode(selectTn)
        My.Forms.MainForm.changestatusNbVideoText(Me.VideoTree.Nodes.Count.ToString() & " videos " & IniSettings.ConfigValue036)
    End Sub

    Private Sub addToPlaylist(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim mnItem As DXMenuItem = TryCast(sender, DXMenuItem)
            If mnItem Is Nothing Then
                Return
            End If
            Dim selectTn As DevExpress.XtraTreeList.Nodes.TreeListNode
            selectTn = TryCast(mnItem.Tag, DevExpress.XtraTreeList.Nodes.TreeListNode)
            If selectTn Is Nothing Then
                Return
            End If
            My.Forms.MainForm.changeGroup(StringDecryptor.LookupString(326104584))
            VideoConfig.Playlist.AddToPlaylist(selectTn(7).ToString())
        Catch ex As Exception
        End Try
    End Sub

    Private Sub downloadItem(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnItem As DXMenuItem = TryCast(sender, DXMenuItem)
        If mnItem Is Nothing Then
            Return
        End If
        Dim selectTn As DevExpress.XtraTreeList.Nodes.TreeListNode
        selectTn = TryCast(mnItem.Tag, DevExpress.XtraTreeList.Nodes.TreeListNode)
        If selectTn Is Nothing Then
            Return
        End If

        VideoConfig.Player.AddDownloadItem(selectTn(0).ToString(), selectTn(7).ToString(), True)

    End Sub


    Private Sub checkAll(ByVal sender As Object, ByVal e As EventArgs)
        Dim iTmp As Integer
        Dim selectTn As DevExpress.XtraTreeList.Nodes.TreeListNode
        Try

            If Me.VideoTree.Nodes.Count = 0 Then
                Return
            End If
            For iTmp = 0 To Me.VideoTree.Nodes.Count - 1
                selectTn = Me.VideoTree.Nodes(iTmp)
                selectTn.Checked = True
            Next
        Catch ex As Exception
        End Try
    End Sub


    Private Sub uncheckAll(ByVal sender As Object, ByVal e As EventArgs)
        Dim iTmp As Integer
        Dim selectTn As DevExpress.XtraTreeList.Nodes.TreeListNode
        Try
            If Me.VideoTree.Nodes.Count = 0 Then
                Return
            End If
            For iTmp = 0 To Me.VideoTree.Nodes.Count - 1
                selectTn = Me.VideoTree.Nodes(iTmp)
                selectTn.Checked = False
            Next

        Catch ex As Exception
        End Try
    End Sub

    Private Sub DownloadButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DownloadButton.Click
        VideoConfig.Player.AddDownloadItem(Me.DetailTitleLabel.Text, CStr(Me.PreviewImage.Tag), True)
    End Sub

    ''' <summary>
    ''' When Utilities.IsInitialized is False, videos are accepted only while added + queued +
    ''' existing stays below the number in StatusMessage. For example, with a limit of 10, 3 queued
    ''' and 5 existing, two are added and the rest are refused.
    ''' </summary>
    Public Sub AddCheckedToPlaylist()
        Dim nbAdded, nbRefused, nbExisting As Integer
        Dim nbQueued As Integer = StorageHelper.ReadIniStringAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), String.Empty).Length
        nbExisting = CInt(StorageHelper.CountMatchingNodes())
        nbRefused = 0
        nbAdded = 0
        Dim iTmp As Integer
        Dim selectTn As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim title, id As String
        Try
            If Me.ViewModeCombo.SelectedIndex = 0 Then
                If Me.VideoTree.Nodes.Count = 0 Then
                    Return
                End If
                For iTmp = 0 To Me.VideoTree.Nodes.Count - 1
                    selectTn = Me.VideoTree.Nodes(iTmp)
                    ' In the tree view, a node is taken if it is either checked or selected.
                    If selectTn.Checked Or selectTn.Selected Then
                        If Not Utilities.IsInitialized Then
                            If nbAdded + nbQueued + nbExisting < CDbl(Utilities.StatusMessage) Then
                                nbAdded += 1
                                VideoConfig.Player.AddDownloadItem(selectTn(0).ToString(), selectTn(7).ToString(), True)
                            Else
                                nbRefused += 1
                            End If
                        Else
                            VideoConfig.Player.AddDownloadItem(selectTn(0).ToString(), selectTn(7).ToString(), True)
                        End If
                    End If
                Next
            Else
                For Each item As GalleryItem In Me.galleryView.GalleryControl.Gallery.GetCheckedItems()
                    title = New String("")
                    id = New String("")
                    ' In the gallery, the item caption is read as a number and used to look up the
                    ' title and id of the stored result.
                    Me.galleryView.GetSearchResult(CInt(Val(item.Caption)), title, id)
                    If Not Utilities.IsInitialized Then
                        If nbAdded + nbQueued + nbExisting < CDbl(Utilities.StatusMessage) Then
                            nbAdded += 1
                            VideoConfig.Player.AddDownloadItem(title, id, True)
                        Else
                            nbRefused += 1
                        End If
                    Else
                        VideoConfig.Player.AddDownloadItem(title, id, True)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        ' The message only appears when the limit applied and at least one video was refused.
        If Not Utilities.IsInitialized AndAlso nbRefused > 0 Then
            MsgBox(nbRefused.ToString() & " videos " & IniSettings.ConfigValue076 & StringDecryptor.LookupString(326089475) & Utilities.StatusMessage & StringDecryptor.LookupString(326088836) & IniSettings.ConfigValue089, MsgBoxStyle.Exclamation, StringDecryptor.LookupString(326103356))
        End If
    End Sub

    ''' <summary>
    ''' This clears the same state as the start of a new search: the details, the tree and the
    ''' gallery.
    ''' </summary>
    Private Sub clearInterface(ByVal sender As Object, ByVal e As EventArgs)

        Me.clearDetail()
        Me.VideoTree.Nodes.Clear()
        My.Forms.MainForm.changestatusNbVideoText(String.Empty)
        If galleryView IsNot Nothing Then
            galleryView.ClearResults()
        End If
    End Sub

    Private Sub launchButonSearch(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchBox.KeyDown
        If e.KeyCode = Keys.Return Then
            Me.StartSearch()
        End If
    End Sub

    Private Sub convertClick(ByVal sender As Object, ByVal e As EventArgs)
        ViewDropDown_Click(sender, e)
    End Sub

    ''' <summary>
    ''' This starts ytdl.exe from the application folder with ddl as its only arguments. It does not
    ''' wait for the process and captures no output. A failure to start is ignored.
    ''' </summary>
    Private Sub OnLinkFound(ByVal size As Integer, ByVal fromLink As String, ByVal fileName As String, ByVal ddl As String) Handles myDownloader.linkFound

        Try
            Dim myProcess As New Process()

            myProcess.StartInfo.UseShellExecute = False
            myProcess.StartInfo.RedirectStandardOutput = False
            myProcess.StartInfo.RedirectStandardError = False
            myProcess.StartInfo.CreateNoWindow = True

            myProcess.StartInfo.FileName = "ytdl.exe"
            myProcess.StartInfo.Arguments = ddl

            myProcess.StartInfo.WorkingDirectory = Application.StartupPath
            myProcess.Start()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PlaySelectedVideo()
        ' For the two listed sources, or when video conversion is chosen, a direct link is
        ' requested for the id in PreviewImage.Tag. Otherwise the embedded player replaces the
        ' thumbnail in the same cell.
        If Me.DetailTitleLabel.Tag = "FUNNYORDIE" Or Me.wcDownMp4.Checked Or Me.DetailTitleLabel.Tag = "METACAFE" Then
            Try
                myDownloader.getVideoLinkAsync(CStr(Me.PreviewImage.Tag))
            Catch ex As Exception
            End Try
        Else
            ' The thumbnail and the HTML player share one layout cell, so only one of them is
            ' visible at a time.
            Me.PreviewImage.Visible = False
            htmlPlayer.Visible = True
            htmlPlayer.RenderContent(CStr(Me.PreviewImage.Tag), CStr(Me.DetailTitleLabel.Tag), CStr(Me.ViewDropDown.Tag))

        End If
    End Sub
    Private Sub ViewDropDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewDropDown.Click
        PlaySelectedVideo()
    End Sub

    Private Sub PageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageButton.Click
        Try
            My.Forms.MainForm.changeGroup(StringDecryptor.LookupString(326104584))
            VideoConfig.Playlist.AddToPlaylist(CStr(Me.PreviewImage.Tag))

        Catch ex As Exception
        End Try
    End Sub

    Private Sub maxResultsEdit_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxResultsSpin.EditValueChanged

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchBox.TextChanged

    End Sub

    Private Sub ButtonClique(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click

        Me.StartSearch()

    End Sub

    Private Delegate Sub serverchangestatus(ByVal bEnable As Boolean, ByVal txt As String)
    Private Delegate Sub serverchangepage(ByVal txt As String)
    Private Delegate Sub AddResultHandler(ByVal id As String, ByVal title As String, ByVal description As String, ByVal imageUrl As String, ByVal addDate As String, ByVal nbView As String, ByVal duration As String, ByVal source As String, ByVal embedcode As String)

End Class

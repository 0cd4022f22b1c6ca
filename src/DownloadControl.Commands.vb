Imports Interfaces
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Menu
Imports DevExpress.XtraTreeList
Imports System.IO
Imports DevExpress.Utils.Menu
Imports System.Net

Partial Public NotInheritable Class DownloadControl
    Inherits System.Windows.Forms.UserControl
    Implements IHost

    Private Sub LoadBlockList()
        _blockedHosts.Add(StringDecryptor.LookupString(326088765))
        _blockedHosts.Add(StringDecryptor.LookupString(326090053))
        _blockedHosts.Add(StringDecryptor.LookupString(326088747))
        _blockedHosts.Add(StringDecryptor.LookupString(326088793))
        _blockedHosts.Add(StringDecryptor.LookupString(326088791))
        _blockedHosts.Add(StringDecryptor.LookupString(326088771))
        _blockedHosts.Add(StringDecryptor.LookupString(326088820))
        _blockedHosts.Add(StringDecryptor.LookupString(326088807))
        _blockedHosts.Add(StringDecryptor.LookupString(326089109))
        _blockedHosts.Add(StringDecryptor.LookupString(326089092))
        _blockedHosts.Add(StringDecryptor.LookupString(326089136))
        _blockedHosts.Add(StringDecryptor.LookupString(326089135))
        _blockedHosts.Add(StringDecryptor.LookupString(326089180))
        _blockedHosts.Add(StringDecryptor.LookupString(326089162))
        _blockedHosts.Add(StringDecryptor.LookupString(326089210))
        _blockedHosts.Add(StringDecryptor.LookupString(326089192))
        _blockedHosts.Add(StringDecryptor.LookupString(326088984))
        _blockedHosts.Add(StringDecryptor.LookupString(326089393))
        _blockedHosts.Add(StringDecryptor.LookupString(326088982))
        _blockedHosts.Add(StringDecryptor.LookupString(326088965))
        _blockedHosts.Add(StringDecryptor.LookupString(326089012))
        _blockedHosts.Add(StringDecryptor.LookupString(326088995))
        _blockedHosts.Add(StringDecryptor.LookupString(326089035))
        _blockedHosts.Add(StringDecryptor.LookupString(326089082))
        _blockedHosts.Add(StringDecryptor.LookupString(326089057))
        _blockedHosts.Add(StringDecryptor.LookupString(326088336))
        _blockedHosts.Add(StringDecryptor.LookupString(326088322))
        _blockedHosts.Add(StringDecryptor.LookupString(326088371))
        _blockedHosts.Add(StringDecryptor.LookupString(326088366))
        _blockedHosts.Add(StringDecryptor.LookupString(326088411))
        _blockedHosts.Add(StringDecryptor.LookupString(326088392))
        _blockedHosts.Add(StringDecryptor.LookupString(326088442))
        _blockedHosts.Add(StringDecryptor.LookupString(326088429))
        _blockedHosts.Add(StringDecryptor.LookupString(326088208))
        _blockedHosts.Add(StringDecryptor.LookupString(326088193))
        _blockedHosts.Add(StringDecryptor.LookupString(326088241))
        _blockedHosts.Add(StringDecryptor.LookupString(326088239))
        _blockedHosts.Add(StringDecryptor.LookupString(326088286))
        _blockedHosts.Add(StringDecryptor.LookupString(326088265))
        _blockedHosts.Add(StringDecryptor.LookupString(326088312))
        _blockedHosts.Add(StringDecryptor.LookupString(326088307))
        _blockedHosts.Add(StringDecryptor.LookupString(326088289))
        _blockedHosts.Add(StringDecryptor.LookupString(326088607))
        _blockedHosts.Add(StringDecryptor.LookupString(326088588))
        _blockedHosts.Add(StringDecryptor.LookupString(326088635))
        _blockedHosts.Add(StringDecryptor.LookupString(326088619))
        _blockedHosts.Add(StringDecryptor.LookupString(326088615))
        _blockedHosts.Add(StringDecryptor.LookupString(326088648))
        _blockedHosts.Add(StringDecryptor.LookupString(326088645))
        _blockedHosts.Add(StringDecryptor.LookupString(326090185))
        _blockedHosts.Add(StringDecryptor.LookupString(326088693))
        _blockedHosts.Add(StringDecryptor.LookupString(326089997))
        _blockedHosts.Add(StringDecryptor.LookupString(326088676))
        _blockedHosts.Add(StringDecryptor.LookupString(326088471))
        _blockedHosts.Add(StringDecryptor.LookupString(326088453))
        _blockedHosts.Add(StringDecryptor.LookupString(326088500))
        _blockedHosts.Add(StringDecryptor.LookupString(326088481))
        _blockedHosts.Add(StringDecryptor.LookupString(326088542))
        _blockedHosts.Add(StringDecryptor.LookupString(326088513))
        _blockedHosts.Add(StringDecryptor.LookupString(326088561))
        _blockedHosts.Add(StringDecryptor.LookupString(326088557))
        _blockedHosts.Add(StringDecryptor.LookupString(326087826))
        _blockedHosts.Add(StringDecryptor.LookupString(326087810))
        _blockedHosts.Add(StringDecryptor.LookupString(326087857))
        _blockedHosts.Add(StringDecryptor.LookupString(326087852))
        _blockedHosts.Add(StringDecryptor.LookupString(326087898))
        _blockedHosts.Add(StringDecryptor.LookupString(326087881))
        _blockedHosts.Add(StringDecryptor.LookupString(326087930))
        _blockedHosts.Add(StringDecryptor.LookupString(326087912))
        _blockedHosts.Add(StringDecryptor.LookupString(326087910))
        _blockedHosts.Add(StringDecryptor.LookupString(326087702))
        _blockedHosts.Add(StringDecryptor.LookupString(326087810))
        _blockedHosts.Add(StringDecryptor.LookupString(326087683))
        _blockedHosts.Add(StringDecryptor.LookupString(326087733))
        _blockedHosts.Add(StringDecryptor.LookupString(326087768))
        _blockedHosts.Add(StringDecryptor.LookupString(326087755))
        _blockedHosts.Add(StringDecryptor.LookupString(326087807))
        _blockedHosts.Add(StringDecryptor.LookupString(326087777))
        _blockedHosts.Add(StringDecryptor.LookupString(326088095))
        _blockedHosts.Add(StringDecryptor.LookupString(326088075))
        _blockedHosts.Add(StringDecryptor.LookupString(326088126))
        _blockedHosts.Add(StringDecryptor.LookupString(326088111))
        _blockedHosts.Add(StringDecryptor.LookupString(326088157))
        _blockedHosts.Add(StringDecryptor.LookupString(326088140))
        _blockedHosts.Add(StringDecryptor.LookupString(326088186))
        _blockedHosts.Add(StringDecryptor.LookupString(326088161))
        _blockedHosts.Add(StringDecryptor.LookupString(326088500))
        _blockedHosts.Add(StringDecryptor.LookupString(326087967))
        _blockedHosts.Add(StringDecryptor.LookupString(326087936))
        _blockedHosts.Add(StringDecryptor.LookupString(326087987))
        _blockedHosts.Add(StringDecryptor.LookupString(326087968))
        _blockedHosts.Add(StringDecryptor.LookupString(326088031))
        _blockedHosts.Add(StringDecryptor.LookupString(326088010))
        _blockedHosts.Add(StringDecryptor.LookupString(326088057))
        _blockedHosts.Add(StringDecryptor.LookupString(326088041))
        _blockedHosts.Add(StringDecryptor.LookupString(326087322))
        _blockedHosts.Add(StringDecryptor.LookupString(326087304))
        _blockedHosts.Add(StringDecryptor.LookupString(326087354))
        _blockedHosts.Add(StringDecryptor.LookupString(326087328))
        _blockedHosts.Add(StringDecryptor.LookupString(326087378))
        _blockedHosts.Add(StringDecryptor.LookupString(326087372))
        _blockedHosts.Add(StringDecryptor.LookupString(326087419))
        _blockedHosts.Add(StringDecryptor.LookupString(326087405))
        _blockedHosts.Add(StringDecryptor.LookupString(326087197))
        _blockedHosts.Add(StringDecryptor.LookupString(326087181))
        _blockedHosts.Add(StringDecryptor.LookupString(326087225))
        _blockedHosts.Add(StringDecryptor.LookupString(326087212))
        _blockedHosts.Add(StringDecryptor.LookupString(326087256))
        _blockedHosts.Add(StringDecryptor.LookupString(326087241))
        _blockedHosts.Add(StringDecryptor.LookupString(326087237))
        _blockedHosts.Add(StringDecryptor.LookupString(326087283))
        _blockedHosts.Add(StringDecryptor.LookupString(326087268))
        _blockedHosts.Add(StringDecryptor.LookupString(326087572))
        _blockedHosts.Add(StringDecryptor.LookupString(326087558))
        _blockedHosts.Add(StringDecryptor.LookupString(326087605))
        _blockedHosts.Add(StringDecryptor.LookupString(326087587))
        _blockedHosts.Add(StringDecryptor.LookupString(326087634))
        _blockedHosts.Add(StringDecryptor.LookupString(326087620))
        _blockedHosts.Add(StringDecryptor.LookupString(326087669))
        _blockedHosts.Add(StringDecryptor.LookupString(326087648))
        _blockedHosts.Add(StringDecryptor.LookupString(326087440))
        _blockedHosts.Add(StringDecryptor.LookupString(326087437))
        _blockedHosts.Add(StringDecryptor.LookupString(326087487))
        _blockedHosts.Add(StringDecryptor.LookupString(326087468))
        _blockedHosts.Add(StringDecryptor.LookupString(326087513))
        _blockedHosts.Add(StringDecryptor.LookupString(326087498))
        _blockedHosts.Add(StringDecryptor.LookupString(326087548))
        _blockedHosts.Add(StringDecryptor.LookupString(326087532))
        _blockedHosts.Add(StringDecryptor.LookupString(326086814))
        _blockedHosts.Add(StringDecryptor.LookupString(326086797))
        _blockedHosts.Add(StringDecryptor.LookupString(326086846))
        _blockedHosts.Add(StringDecryptor.LookupString(326086816))
        _blockedHosts.Add(StringDecryptor.LookupString(326086864))
        _blockedHosts.Add(StringDecryptor.LookupString(326086860))
        _blockedHosts.Add(StringDecryptor.LookupString(326086906))
        _blockedHosts.Add(StringDecryptor.LookupString(326086891))
        _blockedHosts.Add(StringDecryptor.LookupString(326086681))
        _blockedHosts.Add(StringDecryptor.LookupString(326086679))
        _blockedHosts.Add(StringDecryptor.LookupString(326086716))
        _blockedHosts.Add(StringDecryptor.LookupString(326086701))
        _blockedHosts.Add(StringDecryptor.LookupString(326086746))
        _blockedHosts.Add(StringDecryptor.LookupString(326086731))
        _blockedHosts.Add(StringDecryptor.LookupString(326086778))
        _blockedHosts.Add(StringDecryptor.LookupString(326086764))
        _blockedHosts.Add(StringDecryptor.LookupString(326087068))
        _blockedHosts.Add(StringDecryptor.LookupString(326087052))
        _blockedHosts.Add(StringDecryptor.LookupString(326087046))
        _blockedHosts.Add(StringDecryptor.LookupString(326087095))
        _blockedHosts.Add(StringDecryptor.LookupString(326087133))
        _blockedHosts.Add(StringDecryptor.LookupString(326087117))
        _blockedHosts.Add(StringDecryptor.LookupString(326087163))
        _blockedHosts.Add(StringDecryptor.LookupString(326087159))
        _blockedHosts.Add(StringDecryptor.LookupString(326086936))
        _blockedHosts.Add(StringDecryptor.LookupString(326086933))
        _blockedHosts.Add(StringDecryptor.LookupString(326086917))
        _blockedHosts.Add(StringDecryptor.LookupString(326086962))
        _blockedHosts.Add(StringDecryptor.LookupString(326086947))
        _blockedHosts.Add(StringDecryptor.LookupString(326086996))
        _blockedHosts.Add(StringDecryptor.LookupString(326086979))
        _blockedHosts.Add(StringDecryptor.LookupString(326087025))
        _blockedHosts.Add(StringDecryptor.LookupString(326087023))
        _blockedHosts.Add(StringDecryptor.LookupString(326078109))
        _blockedHosts.Add(StringDecryptor.LookupString(326078092))
        _blockedHosts.Add(StringDecryptor.LookupString(326078139))
        _blockedHosts.Add(StringDecryptor.LookupString(326078124))
        _blockedHosts.Add(StringDecryptor.LookupString(326078172))
        _blockedHosts.Add(StringDecryptor.LookupString(326078146))
        _blockedHosts.Add(StringDecryptor.LookupString(326078184))
    End Sub

    Private Function IsBlockedUrl(ByVal url As String) As Boolean
        On Error Resume Next

        Dim blockedHost As String
        IsBlockedUrl = False
        If Not url Is Nothing Then
            For Each blockedHost In _blockedHosts
                If url.ToLower().Contains(blockedHost) Then
                    IsBlockedUrl = True
                    Exit For
                End If
            Next
        End If
    End Function

    Private Function CheckRemoteActivation() As Boolean
        Dim userName As String
        Dim activated As Boolean = False
        Dim reader As StreamReader
        userName = StorageHelper.ReadIniString(StringDecryptor.LookupString(326094775), StringDecryptor.LookupString(326094808), String.Empty)
        Dim serial As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326094775), StringDecryptor.LookupString(326094804), String.Empty)
        Dim requestUrl As String = StringDecryptor.LookupString(326091878) & userName & StringDecryptor.LookupString(326092238) & serial
        Dim answer As String
        ' A licence server that cannot be reached counts as a refusal.
        Try
            Dim request As WebRequest = WebRequest.Create(requestUrl)
            Dim response As WebResponse = request.GetResponse()
            reader = New StreamReader(response.GetResponseStream())
            answer = reader.ReadLine()
        Catch ex As Exception
            Return False
        End Try
        If (answer = StringDecryptor.LookupString(326104204)) Then
            activated = True
            My.Forms.MainForm.RibbonControl.ApplicationCaption = StringDecryptor.LookupString(326091854)
            My.Forms.MainForm.RegisterNavBarItem.Visible = False
        End If
        Return activated
    End Function

    Private Function FilterLinks(ByVal links As String()) As Object
        Dim count As Integer = 0
        Dim nodeCount As Integer
        Dim storedLength As Integer = StorageHelper.ReadIniStringAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), String.Empty).Length
        nodeCount = CInt(StorageHelper.CountMatchingNodes())
        Dim index As Integer = 0

        Dim result As String()

        While index <= (links.Length - 1)
            Dim link As String = links(index)

            If count + storedLength + nodeCount >= CDbl(Utilities.StatusMessage) Then
                _pendingCount += 1
            Else
                If result Is Nothing Then
                    ReDim result(0)
                Else
                    ReDim Preserve result(result.Length)
                End If
                result(result.Length - 1) = link
            End If
            count += 1
            index += 1
        End While
        Return result
    End Function

    Private Sub HandleIdleEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Public Sub StartDownload(ByVal url As String)
        _downloadRequested = True
        Dim position As Integer
        Select Case url
            Case String.Empty
                MsgBox(IniSettings.ConfigValue068, MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            Case Else
                If IsBlockedUrl(url) Then
                    MsgBox(IniSettings.ConfigValue069, MsgBoxStyle.Information, StringDecryptor.LookupString(326104050))
                    Exit Sub
                End If
                position = InStr(url.ToLower, StringDecryptor.LookupString(326077980))
                If position > 0 Then
                    Dim scriptFile As String = String.Empty

                    If FindScriptFile(url, scriptFile) Then
                        If CompileScript(scriptFile) Then
                            Dim link As String = String.Empty
                            Dim title As String = String.Empty
                            If _script IsNot Nothing Then
                                _script.getDownloadLink(url, link, title)
                                VideoConfig.IsAddingRecord = True
                                Dim item As ConversionSettings
                                Dim lastIndex As Long = Utilities.RecordList.Length - 1
                                Utilities.NormalizeDataFolder()
                                item = New ConversionSettings
                                Dim filterChars As String = StringDecryptor.LookupString(326077963)
                                title = Utilities.FilterCharacters(title, filterChars)
                                If title.Length > 255 Then title = title.Substring(0, 255)
                                title = title.Trim()
                                If title.Length = 0 Then title = StringDecryptor.LookupString(326088712)
                                item.Initialize(link, title, Utilities.DataFolder & title & StringDecryptor.LookupString(326102144), url, False)
                                ReDim Preserve Utilities.RecordList(Utilities.RecordList.Length)
                                Utilities.RecordList(lastIndex) = item
                                Utilities.RecordList(lastIndex).IsBeingAdded = False
                                AddTreeNode(url, title, link, Utilities.RecordList(lastIndex))
                                VideoConfig.IsAddingRecord = False
                            End If
                        End If
                    Else
                        Me.DOWNLOADER2.getVideoLinkAsync(url)
                    End If
                End If
        End Select
        Me.TextBox2.Enabled = True
    End Sub

    Private Sub OnInputCleared(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.TextBox2.Enabled = False
        Me.TextBox2.Text = String.Empty
    End Sub

    Private Sub DisableOnKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Me.TextBox2.Enabled = False
    End Sub


    Private Sub OnDeleteSelectedClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MarkSelectedForRemoval()
    End Sub

    Private Sub OnCustomNodeCellEdit(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.GetCustomNodeCellEditEventArgs)
        If e.Column.FieldName = StringDecryptor.LookupString(326083969) Then
            Dim index As Integer = 0
            While index <= Utilities.RecordList.Length - 1

                If Utilities.RecordList(index) IsNot Nothing AndAlso e.Node.Tag = Utilities.RecordList(index).Key Then
                    If Utilities.RecordList(index).TrimEnd = 1 Or Utilities.RecordList(index).TrimEnd = 6 Then
                        e.RepositoryItem = Me.RepositoryItemProgressBar1
                        Exit While
                    End If
                    If Utilities.RecordList(index).ConversionState = 1 Then
                        e.RepositoryItem = Me.RepositoryItemProgressBar2
                        Exit While
                    Else
                        e.RepositoryItem = Me.RepositoryItemProgressBar3
                        Exit While
                    End If
                End If
                index += 1
            End While
        End If
    End Sub

    Private Sub RestartSelectedItems()
        If Me.TreeList1.Selection Is Nothing Then Exit Sub
        If Me.TreeList1.Selection.Count = 0 Then Exit Sub

        Dim selectionIndex As Integer = 0
        While selectionIndex <= Me.TreeList1.Selection.Count - 1

            Dim index As Integer = 0
            While index <= Utilities.RecordList.Length - 1
                If Utilities.RecordList(index) IsNot Nothing Then
                    If Utilities.RecordList(index).Key = Me.TreeList1.Selection(selectionIndex).Tag Then
                        Utilities.RecordList(index).Reset()
                        Utilities.RecordList(index).Start()
                    End If
                End If
                index += 1
            End While
            selectionIndex += 1
        End While
    End Sub


    Private Sub RestartAllItems()
        If Me.TreeList1.Selection Is Nothing Then Exit Sub
        If Me.TreeList1.Selection.Count = 0 Then Exit Sub

        Dim nodeIndex As Integer = 0
        While nodeIndex <= Me.TreeList1.Nodes.Count - 1

            Dim index As Integer = 0
            While index <= Utilities.RecordList.Length - 1
                If Utilities.RecordList(index) IsNot Nothing Then
                    If Utilities.RecordList(index).Key = Me.TreeList1.Nodes(nodeIndex).Tag Then
                        Utilities.RecordList(index).Reset()
                        Utilities.RecordList(index).Start()
                    End If
                End If
                index += 1
            End While
            nodeIndex += 1
        End While
    End Sub

    Private Sub ShowContextMenu(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)


        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim node As TreeListNode = Nothing
            node = Me.TreeList1.Selection(0)

            If node Is Nothing Then Exit Sub

            Dim menu As New TreeListMenu(TryCast(sender, TreeList))
            Dim startItem As DevExpress.Utils.Menu.DXMenuItem

            startItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue150, AddressOf OnStartItemClick)
            startItem.Tag = node
            startItem.Image = ImageResources.Go()
            menu.Items.Add(startItem)

            Dim stopItem As DevExpress.Utils.Menu.DXMenuItem

            stopItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue151, AddressOf OnStopItemClick)
            stopItem.Tag = node
            menu.Items.Add(stopItem)

            Dim folderItem As DevExpress.Utils.Menu.DXMenuItem

            folderItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue152, AddressOf OnOpenFolderClick)
            folderItem.Tag = node
            folderItem.Image = ImageResources.Folder()
            menu.Items.Add(folderItem)


            Dim detailsItem As DevExpress.Utils.Menu.DXMenuItem

            detailsItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue153, AddressOf OnDetailsItemClick)
            detailsItem.Tag = node
            menu.Items.Add(detailsItem)


            Dim deleteItem As DevExpress.Utils.Menu.DXMenuItem

            deleteItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue154, AddressOf OnDeleteItemClick)
            deleteItem.Tag = node
            deleteItem.BeginGroup = True
            deleteItem.Image = ImageResources.Delete()
            menu.Items.Add(deleteItem)

            If Me.TreeList1.Selection.Count = 1 Then
                Dim renameItem As DevExpress.Utils.Menu.DXMenuItem
                renameItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue155, AddressOf OnRenameItemClick)
                renameItem.Tag = node
                renameItem.BeginGroup = True
                renameItem.Image = ImageResources.Edit()
                menu.Items.Add(renameItem)

                Dim propertiesItem As DevExpress.Utils.Menu.DXMenuItem
                propertiesItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue156, AddressOf OnPropertiesItemClick)
                propertiesItem.Tag = node
                propertiesItem.Image = ImageResources.Properties()
                menu.Items.Add(propertiesItem)
            End If

            Dim groupItem As DevExpress.Utils.Menu.DXMenuItem
            groupItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue157, AddressOf OnShowInPlaylistClick)
            groupItem.Tag = node
            groupItem.Image = ImageResources.Group()
            menu.Items.Add(groupItem)


            If Me.TreeList1.Selection.Count = 1 Then
                Dim index As Integer = 0
                While index <= Utilities.RecordList.Length - 1
                    If Utilities.RecordList(index) IsNot Nothing Then
                        If Utilities.RecordList(index).Key = node.Tag Then
                            If Utilities.RecordList(index).TrimEnd > 2 And Not Utilities.RecordList(index).ConversionState = 1 Then
                                Dim retryItem As DevExpress.Utils.Menu.DXMenuItem
                                retryItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue158, AddressOf OnRetryItemClick)
                                retryItem.Tag = node
                                retryItem.Image = ImageResources.Refresh()
                                retryItem.BeginGroup = True
                                menu.Items.Add(retryItem)
                            End If
                        End If
                    End If
                    index += 1
                End While
            End If

            Dim exportItem As DevExpress.Utils.Menu.DXMenuItem
            exportItem = New DevExpress.Utils.Menu.DXMenuItem(IniSettings.ConfigValue159, AddressOf OnExportClick)
            exportItem.Tag = node
            exportItem.Image = ImageResources.Clipboard()
            exportItem.BeginGroup = True
            menu.Items.Add(exportItem)


            menu.Show(e.Location)
        End If
    End Sub


    Private Sub OnShowInPlaylistClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim index As Integer
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            If menuItem Is Nothing Then Exit Sub
            Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = TryCast(menuItem.Tag, DevExpress.XtraTreeList.Nodes.TreeListNode)
            If node Is Nothing Then Exit Sub

            My.Forms.MainForm.changeGroup(StringDecryptor.LookupString(326104584))
            While index <= Utilities.RecordList.Length - 1
                If Utilities.RecordList(index) IsNot Nothing AndAlso Utilities.RecordList(index).Key = node.Tag.ToString() Then
                    VideoConfig.Playlist.SelectItem(Utilities.RecordList(index).PageUrl)
                    Exit Sub
                End If
                index += 1
            End While
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OnRetryItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim index As Integer
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            If menuItem Is Nothing Then Exit Sub
            Dim node As DevExpress.XtraTreeList.Nodes.TreeListNode = TryCast(menuItem.Tag, DevExpress.XtraTreeList.Nodes.TreeListNode)
            If node Is Nothing Then Exit Sub

            While index <= Utilities.RecordList.Length - 1
                If Utilities.RecordList(index) IsNot Nothing AndAlso Utilities.RecordList(index).Key = node.Tag.ToString() Then
                    Utilities.RecordList(index).Retry()
                    Exit Sub
                End If
                index += 1
            End While
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OnExportClick(ByVal sender As Object, ByVal e As EventArgs)

        Try
            If Not Utilities.IsInitialized Then
                My.Forms.Purchase.Show()
            Else
                Me.SaveFileDialog1.Title = IniSettings.ConfigValue082
                Me.SaveFileDialog1.Filter = StringDecryptor.LookupString(326094098)
                Me.SaveFileDialog1.ShowDialog()
                Dim fileName As String = Me.SaveFileDialog1.FileNames(0)
                Dim writer As StreamWriter = Nothing
                Try
                    writer = New System.IO.StreamWriter(fileName, False)

                Catch

                    MessageBox.Show(IniSettings.ConfigValue083 & StringDecryptor.LookupString(326078075))
                    Exit Sub
                End Try

                Try
                    Dim i As Integer = 0
                    While i <= Utilities.RecordList.Length - 1


                        If Not Utilities.RecordList(i) Is Nothing Then

                            If Utilities.RecordList(i).KeepVideo = False Then
                                writer.Write(Utilities.RecordList(i).PageUrl)
                                writer.Write(StringDecryptor.LookupString(326102581))
                            End If
                        End If
                        i += 1
                    End While
                Catch writeError As Exception
                    MessageBox.Show(IniSettings.ConfigValue084)

                End Try
                writer.Close()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub MarkCompletedItems()
        If Me.TreeList1.Selection Is Nothing Then Exit Sub
        If Me.TreeList1.Selection.Count = 0 Then Exit Sub


        Dim index As Integer = 0
        While index <= Utilities.RecordList.Length - 1
            If Not Utilities.RecordList(index) Is Nothing Then
                If Utilities.RecordList(index).TrimEnd = 6 Or Utilities.RecordList(index).TrimEnd = 11 Then

                    Dim nodeIndex As Integer = 0
                    While nodeIndex <= Me.TreeList1.Nodes.Count - 1
                        If Utilities.RecordList(index).Key = Me.TreeList1.Nodes(nodeIndex).Tag Then
                            Utilities.RecordList(index).IsRemovalRequested = True
                            Exit While
                        End If
                        nodeIndex += 1
                    End While


                End If
            End If
            index += 1
        End While
    End Sub


    Private Sub ShowSelectedDetails()

        If Me.TreeList1.Selection Is Nothing Then Exit Sub
        If Me.TreeList1.Selection.Count = 0 Then Exit Sub

        Dim index As Integer = 0
        While index <= Utilities.RecordList.Length - 1

            If Utilities.RecordList(index) IsNot Nothing Then
                If Utilities.RecordList(index).Key = Me.TreeList1.Selection(0).Tag Then

                    My.Forms.DetailsForm.DetailsMemoEdit.Text = Utilities.RecordList(index).GetDetails()
                    My.Forms.DetailsForm.Show()
                    Exit While
                End If

            End If
            index += 1
        End While
    End Sub

    Private Sub ShowSelectedProperties()
        If Me.TreeList1.Selection Is Nothing Then Exit Sub
        If Me.TreeList1.Selection.Count = 0 Then Exit Sub


        Dim index As Integer = 0
        While index <= Utilities.RecordList.Length - 1

            If Utilities.RecordList(index) IsNot Nothing Then
                If Utilities.RecordList(index).Key = Me.TreeList1.Selection(0).Tag Then

                    My.Forms.infoURL.video.Text = Utilities.RecordList(index).PageUrl
                    My.Forms.infoURL.url.Text = Utilities.RecordList(index).Url
                    My.Forms.infoURL.ShowDialog()
                End If

            End If
            index += 1
        End While
    End Sub

    Private Sub OpenSelectedFile(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Me.TreeList1.Selection Is Nothing Then Exit Sub
        If Me.TreeList1.Selection.Count = 0 Then Exit Sub

        Dim index As Integer = 0

        While index <= Utilities.RecordList.Length - 1


            If Not Utilities.RecordList(index) Is Nothing Then
                If Utilities.RecordList(index).Key = Me.TreeList1.Selection(0).Tag Then


                    If Utilities.RecordList(index).ConversionState = 2 Then

                        Try
                            StorageHelper.RunShellCommand(Utilities.RecordList(index).FilePath, String.Empty, String.Empty)
                        Catch ex As Exception

                        End Try
                    End If
                    Exit While
                End If
            End If

            index += 1
        End While


    End Sub

    Public Sub AddDownloadItem(ByVal fileName As String, ByVal url As String, ByVal sanitize As Boolean)
        If Not Utilities.IsInitialized And StorageHelper.CheckLimitReached() Then
            My.Forms.Purchase.Show()
        Else
            Dim index As Integer = 0
            Dim item As ConversionSettings
            Dim lastIndex As Long
            While index <= Utilities.RecordList.Length - 1
                If Utilities.RecordList(index) IsNot Nothing Then
                    If Utilities.RecordList(index).PageUrl = url Then
                        Exit Sub
                    End If
                End If
                index += 1
            End While
            VideoConfig.IsAddingRecord = True
            lastIndex = Utilities.RecordList.Length - 1
            Utilities.NormalizeDataFolder()
            item = New ConversionSettings
            If sanitize Then
                Dim filterChars As String = StringDecryptor.LookupString(326088921)
                fileName = Utilities.FilterCharacters(fileName, filterChars)
                If fileName.Length > 255 Then fileName = fileName.Substring(0, 255)
                fileName = fileName.Trim()
                If fileName.Length = 0 Then fileName = StringDecryptor.LookupString(326088712)
            End If
            item.Initialize(String.Empty, fileName, Utilities.DataFolder & fileName & StringDecryptor.LookupString(326102144), url, True)
            ReDim Preserve Utilities.RecordList(Utilities.RecordList.Length)
            Utilities.RecordList(lastIndex) = item
            Utilities.RecordList(lastIndex).IsBeingAdded = False
            AddTreeNode(url, fileName, String.Empty, Utilities.RecordList(lastIndex))
        End If
    End Sub

    Private Sub RenameItem(ByVal id As Integer, ByVal url As String, ByVal title As String, ByVal link As String)
        Dim index As Integer = 0
        While index <= Utilities.RecordList.Length - 1
            If Utilities.RecordList(index) IsNot Nothing Then
                If Utilities.RecordList(index).PageUrl = url Then
                    Dim filterChars As String = StringDecryptor.LookupString(326088921)
                    title = Utilities.FilterCharacters(title, filterChars)
                    If title.Length > 255 Then title = title.Substring(0, 255)
                    title = title.Trim()
                    If title.Length = 0 Then title = StringDecryptor.LookupString(326088712)
                    If link.Length = 0 Then
                        title = IniSettings.ConfigValue085
                        Utilities.RecordList(index).Title = title
                        Utilities.RecordList(index).SetFilePath(Utilities.DataFolder & title & StringDecryptor.LookupString(326102144))
                        SetNodeTitle(Utilities.RecordList(index).Key, title)
                        Utilities.RecordList(index).ErrorText = IniSettings.ConfigValue086
                        Utilities.RecordList(index).IsStopped = True
                        Utilities.RecordList(index).TrimEnd = 6
                        Utilities.RecordList(index).NeedsLinkLookup = False
                        Utilities.RecordList(index).IsLookingUpLink = False
                        UpdateTreeNode(Utilities.RecordList(index).Key, 4, Utilities.RecordList(index).ErrorText, StringDecryptor.LookupString(326089797), 0, _blueColor, String.Empty, String.Empty)
                        Utilities.RecordList(index).TrimEnd = 11
                        Exit While
                    End If
                    Utilities.RecordList(index).Title = title
                    Utilities.RecordList(index).SetFilePath(Utilities.DataFolder & title & StringDecryptor.LookupString(326102144))
                    SetNodeTitle(Utilities.RecordList(index).Key, title)
                    Utilities.RecordList(index).Url = link
                    Utilities.RecordList(index).NeedsLinkLookup = False
                    Utilities.RecordList(index).IsLookingUpLink = False
                    Exit While
                End If
            End If
            index += 1
        End While
    End Sub

#Region " Wiring "

    ''' <summary>
    ''' Joins the panel's controls, its timers and the two links to their handlers. Link #1
    ''' downloads and reports progress and the end of each download; link #2 looks up the media
    ''' link of a page.
    ''' </summary>
    Private Sub WireEvents()
        AddHandler ConvertionQueueTimer.Tick, AddressOf ProcessQueue
        AddHandler ConvertionTimerCheck.Tick, AddressOf PasteUrl
        AddHandler bt_FetchLink.Click, AddressOf OnGetAudioClick
        AddHandler TextBox2.KeyDown, AddressOf OnUrlKeyDown
        AddHandler bt_SelectFolder.Click, AddressOf OnSelectFolderClick
        AddHandler bt_TestOutDir.Click, AddressOf OnOpenOutputFolderClick
        AddHandler _formatCombo.DrawItem, AddressOf DrawComboItem
        AddHandler _formatCombo.MeasureItem, AddressOf MeasureComboItem
        AddHandler _formatCombo.SelectionChangeCommitted, AddressOf ApplySelectedFormat
        AddHandler TreeList1.MouseUp, AddressOf ShowContextMenu
        AddHandler TreeList1.MouseDoubleClick, AddressOf OpenSelectedFile
        AddHandler TreeList1.CustomNodeCellEdit, AddressOf OnCustomNodeCellEdit
        AddHandler DOWNLOADER.progress, AddressOf SetProgress
        AddHandler DOWNLOADER.finished, AddressOf UpdateStatus
        AddHandler DOWNLOADER2.linkFound, AddressOf OnLinkFound
    End Sub

    ''' <summary>
    ''' Link #2 reports each page it looked up. A page already in the list is a record waiting for
    ''' its link, which RenameItem fills in; any other page is a new row (AddEntry). A page with no
    ''' link also goes to the error log.
    ''' </summary>
    Private Sub OnLinkFound(ByVal kind As Integer, ByVal pageUrl As String, ByVal title As String, ByVal link As String)
        If IsUrlQueued(pageUrl) Then
            RenameItem(kind, pageUrl, title, link)
            If kind = 1 Then Exit Sub
        End If
        AddEntry(kind, pageUrl, title, link)
    End Sub

    ''' <summary>
    ''' Unregistered, with the daily quota used up, opens Register as AddDownloadItem does and
    ''' answers True.
    ''' </summary>
    Private Function QuotaReached() As Boolean
        If Utilities.IsInitialized Or Not StorageHelper.CheckLimitReached() Then Return False
        My.Forms.Purchase.Show()
        Return True
    End Function

    ''' <summary>
    ''' "Get audio" takes the address in the URL box, which is emptied and locked until
    ''' StartDownload is done with it (also when StartDownload turns it down with a message).
    ''' With the daily quota used up it opens Register instead (QuotaReached).
    ''' </summary>
    Private Sub OnGetAudioClick(ByVal sender As Object, ByVal e As EventArgs)
        If QuotaReached() Then Exit Sub
        Dim url As String = Me.TextBox2.Text.Trim()
        OnInputCleared(sender, e)
        StartDownload(url)
        Me.TextBox2.Enabled = True
    End Sub

    ''' <summary>
    ''' Enter in the URL box starts the address typed, with the box locked meanwhile, behind the
    ''' same daily quota as "Get audio".
    ''' </summary>
    Private Sub OnUrlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If QuotaReached() Then Exit Sub
        DisableOnKeyDown(sender, e)
        StartDownload(Me.TextBox2.Text.Trim())
        Me.TextBox2.Enabled = True
    End Sub

    Private Sub OnSelectFolderClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.FolderBrowserDialog1.SelectedPath = Utilities.DataFolder
        If Me.FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Utilities.DataFolder = Me.FolderBrowserDialog1.SelectedPath
        Utilities.NormalizeDataFolder()
        Me.OutLoc_txt.Text = Utilities.DataFolder
    End Sub

    Private Sub OnOpenOutputFolderClick(ByVal sender As Object, ByVal e As EventArgs)
        StorageHelper.RunShellCommand(Utilities.DataFolder, String.Empty, String.Empty)
    End Sub

#End Region

#Region " Download list menu "

    ''' <summary>
    ''' The record of the row a menu item was made for, or Nothing.
    ''' </summary>
    Private Function GetMenuRecord(ByVal sender As Object) As ConversionSettings
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
        If menuItem Is Nothing Then Return Nothing
        Dim node As TreeListNode = TryCast(menuItem.Tag, TreeListNode)
        If node Is Nothing Then Return Nothing
        For index As Integer = 0 To Utilities.RecordList.Length - 1
            If Utilities.RecordList(index) IsNot Nothing AndAlso Utilities.RecordList(index).Key = node.Tag Then
                Return Utilities.RecordList(index)
            End If
        Next
        Return Nothing
    End Function

    Private Sub OnStartItemClick(ByVal sender As Object, ByVal e As EventArgs)
        RestartSelectedItems()
    End Sub

    ''' <summary>
    ''' Stops the selected rows: a running download is cancelled and a waiting one is not started.
    ''' </summary>
    Private Sub OnStopItemClick(ByVal sender As Object, ByVal e As EventArgs)
        For selectionIndex As Integer = 0 To Me.TreeList1.Selection.Count - 1
            For index As Integer = 0 To Utilities.RecordList.Length - 1
                If Utilities.RecordList(index) IsNot Nothing AndAlso Utilities.RecordList(index).Key = Me.TreeList1.Selection(selectionIndex).Tag Then
                    Utilities.RecordList(index).Cancel()
                End If
            Next
        Next
    End Sub

    Private Sub OnOpenFolderClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim record As ConversionSettings = GetMenuRecord(sender)
        If record Is Nothing Then Exit Sub
        StorageHelper.RunShellCommand(Path.GetDirectoryName(record.FilePath), String.Empty, String.Empty)
    End Sub

    Private Sub OnDetailsItemClick(ByVal sender As Object, ByVal e As EventArgs)
        ShowSelectedDetails()
    End Sub

    Private Sub OnDeleteItemClick(ByVal sender As Object, ByVal e As EventArgs)
        OnDeleteSelectedClick(sender, e)
    End Sub

    ''' <summary>
    ''' Asks for a new title, which names the row and the record's file like a title found by
    ''' link #2 (RenameItem).
    ''' </summary>
    Private Sub OnRenameItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim record As ConversionSettings = GetMenuRecord(sender)
        If record Is Nothing Then Exit Sub
        Dim title As String = InputBox(IniSettings.ConfigValue155, IniSettings.ConfigValue155, record.Title)
        If title.Length = 0 Then Exit Sub
        title = Utilities.FilterCharacters(title, StringDecryptor.LookupString(326088921))
        If title.Length > 255 Then title = title.Substring(0, 255)
        title = title.Trim()
        If title.Length = 0 Then title = StringDecryptor.LookupString(326088712)
        record.Title = title
        record.SetFilePath(Utilities.DataFolder & title & StringDecryptor.LookupString(326102144))
        SetNodeTitle(record.Key, title)
    End Sub

    Private Sub OnPropertiesItemClick(ByVal sender As Object, ByVal e As EventArgs)
        ShowSelectedProperties()
    End Sub

#End Region
End Class

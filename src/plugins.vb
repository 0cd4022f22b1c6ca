' Lists the plugin files found in the plugins folder under the application's startup path, reading
' an author and a version line from each one. The Load handler sets the captions, clears the list
' and then fills it. Each list row keeps the file's full path in its Tag. Double-clicking a row
' runs that file, and the website label opens the folder.
Imports System.IO
Public Class plugins
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Both ByRef values keep whatever the caller passed unless a matching line is found. If
    ''' several lines match, the last one wins.
    ''' </summary>
    Public Sub LoadInfo(ByVal pluginFile As String, ByRef author As String, ByRef version As String) ' load informations from plugin file
        Dim reader = File.OpenText(pluginFile)
        Do While Not reader.EndOfStream
            Dim line = reader.ReadLine
            ' The first 8 characters are lower-cased before the comparison, so the match works
            ' only if AuthorPrefix is stored in lower case. The version check below does the same
            ' with 9 characters.
            If Mid(line, 1, 8).ToLower = PluginInfo.AuthorPrefix Then
                author = FieldExtractor.ReplaceText(line, PluginInfo.AuthorPrefix, String.Empty)
            End If
            If Mid(line, 1, 9).ToLower = PluginInfo.VersionPrefix Then
                version = FieldExtractor.ReplaceText(line, PluginInfo.VersionPrefix, String.Empty)
            End If
        Loop
        reader.Close()
    End Sub
    Private Sub LoadPlugins()
        ' Dir with a path starts a new listing. Each later Dir() call with no arguments returns
        ' the next entry, and an empty string ends the loop.
        Dim entry As String = Dir(Windows.Forms.Application.StartupPath & IniSettings.PluginsFolder, FileAttribute.Archive Or FileAttribute.Directory Or FileAttribute.Hidden Or FileAttribute.System)
        Do While entry <> String.Empty
            ' The entries for the current and parent folder and any subfolders are skipped, so
            ' only files reach the extension check.
            If Not (entry = IniSettings.CurrentFolderEntry) And Not (entry = IniSettings.ParentFolderEntry) Then
                If Not ((GetAttr(Windows.Forms.Application.StartupPath & IniSettings.PluginsFolder & entry) And FileAttribute.Directory) = FileAttribute.Directory) Then
                    If Strings.Right(entry, 3) = IniSettings.PluginExtension Then
                        Dim author = String.Empty
                        Dim version = String.Empty
                        LoadInfo(Windows.Forms.Application.StartupPath & IniSettings.PluginsFolder & entry, author, version)
                        Dim item = New ListViewItem
                        ' Drops the last four characters for display, so a 10-character file name
                        ' shows its first 6.
                        item.Text = Mid(entry, 1, Len(entry) - 4)
                        ' The full path is stored here so the double-click handler can run the
                        ' file without rebuilding the path.
                        item.Tag = Windows.Forms.Application.StartupPath & IniSettings.PluginsFolder & entry
                        item.ImageIndex = 0
                        Dim subitem = New ListViewItem.ListViewSubItem
                        subitem.Text = author
                        item.SubItems.Add(subitem)
                        Dim subitem2 = New ListViewItem.ListViewSubItem
                        subitem2.Text = version
                        item.SubItems.Add(subitem2)
                        PluginList.Items.Add(item)
                    End If
                End If
            End If
            entry = Dir()
        Loop
    End Sub
    Private Sub plugins_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'setLanguage
        Me.MainRibbon.ApplicationCaption = IniSettings.ConfigValue125
        DescriptionLabel.Text = IniSettings.ConfigValue126
        WebsiteLabel.Text = IniSettings.ConfigValue127
        PluginList.Columns(0).Text = IniSettings.ConfigValue128
        PluginList.Columns(1).Text = IniSettings.ConfigValue129
        PluginList.Columns(2).Text = IniSettings.ConfigValue130
        NoticeLabel.Text = IniSettings.ConfigValue131
        ' Clearing first stops rows from being duplicated if the form loads again.
        PluginList.Items.Clear()
        LoadPlugins()
    End Sub
    Private Sub PluginList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PluginList.DoubleClick
        ' An empty selection exits early, so SelectedItems(0) is only read when a row is selected.
        If Me.PluginList.SelectedItems Is Nothing Then Exit Sub
        If Me.PluginList.SelectedItems.Count = 0 Then Exit Sub
        ' The plugins folder is passed as the working folder, so the plugin runs with that folder
        ' as its base.
        StorageHelper.RunShellCommand(CStr(PluginList.SelectedItems(0).Tag), Windows.Forms.Application.StartupPath & IniSettings.PluginsFolder, String.Empty)
    End Sub
    Private Sub WebsiteLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebsiteLabel.Click
        StorageHelper.RunShellCommand(Windows.Forms.Application.StartupPath & IniSettings.PluginsFolder, Windows.Forms.Application.StartupPath & IniSettings.PluginsFolder, String.Empty)
    End Sub
End Class

Imports System.IO
Public Class plugins
    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The author and version stay as passed in when no line matches, and a later matching line
    ''' overwrites an earlier one.
    ''' </summary>
    Public Sub LoadInfo(ByVal plugins As String, ByRef author As String, ByRef version As String) ' load informations from plugin file
        Dim line = File.OpenText(plugins)
        Dim tconvert As Integer = 0
        Do While Not line.EndOfStream
            Dim str = line.ReadLine
            If Mid(str, 1, 8).ToLower = EDU.AFFICHE Then
                author = FieldExtractor.ReplaceText(str, EDU.AFFI, String.Empty)
            End If
            If Mid(str, 1, 9).ToLower = EDU.VERSIONE Then
                version = FieldExtractor.ReplaceText(str, EDU.VERSIONE, String.Empty)
            End If
            tconvert += 1
        Loop
        line.Close()
    End Sub
    Private Sub LoadPlugins()
        Dim num = 0
        ' Dir returns one entry per call and an empty string when none are left; Dir() with no
        ' arguments continues the same listing, so no other Dir call may run inside this loop.
        Dim entry As String = Dir(Windows.Forms.Application.StartupPath & IniSettings.DEV, FileAttribute.Archive Or FileAttribute.Directory Or FileAttribute.Hidden Or FileAttribute.System)
        Do While entry <> String.Empty
            If Not (entry = IniSettings.PT) And Not (entry = IniSettings.INS) Then
                If Not ((GetAttr(Windows.Forms.Application.StartupPath & IniSettings.DEV & entry) And FileAttribute.Directory) = FileAttribute.Directory) Then
                    ' Compares only the last three characters of the name, with case kept.
                    If Strings.Right(entry, 3) = IniSettings.INI Then
                        Dim author = String.Empty
                        Dim version = String.Empty
                        LoadInfo(Windows.Forms.Application.StartupPath & IniSettings.DEV & entry, author, version)
                        Dim item = New ListViewItem
                        ' Drops the last four characters, so a 10-character file name shows its
                        ' first 6.
                        item.Text = Mid(entry, 1, Len(entry) - 4)
                        ' The full path is kept in Tag for the double-click handler to run.
                        item.Tag = Windows.Forms.Application.StartupPath & IniSettings.DEV & entry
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
        ' Clearing first keeps a repeated load from listing each module twice.
        PluginList.Items.Clear()
        LoadPlugins()
    End Sub
    Private Sub PluginList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PluginList.DoubleClick
        If Me.PluginList.SelectedItems Is Nothing Then Exit Sub
        ' SelectedItems(0) is only valid once at least one row is selected.
        If Me.PluginList.SelectedItems.Count = 0 Then Exit Sub
        Dim ret As Long = StorageHelper.RunShellCommand(CStr(PluginList.SelectedItems(0).Tag), Windows.Forms.Application.StartupPath & IniSettings.DEV, String.Empty)
    End Sub
    Private Sub WebsiteLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebsiteLabel.Click
        Dim ret As Long = StorageHelper.RunShellCommand(Windows.Forms.Application.StartupPath & IniSettings.DEV, Windows.Forms.Application.StartupPath & IniSettings.DEV, String.Empty)
    End Sub
End Class

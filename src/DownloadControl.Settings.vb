' Loads and stores the control's options, builds the language menu and localized captions, draws
' the owner-drawn format combo, and queues, resolves and tracks downloads. LoadConfiguration reads
' stored values into VideoConfig, Utilities and both downloaders. SaveSettings passes them back,
' then clears the list, cancels any running download and unloads the current video.
' ResolveVideoInfo fetches pages through FetchPageContent and Utilities.DownloadPage to get a file
' name and a cleaned title. QueueDownload appends a ConversionSettings record to
' Utilities.RecordList, and AddTreeNode and UpdateTreeNode show records as tree rows matched by
' the record's Key, marshalled to the UI thread when called from another thread.
Imports System.net
#If SAFE_VERSION = 0 Then
Imports videoDownloaderLib
Imports VideoShowerLib
#End If
Imports System.IO
Imports System.Threading
Imports System.Drawing
Imports System.Text
Imports System.Net.Sockets
Imports Interfaces
Imports DevExpress.XtraTreeList.Nodes

Partial Public NotInheritable Class DownloadControl
    Inherits System.Windows.Forms.UserControl


#Region " Opciones "

    ''' <summary>
    ''' Every option is read with an empty default, so an absent key takes the same path as an empty
    ''' value and falls back to the defaults chosen below. The proxy values must be read before they
    ''' are copied into both downloaders at the end of the proxy block.
    ''' </summary>
    Private Sub LoadConfiguration()

        VideoConfig.CurrentMode = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090431), String.Empty)

        ' With no stored mode, the first combo label's lookup string becomes the mode, which is
        ' the same string InitializeComboBox and DrawComboItem use for item 1.
        If VideoConfig.CurrentMode = String.Empty Then
            VideoConfig.CurrentMode = StringDecryptor.LookupString(326091373)
        End If

        Me._formatCombo.Text = VideoConfig.CurrentMode

        Dim retryValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326093097), String.Empty)

        Dim maxRetries As Integer
        ' The allowed retry ceiling depends on Utilities.IsInitialized: 20 when it is True,
        ' otherwise 2. For example, a stored "7" is kept when initialized but falls back to 2
        ' otherwise.
        If Utilities.IsInitialized = True Then
            maxRetries = 20
        Else
            maxRetries = 2
        End If

        ' Val turns non-numeric text into 0, so a stored value such as "abc" passes this range
        ' check and gives a RetryCount of 0 rather than the fallback of 2; only an empty value or
        ' one outside 0 to the ceiling falls back to 2.
        If Val(retryValue) < 0 Or Val(retryValue) > maxRetries Or retryValue = String.Empty Then
            Utilities.RetryCount = 2
        Else
            Utilities.RetryCount = CInt(Val(retryValue))
        End If

        Dim maxConversionsValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326093118), String.Empty)

        ' Same pattern with a fixed range of 0 to 5 and a fallback of 1; a stored "9" gives 1, and
        ' a stored "3" gives 3.
        If Val(maxConversionsValue) < 0 Or Val(maxConversionsValue) > 5 Or maxConversionsValue = String.Empty Then
            Utilities.MaxConversions = 1
        Else
            Utilities.MaxConversions = CInt(Val(maxConversionsValue))
        End If

        Dim openFolderValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090412), String.Empty)

        ' Empty or out-of-range values (below 0 or above 20) turn the option on, exactly 1 also
        ' turns it on, and every other value from 0 to 20, including 0 and 2, turns it off.
        If Val(openFolderValue) < 0 Or Val(openFolderValue) > 20 Or openFolderValue = String.Empty Then
            VideoConfig.OpenFolderWhenDone = True
        ElseIf Val(openFolderValue) = 1 Then
            VideoConfig.OpenFolderWhenDone = True
        Else
            VideoConfig.OpenFolderWhenDone = False
        End If

        Dim proxyValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090458), String.Empty)
        If proxyValue = String.Empty Then
            ' An empty stored proxy address or credential string is replaced by a fixed default
            ' string, so the downloaders never receive an empty value from this method.
            Utilities.ProxyAddress = StringDecryptor.LookupString(326093649)
        Else
            Utilities.ProxyAddress = proxyValue
        End If

        Dim credentialsValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090442), String.Empty)
        If credentialsValue = String.Empty Then
            Utilities.ProxyCredentials = StringDecryptor.LookupString(326093574)
        Else
            Utilities.ProxyCredentials = credentialsValue
        End If

        Dim useProxyValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090490), String.Empty)
        ' The proxy is used only when the stored text equals one exact lookup string; empty or any
        ' other text turns it off. SaveSettings writes that same string when UseProxy is True.
        If useProxyValue = String.Empty Then
            Utilities.UseProxy = False
        ElseIf useProxyValue = StringDecryptor.LookupString(326090477) Then
            Utilities.UseProxy = True
        Else
            Utilities.UseProxy = False
        End If

        ' Both downloader instances get the same proxy flag, address and credentials, as 1 or 0
        ' for the flag, so they stay in step whichever one runs.
        If Utilities.UseProxy Then
            Me.DOWNLOADER.isUsingProxy = 1
            Me.DOWNLOADER2.isUsingProxy = 1
        Else
            Me.DOWNLOADER.isUsingProxy = 0
            Me.DOWNLOADER2.isUsingProxy = 0
        End If

        Me.DOWNLOADER.proxyName = Utilities.ProxyAddress
        Me.DOWNLOADER.proxyUser = Utilities.ProxyCredentials

        Me.DOWNLOADER2.proxyName = Utilities.ProxyAddress
        Me.DOWNLOADER2.proxyUser = Utilities.ProxyCredentials

        ' The pattern and the port are only overwritten when the file has a value, so otherwise the
        ' values already in VideoConfig stay.
        Dim settingValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326091745), StringDecryptor.LookupString(326091554), String.Empty)
        If settingValue <> String.Empty Then
            VideoConfig.RegexPattern = settingValue
        End If

        settingValue = StorageHelper.ReadIniString(StringDecryptor.LookupString(326091745), StringDecryptor.LookupString(326091570), String.Empty)
        If settingValue <> String.Empty Then
            VideoConfig.ConnectionPort = settingValue
        End If

        ' IsBusy is True only when the stored value equals one specific lookup string; an empty or
        ' missing value sets it to False.
        settingValue = StorageHelper.ReadIniString(StringDecryptor.LookupString(326091745), StringDecryptor.LookupString(326091523), String.Empty)
        If settingValue <> StringDecryptor.LookupString(326104204) Then
            VideoConfig.IsBusy = False
        Else
            VideoConfig.IsBusy = True
        End If
    End Sub

    ''' <summary>
    ''' Each option is passed to StorageHelper.GetIniValue under the same section and key names that
    ''' LoadConfiguration reads, so the two methods must keep their keys in step. After that the
    ''' control is cleared, any running download is cancelled and waited for, and the current video
    ''' is unloaded, in that order.
    ''' </summary>
    Public Sub SaveSettings()
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326094925), StringDecryptor.LookupString(326094970), Utilities.DataFolder)
        ' RetryCount is stored as trimmed text so that Val in LoadConfiguration reads it back as
        ' the same number.
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326093097), Utilities.RetryCount.ToString.Trim)
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090458), Utilities.ProxyAddress)
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090442), Utilities.ProxyCredentials)
        If Utilities.UseProxy Then
            StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090490), StringDecryptor.LookupString(326090477))
        Else
            StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090490), StringDecryptor.LookupString(326090264))
        End If

        ' The open-folder key is passed here with the Boolean itself and then passed again just
        ' below with a value picked from MaxConversions and the checkbox, so the later call
        ' determines the final value passed for that key.
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090412), VideoConfig.OpenFolderWhenDone)

        ' When MaxConversions is above 1 the same value is used as for an unchecked box, so the
        ' checkbox only matters while a single conversion at a time is allowed.
        If Utilities.MaxConversions > 1 Then
            StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090412), StringDecryptor.LookupString(326093092))
        ElseIf Me.OpenFolderOnFinish_chk.CheckState = CheckState.Checked Then
            StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090412), StringDecryptor.LookupString(326104204))
        Else
            StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090412), StringDecryptor.LookupString(326093092))
        End If

        Me.ClearAll()

        ' cancelALL is followed by a loop that keeps pumping window messages with DoEvents until
        ' the downloader reports canEnd, so the UI stays responsive while this method waits. The
        ' loop has no time limit and returns only once canEnd turns True.
        If Me.DOWNLOADER.isDownloading = True Then
            Me.DOWNLOADER.cancelALL()
            Do While Me.DOWNLOADER.canEnd = False
                Application.DoEvents()
            Loop
        End If

        ' The current video is unloaded only after any download has been cancelled and has
        ' finished, so it is not released while the downloader may still be working.
        VideoConfig.CurrentVideo.unLoad()

    End Sub
#End Region

#Region " MultiIdioma "

    ''' <summary>
    ''' The language menu's items, one for each language file in the language folder, named as the
    ''' file without the suffix that OnLanguageMenuItemClicked and the start add back. The main window
    ''' shows them in its menu.
    ''' </summary>
    Public ReadOnly LanguageMenuItems As New List(Of ToolStripMenuItem)

    ''' <summary>
    ''' Nothing is added when the language folder is missing. Each file matched by the suffix
    ''' pattern becomes one item whose text is the file name with the suffix's length cut off the
    ''' end, and every item gets the same Click handler. The list is appended to and not cleared
    ''' here.
    ''' </summary>
    Private Sub BuildLanguageMenu()
        Dim suffix As String = StringDecryptor.LookupString(326104938)
        If Not Directory.Exists(IniSettings.LanguageFolder()) Then Exit Sub
        For Each languageFile As String In Directory.GetFiles(IniSettings.LanguageFolder(), "*" & suffix)
            Dim name As String = Path.GetFileName(languageFile)
            Dim item As New ToolStripMenuItem(name.Substring(0, name.Length - suffix.Length))
            AddHandler item.Click, AddressOf OnLanguageMenuItemClicked
            LanguageMenuItems.Add(item)
        Next
    End Sub

    Private Sub OnLanguageMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' The file name is rebuilt from the item text plus the same suffix BuildLanguageMenu
        ' removed, so the item text must remain exactly the file's base name.
        IniSettings.LoadConfiguration(item.Text & StringDecryptor.LookupString(326104938))
        ' The chosen language name is passed to storage before the captions are refreshed, and
        ' ApplyLocalizedText must run after LoadConfiguration so that it reads the newly loaded
        ' strings.
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326104927), StringDecryptor.LookupString(326104908), item.Text)
        ApplyLocalizedText()
    End Sub

    Public Sub ApplyLocalizedText()

        ' The four column captions follow the column order used by AddTreeNode and UpdateTreeNode:
        ' 0 title, 1 status, 2 percent and 3 time left.
        Me.TreeList1.Text = IniSettings.ConfigValue071
        Me.TreeList1.Columns(0).Caption = IniSettings.ConfigValue054
        Me.TreeList1.Columns(1).Caption = IniSettings.ConfigValue055
        Me.TreeList1.Columns(2).Caption = IniSettings.ConfigValue056
        Me.TreeList1.Columns(3).Caption = IniSettings.ConfigValue078

        Me.Label3.Text = IniSettings.ConfigValue057
        Me.Label4.Text = IniSettings.ConfigValue058
        Me.OpenFolderOnFinish_chk.Text = IniSettings.ConfigValue059

        Me.bt_FetchLink.Text = IniSettings.ConfigValue087

    End Sub

#End Region

#Region " Download CBO "

    ''' <summary>
    ''' The format combo: a combo box that keeps an image for each item, which DrawComboItem and
    ''' MeasureComboItem draw beside the item's label.
    ''' </summary>
    Public NotInheritable Class ImageComboBox
        Inherits ComboBox

        ''' <summary>
        ''' ImageList scales every image it holds to 32 by 32 pixels, so the icons added in
        ''' InitializeComboBox are drawn and measured at that size whatever their own size is.
        ''' </summary>
        Private ReadOnly _images As New ImageList With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth32Bit}

        Public ReadOnly Property Images As ImageList.ImageCollection
            Get
                ' The collection is indexed like the combo's items: DrawComboItem and
                ' MeasureComboItem read Images(e.Index) for item e.Index.
                Return _images.Images
            End Get
        End Property

        ''' <summary>
        ''' DrawComboItem sets the item height while it draws. Only a new height is passed on, since
        ''' Mono's combo box repaints on every set, which would draw the item again.
        ''' </summary>
        Public Shadows Property ItemHeight As Integer
            Get
                Return MyBase.ItemHeight
            End Get
            Set(ByVal value As Integer)
                If value <> MyBase.ItemHeight Then MyBase.ItemHeight = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The settings dialog calls this after it changed the audio settings: the chosen format's
    ''' settings are applied again.
    ''' </summary>
    Public Sub refreshAll()
        ' Invalidate makes the combo repaint, which runs DrawComboItem for each visible item; that
        ' handler itself calls ApplySelectedFormat after describing each item.
        ApplySelectedFormat()
        Me._formatCombo.Invalidate()
    End Sub

    ''' <summary>
    ''' The drop-down list style lets the user only pick one of the three items. Four icons are
    ''' added while three labels are added, and the loop reads the labels back by index 0 to 2.
    ''' </summary>
    Private Sub InitializeComboBox()

        Me._formatCombo.DropDownStyle = ComboBoxStyle.DropDownList

        With Me._formatCombo.Images
            .Add(SystemIcons.Application)
            _comboLabels.Add(1, StringDecryptor.LookupString(326091373))
            .Add(SystemIcons.Information)
            _comboLabels.Add(0, StringDecryptor.LookupString(326091367))
            .Add(SystemIcons.Information)
            _comboLabels.Add(2, StringDecryptor.LookupString(326091665))
            .Add(SystemIcons.Information)
        End With

        Me._formatCombo.MaxDropDownItems = 3
        Me._formatCombo.Items.Clear()

        Me._formatCombo.Text = String.Empty
        Dim index As Integer
        ' Line breaks are removed from each label to form the item's text, while DrawComboItem
        ' draws the label itself from _comboLabels, so a label can keep line breaks for drawing
        ' while the item text stays on one line.
        For index = 0 To 2
            Dim label As String = Join(Split(_comboLabels(index), Environment.NewLine), String.Empty)
            Me._formatCombo.Items.Add(label)
        Next

        ' With the DropDownList style, setting Text selects the item whose text matches, so the
        ' stored mode from LoadConfiguration must equal one of the joined labels to be shown as
        ' selected.
        Me._formatCombo.Text = VideoConfig.CurrentMode
    End Sub

    ''' <summary>
    ''' Paints one combo item: a white background, its icon, its label in bold and, below it, a
    ''' short description built from that item's preset and settings. Index -1 is skipped because it
    ''' has no item to draw. Brushes and fonts are created for each call and disposed at the end.
    ''' Any exception is caught and dropped, so a failed draw leaves the item partly painted without
    ''' raising an error.
    ''' </summary>
    Private Sub DrawComboItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)

        Dim brGray As Brush
        Dim brTr As Brush
        Dim brBlack As Brush
        Dim isSelected As Boolean

        Dim BoldFont As Font
        Dim NormalFont As Font

        Dim itemImage As Image

        Dim measuredHeight As Single
        Dim itemText As String

        Try
            If Not e.Index < 0 Then
                itemText = _comboLabels(e.Index)
                Dim gfx As Graphics = e.Graphics
                brTr = New SolidBrush(Color.White)
                brBlack = New SolidBrush(Color.Black)
                brGray = New SolidBrush(Color.Gray)
                BoldFont = New Font(StringDecryptor.LookupString(326103651), 10, FontStyle.Bold)
                NormalFont = New Font(StringDecryptor.LookupString(326103651), 8)
                itemImage = Me._formatCombo.Images(e.Index)

                If _formatCombo.DrawMode = DrawMode.OwnerDrawVariable Then
                    ' The row height is the taller of the icon and the measured label, plus 5
                    ' percent; for example a 32-pixel icon beside a 15-pixel label gives 33.6,
                    ' which CInt rounds to 34. ImageComboBox.ItemHeight passes the value on only
                    ' when it changes.
                    measuredHeight = Math.Max(itemImage.Height, e.Graphics.MeasureString(itemText, Me._formatCombo.Font).Height) * 1.05
                    Me._formatCombo.ItemHeight = CInt(measuredHeight)
                End If

                isSelected = IsItemSelected(e.State)

                gfx.FillRectangle(brTr, e.Bounds)

                ' The icon is drawn at a fixed x of 5 and centred vertically with integer
                ' division; with a 34-pixel row and a 32-pixel icon its top sits 1 pixel below the
                ' row's top.
                gfx.DrawImage(itemImage, 5, e.Bounds.Top + (e.Bounds.Height - itemImage.Height) \ 2)
                ' The bold label starts 5 pixels after the icon, at 37 pixels right of the row's
                ' left edge for a 32-pixel icon, and 3 pixels below the row top; the gray
                ' description below uses the same x at 17 pixels down.
                gfx.DrawString(itemText, BoldFont, brBlack, e.Bounds.Left + itemImage.Width + 5, e.Bounds.Top + 3)

                Dim itempt As String
                Select Case e.Index
                    Case 1
                        ' Drawing an item switches to that item's preset and settings to describe
                        ' it, and ApplySelectedFormat then applies the chosen item's settings again.
                        VideoConfig.UseAacDefaults()
                        VideoConfig.LoadSettings(StringDecryptor.LookupString(326091373))
                        itempt = VideoConfig.BuildShortInfo()
                    Case 0
                        VideoConfig.UseMp3Defaults()
                        VideoConfig.LoadSettings(StringDecryptor.LookupString(326091367))
                        itempt = VideoConfig.BuildShortInfo()
                    Case 2
                        VideoConfig.UseFlvDefaults()
                        VideoConfig.LoadSettings(StringDecryptor.LookupString(326091665))
                        itempt = VideoConfig.BuildShortInfo()
                End Select

                Me.ApplySelectedFormat()
                gfx.DrawString(itempt, NormalFont, brGray, e.Bounds.Left + itemImage.Width + 5, e.Bounds.Top + 17)

                brTr.Dispose()
                brBlack.Dispose()
                brGray.Dispose()
                BoldFont.Dispose()
                NormalFont.Dispose()

                brTr = Nothing
                brBlack = Nothing
                brGray = Nothing

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sizes each variable-height item: the height is the taller of the icon and the label as
    ''' measured with its line breaks, plus 5 percent, and the width is the full combo width. Index
    ''' -1 is skipped, and any exception is dropped.
    ''' </summary>
    Private Sub MeasureComboItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
        Try
            If Not e.Index < 0 Then
                Dim itemText As String = _comboLabels(e.Index)
                Dim unsplit As String = Join(Split(itemText, Environment.NewLine), String.Empty)
                Dim itemImage As Image = _formatCombo.Images(e.Index)

                Dim measuredHeight As Single = Math.Max(itemImage.Height, e.Graphics.MeasureString(itemText, Me._formatCombo.Font).Height) * 1.05

                e.ItemHeight = CInt(measuredHeight)

                ' In the DropDownList style the combo's own height uses the full measured value;
                ' in other styles it uses the height of the label with its line breaks removed,
                ' which is one text line for a label that had breaks.
                If Me._formatCombo.DropDownStyle = ComboBoxStyle.DropDownList Then
                    Me._formatCombo.ItemHeight = CInt(measuredHeight)
                Else
                    Me._formatCombo.ItemHeight = CInt(e.Graphics.MeasureString(unsplit, Me._formatCombo.Font).Height * 1.05)
                End If

                e.ItemWidth = Me._formatCombo.Width

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The major and minor OS version numbers are joined with a separator and compared with fixed
    ''' strings, and each matching version checks its own combination of item-state flags. For any
    ''' other version, or when no state matches, the function ends without a Return and so gives the
    ''' default False.
    ''' </summary>
    Private Function IsItemSelected(ByVal state As System.Windows.Forms.DrawItemState) As Boolean

        Dim osVersion As String = (Environment.OSVersion.Version.Major.ToString) & StringDecryptor.LookupString(326102946) & (Environment.OSVersion.Version.Minor.ToString)

        If osVersion = StringDecryptor.LookupString(326090352) Then
            ' On this version only the exact combination of all four flags counts as selected; a
            ' state with any other flag set or missing does not.
            If state = (DrawItemState.Focus Or DrawItemState.NoAccelerator Or DrawItemState.NoFocusRect Or DrawItemState.Selected) Then
                Return True
            End If
        ElseIf osVersion = StringDecryptor.LookupString(326090346) Or osVersion = StringDecryptor.LookupString(326090340) Then
            If state = (DrawItemState.Focus Or DrawItemState.Selected) Or state = DrawItemState.Selected Or state = DrawItemState.Focus Then
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Scans from the last character back to the first for a one-character separator and returns
    ''' everything up to and including the last one found. With separator S, "aSbSc" gives "aSbS".
    ''' An empty string, or one without the separator, gives an empty string. Mid is 1-based, so the
    ''' loop runs from the full length down to 1.
    ''' </summary>
    Private Function TrimAfterLastSeparator(ByVal value As String) As String
        Dim result As String = String.Empty

        For index As Integer = value.Length To 1 Step -1
            If Mid(value, index, 1) = StringDecryptor.LookupString(326098344) Then
                result = Mid(value, 1, index)
                Exit For
            End If
        Next

        Return result

    End Function

#End Region

#Region "Otros "

    ''' <summary>
    ''' The update file is downloaded to a fixed name under the base path, read and then deleted.
    ''' Its first line is taken as the latest version and every following line is added to the
    ''' change log, each line followed by the same fixed string. Any exception, such as a failed
    ''' download, is caught and dropped, so nothing is shown in that case.
    ''' </summary>
    Private Sub CheckForUpdate()

        Dim updateUrl As String = StringDecryptor.LookupString(326090654)

        Try
            ' A file left from an earlier check is deleted first, so the download starts from a
            ' fresh file.
            If File.Exists(StorageHelper._basePath & StringDecryptor.LookupString(326090671)) Then
                File.Delete(StorageHelper._basePath & StringDecryptor.LookupString(326090671))
            End If

            My.Computer.Network.DownloadFile(updateUrl, StorageHelper._basePath & StringDecryptor.LookupString(326090671))

            Dim latestVersion As String
            Dim lineIndex As Integer
            Dim changeLog As String
            Dim reader As StreamReader = File.OpenText(StorageHelper._basePath & StringDecryptor.LookupString(326090671))
            changeLog = String.Empty
            lineIndex = 0

            Dim line As String = String.Empty
            latestVersion = String.Empty

            Do While Not reader.EndOfStream
                line = reader.ReadLine
                If lineIndex = 0 Then
                    latestVersion = line
                Else
                    changeLog = changeLog & line & StringDecryptor.LookupString(326102581)
                End If

                lineIndex = lineIndex + 1
            Loop

            reader.Close()
            File.Delete(StorageHelper._basePath & StringDecryptor.LookupString(326090671))

            ' This is a plain string comparison, so any difference from the running product
            ' version, higher or lower, opens the dialog. The dialog is modal and owned by the
            ' main form.
            If latestVersion <> Application.ProductVersion Then
                My.Forms.UpdateDialog.Owner = My.Forms.MainForm
                My.Forms.UpdateDialog.ChangeLogTextBox.Text = changeLog
                My.Forms.UpdateDialog.ShowDialog(Me)
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " Download "

    ''' <summary>
    ''' Appends one record for the page URL to Utilities.RecordList. The old length is taken before
    ''' the array grows, so it is the index of the new last slot.
    ''' </summary>
    Public Sub QueueDownload(ByVal url As String, ByVal title As String, ByVal extra As String)

        Dim count As Long = Utilities.RecordList.Length
        Utilities.NormalizeDataFolder()

        ' ReDim with the old length as the upper bound adds exactly one slot; with 3 records the
        ' array becomes indices 0 to 3 and the new record goes into index 3.
        ReDim Preserve Utilities.RecordList(Utilities.RecordList.Length)

        Dim targetPath As String
        ' The target path is the data folder, the title and a fixed suffix joined directly, after
        ' NormalizeDataFolder has run; GetUniqueFileName then gives the path actually stored in
        ' the record.
        targetPath = Utilities.DataFolder & title & StringDecryptor.LookupString(326102144)

        targetPath = Utilities.GetUniqueFileName(targetPath)

        Dim item As New ConversionSettings
        item.Initialize(url, title, targetPath, extra, False)
        Utilities.RecordList(count) = item

    End Sub

    ''' <summary>
    ''' Reads the whole response body into a growing byte buffer and decodes it as UTF-8 into
    ''' content. The request times out after 5000 milliseconds. Because On Error Resume Next is on,
    ''' a failing step is skipped and the method still reaches the end, returning False in that
    ''' case.
    ''' </summary>
    Public Function FetchPageContent(ByRef url As Object, ByRef content As String) As Boolean
        On Error Resume Next
        Dim offset As Integer
        Dim remaining As Integer
        Dim buffer() As Byte
        Dim result As Boolean
        Dim responseStream As Stream
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        Dim bytesRead As Integer

        request = CType(WebRequest.Create(url), HttpWebRequest)
        request.Timeout = 5000
        response = CType(request.GetResponse(), HttpWebResponse)

        responseStream = response.GetResponseStream()
        ' The buffer starts at 100001 bytes and grows by as much whenever it is full, and only the
        ' bytes read are decoded.
        ReDim buffer(100000)
        remaining = buffer.Length
        offset = 0
        Do While remaining > 0
            bytesRead = responseStream.Read(buffer, offset, remaining)
            If bytesRead = 0 Then
                Exit Do
            End If
            offset = offset + bytesRead
            remaining = remaining - bytesRead
            If remaining = 0 Then
                ' The new upper bound is the old length plus 100000, so a full 100001-byte buffer
                ' becomes 200002 bytes, and remaining becomes the 100001 free bytes after offset.
                ReDim Preserve buffer(buffer.Length + 100000)
                remaining = buffer.Length - offset
            End If
        Loop


        response.Close()
        content = Encoding.UTF8.GetString(buffer, 0, offset)
        ' Err keeps the number of any error skipped above, so only a clean fetch reports True.
        result = (Err.Number = 0)

        Return result

    End Function

    ''' <summary>
    ''' Derives a video id from the URL, fetches a page for that id and, depending on whether that
    ''' page contains a marker string, takes the file name and title from one page or another. The
    ''' title is then cleaned through a fixed series of text replacements. The return value is the
    ''' result of the last FetchPageContent call, which is the second fetch when the marker is found
    ''' and the first otherwise.
    ''' </summary>
    Public Function ResolveVideoInfo(ByRef url As Object, ByRef fileName As String, ByRef title As String) As Boolean

        Dim requestUrl As String
        Dim position%
        Dim fetched As Boolean
        Dim page As String
        Dim videoKey As String
        Dim videoId As String

        videoKey = FieldExtractor.ReplaceText(url, StringDecryptor.LookupString(326098621), StringDecryptor.LookupString(326098605))
        videoId = FieldExtractor.GetField(videoKey, StringDecryptor.LookupString(326098605), StringDecryptor.LookupString(326098652), 1, True)

        ' When no end marker follows the id, one is appended to the key and the id is read again
        ' up to that marker, so an id that runs to the end of the URL is still found.
        If videoId = String.Empty Then
            videoKey = videoKey & StringDecryptor.LookupString(326105992)
            videoId = FieldExtractor.GetField(videoKey, StringDecryptor.LookupString(326098605), StringDecryptor.LookupString(326105992), 1, True)
        End If

        requestUrl = StringDecryptor.LookupString(326090701) & videoId

        fetched = Me.FetchPageContent(requestUrl, page)
        position = InStr(page, StringDecryptor.LookupString(326090515))
        ' When the marker is present, the original URL is fetched again and both the file name and
        ' the title come from that page.
        If position > 0 Then 'se pudo conectar
            fetched = Me.FetchPageContent(url, page)
            fileName = ExtractFileName(page)
            title = FieldExtractor.GetField(page, StringDecryptor.LookupString(326090501), StringDecryptor.LookupString(326102928), 1, True)
            title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326101540), String.Empty)
            title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326101596), String.Empty)
            title = Trim(title)
        Else
            ' Otherwise the file name comes from the page already fetched for the id, while the
            ' title comes from a new download of the original URL. This title gets one more
            ' replacement and an HTML-to-text conversion than the other branch.
            fileName = ExtractFileName(page)
            page = Utilities.DownloadPage(url)
            title = FieldExtractor.GetField(page, StringDecryptor.LookupString(326090501), StringDecryptor.LookupString(326102928), 1, True)
            title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326101540), String.Empty)
            title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326101596), String.Empty)
            title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326102352), StringDecryptor.LookupString(326102360))
            title = FieldExtractor.HtmlToText(title)
            title = Trim(title)
        End If

        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326090535), StringDecryptor.LookupString(326095463))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326090576), StringDecryptor.LookupString(326095578))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326090569), StringDecryptor.LookupString(326095474))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326090562), StringDecryptor.LookupString(326090621))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326090613), StringDecryptor.LookupString(326095437))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326090606), StringDecryptor.LookupString(326095756))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326090599), StringDecryptor.LookupString(326095604))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326089872), StringDecryptor.LookupString(326095793))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326089865), StringDecryptor.LookupString(326095845))
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326089858), StringDecryptor.LookupString(326095063))
        ' The last replacement removes the same string that CheckForUpdate appends after each
        ' change-log line, and the result then goes through the token replacement and the
        ' reserved-character stripping from Utilities.
        title = FieldExtractor.ReplaceText(title, StringDecryptor.LookupString(326102581), String.Empty)
        title = Utilities.ReplaceEncodedTokens(title)

        title = Utilities.StripReservedCharacters(title)

        ' An empty title, for example when neither page yields one, is replaced by a fixed
        ' default, so callers always receive a non-empty title.
        If title = String.Empty Then
            title = StringDecryptor.LookupString(326089915)
        End If

        Return fetched

    End Function

    ''' <summary>
    ''' Builds the file name in two steps: it takes a first part from one field of the page, then
    ''' looks that part up inside a second field. In each field only the text before the separator
    ''' is used, or the whole field when there is no separator. The result is the text that follows
    ''' the first part, bounded by the marker string, within the second field.
    ''' </summary>
    Private Function ExtractFileName(ByRef pageContent As String) As String

        Dim fragment As String
        Dim parts() As String
        Dim segment As String
        Dim firstPart As String

        fragment = FieldExtractor.GetField(pageContent, StringDecryptor.LookupString(326089903), StringDecryptor.LookupString(326098652), 1, True)
        fragment = FieldExtractor.HtmlToText(fragment)
        parts = Split(fragment, StringDecryptor.LookupString(326089950))

        If UBound(parts) > 0 Then
            ' The marker is put in front of the fragment so GetField finds a start marker at the
            ' very beginning and returns the text up to the next end string.
            segment = StringDecryptor.LookupString(326105992) & parts(0)
            firstPart = FieldExtractor.GetField(segment, StringDecryptor.LookupString(326105992), StringDecryptor.LookupString(326102878), 1, True)
        Else
            segment = StringDecryptor.LookupString(326105992) & fragment
            firstPart = FieldExtractor.GetField(segment, StringDecryptor.LookupString(326105992), StringDecryptor.LookupString(326102878), 1, True)
        End If

        fragment = FieldExtractor.GetField(pageContent, StringDecryptor.LookupString(326089928), StringDecryptor.LookupString(326098652), 1, True)
        parts = Split(fragment, StringDecryptor.LookupString(326089950))

        If UBound(parts) > 0 Then
            parts(0) = FieldExtractor.HtmlToText(parts(0))
            parts(0) = FieldExtractor.ReplaceText(parts(0), StringDecryptor.LookupString(326089979), StringDecryptor.LookupString(326105992))
            ' Wrapping the second field in the marker on both sides, and searching for marker,
            ' first part, marker, lets the first part match only as a whole marker-delimited
            ' entry, even at the ends of the field.
            segment = StringDecryptor.LookupString(326105992) & parts(0) & StringDecryptor.LookupString(326105992)
        Else
            fragment = FieldExtractor.HtmlToText(fragment)
            fragment = FieldExtractor.ReplaceText(fragment, StringDecryptor.LookupString(326089979), StringDecryptor.LookupString(326105992))
            segment = StringDecryptor.LookupString(326105992) & fragment & StringDecryptor.LookupString(326105992)
        End If
        Return FieldExtractor.GetField(segment, StringDecryptor.LookupString(326105992) & firstPart & StringDecryptor.LookupString(326105992), StringDecryptor.LookupString(326105992), 1, True)

    End Function

    ''' <summary>
    ''' The delegate signatures match AddTreeNode and UpdateTreeNode so those methods can pass
    ''' themselves to Invoke when they are called from another thread.
    ''' </summary>
    Private Delegate Sub AddNodeHandler(ByVal url As String, ByVal title As String, ByVal extra As String, ByRef item As ConversionSettings)
    Private Delegate Sub UpdateNodeHandler(ByVal key As String, ByVal imageIndex As Integer, ByVal status As String, ByVal info As String, ByVal percent As Long, ByVal rowColor As Color, ByVal timeLeft As String, ByVal newTitle As String)

    ''' <summary>
    ''' Adds one top-level row for a record: the title, an empty status, 0 percent and an empty time
    ''' left, with image 3. The row is added inside BeginUnboundLoad and EndUnboundLoad. Exceptions
    ''' at each level are caught and dropped, and the Finally always clears
    ''' VideoConfig.IsAddingRecord.
    ''' </summary>
    Private Sub AddTreeNode(ByVal url As String, ByVal title As String, ByVal extra As String, ByRef item As ConversionSettings)

        Try

            Dim parentNode As TreeListNode
            Dim node As TreeListNode

            Try
                If Me.InvokeRequired Then
                    Me.Invoke(New AddNodeHandler(AddressOf AddTreeNode), url, title, extra, item)
                    Exit Sub
                End If

                Me.TreeList1.BeginUnboundLoad()

                parentNode = Nothing

                Try
                    With Me.TreeList1
                        ' Passing Nothing as the parent makes every row a root node, which is why
                        ' UpdateTreeNode only needs to search TreeList1.Nodes.
                        node = .AppendNode(New Object() {item.Title, String.Empty, 0, String.Empty}, parentNode)
                        ' The Tag holds the record's Key, which UpdateTreeNode later uses as the key to
                        ' find this row.
                        node.Tag = item.Key
                        node.ImageIndex = 3
                        node.SelectImageIndex = 3
                    End With
                Catch ex As Exception
                End Try

                Me.TreeList1.EndUnboundLoad()

            Catch ex As Exception
            End Try

        Finally
            ' The Finally runs on whichever thread called. After a marshalled Invoke it runs once
            ' inside the UI call and again on the calling thread, so IsAddingRecord is always False once
            ' this returns.
            VideoConfig.IsAddingRecord = False
        End Try
    End Sub

    ''' <summary>
    ''' The request is sent only when a stored option equals one specific lookup string. The URL is
    ''' a fixed prefix followed by the event name, a fixed separator and the detail, joined as
    ''' given.
    ''' </summary>
    Private Sub LogEvent(ByVal detail As String, ByVal eventName As String, ByVal extra As String)
        If StorageHelper.ReadIniString(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326093290), String.Empty) = StringDecryptor.LookupString(326093078) Then
            Utilities.DownloadPage(StringDecryptor.LookupString(326089973) & eventName & StringDecryptor.LookupString(326089785) & detail)
        End If
    End Sub

    Private Function IsUrlQueued(ByVal url As String) As Boolean

        On Error Resume Next
        'Verifica que no exista en la lista para que no se duplique !!
        Dim index As Integer
        Dim found As Boolean = False

        ' Entries still Nothing are skipped. A match needs the same PageUrl and no pending removal
        ' request, so a URL whose earlier record is being removed can be queued again. An empty
        ' list returns False.
        For index = 0 To Utilities.RecordList.Length - 1
            If Not Utilities.RecordList(index) Is Nothing Then
                If Utilities.RecordList(index).PageUrl = url And (Not Utilities.RecordList(index).IsRemovalRequested) Then
                    found = True
                    Exit For
                End If
            End If
        Next

        Return found

    End Function

    ''' <summary>
    ''' Sets the image, status, percent and time left of the first root row whose Tag equals key. If
    ''' no row matches, nothing changes. The title cell is replaced only when newTitle is not empty,
    ''' and newTitle must not be Nothing because its Length is read.
    ''' </summary>
    Public Sub UpdateTreeNode(ByVal key As String, ByVal imageIndex As Integer, ByVal status As String, ByVal info As String, ByVal percent As Long, ByVal rowColor As Color, ByVal timeLeft As String, ByVal newTitle As String)
        If Me.InvokeRequired Then

            ' Off the UI thread the call is marshalled to the UI thread with all its arguments.
            Me.Invoke(New UpdateNodeHandler(AddressOf UpdateTreeNode), key, imageIndex, status, info, percent, rowColor, timeLeft, newTitle)

        Else

            Dim nodeIndex As Integer
            For nodeIndex = 0 To Me.TreeList1.Nodes.Count - 1
                If Me.TreeList1.Nodes(nodeIndex).Tag = key Then

                    Me.TreeList1.Nodes(nodeIndex).ImageIndex = imageIndex
                    Me.TreeList1.Nodes(nodeIndex).SelectImageIndex = imageIndex
                    Me.TreeList1.Nodes(nodeIndex).Item(1) = status
                    Me.TreeList1.Nodes(nodeIndex).Item(2) = percent
                    Me.TreeList1.Nodes(nodeIndex).Item(3) = timeLeft

                    If newTitle.Length > 0 Then Me.TreeList1.Nodes(nodeIndex).Item(0) = newTitle

                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any record in Utilities.RecordList is still pending. Slots that are still
    ''' Nothing are skipped, and an empty list gives False.
    ''' </summary>
    Public Function IsAnyConverting() As Boolean

        Dim index As Integer
        For index = 0 To Utilities.RecordList.Length - 1
            ' Exit Function here returns the default False, so no pending item is reported while
            ' IsAddingRecord is set.
            If VideoConfig.IsAddingRecord Then Exit Function
            ' A slot can be Nothing, for example the slot QueueDownload has just added before the
            ' new record is stored in it.
            If Utilities.RecordList(index) Is Nothing Then Continue For
            ' A ConversionState of 1 marks an entry as still pending.
            If Utilities.RecordList(index).ConversionState = 1 Then
                Return True
            End If
        Next
        Return False

    End Function

#End Region

End Class

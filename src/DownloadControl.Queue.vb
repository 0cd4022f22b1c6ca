' Runs a download-and-convert queue shown in TreeList1, with Utilities.RecordList as the shared
' list of records. The event handler ProcessQueue makes one pass over that list. It removes nodes
' marked for removal, starts waiting downloads and conversions within Utilities.RetryCount and
' Utilities.MaxConversions, and turns each record's TrimEnd and ConversionState into node text,
' percent and colour. StartScan shows the links dialog and then runs ScanUrls on its own thread;
' ScanUrls hands each token to AddDownloadItem. AddEntry, UpdateStatus and SetProgress change
' records, and VideoConfig.IsAddingRecord keeps ProcessQueue off the array while AddEntry resizes
' it. CompileScript turns a site script found by FindScriptFile into an Interfaces.IScript that
' uses this control as its IHost.
Imports DevExpress.XtraTreeList.Nodes
Imports System.IO
Imports System.Text

Imports Interfaces
Imports System.CodeDom.Compiler

Imports DevExpress.XtraBars
Imports System.Math

Partial Public NotInheritable Class DownloadControl
    Inherits System.Windows.Forms.UserControl
    Implements Interfaces.IHost

    ''' <summary>
    ''' Holds the text of the script file most recently read by CompileScript. It is decoded as
    ''' ASCII and replaced on every call.
    ''' </summary>
    Private _scriptSource As String


#Region " Events "
    ''' <summary>
    ''' Has the same signature as SetNodeTitle, so a call from a worker thread can be sent back to
    ''' the UI thread and run the same method there.
    ''' </summary>
    Private Delegate Sub SetNodeTitleDelegate(ByVal key As String, ByVal value As String)

    ''' <summary>
    ''' Only top-level nodes are searched, and only the first node whose Tag equals key has its
    ''' first column set. If no node matches, nothing changes. Invoke blocks the calling thread
    ''' until the UI thread has done the update.
    ''' </summary>
    Public Sub SetNodeTitle(ByVal key As String, ByVal value As String)
        If (Me.InvokeRequired) Then
            Dim callback As New SetNodeTitleDelegate(AddressOf SetNodeTitle)
            Me.Invoke(callback, New Object() {key, value})
        Else
            For index As Integer = 0 To TreeList1.Nodes.Count - 1
                If (TreeList1.Nodes.Item(index).Tag = key) Then
                    TreeList1.Nodes.Item(index).Item(0) = value
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each call starts at most one download and at most one conversion. Otherwise it only
    ''' refreshes counts and node text. VideoConfig.IsAddingRecord is checked before every phase because
    ''' AddEntry sets it while it grows RecordList. Any Exit Sub still reaches the Finally block
    ''' that clears _isBusy.
    ''' </summary>
    Private Sub ProcessQueue(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' Lets pending window messages run before the pass reads any shared state.
            System.Windows.Forms.Application.DoEvents()

            If _isBusy Then Exit Sub
            If VideoConfig.IsAddingRecord Then Exit Sub
            _isBusy = True
' Removal restarts from this label after each deleted node, because deleting a node shifts
' TreeList1.Nodes and the loop bounds were fixed when the loops began. Setting KeepVideo to True
' stops a record from matching again, so each record is removed at most once. For example, with
' two marked records the scan restarts twice, and the third scan finds nothing to remove.
lnkdelete:
            Dim node As TreeListNode

            If VideoConfig.IsAddingRecord Then
                Exit Sub
            End If

            For index As Integer = 0 To Utilities.RecordList.Length - 1
                If VideoConfig.IsAddingRecord Then
                    Exit Sub
                End If
                ' MarkSelectedForRemoval sets IsRemovalRequested on a record, and this step then removes that
                ' record's node from the list.
                If ((Not Utilities.RecordList(index) Is Nothing) AndAlso (Utilities.RecordList(index).IsRemovalRequested = True And Utilities.RecordList(index).KeepVideo = False)) Then

                    For nodeIndex As Integer = 0 To TreeList1.Nodes.Count - 1
                        If (Utilities.RecordList(index).Key = TreeList1.Nodes.Item(nodeIndex).Tag) Then
                            node = TreeList1.Nodes.Item(nodeIndex)
                            TreeList1.DeleteNode(node)
                            ' From here on, KeepVideo True marks the record as removed: the
                            ' conversion count, the remaining count and the status phase all skip
                            ' it.
                            Utilities.RecordList(index).KeepVideo = True
                            GoTo lnkdelete
                        End If
                    Next

                End If
            Next

            If VideoConfig.IsAddingRecord Then
                Exit Sub
            End If

            Dim convertingCount As Integer = 0

            For index As Integer = 0 To Utilities.RecordList.Length - 1
                If VideoConfig.IsAddingRecord Then
                    Exit Sub
                End If
                ' ConversionState 1 is set just before BeginConversion, so this counts conversions that
                ' have begun and are not yet cleared.
                If ((Not Utilities.RecordList(index) Is Nothing) AndAlso Utilities.RecordList(index).KeepVideo = False AndAlso Utilities.RecordList(index).ConversionState = 1) Then
                    convertingCount += 1
                End If
            Next


            ' When more than one conversion is allowed or running, VideoConfig.OpenFolderWhenDone is forced
            ' off and its checkbox is locked. The checkbox is unlocked only when both counts are
            ' at most 1, and then it shows the stored value unchanged.
            If Utilities.MaxConversions > 1 Then
                My.Forms.MainForm.OpenFolderLabel.Enabled = False
                My.Forms.MainForm.OpenFolderCheckBox.Enabled = False
                VideoConfig.OpenFolderWhenDone = False
                My.Forms.MainForm.OpenFolderCheckBox.Checked = VideoConfig.OpenFolderWhenDone
            Else
                If convertingCount > 1 Then
                    My.Forms.MainForm.OpenFolderLabel.Enabled = False
                    My.Forms.MainForm.OpenFolderCheckBox.Enabled = False
                    VideoConfig.OpenFolderWhenDone = False
                    My.Forms.MainForm.OpenFolderCheckBox.Checked = VideoConfig.OpenFolderWhenDone
                Else
                    My.Forms.MainForm.OpenFolderLabel.Enabled = True
                    My.Forms.MainForm.OpenFolderCheckBox.Enabled = True
                    My.Forms.MainForm.OpenFolderCheckBox.Checked = VideoConfig.OpenFolderWhenDone
                End If
            End If

            If VideoConfig.IsAddingRecord Then
                Exit Sub
            End If

            ' downloadingCount does not check KeepVideo, so a removed record that still has
            ' TrimEnd 1 and is not stopped still counts against the limit. remainingCount counts
            ' only records that are not removed.
            Dim downloadingCount As Integer = 0
            Dim remainingCount As Integer = 0


            For index As Integer = 0 To Utilities.RecordList.Length - 1
                If VideoConfig.IsAddingRecord Then
                    Exit Sub
                End If
                If (Not Utilities.RecordList(index) Is Nothing) Then
                    ' TrimEnd 1 with IsStopped False counts toward the parallel limit in
                    ' Utilities.RetryCount.
                    If Utilities.RecordList(index).TrimEnd = 1 And Utilities.RecordList(index).IsStopped = False Then
                        downloadingCount += 1
                    End If
                    If Utilities.RecordList(index).KeepVideo = False Then
                        remainingCount += 1
                    End If
                End If
            Next

            If VideoConfig.IsAddingRecord Then
                Exit Sub
            End If

            ' The status bar caption joins the three counts, each followed by its label from
            ' IniSettings, with fixed text pieces between them.
            My.Forms.MainForm.StatusPanel.SummaryItem.Caption = StringDecryptor.LookupString(326089781) & remainingCount.ToString & StringDecryptor.LookupString(326102360) & IniSettings.ConfigValue079 & StringDecryptor.LookupString(326091072) & downloadingCount.ToString & StringDecryptor.LookupString(326102360) & IniSettings.ConfigValue080 & StringDecryptor.LookupString(326091072) & convertingCount.ToString & StringDecryptor.LookupString(326102360) & IniSettings.ConfigValue081 & StringDecryptor.LookupString(326089773)


            ' Only the first record that is waiting (TrimEnd 0 and not IsStopped) and is not
            ' IsLookingUpLink gets started. Further downloads start on later calls while the running count
            ' stays below the limit.
            If (downloadingCount < Utilities.RetryCount) Then
                For index As Integer = 0 To Utilities.RecordList.Length - 1
                    If VideoConfig.IsAddingRecord Then
                        Exit Sub
                    End If
                    If ((Not Utilities.RecordList(index) Is Nothing) AndAlso (Utilities.RecordList(index).TrimEnd = 0 And Utilities.RecordList(index).IsStopped = False)) Then
                        ' A record whose link is still being looked up is passed over, and the
                        ' next waiting record is tried instead.
                        If Utilities.RecordList(index).IsLookingUpLink = True Then
                            Continue For
                        Else
                            Utilities.RecordList(index).Start()
                            Exit For
                        End If
                    End If
                Next
            End If

            If VideoConfig.IsAddingRecord Then
                Exit Sub
            End If

            Dim fileSize As Long = 0

            ' The status phase finds each remaining record's node by Tag. A record without a node
            ' gets no update, and a record with a node is matched against every node in the list.
            For index As Integer = 0 To Utilities.RecordList.Length - 1
                If VideoConfig.IsAddingRecord Then
                    Exit Sub
                End If
                If (Not Utilities.RecordList(index) Is Nothing) Then
                    ' IsBeingAdded records are skipped. AddEntry sets IsBeingAdded to False once a
                    ' record and its node exist.
                    If Utilities.RecordList(index).IsBeingAdded Then Continue For
                    If Utilities.RecordList(index).KeepVideo = False Then
                        fileSize = 0

                        For nodeIndex As Integer = 0 To TreeList1.Nodes.Count - 1
                            If VideoConfig.IsAddingRecord Then
                                Exit Sub
                            End If

                            If (Utilities.RecordList(index).Key = TreeList1.Nodes.Item(nodeIndex).Tag) Then
                                ' UpdateStatus sets TrimEnd to 2 when a download ends with error
                                ' code 0 and to 6 when it ends with an error. Both values are
                                ' handled below.
                                If (Utilities.RecordList(index).TrimEnd = 2) Then
                                    ' ConversionState 2 is handled as a finished conversion: the
                                    ' output is checked once and the record gets a final TrimEnd.
                                    If (Utilities.RecordList(index).ConversionState = 2) Then
                                        ' When IsConverted is set, the size check below uses the
                                        ' converter's output file rather than the downloaded file.
                                        If Utilities.RecordList(index).IsConverted Then
                                            Utilities.RecordList(index).FilePath = Utilities.RecordList(index).Converter.OutputFile
                                        End If

                                        fileSize = 0
                                        If File.Exists(Utilities.RecordList(index).FilePath) Then
                                            fileSize = New FileInfo(Utilities.RecordList(index).FilePath).Length
                                        Else
                                            fileSize = 1024
                                        End If
                                        ' Outputs under 1024 bytes are deleted and reported with a
                                        ' message that depends on IsConverted. The final TrimEnd (11
                                        ' here, 10 on success) is no longer 2, so this record is
                                        ' not examined again.
                                        If (fileSize < 1024) Then
                                            Utilities.RecordList(index).TrimEnd = 6
                                            File.Delete(Utilities.RecordList(index).FilePath)
                                            Dim message As String
                                            If (Utilities.RecordList(index).IsConverted = False) Then
                                                message = IniSettings.ConfigValue064
                                            Else
                                                message = IniSettings.ConfigValue088
                                            End If
                                            UpdateTreeNode(Utilities.RecordList(index).Key, 4, message, StringDecryptor.LookupString(326089765), 0, _blueColor, String.Empty, Utilities.RecordList(index).Title)
                                            Utilities.RecordList(index).TrimEnd = 11
                                        Else
                                            UpdateTreeNode(Utilities.RecordList(index).Key, 2, IniSettings.ConfigValue062, StringDecryptor.LookupString(326089765), 100, _greenColor, String.Empty, Utilities.RecordList(index).Title)
                                            Utilities.RecordList(index).TrimEnd = 10
                                            NotifyCompleted()
                                        End If
                                    ElseIf (Utilities.RecordList(index).ConversionState = 1) Then
                                        ' While a conversion runs, the node shows the stage
                                        ' number, the percent and the time left formatted by
                                        ' Utilities.FormatDuration.
                                        UpdateTreeNode(Utilities.RecordList(index).Key, 1, IniSettings.ConfigValue063 + StringDecryptor.LookupString(326102360) + CStr(Utilities.RecordList(index).ConversionStage) + StringDecryptor.LookupString(326089809), Utilities.RecordList(index).ConversionPercent.ToString + StringDecryptor.LookupString(326089804), Utilities.RecordList(index).ConversionPercent, _greenColor, Utilities.FormatDuration(Utilities.RecordList(index).ConversionSecondsLeft), Utilities.RecordList(index).Title)
                                    Else
                                        ' Any other ConversionState, including 0 before a
                                        ' conversion starts, shows the waiting text at 0 percent
                                        ' with empty detail columns.
                                        UpdateTreeNode(Utilities.RecordList(index).Key, 3, IniSettings.ConfigValue065, String.Empty, 0, _blueColor, String.Empty, String.Empty)
                                    End If

                                    ' A conversion is begun only while begun conversions stay
                                    ' below Utilities.MaxConversions and the links dialog is hidden.
                                    ' Returning right away keeps it to one per call, and the
                                    ' counts are rebuilt on the next call.
                                    If (convertingCount < Utilities.MaxConversions) Then
                                        ' Conversions are held back while the links dialog is open
                                        ' and start on a later pass once it is closed. Example:
                                        ' with MaxConversions 1, no conversion running and
                                        ' ConversionState 0, this record starts converting and the
                                        ' pass ends here.
                                        If (Utilities.RecordList(index).ConversionState = 0 And My.Forms.MainForm.LinksDialog.Visible = False) Then
                                            Utilities.RecordList(index).ConversionState = 1
                                            Utilities.RecordList(index).BeginConversion()
                                            Exit Sub
                                        End If
                                    End If
                                    ' HasPendingMove asks for a one-time rename to PendingFilePath. Clearing the
                                    ' flag keeps File.Move from running again on the next call.
                                    If Utilities.RecordList(index).HasPendingMove Then
                                        ' FilePath takes the new path only after File.Move
                                        ' returns. If the move throws, the path and the flag stay
                                        ' as they were and the pass ends in the Catch block.
                                        File.Move(Utilities.RecordList(index).FilePath, Utilities.RecordList(index).PendingFilePath)
                                        Utilities.RecordList(index).FilePath = Utilities.RecordList(index).PendingFilePath
                                        Utilities.RecordList(index).HasPendingMove = False
                                    End If
                                ElseIf (Utilities.RecordList(index).TrimEnd = 6) Then
                                    Utilities.RecordList(index).ErrorText = IniSettings.ConfigValue066
                                    Utilities.RecordList(index).IsStopped = True
                                    Utilities.RecordList(index).TrimEnd = 6
                                    UpdateTreeNode(Utilities.RecordList(index).Key, 4, Utilities.RecordList(index).ErrorText, "0", 0, _blueColor, String.Empty, String.Empty)
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            ' The error message goes to the main form's status bar. The rest of the pass is
            ' skipped.
            MainForm.changeBarErrorText(ex.Message)
        Finally
            ' An error in any phase ends the pass and is shown on the status bar, and the flag is
            ' released so the next tick can run again.
            _isBusy = False
        End Try
    End Sub

#End Region
#Region " Functions "
    ''' <summary>
    ''' A download has completed: it counts against the daily limit of the unregistered program
    ''' (the second store, one character a download), and the output folder is opened when the
    ''' option asks for it.
    ''' </summary>
    Private Sub NotifyCompleted()
        ' Reads the current stored string and writes it back under the same section and key with
        ' "1" added at the end. For example, "11" becomes "111", so the stored length counts the
        ' completions.
        Dim done As String = StorageHelper.ReadIniStringAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), String.Empty)
        StorageHelper.GetIniValueAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), done & "1")
        If VideoConfig.OpenFolderWhenDone Then
            ' Opens Utilities.DataFolder through the shell, not the path of the finished file.
            StorageHelper.RunShellCommand(Utilities.DataFolder, String.Empty, String.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Locks "Get audio" while ScanUrls adds the links of the links dialog. It is
    ''' called from the scan thread, so the call is passed to the UI thread.
    ''' </summary>
    Private Sub SetControlsEnabled(ByVal enabled As Boolean)
        If Me.InvokeRequired Then
            ' The Boolean is passed through Invoke. The scan thread waits until the UI thread has
            ' applied the change.
            Me.Invoke(New Action(Of Boolean)(AddressOf SetControlsEnabled), enabled)
        Else
            TextBox2.Enabled = enabled
            bt_FetchLink.Enabled = enabled
        End If
    End Sub
    ''' <summary>
    ''' The site's name in an address: the label of the host before its last one, so
    ''' "http://www.example.com/watch" gives "example". Text that is no address gives an empty
    ''' string.
    ''' </summary>
    Private Function ExtractSiteName(ByVal url As String) As String
        Dim address As Uri = Nothing
        If Not Uri.TryCreate(url, UriKind.Absolute, address) Then Return String.Empty
        Dim labels As String() = address.Host.Split("."c)
        ' A host with no dot, such as "localhost", is returned whole.
        If labels.Length < 2 Then Return address.Host
        Return labels(labels.Length - 2)
    End Function
    ''' <summary>
    ''' Gives the percent text with two decimals and a fixed suffix. Example: total 300 and done 100
    ''' gives 33.33 plus the suffix. If either value is zero or negative, a fixed text is returned
    ''' and no division happens.
    ''' </summary>
    Private Function FormatPercent(ByVal total As Long, ByVal done As Long) As String
        If (total <= 0 Or done <= 0) Then
            Return StringDecryptor.LookupString(326089797)
        End If
        Dim percent As Double = done
        percent /= total
        percent *= 100
        percent = Math.Round(percent, 2)
        Return percent.ToString + StringDecryptor.LookupString(326089804)
    End Function
    ''' <summary>
    ''' Same calculation as FormatPercent, but rounded to a whole number for the progress value: 100
    ''' of 300 gives 33, and 2 of 3 gives 67. Math.Round rounds halves to the even number, so 12.5
    ''' gives 12. Zero or negative input gives 0.
    ''' </summary>
    Private Function ComputePercent(ByVal total As Long, ByVal done As Long) As Long
        If (total <= 0 Or done <= 0) Then
            Return 0
        End If
        Dim percent As Double = done
        percent /= total
        percent *= 100
        percent = Math.Round(percent, 0)
        Return CLng(percent)
    End Function
    ''' <summary>
    ''' The byte count is shown as it is, followed by a fixed unit suffix, with no scaling.
    ''' </summary>
    Private Function FormatSpeed(ByVal value As Long) As String
        Return value.ToString + StringDecryptor.LookupString(326089855)
    End Function
    ''' <summary>
    ''' Divides by 1024 twice and rounds to one decimal. Example: 1572864 bytes gives 1.5. The
    ''' number is formatted with the current culture's decimal separator.
    ''' </summary>
    Private Function FormatMegabytes(ByVal value As Long) As String
        Dim result As String
        Dim megabytes As Double = value
        megabytes = megabytes / 1024 / 1024
        megabytes = Math.Round(megabytes, 1)
        result = megabytes.ToString + StringDecryptor.LookupString(326089835)
        Return result
    End Function
    ''' <summary>
    ''' Clipboard text is copied into TextBox2 only when its first 4 or first 3 characters,
    ''' lowercased, equal the expected prefixes. Any clipboard error jumps to the handler and is
    ''' ignored.
    ''' </summary>
    Private Sub PasteUrl(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo ErrorHandler
        Dim data As IDataObject = System.Windows.Forms.Clipboard.GetDataObject()
        If data.GetDataPresent(DataFormats.Text) Then
            Dim text As String = CStr(data.GetData(DataFormats.Text))
            ' Mid is 1-based, so these are the leading characters of the text. Text shorter than
            ' the count is returned whole.
            If LCase(Mid(text, 1, 4)) = StringDecryptor.LookupString(326089829) Or LCase(Mid(text, 1, 3)) = StringDecryptor.LookupString(326090128) Then
                TextBox2.Text = text
            End If

        End If
        data = Nothing
' The handler is empty, so a normal finish and an error both end the method here.
ErrorHandler:
    End Sub
    ''' <summary>
    ''' Because of On Error Resume Next, a failing Dispose or Cancel is skipped and the remaining
    ''' steps still run, so the arrays, the nodes and the history are reset.
    ''' </summary>
    Public Sub ClearAll()
        On Error Resume Next
        For i As Integer = 0 To Me._downloadItems.Length - 1
            If (Not Me._downloadItems(i) Is Nothing) Then
                Me._downloadItems(i).Dispose()
                Me._downloadItems(i) = Nothing
            End If
        Next
        ' New X(0) {} is a one-element array whose only slot is Nothing, not an empty array. Loops
        ' over these arrays therefore check each slot for Nothing.
        Me._downloadItems = New TransferCallbacks(0) {}

        For idx As Integer = 0 To Utilities.RecordList.Length - 1
            If (Not Utilities.RecordList(idx) Is Nothing) Then
                ' Each record is cancelled before the array is replaced. The cancelled download's
                ' later status call finds no record and returns early.
                Utilities.RecordList(idx).Cancel()
            End If
        Next

        Utilities.RecordList = New ConversionSettings(0) {}
        TreeList1.Nodes.Clear()

        VideoConfig.History.Clear()
    End Sub

    ''' <summary>
    ''' Runs on _scanThread, which StartScan creates. Control changes are made through
    ''' SetControlsEnabled because this is not the UI thread.
    ''' </summary>
    Private Sub ScanUrls()
        Try
            SetControlsEnabled(False)
            For i As Integer = 0 To Utilities.PrimaryTokens.Length - 1
                If Utilities.IsInitialized = False Then
                    ' When Utilities.IsInitialized is False, the loop stops at the token with
                    ' index 20. Tokens 0 to 19 are added, the message is shown, and the rest are
                    ' dropped. Finally still unlocks the controls.
                    If i = 20 Then
                        MsgBox(IniSettings.ConfigValue077, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, StringDecryptor.LookupString(326103356))
                        Exit Sub
                    End If
                End If
                ' Each token is compared case-insensitively against several fixed markers. A match
                ' fetches a fixed page through Utilities.DownloadPage and throws away the result.
                ' The token itself is not changed by these branches.
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326090122))) > 0 Then
                    Utilities.DownloadPage(StringDecryptor.LookupString(326090169))
                End If
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326090185))) > 0 Then
                    Utilities.DownloadPage(StringDecryptor.LookupString(326090234))
                End If
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326089997))) > 0 Then
                    Utilities.DownloadPage(StringDecryptor.LookupString(326090032))
                End If
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326090053))) > 0 Then
                    Utilities.DownloadPage(StringDecryptor.LookupString(326090098))
                End If
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326089393))) > 0 Then
                    Utilities.DownloadPage(StringDecryptor.LookupString(326089391))
                End If
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326089461))) > 0 Then
                    ' For this marker, the stored token is replaced by a fixed prefix followed by
                    ' the lowercased token, so AddDownloadItem below receives the changed text.
                    Utilities.PrimaryTokens(i) = StringDecryptor.LookupString(326089240) & Utilities.PrimaryTokens(i).ToLower
                End If
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326089256))) > 0 Then
                    Utilities.DownloadPage(StringDecryptor.LookupString(326089306))
                End If
                If InStr(LCase(Utilities.PrimaryTokens(i).ToLower), LCase(StringDecryptor.LookupString(326089317))) > 0 Then
                    Utilities.DownloadPage(StringDecryptor.LookupString(326089621))
                End If
                ' The token is passed as both of the first two arguments.
                AddDownloadItem(Utilities.PrimaryTokens(i), Utilities.PrimaryTokens(i), False)
            Next
        Catch ex As Exception

        Finally
            SetControlsEnabled(True)
        End Try
    End Sub

    ''' <summary>
    ''' These IHost members are what a compiled script calls through the host it gets in Initialize.
    ''' Each one passes straight through to Utilities, FieldExtractor or MessageBox.
    ''' </summary>
    Public Sub hostShowMessage(ByVal message As String) Implements IHost.ShowMessage
        MessageBox.Show(message)
    End Sub
    Public Function hostHTMLdecoder(ByVal text As String) As String Implements IHost.HTMLdecoder
        Return Utilities.ReplaceEncodedTokens(text)
    End Function
    Public Function hostreplaceWrongCharacters(ByVal text As String) As String Implements IHost.replaceWrongCharacters
        Return Utilities.StripReservedCharacters(text)
    End Function
    Public Function hostHTMLtoString(ByRef text As String) As String Implements IHost.HTMLtoString
        Return FieldExtractor.HtmlToText(text)
    End Function
    ''' <summary>
    ''' position and found are passed ByRef, so values written by FieldExtractor.GetField reach the
    ''' script's own variables.
    ''' </summary>
    Public Function hoststrExtractString(ByRef source As String, ByRef beginMarker As String, ByRef endMarker As String, Optional ByRef position As Short = Nothing, Optional ByRef found As Boolean = Nothing) As String Implements IHost.strExtractString
        Return FieldExtractor.GetField(source, beginMarker, endMarker, position, found)
    End Function
    Public Function hostGetWebDataSource(ByVal url As String) As String Implements IHost.GetWebDataSource
        Return Utilities.DownloadPage(url)
    End Function

#End Region
    ''' <summary>
    ''' Looks for the script in two fixed locations, in order. scriptPath is ByRef and holds the
    ''' last path tried, including when the result is False.
    ''' </summary>
    Private Function FindScriptFile(ByVal url As String, ByRef scriptPath As String) As Boolean
        Dim siteName As String = ExtractSiteName(url)
        ' One fixed site name always returns False before any file is checked.
        If siteName.ToLower = StringDecryptor.LookupString(326089694) Then
            Return False
        End If
        ' ExtractSiteName returns an empty name for text that is not an absolute address. That
        ' case returns False and leaves scriptPath unchanged.
        If siteName.Length > 0 Then
            Dim found As Boolean = False
            siteName = siteName + StringDecryptor.LookupString(326104938)

            scriptPath = StringDecryptor.LookupString(326089678) + siteName
            found = File.Exists(scriptPath)

            If found = False Then
                scriptPath = StringDecryptor.LookupString(326089725) + siteName
                found = File.Exists(scriptPath)

            End If
            Return found
        Else
            Return False
        End If
    End Function
    Private Function CompileScript(ByVal fileName As String) As Boolean
        Try
            Dim fileStream As System.IO.FileStream = New FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

            ' A file longer than Int32.MaxValue makes Convert.ToInt32 throw, and the Catch block
            ' turns that into False.
            Dim buffer(Convert.ToInt32(fileStream.Length) - 1) As Byte

            fileStream.Read(buffer, 0, Convert.ToInt32(fileStream.Length))

            ' Encoding.ASCII turns any byte above 127 into '?', so the script must be plain ASCII
            ' to compile as written.
            _scriptSource = Encoding.ASCII.GetString(buffer)
            fileStream.Close()


            ' The reference folder passed to ScriptLoader.Compile is the executable's folder, with
            ' a trailing separator added if missing, plus a fixed subfolder.
            Dim folder As String = Path.GetDirectoryName(Application.ExecutablePath)
            If folder.EndsWith(StringDecryptor.LookupString(326098344)) = False Then folder = folder & StringDecryptor.LookupString(326098344)
            folder = folder + StringDecryptor.LookupString(326089696)

            Dim results As CompilerResults = ScriptLoader.Compile(_scriptSource, folder, ScriptLoader.LoadOptions.Default)
            If results.Errors.Count = 0 Then
                ' _script is replaced only when compilation has no errors. The new instance gets
                ' this control as its host before True is returned.
                _script = CType(ScriptLoader.CreateInstance(results.CompiledAssembly, StringDecryptor.LookupString(326089493)), Interfaces.IScript)
                _script.Initialize(Me)

                Return True

            Else
                Dim errorText As String = String.Empty
                ' Each compiler error adds its text and line number to one message, and the total
                ' error count is shown first.
                For Each compileError As CompilerError In results.Errors
                    errorText = errorText & compileError.ErrorText & StringDecryptor.LookupString(326089475) & compileError.Line.ToString & StringDecryptor.LookupString(326089532)
                Next

                MessageBox.Show(IniSettings.ConfigValue067 + StringDecryptor.LookupString(326102360) + results.Errors.Count.ToString() + StringDecryptor.LookupString(326089524) + errorText, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub ApplySelectedFormat()
        ' One fixed combo text is swapped for another before it becomes VideoConfig.CurrentMode.
        If (Me._formatCombo.Text = StringDecryptor.LookupString(326103375)) Then
            Me._formatCombo.Text = StringDecryptor.LookupString(326089509)
        End If
        VideoConfig.CurrentMode = Me._formatCombo.Text

        ' The upper-cased mode is compared with three fixed names, and a match resets VideoConfig
        ' to that format's defaults. Any other mode keeps the current values, and the stored
        ' overrides below are applied on top.
        Select Case VideoConfig.CurrentMode.ToUpper
            Case StringDecryptor.LookupString(326091373)
                VideoConfig.UseAacDefaults()
            Case StringDecryptor.LookupString(326091367)
                VideoConfig.UseMp3Defaults()
            Case StringDecryptor.LookupString(326091665)
                VideoConfig.UseFlvDefaults()
        End Select

        ' All nine settings come from the section named after the combo text plus a fixed suffix.
        Dim titleValue As String = _
         StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326089567), String.Empty)
        Dim outputPathValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326089536), String.Empty)
        Dim sourceValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326089584), String.Empty)
        Dim destinationValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326089570), String.Empty)
        Dim maxWidthValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326088849), String.Empty)
        Dim formatValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091659), String.Empty)
        Dim frequencyValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091708), String.Empty)
        Dim channelsValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091681), String.Empty)
        Dim bitRateValue As String = StorageHelper.ReadIniString(Me._formatCombo.Text + StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091732), String.Empty)

        ' Only non-empty stored values replace the defaults, so a missing key keeps what the
        ' defaults set.
        If titleValue <> String.Empty Then
            VideoConfig.Title = titleValue
        End If
        If formatValue <> String.Empty Then
            VideoConfig.Format = formatValue
        End If
        If outputPathValue <> String.Empty Then
            VideoConfig.OutputPath = outputPathValue
        End If
        If sourceValue <> String.Empty Then
            VideoConfig.Source = sourceValue
        End If
        If destinationValue <> String.Empty Then
            VideoConfig.Destination = destinationValue
        End If
        If frequencyValue <> String.Empty Then
            VideoConfig.Frequency = frequencyValue
        End If
        If channelsValue <> String.Empty Then
            VideoConfig.Channels = channelsValue
        End If
        If maxWidthValue <> String.Empty Then
            ' Val reads the leading number and ignores the rest: "640px" gives 640, and text with
            ' no leading number gives 0.
            VideoConfig.MaxWidth = Val(maxWidthValue)
        End If
        If bitRateValue <> String.Empty Then
            VideoConfig.BitRate = Val(bitRateValue)
        End If
        ' The chosen combo text is passed under a fixed section and key, with the same call shape
        ' used for writing in NotifyCompleted.
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326090431), Me._formatCombo.Text)

    End Sub
    Public Sub StartScan()
        ' _downloadRequested is cleared here, so AddEntry shows no failure message during this
        ' scan unless something sets it again.
        _downloadRequested = False
        ' ShowDialog blocks until the links dialog closes. Utilities.PrimaryTokens is read only
        ' after that.
        My.Forms.MainForm.LinksDialog.ShowDialog()
        If (Utilities.PrimaryTokens Is Nothing) Then Exit Sub
        If Utilities.PrimaryTokens.Length > 0 Then
            If Utilities.IsInitialized = False Then
                Utilities.PrimaryTokens = FilterLinks(Utilities.PrimaryTokens)

                ' A positive _pendingCount is reported once and then reset to 0, so the next scan
                ' does not report it again.
                If _pendingCount > 0 Then
                    MsgBox(_pendingCount.ToString() & StringDecryptor.LookupString(326102360) & IniSettings.ConfigValue076 & StringDecryptor.LookupString(326089475) & Utilities.StatusMessage & StringDecryptor.LookupString(326088836) & IniSettings.ConfigValue089, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, StringDecryptor.LookupString(326103356))
                    _pendingCount = 0
                End If
            End If
            ' ScanUrls runs on a new named thread, and StartScan returns right away.
            _scanThread = New System.Threading.Thread(AddressOf ScanUrls)
            _scanThread.Name = StringDecryptor.LookupString(326088885)
            _scanThread.Start()
        End If
    End Sub
    ''' <summary>
    ''' kind 1 adds a queue record and its node. Any other kind only records the URL in
    ''' FailedLinks.
    ''' </summary>
    Private Sub AddEntry(ByVal kind As Integer, ByVal pageUrl As String, ByVal title As String, ByVal link As String)
        ' Waits until any other AddEntry has finished. Setting IsAddingRecord then makes ProcessQueue
        ' exit while RecordList is resized.
        While VideoConfig.IsAddingRecord
            System.Threading.Thread.Sleep(50)
        End While

        If kind = 1 Then
            VideoConfig.IsAddingRecord = True
            ' lastIndex is the last slot of the old array. ClearAll leaves one empty slot, and
            ' ReDim Preserve grows the array by one, so the new record goes into the old last slot
            ' and a new empty slot is left at the end. Example: length 1 with slot 0 empty puts
            ' the record at 0, and slot 1 stays Nothing.
            Dim lastIndex As Long = Utilities.RecordList.Length - 1

            Utilities.NormalizeDataFolder()


            Dim item As New ConversionSettings


            ' The title keeps only the characters in a fixed allowed set. It is then cut to 255
            ' characters and trimmed, and an empty result is replaced by a fixed default title.
            Dim allowedChars As String = StringDecryptor.LookupString(326088921)
            title = Utilities.FilterCharacters(title, allowedChars)

            If title.Length > 255 Then
                title = title.Substring(0, 255)
            End If
            title = title.Trim()
            If title.Length = 0 Then
                title = StringDecryptor.LookupString(326088712)
            End If

            ' The output path is Utilities.DataFolder, then the cleaned title, then a fixed
            ' extension.
            item.Initialize(link, title, Utilities.DataFolder + title + StringDecryptor.LookupString(326102144), pageUrl, False)

            ReDim Preserve Utilities.RecordList(Utilities.RecordList.Length)
            Utilities.RecordList(lastIndex) = item
            Utilities.RecordList(lastIndex).IsBeingAdded = False
            AddTreeNode(pageUrl, title, link, Utilities.RecordList(lastIndex))
        Else
            ' FailedLinks grows by one, and the URL goes into the new last slot.
            Dim newIndex As Long = Utilities.FailedLinks.Length
            ReDim Preserve Utilities.FailedLinks(newIndex)
            Utilities.FailedLinks(newIndex) = pageUrl
            If _downloadRequested = True Then
                MsgBox(IniSettings.ConfigValue070 + StringDecryptor.LookupString(326102360) + pageUrl)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Waits while AddEntry is resizing RecordList. Error code 0 sets TrimEnd to 2, which
    ''' ProcessQueue treats as a finished download. Any other code sets TrimEnd to 6 and shows
    ''' Utilities.GetStatusText for that code.
    ''' </summary>
    Private Sub UpdateStatus(ByVal key As String, ByVal status As String, ByVal errorCode As Integer)
        While VideoConfig.IsAddingRecord
            System.Threading.Thread.Sleep(50)
        End While

        If errorCode = 0 Then
            Dim index As Integer
            For index = 0 To Utilities.RecordList.Length - 1
                If (Not Utilities.RecordList(index) Is Nothing AndAlso Utilities.RecordList(index).Key = key) Then
                    Utilities.RecordList(index).TrimEnd = 2
                    Exit For
                End If
            Next
        Else
            Dim index As Integer
            For index = 0 To Utilities.RecordList.Length - 1
                If (Not Utilities.RecordList(index) Is Nothing AndAlso Utilities.RecordList(index).Key = key) Then
                    Utilities.RecordList(index).TrimEnd = 6
                    Exit For
                End If
            Next
            ' A download cancelled by ClearAll ends after its record is gone.
            If index = Utilities.RecordList.Length Then Exit Sub
            UpdateTreeNode(key, 4, Utilities.GetStatusText(errorCode), StringDecryptor.LookupString(326089797), Utilities.RecordList(index).DownloadPercent, _blueColor, String.Empty, String.Empty)

        End If
    End Sub

    Private Sub SetProgress(ByVal key As String, ByVal status As String, ByVal message As String, ByVal totalBytes As Double, ByVal receivedBytes As Double, ByVal percent As Integer, ByVal speed As Double, ByVal elapsed As Integer, ByVal remaining As Integer)
        ' The sizes and percent are stored on the first record with this key. If no record
        ' matches, the node update below still runs.
        For idx As Integer = 0 To Utilities.RecordList.Length - 1
            If (Not Utilities.RecordList(idx) Is Nothing) AndAlso Utilities.RecordList(idx).Key = key Then
                Utilities.RecordList(idx).TotalBytes = totalBytes
                Utilities.RecordList(idx).ReceivedBytes = receivedBytes
                Utilities.RecordList(idx).DownloadPercent = percent
                Exit For
            End If
        Next


        ' The node is updated only when the total is above 1000 bytes. Example: 5242880 of
        ' 10485760 bytes shows 5 and 10 megabytes, the speed, and 50 percent.
        If (totalBytes > 1000) Then
            UpdateTreeNode(key, 0, FormatMegabytes(CType(receivedBytes, Long)) + StringDecryptor.LookupString(326093545) + FormatMegabytes(CType(totalBytes, Long)) + StringDecryptor.LookupString(326088708) + FormatSpeed(CType(speed, Long)) + StringDecryptor.LookupString(326089773), _
                    FormatPercent(CType(totalBytes, Long), CType(receivedBytes, Long)), ComputePercent(CType(totalBytes, Long), CType(receivedBytes, Long)), _blueColor, Utilities.FormatDuration(remaining), String.Empty)
        End If

    End Sub
    ''' <summary>
    ''' Cancels each selected record and sets IsRemovalRequested, so the next ProcessQueue call removes
    ''' its node.
    ''' </summary>
    Private Sub MarkSelectedForRemoval()
        If TreeList1.Selection Is Nothing Then Exit Sub
        If TreeList1.Selection.Count = 0 Then Exit Sub

        Dim selectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Every selected node is compared with every record by Tag and Key, so records with the
        ' same key are all cancelled and flagged.
        For selectionIndex As Integer = 0 To TreeList1.Selection.Count - 1
            For i As Integer = 0 To Utilities.RecordList.Length - 1
                If Not Utilities.RecordList(i) Is Nothing Then
                    selectedNode = TreeList1.Selection.Item(selectionIndex)
                    If Utilities.RecordList(i).Key = selectedNode.Tag Then
                        ' Cancel and Cleanup run before the flag is set. ProcessQueue removes the
                        ' node only while KeepVideo is still False.
                        Utilities.RecordList(i).Cancel()
                        Utilities.RecordList(i).Cleanup()
                        Utilities.RecordList(i).IsRemovalRequested = True
                    End If
                End If
            Next
        Next
    End Sub
End Class

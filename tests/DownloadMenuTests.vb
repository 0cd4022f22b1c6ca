''' <summary>
''' The download list's context-menu commands, its record's details and the language menu.
''' </summary>
Public Class DownloadMenuTests

    Private Shared Function Queued(ByVal download As DownloadPanel, ByVal name As String) As ConversionSettings
        download.Panel.TextBox2.Text = download.Page(name)
        download.Panel.bt_FetchLink.PerformClick()
        DownloadPanel.WaitFor(Function() download.Records().Any(Function(record) record.PageUrl = download.Page(name) And record.TrimEnd = 1 And record.ReceivedBytes > 0))
        Return download.Records().Single(Function(record) record.PageUrl = download.Page(name))
    End Function

    <Fact>
    Public Sub StopCancelsTheRunningDownloadAndRetryFetchesItAgain()
        Using download As New DownloadPanel
            Dim record As ConversionSettings = Queued(download, "stopped")
            download.MenuCommand("OnStopItemClick")
            DownloadPanel.WaitFor(Function() record.TrimEnd = 6 AndAlso download.Panel.TreeList1.Nodes(0)(1) = Utilities.GetStatusText(42))
            download.MenuCommand("OnRetryItemClick")
            DownloadPanel.WaitFor(Function() record.TrimEnd >= 2 And record.TrimEnd <> 6)
            Assert.Equal(DownloadPanel.Wave().Length, record.ReceivedBytes)
        End Using
    End Sub

    <Fact>
    Public Sub StartAfterAConversionDownloadsIntoTheDownloadedFileAndKeepsTheConvertedOne()
        Using download As New DownloadPanel
            Dim record As ConversionSettings = Queued(download, "again")
            DownloadPanel.WaitFor(Function() record.TrimEnd = 11)
            Dim converted As String = record.FilePath
            Dim source As String = record.Converter.SourceFile
            File.WriteAllBytes(converted, New Byte(1999) {})
            File.Delete(source)
            download.Panel.TreeList1.Nodes(0).Selected = True
            download.MenuCommand("OnStartItemClick")
            DownloadPanel.WaitFor(Function() File.Exists(source) AndAlso New FileInfo(source).Length = DownloadPanel.Wave().Length)
            Assert.Equal(2000, New FileInfo(converted).Length)
        End Using
    End Sub

    <Fact>
    Public Sub PropertiesShowTheRowsMediaLinkAndItsPage()
        Using download As New DownloadPanel
            Dim record As ConversionSettings = Queued(download, "shown")
            Dim shown As String() = Nothing
            Dim timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       timer.Stop()
                                       Dim dialog As infoURL = Application.OpenForms.OfType(Of infoURL)().Single()
                                       shown = {dialog.url.Text, dialog.video.Text}
                                       dialog.Close()
                                   End Sub
            timer.Start()
            download.MenuCommand("OnPropertiesItemClick")
            Assert.Equal({record.Url, download.Page("shown")}, shown)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedRows()
        Using download As New DownloadPanel
            download.Panel.AddDownloadItem("one", download.Page("one"), True)
            download.Panel.AddDownloadItem("two", download.Page("two"), True)
            download.Panel.TreeList1.Nodes(1).Selected = True
            download.MenuCommand("OnDeleteItemClick")
            DownloadPanel.WaitFor(Function() download.Panel.TreeList1.Nodes.Count = 0)
            Assert.All(download.Records(), Sub(record) Assert.True(record.KeepVideo And record.IsStopped))
        End Using
    End Sub

    ''' <summary>Runs Rename for the first selected row and answers its question with the title.</summary>
    Private Shared Sub Rename(ByVal download As DownloadPanel, ByVal title As String)
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().Last()
                                   box.Controls.OfType(Of TextBox)().Single().Text = title
                                   box.AcceptButton.PerformClick()
                               End Sub
        timer.Start()
        download.MenuCommand("OnRenameItemClick")
    End Sub

    <Fact>
    Public Sub RenamingARunningDownloadToATakenNameKeepsTheOtherFile()
        Using download As New DownloadPanel
            Dim record As ConversionSettings = Queued(download, "running")
            Dim taken As String = Utilities.DataFolder & "8923" & StringDecryptor.LookupString(326102144)
            File.WriteAllText(taken, "kept")
            Rename(download, "8923")
            Assert.NotEqual(taken, record.PendingFilePath)
            DownloadPanel.WaitFor(Function() record.TrimEnd >= 10)
            Assert.Equal("kept", File.ReadAllText(taken))
        End Using
    End Sub

    <Fact>
    Public Sub RenameNamesTheRowAndMovesTheFinishedFile()
        Using download As New DownloadPanel
            download.Panel.AddDownloadItem("old", download.Page("old"), True)
            Dim record As ConversionSettings = download.Records()(0)
            record.FilePath = download.Folder & "old.wav"
            File.WriteAllBytes(record.FilePath, New Byte(1999) {})
            record.TrimEnd = 10
            record.ReceivedBytes = 2000
            Rename(download, "8923")
            Assert.Equal("8923", record.Title)
            Assert.Equal("8923", download.Panel.TreeList1.Nodes(0)(0))
            Assert.Equal(Utilities.DataFolder & "8923" & StringDecryptor.LookupString(326102144) & ".wav", record.FilePath)
            Assert.Equal(2000, New FileInfo(record.FilePath).Length)
        End Using
    End Sub

    <Fact>
    Public Sub DetailsShowTheRecordsAddressesFileStateAndSizes()
        Using download As New DownloadPanel
            Dim record As ConversionSettings = Queued(download, "details")
            download.MenuCommand("OnDetailsItemClick")
            Dim details As String = YoutubeToMp3.My.MyProject.Forms.DetailsForm.DetailsMemoEdit.Text
            Assert.True(YoutubeToMp3.My.MyProject.Forms.DetailsForm.Visible)
            For Each part As String In {download.Page("details"), record.Url, record.FilePath, IniSettings.ConfigValue080, record.ReceivedBytes & " / " & DownloadPanel.Wave().Length}
                Assert.Contains(part, details)
            Next
            YoutubeToMp3.My.MyProject.Forms.DetailsForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExportIsForRegisteredCopiesOnlyAndOpensRegister()
        Using download As New DownloadPanel
            download.Panel.AddDownloadItem("export", download.Page("export"), True)
            download.MenuCommand("OnExportClick")
            Assert.True(YoutubeToMp3.My.MyProject.Forms.Purchase.Visible)
            YoutubeToMp3.My.MyProject.Forms.Purchase.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TheChosenLanguageIsLoadedAgainWhenThePanelStarts()
        Dim languageFile As String = IniSettings.LanguageFolder() & "Test" & StringDecryptor.LookupString(326104938)
        Directory.CreateDirectory(IniSettings.LanguageFolder())
        File.WriteAllText(languageFile, "ConfigValue054=Titel" & vbCrLf)
        Try
            Using download As New DownloadPanel
                download.Panel.LanguageMenuItems.Single(Function(item) item.Text = "Test").PerformClick()
                Assert.Equal("Titel", download.Panel.TreeList1.Columns(0).Caption)
                IniSettings.LoadConfiguration(IniSettings.DefaultLanguageFile)
                Using restarted As New DownloadControl
                    Assert.Equal("Titel", restarted.TreeList1.Columns(0).Caption)
                End Using
            End Using
        Finally
            File.Delete(languageFile)
            IniSettings.LoadConfiguration(IniSettings.DefaultLanguageFile)
        End Try
    End Sub

End Class

''' <summary>
''' What the download queue does once a download has ended: it converts the file with ffmpeg, at
''' most Utilities.MaxConversions at a time, and judges the result by its size.
''' </summary>
Public Class ConversionTests

    ''' <summary>
    ''' Queues a row as the search panel does and makes it a download that has ended into a file of
    ''' the given size, before the queue gets to it.
    ''' </summary>
    Private Shared Function Downloaded(ByVal download As DownloadPanel, ByVal name As String, ByVal bytes As Integer) As ConversionSettings
        download.Panel.AddDownloadItem(name, download.Page(name), True)
        Dim record As ConversionSettings = download.Records().Last()
        record.FilePath = download.Folder & name & ".wav"
        File.WriteAllBytes(record.FilePath, New Byte(bytes - 1) {})
        record.TrimEnd = 2
        Return record
    End Function

    <Fact>
    Public Sub FfmpegConvertsTheDownloadAndAnOutputItDidNotWriteIsReportedFailed()
        Using download As New DownloadPanel
            download.Panel.TextBox2.Text = download.Page("convert")
            download.Panel.bt_FetchLink.PerformClick()
            DownloadPanel.WaitFor(Function() download.Records().Length = 1 AndAlso download.Records()(0).TrimEnd = 11)
            Dim record As ConversionSettings = download.Records()(0)
            Assert.True(record.IsConverted)
            Assert.NotEqual(0, record.Converter.ExitCode)
            Assert.Equal(DownloadPanel.Wave().Length, New FileInfo(record.Converter.SourceFile).Length)
            Assert.False(File.Exists(record.Converter.OutputFile))
            Assert.Equal(IniSettings.ConfigValue088, download.Panel.TreeList1.Nodes(0)(1))
        End Using
    End Sub

    <Fact>
    Public Sub AFinishedFileIsDoneAndCountedAgainstTheQuotaAndATinyOneIsDeleted()
        Using download As New DownloadPanel
            Dim done As ConversionSettings = Downloaded(download, "done", 2000)
            Dim tiny As ConversionSettings = Downloaded(download, "tiny", 100)
            done.ConversionState = 2
            tiny.ConversionState = 2
            DownloadPanel.WaitFor(Function() done.TrimEnd = 10 And tiny.TrimEnd = 11)
            Assert.Equal(IniSettings.ConfigValue062, download.Panel.TreeList1.Nodes(0)(1))
            Assert.Equal(IniSettings.ConfigValue064, download.Panel.TreeList1.Nodes(1)(1))
            Assert.True(File.Exists(done.FilePath))
            Assert.False(File.Exists(tiny.FilePath))
            Assert.Equal(1, StorageHelper.ReadIniStringAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), String.Empty).Length)
        End Using
    End Sub

    <Fact>
    Public Sub NoMoreThanMaxConversionsRunAtOnce()
        Using download As New DownloadPanel
            Dim running As ConversionSettings = Downloaded(download, "running", 2000)
            running.ConversionState = 1
            Dim first As ConversionSettings = Downloaded(download, "first", 2000)
            Dim second As ConversionSettings = Downloaded(download, "second", 2000)
            For pass As Integer = 1 To 2
                download.Panel.TreeList1.Nodes(2)(1) = String.Empty
                DownloadPanel.WaitFor(Function() download.Panel.TreeList1.Nodes(2)(1) = IniSettings.ConfigValue065)
            Next
            Assert.Equal(0, first.ConversionState + second.ConversionState)
            Assert.True(download.Form.OpenFolderCheckBox.Enabled)
            Utilities.MaxConversions = 3
            DownloadPanel.WaitFor(Function() first.ConversionState <> 0 And second.ConversionState <> 0)
            Assert.False(download.Form.OpenFolderCheckBox.Enabled)
        End Using
    End Sub

End Class

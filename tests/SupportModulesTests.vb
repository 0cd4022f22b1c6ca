''' <summary>
''' The settings file, the language texts, the text helpers and the Utilities rules the download
''' and search jobs rest on. Settings go to a fresh folder for each test.
''' </summary>
Public Class SupportModulesTests

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()) & Path.DirectorySeparatorChar

    Public Sub New()
        StorageHelper._basePath = _folder
        StorageHelper.EnsureAppDataFolder()
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenAndReadBack()
        StorageHelper.GetIniValue("search", "query", "first")
        StorageHelper.GetIniValue("search", "query", "second")
        StorageHelper.GetIniValue("VERSION", "MAXDOWNLOAD", 3)

        Assert.Equal("second", StorageHelper.ReadIniString("search", "query", String.Empty))
        Assert.Equal("3", StorageHelper.ReadIniString("version", "maxdownload", String.Empty))
        Assert.Equal("none", StorageHelper.ReadIniString("search", "maxres", "none"))
        Assert.Equal(String.Empty, StorageHelper.ReadIniString("missing", "key", Nothing))
    End Sub

    <Fact>
    Public Sub FirstStartLoadsTheShippedLanguageFile()
        IniSettings.LoadConfiguration(StringDecryptor.LookupString(326104952))

        For Each field As Reflection.FieldInfo In GetType(IniSettings).GetFields()
            If field.Name.StartsWith("ConfigValue") Then Assert.False(String.IsNullOrEmpty(CStr(field.GetValue(Nothing))), field.Name)
        Next
    End Sub

    <Fact>
    Public Sub LanguageFileFillsTheSearchPanelTexts()
        File.WriteAllLines(_folder & "Test.lng", {"; test", "ConfigValue020=Suche:", "ConfigValue025=Relevanz"})
        IniSettings.LoadConfiguration(_folder & "Test.lng")

        Using panel As New VideoBrowserControl()
            Assert.Equal("Suche:", panel.SearchLabel.Text)
            Assert.Equal("Relevanz", CStr(panel.SortCombo.Items(0)))
        End Using
    End Sub

    <Fact>
    Public Sub GetFieldTakesTheNthStartMarkerAndTheNextEndMarker()
        Dim found As Boolean
        Assert.Equal("one", FieldExtractor.GetField("<b>one</b><b>two</b>", "<b>", "</b>", 1, found))
        Assert.True(found)
        Assert.Equal("two", FieldExtractor.GetField("<b>one</b><b>two</b>", "<b>", "</b>", 2, found))
        Assert.Equal(String.Empty, FieldExtractor.GetField("<b>one</b><b>two", "<b>", "</b>", 2, found))
        Assert.False(found)
    End Sub

    <Fact>
    Public Sub ReplaceTextReplacesEveryOccurrence()
        Assert.Equal("a+b+c", FieldExtractor.ReplaceText("a b c", " ", "+"))
        Assert.Equal(String.Empty, FieldExtractor.ReplaceText(Nothing, " ", "+"))
    End Sub

    <Fact>
    Public Sub ExtractBetweenLeavesTheCursorOnTheEndMarker()
        Dim position As Integer = 1
        Assert.Equal("1", Utilities.ExtractBetween("<e>1<e>2<e>x", position, "<e>", "<e>"))
        Assert.Equal(5, position)
        Assert.Equal("2", Utilities.ExtractBetween("<e>1<e>2<e>x", position, "<e>", "<e>"))
        Assert.Equal(String.Empty, Utilities.ExtractBetween("<e>1<e>2<e>x", position, "<e>", "<e>"))
        Assert.Equal(12, position)
    End Sub

    <Fact>
    Public Sub ExtractBetweenFindsAnEndMarkerThatEndsTheText()
        Assert.Equal("b", Utilities.ExtractBetween("a[b]", 1, "[", "]"))
    End Sub

    <Fact>
    Public Sub FilterCharactersKeepsOnlyAllowedCharacters()
        Assert.Equal("12", Utilities.FilterCharacters("a1b2", "0123456789"))
        Assert.Equal("a1", Utilities.FilterCharacters("a1", Nothing))
    End Sub

    <Fact>
    Public Sub DataFolderFallsBackWhenTheSavedFolderIsGone()
        StorageHelper.GetIniValue(StringDecryptor.LookupString(326094925), StringDecryptor.LookupString(326094970), _folder)
        Utilities.InitializeDataFolder()
        Assert.StartsWith(_folder, Utilities.DataFolder)

        StorageHelper.GetIniValue(StringDecryptor.LookupString(326094925), StringDecryptor.LookupString(326094970), _folder & "gone")
        Utilities.InitializeDataFolder()
        Assert.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Utilities.DataFolder)
        Assert.DoesNotContain("gone", Utilities.DataFolder)
    End Sub

End Class

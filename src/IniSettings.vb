Imports System.IO

''' <summary>
''' The texts of the user's language, one ConfigValueNNN for each text the forms show, filled by
''' LoadConfiguration from a language file, and the names used to list the plugins folder.
''' </summary>
Friend Module IniSettings

    Public ConfigValue002, ConfigValue020, ConfigValue021, ConfigValue022, ConfigValue024, ConfigValue025, ConfigValue026, ConfigValue027, ConfigValue029, ConfigValue030 As String
    Public ConfigValue031, ConfigValue032, ConfigValue033, ConfigValue034, ConfigValue035, ConfigValue036, ConfigValue037, ConfigValue038, ConfigValue039, ConfigValue040 As String
    Public ConfigValue041, ConfigValue042, ConfigValue043, ConfigValue046, ConfigValue047, ConfigValue048, ConfigValue054, ConfigValue055, ConfigValue056, ConfigValue057 As String
    Public ConfigValue058, ConfigValue059, ConfigValue062, ConfigValue063, ConfigValue064, ConfigValue065, ConfigValue066, ConfigValue067, ConfigValue068, ConfigValue069 As String
    Public ConfigValue070, ConfigValue071, ConfigValue076, ConfigValue077, ConfigValue078, ConfigValue079, ConfigValue080, ConfigValue081, ConfigValue082, ConfigValue083 As String
    Public ConfigValue084, ConfigValue085, ConfigValue086, ConfigValue087, ConfigValue088, ConfigValue089, ConfigValue090, ConfigValue093, ConfigValue094, ConfigValue095 As String
    Public ConfigValue096, ConfigValue097, ConfigValue098, ConfigValue100, ConfigValue101, ConfigValue102, ConfigValue103, ConfigValue104, ConfigValue106, ConfigValue107 As String
    Public ConfigValue108, ConfigValue109, ConfigValue110, ConfigValue111, ConfigValue112, ConfigValue116, ConfigValue118, ConfigValue119, ConfigValue120, ConfigValue121 As String
    Public ConfigValue122, ConfigValue123, ConfigValue124, ConfigValue125, ConfigValue126, ConfigValue127, ConfigValue128, ConfigValue129, ConfigValue130, ConfigValue131 As String
    Public ConfigValue133, ConfigValue134, ConfigValue140, ConfigValue141, ConfigValue142, ConfigValue143, ConfigValue144, ConfigValue145, ConfigValue146, ConfigValue147 As String
    Public ConfigValue148, ConfigValue149, ConfigValue150, ConfigValue151, ConfigValue152, ConfigValue153, ConfigValue154, ConfigValue155, ConfigValue156, ConfigValue157 As String
    Public ConfigValue158, ConfigValue159, ConfigValue160, ConfigValue161, ConfigValue163, ConfigValue164, ConfigValue166, ConfigValue167, ConfigValue168, ConfigValue169 As String
    Public ConfigValue170, ConfigValue171 As String

    ''' <summary>
    ''' The plugins folder under the program folder, the two folder entries a listing skips, and
    ''' the extension (last three characters) of a plugin file.
    ''' </summary>
    Public ReadOnly PluginsFolder As String = Path.DirectorySeparatorChar & "plugins" & Path.DirectorySeparatorChar
    Public Const CurrentFolderEntry As String = "."
    Public Const ParentFolderEntry As String = ".."
    Public Const PluginExtension As String = "ini"

    ''' <summary>
    ''' The lines of a plugin file that give its author and its version start with these
    ''' prefixes (8 and 9 characters, lower case).
    ''' </summary>
    Friend NotInheritable Class PluginInfo
        Public Const AuthorPrefix As String = "author: "
        Public Const VersionPrefix As String = "version: "
    End Class

    ''' <summary>
    ''' The language file shipped with the program, loaded before the one asked for.
    ''' </summary>
    Public ReadOnly DefaultLanguageFile As String = "English" & StringDecryptor.LookupString(326104938)

    ''' <summary>
    ''' The folder of the language files (Languages under the program folder), ending with the
    ''' separator. The language menu lists its files that end with the language suffix.
    ''' </summary>
    Public Function LanguageFolder() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages") & Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Loads the texts of a language file: lines "ConfigValueNNN=text", lines starting with ";"
    ''' are comments. fileName is taken in the language folder (or as it is when it is a full
    ''' path). The shipped English file is loaded first, so a text that the file does not give, or
    ''' a file that is missing, leaves the English text.
    ''' </summary>
    Public Sub LoadConfiguration(ByVal fileName As String)
        For Each languageFile As String In {LanguageFolder() & DefaultLanguageFile, Path.Combine(LanguageFolder(), fileName)}
            For Each text As KeyValuePair(Of String, String) In StorageHelper.ReadSections(languageFile)(String.Empty)
                Dim field As Reflection.FieldInfo = GetType(IniSettings).GetField(text.Key, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.IgnoreCase)
                If field IsNot Nothing AndAlso field.Name.StartsWith("ConfigValue") Then field.SetValue(Nothing, text.Value)
            Next
        Next
    End Sub

End Module

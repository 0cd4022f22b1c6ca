Imports System.IO

''' <summary>
''' The program's settings: an INI file under _basePath, read with ReadIniString and written with
''' GetIniValue. A second INI file there counts the downloads of the day for the unregistered
''' limit, and RunShellCommand opens a file, folder or address with the desktop.
''' </summary>
Friend Module StorageHelper

    ''' <summary>
    ''' The program's data folder, ending with the separator so a file name can be joined to it
    ''' directly. EnsureAppDataFolder creates it.
    ''' </summary>
    Public _basePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "YoutubeToMp3") & Path.DirectorySeparatorChar

    Private ReadOnly _fileLock As New Object

    Public Sub EnsureAppDataFolder()
        Directory.CreateDirectory(_basePath)
    End Sub

    ''' <summary>
    ''' Returns the value stored under section and key, or defaultValue (an empty string for
    ''' Nothing) when the file, the section or the key is missing. Names are compared without case.
    ''' </summary>
    Public Function ReadIniString(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Return ReadValue(_basePath & "settings.ini", section, key, defaultValue)
    End Function

    ''' <summary>
    ''' Writes value (any type, as its text) under section and key, creating the file, the section
    ''' and the key as needed and replacing an earlier value.
    ''' </summary>
    Public Sub GetIniValue(ByVal section As String, ByVal key As String, ByVal value As Object)
        WriteValue(_basePath & "settings.ini", section, key, CStr(value))
    End Sub

    ''' <summary>
    ''' Reads the second store, which holds the downloads of the day: a section counts only on the
    ''' day it was last written, on other days defaultValue is returned.
    ''' </summary>
    Public Function ReadIniStringAlt(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        If ReadValue(_basePath & "usage.ini", section, "day", String.Empty) <> Date.Today.ToString("yyyyMMdd") Then Return If(defaultValue, String.Empty)
        Return ReadValue(_basePath & "usage.ini", section, key, defaultValue)
    End Function

    ''' <summary>
    ''' Writes the second store read by ReadIniStringAlt, marking the section with today's date.
    ''' </summary>
    Public Sub GetIniValueAlt(ByVal section As String, ByVal key As String, ByVal value As Object)
        WriteValue(_basePath & "usage.ini", section, "day", Date.Today.ToString("yyyyMMdd"))
        WriteValue(_basePath & "usage.ini", section, key, CStr(value))
    End Sub

    ''' <summary>
    ''' Counts the entries still in the download list that have not finished: records that are set,
    ''' whose node was not removed (KeepVideo) and that did not complete (TrimEnd 10), since a
    ''' completed download is counted in the second store.
    ''' </summary>
    Public Function CountMatchingNodes() As Long
        Dim count As Long = 0
        If Utilities.RecordList Is Nothing Then Return 0
        For Each record As ConversionSettings In Utilities.RecordList
            If record IsNot Nothing AndAlso Not record.KeepVideo AndAlso record.TrimEnd <> 10 Then count += 1
        Next
        Return count
    End Function

    ''' <summary>
    ''' True when the downloads of the day in the second store plus the unfinished entries of the
    ''' download list reach the daily limit in Utilities.StatusMessage. A limit that is not set
    ''' reads as 0, so it counts as reached.
    ''' </summary>
    Public Function CheckLimitReached() As Boolean
        Dim used As Integer = ReadIniStringAlt(StringDecryptor.LookupString(326085783), StringDecryptor.LookupString(326085760), String.Empty).Length
        Return used + CountMatchingNodes() >= Val(Utilities.StatusMessage)
    End Function

    ''' <summary>
    ''' Opens fileName (a file or folder, relative to folder when given, or an address) with the
    ''' desktop through xdg-open, as ShellExecute did: returns 42 once started, 2 for a missing
    ''' file, 3 for a missing folder and 31 when nothing could open it. arguments is not passed on.
    ''' </summary>
    Public Function RunShellCommand(ByVal fileName As String, ByVal folder As String, ByVal arguments As String) As Long
        Try
            Dim address As Uri = Nothing
            Dim target As String = fileName
            If Not (Uri.TryCreate(fileName, UriKind.Absolute, address) AndAlso Not address.IsFile) Then
                If folder <> String.Empty AndAlso Not Directory.Exists(folder) Then Return 3
                target = Path.Combine(folder, fileName)
                If Not File.Exists(target) AndAlso Not Directory.Exists(target) Then Return 2
            End If
            Dim start As New ProcessStartInfo("xdg-open", """" & target & """")
            start.UseShellExecute = False
            If folder <> String.Empty Then start.WorkingDirectory = folder
            Process.Start(start)
            Return 42
        Catch ex As Exception
            Return 31
        End Try
    End Function

    ''' <summary>
    ''' Reads an INI file into its sections, each a table of keys to values. Lines before the
    ''' first section belong to the section "". Lines starting with ";" are comments. A missing
    ''' file gives no sections.
    ''' </summary>
    Public Function ReadSections(ByVal fileName As String) As Dictionary(Of String, Dictionary(Of String, String))
        Dim sections As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        Dim current As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        sections(String.Empty) = current
        SyncLock _fileLock
            If Not File.Exists(fileName) Then Return sections
            For Each line As String In File.ReadAllLines(fileName)
                line = line.Trim()
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    Dim name As String = line.Substring(1, line.Length - 2).Trim()
                    If Not sections.TryGetValue(name, current) Then
                        current = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                        sections(name) = current
                    End If
                ElseIf line.Contains("=") AndAlso Not line.StartsWith(";") Then
                    current(line.Substring(0, line.IndexOf("=")).Trim()) = line.Substring(line.IndexOf("=") + 1).Trim()
                End If
            Next
        End SyncLock
        Return sections
    End Function

    Private Function ReadValue(ByVal fileName As String, ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
        Dim keys As Dictionary(Of String, String) = Nothing
        Dim value As String = Nothing
        If ReadSections(fileName).TryGetValue(section, keys) AndAlso keys.TryGetValue(key, value) Then Return value
        Return If(defaultValue, String.Empty)
    End Function

    ''' <summary>
    ''' Replaces the key's line in its section, or adds the key at the end of the section, or adds
    ''' the section with the key at the end of the file.
    ''' </summary>
    Private Sub WriteValue(ByVal fileName As String, ByVal section As String, ByVal key As String, ByVal value As String)
        SyncLock _fileLock
            Dim lines As New List(Of String)
            If File.Exists(fileName) Then lines.AddRange(File.ReadAllLines(fileName))
            Dim entry As String = key & "=" & value
            Dim inSection As Boolean = False
            Dim insertAt As Integer = -1
            For index As Integer = 0 To lines.Count - 1
                Dim line As String = lines(index).Trim()
                If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                    inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                    If inSection Then insertAt = index + 1
                ElseIf inSection AndAlso line.Contains("=") AndAlso Not line.StartsWith(";") Then
                    If String.Equals(line.Substring(0, line.IndexOf("=")).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                        lines(index) = entry
                        insertAt = -2
                        Exit For
                    End If
                    insertAt = index + 1
                End If
            Next
            If insertAt = -1 Then
                lines.Add("[" & section & "]")
                lines.Add(entry)
            ElseIf insertAt >= 0 Then
                lines.Insert(insertAt, entry)
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(fileName))
            File.WriteAllLines(fileName, lines)
        End SyncLock
    End Sub

End Module

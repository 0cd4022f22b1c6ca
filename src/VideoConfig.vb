''' <summary>
''' Holds shared conversion settings and lookup lists as module-level state that other code can read
''' or change. The preset subs and LoadSettings write Format, Frequency, Channels and BitRate. The
''' Build functions then read those fields, along with CurrentMode, Title, OutputPath and MaxWidth,
''' to assemble strings. InitializeCollections must run before anything reads Pages, Bookmarks,
''' Tags, Frequencies, ChannelModes or BitRates, because all six stay Nothing until then.
''' CurrentMode selects the branch in GetCurrentExtension and BuildArguments.
''' </summary>
Module VideoConfig

    Public Player As DownloadControl
    Public Playlist As PlayQueue
    Public Options As VideoBrowserControl
    Public IsAddingRecord As Boolean
    Public CurrentVideo As VideoShowerLib.video
    Public Pages As Collection
    Public Bookmarks As Collection
    Public Tags As Collection
    Public Frequencies As Collection
    Public ChannelModes As Collection
    Public BitRates As Collection

    ''' <summary>
    ''' Starts equal to the first key that GetCurrentExtension and BuildArguments test, so their
    ''' first branch is taken until something reassigns it.
    ''' </summary>
    Public CurrentMode As String = StringDecryptor.LookupString(326091373)
    Public History As New ArrayList
    Public OpenFolderWhenDone As Boolean = True

    ''' <summary>
    ''' Used here only when BuildFileInfo formats it.
    ''' </summary>
    Public MaxWidth As Long = 650
    Public BitRate As Long = 128
    Public Title As String = String.Empty
    ''' <summary>
    ''' Stays empty until a preset or LoadSettings sets it. While it is empty, GetFormatLabel
    ''' returns Nothing, and that label then joins BuildArguments as an empty string.
    ''' </summary>
    Public Format As String = String.Empty
    Public OutputPath As String = String.Empty
    Public Source As String = String.Empty
    Public Destination As String = String.Empty
    Public Frequency As String = String.Empty
    Public Channels As String = String.Empty
    Public ConnectionPort As String = StringDecryptor.LookupString(326091503)
    Public RegexPattern As String = StringDecryptor.LookupString(326091615)

    Public IsBusy As Boolean = False

    ''' <summary>
    ''' The three presets differ only in Format. Frequency, Channels and a bit rate of 128 are the
    ''' same in all three.
    ''' </summary>
    Public Sub UseAacDefaults()
        Format = StringDecryptor.LookupString(326091373)
        Frequency = StringDecryptor.LookupString(326090902)
        Channels = StringDecryptor.LookupString(326093406)
        BitRate = 128
    End Sub

    Public Sub UseMp3Defaults()
        Format = StringDecryptor.LookupString(326091367)
        Frequency = StringDecryptor.LookupString(326090902)
        Channels = StringDecryptor.LookupString(326093406)
        BitRate = 128
    End Sub

    Public Sub UseFlvDefaults()
        Format = StringDecryptor.LookupString(326091665)
        Frequency = StringDecryptor.LookupString(326090902)
        Channels = StringDecryptor.LookupString(326093406)
        BitRate = 128
    End Sub

    ''' <summary>
    ''' Calling this again replaces every collection, so items added earlier to Pages, Bookmarks and
    ''' Tags are lost. The fill calls must come after the New statements, because they add to these
    ''' fields.
    ''' </summary>
    Public Sub InitializeCollections()
        Pages = New Collection
        Bookmarks = New Collection
        Tags = New Collection
        Frequencies = New Collection
        ChannelModes = New Collection
        BitRates = New Collection
        FillFrequencies()
        FillChannelModes()
        FillBitRates()
    End Sub

    Private Sub FillChannelModes()
        ' The second entry shares its key with the Channels value that every preset assigns, so a
        ' preset's choice is in this list.
        ChannelModes.Add(StringDecryptor.LookupString(326104204))
        ChannelModes.Add(StringDecryptor.LookupString(326093406))
    End Sub

    Private Sub FillBitRates()
        ' Holds thirteen string entries, while the BitRate field is a Long, so comparing one with
        ' the other needs a conversion.
        BitRates.Add(StringDecryptor.LookupString(326090882))
        BitRates.Add(StringDecryptor.LookupString(326090939))
        BitRates.Add(StringDecryptor.LookupString(326090932))
        BitRates.Add(StringDecryptor.LookupString(326090925))
        BitRates.Add(StringDecryptor.LookupString(326090918))
        BitRates.Add(StringDecryptor.LookupString(326090975))
        BitRates.Add(StringDecryptor.LookupString(326090952))
        BitRates.Add(StringDecryptor.LookupString(326090946))
        BitRates.Add(StringDecryptor.LookupString(326091004))
        BitRates.Add(StringDecryptor.LookupString(326090998))
        BitRates.Add(StringDecryptor.LookupString(326090976))
        BitRates.Add(StringDecryptor.LookupString(326090778))
        BitRates.Add(StringDecryptor.LookupString(326090772))
    End Sub

    Private Sub FillFrequencies()
        Frequencies.Add(StringDecryptor.LookupString(326090766))
        Frequencies.Add(StringDecryptor.LookupString(326090810))
        Frequencies.Add(StringDecryptor.LookupString(326090806))
        Frequencies.Add(StringDecryptor.LookupString(326090786))
        Frequencies.Add(StringDecryptor.LookupString(326090846))
        Frequencies.Add(StringDecryptor.LookupString(326090826))
        ' This seventh entry shares its key with the Frequency that every preset assigns.
        Frequencies.Add(StringDecryptor.LookupString(326090902))
        Frequencies.Add(StringDecryptor.LookupString(326090822))
    End Sub

    Public Function GetCurrentExtension() As String
        Select Case CurrentMode
            Case StringDecryptor.LookupString(326091373)
                Return StringDecryptor.LookupString(326090866)
            Case StringDecryptor.LookupString(326091367)
                Return StringDecryptor.LookupString(326090861)
            Case StringDecryptor.LookupString(326091665)
                Return StringDecryptor.LookupString(326091160)
        End Select
        ' Reached when CurrentMode matches none of the three keys; callers then get Nothing, not
        ' an empty string.
        Return Nothing
    End Function

    Public Function GetFormatLabel(ByVal formatName As String) As String
        ' ToUpper makes the match ignore the case of the input only. A Nothing argument throws a
        ' NullReferenceException before any comparison.
        Select Case formatName.ToUpper()
            Case StringDecryptor.LookupString(326091373)
                Return StringDecryptor.LookupString(326091155)
            Case StringDecryptor.LookupString(326091367)
                Return StringDecryptor.LookupString(326091140)
            Case StringDecryptor.LookupString(326091665)
                Return StringDecryptor.LookupString(326091171)
        End Select
        Return Nothing
    End Function

    Public Function BuildPathSuffix(ByVal value As String) As String
        ' The argument is only compared against one key. The returned text is built from
        ' OutputPath alone, with every occurrence of a looked-up substring removed.
        If value <> StringDecryptor.LookupString(326091231) Then
            Return StringDecryptor.LookupString(326091206) & OutputPath.Replace(StringDecryptor.LookupString(326102360), String.Empty)
        End If
        Return String.Empty
    End Function

    Public Function BuildArguments() As String
        Select Case CurrentMode
            Case StringDecryptor.LookupString(326091373)
                ' All three branches share every piece after the opening string, and the second
                ' and third branches are identical. Only the first mode gets a different start. An
                ' unset Frequency or Channels shows up as an empty gap.
                Return StringDecryptor.LookupString(326091249) & GetFormatLabel(Format) & StringDecryptor.LookupString(326091037) & Frequency & StringDecryptor.LookupString(326091017) & Channels & StringDecryptor.LookupString(326091013) & BitRate.ToString() & StringDecryptor.LookupString(326091057)
            Case StringDecryptor.LookupString(326091367)
                Return StringDecryptor.LookupString(326091053) & GetFormatLabel(Format) & StringDecryptor.LookupString(326091037) & Frequency & StringDecryptor.LookupString(326091017) & Channels & StringDecryptor.LookupString(326091013) & BitRate.ToString() & StringDecryptor.LookupString(326091057)
            Case StringDecryptor.LookupString(326091665)
                Return StringDecryptor.LookupString(326091053) & GetFormatLabel(Format) & StringDecryptor.LookupString(326091037) & Frequency & StringDecryptor.LookupString(326091017) & Channels & StringDecryptor.LookupString(326091013) & BitRate.ToString() & StringDecryptor.LookupString(326091057)
        End Select
        Return Nothing
    End Function

    Public Function BuildFileInfo() As String
        ' Reads module fields only and changes nothing. The same separator key sits between Title
        ' and MaxWidth and between Format and BitRate.
        Return StringDecryptor.LookupString(326091090) & Title & StringDecryptor.LookupString(326091072) & MaxWidth.ToString() & StringDecryptor.LookupString(326091130) & OutputPath & StringDecryptor.LookupString(326091112) & Format & StringDecryptor.LookupString(326091072) & BitRate.ToString() & StringDecryptor.LookupString(326098585)
    End Function

    Public Function BuildShortInfo() As String
        Return StringDecryptor.LookupString(326098580) & Format & StringDecryptor.LookupString(326091072) & BitRate.ToString() & StringDecryptor.LookupString(326091130) & Frequency & StringDecryptor.LookupString(326098563)
    End Function

    Public Sub LoadSettings(ByVal mode As String)
        Dim bitRateValue, channelsValue As String
        ' All four entries come from the INI section of the mode plus a fixed suffix.
        Dim formatValue As String = StorageHelper.ReadIniString(mode & StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091659), String.Empty)
        Dim frequencyValue As String = StorageHelper.ReadIniString(mode & StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091708), String.Empty)
        channelsValue = StorageHelper.ReadIniString(mode & StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091681), String.Empty)
        bitRateValue = StorageHelper.ReadIniString(mode & StringDecryptor.LookupString(326104196), StringDecryptor.LookupString(326091732), String.Empty)

        ' A field is overwritten only by a non-empty entry. Calling a preset first and then this
        ' sub therefore puts the stored values on top of the preset.
        If formatValue <> String.Empty Then
            Format = formatValue
        End If
        If frequencyValue <> String.Empty Then
            Frequency = frequencyValue
        End If
        If channelsValue <> String.Empty Then
            Channels = channelsValue
        End If
        If bitRateValue <> String.Empty Then
            ' Val reads the leading numeric part and CLng rounds any fraction. For example, "192k"
            ' gives 192, and text with no leading digits gives 0. A malformed entry therefore sets
            ' BitRate to zero instead of keeping the old value.
            BitRate = CLng(Val(bitRateValue))
        End If
    End Sub

End Module

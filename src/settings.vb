' Builds a settings dialog for the player's audio options, text pattern and port, with every
' caption read from IniSettings. On load it fills the frequency, channel and bitrate lists from
' VideoConfig, offers only the codec of the current mode, then selects the current values. The
' defaults button resets VideoConfig for the current mode and re-selects the values. The save
' button passes the chosen values to StorageHelper under a section named after the mode plus a
' dot. It then updates VideoConfig, refreshes the player and closes.
Imports DevExpress.XtraBars.Ribbon

Public Class settings

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RibbonControl1.ApplicationCaption = IniSettings.ConfigValue133 : TabControl1.TabPages(0).Text = IniSettings.ConfigValue134 : Label6.Text = IniSettings.ConfigValue140 : Label7.Text = IniSettings.ConfigValue141 : Label8.Text = IniSettings.ConfigValue142 : Label9.Text = IniSettings.ConfigValue143 : Button2.Text = IniSettings.ConfigValue144 : Button3.Text = IniSettings.ConfigValue145 : Button1.Text = IniSettings.ConfigValue146 : TabControl1.TabPages(1).Text = IniSettings.ConfigValue147 : CheckBox1.Text = IniSettings.ConfigValue148 : Label12.Text = IniSettings.ConfigValue149
        ComboFrequency.Items.Clear() : ComboChannel.Items.Clear() : ComboABitrate.Items.Clear()
        ' Each list is read at indices 1 through Count.
        For i As Integer = 1 To VideoConfig.Frequencies.Count : ComboFrequency.Items.Add(VideoConfig.Frequencies(i)) : Next
        For i As Integer = 1 To VideoConfig.ChannelModes.Count : ComboChannel.Items.Add(VideoConfig.ChannelModes(i)) : Next
        For i As Integer = 1 To VideoConfig.BitRates.Count : ComboABitrate.Items.Add(VideoConfig.BitRates(i)) : Next
        ' The checkbox always starts unchecked, so an earlier Proxy choice is not shown when the
        ' dialog reopens.
        TabControl1.SelectedTab = TabPage1 : ComboACodec.Items.Clear() : CheckBox1.Checked = False
        ' The codec combo gets at most one item, the current mode's. A mode other than AAC, MP3 or
        ' FLV leaves it empty, so setting Format's text later selects nothing.
        Select Case VideoConfig.CurrentMode.ToUpper
            Case "AAC" : ComboACodec.Items.Add("AAC")
            Case "MP3" : ComboACodec.Items.Add("MP3")
            Case "FLV" : ComboACodec.Items.Add("FLV")
        End Select
        ' SelectCurrentValues must run after the lists are filled, because a DropDownList combo only
        ' takes a Text that matches an item.
        TextBox1.Text = VideoConfig.RegexPattern : TextBox2.Text = VideoConfig.ConnectionPort : SelectCurrentValues()
    End Sub

    Private Sub SelectCurrentValues()
        ComboACodec.Text = VideoConfig.Format : ComboFrequency.Text = VideoConfig.Frequency : ComboChannel.Text = VideoConfig.Channels : ComboABitrate.Text = VideoConfig.BitRate.ToString
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The mode is compared in upper case. A mode outside the three applies no defaults, but
        ' the values are still re-selected and the player refreshed.
        If VideoConfig.CurrentMode.ToUpper = "AAC" Then VideoConfig.UseAacDefaults()
        If VideoConfig.CurrentMode.ToUpper = "MP3" Then VideoConfig.UseMp3Defaults()
        If VideoConfig.CurrentMode.ToUpper = "FLV" Then VideoConfig.UseFlvDefaults()
        SelectCurrentValues() : VideoConfig.Player.refreshAll()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        StorageHelper.GetIniValue(VideoConfig.CurrentMode & ".", "BitRate", ComboACodec.Text)
        StorageHelper.GetIniValue(VideoConfig.CurrentMode & ".", "Frequence", ComboFrequency.Text)
        StorageHelper.GetIniValue(VideoConfig.CurrentMode & ".", "Codec", ComboChannel.Text)
        ' Str turns the text into a number string with a leading space for positives, which Trim
        ' removes: "128" becomes " 128", then "128". Non-numeric text makes Str throw.
        StorageHelper.GetIniValue(VideoConfig.CurrentMode & ".", "Channel", Trim(Str(ComboABitrate.Text)))
        If CheckBox1.Checked = True Then
            ' Checking the box forces FLV mode and sets the player's format combo to match.
            VideoConfig.CurrentMode = "FLV" : VideoConfig.Player._formatCombo.Text = "FLV" : StorageHelper.GetIniValue("Setting", "Codec", "Proxy")
        Else
            StorageHelper.GetIniValue("Setting", "Codec", "Automatique")
        End If
        VideoConfig.RegexPattern = TextBox1.Text : VideoConfig.ConnectionPort = TextBox2.Text : StorageHelper.GetIniValue("Setting", "Port", TextBox2.Text) : StorageHelper.GetIniValue("Setting", "Regex", TextBox1.Text) : VideoConfig.Player.refreshAll() : VideoConfig.Player._formatCombo.Refresh() : Me.Close()
    End Sub
End Class

Imports DevExpress.XtraBars.Ribbon

Public Class settings

    ''' <summary>
    ''' Closing here writes nothing, so any edits made in the dialog are dropped.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RibbonControl1.ApplicationCaption = LabelTexts.ConfigValue133 : TabControl1.TabPages(0).Text = LabelTexts.ConfigValue134 : Label6.Text = LabelTexts.ConfigValue140 : Label7.Text = LabelTexts.ConfigValue141 : Label8.Text = LabelTexts.ConfigValue142 : Label9.Text = LabelTexts.ConfigValue143 : Button2.Text = LabelTexts.ConfigValue144 : Button3.Text = LabelTexts.ConfigValue145 : Button1.Text = LabelTexts.ConfigValue146 : TabControl1.TabPages(1).Text = LabelTexts.ConfigValue147 : CheckBox1.Text = LabelTexts.ConfigValue148 : Label12.Text = LabelTexts.ConfigValue149
        ' Clearing first means a repeated Load refills the lists instead of appending duplicates.
        ComboFrequency.Items.Clear() : ComboChannel.Items.Clear() : ComboABitrate.Items.Clear()
        ' Indexes run from 1 to Count, so these lists are read as 1-based.
        For i As Integer = 1 To AppContext.ModeNames.Count : ComboFrequency.Items.Add(AppContext.ModeNames(i)) : Next
        For i As Integer = 1 To AppContext.Extensions.Count : ComboChannel.Items.Add(AppContext.Extensions(i)) : Next
        For i As Integer = 1 To AppContext.Codecs.Count : ComboABitrate.Items.Add(AppContext.Codecs(i)) : Next
        TabControl1.SelectedTab = TabPage1 : ComboACodec.Items.Clear() : CheckBox1.Checked = False
        ' Only AAC, MP3 and FLV add a codec entry; any other mode leaves ComboACodec empty, so the
        ' later Text assignment selects nothing.
        Select Case AppContext.CurrentMode.ToUpper
            Case "AAC" : ComboACodec.Items.Add("AAC")
            Case "MP3" : ComboACodec.Items.Add("MP3")
            Case "FLV" : ComboACodec.Items.Add("FLV")
        End Select
        ' constantComboBox must run after the lists are filled, because a DropDownList combo only
        ' takes a Text that matches an item.
        TextBox1.Text = AppContext.UserAgent : TextBox2.Text = AppContext.Referer : constantComboBox()
    End Sub

    Private Sub constantComboBox()
        ComboACodec.Text = AppContext.Format : ComboFrequency.Text = AppContext.Container : ComboChannel.Text = AppContext.Quality : ComboABitrate.Text = AppContext.BitRate.ToString
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If AppContext.CurrentMode.ToUpper = "AAC" Then AppContext.UseLowQuality()
        If AppContext.CurrentMode.ToUpper = "MP3" Then AppContext.UseMediumQuality()
        If AppContext.CurrentMode.ToUpper = "FLV" Then AppContext.UseHighQuality()
        constantComboBox() : AppContext.Player.refreshAll()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' These writes use the mode as it was on entry; the proxy branch below switches it to FLV
        ' afterwards.
        IniFile.GetIniValue(AppContext.CurrentMode & ".", "BitRate", ComboACodec.Text)
        IniFile.GetIniValue(AppContext.CurrentMode & ".", "Frequence", ComboFrequency.Text)
        IniFile.GetIniValue(AppContext.CurrentMode & ".", "Codec", ComboChannel.Text)
        IniFile.GetIniValue(AppContext.CurrentMode & ".", "Channel", Trim(Str(ComboABitrate.Text)))
        If CheckBox1.Checked = True Then
            AppContext.CurrentMode = "FLV" : AppContext.Player.ButtonNext.Text = "FLV" : IniFile.GetIniValue("Setting", "Codec", "Proxy")
        Else
            IniFile.GetIniValue("Setting", "Codec", "Automatique")
        End If
        AppContext.UserAgent = TextBox1.Text : AppContext.Referer = TextBox2.Text : IniFile.GetIniValue("Setting", "Port", TextBox2.Text) : IniFile.GetIniValue("Setting", "Regex", TextBox1.Text) : AppContext.Player.refreshAll() : AppContext.Player.ButtonNext.Refresh() : Me.Close()
    End Sub
End Class

''' <summary>
''' Settings dialog that fills its controls from Utilities and the INI store, labels them with
''' IniSettings text, and writes changes back. The list and check-box handlers save each change at
''' once through StorageHelper.GetIniValue under the VERSION section. The proxy fields are applied
''' only when OK is clicked, which copies them into Utilities and into both VideoConfig.Player
''' downloaders.
''' </summary>
Public Class PAram

    Private _isLoading As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PAram_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        _isLoading = True

        ' When Utilities is initialized, the retry list gets the choices 3 through 20 and Label5
        ' is hidden; otherwise the list is not filled here and Label5 stays visible.
        If (Utilities.IsInitialized = True) Then
            Me.maxdownload.Items.AddRange(New Object() {"3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", _
                                                "15", "16", "17", "18", "19", "20"})
            Label5.Visible = False
        End If


        maxdownload.Text = CType(Utilities.RetryCount, String)
        maxconvert.Text = CStr(Utilities.MaxConversions)

        ' A missing or empty CHECKPSYCHO value is first seeded with "false", so the read below
        ' compares against a stored value.
        If StorageHelper.ReadIniString("VERSION", "CHECKPSYCHO", String.Empty) = String.Empty Then
            StorageHelper.GetIniValue("VERSION", "CHECKPSYCHO", "false")
        End If

        ' Only the exact lowercase string "true" checks the box, and any other stored text leaves
        ' it unchecked. Changing Checked here raises cbInformation_CheckedChanged, which writes
        ' the same value back.
        If StorageHelper.ReadIniString("VERSION", "CHECKPSYCHO", String.Empty) = "true" Then
            cbInformation.Checked = True
        Else
            cbInformation.Checked = False
        End If


        If Utilities.UseProxy = True Then
            CheckProxy.Checked = True
        Else
            CheckProxy.Checked = False
        End If

        proxyName.Text = Utilities.ProxyAddress
        proxyUser.Text = Utilities.ProxyCredentials
        ' Assigning Checked raises enableAnimations_CheckedChanged when the value changes, which
        ' also stores EXTRACTAUDIO.
        enableAnimations.Checked = Utilities.AnimationsEnabled

        ' translation
        cbInformation.Text = IniSettings.ConfigValue118
        Label1.Text = StringDecryptor.LookupString(326093057) & IniSettings.ConfigValue116
        Label5.Text = IniSettings.ConfigValue119
        CheckProxy.Text = IniSettings.ConfigValue120
        GroupBox3.Text = IniSettings.ConfigValue121
        GroupBox1.Text = IniSettings.ConfigValue122
        Label2.Text = StringDecryptor.LookupString(326093057) & IniSettings.ConfigValue123
        enableAnimations.Text = IniSettings.ConfigValue124

        _isLoading = False
    End Sub

    Private Sub OK_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click


        Utilities.UseProxy = CheckProxy.Checked
        Utilities.ProxyAddress = proxyName.Text

        Utilities.ProxyCredentials = proxyUser.Text

        ' The downloaders take the proxy flag as an integer, 1 for on and 0 for off.
        If CheckProxy.Checked = True Then
            VideoConfig.Player.DOWNLOADER.isUsingProxy = 1
            VideoConfig.Player.DOWNLOADER2.isUsingProxy = 1
        Else
            VideoConfig.Player.DOWNLOADER.isUsingProxy = 0
            VideoConfig.Player.DOWNLOADER2.isUsingProxy = 0
        End If

        Dim proxyAddress As String = Utilities.ProxyAddress
        ' A Nothing address becomes an empty string for DOWNLOADER, while DOWNLOADER2 below is
        ' assigned ProxyAddress as it is.
        If proxyAddress IsNot Nothing Then
            VideoConfig.Player.DOWNLOADER.proxyName = proxyAddress
        Else
            VideoConfig.Player.DOWNLOADER.proxyName = ""
        End If


        VideoConfig.Player.DOWNLOADER.proxyUser = Utilities.ProxyCredentials
        VideoConfig.Player.DOWNLOADER2.proxyName = Utilities.ProxyAddress
        VideoConfig.Player.DOWNLOADER2.proxyUser = Utilities.ProxyCredentials

        Me.Close()
    End Sub

    Private Sub maxconvert_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles maxconvert.SelectedIndexChanged
        ' Val reads the leading number of the text, so "4" gives 4 and non-numeric or empty text
        ' gives 0, which is then stored and saved as "0".
        Utilities.MaxConversions = CInt(Val(maxconvert.Text))
        StorageHelper.GetIniValue("VERSION", "MAXCONVERT", Utilities.MaxConversions.ToString.Trim)
    End Sub

    Private Sub cbInformation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInformation.CheckedChanged
        If cbInformation.Checked Then
            StorageHelper.GetIniValue("VERSION", "CHECKPSYCHO", "true")
        Else
            StorageHelper.GetIniValue("VERSION", "CHECKPSYCHO", "false")
        End If
    End Sub

    Private Sub maxdownload_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles maxdownload.SelectedIndexChanged
        Utilities.RetryCount = CInt(Val(maxdownload.Text))


        ' The retry count is saved as trimmed text, so choosing "15" stores "15" under
        ' MAXDOWNLOAD.
        StorageHelper.GetIniValue("VERSION", "MAXDOWNLOAD", Utilities.RetryCount.ToString.Trim)
    End Sub


    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub
    Private Sub proxyName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles proxyName.TextChanged

    End Sub

    Private Sub enableAnimations_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enableAnimations.CheckedChanged
        ' The animation setting is stored under the EXTRACTAUDIO key as "1" when checked and "0"
        ' when not.
        Utilities.AnimationsEnabled = enableAnimations.Checked
        If (Utilities.AnimationsEnabled = True) Then
            StorageHelper.GetIniValue("VERSION", "EXTRACTAUDIO", "1")
        Else
            StorageHelper.GetIniValue("VERSION", "EXTRACTAUDIO", "0")
        End If
    End Sub
End Class

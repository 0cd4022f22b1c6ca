''' <summary>
''' An About dialog that fills its caption and labels from IniSettings when it loads, then shows one
''' of two layouts depending on Utilities.IsInitialized. One layout shows registration details read
''' from the INI "Registration" section. The other shows a promotional panel whose image depends on
''' the stored isFull value. Load also caches isFull in isFullSetting, and gotoFullBuyProgram reads
''' that cache, so the dialog must have loaded before any of the many label, panel and picture
''' clicks routed to it. Link labels pass their targets to StorageHelper.RunShellCommand.
''' </summary>
Public Class About


    ''' <summary>
    ''' Holds the "Registration"/"isFull" INI value read at the end of About_Load;
    ''' gotoFullBuyProgram compares it instead of rereading the INI file on each click.
    ''' </summary>
    Private isFullSetting As String = String.Empty
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub ContactUs1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' Any exception from launching the target is caught and ignored, so a failed launch
            ' leaves the dialog unchanged.
            StorageHelper.RunShellCommand("info@sampleapps.example", String.Empty, String.Empty)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ContactUs2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The target is assembled from lookup strings, the label's current text,
        ' IniSettings.ConfigValue093 and Application.ProductName. This call has no Try, so a
        ' launch error reaches the event handler's caller.
        StorageHelper.RunShellCommand(StringDecryptor.LookupString(326094728) & LinkLabel2.Text & StringDecryptor.LookupString(326094727) & IniSettings.ConfigValue093 & StringDecryptor.LookupString(326102360) & Application.ProductName, "", "")
    End Sub
    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All caption and label texts come from IniSettings, so changing the wording needs no
        ' change here.
        Me.Text = IniSettings.ConfigValue090
        Label3.Text = IniSettings.ConfigValue094
        Label5.Text = IniSettings.ConfigValue095
        PremiumVersionLabel.Text = IniSettings.ConfigValue096
        Label11.Text = IniSettings.ConfigValue097
        Label1.Text = IniSettings.ConfigValue098
        Label8.Text = IniSettings.ConfigValue100
        Label10.Text = IniSettings.ConfigValue101
        ' Labels and the registration box are shown, and the promo panel hidden, only on this
        ' branch; the else branch does the reverse.
        If Utilities.IsInitialized Then
            RegistrationBox.Text = "Version :"
            Label9.Text = "Youtube to Mp3"
            Label3.Visible = True
            Label5.Visible = True
            lblEmail.Visible = True
            LicenseLabel.Visible = True
            ' Both values come straight from the INI "Registration" section, so what these labels
            ' show follows whatever is stored under downloadUrl and isTrial.
            lblEmail.Text = StorageHelper.ReadIniString("Registration", "downloadUrl", "")
            LicenseLabel.Text = StorageHelper.ReadIniString("Registration", "isTrial", "")

            RegistrationBox.Visible = True
            PanelPromo.Visible = False
        Else
            PanelPromo.Visible = True
            RegistrationBox.Visible = True
            RegistrationBox.Text = "Youtube to Mp3 is available in a light and premium version. Download the premium version"
            PictureBox1.Visible = True
            Dim isFull As String = StorageHelper.ReadIniString("Registration", "isFull", "")
            ' Picks the promo image by comparing isFull with a looked-up string;
            ' gotoFullBuyProgram makes the same comparison on the cached copy to pick its target.
            If isFull = StringDecryptor.LookupString(326104414) Then
                PictureBox1.Image = CType(ImageResources.premiumProgram_upgrade, System.Drawing.Image)
            Else
                PictureBox1.Image = CType(ImageResources.premiumProgram_light, System.Drawing.Image)
            End If
        End If
        ' Read on both branches, so the cache is set whichever layout was shown.
        isFullSetting = StorageHelper.ReadIniString("Registration", "isFull", "")
    End Sub

    Private Sub About_Paint(sender As System.Object, e As PaintEventArgs) Handles MyBase.Paint
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Setting DialogResult lets a caller using ShowDialog receive OK; Close also ends the form
        ' when it is shown modelessly.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Website_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Try
            StorageHelper.RunShellCommand("www.sampleapps.example", String.Empty, String.Empty)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        Try
            ' The label's own text is the launch target, so editing the label text changes where
            ' the click goes.
            StorageHelper.RunShellCommand(LinkLabel5.Text, String.Empty, String.Empty)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            StorageHelper.RunShellCommand(StringDecryptor.LookupString(326094831), String.Empty, String.Empty)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        gotoFullBuyProgram()
    End Sub

    ''' <summary>
    ''' Both branches close the dialog after starting the page.
    ''' </summary>
    Private Sub gotoFullBuyProgram()
        ' Relies on isFullSetting having been set by About_Load.
        If isFullSetting = StringDecryptor.LookupString(326104414) Then
            StorageHelper.RunShellCommand(StringDecryptor.LookupString(326104397), String.Empty, String.Empty)
            Me.Close()
        Else
            StorageHelper.RunShellCommand(StringDecryptor.LookupString(326103734), String.Empty, String.Empty)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' This handler and the ones below all share gotoFullBuyProgram, so any change to the purchase
    ''' target applies to every clickable promo element.
    ''' </summary>
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        gotoFullBuyProgram()
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        gotoFullBuyProgram()
    End Sub

    Private Sub PremiumVersionLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PremiumVersionLabel.Click
        gotoFullBuyProgram()
    End Sub

    Private Sub PanelPromo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelPromo.Click
        gotoFullBuyProgram()
    End Sub


    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        gotoFullBuyProgram()
    End Sub

    Private Sub PromoText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gotoFullBuyProgram()
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        gotoFullBuyProgram()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub
End Class

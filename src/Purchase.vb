Imports System.IO
Public Class Purchase

    ''' <summary>
    ''' Empty until Purchase_Load fills it from the ACCOUNT entry; every link and buy handler
    ''' compares it with the same looked-up string to pick one of two pages, so before loading the
    ''' Else branches apply.
    ''' </summary>
    Private accountType As String = String.Empty

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Events"

    ''' <summary>
    ''' Opens one of two support pages chosen by accountType; any exception while launching is
    ''' caught and ignored, so a failed launch leaves the form as it was.
    ''' </summary>
    Private Sub lnk_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Try
            If accountType = StringDecryptor.LookupString(326104414) Then
                StorageHelper.RunShellCommand("http://www.vendor.example/website/support", String.Empty, String.Empty)
            Else
                StorageHelper.RunShellCommand("http://www.vendor.example/ytc/support.htm", String.Empty, String.Empty)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btncancel_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the form's texts from IniSettings, then reads the account type, which chooses the pair
    ''' of images here and the URLs later.
    ''' </summary>
    Private Sub Purchase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RibbonControl1.ApplicationCaption = IniSettings.ConfigValue160

        ' Joins four texts with single spaces; an empty part still adds its spaces, so "A", "",
        ' "B", "C" gives "A  B C".
        lblUnlock.Text = IniSettings.ConfigValue161 + " " + _
                                            Utilities.StatusMessage + " " + _
                                            IniSettings.ConfigValue170 + " " + _
                                            IniSettings.ConfigValue171

        lblKey.Text = IniSettings.ConfigValue163
        btnRegister.Text = IniSettings.ConfigValue164
        BtnBuy.Text = IniSettings.ConfigValue166
        lblEmail.Text = IniSettings.ConfigValue167
        ' The value read here is kept in accountType for the click handlers, so it must be read
        ' before any of them runs.
        accountType = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104927), "ACCOUNT", String.Empty)
        If accountType = StringDecryptor.LookupString(326104414) Then
            PictureBox2.Image = CType(ImageResources.PayPalLogo, System.Drawing.Image)
            PictureBox3.Image = CType(ImageResources.YtcApplication, System.Drawing.Image)
        Else
            PictureBox2.Image = CType(ImageResources.PayPalLogoOff, System.Drawing.Image)
            PictureBox3.Image = CType(ImageResources.PictureBox3ImageBuy, System.Drawing.Image)
        End If
    End Sub

    ''' <summary>
    ''' Both inputs are trimmed before the check and before being stored, so stray spaces pasted
    ''' with a key do not make it fail.
    ''' </summary>
    Private Sub BtnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        Dim email As String = txtEmail.Text.Trim
        Dim key As String = txtKey.Text.Trim
        If RegisterKey(email, key) Then
            ' Runs only after the server accepted the key, passing the email and then the key to
            ' StorageHelper.GetIniValue under looked-up names.
            StorageHelper.GetIniValue(StringDecryptor.LookupString(326094775), StringDecryptor.LookupString(326094808), email)
            StorageHelper.GetIniValue(StringDecryptor.LookupString(326094775), StringDecryptor.LookupString(326094804), key)
            ' After success the main form hides its register item and returns to its first panel,
            ' and this form disables its inputs and buy controls so the same key is not sent
            ' again; on failure everything stays editable for a retry.
            btnRegister.Visible = False
            Utilities.IsInitialized = True
            My.Forms.MainForm.RibbonControl.ApplicationCaption = StringDecryptor.LookupString(326091854)
            My.Forms.MainForm.RegisterNavBarItem.Visible = False
            My.Forms.MainForm.showFirstPanel()
            txtEmail.Enabled = False
            txtKey.Enabled = False
            BtnBuy.Enabled = False
            PictureBox2.Enabled = False
            PictureBox3.Enabled = False
            MessageBox.Show(IniSettings.ConfigValue168, "YouTube To Mp3 Converter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show(IniSettings.ConfigValue169, "YouTube To Mp3 Converter", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Sends the email and key to the registration server and returns True only when the first line
    ''' of the reply is exactly "Status=SUCCESS"; any other first line, or any error, returns False.
    ''' </summary>
    Private Function RegisterKey(ByVal email As String, ByVal key As String) As Boolean
        Dim bResult As Boolean = False
        Dim myHttpWebRequest As System.Net.WebRequest
        Dim myHttpWebResponse As System.Net.WebResponse
        Dim sURL As String
        Dim myreader As StreamReader
        Dim result As String

        sURL = "http://register.vendor.example/RegisterEx.asp?email=" & Uri.EscapeDataString(email) & "&key=" & Uri.EscapeDataString(key)

        ' A server that cannot be reached or answers with an error refuses the key.
        Try
            myHttpWebRequest = Net.HttpWebRequest.Create(sURL)
            myHttpWebResponse = myHttpWebRequest.GetResponse()
            myreader = New StreamReader(myHttpWebResponse.GetResponseStream())
            ' Only the first line of the response is compared; anything after it is ignored.
            result = myreader.ReadLine()
            myreader.Close()
            If result = "Status=SUCCESS" Then
                bResult = True
            End If
        Catch ex As Exception
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' PictureBox3_Click and BtnBuy_Click repeat this same choice of purchase page, so a changed
    ''' URL has to be changed in all three handlers.
    ''' </summary>
    Private Sub pic2Buy_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        If accountType = StringDecryptor.LookupString(326104414) Then
            StorageHelper.RunShellCommand("http://store.payPal.com/section/Buy-YouTube-to-Mp3-Converter-live/guid/YOUR_STORE_GUID/", String.Empty, String.Empty)
        Else
            StorageHelper.RunShellCommand("http://www.vendor.example/website/ytc-buy.asp", String.Empty, String.Empty)
        End If
        ' No Try surrounds the launch here, so if RunShellCommand throws, the exception leaves
        ' this handler before Close runs.
        Me.Close()
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        If accountType = StringDecryptor.LookupString(326104414) Then
            StorageHelper.RunShellCommand("http://store.payPal.com/section/Buy-YouTube-to-Mp3-Converter-live/guid/YOUR_STORE_GUID/", String.Empty, String.Empty)
        Else
            StorageHelper.RunShellCommand("http://www.vendor.example/website/ytc-buy.asp", String.Empty, String.Empty)
        End If
        Me.Close()
    End Sub

    Private Sub BtnBuy_Click(sender As Object, e As EventArgs) Handles BtnBuy.Click
        If accountType = StringDecryptor.LookupString(326104414) Then
            StorageHelper.RunShellCommand("http://store.payPal.com/section/Buy-YouTube-to-Mp3-Converter-live/guid/YOUR_STORE_GUID/", String.Empty, String.Empty)
        Else
            StorageHelper.RunShellCommand("http://www.vendor.example/website/ytc-buy.asp", String.Empty, String.Empty)
        End If
        Me.Close()
    End Sub
#End Region

End Class

' Shows the unlock banner: RefreshStatus runs from the constructor, reads the OS setting into os,
' picks the picture for it and builds the label from configured strings around
' Utilities.StatusMessage. The os value read there later chooses which page a click on the picture
' opens, so RefreshStatus must have run before that click.
Partial Public NotInheritable Class UnlockBanner
    Dim os As String
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.RefreshStatus()

    End Sub
    Public Sub RefreshStatus()

        ' Any value other than "WIN", the empty default included, takes the second branch here and
        ' in PictureBox3_Click.
        os = StorageHelper.ReadIniString("OS", "OSKey", String.Empty)
        If os = "WIN" Then
            Me.PictureBox3.Image = ImageResources._64
        Else
            Me.PictureBox3.Image = ImageResources._32
        End If
        ' While StatusMessage is empty, MainForm.getParameters is called before the label text
        ' below reads it.
        If Utilities.StatusMessage = String.Empty Then
            My.Forms.MainForm.getParameters()
        End If

        lblUnlock.Text = IniSettings.ConfigValue161 & " " & Utilities.StatusMessage & " " & IniSettings.ConfigValue170 & " " & IniSettings.ConfigValue171

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            If os = "WIN" Then
                StorageHelper.RunShellCommand("http://www.converter.example/index.php?p=buy&lang=it", String.Empty, String.Empty)
            Else
                StorageHelper.RunShellCommand("http://www.converter.example/index.php?p=buy&lang=it", String.Empty, String.Empty)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        If os = "WIN" Then
            StorageHelper.RunShellCommand("http://www.unlock.example/unlockWin.php", String.Empty, String.Empty)
        Else
            StorageHelper.RunShellCommand("http://www.unlock.example/unlockMac.php", String.Empty, String.Empty)
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub TableLayoutPanel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel2.Paint

    End Sub
End Class

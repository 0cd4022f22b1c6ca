<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PAram
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PAram))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.maxconvert = New System.Windows.Forms.ComboBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.cbInformation = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckProxy = New System.Windows.Forms.CheckBox()
        Me.proxyUser = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.proxyName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.enableAnimations = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.maxdownload = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.statusBarNbVideo = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.statusBarPage = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(6, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Max converting jobs (CPU) :"
        '
        'maxconvert
        '
        Me.maxconvert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.maxconvert.FormattingEnabled = True
        Me.maxconvert.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.maxconvert.Location = New System.Drawing.Point(189, 48)
        Me.maxconvert.Name = "maxconvert"
        Me.maxconvert.Size = New System.Drawing.Size(173, 21)
        Me.maxconvert.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Image = ImageResources.okbtn
        Me.OK_Button.Location = New System.Drawing.Point(76, 320)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(241, 35)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.UseMnemonic = False
        '
        'cbInformation
        '
        Me.cbInformation.Location = New System.Drawing.Point(14, 19)
        Me.cbInformation.Name = "cbInformation"
        Me.cbInformation.Size = New System.Drawing.Size(348, 34)
        Me.cbInformation.TabIndex = 6
        Me.cbInformation.Text = "Extract audio (mp3) after download (if not checked only video is downloaded without" & _
            " audio stream)"
        Me.cbInformation.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckProxy)
        Me.GroupBox1.Controls.Add(Me.proxyUser)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.proxyName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 206)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(370, 92)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Proxy settings"
        '
        'CheckProxy
        '
        Me.CheckProxy.AutoSize = True
        Me.CheckProxy.Location = New System.Drawing.Point(63, 71)
        Me.CheckProxy.Name = "CheckProxy"
        Me.CheckProxy.Size = New System.Drawing.Size(75, 17)
        Me.CheckProxy.TabIndex = 14
        Me.CheckProxy.Text = "Enabled ?"
        Me.CheckProxy.UseVisualStyleBackColor = True
        '
        'proxyUser
        '
        Me.proxyUser.AcceptsReturn = True
        Me.proxyUser.BackColor = System.Drawing.SystemColors.Window
        Me.proxyUser.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.proxyUser.ForeColor = System.Drawing.SystemColors.WindowText
        Me.proxyUser.Location = New System.Drawing.Point(63, 45)
        Me.proxyUser.MaxLength = 0
        Me.proxyUser.Name = "proxyUser"
        Me.proxyUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.proxyUser.Size = New System.Drawing.Size(299, 21)
        Me.proxyUser.TabIndex = 13
        Me.proxyUser.Text = "system@intra.example"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(11, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(73, 17)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Username :"
        '
        'proxyName
        '
        Me.proxyName.BackColor = System.Drawing.SystemColors.Window
        Me.proxyName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.proxyName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.proxyName.Location = New System.Drawing.Point(63, 19)
        Me.proxyName.MaxLength = 0
        Me.proxyName.Name = "proxyName"
        Me.proxyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.proxyName.Size = New System.Drawing.Size(299, 21)
        Me.proxyName.TabIndex = 11
        Me.proxyName.Text = "serveur.example:8080"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Proxy :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbInformation)
        Me.GroupBox2.Location = New System.Drawing.Point(487, 144)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(370, 64)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Downloader Options"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.enableAnimations)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.maxdownload)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.maxconvert)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 55)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(370, 153)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Recommended settings based on your hardware configuration and connection"
        '
        'enableAnimations
        '
        Me.enableAnimations.AutoSize = True
        Me.enableAnimations.Location = New System.Drawing.Point(9, 78)
        Me.enableAnimations.Name = "CheckExtractAudio"
        Me.enableAnimations.Size = New System.Drawing.Size(154, 17)
        Me.enableAnimations.TabIndex = 7
        Me.enableAnimations.Text = "Extract audio after download"
        Me.enableAnimations.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Image = ImageResources.lightnin16
        Me.PictureBox1.InitialImage = ImageResources.lightnin16
        Me.PictureBox1.Location = New System.Drawing.Point(11, 95)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(44, 48)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(56, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(305, 39)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Downloading video is very fast, the bottleneck is whether your computer is able t" & _
            "o convert very quickly to mp3"
        '
        'maxdownload
        '
        Me.maxdownload.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.maxdownload.FormattingEnabled = True
        Me.maxdownload.Items.AddRange(New Object() {"1", "2"})
        Me.maxdownload.Location = New System.Drawing.Point(189, 21)
        Me.maxdownload.Name = "maxdownload"
        Me.maxdownload.Size = New System.Drawing.Size(173, 21)
        Me.maxdownload.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Image = ImageResources.upload_icon_diag
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Max parallel download :"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationCaption = "Settings"
        Me.RibbonControl1.AutoSizeItems = True
        Me.RibbonControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RibbonControl1.ColorScheme = DevExpress.XtraBars.Ribbon.RibbonControlColorScheme.Blue
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.ExpandCollapseItem.Name = ""
        Me.RibbonControl1.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.statusBarNbVideo, Me.BarButtonItem3, Me.statusBarPage, Me.BarButtonItem10})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 26
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowCategoryInCaption = False
        Me.RibbonControl1.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(397, 52)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Above
        '
        'statusBarNbVideo
        '
        Me.statusBarNbVideo.Caption = "Parameters"
        Me.statusBarNbVideo.Id = 21
        Me.statusBarNbVideo.Name = "statusBarNbVideo"
        Me.statusBarNbVideo.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem3.Caption = "Settings"
        Me.BarButtonItem3.Id = 22
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'statusBarPage
        '
        Me.statusBarPage.Caption = "Parameters"
        Me.statusBarPage.Id = 23
        Me.statusBarPage.Name = "statusBarPage"
        Me.statusBarPage.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "BarButtonItem10"
        Me.BarButtonItem10.Glyph = ImageResources.heart
        Me.BarButtonItem10.Id = 25
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'PAram
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[False]
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 382)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PAram"
        Me.Ribbon = Me.RibbonControl1
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents maxconvert As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents cbInformation As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckProxy As System.Windows.Forms.CheckBox
    Public WithEvents proxyUser As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents proxyName As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents maxdownload As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents statusBarNbVideo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents statusBarPage As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents enableAnimations As System.Windows.Forms.CheckBox
End Class

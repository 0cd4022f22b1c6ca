<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class settings
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(settings))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ComboABitrate = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboChannel = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ComboFrequency = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboACodec = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.statusBarNbVideo = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.statusBarPage = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(255, 234)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(78, 25)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 234)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(77, 25)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "Réinitialiser"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(157, 234)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(92, 25)
        Me.Button3.TabIndex = 24
        Me.Button3.Text = "Valeurs par défaut"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 55)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(321, 170)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ComboABitrate)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.ComboChannel)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.ComboFrequency)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.ComboACodec)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(313, 144)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Audio"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ComboABitrate
        '
        Me.ComboABitrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboABitrate.FormattingEnabled = True
        Me.ComboABitrate.Location = New System.Drawing.Point(90, 96)
        Me.ComboABitrate.Name = "ComboABitrate"
        Me.ComboABitrate.Size = New System.Drawing.Size(170, 21)
        Me.ComboABitrate.TabIndex = 45
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "Canaux :"
        '
        'ComboChannel
        '
        Me.ComboChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboChannel.FormattingEnabled = True
        Me.ComboChannel.Location = New System.Drawing.Point(90, 69)
        Me.ComboChannel.Name = "ComboChannel"
        Me.ComboChannel.Size = New System.Drawing.Size(170, 21)
        Me.ComboChannel.TabIndex = 38
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 18)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Fréquence :"
        '
        'ComboFrequency
        '
        Me.ComboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFrequency.FormattingEnabled = True
        Me.ComboFrequency.Location = New System.Drawing.Point(90, 42)
        Me.ComboFrequency.Name = "ComboFrequency"
        Me.ComboFrequency.Size = New System.Drawing.Size(170, 21)
        Me.ComboFrequency.TabIndex = 36
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 18)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Codec :"
        '
        'ComboACodec
        '
        Me.ComboACodec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboACodec.FormattingEnabled = True
        Me.ComboACodec.Location = New System.Drawing.Point(90, 15)
        Me.ComboACodec.Name = "ComboACodec"
        Me.ComboACodec.Size = New System.Drawing.Size(170, 21)
        Me.ComboACodec.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Bitrate :"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(313, 231)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Général"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(261, 12)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(40, 21)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = "12300"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(154, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 17)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Port de connexion :"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(13, 39)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(289, 247)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "#c0-0#YouTube to Mp3#fin#"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(12, 14)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(136, 19)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Text = "Utiliser un proxy"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationCaption = "Options"
        Me.RibbonControl1.AutoSizeItems = True
        Me.RibbonControl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RibbonControl1.ColorScheme = DevExpress.XtraBars.Ribbon.RibbonControlColorScheme.Yellow
        '
        '
        '
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.ExpandCollapseItem.Name = ""
        Me.RibbonControl1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.RibbonControl1.Size = New System.Drawing.Size(342, 49)
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Above
        '
        'statusBarNbVideo
        '
        Me.statusBarNbVideo.Caption = "Informations"
        Me.statusBarNbVideo.Id = 21
        Me.statusBarNbVideo.Name = "statusBarNbVideo"
        Me.statusBarNbVideo.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem3.Caption = "Précédent"
        Me.BarButtonItem3.Id = 22
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'statusBarPage
        '
        Me.statusBarPage.Caption = "tous les sites"
        Me.statusBarPage.Id = 23
        Me.statusBarPage.Name = "statusBarPage"
        Me.statusBarPage.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "BarButtonItem10"
        Me.BarButtonItem10.Glyph = ImageResources._09_Simple_Black_Basic_Pack()
        Me.BarButtonItem10.Id = 25
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'settings
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[False]
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 275)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "settings"
        Me.Ribbon = Me.RibbonControl1
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboChannel As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ComboFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboACodec As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboABitrate As System.Windows.Forms.ComboBox
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents statusBarNbVideo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents statusBarPage As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
End Class

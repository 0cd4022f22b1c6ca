<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualURL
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
    'Elle peut être modifiée en utilisant le Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManualURL))
        Me.UrlTextBox = New System.Windows.Forms.TextBox()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.SkipButton = New System.Windows.Forms.Button()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me.OpenButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.MainRibbon = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.StatusCountItem = New DevExpress.XtraBars.BarStaticItem()
        Me.FirstRibbonButton = New DevExpress.XtraBars.BarButtonItem()
        Me.StatusPageItem = New DevExpress.XtraBars.BarStaticItem()
        Me.SecondRibbonButton = New DevExpress.XtraBars.BarButtonItem()
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.HeaderLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ButtonLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainLayoutPanel.SuspendLayout()
        Me.HeaderLayoutPanel.SuspendLayout()
        Me.ButtonLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'UrlTextBox
        '
        Me.UrlTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UrlTextBox.Location = New System.Drawing.Point(0, 52)
        Me.UrlTextBox.Margin = New System.Windows.Forms.Padding(0)
        Me.UrlTextBox.Multiline = True
        Me.UrlTextBox.Name = "UrlTextBox"
        Me.UrlTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.UrlTextBox.Size = New System.Drawing.Size(546, 228)
        Me.UrlTextBox.TabIndex = 0
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.BackgroundImage = CType(ImageResources.logo2, System.Drawing.Image)
        Me.LogoPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LogoPictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LogoPictureBox.Location = New System.Drawing.Point(3, 3)
        Me.LogoPictureBox.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(47, 49)
        Me.LogoPictureBox.TabIndex = 5
        Me.LogoPictureBox.TabStop = False
        '
        'SkipButton
        '
        Me.SkipButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SkipButton.Image = CType(ImageResources._20_Save_Form_ws, System.Drawing.Image)
        Me.SkipButton.Location = New System.Drawing.Point(308, 7)
        Me.SkipButton.Name = "SkipButton"
        Me.SkipButton.Size = New System.Drawing.Size(115, 26)
        Me.SkipButton.TabIndex = 6
        Me.SkipButton.Text = "Save working list"
        Me.SkipButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SkipButton.UseVisualStyleBackColor = True
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ConfirmButton.Image = CType(ImageResources.Cancel_ws, System.Drawing.Image)
        Me.ConfirmButton.Location = New System.Drawing.Point(433, 7)
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ConfirmButton.Size = New System.Drawing.Size(110, 26)
        Me.ConfirmButton.TabIndex = 7
        Me.ConfirmButton.Text = "Cancel"
        Me.ConfirmButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ConfirmButton.UseVisualStyleBackColor = True
        '
        'OpenButton
        '
        Me.OpenButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OpenButton.Image = CType(ImageResources._20_Open_Form_ws, System.Drawing.Image)
        Me.OpenButton.Location = New System.Drawing.Point(3, 7)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(135, 26)
        Me.OpenButton.TabIndex = 9
        Me.OpenButton.Text = "Open in a Textfile"
        Me.OpenButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OpenButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SaveButton.Image = CType(ImageResources.export_form, System.Drawing.Image)
        Me.SaveButton.Location = New System.Drawing.Point(144, 7)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(139, 26)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "Export to Textfile"
        Me.SaveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "working list"
        '
        'MainRibbon
        '
        Me.MainRibbon.ApplicationCaption = "Manual adding Parameters"
        Me.MainRibbon.AutoSizeItems = True
        Me.MainRibbon.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MainRibbon.ColorScheme = DevExpress.XtraBars.Ribbon.RibbonControlColorScheme.Yellow
        Me.MainRibbon.ExpandCollapseItem.Id = 0
        Me.MainRibbon.ExpandCollapseItem.Name = ""
        Me.MainRibbon.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainRibbon.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.MainRibbon.ExpandCollapseItem, Me.StatusCountItem, Me.FirstRibbonButton, Me.StatusPageItem, Me.SecondRibbonButton})
        Me.MainRibbon.Location = New System.Drawing.Point(0, 0)
        Me.MainRibbon.MaxItemId = 26
        Me.MainRibbon.Name = "MainRibbon"
        Me.MainRibbon.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
        Me.MainRibbon.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.MainRibbon.ShowCategoryInCaption = False
        Me.MainRibbon.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.MainRibbon.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.ShowOnMultiplePages
        Me.MainRibbon.ShowToolbarCustomizeItem = False
        Me.MainRibbon.Size = New System.Drawing.Size(546, 52)
        Me.MainRibbon.Toolbar.ShowCustomizeItem = False
        Me.MainRibbon.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Above
        '
        'StatusCountItem
        '
        Me.StatusCountItem.Caption = "#0 videos"
        Me.StatusCountItem.Id = 21
        Me.StatusCountItem.Name = "StatusCountItem"
        Me.StatusCountItem.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'FirstRibbonButton
        '
        Me.FirstRibbonButton.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.FirstRibbonButton.Caption = "#status"
        Me.FirstRibbonButton.Id = 22
        Me.FirstRibbonButton.Name = "FirstRibbonButton"
        '
        'StatusPageItem
        '
        Me.StatusPageItem.Caption = "#nbvideo video"
        Me.StatusPageItem.Id = 23
        Me.StatusPageItem.Name = "StatusPageItem"
        Me.StatusPageItem.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'SecondRibbonButton
        '
        Me.SecondRibbonButton.Caption = "SecondRibbonButton"
        Me.SecondRibbonButton.Glyph = CType(ImageResources._24_worklistinserter, System.Drawing.Image)
        Me.SecondRibbonButton.Id = 25
        Me.SecondRibbonButton.Name = "SecondRibbonButton"
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.ColumnCount = 1
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayoutPanel.Controls.Add(Me.HeaderLayoutPanel, 0, 0)
        Me.MainLayoutPanel.Controls.Add(Me.UrlTextBox, 0, 1)
        Me.MainLayoutPanel.Controls.Add(Me.ButtonLayoutPanel, 0, 2)
        Me.MainLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayoutPanel.Location = New System.Drawing.Point(0, 52)
        Me.MainLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.RowCount = 3
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(546, 320)
        Me.MainLayoutPanel.TabIndex = 13
        '
        'HeaderLayoutPanel
        '
        Me.HeaderLayoutPanel.BackColor = System.Drawing.Color.Gray
        Me.HeaderLayoutPanel.ColumnCount = 2
        Me.HeaderLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.HeaderLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HeaderLayoutPanel.Controls.Add(Me.TitleLabel, 1, 0)
        Me.HeaderLayoutPanel.Controls.Add(Me.LogoPictureBox, 0, 0)
        Me.HeaderLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.HeaderLayoutPanel.Name = "HeaderLayoutPanel"
        Me.HeaderLayoutPanel.RowCount = 1
        Me.HeaderLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HeaderLayoutPanel.Size = New System.Drawing.Size(546, 52)
        Me.HeaderLayoutPanel.TabIndex = 0
        '
        'TitleLabel
        '
        Me.TitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleLabel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.White
        Me.TitleLabel.Location = New System.Drawing.Point(53, 5)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(490, 47)
        Me.TitleLabel.TabIndex = 10
        Me.TitleLabel.Text = "Type your links (with youtube ID)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Each link will be on a new line"
        '
        'ButtonLayoutPanel
        '
        Me.ButtonLayoutPanel.ColumnCount = 4
        Me.ButtonLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.12287!))
        Me.ButtonLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.87713!))
        Me.ButtonLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.ButtonLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 119.0!))
        Me.ButtonLayoutPanel.Controls.Add(Me.OpenButton, 0, 0)
        Me.ButtonLayoutPanel.Controls.Add(Me.SaveButton, 1, 0)
        Me.ButtonLayoutPanel.Controls.Add(Me.ConfirmButton, 3, 0)
        Me.ButtonLayoutPanel.Controls.Add(Me.SkipButton, 2, 0)
        Me.ButtonLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonLayoutPanel.Location = New System.Drawing.Point(0, 280)
        Me.ButtonLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonLayoutPanel.Name = "ButtonLayoutPanel"
        Me.ButtonLayoutPanel.RowCount = 1
        Me.ButtonLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ButtonLayoutPanel.Size = New System.Drawing.Size(546, 40)
        Me.ButtonLayoutPanel.TabIndex = 1
        '
        'ManualURL
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.[False]
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 372)
        Me.ControlBox = False
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.Controls.Add(Me.MainRibbon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ManualURL"
        Me.Ribbon = Me.MainRibbon
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manual adding Parameters"
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.MainLayoutPanel.PerformLayout()
        Me.HeaderLayoutPanel.ResumeLayout(False)
        Me.ButtonLayoutPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents SkipButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MainRibbon As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents StatusCountItem As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents FirstRibbonButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StatusPageItem As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SecondRibbonButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HeaderLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonLayoutPanel As System.Windows.Forms.TableLayoutPanel
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class plugins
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(plugins))
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.PluginList = New System.Windows.Forms.ListView
        Me.NameColumn = New System.Windows.Forms.ColumnHeader
        Me.AuthorColumn = New System.Windows.Forms.ColumnHeader
        Me.VersionColumn = New System.Windows.Forms.ColumnHeader
        Me.PluginImages = New System.Windows.Forms.ImageList(Me.components)
        Me.CloseButton = New System.Windows.Forms.Button
        Me.NoticeLabel = New System.Windows.Forms.Label
        Me.WebsiteLabel = New System.Windows.Forms.Label
        Me.MainRibbon = New DevExpress.XtraBars.Ribbon.RibbonControl
        Me.VideoCountStatus = New DevExpress.XtraBars.BarStaticItem
        Me.ToolbarButton = New DevExpress.XtraBars.BarButtonItem
        Me.PageStatus = New DevExpress.XtraBars.BarStaticItem
        Me.AboutItem = New DevExpress.XtraBars.BarButtonItem
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Location = New System.Drawing.Point(12, 62)
        Me.DescriptionLabel.Name = "Label1"
        Me.DescriptionLabel.Size = New System.Drawing.Size(434, 13)
        Me.DescriptionLabel.TabIndex = 0
        Me.DescriptionLabel.Text = "Here you'll find plugins to add features to Youtube to mp3!"
        '
        'PluginList
        '
        Me.PluginList.AllowDrop = True
        Me.PluginList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn, Me.AuthorColumn, Me.VersionColumn})
        Me.PluginList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PluginList.FullRowSelect = True
        Me.PluginList.GridLines = True
        Me.PluginList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.PluginList.HideSelection = False
        Me.PluginList.Location = New System.Drawing.Point(13, 95)
        Me.PluginList.MultiSelect = False
        Me.PluginList.Name = "ListView1"
        Me.PluginList.Size = New System.Drawing.Size(433, 142)
        Me.PluginList.SmallImageList = Me.PluginImages
        Me.PluginList.TabIndex = 22
        Me.PluginList.UseCompatibleStateImageBehavior = False
        Me.PluginList.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = "Plugin"
        Me.NameColumn.Width = 205
        '
        'AuthorColumn
        '
        Me.AuthorColumn.Text = "Auteur"
        Me.AuthorColumn.Width = 137
        '
        'VersionColumn
        '
        Me.VersionColumn.Text = "Version"
        Me.VersionColumn.Width = 62
        '
        'PluginImages
        '
        Me.PluginImages.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.PluginImages.TransparentColor = System.Drawing.Color.Transparent
        Me.PluginImages.Images.SetKeyName(0, "lance.png")
        '
        'CloseButton
        '
        Me.CloseButton.Image = ImageResources.DoorOpen
        Me.CloseButton.Location = New System.Drawing.Point(343, 243)
        Me.CloseButton.Name = "Button1"
        Me.CloseButton.Size = New System.Drawing.Size(103, 28)
        Me.CloseButton.TabIndex = 23
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NoticeLabel
        '
        Me.NoticeLabel.Location = New System.Drawing.Point(12, 243)
        Me.NoticeLabel.Name = "Label2"
        Me.NoticeLabel.Size = New System.Drawing.Size(325, 28)
        Me.NoticeLabel.TabIndex = 24
        Me.NoticeLabel.Text = "Plugins may be unsafe! So, always download official plugin from dev website! (les" & _
            "s risks!) Every plugin is coded outsite Youtube to mp3, they are written at your" & _
            " own risk!"
        '
        'WebsiteLabel
        '
        Me.WebsiteLabel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.WebsiteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WebsiteLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WebsiteLabel.Location = New System.Drawing.Point(12, 75)
        Me.WebsiteLabel.Name = "Label3"
        Me.WebsiteLabel.Size = New System.Drawing.Size(374, 17)
        Me.WebsiteLabel.TabIndex = 25
        Me.WebsiteLabel.Text = "Click here to verify newest plugins!"
        '
        'MainRibbon
        '
        Me.MainRibbon.ApplicationCaption = "Plugins installation"
        Me.MainRibbon.AutoSizeItems = True
        Me.MainRibbon.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MainRibbon.ColorScheme = DevExpress.XtraBars.Ribbon.RibbonControlColorScheme.Yellow
        '
        '
        '
        Me.MainRibbon.ExpandCollapseItem.Id = 0
        Me.MainRibbon.ExpandCollapseItem.Name = ""
        Me.MainRibbon.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainRibbon.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.MainRibbon.ExpandCollapseItem, Me.VideoCountStatus, Me.ToolbarButton, Me.PageStatus, Me.AboutItem})
        Me.MainRibbon.Location = New System.Drawing.Point(0, 0)
        Me.MainRibbon.MaxItemId = 26
        Me.MainRibbon.Name = "RibbonControl1"
        Me.MainRibbon.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
        Me.MainRibbon.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.False
        Me.MainRibbon.ShowCategoryInCaption = False
        Me.MainRibbon.ShowExpandCollapseButton = DevExpress.Utils.DefaultBoolean.False
        Me.MainRibbon.ShowPageHeadersMode = DevExpress.XtraBars.Ribbon.ShowPageHeadersMode.Hide
        Me.MainRibbon.ShowToolbarCustomizeItem = False
        Me.MainRibbon.Size = New System.Drawing.Size(458, 49)
        Me.MainRibbon.Toolbar.ShowCustomizeItem = False
        Me.MainRibbon.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Above
        '
        'VideoCountStatus
        '
        Me.VideoCountStatus.Caption = "Plugins"
        Me.VideoCountStatus.Id = 21
        Me.VideoCountStatus.Name = "statusBarNbVideo"
        Me.VideoCountStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'ToolbarButton
        '
        Me.ToolbarButton.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.ToolbarButton.Caption = "BarButtonItem3"
        Me.ToolbarButton.Id = 22
        Me.ToolbarButton.Name = "BarButtonItem3"
        '
        'PageStatus
        '
        Me.PageStatus.Caption = "Home"
        Me.PageStatus.Id = 23
        Me.PageStatus.Name = "statusBarPage"
        Me.PageStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'AboutItem
        '
        Me.AboutItem.Caption = "BarButtonItem10"
        Me.AboutItem.Glyph = ImageResources.BulletDelete
        Me.AboutItem.Id = 25
        Me.AboutItem.Name = "BarButtonItem10"
        '
        'plugins
        '
        Me.AllowFormGlass = DevExpress.Utils.DefaultBoolean.False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 280)
        Me.Controls.Add(Me.MainRibbon)
        Me.Controls.Add(Me.WebsiteLabel)
        Me.Controls.Add(Me.NoticeLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.PluginList)
        Me.Controls.Add(Me.DescriptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "plugins"
        Me.Ribbon = Me.MainRibbon
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plugins installation"
        Me.TopMost = True
        CType(Me.MainRibbon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents PluginList As System.Windows.Forms.ListView
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents AuthorColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents VersionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label
    Friend WithEvents PluginImages As System.Windows.Forms.ImageList
    Friend WithEvents WebsiteLabel As System.Windows.Forms.Label
    Friend WithEvents MainRibbon As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents VideoCountStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents ToolbarButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PageStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents AboutItem As DevExpress.XtraBars.BarButtonItem
End Class

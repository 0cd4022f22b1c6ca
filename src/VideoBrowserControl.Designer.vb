<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VideoBrowserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VideoBrowserControl))
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel
        Me.FilterLayout = New System.Windows.Forms.TableLayoutPanel
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.SearchLabel = New System.Windows.Forms.Label
        Me.OptionsLayout = New System.Windows.Forms.TableLayoutPanel
        Me.SortLabel = New DevExpress.XtraEditors.LabelControl
        Me.SortCombo = New System.Windows.Forms.ComboBox
        Me.ViewModeCombo = New System.Windows.Forms.ComboBox
        Me.ViewModeLabel = New DevExpress.XtraEditors.LabelControl
        Me.MaxResultsSpin = New DevExpress.XtraEditors.SpinEdit
        Me.SearchRowLayout = New System.Windows.Forms.TableLayoutPanel
        Me.SearchBox = New System.Windows.Forms.TextBox
        Me.SearchButton = New DevExpress.XtraEditors.SimpleButton
        Me.MainSplitter = New DevExpress.XtraEditors.SplitContainerControl
        Me.VideoTree = New DevExpress.XtraTreeList.TreeList
        Me.TitleColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.DescriptionColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.DurationColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.ViewsColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.AddedColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.SourceColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.ImageColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.UrlColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.EmbedCodeColumn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.SecondaryProgressEditor = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.SmallImages = New System.Windows.Forms.ImageList(Me.components)
        Me.PreviewPanel = New System.Windows.Forms.Panel
        Me.DetailSplitter = New DevExpress.XtraEditors.SplitContainerControl
        Me.LayoutPlayer = New System.Windows.Forms.TableLayoutPanel
        Me.PreviewImage = New System.Windows.Forms.PictureBox
        Me.ActionLayout = New System.Windows.Forms.TableLayoutPanel
        Me.PageButton = New DevExpress.XtraEditors.SimpleButton
        Me.DownloadButton = New DevExpress.XtraEditors.SimpleButton
        Me.ViewDropDown = New DevExpress.XtraEditors.DropDownButton
        Me.PlayPopupMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BottomLayout = New System.Windows.Forms.TableLayoutPanel
        Me.DetailsLayout = New System.Windows.Forms.TableLayoutPanel
        Me.DetailTitleLabel = New DevExpress.XtraEditors.LabelControl
        Me.DetailTextLayout = New System.Windows.Forms.TableLayoutPanel
        Me.DetailDescriptionLabel = New DevExpress.XtraEditors.LabelControl
        Me.DetailMetaLayout = New System.Windows.Forms.TableLayoutPanel
        Me.DetailViewsTextLabel = New DevExpress.XtraEditors.LabelControl
        Me.DetailViewLabel = New DevExpress.XtraEditors.LabelControl
        Me.DetailDurationTextLabel = New DevExpress.XtraEditors.LabelControl
        Me.DetailDurationLabel = New DevExpress.XtraEditors.LabelControl
        Me.NodeMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.ProgressBarEditor = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.AnimationTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MainLayout.SuspendLayout()
        Me.FilterLayout.SuspendLayout()
        Me.OptionsLayout.SuspendLayout()
        CType(Me.MaxResultsSpin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchRowLayout.SuspendLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.SuspendLayout()
        CType(Me.VideoTree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryProgressEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PreviewPanel.SuspendLayout()
        CType(Me.DetailSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailSplitter.SuspendLayout()
        Me.LayoutPlayer.SuspendLayout()
        CType(Me.PreviewImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionLayout.SuspendLayout()
        CType(Me.PlayPopupMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BottomLayout.SuspendLayout()
        Me.DetailsLayout.SuspendLayout()
        Me.DetailTextLayout.SuspendLayout()
        Me.DetailMetaLayout.SuspendLayout()
        CType(Me.NodeMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 1
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.Controls.Add(Me.FilterLayout, 0, 0)
        Me.MainLayout.Controls.Add(Me.MainSplitter, 0, 1)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(0, 0)
        Me.MainLayout.Name = "TableLayoutPanel1"
        Me.MainLayout.RowCount = 2
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.MainLayout.Size = New System.Drawing.Size(709, 482)
        Me.MainLayout.TabIndex = 1
        '
        'FilterLayout
        '
        Me.FilterLayout.ColumnCount = 2
        Me.FilterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.69!))
        Me.FilterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.31!))
        Me.FilterLayout.Controls.Add(Me.TitleLabel, 0, 1)
        Me.FilterLayout.Controls.Add(Me.SearchLabel, 0, 0)
        Me.FilterLayout.Controls.Add(Me.OptionsLayout, 1, 1)
        Me.FilterLayout.Controls.Add(Me.SearchRowLayout, 1, 0)
        Me.FilterLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterLayout.Location = New System.Drawing.Point(3, 3)
        Me.FilterLayout.Name = "TableLayoutPanel3"
        Me.FilterLayout.RowCount = 2
        Me.FilterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.FilterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.FilterLayout.Size = New System.Drawing.Size(703, 53)
        Me.FilterLayout.TabIndex = 28
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleLabel.Location = New System.Drawing.Point(0, 26)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.TitleLabel.Name = "Label2"
        Me.TitleLabel.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.TitleLabel.Size = New System.Drawing.Size(114, 27)
        Me.TitleLabel.TabIndex = 8
        Me.TitleLabel.Text = "Options:"
        '
        'SearchLabel
        '
        Me.SearchLabel.AutoSize = True
        Me.SearchLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchLabel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.SearchLabel.Location = New System.Drawing.Point(0, 0)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.SearchLabel.Name = "LblSearch"
        Me.SearchLabel.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.SearchLabel.Size = New System.Drawing.Size(114, 26)
        Me.SearchLabel.TabIndex = 4
        Me.SearchLabel.Text = "Recherche:"
        '
        'OptionsLayout
        '
        Me.OptionsLayout.ColumnCount = 5
        Me.OptionsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.OptionsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.OptionsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.OptionsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.OptionsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionsLayout.Controls.Add(Me.SortLabel, 3, 0)
        Me.OptionsLayout.Controls.Add(Me.SortCombo, 2, 0)
        Me.OptionsLayout.Controls.Add(Me.ViewModeCombo, 4, 0)
        Me.OptionsLayout.Controls.Add(Me.ViewModeLabel, 1, 0)
        Me.OptionsLayout.Controls.Add(Me.MaxResultsSpin, 0, 0)
        Me.OptionsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionsLayout.Location = New System.Drawing.Point(117, 26)
        Me.OptionsLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.OptionsLayout.Name = "TableLayoutPanel8"
        Me.OptionsLayout.RowCount = 1
        Me.OptionsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionsLayout.Size = New System.Drawing.Size(586, 27)
        Me.OptionsLayout.TabIndex = 12
        '
        'SortLabel
        '
        Me.SortLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.SortLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.SortLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortLabel.Location = New System.Drawing.Point(305, 3)
        Me.SortLabel.MinimumSize = New System.Drawing.Size(60, 0)
        Me.SortLabel.Name = "LabelControl3"
        Me.SortLabel.Size = New System.Drawing.Size(129, 21)
        Me.SortLabel.TabIndex = 73
        Me.SortLabel.Text = StringDecryptor.LookupString(326078412)
        '
        'SortCombo
        '
        Me.SortCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SortCombo.FormattingEnabled = True
        Me.SortCombo.Location = New System.Drawing.Point(187, 2)
        Me.SortCombo.Margin = New System.Windows.Forms.Padding(5, 2, 0, 0)
        Me.SortCombo.Name = "ComboSort"
        Me.SortCombo.Size = New System.Drawing.Size(115, 21)
        Me.SortCombo.TabIndex = 72
        '
        'ViewModeCombo
        '
        Me.ViewModeCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewModeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ViewModeCombo.FormattingEnabled = True
        Me.ViewModeCombo.Items.AddRange(New Object() {StringDecryptor.LookupString(326078445), StringDecryptor.LookupString(326078235)})
        Me.ViewModeCombo.Location = New System.Drawing.Point(442, 2)
        Me.ViewModeCombo.Margin = New System.Windows.Forms.Padding(5, 2, 0, 0)
        Me.ViewModeCombo.Name = "comboViewMode"
        Me.ViewModeCombo.Size = New System.Drawing.Size(144, 21)
        Me.ViewModeCombo.TabIndex = 71
        '
        'ViewModeLabel
        '
        Me.ViewModeLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.ViewModeLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.ViewModeLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewModeLabel.Location = New System.Drawing.Point(85, 3)
        Me.ViewModeLabel.MinimumSize = New System.Drawing.Size(60, 0)
        Me.ViewModeLabel.Name = "LabelControl2"
        Me.ViewModeLabel.Size = New System.Drawing.Size(94, 21)
        Me.ViewModeLabel.TabIndex = 70
        Me.ViewModeLabel.Text = "Affichage des """
        '
        'MaxResultsSpin
        '
        Me.MaxResultsSpin.EditValue = New Decimal(New Integer() {4, 0, 0, 0})
        Me.MaxResultsSpin.Location = New System.Drawing.Point(0, 3)
        Me.MaxResultsSpin.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.MaxResultsSpin.Name = "maxResultsEdit"
        Me.MaxResultsSpin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.MaxResultsSpin.Properties.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.MaxResultsSpin.Size = New System.Drawing.Size(82, 20)
        Me.MaxResultsSpin.TabIndex = 13
        Me.MaxResultsSpin.TabStop = False
        '
        'SearchRowLayout
        '
        Me.SearchRowLayout.ColumnCount = 2
        Me.SearchRowLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.SearchRowLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.SearchRowLayout.Controls.Add(Me.SearchBox, 0, 0)
        Me.SearchRowLayout.Controls.Add(Me.SearchButton, 1, 0)
        Me.SearchRowLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchRowLayout.Location = New System.Drawing.Point(117, 0)
        Me.SearchRowLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchRowLayout.Name = "TableLayoutPanel2"
        Me.SearchRowLayout.RowCount = 1
        Me.SearchRowLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SearchRowLayout.Size = New System.Drawing.Size(586, 26)
        Me.SearchRowLayout.TabIndex = 14
        '
        'SearchBox
        '
        Me.SearchBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBox.Name = "txtSearch"
        Me.SearchBox.Size = New System.Drawing.Size(468, 26)
        Me.SearchBox.TabIndex = 14
        '
        'SearchButton
        '
        Me.SearchButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchButton.Image = ImageResources.SearchIcon
        Me.SearchButton.Location = New System.Drawing.Point(473, 0)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(5, 0, 0, 1)
        Me.SearchButton.Name = "Button5"
        Me.SearchButton.Size = New System.Drawing.Size(113, 25)
        Me.SearchButton.TabIndex = 15
        Me.SearchButton.Text = "btnSearch"
        '
        'MainSplitter
        '
        Me.MainSplitter.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.None
        Me.MainSplitter.Horizontal = False
        Me.MainSplitter.Location = New System.Drawing.Point(0, 59)
        Me.MainSplitter.Margin = New System.Windows.Forms.Padding(0)
        Me.MainSplitter.Name = "SplitContainerControl2"
        Me.MainSplitter.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        '
        'MainSplitter.Panel1
        '
        Me.MainSplitter.Panel1.Controls.Add(Me.VideoTree)
        Me.MainSplitter.Panel1.Text = "Panel1"
        '
        'MainSplitter.Panel2
        '
        Me.MainSplitter.Panel2.Controls.Add(Me.PreviewPanel)
        Me.MainSplitter.Panel2.Text = "Panel2"
        Me.MainSplitter.Size = New System.Drawing.Size(709, 423)
        Me.MainSplitter.SplitterPosition = 269
        Me.MainSplitter.TabIndex = 29
        Me.MainSplitter.Text = "SplitContainerControl2"
        '
        'VideoTree
        '
        Me.VideoTree.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.VideoTree.Appearance.FocusedRow.Options.UseBackColor = True
        Me.VideoTree.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.VideoTree.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.VideoTree.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.VideoTree.Appearance.SelectedRow.Options.UseBackColor = True
        Me.VideoTree.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TitleColumn, Me.DescriptionColumn, Me.DurationColumn, Me.ViewsColumn, Me.AddedColumn, Me.SourceColumn, Me.ImageColumn, Me.UrlColumn, Me.EmbedCodeColumn})
        Me.VideoTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VideoTree.FixedLineWidth = 1
        Me.VideoTree.Location = New System.Drawing.Point(0, 0)
        Me.VideoTree.Name = "viewSearch"
        Me.VideoTree.OptionsBehavior.AllowIncrementalSearch = True
        Me.VideoTree.OptionsBehavior.AutoNodeHeight = False
        Me.VideoTree.OptionsBehavior.CloseEditorOnLostFocus = False
        Me.VideoTree.OptionsBehavior.Editable = False
        Me.VideoTree.OptionsBehavior.SmartMouseHover = False
        Me.VideoTree.OptionsLayout.AddNewColumns = False
        Me.VideoTree.OptionsLayout.StoreAppearance = True
        Me.VideoTree.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.VideoTree.OptionsSelection.MultiSelect = True
        Me.VideoTree.OptionsSelection.UseIndicatorForSelection = True
        Me.VideoTree.OptionsView.EnableAppearanceEvenRow = True
        Me.VideoTree.OptionsView.ShowCheckBoxes = True
        Me.VideoTree.OptionsView.ShowFocusedFrame = False
        Me.VideoTree.OptionsView.ShowHorzLines = False
        Me.VideoTree.OptionsView.ShowIndentAsRowStyle = True
        Me.VideoTree.OptionsView.ShowIndicator = False
        Me.VideoTree.OptionsView.ShowRoot = False
        Me.VideoTree.OptionsView.ShowVertLines = False
        Me.VideoTree.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SecondaryProgressEditor})
        Me.VideoTree.SelectImageList = Me.SmallImages
        Me.VideoTree.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        Me.VideoTree.Size = New System.Drawing.Size(709, 269)
        Me.VideoTree.TabIndex = 5
        Me.VideoTree.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Solid
        '
        'TitleColumn
        '
        Me.TitleColumn.Caption = "Title"
        Me.TitleColumn.FieldName = "Title"
        Me.TitleColumn.ImageIndex = 0
        Me.TitleColumn.MinWidth = 65
        Me.TitleColumn.Name = "Title"
        Me.TitleColumn.Visible = True
        Me.TitleColumn.VisibleIndex = 0
        Me.TitleColumn.Width = 211
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Caption = "Description"
        Me.DescriptionColumn.FieldName = "Description"
        Me.DescriptionColumn.Name = "Description"
        Me.DescriptionColumn.Visible = True
        Me.DescriptionColumn.VisibleIndex = 1
        Me.DescriptionColumn.Width = 210
        '
        'DurationColumn
        '
        Me.DurationColumn.Caption = "Duration"
        Me.DurationColumn.FieldName = "Duration"
        Me.DurationColumn.Name = "Duration"
        Me.DurationColumn.Visible = True
        Me.DurationColumn.VisibleIndex = 2
        Me.DurationColumn.Width = 64
        '
        'ViewsColumn
        '
        Me.ViewsColumn.Caption = "Views"
        Me.ViewsColumn.FieldName = "Views"
        Me.ViewsColumn.Name = "Views"
        Me.ViewsColumn.Visible = True
        Me.ViewsColumn.VisibleIndex = 3
        Me.ViewsColumn.Width = 64
        '
        'AddedColumn
        '
        Me.AddedColumn.Caption = "Added"
        Me.AddedColumn.FieldName = "Added"
        Me.AddedColumn.Name = "Added"
        Me.AddedColumn.Visible = True
        Me.AddedColumn.VisibleIndex = 4
        Me.AddedColumn.Width = 77
        '
        'SourceColumn
        '
        Me.SourceColumn.Caption = "Source"
        Me.SourceColumn.FieldName = "Source"
        Me.SourceColumn.Name = "Source"
        '
        'ImageColumn
        '
        Me.ImageColumn.Caption = "image"
        Me.ImageColumn.FieldName = "image"
        Me.ImageColumn.Name = "image"
        '
        'UrlColumn
        '
        Me.UrlColumn.Caption = "url"
        Me.UrlColumn.FieldName = "url"
        Me.UrlColumn.Name = "url"
        '
        'EmbedCodeColumn
        '
        Me.EmbedCodeColumn.Caption = "embedcode"
        Me.EmbedCodeColumn.FieldName = "embedcode"
        Me.EmbedCodeColumn.Name = "embedcode"
        '
        'SecondaryProgressEditor
        '
        Me.SecondaryProgressEditor.Name = "RepositoryItemProgressBar2"
        '
        'SmallImages
        '
        Me.SmallImages.ImageStream = CType(resources.GetObject("smallGlyph.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SmallImages.TransparentColor = System.Drawing.Color.Transparent
        Me.SmallImages.Images.SetKeyName(0, "Musique.ico")
        Me.SmallImages.Images.SetKeyName(1, "ActiveComponentsDescription.ico")
        Me.SmallImages.Images.SetKeyName(2, "Group_16x16.ico")
        Me.SmallImages.Images.SetKeyName(3, "DXWizardsDescription.ico")
        Me.SmallImages.Images.SetKeyName(4, "EulaDescription.ico")
        Me.SmallImages.Images.SetKeyName(5, "HistoryDescription.ico")
        Me.SmallImages.Images.SetKeyName(6, "IndustryLeadersDescription.ico")
        Me.SmallImages.Images.SetKeyName(7, "MailingListDescription.ico")
        Me.SmallImages.Images.SetKeyName(8, "MVPDescription.ico")
        Me.SmallImages.Images.SetKeyName(9, "PrivatePolicyDescription.ico")
        Me.SmallImages.Images.SetKeyName(10, "RegisterDescription.ico")
        Me.SmallImages.Images.SetKeyName(11, "RSSDescription.ico")
        Me.SmallImages.Images.SetKeyName(12, "SafeDescription.ico")
        Me.SmallImages.Images.SetKeyName(13, "SitemapDescription.ico")
        '
        'PreviewPanel
        '
        Me.PreviewPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreviewPanel.Controls.Add(Me.DetailSplitter)
        Me.PreviewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewPanel.Location = New System.Drawing.Point(0, 0)
        Me.PreviewPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.PreviewPanel.Name = "Panel1"
        Me.PreviewPanel.Size = New System.Drawing.Size(709, 145)
        Me.PreviewPanel.TabIndex = 0
        '
        'DetailSplitter
        '
        Me.DetailSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailSplitter.Location = New System.Drawing.Point(0, 0)
        Me.DetailSplitter.Name = "SplitContainerControl3"
        '
        'DetailSplitter.Panel1
        '
        Me.DetailSplitter.Panel1.Controls.Add(Me.LayoutPlayer)
        Me.DetailSplitter.Panel1.Text = "Panel1"
        '
        'DetailSplitter.Panel2
        '
        Me.DetailSplitter.Panel2.Controls.Add(Me.BottomLayout)
        Me.DetailSplitter.Panel2.Text = "Panel2"
        Me.DetailSplitter.Size = New System.Drawing.Size(707, 143)
        Me.DetailSplitter.SplitterPosition = 201
        Me.DetailSplitter.TabIndex = 0
        Me.DetailSplitter.Text = "SplitContainerControl3"
        '
        'LayoutPlayer
        '
        Me.LayoutPlayer.BackColor = System.Drawing.Color.Transparent
        Me.LayoutPlayer.ColumnCount = 1
        Me.LayoutPlayer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutPlayer.Controls.Add(Me.PreviewImage, 0, 0)
        Me.LayoutPlayer.Controls.Add(Me.ActionLayout, 0, 1)
        Me.LayoutPlayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPlayer.Location = New System.Drawing.Point(0, 0)
        Me.LayoutPlayer.Margin = New System.Windows.Forms.Padding(0)
        Me.LayoutPlayer.Name = "LayoutPlayer"
        Me.LayoutPlayer.RowCount = 2
        Me.LayoutPlayer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutPlayer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.LayoutPlayer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LayoutPlayer.Size = New System.Drawing.Size(201, 143)
        Me.LayoutPlayer.TabIndex = 7
        '
        'PreviewImage
        '
        Me.PreviewImage.BackColor = System.Drawing.SystemColors.Control
        Me.PreviewImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PreviewImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PreviewImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewImage.InitialImage = Nothing
        Me.PreviewImage.Location = New System.Drawing.Point(0, 0)
        Me.PreviewImage.Margin = New System.Windows.Forms.Padding(0)
        Me.PreviewImage.Name = "picPreviewImage"
        Me.PreviewImage.Size = New System.Drawing.Size(201, 115)
        Me.PreviewImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PreviewImage.TabIndex = 12
        Me.PreviewImage.TabStop = False
        Me.PreviewImage.Visible = False
        '
        'ActionLayout
        '
        Me.ActionLayout.BackColor = System.Drawing.Color.Transparent
        Me.ActionLayout.ColumnCount = 3
        Me.ActionLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.0!))
        Me.ActionLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.ActionLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 58.0!))
        Me.ActionLayout.Controls.Add(Me.PageButton, 0, 0)
        Me.ActionLayout.Controls.Add(Me.DownloadButton, 2, 0)
        Me.ActionLayout.Controls.Add(Me.ViewDropDown, 0, 0)
        Me.ActionLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActionLayout.Location = New System.Drawing.Point(0, 115)
        Me.ActionLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.ActionLayout.Name = "TableLayoutPanel9"
        Me.ActionLayout.RowCount = 1
        Me.ActionLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ActionLayout.Size = New System.Drawing.Size(201, 28)
        Me.ActionLayout.TabIndex = 6
        '
        'PageButton
        '
        Me.PageButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageButton.Image = ImageResources.PageIcon
        Me.PageButton.Location = New System.Drawing.Point(75, 3)
        Me.PageButton.Margin = New System.Windows.Forms.Padding(2, 3, 0, 3)
        Me.PageButton.Name = "btnPage"
        Me.PageButton.Size = New System.Drawing.Size(23, 22)
        Me.PageButton.TabIndex = 9
        Me.PageButton.Visible = False
        '
        'DownloadButton
        '
        Me.DownloadButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DownloadButton.Image = ImageResources.DownloadIcon
        Me.DownloadButton.Location = New System.Drawing.Point(106, 3)
        Me.DownloadButton.Margin = New System.Windows.Forms.Padding(8, 3, 0, 3)
        Me.DownloadButton.Name = "btnDownload"
        Me.DownloadButton.Size = New System.Drawing.Size(95, 22)
        Me.DownloadButton.TabIndex = 7
        Me.DownloadButton.Text = "btnDownload"
        Me.DownloadButton.Visible = False
        '
        'ViewDropDown
        '
        Me.ViewDropDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewDropDown.DropDownControl = Me.PlayPopupMenu
        Me.ViewDropDown.Image = ImageResources.PlayerIcon
        Me.ViewDropDown.Location = New System.Drawing.Point(3, 3)
        Me.ViewDropDown.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.ViewDropDown.Name = "btnView"
        Me.ViewDropDown.Size = New System.Drawing.Size(70, 22)
        Me.ViewDropDown.TabIndex = 8
        Me.ViewDropDown.Text = "Lecteur"
        Me.ViewDropDown.Visible = False
        '
        'PlayPopupMenu
        '
        Me.PlayPopupMenu.MenuCaption = "Changer de lecteur"
        Me.PlayPopupMenu.Name = "PopupMenuPlay"
        Me.PlayPopupMenu.ShowCaption = True
        '
        'BottomLayout
        '
        Me.BottomLayout.ColumnCount = 2
        Me.BottomLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.BottomLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BottomLayout.Controls.Add(Me.DetailsLayout, 1, 0)
        Me.BottomLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BottomLayout.Location = New System.Drawing.Point(0, 0)
        Me.BottomLayout.Name = "TableLayoutPanel4"
        Me.BottomLayout.RowCount = 1
        Me.BottomLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BottomLayout.Size = New System.Drawing.Size(500, 143)
        Me.BottomLayout.TabIndex = 2
        '
        'DetailsLayout
        '
        Me.DetailsLayout.ColumnCount = 1
        Me.DetailsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.DetailsLayout.Controls.Add(Me.DetailTitleLabel, 0, 0)
        Me.DetailsLayout.Controls.Add(Me.DetailTextLayout, 0, 1)
        Me.DetailsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsLayout.Location = New System.Drawing.Point(0, 0)
        Me.DetailsLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailsLayout.Name = "TableLayoutPanel5"
        Me.DetailsLayout.RowCount = 2
        Me.DetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.DetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.DetailsLayout.Size = New System.Drawing.Size(500, 143)
        Me.DetailsLayout.TabIndex = 3
        '
        'DetailTitleLabel
        '
        Me.DetailTitleLabel.AllowHtmlTextInToolTip = DevExpress.Utils.DefaultBoolean.[True]
        Me.DetailTitleLabel.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.DetailTitleLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.DetailTitleLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DetailTitleLabel.Location = New System.Drawing.Point(3, 0)
        Me.DetailTitleLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DetailTitleLabel.Name = "lblDetailTitle"
        Me.DetailTitleLabel.Size = New System.Drawing.Size(494, 25)
        Me.DetailTitleLabel.TabIndex = 0
        '
        'DetailTextLayout
        '
        Me.DetailTextLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DetailTextLayout.ColumnCount = 1
        Me.DetailTextLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.DetailTextLayout.Controls.Add(Me.DetailDescriptionLabel, 0, 1)
        Me.DetailTextLayout.Controls.Add(Me.DetailMetaLayout, 0, 0)
        Me.DetailTextLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailTextLayout.Location = New System.Drawing.Point(0, 25)
        Me.DetailTextLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailTextLayout.Name = "TableLayoutPanel6"
        Me.DetailTextLayout.RowCount = 2
        Me.DetailTextLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.DetailTextLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.DetailTextLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.DetailTextLayout.Size = New System.Drawing.Size(500, 119)
        Me.DetailTextLayout.TabIndex = 1
        '
        'DetailDescriptionLabel
        '
        Me.DetailDescriptionLabel.AllowHtmlString = True
        Me.DetailDescriptionLabel.AllowHtmlTextInToolTip = DevExpress.Utils.DefaultBoolean.[True]
        Me.DetailDescriptionLabel.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailDescriptionLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.DetailDescriptionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailDescriptionLabel.Location = New System.Drawing.Point(3, 31)
        Me.DetailDescriptionLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DetailDescriptionLabel.Name = "lblDetailDescription"
        Me.DetailDescriptionLabel.Size = New System.Drawing.Size(494, 0)
        Me.DetailDescriptionLabel.TabIndex = 5
        '
        'DetailMetaLayout
        '
        Me.DetailMetaLayout.ColumnCount = 2
        Me.DetailMetaLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.DetailMetaLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.DetailMetaLayout.Controls.Add(Me.DetailViewsTextLabel, 1, 1)
        Me.DetailMetaLayout.Controls.Add(Me.DetailViewLabel, 0, 1)
        Me.DetailMetaLayout.Controls.Add(Me.DetailDurationTextLabel, 1, 0)
        Me.DetailMetaLayout.Controls.Add(Me.DetailDurationLabel, 0, 0)
        Me.DetailMetaLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailMetaLayout.Location = New System.Drawing.Point(0, 0)
        Me.DetailMetaLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.DetailMetaLayout.Name = "TableLayoutPanel7"
        Me.DetailMetaLayout.RowCount = 2
        Me.DetailMetaLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.DetailMetaLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.DetailMetaLayout.Size = New System.Drawing.Size(500, 31)
        Me.DetailMetaLayout.TabIndex = 2
        '
        'DetailViewsTextLabel
        '
        Me.DetailViewsTextLabel.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailViewsTextLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.DetailViewsTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailViewsTextLabel.Location = New System.Drawing.Point(76, 16)
        Me.DetailViewsTextLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.DetailViewsTextLabel.Name = "LblDetailViewsText"
        Me.DetailViewsTextLabel.Size = New System.Drawing.Size(421, 13)
        Me.DetailViewsTextLabel.TabIndex = 4
        '
        'DetailViewLabel
        '
        Me.DetailViewLabel.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailViewLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.DetailViewLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailViewLabel.Location = New System.Drawing.Point(3, 16)
        Me.DetailViewLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.DetailViewLabel.Name = "lblDetailView"
        Me.DetailViewLabel.Size = New System.Drawing.Size(67, 13)
        Me.DetailViewLabel.TabIndex = 3
        Me.DetailViewLabel.Text = "Lorem ipsum"
        Me.DetailViewLabel.Visible = False
        '
        'DetailDurationTextLabel
        '
        Me.DetailDurationTextLabel.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailDurationTextLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.DetailDurationTextLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailDurationTextLabel.Location = New System.Drawing.Point(76, 0)
        Me.DetailDurationTextLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DetailDurationTextLabel.Name = "LblDetailDurationText"
        Me.DetailDurationTextLabel.Size = New System.Drawing.Size(421, 16)
        Me.DetailDurationTextLabel.TabIndex = 2
        '
        'DetailDurationLabel
        '
        Me.DetailDurationLabel.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailDurationLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.DetailDurationLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailDurationLabel.Location = New System.Drawing.Point(3, 0)
        Me.DetailDurationLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DetailDurationLabel.Name = "LblDetailDuration"
        Me.DetailDurationLabel.Size = New System.Drawing.Size(67, 16)
        Me.DetailDurationLabel.TabIndex = 1
        Me.DetailDurationLabel.Text = "duration:"
        Me.DetailDurationLabel.Visible = False
        '
        'NodeMenu
        '
        Me.NodeMenu.MenuCaption = StringDecryptor.LookupString(326077360)
        Me.NodeMenu.Name = "popupMenuNodes"
        Me.NodeMenu.ShowCaption = True
        '
        'ProgressBarEditor
        '
        Me.ProgressBarEditor.Name = "RepositoryItemProgressBar1"
        '
        'AnimationTimer
        '
        Me.AnimationTimer.Interval = 10
        '
        'VideoBrowserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainLayout)
        Me.Name = "searchForm"
        Me.Size = New System.Drawing.Size(709, 482)
        Me.MainLayout.ResumeLayout(False)
        Me.FilterLayout.ResumeLayout(False)
        Me.FilterLayout.PerformLayout()
        Me.OptionsLayout.ResumeLayout(False)
        CType(Me.MaxResultsSpin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchRowLayout.ResumeLayout(False)
        Me.SearchRowLayout.PerformLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        CType(Me.VideoTree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryProgressEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PreviewPanel.ResumeLayout(False)
        CType(Me.DetailSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailSplitter.ResumeLayout(False)
        Me.LayoutPlayer.ResumeLayout(False)
        CType(Me.PreviewImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionLayout.ResumeLayout(False)
        CType(Me.PlayPopupMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BottomLayout.ResumeLayout(False)
        Me.DetailsLayout.ResumeLayout(False)
        Me.DetailTextLayout.ResumeLayout(False)
        Me.DetailMetaLayout.ResumeLayout(False)
        CType(Me.NodeMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FilterLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents OptionsLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MainSplitter As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents VideoTree As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TitleColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents DescriptionColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents DurationColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ViewsColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents AddedColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents SourceColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ImageColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents UrlColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents PreviewPanel As System.Windows.Forms.Panel
    Friend WithEvents DetailSplitter As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents LayoutPlayer As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ActionLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DownloadButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BottomLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DetailsLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DetailTitleLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DetailTextLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DetailDescriptionLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DetailMetaLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DetailViewsTextLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DetailViewLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DetailDurationTextLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DetailDurationLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SmallImages As System.Windows.Forms.ImageList
    Friend WithEvents NodeMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents SearchRowLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SearchBox As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBarEditor As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents SecondaryProgressEditor As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents MaxResultsSpin As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents PreviewImage As System.Windows.Forms.PictureBox
    Friend WithEvents EmbedCodeColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ViewDropDown As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents PlayPopupMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents AnimationTimer As System.Windows.Forms.Timer
    Friend WithEvents PageButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ViewModeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ViewModeLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SearchButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SortCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SortLabel As DevExpress.XtraEditors.LabelControl
End Class

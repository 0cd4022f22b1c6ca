Partial Public NotInheritable Class DownloadControl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DownloadControl))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me._formatCombo = New ImageComboBox
        Me.SmpConvertButton = New DevExpress.XtraEditors.SimpleButton
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.OutLoc_txt = New System.Windows.Forms.TextBox
        Me.OpenFolderOnFinish_chk = New System.Windows.Forms.CheckBox
        Me.bt_SelectFolder = New DevExpress.XtraEditors.SimpleButton
        Me.bt_TestOutDir = New DevExpress.XtraEditors.SimpleButton
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.TreeListColumn4 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.TreeListColumn5 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.RepositoryItemProgressBar2 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.RepositoryItemProgressBar3 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
        Me.TreeListImagesList = New System.Windows.Forms.ImageList(Me._components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.bt_FetchLink = New DevExpress.XtraEditors.SimpleButton
        Me.LinksMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.LinksMenu_Item1 = New System.Windows.Forms.ToolStripMenuItem
        Me.LinksMenu_Item2 = New System.Windows.Forms.ToolStripMenuItem
        Me.LinksMenu_Item3 = New System.Windows.Forms.ToolStripSeparator
        Me.LinksMenu_Item4 = New System.Windows.Forms.ToolStripMenuItem
        Me.LinksMenu_Item5 = New System.Windows.Forms.ToolStripSeparator
        Me.LinksMenu_Item6 = New System.Windows.Forms.ToolStripMenuItem
        Me.LinksMenu_Item7 = New System.Windows.Forms.ToolStripSeparator
        Me.LinksMenu_Item8 = New System.Windows.Forms.ToolStripMenuItem
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ConvertionQueueTimer = New System.Windows.Forms.Timer(Me._components)
        Me.MultiPlatformToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ConvertionTimerCheck = New System.Windows.Forms.Timer(Me._components)
        Me.ConvertButtonImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.LoadingAnimtationTimer = New System.Windows.Forms.Timer(Me._components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.fDownload_chk = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel
        Me.fDownload_chk2 = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.LinksMenu.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.SuspendLayout()
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TreeList1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 223.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(622, 463)
        Me.TableLayoutPanel1.TabIndex = 24
        'TableLayoutPanel4
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 353)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(622, 110)
        Me.TableLayoutPanel4.TabIndex = 33
        'TableLayoutPanel5
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.PictureBox2, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(168, 110)
        Me.TableLayoutPanel5.TabIndex = 34
        'PictureBox2
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Location = New System.Drawing.Point(0, 3)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(0, 3, 0, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(168, 104)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        'TableLayoutPanel6
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel8, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel9, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(168, 0)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 54.54546!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 45.45454!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(454, 110)
        Me.TableLayoutPanel6.TabIndex = 0
        'TableLayoutPanel8
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me._formatCombo, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.SmpConvertButton, 2, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 10)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(454, 50)
        Me.TableLayoutPanel8.TabIndex = 25
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(10, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(10, 3, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 47)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Convert quality"
        'Kbps_cmb
        Me._formatCombo.Cursor = System.Windows.Forms.Cursors.Hand
        Me._formatCombo.Dock = System.Windows.Forms.DockStyle.Fill
        Me._formatCombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me._formatCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me._formatCombo.IntegralHeight = False
        Me._formatCombo.Location = New System.Drawing.Point(109, 3)
        Me._formatCombo.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me._formatCombo.MaxDropDownItems = 100
        Me._formatCombo.Name = "Kbps_cmb"
        Me._formatCombo.Size = New System.Drawing.Size(232, 44)
        Me._formatCombo.TabIndex = 5
        'SmpConvertButton
        Me.SmpConvertButton.Appearance.Options.UseTextOptions = True
        Me.SmpConvertButton.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SmpConvertButton.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.SmpConvertButton.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.SmpConvertButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SmpConvertButton.Image = ImageResources.Search()
        Me.SmpConvertButton.Location = New System.Drawing.Point(347, 3)
        Me.SmpConvertButton.Name = "SmpConvertButton"
        Me.SmpConvertButton.Size = New System.Drawing.Size(104, 44)
        Me.SmpConvertButton.TabIndex = 7
        Me.SmpConvertButton.Text = "Convert"
        'TableLayoutPanel9
        Me.TableLayoutPanel9.ColumnCount = 4
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.OutLoc_txt, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.OpenFolderOnFinish_chk, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.bt_SelectFolder, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.bt_TestOutDir, 3, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 62)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(454, 48)
        Me.TableLayoutPanel9.TabIndex = 24
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(10, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(10, 7, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Output directory"
        'OutLoc_txt
        Me.OutLoc_txt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutLoc_txt.Location = New System.Drawing.Point(109, 3)
        Me.OutLoc_txt.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.OutLoc_txt.Name = "OutLoc_txt"
        Me.OutLoc_txt.ReadOnly = True
        Me.OutLoc_txt.Size = New System.Drawing.Size(235, 20)
        Me.OutLoc_txt.TabIndex = 9
        'OpenFolderOnFinish_chk
        Me.OpenFolderOnFinish_chk.AutoSize = True
        Me.OpenFolderOnFinish_chk.Checked = True
        Me.OpenFolderOnFinish_chk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OpenFolderOnFinish_chk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OpenFolderOnFinish_chk.Location = New System.Drawing.Point(112, 30)
        Me.OpenFolderOnFinish_chk.Name = "OpenFolderOnFinish_chk"
        Me.OpenFolderOnFinish_chk.Size = New System.Drawing.Size(229, 15)
        Me.OpenFolderOnFinish_chk.TabIndex = 19
        Me.OpenFolderOnFinish_chk.Text = "Open the output folder when conversion is complete"
        Me.OpenFolderOnFinish_chk.UseVisualStyleBackColor = True
        'bt_SelectFolder
        Me.bt_SelectFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_SelectFolder.Location = New System.Drawing.Point(347, 3)
        Me.bt_SelectFolder.Name = "bt_SelectFolder"
        Me.bt_SelectFolder.Size = New System.Drawing.Size(23, 21)
        Me.bt_SelectFolder.TabIndex = 20
        Me.bt_SelectFolder.Text = "..."
        'bt_TestOutDir
        Me.bt_TestOutDir.Image = ImageResources.OpeFolder()
        Me.bt_TestOutDir.Location = New System.Drawing.Point(376, 3)
        Me.bt_TestOutDir.Name = "bt_TestOutDir"
        Me.bt_TestOutDir.Size = New System.Drawing.Size(25, 21)
        Me.bt_TestOutDir.TabIndex = 21
        'TreeList1
        Me.TreeList1.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TreeList1.Appearance.FocusedRow.Options.UseBackColor = True
        Me.TreeList1.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TreeList1.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.TreeList1.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TreeList1.Appearance.SelectedRow.Options.UseBackColor = True
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1, Me.TreeListColumn2, Me.TreeListColumn4, Me.TreeListColumn5})
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.FixedLineWidth = 1
        Me.TreeList1.Location = New System.Drawing.Point(0, 30)
        Me.TreeList1.Margin = New System.Windows.Forms.Padding(0)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.AllowIncrementalSearch = True
        Me.TreeList1.OptionsBehavior.AutoNodeHeight = False
        Me.TreeList1.OptionsBehavior.CloseEditorOnLostFocus = False
        Me.TreeList1.OptionsBehavior.Editable = False
        Me.TreeList1.OptionsBehavior.SmartMouseHover = False
        Me.TreeList1.OptionsLayout.AddNewColumns = False
        Me.TreeList1.OptionsLayout.StoreAppearance = True
        Me.TreeList1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeList1.OptionsSelection.MultiSelect = True
        Me.TreeList1.OptionsSelection.UseIndicatorForSelection = True
        Me.TreeList1.OptionsView.EnableAppearanceEvenRow = True
        Me.TreeList1.OptionsView.ShowFocusedFrame = False
        Me.TreeList1.OptionsView.ShowHorzLines = False
        Me.TreeList1.OptionsView.ShowIndentAsRowStyle = True
        Me.TreeList1.OptionsView.ShowIndicator = False
        Me.TreeList1.OptionsView.ShowRoot = False
        Me.TreeList1.OptionsView.ShowVertLines = False
        Me.TreeList1.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TreeList1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemProgressBar1, Me.RepositoryItemProgressBar2, Me.RepositoryItemProgressBar3})
        Me.TreeList1.SelectImageList = Me.TreeListImagesList
        Me.TreeList1.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        Me.TreeList1.Size = New System.Drawing.Size(622, 323)
        Me.TreeList1.TabIndex = 31
        Me.TreeList1.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Solid
        'TreeListColumn1
        Me.TreeListColumn1.Caption = "Title"
        Me.TreeListColumn1.FieldName = "Title"
        Me.TreeListColumn1.ImageAlignment = System.Drawing.StringAlignment.Far
        Me.TreeListColumn1.ImageIndex = 0
        Me.TreeListColumn1.MinWidth = 65
        Me.TreeListColumn1.Name = "TreeListColumn1"
        Me.TreeListColumn1.Visible = True
        Me.TreeListColumn1.VisibleIndex = 0
        Me.TreeListColumn1.Width = 295
        'TreeListColumn2
        Me.TreeListColumn2.Caption = "TreeListColumn2"
        Me.TreeListColumn2.FieldName = "TreeListColumn2"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        Me.TreeListColumn2.Visible = True
        Me.TreeListColumn2.VisibleIndex = 1
        Me.TreeListColumn2.Width = 139
        'TreeListColumn4
        Me.TreeListColumn4.AppearanceCell.Options.UseTextOptions = True
        Me.TreeListColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TreeListColumn4.Caption = "TreeListColumn4"
        Me.TreeListColumn4.FieldName = "TreeListColumn4"
        Me.TreeListColumn4.ImageAlignment = System.Drawing.StringAlignment.Center
        Me.TreeListColumn4.Name = "TreeListColumn4"
        Me.TreeListColumn4.Visible = True
        Me.TreeListColumn4.VisibleIndex = 2
        Me.TreeListColumn4.Width = 100
        'TreeListColumn5
        Me.TreeListColumn5.Caption = "TreeListColumn5"
        Me.TreeListColumn5.FieldName = "TreeListColumn5"
        Me.TreeListColumn5.Name = "TreeListColumn5"
        Me.TreeListColumn5.Visible = True
        Me.TreeListColumn5.VisibleIndex = 3
        Me.TreeListColumn5.Width = 80
        'RepositoryItemProgressBar1
        Me.RepositoryItemProgressBar1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemProgressBar1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemProgressBar1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemProgressBar1.EndColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.RepositoryItemProgressBar1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.RepositoryItemProgressBar1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        Me.RepositoryItemProgressBar1.NullText = ""
        Me.RepositoryItemProgressBar1.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.RepositoryItemProgressBar1.ReadOnly = True
        Me.RepositoryItemProgressBar1.ShowTitle = True
        Me.RepositoryItemProgressBar1.StartColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.RepositoryItemProgressBar1.UseParentBackground = True
        'RepositoryItemProgressBar2
        Me.RepositoryItemProgressBar2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemProgressBar2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemProgressBar2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemProgressBar2.EndColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.RepositoryItemProgressBar2.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.RepositoryItemProgressBar2.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RepositoryItemProgressBar2.Name = "RepositoryItemProgressBar2"
        Me.RepositoryItemProgressBar2.NullText = ""
        Me.RepositoryItemProgressBar2.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.RepositoryItemProgressBar2.ReadOnly = True
        Me.RepositoryItemProgressBar2.ShowTitle = True
        Me.RepositoryItemProgressBar2.StartColor = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.RepositoryItemProgressBar2.UseParentBackground = True
        'RepositoryItemProgressBar3
        Me.RepositoryItemProgressBar3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemProgressBar3.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemProgressBar3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemProgressBar3.EndColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.RepositoryItemProgressBar3.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.RepositoryItemProgressBar3.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RepositoryItemProgressBar3.Name = "RepositoryItemProgressBar3"
        Me.RepositoryItemProgressBar3.NullText = ""
        Me.RepositoryItemProgressBar3.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.RepositoryItemProgressBar3.ReadOnly = True
        Me.RepositoryItemProgressBar3.ShowTitle = True
        Me.RepositoryItemProgressBar3.StartColor = System.Drawing.Color.FromArgb(CType(CType(162, Byte), Integer), CType(CType(173, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.RepositoryItemProgressBar3.UseParentBackground = True
        'TreeListImagesList
        Me.TreeListImagesList.ImageStream = CType(resources.GetObject("TreeListImagesList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.TreeListImagesList.TransparentColor = System.Drawing.Color.Transparent
        Me.TreeListImagesList.Images.SetKeyName(0, "Stop.png")
        Me.TreeListImagesList.Images.SetKeyName(1, "OpenFolder.png")
        Me.TreeListImagesList.Images.SetKeyName(2, "Convert.PNG")
        Me.TreeListImagesList.Images.SetKeyName(3, "Status.png")
        Me.TreeListImagesList.Images.SetKeyName(4, "Des_Conv.png")
        Me.TreeListImagesList.Images.SetKeyName(5, "Des_Stop.png")
        Me.TreeListImagesList.Images.SetKeyName(6, "Des_OpenFolder.png")
        Me.TreeListImagesList.Images.SetKeyName(7, "Play.png")
        Me.TreeListImagesList.Images.SetKeyName(8, "Cancel.png")
        Me.TreeListImagesList.Images.SetKeyName(9, "Des_Play.png")
        Me.TreeListImagesList.Images.SetKeyName(10, "0.png")
        Me.TreeListImagesList.Images.SetKeyName(11, "1.png")
        Me.TreeListImagesList.Images.SetKeyName(12, "2.png")
        Me.TreeListImagesList.Images.SetKeyName(13, "3.png")
        Me.TreeListImagesList.Images.SetKeyName(14, "4.png")
        Me.TreeListImagesList.Images.SetKeyName(15, "1.png")
        Me.TreeListImagesList.Images.SetKeyName(16, "6.png")
        Me.TreeListImagesList.Images.SetKeyName(17, "Error.png")
        Me.TreeListImagesList.Images.SetKeyName(18, "Des_Error.png")
        'TableLayoutPanel2
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.bt_FetchLink, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(622, 30)
        Me.TableLayoutPanel2.TabIndex = 0
        'TextBox2
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.Location = New System.Drawing.Point(55, 5)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(10, 5, 0, 0)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(455, 20)
        Me.TextBox2.TabIndex = 14
        Me.MultiPlatformToolTip1.SetToolTip(Me.TextBox2, "Specify source to convert so[u]ndcloud.com or yo[u]tube.com")
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 8)
        Me.Label1.Margin = New System.Windows.Forms.Padding(10, 8, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Link:"
        'bt_FetchLink
        Me.bt_FetchLink.Dock = System.Windows.Forms.DockStyle.Fill
        Me.bt_FetchLink.Image = ImageResources.yellow_arrow()
        Me.bt_FetchLink.Location = New System.Drawing.Point(515, 2)
        Me.bt_FetchLink.Margin = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.bt_FetchLink.Name = "bt_FetchLink"
        Me.bt_FetchLink.Size = New System.Drawing.Size(107, 26)
        Me.bt_FetchLink.TabIndex = 16
        Me.bt_FetchLink.Text = "Get audio"
        'LinksMenu
        Me.LinksMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LinksMenu_Item1, Me.LinksMenu_Item2, Me.LinksMenu_Item3, Me.LinksMenu_Item4, Me.LinksMenu_Item5, Me.LinksMenu_Item6, Me.LinksMenu_Item7, Me.LinksMenu_Item8})
        Me.LinksMenu.Name = "SrchMenu"
        Me.LinksMenu.Size = New System.Drawing.Size(236, 132)
        'LinksMenu_Item1
        Me.LinksMenu_Item1.Image = ImageResources.down_arrow()
        Me.LinksMenu_Item1.Name = "LinksMenu_Item1"
        Me.LinksMenu_Item1.Size = New System.Drawing.Size(235, 22)
        Me.LinksMenu_Item1.Text = "Recent downloads"
        'LinksMenu_Item2
        Me.LinksMenu_Item2.Image = ImageResources.green_add()
        Me.LinksMenu_Item2.Name = "LinksMenu_Item2"
        Me.LinksMenu_Item2.Size = New System.Drawing.Size(235, 22)
        Me.LinksMenu_Item2.Text = "Add to queue"
        'LinksMenu_Item3
        Me.LinksMenu_Item3.Name = "LinksMenu_Item3"
        Me.LinksMenu_Item3.Size = New System.Drawing.Size(232, 6)
        'LinksMenu_Item4
        Me.LinksMenu_Item4.Image = ImageResources.bell_16x16()
        Me.LinksMenu_Item4.Name = "LinksMenu_Item4"
        Me.LinksMenu_Item4.Size = New System.Drawing.Size(235, 22)
        Me.LinksMenu_Item4.Text = "Mark for Google"
        'LinksMenu_Item5
        Me.LinksMenu_Item5.Name = "LinksMenu_Item5"
        Me.LinksMenu_Item5.Size = New System.Drawing.Size(232, 6)
        'LinksMenu_Item6
        Me.LinksMenu_Item6.Name = "LinksMenu_Item6"
        Me.LinksMenu_Item6.Size = New System.Drawing.Size(235, 22)
        Me.LinksMenu_Item6.Text = "Download manager"
        'LinksMenu_Item7
        Me.LinksMenu_Item7.Name = "LinksMenu_Item7"
        Me.LinksMenu_Item7.Size = New System.Drawing.Size(232, 6)
        'LinksMenu_Item8
        Me.LinksMenu_Item8.Image = ImageResources.downloads()
        Me.LinksMenu_Item8.Name = "LinksMenu_Item8"
        Me.LinksMenu_Item8.Size = New System.Drawing.Size(235, 22)
        Me.LinksMenu_Item8.Text = "Video Downloader"
        'ConvertionQueueTimer
        Me.ConvertionQueueTimer.Enabled = True
        Me.ConvertionQueueTimer.Interval = 500
        'MultiPlatformToolTip1
        Me.MultiPlatformToolTip1.IsBalloon = True
        Me.MultiPlatformToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.MultiPlatformToolTip1.ToolTipTitle = "Title"
        'ConvertionTimerCheck
        Me.ConvertionTimerCheck.Enabled = True
        Me.ConvertionTimerCheck.Interval = 500
        'ConvertButtonImageList
        Me.ConvertButtonImageList.ImageStream = CType(resources.GetObject("ConvertButtonImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ConvertButtonImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ConvertButtonImageList.Images.SetKeyName(0, "loading_11.png")
        Me.ConvertButtonImageList.Images.SetKeyName(1, "loading_12.png")
        Me.ConvertButtonImageList.Images.SetKeyName(2, "loading_10.png")
        'LoadingAnimtationTimer
        Me.LoadingAnimtationTimer.Enabled = True
        Me.LoadingAnimtationTimer.Interval = 500
        'TableLayoutPanel10
        Me.TableLayoutPanel10.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 36.23188!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 63.76812!))
        Me.TableLayoutPanel10.Controls.Add(Me.fDownload_chk, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel10.TabIndex = 0
        'fDownload_chk
        Me.fDownload_chk.BackColor = System.Drawing.Color.Transparent
        Me.fDownload_chk.ForeColor = System.Drawing.Color.White
        Me.fDownload_chk.Location = New System.Drawing.Point(2, 1)
        Me.fDownload_chk.Margin = New System.Windows.Forms.Padding(2, 1, 0, 0)
        Me.fDownload_chk.Name = "fDownload_chk"
        Me.fDownload_chk.Size = New System.Drawing.Size(58, 17)
        Me.fDownload_chk.TabIndex = 35
        Me.fDownload_chk.Text = "Enable"
        Me.fDownload_chk.UseVisualStyleBackColor = False
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(60, 2)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(107, 18)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "hi-link"
        'TableLayoutPanel11
        Me.TableLayoutPanel11.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 36.23188!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 63.76812!))
        Me.TableLayoutPanel11.Controls.Add(Me.fDownload_chk2, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel11.TabIndex = 0
        'fDownload_chk2
        Me.fDownload_chk2.BackColor = System.Drawing.Color.Transparent
        Me.fDownload_chk2.ForeColor = System.Drawing.Color.White
        Me.fDownload_chk2.Location = New System.Drawing.Point(2, 1)
        Me.fDownload_chk2.Margin = New System.Windows.Forms.Padding(2, 1, 0, 0)
        Me.fDownload_chk2.Name = "fDownload_chk2"
        Me.fDownload_chk2.Size = New System.Drawing.Size(58, 17)
        Me.fDownload_chk2.TabIndex = 35
        Me.fDownload_chk2.Text = "Enable"
        Me.fDownload_chk2.UseVisualStyleBackColor = False
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(60, 2)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label10.Size = New System.Drawing.Size(107, 89)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "hi-link"
        'DownloadControl
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "DownloadControl"
        Me.Size = New System.Drawing.Size(622, 463)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.LinksMenu.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

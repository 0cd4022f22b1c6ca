<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl
        Me.DownloadNavItem = New DevExpress.XtraBars.BarButtonItem
        Me.SearchNavItem = New DevExpress.XtraBars.BarButtonItem
        Me.StopSearchItem = New DevExpress.XtraBars.BarButtonItem
        Me.QueueCheckedItem = New DevExpress.XtraBars.BarButtonItem
        Me.PlaylistNavItem = New DevExpress.XtraBars.BarButtonItem
        Me.PreviewNavItem = New DevExpress.XtraBars.BarButtonItem
        Me.RegisterNavBarItem = New DevExpress.XtraBars.BarButtonItem
        Me.LinksItem = New DevExpress.XtraBars.BarButtonItem
        Me.OptionsItem = New DevExpress.XtraBars.BarButtonItem
        Me.SettingsItem = New DevExpress.XtraBars.BarButtonItem
        Me.PluginsItem = New DevExpress.XtraBars.BarButtonItem
        Me.ErrorLogItem = New DevExpress.XtraBars.BarButtonItem
        Me.AboutItem = New DevExpress.XtraBars.BarButtonItem
        Me.LanguageItem = New DevExpress.XtraBars.BarButtonItem
        Me.LanguageMenu = New System.Windows.Forms.ContextMenuStrip
        Me.StatusRibbon = New DevExpress.XtraBars.Ribbon.RibbonControl
        Me.statusBarNbVideo = New DevExpress.XtraBars.BarStaticItem
        Me.statusBarPage = New DevExpress.XtraBars.BarStaticItem
        Me.statusBarError = New DevExpress.XtraBars.BarStaticItem
        Me.OptionLayout = New System.Windows.Forms.FlowLayoutPanel
        Me.OpenFolderCheckBox = New System.Windows.Forms.CheckBox
        Me.OpenFolderLabel = New System.Windows.Forms.Label
        Me.PanelHost = New System.Windows.Forms.Panel
        Me.OptionLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationCaption = "YoutubeToMp3"
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.DownloadNavItem, Me.SearchNavItem, Me.StopSearchItem, Me.QueueCheckedItem, Me.PlaylistNavItem, Me.PreviewNavItem, Me.RegisterNavBarItem, Me.LinksItem, Me.OptionsItem, Me.SettingsItem, Me.PluginsItem, Me.ErrorLogItem, Me.AboutItem, Me.LanguageItem})
        Me.RibbonControl.Name = "RibbonControl"
        Me.DownloadNavItem.Caption = "Download"
        Me.SearchNavItem.Caption = "Search"
        Me.StopSearchItem.Caption = "Stop search"
        Me.StopSearchItem.Visible = False
        Me.QueueCheckedItem.Caption = "Download checked"
        Me.PlaylistNavItem.Caption = "Playlist"
        Me.PreviewNavItem.Caption = "Unlock"
        Me.RegisterNavBarItem.Caption = "Register"
        Me.LinksItem.Caption = "Links"
        Me.OptionsItem.Caption = "Options"
        Me.SettingsItem.Caption = "Settings"
        Me.PluginsItem.Caption = "Plugins"
        Me.ErrorLogItem.Caption = "Error log"
        Me.AboutItem.Caption = "About"
        Me.LanguageItem.Caption = "Language"
        '
        'StatusRibbon
        '
        Me.StatusRibbon.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusRibbon.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.StatusPanel.SummaryItem, Me.statusBarNbVideo, Me.statusBarPage, Me.statusBarError})
        Me.StatusRibbon.Name = "StatusRibbon"
        '
        'OptionLayout
        '
        Me.OptionLayout.AutoSize = True
        Me.OptionLayout.Controls.Add(Me.OpenFolderCheckBox)
        Me.OptionLayout.Controls.Add(Me.OpenFolderLabel)
        Me.OptionLayout.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OptionLayout.Name = "OptionLayout"
        Me.OpenFolderCheckBox.AutoSize = True
        Me.OpenFolderCheckBox.Name = "OpenFolderCheckBox"
        Me.OpenFolderLabel.AutoSize = True
        Me.OpenFolderLabel.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.OpenFolderLabel.Name = "OpenFolderLabel"
        Me.OpenFolderLabel.Text = "Open the output folder when complete"
        '
        'PanelHost
        '
        Me.PanelHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHost.Name = "PanelHost"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 640)
        Me.Controls.Add(Me.PanelHost)
        Me.Controls.Add(Me.OptionLayout)
        Me.Controls.Add(Me.StatusRibbon)
        Me.Controls.Add(Me.RibbonControl)
        Me.Name = "MainForm"
        Me.Ribbon = Me.RibbonControl
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.OptionLayout.ResumeLayout(False)
        Me.OptionLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RibbonControl As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents DownloadNavItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SearchNavItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StopSearchItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents QueueCheckedItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PlaylistNavItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PreviewNavItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RegisterNavBarItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LinksItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OptionsItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SettingsItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PluginsItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ErrorLogItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AboutItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LanguageItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents LanguageMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StatusRibbon As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents statusBarNbVideo As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents statusBarPage As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents statusBarError As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents OptionLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents OpenFolderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFolderLabel As System.Windows.Forms.Label
    Friend WithEvents PanelHost As System.Windows.Forms.Panel
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class DownloadControl
    Inherits System.Windows.Forms.UserControl
    Implements Interfaces.IHost

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents _mainLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _secondLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _urlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _urlLabel As System.Windows.Forms.Label
    Friend WithEvents _folderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents _clipboardTimer As System.Windows.Forms.Timer
    Friend WithEvents _imageList As System.Windows.Forms.ImageList
    Friend WithEvents _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents _actionTimer As System.Windows.Forms.Timer
    Friend WithEvents _statusImages As System.Windows.Forms.ImageList
    Friend WithEvents _contextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _cancelMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _cancelAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorFour As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _removeErrorsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _showLogMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _separatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _informationMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _downloadTree As DevExpress.XtraTreeList.TreeList
    Friend WithEvents _fileNameColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents _statusColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents _progressColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents _remainingColumn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents _convertProgressBar As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents _downloadProgressBar As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents _doneProgressBar As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents _asyncLinkTimer As System.Windows.Forms.Timer
    Friend WithEvents _saveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _layoutPanelFive As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutPanelSeven As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutPanelSix As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutPanelThree As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _formatLabel As System.Windows.Forms.Label
    Friend WithEvents _formatCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _layoutPanelFour As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _pathLabel As System.Windows.Forms.Label
    Friend WithEvents _pathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _convertLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _previewCheck As System.Windows.Forms.CheckBox
    Friend WithEvents _timeLeftLabel As System.Windows.Forms.Label
    Friend WithEvents _logoBox As System.Windows.Forms.PictureBox
    Friend WithEvents _layoutPanelEight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _autoCheck As System.Windows.Forms.CheckBox
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
    Friend WithEvents _previewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _startButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents _stopButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents _browseButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents _pasteButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents _downloader As videoDownloaderLib.link
    Friend WithEvents _asyncDownloader As videoDownloaderLib.link

    Dim _isBusy As Boolean

    Dim _downloadItems() As DownloadItem

    Dim _workerThread As Threading.Thread
    Dim _workerRunning As Boolean

    Dim _scanThread As Threading.Thread
    Dim _downloadRequested As Boolean

    Private _currentDirectory As String = String.Empty

    Private _script As Interfaces.IScript = Nothing
    Private _secondaryScript As Interfaces.IScript = Nothing

    ''' <summary>
    ''' Alpha 110 and 120 out of 255 make these colors partly transparent, about 43% and 47% opaque.
    ''' </summary>
    Private _blueColor As Color = Color.FromArgb(110, 60, 102, 141)
    Private _greenColor As Color = Color.FromArgb(120, 82, 114, 37)

    Private _blockedHosts As New List(Of String)
    Private _pendingCount As Integer = 0

    Private _progressValues As Integer()

    Dim _comboLabels As New Hashtable


    Public Sub New()

        InitializeComponent()

        ' Any exception in the steps below is shown in a message box and every later step is
        ' skipped, so the control can end up partly set up. The video player setup at the end is
        ' one such step.
        Try

            StorageHelper.EnsureAppDataFolder()

            Call NoOpHandler()

            Dim _onStartup As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104927), StringDecryptor.LookupString(326104908), String.Empty)

            ' An empty stored value is replaced by a fixed default. Otherwise a suffix is appended
            ' before LoadConfiguration receives it.
            If _onStartup.Length = 0 Then
                _onStartup = StringDecryptor.LookupString(326104952)


            Else
                _onStartup = _onStartup & StringDecryptor.LookupString(326104938)

            End If

            ' This must run before ApplyLocalizedText and the IniSettings.ConfigValue002 lookup,
            ' which read the loaded configuration.
            IniSettings.LoadConfiguration(_onStartup)

            If IO.File.Exists(Application.StartupPath & StringDecryptor.LookupString(326104123) & IniSettings.ConfigValue002) Then

            End If

            Call ApplyLocalizedText()

            Utilities.InitializeDataFolder()

            ' The path box shows the data folder, so InitializeDataFolder must run first.
            _pathTextBox.Text = Utilities.DataFolder

            Me._downloader = New videoDownloaderLib.link

            _downloader.setLicenceKey(0, 0, 0, 0)
            Me._asyncDownloader = New videoDownloaderLib.link
            _asyncDownloader.setLicenceKey(0, 0, 0, 0)

            ' ReDim with an upper bound of 0 leaves each array with one slot, index 0, rather than
            ' empty.
            ReDim Utilities.RecordList(0)
            ReDim _downloadItems(0)
            ReDim Utilities.SecondaryTokens(0)

            Utilities.Config = Me

            VideoConfig.InitializeCollections()

            Dim _noautoupdate As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326090260), StringDecryptor.LookupString(326104908), String.Empty)
            ' The shell command runs only while the stored value differs from the marker.
            ' GetIniValue is called with that marker first.
            If _noautoupdate <> StringDecryptor.LookupString(326090245) Then

                StorageHelper.GetIniValue(StringDecryptor.LookupString(326090260), StringDecryptor.LookupString(326104908), StringDecryptor.LookupString(326090245))
                Dim ok As Long = StorageHelper.RunShellCommand(StringDecryptor.LookupString(326090288), String.Empty, String.Empty)
            End If

            CheckForUpdate()


            ' Only a True result hides the preview navigation item and sets IsInitialized.
            ' Otherwise both keep their current values.
            If CheckRemoteActivation() Then
                My.Forms.MainForm.PreviewNavItem.Visible = False
                Utilities.IsInitialized = True
            End If

            LoadConfiguration()

            InitializeComboBox()

            Me._downloadTree.Update()

            ' The player is given the tree's window handle, so it draws inside the tree control's
            ' area. blankScreen then clears that area.
            VideoConfig.CurrentVideo = New VideoShowerLib.videoClass
            VideoConfig.CurrentVideo.initSDL(CInt(Me._downloadTree.Handle))
            VideoConfig.CurrentVideo.blankScreen()


        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try


    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal e As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose (e is True), not when called
            ' from finalization.
            If e AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(e)
        End Try
    End Sub

End Class

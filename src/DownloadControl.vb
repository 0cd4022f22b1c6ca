' A WinForms user control for the download screen, whose constructor does all of its setup inside
' one Try block. It loads the language and INI settings, fills the output-folder box, and creates
' two downloader objects. It then shares itself through Utilities.Config, checks for updates and
' remote activation, and binds the video renderer to the tree list's window handle. Fields hold
' the worker and scan threads, per-item callbacks and progress values, a host block list, and two
' translucent highlight colors. Dispose releases the designer component container before the base
' cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class DownloadControl
    Inherits System.Windows.Forms.UserControl
    Implements Interfaces.IHost

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ConvertionTimerCheck As System.Windows.Forms.Timer
    Friend WithEvents ConvertButtonImageList As System.Windows.Forms.ImageList
    Friend WithEvents MultiPlatformToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ConvertionQueueTimer As System.Windows.Forms.Timer
    Friend WithEvents TreeListImagesList As System.Windows.Forms.ImageList
    Friend WithEvents LinksMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents LinksMenu_Item1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinksMenu_Item2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinksMenu_Item3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinksMenu_Item4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinksMenu_Item5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinksMenu_Item6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinksMenu_Item7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinksMenu_Item8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn4 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn5 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents RepositoryItemProgressBar2 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents RepositoryItemProgressBar3 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
    Friend WithEvents LoadingAnimtationTimer As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents _formatCombo As ImageComboBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OutLoc_txt As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fDownload_chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OpenFolderOnFinish_chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fDownload_chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents bt_FetchLink As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SmpConvertButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents bt_SelectFolder As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents bt_TestOutDir As DevExpress.XtraEditors.SimpleButton
    Public WithEvents DOWNLOADER As videoDownloaderLib.link
    Public WithEvents DOWNLOADER2 As videoDownloaderLib.link

    Dim _isBusy As Boolean

    ''' <summary>
    ''' Holds one TransferCallbacks entry per download; the constructor resizes it to a single slot,
    ''' index 0.
    ''' </summary>
    Dim _downloadItems() As TransferCallbacks

    Dim _workerThread As Threading.Thread
    Dim _workerRunning As Boolean

    Dim _scanThread As Threading.Thread
    Dim _downloadRequested As Boolean

    Private _currentDirectory As String = String.Empty

    Private _script As Interfaces.IScript = Nothing
    Private _secondaryScript As Interfaces.IScript = Nothing

    ''' <summary>
    ''' Its first argument is the alpha channel, so 110 out of 255 makes this blue partly
    ''' transparent; the green below uses alpha 120.
    ''' </summary>
    Private _blueColor As Color = Color.FromArgb(110, 60, 102, 141)
    Private _greenColor As Color = Color.FromArgb(120, 82, 114, 37)

    ''' <summary>
    ''' The list starts empty here and is never replaced, so code that adds to it can rely on it not
    ''' being Nothing.
    ''' </summary>
    Private _blockedHosts As New List(Of String)
    Private _pendingCount As Integer = 0

    Private _progressValues As Integer()

    Dim _comboLabels As New Hashtable


    Public Sub New()

        InitializeComponent()

        ' Every step shares this one Try, so the first exception shows its message and skips all
        ' the steps after it. For example, if the update check fails, the renderer is never
        ' created.
        Try

            StorageHelper.EnsureAppDataFolder()

            ' The language menu is built before the language settings are loaded and
            ' ApplyLocalizedText runs, so the menu already exists when the text is applied.
            Call BuildLanguageMenu()

            Dim languageFile As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326104927), StringDecryptor.LookupString(326104908), String.Empty)

            ' When the stored language entry is empty, a fixed default file name is used.
            ' Otherwise the stored name gets a fixed suffix appended before it is loaded.
            If languageFile.Length = 0 Then
                languageFile = StringDecryptor.LookupString(326104952)


            Else
                languageFile = languageFile & StringDecryptor.LookupString(326104938)

            End If

            IniSettings.LoadConfiguration(languageFile)

            If IO.File.Exists(Application.StartupPath & StringDecryptor.LookupString(326104123) & IniSettings.ConfigValue002) Then

            End If

            Call ApplyLocalizedText()

            Utilities.InitializeDataFolder()

            ' This runs after InitializeDataFolder, so the text box shows the folder that call has
            ' just set up.
            OutLoc_txt.Text = Utilities.DataFolder

            Me.DOWNLOADER = New videoDownloaderLib.link

            ' Each downloader gets setLicenceKey right after it is created and before WireEvents
            ' runs.
            DOWNLOADER.setLicenceKey(0, 0, 0, 0)
            Me.DOWNLOADER2 = New videoDownloaderLib.link
            DOWNLOADER2.setLicenceKey(0, 0, 0, 0)

            WireEvents()
            LoadBlockList()

            ' Each array is resized to hold one element, so index 0 is valid before any downloads
            ' are added.
            ReDim Utilities.RecordList(0)
            ReDim _downloadItems(0)
            ReDim Utilities.FailedLinks(0)

            ' From here on, other code can reach this control through the shared Utilities.Config.
            Utilities.Config = Me

            VideoConfig.InitializeCollections()

            Dim firstRunValue As String = StorageHelper.ReadIniString(StringDecryptor.LookupString(326090260), StringDecryptor.LookupString(326104908), String.Empty)
            ' The stored value is compared with a fixed marker. On a mismatch, the marker is
            ' passed to GetIniValue and a shell command runs. The branch is skipped on later
            ' starts only once the stored value equals the marker.
            If firstRunValue <> StringDecryptor.LookupString(326090245) Then

                StorageHelper.GetIniValue(StringDecryptor.LookupString(326090260), StringDecryptor.LookupString(326104908), StringDecryptor.LookupString(326090245))
                StorageHelper.RunShellCommand(StringDecryptor.LookupString(326090288), String.Empty, String.Empty)
            End If

            CheckForUpdate()


            ' When remote activation succeeds, the main form's preview item is hidden and
            ' Utilities.IsInitialized is set. When it fails, both are left as they are.
            If CheckRemoteActivation() Then
                My.Forms.MainForm.PreviewNavItem.Visible = False
                Utilities.IsInitialized = True
            End If

            LoadConfiguration()

            InitializeComboBox()

            Me.TreeList1.Update()

            VideoConfig.CurrentVideo = New VideoShowerLib.videoClass
            ' Reading TreeList1.Handle creates the control's window if it does not exist yet. The
            ' renderer is given that handle, converted to Integer, so the video draws into the
            ' tree list's area. blankScreen is then called right away.
            VideoConfig.CurrentVideo.initSDL(CInt(Me.TreeList1.Handle))
            VideoConfig.CurrentVideo.blankScreen()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose (disposing is True), not when called
            ' from finalization.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base class still releases its resources even if disposing
            ' the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

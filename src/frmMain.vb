' Sets up the main window of a desktop wallpaper manager. When the window handle is created, it
' checks whether another process with the same name is running and ends this one if so. It also
' passes Del and Ctrl+X through to a focused text box or combo box. The form-level fields hold the
' registry key, timer and window-size state, and four thread objects, each bound to one of the
' class's own methods. The designer constructor builds the controls declared at the bottom, and
' Dispose releases the component container.
Imports Microsoft.Win32
Imports System.Threading.Thread
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Variables Statement "
    ''' <summary>
    ''' 20 is the SystemParametersInfo action that sets the desktop wallpaper.
    ''' </summary>
    Private Const SPI_SETDESKWALLPAPER = 20
    ''' <summary>
    ''' Makes SystemParametersInfo write the new setting to the user profile so it persists after
    ''' logoff; it can be combined with the next flag using Or, giving 3.
    ''' </summary>
    Private Const SPIF_UPDATEINIFILE = &H1
    ''' <summary>
    ''' Makes SystemParametersInfo broadcast the settings change to other top-level windows after
    ''' the update.
    ''' </summary>
    Private Const SPIF_SENDWININICHANGE = &H2

    Private _RegKey As Microsoft.Win32.RegistryKey
    Private iTimer As Int32
    Private iSelectWallpaperIndex As Int32 = 0
    ''' <summary>
    ''' These four threads are built once, with the form, and none is started here. A Thread object
    ''' can be started only once, so a second Start on the same field throws ThreadStateException
    ''' unless a new Thread is assigned first.
    ''' </summary>
    Private T1 As New System.Threading.Thread(AddressOf ReadImageRes)
    Private T2 As New System.Threading.Thread(AddressOf ListViewThumbnails)
    Private T3 As New System.Threading.Thread(AddressOf SelectAllListItems)
    Private T4 As New System.Threading.Thread(AddressOf TopenAllFolders)
    Private bThumbNeedRefresh As Boolean = False
    Private iMainWindowState As Int32
    Private bSwitchByTimeSwitched As Boolean
    Private iWindowWidth As Int32
    Private iWindowHeight As Int32
    ''' <summary>
    ''' Starts at -1, which lies outside every zero-based list index, so no item is selected for the
    ''' large preview until it is set.
    ''' </summary>
    Public iLargePreviewIndex As Int32 = -1
    'Instances
    Public OBJfrmLargePreview As frmLargePreview
    ''' <summary>
    ''' Both form references stay Nothing until something assigns them, so callers must check them
    ''' before use.
    ''' </summary>
    Public OBJfrmHelp As frmHelp
    Private sRootFolder As String
#End Region

#Region " Global Events "
#Region " Window NOT MANAGED Events "
    ''' <summary>
    ''' Runs before the HandleCreated event fires, which makes it the earliest point at which a
    ''' duplicate instance can be shut down.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        Dim OBJProcess() As System.Diagnostics.Process
        Dim sWeMes As String
        ' GetProcessesByName matches only on the process name, so any process that happens to have
        ' the same name counts as a copy.
        OBJProcess = System.Diagnostics.Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName)
        ' The returned array also contains this process. With a single copy it has one entry and
        ' GetUpperBound(0) is 0, so startup continues. With two copies the upper bound is 1, and
        ' the message and End are reached.
        If OBJProcess.GetUpperBound(0) > 0 Then
            sWeMes = "A copy of the Wallpapers Manager" & ControlChars.NewLine
            sWeMes &= "is already running."
            MessageBox.Show(sWeMes, "Copy Running", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' As in SaveAllAndStopThreads, the tray icon goes first; under Mono its finalizer
            ' otherwise fails the exit.
            icontfMain.Visible = False
            End
        End If
        ' Reached only when no other copy was found, so the HandleCreated event is raised only for
        ' the surviving instance.
        MyBase.OnHandleCreated(e)
    End Sub

    ''' <summary>
    ''' Del and Ctrl+X edit the text box or combo box that has focus; elsewhere they are the Remove
    ''' and Exit shortcuts of the main menu.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Returning False tells the form the key is not a command, so it goes to the focused
        ' control as ordinary input. The comparison is exact, so Ctrl+Shift+X does not match and
        ' still reaches the menu shortcut.
        If (TypeOf ActiveControl Is TextBox Or TypeOf ActiveControl Is ComboBox) And (keyData = Keys.Delete Or keyData = (Keys.Control Or Keys.X)) Then Return False
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region
#End Region

#Region " Window Designer "
    ''' <summary>
    ''' Every control field declared below is Nothing until InitializeComponent has run, so no code
    ''' may touch them before this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The component container is released only on an explicit Dispose (disposing is True), never
    ''' from the finalizer, where managed objects may already be gone.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Can still be Nothing when Dispose runs, which is why Dispose checks it before releasing it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer Variables declaration "
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach event handlers to these
    ''' controls. Reassigning a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents grpPreview As System.Windows.Forms.GroupBox
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents lstFiles As System.Windows.Forms.ListView
    Friend WithEvents colFilename As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents lblT2 As System.Windows.Forms.Label
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents colFileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblT3 As System.Windows.Forms.Label
    Friend WithEvents mnuitmRenameFile As System.Windows.Forms.MenuItem
    Friend WithEvents chkWindowsStartSwitch As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Windows.Forms timer raises Tick on the UI thread, so its handler can update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents tmrSplash As System.Windows.Forms.Timer
    Friend WithEvents lblThumbSize As System.Windows.Forms.Label
    Friend WithEvents trkbarThumbSize As System.Windows.Forms.TrackBar
    Friend WithEvents lblT9 As System.Windows.Forms.Label
    Friend WithEvents lblT8 As System.Windows.Forms.Label
    Friend WithEvents lstSystemLog As System.Windows.Forms.ListBox
    Friend WithEvents conmnuitmShowLargePreview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuitmShowLargePreview As System.Windows.Forms.MenuItem
    Friend WithEvents colWallpaperStyle As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblImageUsed As System.Windows.Forms.Label
    Friend WithEvents btnResetNextSwitch As System.Windows.Forms.Button
    Friend WithEvents prgbarMain As System.Windows.Forms.ProgressBar
    Friend WithEvents conmnuitmView As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmDetails As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmThumb As System.Windows.Forms.MenuItem
    Friend WithEvents lblT11 As System.Windows.Forms.Label
    Friend WithEvents conmnuitmUsed As System.Windows.Forms.MenuItem
    Friend WithEvents cmbWallpaperStyle As System.Windows.Forms.ComboBox
    Friend WithEvents conmnuitmRenameFile As System.Windows.Forms.MenuItem
    Friend WithEvents panelSplash As System.Windows.Forms.Panel
    Friend WithEvents mnuitmClearSystemLog As System.Windows.Forms.MenuItem
    Friend WithEvents lblSplashTimer As System.Windows.Forms.Label
    Friend WithEvents lblSplashAutoSwitch As System.Windows.Forms.Label
    Friend WithEvents mnusp6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuitmRefreshList As System.Windows.Forms.MenuItem
    Friend WithEvents lblAxi As System.Windows.Forms.Label
    Friend WithEvents tlbMain As System.Windows.Forms.ToolBar
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents tlbbtnWallpapersList As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbbtnAbout As System.Windows.Forms.ToolBarButton
    Friend WithEvents panNextSwitch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWallpapersList As System.Windows.Forms.MenuItem
    Friend WithEvents tlbsp4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbbtnSettings As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnApplyThumbSize As System.Windows.Forms.Button
    Friend WithEvents mnusp9 As System.Windows.Forms.MenuItem
    Friend WithEvents lblT10 As System.Windows.Forms.Label
    Friend WithEvents ToolTipLog As System.Windows.Forms.ToolTip
    Friend WithEvents mnusp10 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmStyle As System.Windows.Forms.MenuItem
    Friend WithEvents colFileResolution As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkLunchMiniMode As System.Windows.Forms.CheckBox
    Friend WithEvents rdbtnSwitchByTimer As System.Windows.Forms.RadioButton
    Friend WithEvents rdbtnSwitchByHour As System.Windows.Forms.RadioButton
    Friend WithEvents conmnusp1 As System.Windows.Forms.MenuItem
    Friend WithEvents datepickerByHour As System.Windows.Forms.DateTimePicker
    Friend WithEvents tlbbtnHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents conmnusp2 As System.Windows.Forms.MenuItem
    Friend WithEvents conmnusp3 As System.Windows.Forms.MenuItem
    Friend WithEvents tlbbtnAutoswitch As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' The only ContextMenu declared here; its two items below add either a single file or a whole
    ''' folder.
    ''' </summary>
    Friend WithEvents conmnuAddItemToList As System.Windows.Forms.ContextMenu
    Friend WithEvents conmnuitmAddFileToList As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmAddFolderToList As System.Windows.Forms.MenuItem
    Friend WithEvents grpLog As System.Windows.Forms.GroupBox
    Friend WithEvents tlbsp3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbsp2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnStopAllThreads As System.Windows.Forms.Button
    Friend WithEvents conmnuitmStyleCentered As System.Windows.Forms.MenuItem
    Friend WithEvents tlbsp1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents conmnuitmStyleTiled As System.Windows.Forms.MenuItem
    Friend WithEvents tlbbtnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents conmnuitmStyleStreched As System.Windows.Forms.MenuItem
    Friend WithEvents conmnuitmStyleDefault As System.Windows.Forms.MenuItem
#End Region
#End Region

End Class

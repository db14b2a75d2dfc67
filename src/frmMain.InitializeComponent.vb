Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.grpPreview = New System.Windows.Forms.GroupBox
        Me.lblFileName = New System.Windows.Forms.Label
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.lblT1 = New System.Windows.Forms.Label
        Me.lblT2 = New System.Windows.Forms.Label
        Me.lblFileSize = New System.Windows.Forms.Label
        Me.lblT3 = New System.Windows.Forms.Label
        Me.lblFileDates = New System.Windows.Forms.Label
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.lblT9 = New System.Windows.Forms.Label
        Me.lblImageUsed = New System.Windows.Forms.Label
        Me.lstFiles = New System.Windows.Forms.ListView
        Me.colFilename = New System.Windows.Forms.ColumnHeader
        Me.colPath = New System.Windows.Forms.ColumnHeader
        Me.colFileSize = New System.Windows.Forms.ColumnHeader
        Me.colFileUsed = New System.Windows.Forms.ColumnHeader
        Me.colFileResolution = New System.Windows.Forms.ColumnHeader
        Me.colWallpaperStyle = New System.Windows.Forms.ColumnHeader
        Me.conmnuFileList = New System.Windows.Forms.ContextMenu
        Me.conmnuitmRemoveItem = New System.Windows.Forms.MenuItem
        Me.conmnuitmRenameFile = New System.Windows.Forms.MenuItem
        Me.conmnuitmShowLargePreview = New System.Windows.Forms.MenuItem
        Me.mnusp10 = New System.Windows.Forms.MenuItem
        Me.conmnuitmUsed = New System.Windows.Forms.MenuItem
        Me.conmnuitmMarkUsed = New System.Windows.Forms.MenuItem
        Me.conmnuitmMarkNotUsed = New System.Windows.Forms.MenuItem
        Me.conmnuitmStyle = New System.Windows.Forms.MenuItem
        Me.conmnuitmStyleDefault = New System.Windows.Forms.MenuItem
        Me.conmnuitmStyleStreched = New System.Windows.Forms.MenuItem
        Me.conmnuitmStyleTiled = New System.Windows.Forms.MenuItem
        Me.conmnuitmStyleCentered = New System.Windows.Forms.MenuItem
        Me.conmnusp1 = New System.Windows.Forms.MenuItem
        Me.conmnuitmView = New System.Windows.Forms.MenuItem
        Me.conmnuitmDetails = New System.Windows.Forms.MenuItem
        Me.conmnuitmThumb = New System.Windows.Forms.MenuItem
        Me.imglstThumbnails = New System.Windows.Forms.ImageList(Me.components)
        Me.stbarMain = New System.Windows.Forms.StatusBar
        Me.panT1 = New System.Windows.Forms.StatusBarPanel
        Me.panWallpapersCount = New System.Windows.Forms.StatusBarPanel
        Me.panT2 = New System.Windows.Forms.StatusBarPanel
        Me.panCurrentWallpaper = New System.Windows.Forms.StatusBarPanel
        Me.panT4 = New System.Windows.Forms.StatusBarPanel
        Me.panNextSwitch = New System.Windows.Forms.StatusBarPanel
        Me.grpFilesList = New System.Windows.Forms.GroupBox
        Me.lblListFileName = New System.Windows.Forms.Label
        Me.btnRemoveItemFromList = New System.Windows.Forms.Button
        Me.btnNewList = New System.Windows.Forms.Button
        Me.btnOpenWallpapersList = New System.Windows.Forms.Button
        Me.btnSaveWallpapersList = New System.Windows.Forms.Button
        Me.btnSaveAs = New System.Windows.Forms.Button
        Me.btnAddFileToList = New System.Windows.Forms.Button
        Me.conmnuAddItemToList = New System.Windows.Forms.ContextMenu
        Me.conmnuitmAddFileToList = New System.Windows.Forms.MenuItem
        Me.conmnuitmAddFolderToList = New System.Windows.Forms.MenuItem
        Me.conmnuMain = New System.Windows.Forms.ContextMenu
        Me.mnuRestorProgram = New System.Windows.Forms.MenuItem
        Me.conmnuitmAutoswitch = New System.Windows.Forms.MenuItem
        Me.conmnusp3 = New System.Windows.Forms.MenuItem
        Me.mnuWallpapers = New System.Windows.Forms.MenuItem
        Me.conmnusp2 = New System.Windows.Forms.MenuItem
        Me.mnuExitProgram = New System.Windows.Forms.MenuItem
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuList = New System.Windows.Forms.MenuItem
        Me.mnuitmSaveSettings = New System.Windows.Forms.MenuItem
        Me.mnusp2 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuAddFiles = New System.Windows.Forms.MenuItem
        Me.mnuRemoveFile = New System.Windows.Forms.MenuItem
        Me.mnuitmRenameFile = New System.Windows.Forms.MenuItem
        Me.mnuSetAsWallpaper = New System.Windows.Forms.MenuItem
        Me.mnuitmShowLargePreview = New System.Windows.Forms.MenuItem
        Me.mnusp3 = New System.Windows.Forms.MenuItem
        Me.mnuitmUsed = New System.Windows.Forms.MenuItem
        Me.mnuitmUsedYes = New System.Windows.Forms.MenuItem
        Me.mnuitmUsedNo = New System.Windows.Forms.MenuItem
        Me.mnusp4 = New System.Windows.Forms.MenuItem
        Me.mnuitmSelectAll = New System.Windows.Forms.MenuItem
        Me.mnuitmDeselectAll = New System.Windows.Forms.MenuItem
        Me.mnusp9 = New System.Windows.Forms.MenuItem
        Me.mnuitmClearSystemLog = New System.Windows.Forms.MenuItem
        Me.mnuWallpapersList = New System.Windows.Forms.MenuItem
        Me.mnuNewList = New System.Windows.Forms.MenuItem
        Me.mnuOpenList = New System.Windows.Forms.MenuItem
        Me.mnuSaveList = New System.Windows.Forms.MenuItem
        Me.mnusp5 = New System.Windows.Forms.MenuItem
        Me.mnuitemListView = New System.Windows.Forms.MenuItem
        Me.mnuitmListViewDetails = New System.Windows.Forms.MenuItem
        Me.mnuitmListViewThumbnails = New System.Windows.Forms.MenuItem
        Me.mnusp6 = New System.Windows.Forms.MenuItem
        Me.mnuitmRefreshList = New System.Windows.Forms.MenuItem
        Me.icontfMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.imglstToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.grpSettings = New System.Windows.Forms.GroupBox
        Me.cmbWallpaperStyle = New System.Windows.Forms.ComboBox
        Me.datepickerByHour = New System.Windows.Forms.DateTimePicker
        Me.rdbtnSwitchByTimer = New System.Windows.Forms.RadioButton
        Me.chkWindowsStartSwitch = New System.Windows.Forms.CheckBox
        Me.lblThumbSize = New System.Windows.Forms.Label
        Me.trkbarThumbSize = New System.Windows.Forms.TrackBar
        Me.radbtnRandomSwitch = New System.Windows.Forms.RadioButton
        Me.btnResetNextSwitch = New System.Windows.Forms.Button
        Me.txtTimeBetweenSwitchs = New System.Windows.Forms.TextBox
        Me.lblT5 = New System.Windows.Forms.Label
        Me.lblT4 = New System.Windows.Forms.Label
        Me.chkRepeat = New System.Windows.Forms.CheckBox
        Me.lblT7 = New System.Windows.Forms.Label
        Me.radbtnNormalSwitch = New System.Windows.Forms.RadioButton
        Me.lblT8 = New System.Windows.Forms.Label
        Me.btnApplyThumbSize = New System.Windows.Forms.Button
        Me.lblT10 = New System.Windows.Forms.Label
        Me.chkLunchMiniMode = New System.Windows.Forms.CheckBox
        Me.rdbtnSwitchByHour = New System.Windows.Forms.RadioButton
        Me.lblT11 = New System.Windows.Forms.Label
        Me.tmrSwitchWallpaper = New System.Windows.Forms.Timer(Me.components)
        Me.tooltipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlbMain = New System.Windows.Forms.ToolBar
        Me.tlbbtnWallpapersList = New System.Windows.Forms.ToolBarButton
        Me.tlbbtnSettings = New System.Windows.Forms.ToolBarButton
        Me.tlbsp3 = New System.Windows.Forms.ToolBarButton
        Me.tlbbtnAutoswitch = New System.Windows.Forms.ToolBarButton
        Me.tlbsp1 = New System.Windows.Forms.ToolBarButton
        Me.tlbbtnAbout = New System.Windows.Forms.ToolBarButton
        Me.tlbsp2 = New System.Windows.Forms.ToolBarButton
        Me.tlbbtnHelp = New System.Windows.Forms.ToolBarButton
        Me.tlbsp4 = New System.Windows.Forms.ToolBarButton
        Me.tlbbtnExit = New System.Windows.Forms.ToolBarButton
        Me.prgbarMain = New System.Windows.Forms.ProgressBar
        Me.tmrSplash = New System.Windows.Forms.Timer(Me.components)
        Me.panelSplash = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblSplashTimer = New System.Windows.Forms.Label
        Me.lblSplashAutoSwitch = New System.Windows.Forms.Label
        Me.lblAxi = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.grpLog = New System.Windows.Forms.GroupBox
        Me.lstSystemLog = New System.Windows.Forms.ListBox
        Me.ToolTipLog = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnStopAllThreads = New System.Windows.Forms.Button
        Me.grpPreview.SuspendLayout()
        CType(Me.panT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panWallpapersCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panCurrentWallpaper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panT4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panNextSwitch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFilesList.SuspendLayout()
        Me.grpSettings.SuspendLayout()
        CType(Me.trkbarThumbSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSplash.SuspendLayout()
        Me.grpLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpPreview
        '
        Me.grpPreview.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.grpPreview.Controls.Add(Me.lblFileName)
        Me.grpPreview.Controls.Add(Me.picPreview)
        Me.grpPreview.Controls.Add(Me.lblT1)
        Me.grpPreview.Controls.Add(Me.lblT2)
        Me.grpPreview.Controls.Add(Me.lblFileSize)
        Me.grpPreview.Controls.Add(Me.lblT3)
        Me.grpPreview.Controls.Add(Me.lblFileDates)
        Me.grpPreview.Controls.Add(Me.picLogo)
        Me.grpPreview.Controls.Add(Me.lblT9)
        Me.grpPreview.Controls.Add(Me.lblImageUsed)
        Me.grpPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.grpPreview.Location = New System.Drawing.Point(440, 8)
        Me.grpPreview.Name = "grpPreview"
        Me.grpPreview.Size = New System.Drawing.Size(272, 304)
        Me.grpPreview.TabIndex = 4
        Me.grpPreview.TabStop = False
        Me.grpPreview.Text = "Preview and File Information"
        '
        'lblFileName
        '
        Me.lblFileName.BackColor = System.Drawing.Color.Transparent
        Me.lblFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(64, 208)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(200, 16)
        Me.lblFileName.TabIndex = 1
        '
        'picPreview
        '
        Me.picPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPreview.Location = New System.Drawing.Point(8, 16)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(256, 184)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPreview.TabIndex = 0
        Me.picPreview.TabStop = False
        '
        'lblT1
        '
        Me.lblT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT1.ForeColor = System.Drawing.Color.Navy
        Me.lblT1.Location = New System.Drawing.Point(8, 208)
        Me.lblT1.Name = "lblT1"
        Me.lblT1.Size = New System.Drawing.Size(64, 16)
        Me.lblT1.TabIndex = 1
        Me.lblT1.Text = "File Name:"
        '
        'lblT2
        '
        Me.lblT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT2.ForeColor = System.Drawing.Color.Navy
        Me.lblT2.Location = New System.Drawing.Point(8, 232)
        Me.lblT2.Name = "lblT2"
        Me.lblT2.Size = New System.Drawing.Size(32, 16)
        Me.lblT2.TabIndex = 1
        Me.lblT2.Text = "Size:"
        '
        'lblFileSize
        '
        Me.lblFileSize.BackColor = System.Drawing.Color.Transparent
        Me.lblFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblFileSize.Location = New System.Drawing.Point(40, 232)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(216, 16)
        Me.lblFileSize.TabIndex = 1
        '
        'lblT3
        '
        Me.lblT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT3.ForeColor = System.Drawing.Color.Navy
        Me.lblT3.Location = New System.Drawing.Point(8, 280)
        Me.lblT3.Name = "lblT3"
        Me.lblT3.Size = New System.Drawing.Size(88, 16)
        Me.lblT3.TabIndex = 1
        Me.lblT3.Text = "Date Created:"
        '
        'lblFileDates
        '
        Me.lblFileDates.BackColor = System.Drawing.Color.Transparent
        Me.lblFileDates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblFileDates.Location = New System.Drawing.Point(104, 280)
        Me.lblFileDates.Name = "lblFileDates"
        Me.lblFileDates.Size = New System.Drawing.Size(160, 16)
        Me.lblFileDates.TabIndex = 1
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(80, 64)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(168, 120)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'lblT9
        '
        Me.lblT9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT9.ForeColor = System.Drawing.Color.Navy
        Me.lblT9.Location = New System.Drawing.Point(8, 256)
        Me.lblT9.Name = "lblT9"
        Me.lblT9.Size = New System.Drawing.Size(32, 16)
        Me.lblT9.TabIndex = 1
        Me.lblT9.Text = "Used:"
        '
        'lblImageUsed
        '
        Me.lblImageUsed.BackColor = System.Drawing.Color.Transparent
        Me.lblImageUsed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblImageUsed.Location = New System.Drawing.Point(40, 256)
        Me.lblImageUsed.Name = "lblImageUsed"
        Me.lblImageUsed.Size = New System.Drawing.Size(216, 16)
        Me.lblImageUsed.TabIndex = 1
        '
        'lstFiles
        '
        Me.lstFiles.Alignment = System.Windows.Forms.ListViewAlignment.Default
        Me.lstFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFilename, Me.colPath, Me.colFileSize, Me.colFileUsed, Me.colFileResolution, Me.colWallpaperStyle})
        Me.lstFiles.ContextMenu = Me.conmnuFileList
        Me.lstFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lstFiles.FullRowSelect = True
        Me.lstFiles.GridLines = True
        Me.lstFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstFiles.LargeImageList = Me.imglstThumbnails
        Me.lstFiles.Location = New System.Drawing.Point(8, 16)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(328, 312)
        Me.lstFiles.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstFiles.TabIndex = 5
        Me.lstFiles.View = System.Windows.Forms.View.Details
        '
        'colFilename
        '
        Me.colFilename.Text = "File Name"
        Me.colFilename.Width = 105
        '
        'colPath
        '
        Me.colPath.Text = "Path"
        Me.colPath.Width = 166
        '
        'colFileSize
        '
        Me.colFileSize.Text = "Size"
        '
        'colFileUsed
        '
        Me.colFileUsed.Text = "Used"
        Me.colFileUsed.Width = 45
        '
        'colFileResolution
        '
        Me.colFileResolution.Text = "Resolution"
        Me.colFileResolution.Width = 70
        '
        'colWallpaperStyle
        '
        Me.colWallpaperStyle.Text = "Style"
        '
        'conmnuFileList
        '
        Me.conmnuFileList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmRemoveItem, Me.conmnuitmRenameFile, Me.conmnuitmShowLargePreview, Me.mnusp10, Me.conmnuitmUsed, Me.conmnuitmStyle, Me.conmnusp1, Me.conmnuitmView})
        '
        'conmnuitmRemoveItem
        '
        Me.conmnuitmRemoveItem.Index = 0
        Me.conmnuitmRemoveItem.Text = "Remove"
        '
        'conmnuitmRenameFile
        '
        Me.conmnuitmRenameFile.Index = 1
        Me.conmnuitmRenameFile.Text = "Rename"
        '
        'conmnuitmShowLargePreview
        '
        Me.conmnuitmShowLargePreview.Index = 2
        Me.conmnuitmShowLargePreview.Text = "Show Large Preview"
        '
        'mnusp10
        '
        Me.mnusp10.Index = 3
        Me.mnusp10.Text = "-"
        '
        'conmnuitmUsed
        '
        Me.conmnuitmUsed.Index = 4
        Me.conmnuitmUsed.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmMarkUsed, Me.conmnuitmMarkNotUsed})
        Me.conmnuitmUsed.Text = "Used"
        '
        'conmnuitmMarkUsed
        '
        Me.conmnuitmMarkUsed.Index = 0
        Me.conmnuitmMarkUsed.Text = "Yes"
        '
        'conmnuitmMarkNotUsed
        '
        Me.conmnuitmMarkNotUsed.Index = 1
        Me.conmnuitmMarkNotUsed.Text = "No"
        '
        'conmnuitmStyle
        '
        Me.conmnuitmStyle.Index = 5
        Me.conmnuitmStyle.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmStyleDefault, Me.conmnuitmStyleStreched, Me.conmnuitmStyleTiled, Me.conmnuitmStyleCentered})
        Me.conmnuitmStyle.Text = "Style"
        '
        'conmnuitmStyleDefault
        '
        Me.conmnuitmStyleDefault.Index = 0
        Me.conmnuitmStyleDefault.Text = "Default"
        '
        'conmnuitmStyleStreched
        '
        Me.conmnuitmStyleStreched.Index = 1
        Me.conmnuitmStyleStreched.Text = "Stretched"
        '
        'conmnuitmStyleTiled
        '
        Me.conmnuitmStyleTiled.Index = 2
        Me.conmnuitmStyleTiled.Text = "Tiled"
        '
        'conmnuitmStyleCentered
        '
        Me.conmnuitmStyleCentered.Index = 3
        Me.conmnuitmStyleCentered.Text = "Centered"
        '
        'conmnusp1
        '
        Me.conmnusp1.Index = 6
        Me.conmnusp1.Text = "-"
        '
        'conmnuitmView
        '
        Me.conmnuitmView.Index = 7
        Me.conmnuitmView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmDetails, Me.conmnuitmThumb})
        Me.conmnuitmView.Text = "View"
        '
        'conmnuitmDetails
        '
        Me.conmnuitmDetails.Checked = True
        Me.conmnuitmDetails.Index = 0
        Me.conmnuitmDetails.Text = "Details"
        '
        'conmnuitmThumb
        '
        Me.conmnuitmThumb.Index = 1
        Me.conmnuitmThumb.Text = "Thumbnails"
        '
        'imglstThumbnails
        '
        Me.imglstThumbnails.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.imglstThumbnails.ImageSize = New System.Drawing.Size(48, 48)
        Me.imglstThumbnails.TransparentColor = System.Drawing.Color.Transparent
        '
        'stbarMain
        '
        Me.stbarMain.Location = New System.Drawing.Point(0, 417)
        Me.stbarMain.Name = "stbarMain"
        Me.stbarMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.panT1, Me.panWallpapersCount, Me.panT2, Me.panCurrentWallpaper, Me.panT4, Me.panNextSwitch})
        Me.stbarMain.ShowPanels = True
        Me.stbarMain.Size = New System.Drawing.Size(720, 24)
        Me.stbarMain.TabIndex = 7
        '
        'panT1
        '
        Me.panT1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.panT1.Text = "Wallpapers:"
        Me.panT1.Width = 65
        '
        'panWallpapersCount
        '
        Me.panWallpapersCount.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.panWallpapersCount.Text = "0"
        Me.panWallpapersCount.Width = 35
        '
        'panT2
        '
        Me.panT2.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.panT2.Text = "   Current Wallpaper:"
        Me.panT2.Width = 110
        '
        'panCurrentWallpaper
        '
        Me.panCurrentWallpaper.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.panCurrentWallpaper.Text = "None"
        Me.panCurrentWallpaper.Width = 354
        '
        'panT4
        '
        Me.panT4.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.panT4.Text = "   Next Switch:"
        Me.panT4.Width = 80
        '
        'panNextSwitch
        '
        Me.panNextSwitch.Width = 60
        '
        'grpFilesList
        '
        Me.grpFilesList.Controls.Add(Me.lblListFileName)
        Me.grpFilesList.Controls.Add(Me.lstFiles)
        Me.grpFilesList.Controls.Add(Me.btnRemoveItemFromList)
        Me.grpFilesList.Controls.Add(Me.btnNewList)
        Me.grpFilesList.Controls.Add(Me.btnOpenWallpapersList)
        Me.grpFilesList.Controls.Add(Me.btnSaveWallpapersList)
        Me.grpFilesList.Controls.Add(Me.btnSaveAs)
        Me.grpFilesList.Controls.Add(Me.btnAddFileToList)
        Me.grpFilesList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.grpFilesList.Location = New System.Drawing.Point(72, 8)
        Me.grpFilesList.Name = "grpFilesList"
        Me.grpFilesList.Size = New System.Drawing.Size(360, 360)
        Me.grpFilesList.TabIndex = 8
        Me.grpFilesList.TabStop = False
        Me.grpFilesList.Text = "Wallpapers List"
        '
        'lblListFileName
        '
        Me.lblListFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblListFileName.Location = New System.Drawing.Point(8, 336)
        Me.lblListFileName.Name = "lblListFileName"
        Me.lblListFileName.Size = New System.Drawing.Size(344, 14)
        Me.lblListFileName.TabIndex = 6
        Me.lblListFileName.Text = "New List"
        '
        'btnRemoveItemFromList
        '
        Me.btnRemoveItemFromList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnRemoveItemFromList.Image = CType(resources.GetObject("btnRemoveItemFromList.Image"), System.Drawing.Image)
        Me.btnRemoveItemFromList.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemoveItemFromList.Location = New System.Drawing.Point(328, 48)
        Me.btnRemoveItemFromList.Name = "btnRemoveItemFromList"
        Me.btnRemoveItemFromList.Size = New System.Drawing.Size(24, 24)
        Me.btnRemoveItemFromList.TabIndex = 9
        '
        'btnNewList
        '
        Me.btnNewList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnNewList.Image = CType(resources.GetObject("btnNewList.Image"), System.Drawing.Image)
        Me.btnNewList.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNewList.Location = New System.Drawing.Point(328, 88)
        Me.btnNewList.Name = "btnNewList"
        Me.btnNewList.Size = New System.Drawing.Size(24, 24)
        Me.btnNewList.TabIndex = 9
        '
        'btnOpenWallpapersList
        '
        Me.btnOpenWallpapersList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnOpenWallpapersList.Image = CType(resources.GetObject("btnOpenWallpapersList.Image"), System.Drawing.Image)
        Me.btnOpenWallpapersList.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnOpenWallpapersList.Location = New System.Drawing.Point(328, 120)
        Me.btnOpenWallpapersList.Name = "btnOpenWallpapersList"
        Me.btnOpenWallpapersList.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenWallpapersList.TabIndex = 9
        '
        'btnSaveWallpapersList
        '
        Me.btnSaveWallpapersList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnSaveWallpapersList.Image = CType(resources.GetObject("btnSaveWallpapersList.Image"), System.Drawing.Image)
        Me.btnSaveWallpapersList.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSaveWallpapersList.Location = New System.Drawing.Point(328, 152)
        Me.btnSaveWallpapersList.Name = "btnSaveWallpapersList"
        Me.btnSaveWallpapersList.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveWallpapersList.TabIndex = 9
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnSaveAs.Image = CType(resources.GetObject("btnSaveAs.Image"), System.Drawing.Image)
        Me.btnSaveAs.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSaveAs.Location = New System.Drawing.Point(328, 184)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveAs.TabIndex = 9
        Me.tooltipMain.SetToolTip(Me.btnSaveAs, "Save Wallpapers List as...")
        '
        'btnAddFileToList
        '
        Me.btnAddFileToList.ContextMenu = Me.conmnuAddItemToList
        Me.btnAddFileToList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnAddFileToList.Image = CType(resources.GetObject("btnAddFileToList.Image"), System.Drawing.Image)
        Me.btnAddFileToList.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddFileToList.Location = New System.Drawing.Point(328, 16)
        Me.btnAddFileToList.Name = "btnAddFileToList"
        Me.btnAddFileToList.Size = New System.Drawing.Size(24, 24)
        Me.btnAddFileToList.TabIndex = 9
        '
        'conmnuAddItemToList
        '
        Me.conmnuAddItemToList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conmnuitmAddFileToList, Me.conmnuitmAddFolderToList})
        '
        'conmnuitmAddFileToList
        '
        Me.conmnuitmAddFileToList.Index = 0
        Me.conmnuitmAddFileToList.Text = "File/s"
        '
        'conmnuitmAddFolderToList
        '
        Me.conmnuitmAddFolderToList.Index = 1
        Me.conmnuitmAddFolderToList.Text = "Folder"
        '
        'conmnuMain
        '
        Me.conmnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRestorProgram, Me.conmnuitmAutoswitch, Me.conmnusp3, Me.mnuWallpapers, Me.conmnusp2, Me.mnuExitProgram})
        '
        'mnuRestorProgram
        '
        Me.mnuRestorProgram.Index = 0
        Me.mnuRestorProgram.Text = "Restore"
        '
        'conmnuitmAutoswitch
        '
        Me.conmnuitmAutoswitch.Index = 1
        Me.conmnuitmAutoswitch.Text = "Start Auto Switch"
        '
        'conmnusp3
        '
        Me.conmnusp3.Index = 2
        Me.conmnusp3.Text = "-"
        '
        'mnuWallpapers
        '
        Me.mnuWallpapers.Index = 3
        Me.mnuWallpapers.Text = "Wallpapers"
        '
        'conmnusp2
        '
        Me.conmnusp2.Index = 4
        Me.conmnusp2.Text = "-"
        '
        'mnuExitProgram
        '
        Me.mnuExitProgram.Index = 5
        Me.mnuExitProgram.Text = "Exit"
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuList, Me.mnuEdit, Me.mnuWallpapersList})
        '
        'mnuList
        '
        Me.mnuList.Index = 0
        Me.mnuList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuitmSaveSettings, Me.mnusp2, Me.mnuExit})
        Me.mnuList.Text = "File"
        '
        'mnuitmSaveSettings
        '
        Me.mnuitmSaveSettings.Index = 0
        Me.mnuitmSaveSettings.Text = "Save Settings"
        '
        'mnusp2
        '
        Me.mnusp2.Index = 1
        Me.mnusp2.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 2
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuExit.Text = "Exit"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddFiles, Me.mnuRemoveFile, Me.mnuitmRenameFile, Me.mnuSetAsWallpaper, Me.mnuitmShowLargePreview, Me.mnusp3, Me.mnuitmUsed, Me.mnusp4, Me.mnuitmSelectAll, Me.mnuitmDeselectAll, Me.mnusp9, Me.mnuitmClearSystemLog})
        Me.mnuEdit.Text = "Edit"
        '
        'mnuAddFiles
        '
        Me.mnuAddFiles.Index = 0
        Me.mnuAddFiles.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftA
        Me.mnuAddFiles.Text = "Add"
        '
        'mnuRemoveFile
        '
        Me.mnuRemoveFile.Index = 1
        Me.mnuRemoveFile.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.mnuRemoveFile.Text = "Remove"
        '
        'mnuitmRenameFile
        '
        Me.mnuitmRenameFile.Index = 2
        Me.mnuitmRenameFile.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.mnuitmRenameFile.Text = "Rename"
        '
        'mnuSetAsWallpaper
        '
        Me.mnuSetAsWallpaper.Index = 3
        Me.mnuSetAsWallpaper.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Me.mnuSetAsWallpaper.Text = "Set As Wallpaper"
        '
        'mnuitmShowLargePreview
        '
        Me.mnuitmShowLargePreview.Index = 4
        Me.mnuitmShowLargePreview.Text = "Show Large Preview"
        '
        'mnusp3
        '
        Me.mnusp3.Index = 5
        Me.mnusp3.Text = "-"
        '
        'mnuitmUsed
        '
        Me.mnuitmUsed.Index = 6
        Me.mnuitmUsed.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuitmUsedYes, Me.mnuitmUsedNo})
        Me.mnuitmUsed.Text = "Used"
        '
        'mnuitmUsedYes
        '
        Me.mnuitmUsedYes.Index = 0
        Me.mnuitmUsedYes.Text = "Yes"
        '
        'mnuitmUsedNo
        '
        Me.mnuitmUsedNo.Index = 1
        Me.mnuitmUsedNo.Text = "No"
        '
        'mnusp4
        '
        Me.mnusp4.Index = 7
        Me.mnusp4.Text = "-"
        '
        'mnuitmSelectAll
        '
        Me.mnuitmSelectAll.Index = 8
        Me.mnuitmSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuitmSelectAll.Text = "Select All"
        '
        'mnuitmDeselectAll
        '
        Me.mnuitmDeselectAll.Index = 9
        Me.mnuitmDeselectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftD
        Me.mnuitmDeselectAll.Text = "Deselect All"
        '
        'mnusp9
        '
        Me.mnusp9.Index = 10
        Me.mnusp9.Text = "-"
        '
        'mnuitmClearSystemLog
        '
        Me.mnuitmClearSystemLog.Index = 11
        Me.mnuitmClearSystemLog.Text = "Clear System Log"
        '
        'mnuWallpapersList
        '
        Me.mnuWallpapersList.Index = 2
        Me.mnuWallpapersList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewList, Me.mnuOpenList, Me.mnuSaveList, Me.mnusp5, Me.mnuitemListView, Me.mnusp6, Me.mnuitmRefreshList})
        Me.mnuWallpapersList.Text = "Wallpapers List"
        '
        'mnuNewList
        '
        Me.mnuNewList.Index = 0
        Me.mnuNewList.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNewList.Text = "New"
        '
        'mnuOpenList
        '
        Me.mnuOpenList.Index = 1
        Me.mnuOpenList.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpenList.Text = "Open"
        '
        'mnuSaveList
        '
        Me.mnuSaveList.Index = 2
        Me.mnuSaveList.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.mnuSaveList.Text = "Save"
        '
        'mnusp5
        '
        Me.mnusp5.Index = 3
        Me.mnusp5.Text = "-"
        '
        'mnuitemListView
        '
        Me.mnuitemListView.Index = 4
        Me.mnuitemListView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuitmListViewDetails, Me.mnuitmListViewThumbnails})
        Me.mnuitemListView.Text = "View"
        '
        'mnuitmListViewDetails
        '
        Me.mnuitmListViewDetails.Checked = True
        Me.mnuitmListViewDetails.Index = 0
        Me.mnuitmListViewDetails.Text = "Details"
        '
        'mnuitmListViewThumbnails
        '
        Me.mnuitmListViewThumbnails.Index = 1
        Me.mnuitmListViewThumbnails.Text = "Thumbnails"
        '
        'mnusp6
        '
        Me.mnusp6.Index = 5
        Me.mnusp6.Text = "-"
        '
        'mnuitmRefreshList
        '
        Me.mnuitmRefreshList.Index = 6
        Me.mnuitmRefreshList.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuitmRefreshList.Text = "Refresh"
        '
        'icontfMain
        '
        Me.icontfMain.ContextMenu = Me.conmnuMain
        Me.icontfMain.Icon = CType(resources.GetObject("icontfMain.Icon"), System.Drawing.Icon)
        Me.icontfMain.Text = "NotifyIcon1"
        Me.icontfMain.Visible = True
        '
        'imglstToolbar
        '
        Me.imglstToolbar.ImageSize = New System.Drawing.Size(32, 32)
        Me.imglstToolbar.ImageStream = CType(resources.GetObject("imglstToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstToolbar.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpSettings
        '
        Me.grpSettings.Controls.Add(Me.cmbWallpaperStyle)
        Me.grpSettings.Controls.Add(Me.datepickerByHour)
        Me.grpSettings.Controls.Add(Me.rdbtnSwitchByTimer)
        Me.grpSettings.Controls.Add(Me.chkWindowsStartSwitch)
        Me.grpSettings.Controls.Add(Me.lblThumbSize)
        Me.grpSettings.Controls.Add(Me.trkbarThumbSize)
        Me.grpSettings.Controls.Add(Me.radbtnRandomSwitch)
        Me.grpSettings.Controls.Add(Me.btnResetNextSwitch)
        Me.grpSettings.Controls.Add(Me.txtTimeBetweenSwitchs)
        Me.grpSettings.Controls.Add(Me.lblT5)
        Me.grpSettings.Controls.Add(Me.lblT4)
        Me.grpSettings.Controls.Add(Me.chkRepeat)
        Me.grpSettings.Controls.Add(Me.lblT7)
        Me.grpSettings.Controls.Add(Me.radbtnNormalSwitch)
        Me.grpSettings.Controls.Add(Me.lblT8)
        Me.grpSettings.Controls.Add(Me.btnApplyThumbSize)
        Me.grpSettings.Controls.Add(Me.lblT10)
        Me.grpSettings.Controls.Add(Me.chkLunchMiniMode)
        Me.grpSettings.Controls.Add(Me.rdbtnSwitchByHour)
        Me.grpSettings.Controls.Add(Me.lblT11)
        Me.grpSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.grpSettings.Location = New System.Drawing.Point(72, 8)
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.Size = New System.Drawing.Size(360, 360)
        Me.grpSettings.TabIndex = 10
        Me.grpSettings.TabStop = False
        Me.grpSettings.Text = "Settings"
        Me.grpSettings.Visible = False
        '
        'cmbWallpaperStyle
        '
        Me.cmbWallpaperStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cmbWallpaperStyle.Items.AddRange(New Object() {"Centered", "Tiled", "Stretched"})
        Me.cmbWallpaperStyle.Location = New System.Drawing.Point(24, 328)
        Me.cmbWallpaperStyle.Name = "cmbWallpaperStyle"
        Me.cmbWallpaperStyle.Size = New System.Drawing.Size(160, 21)
        Me.cmbWallpaperStyle.TabIndex = 16
        Me.cmbWallpaperStyle.Text = "Stretched"
        '
        'datepickerByHour
        '
        Me.datepickerByHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.datepickerByHour.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.datepickerByHour.Location = New System.Drawing.Point(80, 208)
        Me.datepickerByHour.Name = "datepickerByHour"
        Me.datepickerByHour.ShowUpDown = True
        Me.datepickerByHour.Size = New System.Drawing.Size(96, SPI_SETDESKWALLPAPER)
        Me.datepickerByHour.TabIndex = 15
        '
        'rdbtnSwitchByTimer
        '
        Me.rdbtnSwitchByTimer.AutoCheck = False
        Me.rdbtnSwitchByTimer.Checked = True
        Me.rdbtnSwitchByTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.rdbtnSwitchByTimer.Location = New System.Drawing.Point(24, 168)
        Me.rdbtnSwitchByTimer.Name = "rdbtnSwitchByTimer"
        Me.rdbtnSwitchByTimer.Size = New System.Drawing.Size(56, 16)
        Me.rdbtnSwitchByTimer.TabIndex = 14
        Me.rdbtnSwitchByTimer.Text = "Timer"
        '
        'chkWindowsStartSwitch
        '
        Me.chkWindowsStartSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.chkWindowsStartSwitch.Location = New System.Drawing.Point(24, 72)
        Me.chkWindowsStartSwitch.Name = "chkWindowsStartSwitch"
        Me.chkWindowsStartSwitch.Size = New System.Drawing.Size(120, 16)
        Me.chkWindowsStartSwitch.TabIndex = 1
        Me.chkWindowsStartSwitch.Text = "Switch Wallpaper"
        '
        'lblThumbSize
        '
        Me.lblThumbSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblThumbSize.Location = New System.Drawing.Point(112, 248)
        Me.lblThumbSize.Name = "lblThumbSize"
        Me.lblThumbSize.Size = New System.Drawing.Size(40, 16)
        Me.lblThumbSize.TabIndex = 13
        Me.lblThumbSize.Text = "245"
        Me.lblThumbSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'trkbarThumbSize
        '
        Me.trkbarThumbSize.AutoSize = False
        Me.trkbarThumbSize.LargeChange = 16
        Me.trkbarThumbSize.Location = New System.Drawing.Point(16, 264)
        Me.trkbarThumbSize.Maximum = 256
        Me.trkbarThumbSize.Minimum = 16
        Me.trkbarThumbSize.Name = "trkbarThumbSize"
        Me.trkbarThumbSize.Size = New System.Drawing.Size(176, 32)
        Me.trkbarThumbSize.SmallChange = 4
        Me.trkbarThumbSize.TabIndex = 12
        Me.trkbarThumbSize.TickFrequency = 8
        Me.trkbarThumbSize.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.trkbarThumbSize.Value = 245
        '
        'radbtnRandomSwitch
        '
        Me.radbtnRandomSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.radbtnRandomSwitch.Location = New System.Drawing.Point(24, 120)
        Me.radbtnRandomSwitch.Name = "radbtnRandomSwitch"
        Me.radbtnRandomSwitch.Size = New System.Drawing.Size(72, 16)
        Me.radbtnRandomSwitch.TabIndex = 11
        Me.radbtnRandomSwitch.Text = "Random"
        '
        'btnResetNextSwitch
        '
        Me.btnResetNextSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnResetNextSwitch.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnResetNextSwitch.Location = New System.Drawing.Point(160, 168)
        Me.btnResetNextSwitch.Name = "btnResetNextSwitch"
        Me.btnResetNextSwitch.Size = New System.Drawing.Size(18, 21)
        Me.btnResetNextSwitch.TabIndex = 10
        Me.btnResetNextSwitch.Text = "R"
        Me.tooltipMain.SetToolTip(Me.btnResetNextSwitch, "Reset Next Switch")
        '
        'txtTimeBetweenSwitchs
        '
        Me.txtTimeBetweenSwitchs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.txtTimeBetweenSwitchs.Location = New System.Drawing.Point(80, 168)
        Me.txtTimeBetweenSwitchs.MaxLength = 5
        Me.txtTimeBetweenSwitchs.Name = "txtTimeBetweenSwitchs"
        Me.txtTimeBetweenSwitchs.Size = New System.Drawing.Size(80, SPI_SETDESKWALLPAPER)
        Me.txtTimeBetweenSwitchs.TabIndex = 3
        Me.txtTimeBetweenSwitchs.Text = "60"
        Me.txtTimeBetweenSwitchs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblT5
        '
        Me.lblT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT5.ForeColor = System.Drawing.Color.Navy
        Me.lblT5.Location = New System.Drawing.Point(16, 144)
        Me.lblT5.Name = "lblT5"
        Me.lblT5.Size = New System.Drawing.Size(128, 16)
        Me.lblT5.TabIndex = 2
        Me.lblT5.Text = "Switch Modes"
        '
        'lblT4
        '
        Me.lblT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT4.ForeColor = System.Drawing.Color.Navy
        Me.lblT4.Location = New System.Drawing.Point(160, 24)
        Me.lblT4.Name = "lblT4"
        Me.lblT4.Size = New System.Drawing.Size(128, 16)
        Me.lblT4.TabIndex = 0
        Me.lblT4.Text = "Auto Switch Wallpaper"
        '
        'chkRepeat
        '
        Me.chkRepeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.chkRepeat.Location = New System.Drawing.Point(168, 48)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(72, 16)
        Me.chkRepeat.TabIndex = 1
        Me.chkRepeat.Text = "Repeat"
        '
        'lblT7
        '
        Me.lblT7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT7.ForeColor = System.Drawing.Color.Navy
        Me.lblT7.Location = New System.Drawing.Point(16, 96)
        Me.lblT7.Name = "lblT7"
        Me.lblT7.Size = New System.Drawing.Size(72, 16)
        Me.lblT7.TabIndex = 0
        Me.lblT7.Text = "Switch order"
        '
        'radbtnNormalSwitch
        '
        Me.radbtnNormalSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.radbtnNormalSwitch.Location = New System.Drawing.Point(104, 120)
        Me.radbtnNormalSwitch.Name = "radbtnNormalSwitch"
        Me.radbtnNormalSwitch.Size = New System.Drawing.Size(64, 16)
        Me.radbtnNormalSwitch.TabIndex = 11
        Me.radbtnNormalSwitch.Text = "Normal"
        '
        'lblT8
        '
        Me.lblT8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT8.ForeColor = System.Drawing.Color.Navy
        Me.lblT8.Location = New System.Drawing.Point(16, 248)
        Me.lblT8.Name = "lblT8"
        Me.lblT8.Size = New System.Drawing.Size(96, 16)
        Me.lblT8.TabIndex = 0
        Me.lblT8.Text = "Thumbnails Size"
        '
        'btnApplyThumbSize
        '
        Me.btnApplyThumbSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnApplyThumbSize.Image = CType(resources.GetObject("btnApplyThumbSize.Image"), System.Drawing.Image)
        Me.btnApplyThumbSize.Location = New System.Drawing.Point(192, 264)
        Me.btnApplyThumbSize.Name = "btnApplyThumbSize"
        Me.btnApplyThumbSize.Size = New System.Drawing.Size(32, 32)
        Me.btnApplyThumbSize.TabIndex = 10
        Me.btnApplyThumbSize.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tooltipMain.SetToolTip(Me.btnApplyThumbSize, "Reset Next Switch")
        '
        'lblT10
        '
        Me.lblT10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT10.ForeColor = System.Drawing.Color.Navy
        Me.lblT10.Location = New System.Drawing.Point(16, 24)
        Me.lblT10.Name = "lblT10"
        Me.lblT10.Size = New System.Drawing.Size(128, 16)
        Me.lblT10.TabIndex = 2
        Me.lblT10.Text = "When Windows Starts"
        '
        'chkLunchMiniMode
        '
        Me.chkLunchMiniMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.chkLunchMiniMode.Location = New System.Drawing.Point(24, 48)
        Me.chkLunchMiniMode.Name = "chkLunchMiniMode"
        Me.chkLunchMiniMode.Size = New System.Drawing.Size(128, 16)
        Me.chkLunchMiniMode.TabIndex = 1
        Me.chkLunchMiniMode.Text = "Lunch Auto Switch"
        '
        'rdbtnSwitchByHour
        '
        Me.rdbtnSwitchByHour.AutoCheck = False
        Me.rdbtnSwitchByHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.rdbtnSwitchByHour.Location = New System.Drawing.Point(24, 208)
        Me.rdbtnSwitchByHour.Name = "rdbtnSwitchByHour"
        Me.rdbtnSwitchByHour.Size = New System.Drawing.Size(48, 16)
        Me.rdbtnSwitchByHour.TabIndex = 14
        Me.rdbtnSwitchByHour.Text = "Hour"
        '
        'lblT11
        '
        Me.lblT11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT11.ForeColor = System.Drawing.Color.Navy
        Me.lblT11.Location = New System.Drawing.Point(16, 304)
        Me.lblT11.Name = "lblT11"
        Me.lblT11.Size = New System.Drawing.Size(152, 16)
        Me.lblT11.TabIndex = 0
        Me.lblT11.Text = "Default Wallpaper Style"
        '
        'tmrSwitchWallpaper
        '
        Me.tmrSwitchWallpaper.Interval = 1000
        '
        'tlbMain
        '
        Me.tlbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tlbbtnWallpapersList, Me.tlbbtnSettings, Me.tlbsp3, Me.tlbbtnAutoswitch, Me.tlbsp1, Me.tlbbtnAbout, Me.tlbsp2, Me.tlbbtnHelp, Me.tlbsp4, Me.tlbbtnExit})
        Me.tlbMain.ButtonSize = New System.Drawing.Size(62, 52)
        Me.tlbMain.Divider = False
        Me.tlbMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.tlbMain.DropDownArrows = True
        Me.tlbMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.tlbMain.ImageList = Me.imglstToolbar
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.ShowToolTips = True
        Me.tlbMain.Size = New System.Drawing.Size(62, 417)
        Me.tlbMain.TabIndex = 12
        '
        'tlbbtnWallpapersList
        '
        Me.tlbbtnWallpapersList.ImageIndex = 0
        Me.tlbbtnWallpapersList.Pushed = True
        Me.tlbbtnWallpapersList.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tlbbtnWallpapersList.Text = "Wallpapers"
        '
        'tlbbtnSettings
        '
        Me.tlbbtnSettings.ImageIndex = 1
        Me.tlbbtnSettings.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tlbbtnSettings.Text = "Settings"
        '
        'tlbsp3
        '
        Me.tlbsp3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbbtnAutoswitch
        '
        Me.tlbbtnAutoswitch.ImageIndex = 4
        Me.tlbbtnAutoswitch.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tlbbtnAutoswitch.Text = "Auto Switch"
        '
        'tlbsp1
        '
        Me.tlbsp1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbbtnAbout
        '
        Me.tlbbtnAbout.ImageIndex = 2
        Me.tlbbtnAbout.Text = "About"
        '
        'tlbsp2
        '
        Me.tlbsp2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbbtnHelp
        '
        Me.tlbbtnHelp.ImageIndex = 5
        Me.tlbbtnHelp.Text = "Help"
        '
        'tlbsp4
        '
        Me.tlbsp4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbbtnExit
        '
        Me.tlbbtnExit.ImageIndex = 3
        Me.tlbbtnExit.Text = "Exit"
        '
        'prgbarMain
        '
        Me.prgbarMain.Location = New System.Drawing.Point(72, 376)
        Me.prgbarMain.Name = "prgbarMain"
        Me.prgbarMain.Size = New System.Drawing.Size(608, 16)
        Me.prgbarMain.Step = 1
        Me.prgbarMain.TabIndex = 10
        '
        'tmrSplash
        '
        Me.tmrSplash.Interval = 1000
        '
        'panelSplash
        '
        Me.panelSplash.BackgroundImage = CType(resources.GetObject("panelSplash.BackgroundImage"), System.Drawing.Image)
        Me.panelSplash.Controls.Add(Me.lblTitle)
        Me.panelSplash.Controls.Add(Me.lblSplashTimer)
        Me.panelSplash.Controls.Add(Me.lblSplashAutoSwitch)
        Me.panelSplash.Controls.Add(Me.lblAxi)
        Me.panelSplash.Controls.Add(Me.lblVersion)
        Me.panelSplash.Location = New System.Drawing.Point(712, 64)
        Me.panelSplash.Name = "panelSplash"
        Me.panelSplash.Size = New System.Drawing.Size(456, 336)
        Me.panelSplash.TabIndex = 13
        Me.panelSplash.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(80, 56)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(280, 168)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Wallpapers Manager Febuary 2006"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSplashTimer
        '
        Me.lblSplashTimer.BackColor = System.Drawing.Color.Transparent
        Me.lblSplashTimer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSplashTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblSplashTimer.Location = New System.Drawing.Point(8, 8)
        Me.lblSplashTimer.Name = "lblSplashTimer"
        Me.lblSplashTimer.Size = New System.Drawing.Size(16, 16)
        Me.lblSplashTimer.TabIndex = 0
        Me.lblSplashTimer.Text = "5"
        Me.lblSplashTimer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSplashAutoSwitch
        '
        Me.lblSplashAutoSwitch.BackColor = System.Drawing.Color.Transparent
        Me.lblSplashAutoSwitch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSplashAutoSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblSplashAutoSwitch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSplashAutoSwitch.Location = New System.Drawing.Point(144, 304)
        Me.lblSplashAutoSwitch.Name = "lblSplashAutoSwitch"
        Me.lblSplashAutoSwitch.Size = New System.Drawing.Size(184, 24)
        Me.lblSplashAutoSwitch.TabIndex = 0
        Me.lblSplashAutoSwitch.Text = "5"
        Me.lblSplashAutoSwitch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAxi
        '
        Me.lblAxi.BackColor = System.Drawing.Color.Transparent
        Me.lblAxi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblAxi.Location = New System.Drawing.Point(8, 304)
        Me.lblAxi.Name = "lblAxi"
        Me.lblAxi.Size = New System.Drawing.Size(88, 24)
        Me.lblAxi.TabIndex = 1
        Me.lblAxi.Text = "Made by Dana from JALRENIA 2006"
        Me.lblAxi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.DimGray
        Me.lblVersion.Location = New System.Drawing.Point(32, 200)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(400, 80)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpLog
        '
        Me.grpLog.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.grpLog.Controls.Add(Me.lstSystemLog)
        Me.grpLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.grpLog.Location = New System.Drawing.Point(440, 320)
        Me.grpLog.Name = "grpLog"
        Me.grpLog.Size = New System.Drawing.Size(272, 48)
        Me.grpLog.TabIndex = 15
        Me.grpLog.TabStop = False
        Me.grpLog.Text = "System Log"
        '
        'lstSystemLog
        '
        Me.lstSystemLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lstSystemLog.Location = New System.Drawing.Point(8, 16)
        Me.lstSystemLog.Name = "lstSystemLog"
        Me.lstSystemLog.Size = New System.Drawing.Size(256, 30)
        Me.lstSystemLog.Sorted = True
        Me.lstSystemLog.TabIndex = 0
        '
        'ToolTipLog
        '
        Me.ToolTipLog.AutoPopDelay = 2000
        Me.ToolTipLog.InitialDelay = 500
        Me.ToolTipLog.ReshowDelay = 100
        Me.ToolTipLog.ShowAlways = True
        '
        'btnStopAllThreads
        '
        Me.btnStopAllThreads.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStopAllThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnStopAllThreads.Location = New System.Drawing.Point(680, 376)
        Me.btnStopAllThreads.Name = "btnStopAllThreads"
        Me.btnStopAllThreads.Size = New System.Drawing.Size(32, 16)
        Me.btnStopAllThreads.TabIndex = 16
        Me.btnStopAllThreads.Text = "ESC"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(720, 441)
        Me.Controls.Add(Me.btnStopAllThreads)
        Me.Controls.Add(Me.grpLog)
        Me.Controls.Add(Me.panelSplash)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.stbarMain)
        Me.Controls.Add(Me.grpPreview)
        Me.Controls.Add(Me.prgbarMain)
        Me.Controls.Add(Me.grpFilesList)
        Me.Controls.Add(Me.grpSettings)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(680, 468)
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wallpapers Manager V0.4 - April 2006"
        Me.grpPreview.ResumeLayout(False)
        CType(Me.panT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panWallpapersCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panCurrentWallpaper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panT4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panNextSwitch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFilesList.ResumeLayout(False)
        Me.grpSettings.ResumeLayout(False)
        CType(Me.trkbarThumbSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSplash.ResumeLayout(False)
        Me.grpLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

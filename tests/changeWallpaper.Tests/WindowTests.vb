''' <summary>
''' Checks the main form's window-level behaviour: the help window, saving and reloading settings,
''' the closing handler, menu enabling, the Delete key in the timer box, toolbar panel switching,
''' the startup shortcut, the log tooltip and the stop button. Each test drives the shared main form
''' through its controls or through private handlers called with Run, then checks control state or
''' the files written. Tests that need rows fill the list with NewList first, and the config test
''' saves a list before saving settings so the list path can come back on load.
''' </summary>
Public Class WindowTests
    <Fact>
    Public Sub HelpShowsThePageTextAndMovingText()
        ' The help button is handled by the toolbar's ButtonClick handler, which opens the help
        ' form and keeps it on the main form.
        Run("tlbMain_ButtonClick", OBJfrmMain.tlbMain, New ToolBarButtonClickEventArgs(OBJfrmMain.tlbbtnHelp))
        Dim help As frmHelp = OBJfrmMain.OBJfrmHelp
        Assert.True(help.Visible)
        Assert.Contains("Wallpapers Manager - Help", help.AxWebBrowser1.Text)
        Assert.Contains("Auto switch", help.AxWebBrowser1.Text)
        ' The text read back from the browser must hold no markup characters, only the page's
        ' readable text.
        Assert.DoesNotContain("<", help.AxWebBrowser1.Text)
        Dim sText As String = help.lblMovingText.Text
        Assert.StartsWith(OBJfrmMain.Text & " Made by", sText)
        GetType(frmHelp).GetMethod("tmrMovingText_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(help, New Object() {Nothing, EventArgs.Empty})
        ' One tick moves the first character to the end, so "abc" becomes "bca".
        Assert.Equal(sText.Substring(1) & sText(0), help.lblMovingText.Text)

        help.Close()
        ' Closing the help form also clears the main form's reference to it.
        Assert.Null(OBJfrmMain.OBJfrmHelp)
    End Sub

    <Fact>
    Public Sub SettingsAndWindowSizeComeBackFromConfig()
        NewList("a.jpg")
        OBJfrmMain.SaveWallpapersList(Folder & "config.wpl", True)
        OBJfrmMain.WindowState = FormWindowState.Normal
        OBJfrmMain.Size = New Size(800, 600)
        OBJfrmMain.chkRepeat.Checked = False
        OBJfrmMain.cmbWallpaperStyle.Text = "Tiled"
        OBJfrmMain.txtTimeBetweenSwitchs.Text = "7"
        OBJfrmMain.SaveConfigToFile(Folder & "Config.axi")

        ' The defaults reset the saved values, and the style is then set to something other than
        ' Tiled, so each value read back after loading can only come from the file.
        OBJfrmMain.setDefautlSettings()
        OBJfrmMain.cmbWallpaperStyle.Text = "Centered"
        ' This makes sure the reset really changed the width; otherwise the size check after
        ' loading would prove nothing.
        Assert.NotEqual(800, OBJfrmMain.Width)
        OBJfrmMain.LoadConfigFromFile(Folder & "Config.axi")
        Assert.Equal(New Size(800, 600), OBJfrmMain.Size)
        Assert.False(OBJfrmMain.chkRepeat.Checked)
        Assert.Equal("Tiled", OBJfrmMain.cmbWallpaperStyle.Text)
        Assert.Equal("7", OBJfrmMain.txtTimeBetweenSwitchs.Text)
        ' The config also records the path of the last saved list, which is shown in
        ' lblListFileName after loading.
        Assert.Equal(Folder & "config.wpl", OBJfrmMain.lblListFileName.Text)
    End Sub

    <Fact>
    Public Sub ClosingSavesSettingsAndList()
        NewList("a.jpg", "b.jpg")
        OBJfrmMain.SaveWallpapersList(Folder & "closing.wpl", True)
        ' Row 0 is marked used only on the list control, so "Yes" can reach the list file only if
        ' the closing handler writes it.
        OBJfrmMain.lstFiles.Items(0).SubItems(3).Text = "Yes"
        OBJfrmMain.txtTimeBetweenSwitchs.Text = "42"
        Run("frmMain_Closing", Nothing, New ComponentModel.CancelEventArgs())

        ' Closing writes Config.axi in the startup folder; its sixth entry holds the switch
        ' interval and its seventh the list path.
        Dim sConfig() As String = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "Config.axi"))
        Assert.Equal("42", sConfig(5))
        Assert.Equal(Folder & "closing.wpl", sConfig(6))
        ' A list line reads name|folder|third column|used|style, and here it takes "Yes" and
        ' "Default" from row 0.
        Assert.Equal("a.jpg|" & Folder & "|" & Row(0)(2) & "|Yes|Default", IO.File.ReadAllLines(Folder & "closing.wpl")(0))
    End Sub

    <Fact>
    Public Sub MenusFollowTheSelectionAndTheListButtons()
        OBJfrmMain.btnNewList.Enabled = False
        OBJfrmMain.tlbbtnAutoswitch.Enabled = False
        ' With both buttons disabled, the popup disables the matching New List and Autoswitch menu
        ' items.
        Run("conmnuMain_Popup", Nothing, EventArgs.Empty)
        Assert.False(OBJfrmMain.mnuNewList.Enabled Or OBJfrmMain.conmnuitmAutoswitch.Enabled)
        NewList("a.jpg", "b.jpg")
        Run("conmnuMain_Popup", Nothing, EventArgs.Empty)
        Assert.True(OBJfrmMain.mnuNewList.Enabled And OBJfrmMain.mnuSaveList.Enabled And OBJfrmMain.conmnuitmAutoswitch.Enabled)

        OBJfrmMain.lstFiles.SelectedItems.Clear()
        Run("mnuEdit_Popup", Nothing, EventArgs.Empty)
        ' With no row selected, the Edit popup disables every command that acts on a row.
        Assert.False(OBJfrmMain.mnuRemoveFile.Enabled Or OBJfrmMain.mnuSetAsWallpaper.Enabled Or OBJfrmMain.mnuitmUsed.Enabled Or OBJfrmMain.mnuitmRenameFile.Enabled)
        ' A shortcut of the Edit menu works once a row is selected, without opening the menu.
        SelectOnly(0)
        ' Selecting alone enables these items, even though the Edit popup never ran.
        Assert.True(OBJfrmMain.mnuRemoveFile.Enabled And OBJfrmMain.mnuitmShowLargePreview.Enabled And OBJfrmMain.mnuitmRenameFile.Enabled)
        OBJfrmMain.lstFiles.Items(1).Selected = True
        ' Rename needs exactly one selected row, so a second selection disables it.
        Assert.False(OBJfrmMain.mnuitmRenameFile.Enabled)
    End Sub

    <Fact>
    Public Sub DelInTheTimerBoxIsNotTheRemoveShortcut()
        NewList("a.jpg")
        SelectOnly(0)
        OBJfrmMain.ActiveControl = OBJfrmMain.txtTimeBetweenSwitchs
        Using Answer("No")
            ' ProcessCmdKey must return False, so Delete goes to the focused text box and is not
            ' taken as the remove-file shortcut.
            Assert.False(Run("ProcessCmdKey", New Message(), Keys.Delete))
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarSwitchesBetweenTheTwoPanels()
        ' Pushed is set before the call because the toolbar toggles a button's state before it
        ' raises ButtonClick.
        OBJfrmMain.tlbbtnSettings.Pushed = True
        Run("tlbMain_ButtonClick", OBJfrmMain.tlbMain, New ToolBarButtonClickEventArgs(OBJfrmMain.tlbbtnSettings))
        Assert.True(OBJfrmMain.grpSettings.Visible)
        Assert.False(OBJfrmMain.grpFilesList.Visible Or OBJfrmMain.tlbbtnWallpapersList.Pushed)

        ' The pushed button stays pushed when clicked again.
        OBJfrmMain.tlbbtnSettings.Pushed = False
        ' Clearing Pushed first matches a second click on the same button, which the handler must
        ' push again.
        Run("tlbMain_ButtonClick", OBJfrmMain.tlbMain, New ToolBarButtonClickEventArgs(OBJfrmMain.tlbbtnSettings))
        Assert.True(OBJfrmMain.tlbbtnSettings.Pushed And OBJfrmMain.grpSettings.Visible)

        OBJfrmMain.tlbbtnWallpapersList.Pushed = True
        Run("tlbMain_ButtonClick", OBJfrmMain.tlbMain, New ToolBarButtonClickEventArgs(OBJfrmMain.tlbbtnWallpapersList))
        Assert.True(OBJfrmMain.grpFilesList.Visible)
        Assert.False(OBJfrmMain.grpSettings.Visible Or OBJfrmMain.tlbbtnSettings.Pushed)
    End Sub

    <Fact>
    Public Sub StartupShortcutIsMadeAndRemoved()
        ' Mono has no Start Menu folder, so the program's path starts at the root; the stand-in
        ' makes the folder.
        Dim sStartup As String = "/Programs/Startup"
        ' The folder is deleted at the end only when this test made it.
        Dim bMade As Boolean = Not IO.Directory.Exists(sStartup)
        Try
            ' The switch starts disabled, so its being enabled later can only come from turning on
            ' mini mode.
            OBJfrmMain.chkWindowsStartSwitch.Enabled = False
            OBJfrmMain.chkLunchMiniMode.Checked = True
            Dim sShortcut() As String = IO.File.ReadAllLines(sStartup & "/Wallpaper Manager.lnk")
            Assert.Contains("TargetPath=" & Application.ExecutablePath, sShortcut)
            Assert.Contains("Arguments=mini", sShortcut)
            Assert.True(OBJfrmMain.chkWindowsStartSwitch.Enabled)

            OBJfrmMain.chkLunchMiniMode.Checked = False
            Assert.False(IO.File.Exists(sStartup & "/Wallpaper Manager.lnk"))
            Assert.False(OBJfrmMain.chkWindowsStartSwitch.Enabled)
        Finally
            If bMade Then IO.Directory.Delete("/Programs", True)
        End Try
    End Sub

    <Fact>
    Public Sub LogTooltipShowsTheLineUnderTheMouse()
        OBJfrmMain.lstSystemLog.Items.Clear()
        OBJfrmMain.lstSystemLog.Items.Add("a first line")
        OBJfrmMain.lstSystemLog.Items.Add("b second line")
        ' A Y of 14 falls on the second item, so its text becomes the tooltip.
        Run("lstSystemLog_MouseMove", Nothing, New MouseEventArgs(MouseButtons.None, 0, 5, 14, 0))
        Assert.Equal("b second line", OBJfrmMain.ToolTipLog.GetToolTip(OBJfrmMain.lstSystemLog))
        Run("lstSystemLog_MouseMove", Nothing, New MouseEventArgs(MouseButtons.None, 0, 5, 40, 0))
        ' A point below the last item still shows the last item's text.
        Assert.Equal("b second line", OBJfrmMain.ToolTipLog.GetToolTip(OBJfrmMain.lstSystemLog))
        ' Once scrolled, rows count from the first shown line.
        For i As Integer = 1 To 100
            OBJfrmMain.lstSystemLog.Items.Add("line " & i.ToString("000"))
        Next
        OBJfrmMain.lstSystemLog.TopIndex = 20
        Run("lstSystemLog_MouseMove", Nothing, New MouseEventArgs(MouseButtons.None, 0, 5, 14, 0))
        Assert.Equal("line 020", OBJfrmMain.ToolTipLog.GetToolTip(OBJfrmMain.lstSystemLog))
    End Sub

    <Fact>
    Public Sub EscStopsTheRunningTasks()
        NewList("a.jpg")
        ' A non-zero value is set first, so the zero afterwards shows that the stop button reset
        ' the progress bar.
        OBJfrmMain.prgbarMain.Value = 1
        OBJfrmMain.btnStopAllThreads.PerformClick()
        Assert.Equal(0, OBJfrmMain.prgbarMain.Value)
        Assert.Contains(OBJfrmMain.lstSystemLog.Items.Cast(Of String), Function(sLine) sLine.EndsWith(" - All running tasks terminated by user !"))
    End Sub
End Class

Public Class WindowTests
    <Fact>
    Public Sub HelpShowsThePageTextAndMovingText()
        Run("tlbMain_ButtonClick", OBJfrmMain.tlbMain, New ToolBarButtonClickEventArgs(OBJfrmMain.tlbbtnHelp))
        Dim help As frmHelp = OBJfrmMain.OBJfrmHelp
        Assert.True(help.Visible)
        Assert.Contains("Wallpapers Manager - Help", help.AxWebBrowser1.Text)
        Assert.Contains("Auto switch", help.AxWebBrowser1.Text)
        Assert.DoesNotContain("<", help.AxWebBrowser1.Text)
        Dim sText As String = help.lblMovingText.Text
        Assert.StartsWith(OBJfrmMain.Text & " Made by", sText)
        GetType(frmHelp).GetMethod("tmrMovingText_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(help, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal(sText.Substring(1) & sText(0), help.lblMovingText.Text)

        help.Close()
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

        OBJfrmMain.setDefautlSettings()
        OBJfrmMain.cmbWallpaperStyle.Text = "Centered"
        Assert.NotEqual(800, OBJfrmMain.Width)
        OBJfrmMain.LoadConfigFromFile(Folder & "Config.axi")
        Assert.Equal(New Size(800, 600), OBJfrmMain.Size)
        Assert.False(OBJfrmMain.chkRepeat.Checked)
        Assert.Equal("Tiled", OBJfrmMain.cmbWallpaperStyle.Text)
        Assert.Equal("7", OBJfrmMain.txtTimeBetweenSwitchs.Text)
        Assert.Equal(Folder & "config.wpl", OBJfrmMain.lblListFileName.Text)
    End Sub

    <Fact>
    Public Sub ClosingSavesSettingsAndList()
        NewList("a.jpg", "b.jpg")
        OBJfrmMain.SaveWallpapersList(Folder & "closing.wpl", True)
        OBJfrmMain.lstFiles.Items(0).SubItems(3).Text = "Yes"
        OBJfrmMain.txtTimeBetweenSwitchs.Text = "42"
        Run("frmMain_Closing", Nothing, New ComponentModel.CancelEventArgs())

        Dim sConfig() As String = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "Config.axi"))
        Assert.Equal("42", sConfig(5))
        Assert.Equal(Folder & "closing.wpl", sConfig(6))
        Assert.Equal("a.jpg|" & Folder & "|" & Row(0)(2) & "|Yes|Default", IO.File.ReadAllLines(Folder & "closing.wpl")(0))
    End Sub

    <Fact>
    Public Sub EditMenuFollowsTheSelection()
        NewList("a.jpg", "b.jpg")
        OBJfrmMain.lstFiles.SelectedItems.Clear()
        Run("mnuEdit_Popup", Nothing, EventArgs.Empty)
        Assert.False(OBJfrmMain.mnuRemoveFile.Enabled Or OBJfrmMain.mnuSetAsWallpaper.Enabled Or OBJfrmMain.mnuitmUsed.Enabled Or OBJfrmMain.mnuitmRenameFile.Enabled)
        SelectOnly(0)
        Run("mnuEdit_Popup", Nothing, EventArgs.Empty)
        Assert.True(OBJfrmMain.mnuRemoveFile.Enabled And OBJfrmMain.mnuitmShowLargePreview.Enabled And OBJfrmMain.mnuitmRenameFile.Enabled)
        OBJfrmMain.lstFiles.Items(1).Selected = True
        Run("mnuEdit_Popup", Nothing, EventArgs.Empty)
        Assert.False(OBJfrmMain.mnuitmRenameFile.Enabled)
    End Sub
End Class

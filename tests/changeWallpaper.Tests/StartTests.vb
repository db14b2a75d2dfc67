Imports System.IO

''' <summary>
''' The program started as stubs/start.sh starts it, from a copy of its folder.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Copies each file of the test's base folder, but not its subfolders, into a new folder under
    ''' Folder, where a started program's config and wallpaper copy can be found.
    ''' </summary>
    Private Shared Function CopyProgram() As String
        Dim sDir As String = Folder & "program-" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(sDir)
        For Each sFile As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(sFile, Path.Combine(sDir, Path.GetFileName(sFile)))
        Next
        Return sDir
    End Function

    Private Shared Function Start(ByVal sDir As String, ByVal sArguments As String) As Process
        ' mono runs the copied exe. The quotes keep a path that contains spaces as one argument,
        ' and the program's own arguments follow it.
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(sDir, "changeWallpaper.exe") & """ " & sArguments)
        psi.UseShellExecute = False
        Return Process.Start(psi)
    End Function

    <Fact>
    Public Sub OtherArgumentEndsWithoutAWindow()
        ' An unknown argument must end the process within 30 seconds with exit code 0.
        Using p As Process = Start(CopyProgram(), "other")
            Assert.True(p.WaitForExit(30000))
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub NormalStartStaysInItsWindow()
        ' With no argument the process must still be running after 5 seconds; it is then killed.
        Using p As Process = Start(CopyProgram(), "")
            Assert.False(p.WaitForExit(5000))
            p.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub MadeWindowReachesTheHandleCreatedHandlers()
        Dim bRaised As Boolean = False
        Dim handler As EventHandler = Sub() bRaised = True
        AddHandler OBJfrmMain.HandleCreated, handler
        ' OnHandleCreated is invoked directly on the shown form, and the test passes only if that
        ' call still raises HandleCreated.
        Run("OnHandleCreated", EventArgs.Empty)
        RemoveHandler OBJfrmMain.HandleCreated, handler
        Assert.True(bRaised)
    End Sub

    <Fact>
    Public Sub MiniStartSwitchesAtOnceWhenWindowsStartSwitchIsOn()
        NewList("mini.jpg")
        Dim sDir As String = CopyProgram()
        ' The list is saved, then a config with the Windows start switch on is written into the
        ' copy, and the option is turned off again on the shared form.
        OBJfrmMain.SaveWallpapersList(Folder & "mini.wpl", True)
        OBJfrmMain.chkWindowsStartSwitch.Checked = True
        OBJfrmMain.SaveConfigToFile(Path.Combine(sDir, "Config.axi"))
        OBJfrmMain.chkWindowsStartSwitch.Checked = False
        Using p As Process = Start(sDir, "mini")
            Try
                ' Started with mini, the copy must record its WallPapers\Wallpaper.bmp,
                ' backslashes included, as the desktop wallpaper within 20 seconds.
                WaitFor(Function() DesktopWallpaper() = sDir & "\WallPapers\Wallpaper.bmp")
            Finally
                p.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SplashCountsDownThenGoesToTheTrayWithAutoSwitchOn()
        NewList("a.jpg")
        ' With bRunningMini set, frmMain_Load starts the splash timer. Two ticks from 2 count
        ' down, after which the form is in the tray, off the taskbar, switching wallpapers and
        ' with every main menu item enabled.
        bRunningMini = True
        Try
            Run("frmMain_Load", Nothing, EventArgs.Empty)
            Assert.True(OBJfrmMain.tmrSplash.Enabled)
            OBJfrmMain.lblSplashTimer.Text = "2"
            Run("tmrSplash_Tick", Nothing, EventArgs.Empty)
            Assert.Equal("1", OBJfrmMain.lblSplashTimer.Text)
            Assert.False(OBJfrmMain.tmrSwitchWallpaper.Enabled)
            Run("tmrSplash_Tick", Nothing, EventArgs.Empty)
            Assert.False(OBJfrmMain.tmrSplash.Enabled)
            Assert.True(OBJfrmMain.icontfMain.Visible)
            Assert.False(OBJfrmMain.ShowInTaskbar)
            Assert.True(OBJfrmMain.tmrSwitchWallpaper.Enabled)
            Assert.True(OBJfrmMain.mnuMain.MenuItems.Cast(Of MenuItem).All(Function(itm) itm.Enabled))
        Finally
            ' Restores the mini flag, the taskbar entry and the menus on the shared form for the
            ' tests that follow.
            bRunningMini = False
            OBJfrmMain.ShowInTaskbar = True
            For Each itm As MenuItem In OBJfrmMain.mnuMain.MenuItems
                itm.Enabled = True
            Next
        End Try
    End Sub
End Class

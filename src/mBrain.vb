Option Explicit On
Option Strict On

Friend Module mBrain
    ''' <summary>
    ''' Created at startup so settings and the list can be loaded into it before Application.Run
    ''' shows it.
    ''' </summary>
    Public OBJfrmMain As New frmMain
    Public bRunningMini As Boolean = False
    Public szMainFormOriginalSize As Size = New Size

    ''' <summary>
    ''' Only no argument or a first argument of "mini" (any case) starts the program; any other
    ''' argument ends Main without showing a window.
    ''' </summary>
    Sub Main(ByVal CmdArgs() As String)
        ' Seeds Rnd once, so random auto switch takes another order at each start.
        Randomize()

        If CmdArgs.Length <= 0 Then
            ' Nothing recieved
            StartNormal()
        ElseIf LCase(CmdArgs(0)) = "mini" Then
            StartMini()
        Else
            ' frmMain is already made, so its tray icon goes first; under Mono its finalizer
            ' otherwise fails the exit.
            OBJfrmMain.icontfMain.Visible = False
        End If
    End Sub

    Private Sub StartNormal()
        ' Flag runtype
        bRunningMini = False
        ' Welcome info
        OBJfrmMain.lstSystemLog.Items.Add(Now.ToLongTimeString & " - Welcome to " & OBJfrmMain.Text)

        ' Try load configurations
        If IO.File.Exists(Application.StartupPath & "\Config.axi") Then
            OBJfrmMain.LoadConfigFromFile(Application.StartupPath & "\Config.axi")
            ' Try load wallpaper list
            If OBJfrmMain.lblListFileName.Text <> "New List" And IO.File.Exists(OBJfrmMain.lblListFileName.Text) = True Then
                OBJfrmMain.OpenWallpapersList(OBJfrmMain.lblListFileName.Text)
            End If
        Else
            OBJfrmMain.setDefautlSettings()
        End If

        ' Run
        Application.Run(OBJfrmMain)
    End Sub

    Private Sub StartMini()
        ' Show splash screen
        With OBJfrmMain
            .panelSplash.Visible = True
            ' Try load configurations

            If IO.File.Exists(Application.StartupPath & "\Config.axi") Then
                .LoadConfigFromFile(Application.StartupPath & "\Config.axi")
                ' Try load wallpaper list
                If .lblListFileName.Text <> "New List" And IO.File.Exists(.lblListFileName.Text) = True Then
                    .OpenWallpapersList(.lblListFileName.Text)
                End If
            Else
                .lblListFileName.Text = "New List"
            End If

            ' MinimumSize is kept in szMainFormOriginalSize and zeroed first, otherwise Windows
            ' Forms would stop the form shrinking below it to the splash size.
            szMainFormOriginalSize = .MinimumSize
            .MinimumSize = New Size(0, 0)
            .Width = .panelSplash.Width
            .Height = .panelSplash.Height + 24
            .panelSplash.Left = 0
            .panelSplash.Top = 0
            ' Every main menu item is disabled while the splash shows; CloseSplashWindow enables them.
            For Each itm As MenuItem In .mnuMain.MenuItems
                itm.Enabled = False
            Next
            .lblSplashAutoSwitch.Text = "Auto Switch is Active !"
        End With
        ' Flag runtype
        bRunningMini = True

        Application.Run(OBJfrmMain)
    End Sub
End Module

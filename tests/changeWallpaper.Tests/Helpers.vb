Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's own form (shown, as the program shows it), a folder of
''' pictures, and calls into the form's private members.
''' </summary>
Friend Module Helpers
    Private ReadOnly sCleanUp As New List(Of String)
    Friend ReadOnly Folder As String = MakeFolder()

    <Runtime.InteropServices.DllImport("libc")>
    Private Function unlink(ByVal sPath As String) As Integer
    End Function

    Private Sub CleanUp(ByVal sender As Object, ByVal e As EventArgs)
        For Each sPath As String In sCleanUp
            If IO.Directory.Exists(sPath) Then IO.Directory.Delete(sPath, True)
            If IO.File.Exists(sPath) Then IO.File.Delete(sPath)
        Next
        ' GDI+ takes the backslashes of the program's wallpaper copy as part of the file name.
        unlink(Application.StartupPath & "\WallPapers\Wallpaper.bmp")
    End Sub

    Private Function MakeFolder() As String
        ' Windows has this key; Mono's registry gets it from stubs/start.sh.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Control Panel\Desktop").Close()
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "wpm-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sFolder)
        ' Under dotnet test, Application.StartupPath is the test host's folder: the Help page goes
        ' there as the build puts it beside the exe, and what the program writes there goes at the end.
        If Not IO.Directory.Exists(IO.Path.Combine(Application.StartupPath, "Help")) Then
            IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "Help"))
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Help", "index.html"), IO.Path.Combine(Application.StartupPath, "Help", "index.html"))
            sCleanUp.Add(IO.Path.Combine(Application.StartupPath, "Help"))
        End If
        sCleanUp.AddRange({sFolder, IO.Path.Combine(Application.StartupPath, "WallPapers"), IO.Path.Combine(Application.StartupPath, "Config.axi")})
        AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf CleanUp
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf CleanUp
        OBJfrmMain.Show()
        Return sFolder & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Writes a picture of the given size into the folder and returns its full path.
    ''' </summary>
    Friend Function Picture(ByVal sName As String, Optional ByVal iWidth As Integer = 40, Optional ByVal iHeight As Integer = 30) As String
        Using bmp As New Bitmap(iWidth, iHeight)
            bmp.Save(Folder & sName, If(sName.EndsWith("bmp"), Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Jpeg))
        End Using
        Return Folder & sName
    End Function

    Friend Function Run(ByVal sName As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(OBJfrmMain, args)
    End Function

    Friend Function Field(ByVal sName As String) As Object
        Return GetType(frmMain).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(OBJfrmMain)
    End Function

    Friend Sub WaitFor(ByVal bDone As Func(Of Boolean))
        Dim dEnd As Date = Now.AddSeconds(20)
        Do Until bDone()
            If Now > dEnd Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Friend Sub WaitForThread(ByVal sName As String)
        WaitFor(Function() Field(sName) Is Nothing OrElse Not CType(Field(sName), Threading.Thread).IsAlive)
    End Sub

    ''' <summary>
    ''' A list of new pictures, added as the add button adds files; T1 has read their resolutions.
    ''' </summary>
    Friend Sub NewList(ByVal ParamArray sNames() As String)
        WaitForThread("T1")
        OBJfrmMain.tlbbtnAutoswitch.Pushed = False
        Run("StopAutoSwitch")
        OBJfrmMain.lstFiles.Items.Clear()
        OBJfrmMain.mnuWallpapers.MenuItems.Clear()
        For Each sName As String In sNames
            Run("AddItemToList", Picture(sName))
        Next
        Run("EnableListCommands")
        WaitForThread("T1")
    End Sub

    ''' <summary>
    ''' Answers the next modal box as a user does: its text box gets sText, then its button
    ''' sButton is clicked. Disposing the timer it returns drops an answer that was not needed.
    ''' </summary>
    Friend Function Answer(ByVal sButton As String, Optional ByVal sText As String = Nothing) As Timer
        Dim tmrAnswer As New Timer With {.Interval = 100}
        AddHandler tmrAnswer.Tick,
            Sub()
                For Each frmBox As Form In Application.OpenForms
                    If frmBox.Modal Then
                        tmrAnswer.Dispose()
                        For Each ctl As Control In frmBox.Controls
                            If TypeOf ctl Is TextBox And sText IsNot Nothing Then ctl.Text = sText
                        Next
                        frmBox.Controls.OfType(Of Button).First(Function(btn) btn.Text.Replace("&", "") = sButton).PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        tmrAnswer.Start()
        Return tmrAnswer
    End Function

    Friend Sub SelectOnly(ByVal iIndex As Integer)
        OBJfrmMain.lstFiles.SelectedItems.Clear()
        OBJfrmMain.lstFiles.Items(iIndex).Focused = True
        OBJfrmMain.lstFiles.Items(iIndex).Selected = True
    End Sub

    Friend Function Row(ByVal iIndex As Integer) As String()
        Dim lvi As ListViewItem = OBJfrmMain.lstFiles.Items(iIndex)
        Return New String() {lvi.Text, lvi.SubItems(1).Text, lvi.SubItems(2).Text, lvi.SubItems(3).Text, lvi.SubItems(4).Text, lvi.SubItems(5).Text}
    End Function

    ''' <summary>
    ''' What the user32 stand-in recorded as the desktop wallpaper.
    ''' </summary>
    Friend Function DesktopWallpaper() As String
        Dim sRecord As String = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".desktop-wallpaper")
        If Not IO.File.Exists(sRecord) Then Return ""
        Return IO.File.ReadAllText(sRecord).Trim()
    End Function
End Module

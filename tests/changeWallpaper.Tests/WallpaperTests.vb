Imports Microsoft.Win32

Public Class WallpaperTests
    ''' <summary>
    ''' Reads one value from the current user's Control Panel\Desktop registry key as a string, so
    ''' the tests can compare it with what the wallpaper command wrote.
    ''' </summary>
    Private Shared Function DesktopKey(ByVal sName As String) As String
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Control Panel\Desktop")
            Return CStr(key.GetValue(sName))
        End Using
    End Function

    ''' <summary>
    ''' Expected path of the bitmap copy in the WallPapers folder under the startup path; the
    ''' desktop is expected to point at this copy, not at the source picture.
    ''' </summary>
    Private Shared ReadOnly Property WallpaperCopy() As String
        Get
            Return Application.StartupPath & "\WallPapers\Wallpaper.bmp"
        End Get
    End Property

    <Fact>
    Public Sub SetAsWallpaperHandsTheCopiedBitmapToUser32WithTheRowStyle()
        NewList("sunset.jpg", "tree.jpg")
        Picture("sunset.jpg", 52, 20)
        SelectOnly(0)
        OBJfrmMain.conmnuitmStyleTiled.PerformClick()
        ' The style menu item writes its style into the sixth column of the selected row.
        Assert.Equal("Tiled", Row(0)(5))
        OBJfrmMain.mnuSetAsWallpaper.PerformClick()

        Assert.Equal(WallpaperCopy, DesktopWallpaper())
        ' A Tiled row yields TileWallpaper "1" together with WallpaperStyle "0".
        Assert.Equal("1", DesktopKey("TileWallpaper"))
        Assert.Equal("0", DesktopKey("WallpaperStyle"))
        Assert.Equal("sunset", OBJfrmMain.panCurrentWallpaper.Text)

        ' A row of style "Default" takes the style of the Settings combo; the tray entry sets it.
        OBJfrmMain.cmbWallpaperStyle.Text = "Stretched"
        ' The second tray entry is "tree.jpg"; its row style is Default, so the combo's Stretched
        ' gives TileWallpaper "0" and WallpaperStyle "2".
        OBJfrmMain.mnuWallpapers.MenuItems(1).PerformClick()
        Assert.Equal("tree", OBJfrmMain.panCurrentWallpaper.Text)
        Assert.Equal("0", DesktopKey("TileWallpaper"))
        Assert.Equal("2", DesktopKey("WallpaperStyle"))
    End Sub

    <Fact>
    Public Sub LargePreviewMovesFromTheShownRowAndSetsItStretched()
        NewList("a.jpg", "b.jpg", "c.jpg")
        OBJfrmMain.ShowLargePreview(OBJfrmMain.lstFiles.Items(1))
        Dim preview As frmLargePreview = OBJfrmMain.OBJfrmLargePreview
        ' Calls a private click handler of the preview through reflection, with a null sender and
        ' empty event arguments.
        Dim arrow = Sub(sName As String) GetType(frmLargePreview).GetMethod(sName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(preview, New Object() {Nothing, EventArgs.Empty})
        arrow("picRight_Click")
        Assert.Equal("c.jpg", preview.sFilename)
        arrow("picRight_Click")
        ' On the last row, a right click keeps c.jpg instead of wrapping to the first row.
        Assert.Equal("c.jpg", preview.sFilename)
        arrow("picLeft_Click")
        arrow("picLeft_Click")
        Assert.Equal("a.jpg", preview.sFilename)
        Assert.StartsWith("a.jpg - ", preview.lblFileDescription.Text)

        OBJfrmMain.cmbWallpaperStyle.Text = "Centered"
        ' WallpaperStyle is set to "0" beforehand, so the "2" read later can only come from the
        ' preview's command, which stretches even though the combo says Centered.
        Registry.CurrentUser.OpenSubKey("Control Panel\Desktop", True).SetValue("WallpaperStyle", "0")
        preview.mnuitmSetAsWallpaper.PerformClick()
        Assert.Equal("a", OBJfrmMain.panCurrentWallpaper.Text)
        Assert.Equal("2", DesktopKey("WallpaperStyle"))
        preview.Close()
        ' Closing the preview clears the main form's reference to it.
        Assert.Null(OBJfrmMain.OBJfrmLargePreview)

        ' A missing file closes the preview; the next row opens a new one.
        OBJfrmMain.ShowLargePreview(OBJfrmMain.lstFiles.Items(0))
        ' b.jpg is deleted before its row is shown, so showing it goes through the missing-file
        ' path; row 2 must then still open a live, visible preview.
        IO.File.Delete(Folder & "b.jpg")
        OBJfrmMain.ShowLargePreview(OBJfrmMain.lstFiles.Items(1))
        OBJfrmMain.ShowLargePreview(OBJfrmMain.lstFiles.Items(2))
        Assert.False(OBJfrmMain.OBJfrmLargePreview.IsDisposed)
        Assert.True(OBJfrmMain.OBJfrmLargePreview.Visible)
        OBJfrmMain.OBJfrmLargePreview.Close()
    End Sub
End Class

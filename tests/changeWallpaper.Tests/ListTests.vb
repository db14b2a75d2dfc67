''' <summary>
''' Checks the shared form's file list: adding files and folders, the preview of the selected row,
''' saving and reopening a list, the used flag, the details and thumbnail views, removal, renaming,
''' selection and refresh. Row returns a row's six columns, which the first assertion lays out as
''' name, folder, size, used, resolution and style (Default or Tiled). Where the form fills columns
''' on thread T1 or thumbnails on T2, the test waits for that thread to end before asserting. Tests
''' that switch to thumbnails go back to details at their end, because the form is shared.
''' </summary>
Public Class ListTests
    <Fact>
    Public Sub AddedFileIsListedAndPreviewed()
        NewList("added.jpg", "other.jpg")
        ' The size column is compared with itself, since its exact text depends on how many bytes
        ' the JPEG encoder writes; only its Kb ending is checked.
        Assert.Equal(New String() {"added.jpg", Folder, Row(0)(2), "No", "40x30", "Default"}, Row(0))
        Assert.EndsWith("Kb", Row(0)(2))
        Assert.Equal("added.jpg", OBJfrmMain.mnuWallpapers.MenuItems(0).Text)

        SelectOnly(0)
        Assert.Equal("added.jpg", OBJfrmMain.lblFileName.Text)
        ' The size label uses integer division by 1000, not 1024: a file of 1,500 bytes shows as 1
        ' Kb.
        Assert.Equal(New IO.FileInfo(Folder & "added.jpg").Length \ 1000 & " Kb", OBJfrmMain.lblFileSize.Text)
        Assert.Equal(40, OBJfrmMain.picPreview.Image.Width)
        Assert.Equal("No", OBJfrmMain.lblImageUsed.Text)

        ' The picture shown before is released when another row is previewed.
        Dim imgShown As Image = OBJfrmMain.picPreview.Image
        SelectOnly(1)
        ' Reading Width from a disposed Image throws ArgumentException, which is how the test sees
        ' that the previous preview was released.
        Assert.Throws(Of ArgumentException)(Function() imgShown.Width)
    End Sub

    <Fact>
    Public Sub SavedListOpensAgainWithItsColumnsAndTrayEntries()
        NewList("one.jpg", "two.bmp")
        ' The used and style columns are changed by hand before saving, so after reopening they
        ' must come from the file and not from defaults.
        OBJfrmMain.lstFiles.Items(1).SubItems(3).Text = "Yes"
        OBJfrmMain.lstFiles.Items(1).SubItems(5).Text = "Tiled"
        Dim saved()() As String = {Row(0), Row(1)}
        OBJfrmMain.SaveWallpapersList(Folder & "saved.wpl", True)
        Assert.Equal(Folder & "saved.wpl", OBJfrmMain.lblListFileName.Text)

        ' NewList replaces the rows with one other file, so the equality after opening holds only
        ' if the saved list replaces them completely.
        NewList("other.jpg")
        OBJfrmMain.OpenWallpapersList(Folder & "saved.wpl")
        ' The open leaves work on T1, so the test waits for that thread to end before reading the
        ' rows.
        WaitForThread("T1")

        Assert.Equal(saved, New String()() {Row(0), Row(1)})
        Assert.Equal(New String() {"one.jpg", "two.bmp"}, OBJfrmMain.mnuWallpapers.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray())
        Assert.Equal("2", OBJfrmMain.panWallpapersCount.Text)
        Assert.Equal(Folder & "saved.wpl", OBJfrmMain.lblListFileName.Text)

        ' Save writes a list that has a file to it without asking.
        OBJfrmMain.lstFiles.Items(0).SubItems(3).Text = "Yes"
        OBJfrmMain.mnuSaveList.PerformClick()
        ' A saved line joins name, folder, size, used and style with bars. Folder ends in a
        ' separator, so the line reads one.jpg, then the folder with that separator, then the
        ' size, Yes and Default. StartsWith leaves the later lines unchecked.
        Assert.StartsWith("one.jpg|" & Folder & "|" & Row(0)(2) & "|Yes|Default", IO.File.ReadAllText(Folder & "saved.wpl"))
    End Sub

    <Fact>
    Public Sub FolderAndItsSubfoldersAreAdded()
        NewList()
        IO.Directory.CreateDirectory(Folder & "tree" & IO.Path.DirectorySeparatorChar & "sub")
        Picture("tree" & IO.Path.DirectorySeparatorChar & "top.jpg")
        Picture("tree" & IO.Path.DirectorySeparatorChar & "sub" & IO.Path.DirectorySeparatorChar & "deep.bmp")
        IO.File.WriteAllText(Folder & "tree" & IO.Path.DirectorySeparatorChar & "notes.txt", "not a picture")
        ' Maximum is zeroed first, so the 2 after counting is the two pictures under the tree; the
        ' text file and the folders are not counted.
        OBJfrmMain.prgbarMain.Maximum = 0
        Run("CountAllFolders", Folder & "tree")
        Run("openAllFolders", Folder & "tree")
        Assert.Equal(2, OBJfrmMain.prgbarMain.Maximum)
        ' deep.bmp from the subfolder comes before top.jpg, so a subfolder's files are added
        ' before the folder's own, and the folder column keeps the trailing separator.
        Assert.Equal(New String() {"deep.bmp", "top.jpg"}, {Row(0)(0), Row(1)(0)})
        Assert.Equal(Folder & "tree" & IO.Path.DirectorySeparatorChar & "sub" & IO.Path.DirectorySeparatorChar, Row(0)(1))
    End Sub

    <Fact>
    Public Sub UsedFollowsTheSelection()
        NewList("a.jpg", "b.jpg")
        SelectOnly(1)
        ' The menu's Yes marks only the selected row, and the preview label follows it; the tray's
        ' Mark Not Used then clears the same row.
        OBJfrmMain.mnuitmUsedYes.PerformClick()
        Assert.Equal("No", Row(0)(3))
        Assert.Equal("Yes", Row(1)(3))
        Assert.Equal("Yes", OBJfrmMain.lblImageUsed.Text)

        OBJfrmMain.conmnuitmMarkNotUsed.PerformClick()
        Assert.Equal("No", Row(1)(3))
        Assert.Equal("No", OBJfrmMain.lblImageUsed.Text)
    End Sub

    <Fact>
    Public Sub ViewSwitchesBetweenDetailsAndThumbnails()
        NewList("a.jpg", "b.jpg")
        OBJfrmMain.mnuitmListViewThumbnails.PerformClick()
        Assert.Equal(View.LargeIcon, OBJfrmMain.lstFiles.View)
        Assert.True(OBJfrmMain.mnuitmListViewThumbnails.Checked And OBJfrmMain.conmnuitmThumb.Checked)
        Assert.False(OBJfrmMain.mnuitmListViewDetails.Checked Or OBJfrmMain.conmnuitmDetails.Checked)
        ' Thumbnails are made on T2; once it ends there is one image per row, and the second row
        ' points at index 1.
        WaitForThread("T2")
        Assert.Equal(2, OBJfrmMain.imglstThumbnails.Images.Count)
        Assert.Equal(1, OBJfrmMain.lstFiles.Items(1).ImageIndex)
        ' The size is read from the label rather than typed: 60 gives an image list of 60 by 40
        ' once T2 has run again.
        OBJfrmMain.lblThumbSize.Text = "60"
        Run("btnApplyThumbSize_Click", Nothing, EventArgs.Empty)
        WaitForThread("T2")
        Assert.Equal(New Size(60, 40), OBJfrmMain.imglstThumbnails.ImageSize)

        OBJfrmMain.conmnuitmDetails.PerformClick()
        Assert.Equal(View.Details, OBJfrmMain.lstFiles.View)
        Assert.True(OBJfrmMain.mnuitmListViewDetails.Checked And OBJfrmMain.conmnuitmDetails.Checked)
        Assert.False(OBJfrmMain.mnuitmListViewThumbnails.Checked Or OBJfrmMain.conmnuitmThumb.Checked)
    End Sub

    <Fact>
    Public Sub RemoveAndRenameInThumbnailsKeepEachRowsPicture()
        NewList("a.jpg", "b.jpg", "c.jpg")
        OBJfrmMain.mnuitmListViewThumbnails.PerformClick()
        WaitForThread("T2")
        SelectOnly(1)
        Answer("Yes")
        Run("btnRemoveItemFromList_Click", Nothing, EventArgs.Empty)
        ' After b.jpg is removed, two thumbnails remain and c.jpg, now the second row, points at
        ' index 1 instead of 2, so the indexes are renumbered with the removal.
        Assert.Equal(2, OBJfrmMain.imglstThumbnails.Images.Count)
        Assert.Equal(1, OBJfrmMain.lstFiles.Items(1).ImageIndex)

        SelectOnly(0)
        ' Answer fills the rename box with d.jpg and clicks OK; the file on disk is renamed as
        ' well.
        Answer("OK", "d.jpg")
        Run("conmnuitmRenameFile_Click", Nothing, EventArgs.Empty)
        Assert.True(IO.File.Exists(Folder & "d.jpg"))
        ' The renamed row points at its new thumbnail, at the end; c.jpg keeps its own.
        Assert.Equal(New String() {"d.jpg", "c.jpg"}, {Row(0)(0), Row(1)(0)})
        ' Before the rename a.jpg's image was at 0 and c.jpg's at 1; a.jpg's is dropped and
        ' d.jpg's is appended, so c.jpg moves to 0 and d.jpg sits at 1.
        Assert.Equal(New Integer() {1, 0}, {OBJfrmMain.lstFiles.Items(0).ImageIndex, OBJfrmMain.lstFiles.Items(1).ImageIndex})
        Assert.Equal(2, OBJfrmMain.imglstThumbnails.Images.Count)
        OBJfrmMain.conmnuitmDetails.PerformClick()
    End Sub

    <Fact>
    Public Sub SelectAllThenDeselectAll()
        NewList("a.jpg", "b.jpg", "c.jpg")
        OBJfrmMain.mnuitmSelectAll.PerformClick()
        ' WaitFor lets pending events run until all three rows are selected, within its 20-second
        ' limit.
        WaitFor(Function() OBJfrmMain.lstFiles.SelectedItems.Count = 3)
        OBJfrmMain.mnuitmDeselectAll.PerformClick()
        Assert.Equal(0, OBJfrmMain.lstFiles.SelectedItems.Count)
    End Sub

    <Fact>
    Public Sub RefreshDropsRowsWhoseFileIsGone()
        NewList("a.jpg", "b.jpg", "c.jpg")
        ' b.jpg is deleted and c.jpg is rewritten at 64 by 48. The count panel is set to 3, so its
        ' drop to 2 shows that refresh counted again, and the new resolution shows that the file
        ' was read again.
        IO.File.Delete(Folder & "b.jpg")
        Picture("c.jpg", 64, 48)
        OBJfrmMain.panWallpapersCount.Text = "3"
        OBJfrmMain.mnuitmRefreshList.PerformClick()
        WaitForThread("T1")
        Assert.Equal(2, OBJfrmMain.lstFiles.Items.Count)
        Assert.Equal("2", OBJfrmMain.panWallpapersCount.Text)
        Assert.Equal("c.jpg", Row(1)(0))
        Assert.Equal("64x48", Row(1)(4))
    End Sub
End Class

Imports System.IO

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the T1 thread. It fills the resolution column only for rows that still read
    ''' "Unknown", and it drops rows whose file no longer exists.
    ''' </summary>
    Private Sub ReadImageRes()
        ' read all files resolutions and update the list
        Try
            Dim sTempFullFileName As String
            Dim iLVItem As ListViewItem
            Dim iDeletedFilesCount As Integer = 0

            ' The bar gets one step per row, skipped rows included, so its maximum is the full row
            ' count.
            prgbarMain.Value = 0
            prgbarMain.Maximum = lstFiles.Items.Count

            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Reading wallpapers resolution...")

            ' The rows are read from a copy, since a row whose file is gone is removed on the way.
            For Each iLVItem In New ArrayList(lstFiles.Items)
                ' The columns used here are folder (1), used flag (3), resolution (4) and style
                ' (5), as read by the preview and style handlers.
                If iLVItem.SubItems(4).Text = "Unknown" Then
                    ' The folder column is joined to the name with no separator, so it has to end
                    ' with one already.
                    sTempFullFileName = iLVItem.SubItems(1).Text & iLVItem.Text

                    ' The resolution and the row's removal go on the UI thread, which may be
                    ' removing or painting rows; before the window is made, they go at once.
                    Dim sResolution As String = ImageFileResolution(sTempFullFileName)
                    RunOnUIThread(Sub() iLVItem.SubItems(4).Text = sResolution)
                    If System.IO.File.Exists(sTempFullFileName) = False Then
                        RunOnUIThread(AddressOf iLVItem.Remove)
                        iDeletedFilesCount += 1
                    End If
                End If

                prgbarMain.PerformStep()
                ' Sleep(0) gives up the rest of the time slice on every row, so a long list does
                ' not hog the CPU.
                System.Threading.Thread.Sleep(0)
            Next iLVItem

            panWallpapersCount.Text = lstFiles.Items.Count
            ' This is logged only when at least one row was dropped; zero counts as False.
            If iDeletedFilesCount Then lstSystemLog.Items.Add(Now.ToLongTimeString() & " - " & iDeletedFilesCount & " files not found and removed from list.")

            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Wallpapers resolution reading done succefuly !")
            ' Aborting the current thread raises ThreadAbortException right here. The Catch below
            ' matches its message so that a normal finish is not logged as an error.
            T1.Abort()
            T1 = Nothing

        Catch ex As Exception
            ' If aborted, don't show error message
            If ex.Message <> "Thread was being aborted." Then lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Error Reading wallpapers resolutions - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the change on the UI thread from a worker thread, and at once on the UI thread or
    ''' before the window is made.
    ''' </summary>
    Private Sub RunOnUIThread(ByVal mthChange As MethodInvoker)
        If InvokeRequired Then Invoke(mthChange) Else mthChange()
    End Sub

    Private Sub SetMainWindowState(ByVal iNewWindowState As Object)
        ' Set the new windows state
        Me.WindowState = iNewWindowState
    End Sub

    ''' <summary>
    ''' One handler serves all four style items. The clicked item's caption is stored as the style
    ''' text exactly as it appears.
    ''' </summary>
    Private Sub conmnuitmStyleDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmStyleDefault.Click, conmnuitmStyleStreched.Click, conmnuitmStyleTiled.Click, conmnuitmStyleCentered.Click
        ' set the style for each selected file
        For Each iItem As ListViewItem In lstFiles.SelectedItems
            iItem.SubItems(5).Text = sender.text
        Next iItem
        lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Wallpapers style changed.")
    End Sub

    Private Sub conmnuitmRenameFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmRenameFile.Click, mnuitmRenameFile.Click
        ' Open replace file dialog
        Dim sNewFileName As String
        Dim iTempItemIndex As Integer
        Try
            ' Open input box to get the new file name
            sNewFileName = InputBox("Enter new file name:", "Rename file", lstFiles.SelectedItems.Item(0).Text)
            ' A blank or all-space name cancels the rename.
            If Trim$(sNewFileName) = "" Then Exit Sub
            ' Only the last three characters are compared, in any case. Names ending in jpg or bmp
            ' go through without a prompt.
            If (LCase(Strings.Right(sNewFileName, 3)) = "jpg" Or LCase(Strings.Right(sNewFileName, 3)) = "bmp") = False Then
                If MsgBox("Current extention is not a wallpaper extention, Are you sure you want to rename file ?", MsgBoxStyle.YesNo, "Not wallpaper extention warning") = MsgBoxResult.No Then Exit Sub
            End If
            ' If all data was entered properly
            picPreview.Image.Dispose()
            ' Rename file and update image list
            If imglstThumbnails.Images.Count > 0 Then
                ' Rename also image list of file
                iTempItemIndex = lstFiles.FocusedItem.ImageIndex
                ' The row's thumbnail goes, and the later ones move down with their rows. The new
                ' thumbnail is added at the end and the row is pointed at it below.
                RemoveThumbnail(iTempItemIndex)
                ' The rename is a copy followed by a delete. If the copy throws, for example
                ' because the target exists, the original file stays. The delete depends on the
                ' preview image having been disposed above, because Image.FromFile keeps its file
                ' open.
                System.IO.File.Copy(lstFiles.FocusedItem.SubItems(1).Text & lstFiles.FocusedItem.Text, lstFiles.FocusedItem.SubItems(1).Text & "\" & sNewFileName)
                System.IO.File.Delete(lstFiles.FocusedItem.SubItems(1).Text & lstFiles.FocusedItem.Text)
                ' Loading from the new name means the thumbnail matches the renamed file. The folder
                ' ends with its separator; GDI+ takes no other.
                AddThumbnail(lstFiles.FocusedItem.SubItems(1).Text & sNewFileName)
                lstFiles.FocusedItem.ImageIndex = imglstThumbnails.Images.Count - 1
            Else
                ' Rename only filelist
                System.IO.File.Copy(lstFiles.FocusedItem.SubItems(1).Text & lstFiles.FocusedItem.Text, lstFiles.FocusedItem.SubItems(1).Text & "\" & sNewFileName)
                System.IO.File.Delete(lstFiles.FocusedItem.SubItems(1).Text & lstFiles.FocusedItem.Text)
            End If
            ' The row is renamed before the save, so the saved list holds the new name.
            lstFiles.FocusedItem.Text = sNewFileName
            ' Save current wallpapers list
            If lblListFileName.Text <> "New List" Then SaveWallpapersList(lblListFileName.Text, True)
            ' this code is here just to refresh changes
            lstFiles.FocusedItem.Selected = False
            ' Toggling the selection fires SelectedIndexChanged. That reloads the preview whose
            ' image was disposed earlier.
            lstFiles.FocusedItem.Selected = True

            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - File renamed.")

        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Error while renaming file - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rename is allowed only with exactly one selected row and outside LargeIcon view, since it
    ''' works on the focused and first selected item.
    ''' </summary>
    Private Sub conmnuFileList_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuFileList.Popup
        ' enable or disable Rename command
        If lstFiles.SelectedItems.Count <> 1 Or lstFiles.View = View.LargeIcon Then
            conmnuitmRenameFile.Enabled = False
        Else
            conmnuitmRenameFile.Enabled = True
        End If

        ' enable or disable style commands
        If lstFiles.SelectedItems.Count > 0 Then
            conmnuitmShowLargePreview.Enabled = True
            conmnuitmStyle.Enabled = True
        Else
            conmnuitmShowLargePreview.Enabled = False
            conmnuitmStyle.Enabled = False
        End If
    End Sub

    Private Sub conmnuitmRemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmRemoveItem.Click
        ' Remove selected file
        btnRemoveItemFromList_Click(Nothing, Nothing)
    End Sub

    Private Sub conmnuitmMarkNotUsed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmMarkNotUsed.Click
        ' Mark selected file as not used
        mnuitmUsedNo_Click(sender, e)
    End Sub

    Private Sub conmnuitmMarkUsed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmMarkUsed.Click
        ' Mark selected file as used
        mnuitmUsedYes_Click(sender, e)
    End Sub

    Private Sub conmnuitmDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmDetails.Click
        ' Switch list to details view
        mnuitmListViewDetails_Click(sender, e)
    End Sub

    Private Sub conmnuitmThumb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmThumb.Click
        ' Switch list to thumbnails view
        mnuitmListViewThumbnails_Click(sender, e)
    End Sub

    Private Sub conmnuitmAddFileToList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmAddFileToList.Click
        ' Add new file to wallpapers list
        Try
            Dim ofdMain As New OpenFileDialog
            ' Set properties
            ofdMain.Filter = "Image Files (*.bmp, *.gif, *.jpg)|*.bmp;*.gif;*.jpg"
            ofdMain.Title = "Select the image to load."
            ofdMain.Multiselect = True
            ' Overlay dialog over my form
            ofdMain.ShowDialog()
            'Make sure that the user selected a file
            If ofdMain.FileName = "" Then Exit Sub
            ' add item to list
            Dim sFile As String
            prgbarMain.Value = 0
            prgbarMain.Maximum = ofdMain.FileNames.GetLength(0)
            Dim iCurrentFile As Integer = 0
            ' With Multiselect on, FileNames holds every picked file. An empty FileName means the
            ' dialog was cancelled.
            For Each sFile In ofdMain.FileNames
                AddItemToList(sFile)
                iCurrentFile += 1
                prgbarMain.PerformStep()
            Next
            panWallpapersCount.Text = lstFiles.Items.Count

            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - " & iCurrentFile & " wallpapers added to list")

            EnableListCommands()

        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Uable to add file/s to list - " & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' This only adds to prgbarMain.Maximum, one for each .jpg or .bmp found at any depth. The
    ''' caller resets the maximum to zero first.
    ''' </summary>
    Private Function CountAllFolders(ByVal sRootFolder As String)
        'Declare variable to loop through all of the folders
        Dim dirDirectory As New System.IO.DirectoryInfo(sRootFolder)
        Dim folder As System.IO.DirectoryInfo
        Dim file As System.IO.FileInfo

        'See if folder has any folders in it
        For Each folder In dirDirectory.GetDirectories()

            'If folders are found call the function again to count it's contents
            CountAllFolders(folder.FullName)

        Next folder

        'Count files in current folder
        For Each file In dirDirectory.GetFiles()
            If LCase(file.Extension) = ".jpg" Or LCase(file.Extension) = ".bmp" Then
                ' As in openAllFolders, the bar changes on the UI thread.
                RunOnUIThread(Sub() prgbarMain.Maximum += 1)
            End If
        Next file
    End Function

    ''' <summary>
    ''' Subfolders are walked before the files of the current folder. Every file found is passed to
    ''' AddItemToList.
    ''' </summary>
    Private Function openAllFolders(ByVal sRootFolder As String)
        'Declare variable to loop through all of the folders
        Dim dirDirectory As New System.IO.DirectoryInfo(sRootFolder)
        Dim folder As System.IO.DirectoryInfo
        Dim file As System.IO.FileInfo
        Dim iCurrentFile As Integer = 0

        'See if folder has any folders in it
        For Each folder In dirDirectory.GetDirectories()

            'If folders are found call the function again to list it's contents
            openAllFolders(folder.FullName)

        Next folder

        'List files in current folder
        For Each file In dirDirectory.GetFiles()
            ' The row and the step go on the UI thread, so ESC aborts T4 outside the controls' code.
            RunOnUIThread(Sub() AddItemToList(file.FullName))
            iCurrentFile += 1
            RunOnUIThread(AddressOf prgbarMain.PerformStep)
        Next file

        ' The returned count covers only files directly in this folder. Counts from the recursive
        ' calls are discarded.
        Return iCurrentFile

    End Function

    ''' <summary>
    ''' Runs on the T4 thread, which is STA so that the folder dialog can open.
    ''' </summary>
    Private Sub TopenAllFolders()
        ' List all files from all directories 
        Dim ofrmFolder As New FolderBrowserDialog

        ' Set Properties
        ofrmFolder.Description = "Select a wallpapers folder to add to list."
        ofrmFolder.ShowNewFolderButton = False

        ' Show dialog
        ofrmFolder.ShowDialog()
        ' Check selected path
        If ofrmFolder.SelectedPath <> "" And Directory.Exists(ofrmFolder.SelectedPath) Then
            ' The maximum goes to zero before counting, because CountAllFolders only adds to it.
            prgbarMain.Value = 0
            prgbarMain.Maximum = 0
            Try
                CountAllFolders(ofrmFolder.SelectedPath)
                openAllFolders(ofrmFolder.SelectedPath)
            Catch ex As UnauthorizedAccessException
                ' A folder that can't be read stops the add here; on T4 it would end the program.
                lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Uable to add folder to list - " & ex.Message)
                Exit Sub
            End Try
        Else
            ' Aborting the current thread throws at once. This ends T4 when the dialog is
            ' cancelled or the path is missing.
            T4.Abort()
            Exit Sub
        End If

        ' The count logged is the progress maximum set by CountAllFolders.
        lstSystemLog.Items.Add(Now.ToLongTimeString() & " - " & prgbarMain.Maximum & " wallpapers added to list")
        panWallpapersCount.Text = lstFiles.Items.Count

        EnableListCommands()
    End Sub

    Private Sub conmnuitmAddFolderToList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmAddFolderToList.Click
        ' List all files from all directories 
        Try
            ' Any earlier folder thread is stopped before the new one starts.
            If Not T4 Is Nothing Then If T4.IsAlive Then T4.Abort()
            ' Add item to list
            T4 = New System.Threading.Thread(AddressOf TopenAllFolders)
            ' FolderBrowserDialog needs a single-threaded apartment, and new threads are not STA
            ' by default.
            T4.SetApartmentState(System.Threading.ApartmentState.STA)
            T4.Start()
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Uable to add folder to list - " & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    Private Sub btnAddFileToList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFileToList.Click, mnuAddFiles.Click
        ' The add menu opens 8 pixels in from the button's top-left corner.
        conmnuAddItemToList.Show(btnAddFileToList, New Point(8, 8))
    End Sub

    Private Sub btnRemoveItemFromList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveItemFromList.Click, mnuRemoveFile.Click
        If lstFiles.SelectedItems.Count <= 0 Then Exit Sub
        If MsgBox("Are you sure you want to delete " & lstFiles.SelectedItems.Count & " wallpapers from the list ?", MsgBoxStyle.YesNo, "Delete wallpapers from list") = MsgBoxResult.No Then Exit Sub
        ' The focused row's index is kept so that a neighbouring row can be selected after
        ' removal.
        Dim iTempIndex As Integer = lstFiles.FocusedItem.Index
        ' remove target wallpaper
        lstSystemLog.Items.Add(Now.ToLongTimeString() & " - " & lstFiles.SelectedItems.Count & " wallpapers removed")
        For Each lviItem As ListViewItem In lstFiles.SelectedItems
            ' remove from menu wallpapers
            Dim mnuitemCurrent As MenuItem
            ' Exit For right after Remove stops the loop from continuing over the changed
            ' collection. Only the first menu entry with the same caption is removed.
            For Each mnuitemCurrent In mnuWallpapers.MenuItems
                If mnuitemCurrent.Text = lviItem.Text Then
                    mnuWallpapers.MenuItems.Remove(mnuitemCurrent)
                    Exit For
                End If
            Next
            ' Remove from image list and list view
            If mnuitmListViewThumbnails.Checked Then RemoveThumbnail(lviItem.ImageIndex)
            lviItem.Remove()
        Next lviItem
        If lstFiles.Items.Count > 0 Then
            ' This selects the row above the one that had focus, or the last row when fewer are
            ' left, or the first row when focus was at the top.
            If iTempIndex <> 0 Then
                lstFiles.Items(Math.Min(iTempIndex, lstFiles.Items.Count) - 1).Selected = True
            Else
                lstFiles.Items(0).Selected = True
            End If
        Else
            ' When the list is empty, the buttons and the preview go back to their starting state.
            btnRemoveItemFromList.Enabled = False
            btnNewList.Enabled = False
            tlbbtnAutoswitch.Enabled = False
            picPreview.Image = picLogo.Image
            lblFileDates.Text = ""
            lblFileName.Text = ""
            lblFileSize.Text = ""
            mnuWallpapers.Visible = False
            mnusp3.Visible = False
        End If
        panWallpapersCount.Text = lstFiles.Items.Count
    End Sub

    ''' <summary>
    ''' Removes one thumbnail; the rows after it point one image lower, so each keeps its own.
    ''' </summary>
    Private Sub RemoveThumbnail(ByVal iImageIndex As Integer)
        imglstThumbnails.Images.RemoveAt(iImageIndex)
        For Each lviItem As ListViewItem In lstFiles.Items
            If lviItem.ImageIndex > iImageIndex Then lviItem.ImageIndex -= 1
        Next lviItem
    End Sub

    Private Sub btnNewList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewList.Click, mnuNewList.Click
        ' Ask user for confirmation
        If tlbbtnAutoswitch.Pushed Then
            If MsgBox("This will stop Auto Switch mode, Continue ?", MsgBoxStyle.YesNo, "New List") = MsgBoxResult.No Then Exit Sub
        Else
            If MsgBox("Are you sure you want to clear the list ?", MsgBoxStyle.YesNo, "Clear wallpapers list") = MsgBoxResult.No Then Exit Sub
        End If

        ' if timer is on, turn off
        If tmrSwitchWallpaper.Enabled Then
            tlbbtnAutoswitch.Pushed = False
            tmrSwitchWallpaper.Enabled = False
            tlbbtnAutoswitch.Enabled = False
        End If

        btnRemoveItemFromList.Enabled = False
        btnNewList.Enabled = False
        btnAddFileToList.Enabled = True
        mnuWallpapers.MenuItems.Clear()
        panWallpapersCount.Text = 0

        lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Wallpapers list cleared.")

        ' "New List" marks a list with no file. Rename skips its automatic save while the label
        ' shows this text.
        lblListFileName.Text = "New List"
        lstFiles.Items.Clear()
        ' Clearing rows and thumbnails together means thumbnail indices start from zero again.
        imglstThumbnails.Images.Clear()
        picPreview.Image = picLogo.Image
        lblFileDates.Text = ""
        lblFileName.Text = ""
        lblFileSize.Text = ""
        mnuWallpapers.Visible = False
        mnusp3.Visible = False
    End Sub

    Private Sub btnOpenWallpapersList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenWallpapersList.Click
        ' Open new wallpapers list
        mnuOpenList_Click(Nothing, Nothing)
    End Sub

    Private Sub btnSaveWallpapersList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveWallpapersList.Click
        ' Save current wallpapers list
        mnuSaveList_Click(Nothing, Nothing)
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        ' Save current wallpapers list as
        SaveWallpapersList("New List", False)
    End Sub

    Private Sub mnuitmShowLargePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuitmShowLargePreview.Click
        ' show large preview
        conmnuitmShowLargePreview_Click(sender, e)
    End Sub

    Private Sub conmnuitmShowLargePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles conmnuitmShowLargePreview.Click, lstFiles.DoubleClick
        If lstFiles.SelectedItems.Count > 0 Then ShowLargePreview(lstFiles.SelectedItems.Item(0))
    End Sub

    ''' <summary>
    ''' The preview form is created once and reused on later calls.
    ''' </summary>
    Public Sub ShowLargePreview(ByVal itmItem As ListViewItem)
        Try
            If System.IO.File.Exists(itmItem.SubItems(1).Text + itmItem.Text) Then
                Dim imgPreview As Image
                ' The index of the shown wallpaper is remembered on the form.
                iLargePreviewIndex = itmItem.Index
                imgPreview = Image.FromFile(itmItem.SubItems(1).Text + itmItem.Text)
                If OBJfrmLargePreview Is Nothing Then
                    OBJfrmLargePreview = New frmLargePreview
                    OBJfrmLargePreview.Text = Me.Text & " - Wallpaper Preview"
                    OBJfrmLargePreview.lblT1.Text = Me.Text & " - Wallpaper Preview"
                    OBJfrmLargePreview.Icon = Me.Icon
                End If

                ' An image larger than the working area minus 92 pixels of height or 112 of width
                ' is shown at 1/2.2 scale. Example: 3840x2160 on a 1920x1040 area gives a form of
                ' 1745x982.
                If imgPreview.Height > Screen.PrimaryScreen.WorkingArea.Height - 92 Or imgPreview.Width > Screen.PrimaryScreen.WorkingArea.Width - 112 Then
                    OBJfrmLargePreview.Width = imgPreview.Width / 2.2
                    OBJfrmLargePreview.Height = imgPreview.Height / 2.2
                Else
                    ' Otherwise the form takes the image's own size.
                    OBJfrmLargePreview.Width = imgPreview.Width
                    OBJfrmLargePreview.Height = imgPreview.Height
                End If


                OBJfrmLargePreview.sFilename = itmItem.Text
                OBJfrmLargePreview.sFilepath = itmItem.SubItems(1).Text

                ' The picture shown before is released.
                If Not OBJfrmLargePreview.picPicture.Image Is Nothing Then OBJfrmLargePreview.picPicture.Image.Dispose()
                OBJfrmLargePreview.picPicture.Image = imgPreview
                ' The description is the name followed by columns 2, 3 and 4, joined by " - ".
                OBJfrmLargePreview.lblFileDescription.Text = itmItem.Text & " - " & itmItem.SubItems(2).Text & " - " & itmItem.SubItems(3).Text & " - " & itmItem.SubItems(4).Text
                lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Showing " & itmItem.Text & " in large preview")
                OBJfrmLargePreview.Show()
                OBJfrmLargePreview.BringToFront()
            Else
                ' When the file is missing, an open preview form is disposed and only a log line
                ' is written; the next preview makes a new form.
                If OBJfrmLargePreview Is Nothing = False Then OBJfrmLargePreview.Dispose()
                OBJfrmLargePreview = Nothing
                lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Connot open large wallpaper preview - File " & itmItem.SubItems(1).Text & itmItem.Text & "not found")
            End If
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString & " - Error openning large preview image - " & ex.Message)
        End Try
    End Sub

    Private Sub lstFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFiles.SelectedIndexChanged
        ' update picture preview
        Try
            ' The preview changes only when exactly one row is selected and a row has focus. A
            ' multi-row selection leaves the last preview in place.
            If lstFiles.SelectedItems.Count = 1 And lstFiles.FocusedItem Is Nothing = False Then
                lblImageUsed.Text = lstFiles.FocusedItem.SubItems(3).Text
                Me.UpdatePreviewImage(lstFiles.FocusedItem.SubItems(1).Text, lstFiles.FocusedItem.Text)
            End If
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Error in refreshing wallpaper's preview - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Name, size and creation date come from a late-bound Scripting.FileSystemObject. The image
    ''' itself comes from Image.FromFile.
    ''' </summary>
    Private Sub UpdatePreviewImage(ByVal sImagePath As String, ByVal sImageFile As String)
        ' update wallpaper preview
        Dim iscrObj As Object
        Dim iFileObj As Object
        Try
            ' Insert info about the image
            iscrObj = CreateObject("Scripting.FileSystemObject")
            iFileObj = iscrObj.GetFile(sImagePath & sImageFile)

            ' Image.FromFile keeps the file open until the image is disposed. That is why rename
            ' disposes this image before deleting the file.
            Dim imgOld As Image = picPreview.Image
            picPreview.Image = System.Drawing.Image.FromFile(sImagePath & sImageFile)
            ' The picture shown before is released, unless it is the logo.
            If Not imgOld Is Nothing And Not imgOld Is picLogo.Image Then imgOld.Dispose()
            lblFileName.Text = iFileObj.Name
            ' Size uses integer division by 1000, not 1024. For example, 1,536,000 bytes shows as
            ' 1536 Kb.
            lblFileSize.Text = iFileObj.Size \ 1000 & " Kb"
            lblFileDates.Text = iFileObj.DateCreated
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Uable to update preview image - " & ex.Message)
        End Try
    End Sub
    Private Sub EnableListCommands()
        ' if there is at least 1 wallpaper in the list, enable all the buttons and menus
        If lstFiles.Items.Count >= 1 Then
            btnSaveAs.Enabled = True
            btnRemoveItemFromList.Enabled = True
            btnSaveWallpapersList.Enabled = True
            tlbbtnAutoswitch.Enabled = True
            btnNewList.Enabled = True
            conmnuitmAutoswitch.Enabled = True
            bThumbNeedRefresh = True

            ' Any running reader is stopped and a new one is started, so the newly added
            ' "Unknown" rows get read.
            If T1.IsAlive Then T1.Abort()
            T1 = New System.Threading.Thread(AddressOf ReadImageRes)
            T1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Writes one line per row, the columns joined by "|": name, folder, size, used flag and
    ''' style. The resolution is not written; OpenWallpapersList reads it again. Unless bSilent,
    ''' a dialog asks for the file, and cancelling it saves nothing.
    ''' </summary>
    Public Sub SaveWallpapersList(ByVal sFilename As String, ByVal bSilent As Boolean)
        Try
            If bSilent = False Then
                Dim sfdMain As New SaveFileDialog
                sfdMain.Filter = "Wallpapers List (*.wpl)|*.wpl"
                sfdMain.Title = "Save the wallpapers list as..."
                If sfdMain.ShowDialog() <> DialogResult.OK Then Exit Sub
                sFilename = sfdMain.FileName
            End If
            Dim sw As New StreamWriter(sFilename)
            For Each iLVItem As ListViewItem In lstFiles.Items
                sw.WriteLine(iLVItem.Text & "|" & iLVItem.SubItems(1).Text & "|" & iLVItem.SubItems(2).Text & "|" & iLVItem.SubItems(3).Text & "|" & iLVItem.SubItems(5).Text)
            Next iLVItem
            sw.Close()
            lblListFileName.Text = sFilename
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Wallpapers list saved to " & sFilename)
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Uable to save wallpapers list - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the list with the rows of a file written by SaveWallpapersList. Their resolution
    ''' is "Unknown" until T1 reads it again, and rows whose file is gone are dropped there.
    ''' </summary>
    Public Sub OpenWallpapersList(ByVal sFilename As String)
        Try
            Dim sr As New StreamReader(sFilename)
            Dim sLine As String = sr.ReadLine()
            lstFiles.Items.Clear()
            imglstThumbnails.Images.Clear()
            mnuWallpapers.MenuItems.Clear()
            Do While Not sLine Is Nothing
                ' Columns: name, folder, size, used flag and style.
                Dim sColumns() As String = sLine.Split("|"c)
                Dim nNewItem As New ListViewItem(sColumns(0))
                nNewItem.SubItems.Add(sColumns(1))
                nNewItem.SubItems.Add(sColumns(2))
                nNewItem.SubItems.Add(sColumns(3))
                nNewItem.SubItems.Add("Unknown")
                nNewItem.SubItems.Add(sColumns(4))
                lstFiles.Items.Add(nNewItem)
                mnuWallpapers.MenuItems.Add(sColumns(0), AddressOf Me.mnuWallpaperClick)
                sLine = sr.ReadLine()
            Loop
            sr.Close()

            mnuWallpapers.Visible = lstFiles.Items.Count > 0
            mnusp3.Visible = mnuWallpapers.Visible
            lblListFileName.Text = sFilename
            panWallpapersCount.Text = lstFiles.Items.Count
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - " & lstFiles.Items.Count & " wallpapers loaded from " & sFilename)
            EnableListCommands()
        Catch ex As Exception
            lstSystemLog.Items.Add(Now.ToLongTimeString() & " - Uable to open wallpapers list - " & ex.Message)
        End Try
    End Sub

    Private Sub mnuOpenList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenList.Click
        Dim ofdMain As New OpenFileDialog
        ofdMain.Filter = "Wallpapers List (*.wpl)|*.wpl"
        ofdMain.Title = "Select the wallpapers list to open."
        If ofdMain.ShowDialog() = DialogResult.OK Then OpenWallpapersList(ofdMain.FileName)
    End Sub

    Private Sub mnuSaveList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveList.Click
        ' A list that has a file is saved to it silently; "New List" asks for one.
        SaveWallpapersList(lblListFileName.Text, lblListFileName.Text <> "New List")
    End Sub

    ''' <summary>
    ''' Click of the tray's Wallpapers entries: the row with the entry's caption is set as
    ''' wallpaper.
    ''' </summary>
    Private Sub mnuWallpaperClick(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each iLVItem As ListViewItem In lstFiles.Items
            If iLVItem.Text = sender.Text Then
                SetWallpaper(iLVItem.SubItems(1).Text, iLVItem.Text, iLVItem.SubItems(5).Text)
                Exit For
            End If
        Next iLVItem
    End Sub

    Private Sub mnuitmUsedYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuitmUsedYes.Click
        MarkSelectedUsed("Yes")
    End Sub

    Private Sub mnuitmUsedNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuitmUsedNo.Click
        MarkSelectedUsed("No")
    End Sub

    ''' <summary>
    ''' sUsed is "Yes" or "No", the values of the used column that AutoSwitchWallpaper reads.
    ''' </summary>
    Private Sub MarkSelectedUsed(ByVal sUsed As String)
        If lstFiles.SelectedItems.Count <= 0 Then Exit Sub
        For Each iItem As ListViewItem In lstFiles.SelectedItems
            iItem.SubItems(3).Text = sUsed
        Next iItem
        lblImageUsed.Text = sUsed
        lstSystemLog.Items.Add(Now.ToLongTimeString() & " - " & lstFiles.SelectedItems.Count & " wallpapers marked as used: " & sUsed)
    End Sub

    Private Sub mnuitmListViewDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuitmListViewDetails.Click
        SetListView(View.Details)
        lstSystemLog.Items.Add(Now.ToLongTimeString() & " - View Style Switched to Details")
    End Sub

    Private Sub mnuitmListViewThumbnails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuitmListViewThumbnails.Click
        SetListView(View.LargeIcon)
        ' Mono's ImageList builds its store when its Handle is first read. Reading it here, on the
        ' UI thread, keeps that rebuild from running while T2 adds the thumbnails.
        Dim hThumbnails As IntPtr = imglstThumbnails.Handle
        ' A Thread starts only once, so the thumbnails are built on a new T2.
        If T2.IsAlive Then T2.Abort()
        T2 = New System.Threading.Thread(AddressOf ListViewThumbnails)
        T2.Start()
    End Sub

    ''' <summary>
    ''' The check marks of the Wallpapers List > View menu and of the context View menu follow the
    ''' list's view.
    ''' </summary>
    Private Sub SetListView(ByVal nView As View)
        lstFiles.View = nView
        mnuitmListViewDetails.Checked = (nView = View.Details)
        conmnuitmDetails.Checked = mnuitmListViewDetails.Checked
        mnuitmListViewThumbnails.Checked = (nView = View.LargeIcon)
        conmnuitmThumb.Checked = mnuitmListViewThumbnails.Checked
    End Sub
End Class

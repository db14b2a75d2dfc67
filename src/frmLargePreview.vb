''' <summary>
''' Large preview of one list item. Previous and next move through the main form's
''' iLargePreviewIndex.
''' </summary>
Public Class frmLargePreview
    Inherits System.Windows.Forms.Form

#Region "Variables"
    Public sFilename, sFilepath As String
#End Region

    ''' <summary>
    ''' Clearing the main form's reference makes the next preview create a new window.
    ''' </summary>
    Private Sub frmLargePreview_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Dispose(True)
        OBJfrmMain.OBJfrmLargePreview = Nothing
    End Sub

    Private Sub mnuitmSetAsWallpaper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitmSetAsWallpaper.Click
        ' Always applies the "Stretched" style.
        OBJfrmMain.SetWallpaper(sFilepath, sFilename, "Stretched")
    End Sub

    Private Sub mnuitmAlwaysOnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuitmAlwaysOnTop.Click
        ' Window state and menu check change together; the designer starts both as on top.
        If Me.TopMost = False Then
            Me.TopMost = True
            sender.checked = True
        Else
            Me.TopMost = False
            sender.checked = False
        End If
    End Sub

    Private Sub picRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRight.Click
        ' Stops at the last item; there is no wrap-around.
        If OBJfrmMain.iLargePreviewIndex + 1 < OBJfrmMain.lstFiles.Items.Count Then
            OBJfrmMain.iLargePreviewIndex += 1
            OBJfrmMain.ShowLargePreview(OBJfrmMain.lstFiles.Items.Item(OBJfrmMain.iLargePreviewIndex))
        End If
    End Sub

    Private Sub picLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLeft.Click
        ' Stops at the first item.
        If OBJfrmMain.iLargePreviewIndex - 1 >= 0 Then
            OBJfrmMain.iLargePreviewIndex -= 1
            OBJfrmMain.ShowLargePreview(OBJfrmMain.lstFiles.Items.Item(OBJfrmMain.iLargePreviewIndex))
        End If
    End Sub

    Private Sub frmLargePreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmLargePreview_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the arrows above the docked picture after the layout changes.
        Me.picLeft.BringToFront()
        Me.picRight.BringToFront()
    End Sub

End Class

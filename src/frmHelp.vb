''' <summary>
''' Help window: the help page in AxWebBrowser1 and a line of text moving across lblMovingText.
''' </summary>
Public Class frmHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clearing the main form's reference makes the next Help click create a new window.
    ''' </summary>
    Private Sub frmHelp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Dispose(True)
        OBJfrmMain.OBJfrmHelp = Nothing
    End Sub

    Public Sub StartMovingText(ByVal sText As String)
        lblMovingText.Text = sText
        tmrMovingText.Enabled = True
    End Sub

    Private Sub tmrMovingText_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMovingText.Tick
        ' The first character goes to the end on each tick, so the text runs from right to left.
        lblMovingText.Text = lblMovingText.Text.Substring(1) & lblMovingText.Text.Substring(0, 1)
    End Sub

End Class

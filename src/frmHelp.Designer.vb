Partial Public Class frmHelp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents lblMovingText As System.Windows.Forms.Label
    Friend WithEvents tmrMovingText As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AxWebBrowser1 = New AxSHDocVw.AxWebBrowser()
        Me.lblMovingText = New System.Windows.Forms.Label()
        Me.tmrMovingText = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'AxWebBrowser1
        '
        Me.AxWebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWebBrowser1.Name = "AxWebBrowser1"
        Me.AxWebBrowser1.TabIndex = 0
        '
        'lblMovingText
        '
        Me.lblMovingText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMovingText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblMovingText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblMovingText.ForeColor = System.Drawing.Color.Navy
        Me.lblMovingText.Name = "lblMovingText"
        Me.lblMovingText.Size = New System.Drawing.Size(520, 24)
        Me.lblMovingText.TabIndex = 1
        Me.lblMovingText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrMovingText
        '
        Me.tmrMovingText.Interval = 150
        '
        'frmHelp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 400)
        Me.Controls.Add(Me.AxWebBrowser1)
        Me.Controls.Add(Me.lblMovingText)
        Me.Name = "frmHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wallpapers Manager - Help"
        Me.ResumeLayout(False)

    End Sub

End Class

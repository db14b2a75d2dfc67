Partial Public Class frmLargePreview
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

    Friend WithEvents picPicture As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mnuitmSetAsWallpaper As System.Windows.Forms.MenuItem
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents lblFileDescription As System.Windows.Forms.Label
    Friend WithEvents mnusp1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuitmAlwaysOnTop As System.Windows.Forms.MenuItem
    Friend WithEvents picRight As System.Windows.Forms.PictureBox
    Friend WithEvents picLeft As System.Windows.Forms.PictureBox
    Friend WithEvents conmnuPicture As System.Windows.Forms.ContextMenu

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLargePreview))
        Me.picPicture = New System.Windows.Forms.PictureBox()
        Me.conmnuPicture = New System.Windows.Forms.ContextMenu()
        Me.mnuitmSetAsWallpaper = New System.Windows.Forms.MenuItem()
        Me.mnusp1 = New System.Windows.Forms.MenuItem()
        Me.mnuitmAlwaysOnTop = New System.Windows.Forms.MenuItem()
        Me.lblFileDescription = New System.Windows.Forms.Label()
        Me.lblT1 = New System.Windows.Forms.Label()
        Me.picRight = New System.Windows.Forms.PictureBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.picLeft = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'picPicture
        '
        Me.picPicture.BackColor = System.Drawing.Color.DarkGray
        Me.picPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPicture.ContextMenu = Me.conmnuPicture
        Me.picPicture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPicture.Location = New System.Drawing.Point(0, 32)
        Me.picPicture.Name = "picPicture"
        Me.picPicture.Size = New System.Drawing.Size(320, 69)
        Me.picPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picPicture.TabIndex = 0
        Me.picPicture.TabStop = False
        '
        'conmnuPicture
        '
        Me.conmnuPicture.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuitmSetAsWallpaper, Me.mnusp1, Me.mnuitmAlwaysOnTop})
        '
        'mnuitmSetAsWallpaper
        '
        Me.mnuitmSetAsWallpaper.Index = 0
        Me.mnuitmSetAsWallpaper.Text = "Set as Wallpaper"
        '
        'mnusp1
        '
        Me.mnusp1.Index = 1
        Me.mnusp1.Text = "-"
        '
        'mnuitmAlwaysOnTop
        '
        Me.mnuitmAlwaysOnTop.Checked = True
        Me.mnuitmAlwaysOnTop.Index = 2
        Me.mnuitmAlwaysOnTop.Text = "Always on Top"
        '
        'lblFileDescription
        '
        Me.lblFileDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileDescription.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFileDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblFileDescription.ForeColor = System.Drawing.Color.Black
        Me.lblFileDescription.Location = New System.Drawing.Point(0, 101)
        Me.lblFileDescription.Name = "lblFileDescription"
        Me.lblFileDescription.Size = New System.Drawing.Size(320, 32)
        Me.lblFileDescription.TabIndex = 1
        Me.lblFileDescription.Text = "Label1"
        Me.lblFileDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblT1
        '
        Me.lblT1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblT1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblT1.ForeColor = System.Drawing.Color.Black
        Me.lblT1.Location = New System.Drawing.Point(0, 0)
        Me.lblT1.Name = "lblT1"
        Me.lblT1.Size = New System.Drawing.Size(320, 32)
        Me.lblT1.TabIndex = 2
        Me.lblT1.Text = "Title"
        Me.lblT1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picRight
        '
        Me.picRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picRight.Image = CType(resources.GetObject("picRight.Image"), System.Drawing.Image)
        Me.picRight.Location = New System.Drawing.Point(288, 104)
        Me.picRight.Name = "picRight"
        Me.picRight.Size = New System.Drawing.Size(24, 24)
        Me.picRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picRight.TabIndex = 3
        Me.picRight.TabStop = False
        Me.ToolTip.SetToolTip(Me.picRight, "Next Wallpaper in list")
        '
        'picLeft
        '
        Me.picLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picLeft.Image = CType(resources.GetObject("picLeft.Image"), System.Drawing.Image)
        Me.picLeft.Location = New System.Drawing.Point(8, 104)
        Me.picLeft.Name = "picLeft"
        Me.picLeft.Size = New System.Drawing.Size(24, 24)
        Me.picLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLeft.TabIndex = 3
        Me.picLeft.TabStop = False
        Me.ToolTip.SetToolTip(Me.picLeft, "Previous Wallpaper in list")
        '
        'frmLargePreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(320, 133)
        Me.Controls.Add(Me.picLeft)
        Me.Controls.Add(Me.picRight)
        Me.Controls.Add(Me.picPicture)
        Me.Controls.Add(Me.lblT1)
        Me.Controls.Add(Me.lblFileDescription)
        Me.ForeColor = System.Drawing.SystemColors.Control
        Me.MinimumSize = New System.Drawing.Size(112, 80)
        Me.Name = "frmLargePreview"
        Me.Text = "frmLargePreview"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class

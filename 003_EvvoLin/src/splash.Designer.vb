Partial Class splash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents splashImage As System.Windows.Forms.PictureBox
    Friend WithEvents splashStatus As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(splash))
        Me.splashImage = New System.Windows.Forms.PictureBox
        Me.splashStatus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'splashImage
        '
        Me.splashImage.BackColor = System.Drawing.Color.White
        Me.splashImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splashImage.Image = CType(resources.GetObject("splashImage.Image"), System.Drawing.Image)
        Me.splashImage.Location = New System.Drawing.Point(0, 0)
        Me.splashImage.Name = "splashImage"
        Me.splashImage.Size = New System.Drawing.Size(584, 216)
        Me.splashImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.splashImage.TabIndex = 0
        Me.splashImage.TabStop = False
        '
        'splashStatus
        '
        Me.splashStatus.BackColor = System.Drawing.Color.White
        Me.splashStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splashStatus.Location = New System.Drawing.Point(0, 200)
        Me.splashStatus.Name = "splashStatus"
        Me.splashStatus.Size = New System.Drawing.Size(584, 16)
        Me.splashStatus.TabIndex = 1
        Me.splashStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(584, 216)
        Me.ControlBox = False
        Me.Controls.Add(Me.splashStatus)
        Me.Controls.Add(Me.splashImage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "splash"
        Me.Opacity = 0.8
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "splash"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

End Class

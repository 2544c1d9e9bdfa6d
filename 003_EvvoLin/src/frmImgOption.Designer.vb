<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImgOption
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkIndividual As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamily As System.Windows.Forms.CheckBox
    Friend WithEvents grpData As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlimg As System.Windows.Forms.Panel
    Friend WithEvents rdb1Image As System.Windows.Forms.RadioButton
    Friend WithEvents rdb2Image As System.Windows.Forms.RadioButton
    Friend WithEvents rdb4Image As System.Windows.Forms.RadioButton
    Friend WithEvents rdbThumbnail As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlimg = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdb1Image = New System.Windows.Forms.RadioButton
        Me.rdb2Image = New System.Windows.Forms.RadioButton
        Me.rdb4Image = New System.Windows.Forms.RadioButton
        Me.rdbThumbnail = New System.Windows.Forms.RadioButton
        Me.grpData = New System.Windows.Forms.GroupBox
        Me.chkFamily = New System.Windows.Forms.CheckBox
        Me.chkIndividual = New System.Windows.Forms.CheckBox
        Me.pnlimg.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpData.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlimg
        '
        Me.pnlimg.Controls.Add(Me.GroupBox1)
        Me.pnlimg.Controls.Add(Me.grpData)
        Me.pnlimg.Location = New System.Drawing.Point(0, 0)
        Me.pnlimg.Name = "pnlimg"
        Me.pnlimg.Size = New System.Drawing.Size(216, 248)
        Me.pnlimg.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdb1Image)
        Me.GroupBox1.Controls.Add(Me.rdb2Image)
        Me.GroupBox1.Controls.Add(Me.rdb4Image)
        Me.GroupBox1.Controls.Add(Me.rdbThumbnail)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(204, 132)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Image Report Type"
        '
        'rdb1Image
        '
        Me.rdb1Image.Location = New System.Drawing.Point(24, 104)
        Me.rdb1Image.Name = "rdb1Image"
        Me.rdb1Image.Size = New System.Drawing.Size(144, 24)
        Me.rdb1Image.TabIndex = 4
        Me.rdb1Image.Text = "1 image per page"
        '
        'rdb2Image
        '
        Me.rdb2Image.Location = New System.Drawing.Point(24, 80)
        Me.rdb2Image.Name = "rdb2Image"
        Me.rdb2Image.Size = New System.Drawing.Size(144, 24)
        Me.rdb2Image.TabIndex = 3
        Me.rdb2Image.Text = "2 image per page"
        '
        'rdb4Image
        '
        Me.rdb4Image.Location = New System.Drawing.Point(24, 56)
        Me.rdb4Image.Name = "rdb4Image"
        Me.rdb4Image.Size = New System.Drawing.Size(144, 24)
        Me.rdb4Image.TabIndex = 2
        Me.rdb4Image.Text = "4 image per page"
        '
        'rdbThumbnail
        '
        Me.rdbThumbnail.Location = New System.Drawing.Point(24, 32)
        Me.rdbThumbnail.Name = "rdbThumbnail"
        Me.rdbThumbnail.Size = New System.Drawing.Size(176, 24)
        Me.rdbThumbnail.TabIndex = 0
        Me.rdbThumbnail.Text = "Thumbnail"
        '
        'grpData
        '
        Me.grpData.Controls.Add(Me.chkFamily)
        Me.grpData.Controls.Add(Me.chkIndividual)
        Me.grpData.Location = New System.Drawing.Point(6, 144)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(204, 100)
        Me.grpData.TabIndex = 5
        Me.grpData.TabStop = False
        Me.grpData.Text = "Data"
        '
        'chkFamily
        '
        Me.chkFamily.Location = New System.Drawing.Point(24, 60)
        Me.chkFamily.Name = "chkFamily"
        Me.chkFamily.TabIndex = 4
        Me.chkFamily.Text = "Family Pictures"
        '
        'chkIndividual
        '
        Me.chkIndividual.Location = New System.Drawing.Point(24, 30)
        Me.chkIndividual.Name = "chkIndividual"
        Me.chkIndividual.Size = New System.Drawing.Size(156, 24)
        Me.chkIndividual.TabIndex = 3
        Me.chkIndividual.Text = "Individual Pictures"
        '
        'frmImgOption
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(216, 246)
        Me.Controls.Add(Me.pnlimg)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmImgOption"
        Me.Text = "frmImgOption"
        Me.pnlimg.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

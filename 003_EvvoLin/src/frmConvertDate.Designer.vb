<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvertDate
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblGregorian As System.Windows.Forms.Label
    Friend WithEvents txtGregorian As System.Windows.Forms.TextBox
    Friend WithEvents lblJulian As System.Windows.Forms.Label
    Friend WithEvents txtJulian As System.Windows.Forms.TextBox
    Friend WithEvents btnToJulian As System.Windows.Forms.Button
    Friend WithEvents btnToGregorian As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblGregorian = New System.Windows.Forms.Label()
        Me.txtGregorian = New System.Windows.Forms.TextBox()
        Me.lblJulian = New System.Windows.Forms.Label()
        Me.txtJulian = New System.Windows.Forms.TextBox()
        Me.btnToJulian = New System.Windows.Forms.Button()
        Me.btnToGregorian = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblGregorian
        '
        Me.lblGregorian.AutoSize = True
        Me.lblGregorian.Location = New System.Drawing.Point(12, 16)
        Me.lblGregorian.Name = "lblGregorian"
        Me.lblGregorian.Size = New System.Drawing.Size(82, 13)
        Me.lblGregorian.TabIndex = 0
        Me.lblGregorian.Text = "Gregorian date:"
        '
        'txtGregorian
        '
        Me.txtGregorian.Location = New System.Drawing.Point(120, 13)
        Me.txtGregorian.Name = "txtGregorian"
        Me.txtGregorian.Size = New System.Drawing.Size(160, 21)
        Me.txtGregorian.TabIndex = 1
        '
        'lblJulian
        '
        Me.lblJulian.AutoSize = True
        Me.lblJulian.Location = New System.Drawing.Point(12, 46)
        Me.lblJulian.Name = "lblJulian"
        Me.lblJulian.Size = New System.Drawing.Size(56, 13)
        Me.lblJulian.TabIndex = 2
        Me.lblJulian.Text = "Julian day:"
        '
        'txtJulian
        '
        Me.txtJulian.Location = New System.Drawing.Point(120, 43)
        Me.txtJulian.Name = "txtJulian"
        Me.txtJulian.Size = New System.Drawing.Size(160, 21)
        Me.txtJulian.TabIndex = 3
        '
        'btnToJulian
        '
        Me.btnToJulian.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnToJulian.Location = New System.Drawing.Point(290, 12)
        Me.btnToJulian.Name = "btnToJulian"
        Me.btnToJulian.Size = New System.Drawing.Size(80, 23)
        Me.btnToJulian.TabIndex = 4
        Me.btnToJulian.Text = "To Julian"
        '
        'btnToGregorian
        '
        Me.btnToGregorian.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnToGregorian.Location = New System.Drawing.Point(290, 42)
        Me.btnToGregorian.Name = "btnToGregorian"
        Me.btnToGregorian.Size = New System.Drawing.Size(80, 23)
        Me.btnToGregorian.TabIndex = 5
        Me.btnToGregorian.Text = "To Gregorian"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(290, 80)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 23)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'frmConvertDate
        '
        Me.AcceptButton = Me.btnToJulian
        Me.CancelButton = Me.btnClose
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(382, 114)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnToGregorian)
        Me.Controls.Add(Me.btnToJulian)
        Me.Controls.Add(Me.txtJulian)
        Me.Controls.Add(Me.lblJulian)
        Me.Controls.Add(Me.txtGregorian)
        Me.Controls.Add(Me.lblGregorian)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConvertDate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Convert Date Format"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

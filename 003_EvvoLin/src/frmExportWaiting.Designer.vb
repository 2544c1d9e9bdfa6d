Partial Class frmExportWaiting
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
    Friend WithEvents lblExporting As System.Windows.Forms.Label
    Friend WithEvents lblField As System.Windows.Forms.Label
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents txtAscii As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtAscii = New System.Windows.Forms.TextBox()
        Me.lblExporting = New System.Windows.Forms.Label()
        Me.lblField = New System.Windows.Forms.Label()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtAscii
        '
        Me.txtAscii.AutoSize = False
        Me.txtAscii.Location = New System.Drawing.Point(184, 52)
        Me.txtAscii.Multiline = True
        Me.txtAscii.Name = "txtAscii"
        Me.txtAscii.Size = New System.Drawing.Size(94, 22)
        Me.txtAscii.TabIndex = 248
        Me.txtAscii.Text = ""
        Me.txtAscii.Visible = False
        '
        'lblExporting
        '
        Me.lblExporting.AutoSize = True
        Me.lblExporting.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExporting.Location = New System.Drawing.Point(10, 52)
        Me.lblExporting.Name = "lblExporting"
        Me.lblExporting.Size = New System.Drawing.Size(39, 16)
        Me.lblExporting.TabIndex = 249
        Me.lblExporting.Text = "Export:"
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblField.Location = New System.Drawing.Point(56, 52)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(0, 16)
        Me.lblField.TabIndex = 250
        '
        'btnNo
        '
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.Location = New System.Drawing.Point(184, 93)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(80, 23)
        Me.btnNo.TabIndex = 252
        Me.btnNo.Text = "Cancel"
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(10, 10)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(0, 20)
        Me.lblMessage.TabIndex = 247
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(26, 94)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 23)
        Me.Button1.TabIndex = 253
        Me.Button1.Text = "Continue"
        '
        'frmExportWaiting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 126)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.lblField)
        Me.Controls.Add(Me.lblExporting)
        Me.Controls.Add(Me.txtAscii)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExportWaiting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exporting"
        Me.ResumeLayout(False)

    End Sub

End Class

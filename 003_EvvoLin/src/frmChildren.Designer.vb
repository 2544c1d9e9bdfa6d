<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChildren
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblChildren As System.Windows.Forms.Label
    Friend WithEvents cboChildren As MTGCComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblPartner As System.Windows.Forms.Label
    Friend WithEvents txtIndividual As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentIndividual As System.Windows.Forms.Label
    Friend WithEvents txtUnknown As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtUnknown = New System.Windows.Forms.TextBox
        Me.txtIndividual = New System.Windows.Forms.TextBox
        Me.lblCurrentIndividual = New System.Windows.Forms.Label
        Me.lblPartner = New System.Windows.Forms.Label
        Me.cboChildren = New MTGCComboBox
        Me.lblChildren = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtUnknown)
        Me.GroupBox1.Controls.Add(Me.txtIndividual)
        Me.GroupBox1.Controls.Add(Me.lblCurrentIndividual)
        Me.GroupBox1.Controls.Add(Me.lblPartner)
        Me.GroupBox1.Controls.Add(Me.cboChildren)
        Me.GroupBox1.Controls.Add(Me.lblChildren)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(286, 76)
        Me.GroupBox1.TabIndex = 255
        Me.GroupBox1.TabStop = False
        '
        'txtUnknown
        '
        Me.txtUnknown.Enabled = False
        Me.txtUnknown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnknown.Location = New System.Drawing.Point(122, 70)
        Me.txtUnknown.Name = "txtUnknown"
        Me.txtUnknown.Size = New System.Drawing.Size(158, 20)
        Me.txtUnknown.TabIndex = 179
        Me.txtUnknown.Text = "Unknown"
        Me.txtUnknown.Visible = False
        '
        'txtIndividual
        '
        Me.txtIndividual.Enabled = False
        Me.txtIndividual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndividual.Location = New System.Drawing.Point(122, 20)
        Me.txtIndividual.Name = "txtIndividual"
        Me.txtIndividual.Size = New System.Drawing.Size(158, 20)
        Me.txtIndividual.TabIndex = 178
        Me.txtIndividual.Text = ""
        '
        'lblCurrentIndividual
        '
        Me.lblCurrentIndividual.AutoSize = True
        Me.lblCurrentIndividual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentIndividual.ForeColor = System.Drawing.Color.Red
        Me.lblCurrentIndividual.Location = New System.Drawing.Point(6, 23)
        Me.lblCurrentIndividual.Name = "lblCurrentIndividual"
        Me.lblCurrentIndividual.Size = New System.Drawing.Size(109, 17)
        Me.lblCurrentIndividual.TabIndex = 177
        Me.lblCurrentIndividual.Text = "Current Individual"
        '
        'lblPartner
        '
        Me.lblPartner.AutoSize = True
        Me.lblPartner.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartner.ForeColor = System.Drawing.Color.Black
        Me.lblPartner.Location = New System.Drawing.Point(6, 74)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(47, 17)
        Me.lblPartner.TabIndex = 175
        Me.lblPartner.Text = "Partner"
        Me.lblPartner.Visible = False
        '
        'cboChildren
        '
        Me.cboChildren.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboChildren.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboChildren.ColumnNum = 2
        Me.cboChildren.ColumnWidth = "70;0"
        Me.cboChildren.DisplayMember = "Text"
        Me.cboChildren.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboChildren.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboChildren.DropDownForeColor = System.Drawing.Color.Black
        Me.cboChildren.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cboChildren.DropDownWidth = 250
        Me.cboChildren.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChildren.GridLineColor = System.Drawing.Color.LightGray
        Me.cboChildren.GridLineHorizontal = False
        Me.cboChildren.GridLineVertical = True
        Me.cboChildren.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboChildren.Location = New System.Drawing.Point(122, 44)
        Me.cboChildren.ManagingFastMouseMoving = True
        Me.cboChildren.ManagingFastMouseMovingInterval = 30
        Me.cboChildren.MaxDropDownItems = 30
        Me.cboChildren.Name = "cboChildren"
        Me.cboChildren.Size = New System.Drawing.Size(160, 21)
        Me.cboChildren.TabIndex = 174
        '
        'lblChildren
        '
        Me.lblChildren.AutoSize = True
        Me.lblChildren.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildren.ForeColor = System.Drawing.Color.Black
        Me.lblChildren.Location = New System.Drawing.Point(6, 48)
        Me.lblChildren.Name = "lblChildren"
        Me.lblChildren.Size = New System.Drawing.Size(52, 17)
        Me.lblChildren.TabIndex = 173
        Me.lblChildren.Text = "Children"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(216, 96)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 257
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(130, 96)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 256
        Me.btnOk.Text = "Ok"
        '
        'frmChildren
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 124)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmChildren"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Children"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

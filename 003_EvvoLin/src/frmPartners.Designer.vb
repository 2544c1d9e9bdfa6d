<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartners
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboLinkageType = New System.Windows.Forms.ComboBox()
        Me.lblRelationship = New System.Windows.Forms.Label()
        Me.cboPartners = New MTGCComboBox()
        Me.lblPartner = New System.Windows.Forms.Label()
        Me.txtIndividual = New System.Windows.Forms.TextBox()
        Me.lblCurrentIndividual = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboLinkageType)
        Me.GroupBox1.Controls.Add(Me.lblRelationship)
        Me.GroupBox1.Controls.Add(Me.cboPartners)
        Me.GroupBox1.Controls.Add(Me.lblPartner)
        Me.GroupBox1.Controls.Add(Me.txtIndividual)
        Me.GroupBox1.Controls.Add(Me.lblCurrentIndividual)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 104)
        Me.GroupBox1.TabIndex = 157
        Me.GroupBox1.TabStop = False
        '
        'cboLinkageType
        '
        Me.cboLinkageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkageType.Items.AddRange(New Object() {"Birth", "Adopted", "Foster", "Sealing"})
        Me.cboLinkageType.Location = New System.Drawing.Point(124, 70)
        Me.cboLinkageType.Name = "cboLinkageType"
        Me.cboLinkageType.Size = New System.Drawing.Size(160, 21)
        Me.cboLinkageType.TabIndex = 172
        '
        'lblRelationship
        '
        Me.lblRelationship.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelationship.ForeColor = System.Drawing.Color.Black
        Me.lblRelationship.Location = New System.Drawing.Point(8, 70)
        Me.lblRelationship.Name = "lblRelationship"
        Me.lblRelationship.Size = New System.Drawing.Size(76, 28)
        Me.lblRelationship.TabIndex = 171
        Me.lblRelationship.Text = "Relationship to Child"
        '
        'cboPartners
        '
        Me.cboPartners.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboPartners.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboPartners.ColumnNum = 4
        Me.cboPartners.ColumnWidth = "70;0;0;0"
        Me.cboPartners.DisplayMember = "Text"
        Me.cboPartners.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPartners.DropDownBackColor = System.Drawing.Color.FromArgb(CType(193, Byte), CType(210, Byte), CType(238, Byte))
        Me.cboPartners.DropDownForeColor = System.Drawing.Color.Black
        Me.cboPartners.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cboPartners.DropDownWidth = 200
        Me.cboPartners.GridLineColor = System.Drawing.Color.LightGray
        Me.cboPartners.GridLineHorizontal = False
        Me.cboPartners.GridLineVertical = True
        Me.cboPartners.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboPartners.Location = New System.Drawing.Point(124, 42)
        Me.cboPartners.ManagingFastMouseMoving = True
        Me.cboPartners.ManagingFastMouseMovingInterval = 30
        Me.cboPartners.MaxDropDownItems = 30
        Me.cboPartners.Name = "cboPartners"
        Me.cboPartners.Size = New System.Drawing.Size(160, 21)
        Me.cboPartners.TabIndex = 163
        '
        'lblPartner
        '
        Me.lblPartner.AutoSize = True
        Me.lblPartner.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartner.ForeColor = System.Drawing.Color.Black
        Me.lblPartner.Location = New System.Drawing.Point(8, 46)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(47, 17)
        Me.lblPartner.TabIndex = 162
        Me.lblPartner.Text = "Partner"
        '
        'txtIndividual
        '
        Me.txtIndividual.Enabled = False
        Me.txtIndividual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndividual.Location = New System.Drawing.Point(124, 18)
        Me.txtIndividual.Name = "txtIndividual"
        Me.txtIndividual.Size = New System.Drawing.Size(158, 20)
        Me.txtIndividual.TabIndex = 161
        Me.txtIndividual.Text = ""
        '
        'lblCurrentIndividual
        '
        Me.lblCurrentIndividual.AutoSize = True
        Me.lblCurrentIndividual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentIndividual.ForeColor = System.Drawing.Color.Red
        Me.lblCurrentIndividual.Location = New System.Drawing.Point(8, 21)
        Me.lblCurrentIndividual.Name = "lblCurrentIndividual"
        Me.lblCurrentIndividual.Size = New System.Drawing.Size(109, 17)
        Me.lblCurrentIndividual.TabIndex = 159
        Me.lblCurrentIndividual.Text = "Current Individual"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(130, 122)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 158
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(216, 122)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 159
        Me.btnCancel.Text = "Cancel"
        '
        'frmPartners
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(302, 156)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPartners"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Partner(s)"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurrentIndividual As System.Windows.Forms.Label
    Friend WithEvents txtIndividual As System.Windows.Forms.TextBox
    Friend WithEvents lblPartner As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents cboPartners As MTGCComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboLinkageType As System.Windows.Forms.ComboBox
    Friend WithEvents lblRelationship As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParentsLink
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

    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents grpFamilyInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblMother As System.Windows.Forms.Label
    Friend WithEvents lblChild As System.Windows.Forms.Label
    Friend WithEvents lblFather As System.Windows.Forms.Label
    Friend WithEvents txtChild As System.Windows.Forms.TextBox
    Friend WithEvents cboFather As MTGCComboBox
    Friend WithEvents cboMother As MTGCComboBox
    Friend WithEvents cboLinkageType As System.Windows.Forms.ComboBox
    Friend WithEvents lstParents As GlacialComponents.Controls.GlacialList
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblRelationship As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim colID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim colFathersID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim colFathersName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim colMothersID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim colMothersName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.grpFamilyInfo = New System.Windows.Forms.GroupBox()
        Me.cboLinkageType = New System.Windows.Forms.ComboBox()
        Me.lblRelationship = New System.Windows.Forms.Label()
        Me.cboMother = New MTGCComboBox()
        Me.cboFather = New MTGCComboBox()
        Me.txtChild = New System.Windows.Forms.TextBox()
        Me.lblFather = New System.Windows.Forms.Label()
        Me.lblChild = New System.Windows.Forms.Label()
        Me.lblMother = New System.Windows.Forms.Label()
        Me.lstParents = New GlacialComponents.Controls.GlacialList()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.grpFamilyInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(372, 78)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 162
        Me.btnClose.Text = "Close"
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(372, 16)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 161
        Me.btnOk.Text = "Ok"
        '
        'grpFamilyInfo
        '
        Me.grpFamilyInfo.Controls.Add(Me.cboLinkageType)
        Me.grpFamilyInfo.Controls.Add(Me.lblRelationship)
        Me.grpFamilyInfo.Controls.Add(Me.cboMother)
        Me.grpFamilyInfo.Controls.Add(Me.cboFather)
        Me.grpFamilyInfo.Controls.Add(Me.txtChild)
        Me.grpFamilyInfo.Controls.Add(Me.lblFather)
        Me.grpFamilyInfo.Controls.Add(Me.lblChild)
        Me.grpFamilyInfo.Controls.Add(Me.lblMother)
        Me.grpFamilyInfo.Location = New System.Drawing.Point(6, 12)
        Me.grpFamilyInfo.Name = "grpFamilyInfo"
        Me.grpFamilyInfo.Size = New System.Drawing.Size(334, 138)
        Me.grpFamilyInfo.TabIndex = 160
        Me.grpFamilyInfo.TabStop = False
        Me.grpFamilyInfo.Text = "Family Details"
        '
        'cboLinkageType
        '
        Me.cboLinkageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLinkageType.Items.AddRange(New Object() {"Birth", "Adopted", "Foster", "Sealing"})
        Me.cboLinkageType.Location = New System.Drawing.Point(114, 98)
        Me.cboLinkageType.Name = "cboLinkageType"
        Me.cboLinkageType.Size = New System.Drawing.Size(204, 21)
        Me.cboLinkageType.TabIndex = 170
        '
        'lblRelationship
        '
        Me.lblRelationship.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelationship.ForeColor = System.Drawing.Color.Black
        Me.lblRelationship.Location = New System.Drawing.Point(16, 100)
        Me.lblRelationship.Name = "lblRelationship"
        Me.lblRelationship.Size = New System.Drawing.Size(76, 28)
        Me.lblRelationship.TabIndex = 169
        Me.lblRelationship.Text = "Relationship to Child"
        '
        'cboMother
        '
        Me.cboMother.BorderStyle = MTGCComboBox.TipiBordi.TipoNormale
        Me.cboMother.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboMother.ColumnNum = 3
        Me.cboMother.ColumnWidth = "70;0;0"
        Me.cboMother.DisplayMember = "Text"
        Me.cboMother.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMother.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboMother.DropDownForeColor = System.Drawing.Color.Black
        Me.cboMother.DropDownStyle = MTGCComboBox.CustomDropDownStyle.MyDropDownList
        Me.cboMother.DropDownWidth = 520
        Me.cboMother.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMother.GridLineColor = System.Drawing.Color.LightGray
        Me.cboMother.GridLineHorizontal = False
        Me.cboMother.GridLineVertical = True
        Me.cboMother.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
        Me.cboMother.Location = New System.Drawing.Point(114, 48)
        Me.cboMother.ManagingFastMouseMoving = True
        Me.cboMother.ManagingFastMouseMovingInterval = 30
        Me.cboMother.MaxDropDownItems = 30
        Me.cboMother.Name = "cboMother"
        Me.cboMother.Size = New System.Drawing.Size(204, 21)
        Me.cboMother.TabIndex = 168
        '
        'cboFather
        '
        Me.cboFather.BorderStyle = MTGCComboBox.TipiBordi.TipoNormale
        Me.cboFather.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboFather.ColumnNum = 3
        Me.cboFather.ColumnWidth = "70;0;0"
        Me.cboFather.DisplayMember = "Text"
        Me.cboFather.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboFather.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboFather.DropDownForeColor = System.Drawing.Color.Black
        Me.cboFather.DropDownStyle = MTGCComboBox.CustomDropDownStyle.MyDropDownList
        Me.cboFather.DropDownWidth = 520
        Me.cboFather.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFather.GridLineColor = System.Drawing.Color.LightGray
        Me.cboFather.GridLineHorizontal = False
        Me.cboFather.GridLineVertical = True
        Me.cboFather.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
        Me.cboFather.Location = New System.Drawing.Point(114, 22)
        Me.cboFather.ManagingFastMouseMoving = True
        Me.cboFather.ManagingFastMouseMovingInterval = 30
        Me.cboFather.MaxDropDownItems = 30
        Me.cboFather.Name = "cboFather"
        Me.cboFather.Size = New System.Drawing.Size(204, 21)
        Me.cboFather.TabIndex = 167
        '
        'txtChild
        '
        Me.txtChild.Enabled = False
        Me.txtChild.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChild.Location = New System.Drawing.Point(114, 74)
        Me.txtChild.Name = "txtChild"
        Me.txtChild.Size = New System.Drawing.Size(202, 20)
        Me.txtChild.TabIndex = 166
        Me.txtChild.Text = ""
        '
        'lblFather
        '
        Me.lblFather.AutoSize = True
        Me.lblFather.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFather.ForeColor = System.Drawing.Color.Black
        Me.lblFather.Location = New System.Drawing.Point(16, 26)
        Me.lblFather.Name = "lblFather"
        Me.lblFather.Size = New System.Drawing.Size(41, 17)
        Me.lblFather.TabIndex = 164
        Me.lblFather.Text = "Father"
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChild.ForeColor = System.Drawing.Color.Black
        Me.lblChild.Location = New System.Drawing.Point(16, 77)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.Size = New System.Drawing.Size(33, 17)
        Me.lblChild.TabIndex = 163
        Me.lblChild.Text = "Child"
        '
        'lblMother
        '
        Me.lblMother.AutoSize = True
        Me.lblMother.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMother.ForeColor = System.Drawing.Color.Black
        Me.lblMother.Location = New System.Drawing.Point(16, 52)
        Me.lblMother.Name = "lblMother"
        Me.lblMother.Size = New System.Drawing.Size(45, 17)
        Me.lblMother.TabIndex = 162
        Me.lblMother.Text = "Mother"
        '
        'lstParents
        '
        Me.lstParents.AllowDrop = True
        Me.lstParents.BackColor = System.Drawing.SystemColors.Window
        colID.Name = "colID"
        colID.Text = "ID"
        colID.Width = 30
        colFathersID.Name = "colFathersID"
        colFathersID.Text = "FathersID"
        colFathersID.Visible = False
        colFathersID.Width = 0
        colFathersName.Name = "colFathersName"
        colFathersName.Text = "Father's Name"
        colFathersName.Width = 200
        colMothersID.Name = "colMothersID"
        colMothersID.Text = "MothersID"
        colMothersID.Visible = False
        colMothersID.Width = 0
        colMothersName.Name = "colMothersName"
        colMothersName.Text = "Mother's Name"
        colMothersName.Width = 200
        Me.lstParents.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colID, colFathersID, colFathersName, colMothersID, colMothersName})
        Me.lstParents.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstParents.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstParents.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstParents.ImageList = Nothing
        Me.lstParents.ItemHeight = 17
        Me.lstParents.Location = New System.Drawing.Point(6, 160)
        Me.lstParents.Name = "lstParents"
        Me.lstParents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstParents.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstParents.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstParents.Size = New System.Drawing.Size(450, 102)
        Me.lstParents.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstParents.TabIndex = 163
        Me.lstParents.Text = "GlacialList1"
        Me.lstParents.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.Location = New System.Drawing.Point(372, 46)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 164
        Me.btnRemove.Text = "Remove"
        '
        'frmParentsLink
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(468, 272)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lstParents)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grpFamilyInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParentsLink"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parents' Link"
        Me.grpFamilyInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

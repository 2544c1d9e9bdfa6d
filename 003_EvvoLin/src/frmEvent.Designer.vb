<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEvent
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstEvent As GlacialComponents.Controls.GlacialList
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents pnlEvent As System.Windows.Forms.Panel
    Friend WithEvents txtEvent As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlEventEntry As System.Windows.Forms.Panel
    Friend WithEvents chkIndividual As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamily As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttribute As System.Windows.Forms.CheckBox
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optRegisteredTags As System.Windows.Forms.RadioButton
    Friend WithEvents optNotRegisteredTags As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GLColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.lstEvent = New GlacialComponents.Controls.GlacialList
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.pnlEventEntry = New System.Windows.Forms.Panel
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.chkAttribute = New System.Windows.Forms.CheckBox
        Me.txtEvent = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.chkIndividual = New System.Windows.Forms.CheckBox
        Me.chkFamily = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlEvent = New System.Windows.Forms.Panel
        Me.optNotRegisteredTags = New System.Windows.Forms.RadioButton
        Me.optRegisteredTags = New System.Windows.Forms.RadioButton
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.XpCaptionPane1.SuspendLayout()
        Me.pnlEventEntry.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        Me.pnlEvent.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstEvent
        '
        Me.lstEvent.BackColor = System.Drawing.SystemColors.Window
        GLColumn1.Name = "colTag"
        GLColumn1.Text = "TAG"
        GLColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GLColumn1.Width = 70
        GLColumn2.Name = "colEventList"
        GLColumn2.Text = "Event List"
        GLColumn2.Width = 210
        GLColumn3.Name = "EventID"
        GLColumn3.Text = "EventID"
        GLColumn3.Visible = False
        GLColumn3.Width = 0
        Me.lstEvent.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn1, GLColumn2, GLColumn3})
        Me.lstEvent.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstEvent.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstEvent.GridLines = CType(2, GlacialComponents.Controls.GLGridLines)
        Me.lstEvent.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstEvent.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstEvent.ImageList = Nothing
        Me.lstEvent.Location = New System.Drawing.Point(4, 36)
        Me.lstEvent.Name = "lstEvent"
        Me.lstEvent.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstEvent.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstEvent.Size = New System.Drawing.Size(434, 308)
        Me.lstEvent.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstEvent.TabIndex = 1
        Me.lstEvent.Text = "GlacialList1"
        Me.lstEvent.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(342, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 21)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "&Close"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(90, 10)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 21)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "&Add"
        '
        'btnEdit
        '
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(174, 10)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 21)
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "&Edit"
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(258, 10)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 21)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "&Delete"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(162, 350)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 0
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(464, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Event List"
        Me.XpCaptionPane1.CaptionControl.Visible = False
        Me.XpCaptionPane1.CaptionText = "Event List"
        Me.XpCaptionPane1.Controls.Add(Me.pnlEventEntry)
        Me.XpCaptionPane1.Controls.Add(Me.pnlEvent)
        Me.XpCaptionPane1.Controls.Add(Me.XpCaptionPane1.CaptionControl)
        Me.XpCaptionPane1.DockPadding.All = 1
        Me.XpCaptionPane1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane1.Location = New System.Drawing.Point(-2, -2)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Size = New System.Drawing.Size(464, 408)
        Me.XpCaptionPane1.TabIndex = 7
        '
        'pnlEventEntry
        '
        Me.pnlEventEntry.Controls.Add(Me.XpCaptionPane2)
        Me.pnlEventEntry.Location = New System.Drawing.Point(30, 84)
        Me.pnlEventEntry.Name = "pnlEventEntry"
        Me.pnlEventEntry.Size = New System.Drawing.Size(366, 204)
        Me.pnlEventEntry.TabIndex = 16
        Me.pnlEventEntry.Visible = False
        '
        'XpCaptionPane2
        '
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(364, 20)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionText = ""
        Me.XpCaptionPane2.Controls.Add(Me.XpCaptionPane2.CaptionControl)
        Me.XpCaptionPane2.Controls.Add(Me.chkAttribute)
        Me.XpCaptionPane2.Controls.Add(Me.txtEvent)
        Me.XpCaptionPane2.Controls.Add(Me.btnSave)
        Me.XpCaptionPane2.Controls.Add(Me.chkIndividual)
        Me.XpCaptionPane2.Controls.Add(Me.chkFamily)
        Me.XpCaptionPane2.Controls.Add(Me.btnCancel)
        Me.XpCaptionPane2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane2.DockPadding.All = 1
        Me.XpCaptionPane2.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Size = New System.Drawing.Size(366, 204)
        Me.XpCaptionPane2.TabIndex = 0
        '
        'chkAttribute
        '
        Me.chkAttribute.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAttribute.Location = New System.Drawing.Point(36, 96)
        Me.chkAttribute.Name = "chkAttribute"
        Me.chkAttribute.Size = New System.Drawing.Size(308, 24)
        Me.chkAttribute.TabIndex = 2
        Me.chkAttribute.Text = "Include to Attributes Definition"
        '
        'txtEvent
        '
        Me.txtEvent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEvent.Location = New System.Drawing.Point(22, 36)
        Me.txtEvent.Name = "txtEvent"
        Me.txtEvent.Size = New System.Drawing.Size(322, 21)
        Me.txtEvent.TabIndex = 0
        Me.txtEvent.Text = ""
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(54, 162)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 21)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save Record"
        '
        'chkIndividual
        '
        Me.chkIndividual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIndividual.Location = New System.Drawing.Point(36, 70)
        Me.chkIndividual.Name = "chkIndividual"
        Me.chkIndividual.Size = New System.Drawing.Size(308, 24)
        Me.chkIndividual.TabIndex = 1
        Me.chkIndividual.Text = "Individual Event Definition"
        '
        'chkFamily
        '
        Me.chkFamily.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFamily.Location = New System.Drawing.Point(36, 122)
        Me.chkFamily.Name = "chkFamily"
        Me.chkFamily.Size = New System.Drawing.Size(308, 24)
        Me.chkFamily.TabIndex = 3
        Me.chkFamily.Text = "Include to Family Events/Facts Definition"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(174, 162)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 21)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'pnlEvent
        '
        Me.pnlEvent.Controls.Add(Me.optNotRegisteredTags)
        Me.pnlEvent.Controls.Add(Me.optRegisteredTags)
        Me.pnlEvent.Controls.Add(Me.optAll)
        Me.pnlEvent.Controls.Add(Me.lstEvent)
        Me.pnlEvent.Controls.Add(Me.btnClose)
        Me.pnlEvent.Controls.Add(Me.btnAdd)
        Me.pnlEvent.Controls.Add(Me.btnEdit)
        Me.pnlEvent.Controls.Add(Me.btnDelete)
        Me.pnlEvent.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlEvent.Location = New System.Drawing.Point(10, 8)
        Me.pnlEvent.Name = "pnlEvent"
        Me.pnlEvent.Size = New System.Drawing.Size(442, 378)
        Me.pnlEvent.TabIndex = 8
        '
        'optNotRegisteredTags
        '
        Me.optNotRegisteredTags.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNotRegisteredTags.Location = New System.Drawing.Point(268, 346)
        Me.optNotRegisteredTags.Name = "optNotRegisteredTags"
        Me.optNotRegisteredTags.Size = New System.Drawing.Size(160, 24)
        Me.optNotRegisteredTags.TabIndex = 9
        Me.optNotRegisteredTags.Text = "Not Registered Tags"
        '
        'optRegisteredTags
        '
        Me.optRegisteredTags.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRegisteredTags.Location = New System.Drawing.Point(126, 346)
        Me.optRegisteredTags.Name = "optRegisteredTags"
        Me.optRegisteredTags.Size = New System.Drawing.Size(138, 24)
        Me.optRegisteredTags.TabIndex = 8
        Me.optRegisteredTags.Text = "Registered Tags"
        '
        'optAll
        '
        Me.optAll.Checked = True
        Me.optAll.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAll.Location = New System.Drawing.Point(24, 346)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(98, 24)
        Me.optAll.TabIndex = 7
        Me.optAll.TabStop = True
        Me.optAll.Text = "Show All"
        '
        'frmEvent
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(456, 393)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEvent"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Event List"
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.pnlEventEntry.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        Me.pnlEvent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

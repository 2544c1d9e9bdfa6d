<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlace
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

    Friend WithEvents ErrProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lstPlace As GlacialComponents.Controls.GlacialList
    Friend WithEvents pnlPlaceEntry As System.Windows.Forms.Panel
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents pnlPlace As System.Windows.Forms.Panel
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GLColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.ErrProvider = New System.Windows.Forms.ErrorProvider
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.btnShow = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlPlaceEntry = New System.Windows.Forms.Panel
        Me.lblNotes = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.RichTextBox
        Me.lblPlace = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlPlace = New System.Windows.Forms.Panel
        Me.lstPlace = New GlacialComponents.Controls.GlacialList
        Me.txtPlace = New System.Windows.Forms.TextBox
        Me.XpCaptionPane1.SuspendLayout()
        Me.pnlPlaceEntry.SuspendLayout()
        Me.pnlPlace.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrProvider
        '
        Me.ErrProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrProvider.ContainerControl = Me
        '
        'XpCaptionPane1
        '
        '
        'XpCaptionPane1.CaptionControl
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(577, 0)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Place List"
        Me.XpCaptionPane1.CaptionText = "Place List"
        Me.XpCaptionPane1.Controls.Add(Me.btnShow)
        Me.XpCaptionPane1.Controls.Add(Me.btnAdd)
        Me.XpCaptionPane1.Controls.Add(Me.btnEdit)
        Me.XpCaptionPane1.Controls.Add(Me.btnDelete)
        Me.XpCaptionPane1.Controls.Add(Me.btnClose)
        Me.XpCaptionPane1.Controls.Add(Me.pnlPlaceEntry)
        Me.XpCaptionPane1.Controls.Add(Me.XpCaptionPane1.CaptionControl)
        Me.XpCaptionPane1.Controls.Add(Me.pnlPlace)
        Me.XpCaptionPane1.DockPadding.All = 1
        Me.XpCaptionPane1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane1.Location = New System.Drawing.Point(-1, -1)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Size = New System.Drawing.Size(579, 450)
        Me.XpCaptionPane1.TabIndex = 18
        '
        'btnShow
        '
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShow.Location = New System.Drawing.Point(119, 16)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(80, 21)
        Me.btnShow.TabIndex = 0
        Me.btnShow.Text = "Show"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(203, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 21)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "&Add"
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(287, 16)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 21)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "&Edit"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(371, 16)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 21)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(455, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 21)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        '
        'pnlPlaceEntry
        '
        Me.pnlPlaceEntry.Controls.Add(Me.txtPlace)
        Me.pnlPlaceEntry.Controls.Add(Me.lblNotes)
        Me.pnlPlaceEntry.Controls.Add(Me.txtNotes)
        Me.pnlPlaceEntry.Controls.Add(Me.lblPlace)
        Me.pnlPlaceEntry.Controls.Add(Me.btnSave)
        Me.pnlPlaceEntry.Controls.Add(Me.btnCancel)
        Me.pnlPlaceEntry.Location = New System.Drawing.Point(65, 60)
        Me.pnlPlaceEntry.Name = "pnlPlaceEntry"
        Me.pnlPlaceEntry.Size = New System.Drawing.Size(412, 236)
        Me.pnlPlaceEntry.TabIndex = 38
        Me.pnlPlaceEntry.Visible = False
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(4, 46)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(32, 16)
        Me.lblNotes.TabIndex = 2
        Me.lblNotes.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.BackColor = System.Drawing.Color.White
        Me.txtNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(56, 46)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(342, 134)
        Me.txtNotes.TabIndex = 3
        Me.txtNotes.Text = ""
        '
        'lblPlace
        '
        Me.lblPlace.AutoSize = True
        Me.lblPlace.Location = New System.Drawing.Point(4, 18)
        Me.lblPlace.Name = "lblPlace"
        Me.lblPlace.Size = New System.Drawing.Size(33, 16)
        Me.lblPlace.TabIndex = 0
        Me.lblPlace.Text = "Place:"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(176, 198)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(106, 21)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save Record"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(290, 198)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(106, 21)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'pnlPlace
        '
        Me.pnlPlace.Controls.Add(Me.lstPlace)
        Me.pnlPlace.Location = New System.Drawing.Point(5, 40)
        Me.pnlPlace.Name = "pnlPlace"
        Me.pnlPlace.Size = New System.Drawing.Size(540, 340)
        Me.pnlPlace.TabIndex = 18
        '
        'lstPlace
        '
        Me.lstPlace.BackColor = System.Drawing.SystemColors.Window
        GLColumn1.Name = "colPlace"
        GLColumn1.Text = "Place"
        GLColumn1.Width = 150
        GLColumn2.Name = "colNotes"
        GLColumn2.Text = "Notes"
        GLColumn2.Width = 350
        Me.lstPlace.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn1, GLColumn2})
        Me.lstPlace.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstPlace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPlace.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstPlace.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstPlace.ImageList = Nothing
        Me.lstPlace.Location = New System.Drawing.Point(0, 0)
        Me.lstPlace.Name = "lstPlace"
        Me.lstPlace.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstPlace.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstPlace.Size = New System.Drawing.Size(540, 340)
        Me.lstPlace.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstPlace.TabIndex = 0
        Me.lstPlace.Text = "GlacialList1"
        Me.lstPlace.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'txtPlace
        '
        Me.txtPlace.BackColor = System.Drawing.Color.White
        Me.txtPlace.Location = New System.Drawing.Point(56, 14)
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.Size = New System.Drawing.Size(344, 20)
        Me.txtPlace.TabIndex = 6
        Me.txtPlace.Text = ""
        '
        'frmPlace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(547, 385)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlace"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Place List"
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.pnlPlaceEntry.ResumeLayout(False)
        Me.pnlPlace.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuplicateRecord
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


    Friend WithEvents optAddNew As System.Windows.Forms.RadioButton
    Friend WithEvents optEdit As System.Windows.Forms.RadioButton
    Friend WithEvents btnOpenExistingRecord As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDuplicateRecord))
        Dim GlacialList1_Column1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialList1_Column2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.lblTheName = New System.Windows.Forms.Label
        Me.lblWouldYouLike = New System.Windows.Forms.Label
        Me.optAddNew = New System.Windows.Forms.RadioButton
        Me.optEdit = New System.Windows.Forms.RadioButton
        Me.btnOpenExistingRecord = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.GlacialList1 = New GlacialComponents.Controls.GlacialList
        Me.SuspendLayout()
        '
        'lblTheName
        '
        Me.lblTheName.AutoSize = True
        Me.lblTheName.Location = New System.Drawing.Point(56, 20)
        Me.lblTheName.Name = "lblTheName"
        Me.lblTheName.Size = New System.Drawing.Size(206, 16)
        Me.lblTheName.TabIndex = 0
        Me.lblTheName.Text = "The Name already exists on the Database"
        '
        'lblWouldYouLike
        '
        Me.lblWouldYouLike.AutoSize = True
        Me.lblWouldYouLike.Location = New System.Drawing.Point(56, 52)
        Me.lblWouldYouLike.Name = "lblWouldYouLike"
        Me.lblWouldYouLike.Size = New System.Drawing.Size(92, 16)
        Me.lblWouldYouLike.TabIndex = 1
        Me.lblWouldYouLike.Text = "Would you like to:"
        '
        'optAddNew
        '
        Me.optAddNew.Checked = True
        Me.optAddNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAddNew.Location = New System.Drawing.Point(56, 82)
        Me.optAddNew.Name = "optAddNew"
        Me.optAddNew.Size = New System.Drawing.Size(364, 20)
        Me.optAddNew.TabIndex = 2
        Me.optAddNew.TabStop = True
        Me.optAddNew.Text = "Add this a new record"
        '
        'optEdit
        '
        Me.optEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optEdit.Location = New System.Drawing.Point(56, 102)
        Me.optEdit.Name = "optEdit"
        Me.optEdit.Size = New System.Drawing.Size(364, 20)
        Me.optEdit.TabIndex = 3
        Me.optEdit.Text = "Update new information from the existing one:"
        '
        'btnOpenExistingRecord
        '
        Me.btnOpenExistingRecord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpenExistingRecord.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenExistingRecord.Location = New System.Drawing.Point(72, 226)
        Me.btnOpenExistingRecord.Name = "btnOpenExistingRecord"
        Me.btnOpenExistingRecord.Size = New System.Drawing.Size(152, 22)
        Me.btnOpenExistingRecord.TabIndex = 5
        Me.btnOpenExistingRecord.Text = "Open existing record"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(278, 226)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 22)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(360, 226)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 22)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 103
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.Location = New System.Drawing.Point(58, 306)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(364, 95)
        Me.ListBox1.TabIndex = 4
        '
        'GlacialList1
        '
        Me.GlacialList1.BackColor = System.Drawing.SystemColors.Window
        GlacialList1_Column1.Name = "colIndividualRecordID"
        GlacialList1_Column1.Text = "Column"
        GlacialList1_Column1.Visible = False
        GlacialList1_Column1.Width = 0
        GlacialList1_Column2.Name = "colPersonalName"
        GlacialList1_Column2.Text = "Column"
        GlacialList1_Column2.Width = 300
        Me.GlacialList1.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlacialList1_Column1, GlacialList1_Column2})
        Me.GlacialList1.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.GlacialList1.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.GlacialList1.HeaderHeight = 0
        Me.GlacialList1.HeaderVisible = False
        Me.GlacialList1.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.GlacialList1.ImageList = Nothing
        Me.GlacialList1.ItemHeight = 0
        Me.GlacialList1.Location = New System.Drawing.Point(72, 124)
        Me.GlacialList1.Name = "GlacialList1"
        Me.GlacialList1.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.GlacialList1.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.GlacialList1.Size = New System.Drawing.Size(364, 95)
        Me.GlacialList1.TabIndex = 105
        Me.GlacialList1.Text = "GlacialList1"
        Me.GlacialList1.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'frmDuplicateRecord
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 276)
        Me.Controls.Add(Me.GlacialList1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnOpenExistingRecord)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.optEdit)
        Me.Controls.Add(Me.optAddNew)
        Me.Controls.Add(Me.lblWouldYouLike)
        Me.Controls.Add(Me.lblTheName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDuplicateRecord"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Duplicate Record Detected"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTheName As System.Windows.Forms.Label
    Friend WithEvents lblWouldYouLike As System.Windows.Forms.Label
    Friend WithEvents GlacialList1 As GlacialComponents.Controls.GlacialList

End Class

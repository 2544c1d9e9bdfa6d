<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListPD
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

    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents lstOption As GlacialComponents.Controls.GlacialList
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim colChk As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDescription As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colTag As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colCategory As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.pnlList = New System.Windows.Forms.Panel
        Me.lstOption = New GlacialComponents.Controls.GlacialList
        Me.pnlList.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlList
        '
        Me.pnlList.Controls.Add(Me.lstOption)
        Me.pnlList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlList.Location = New System.Drawing.Point(0, 0)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(608, 350)
        Me.pnlList.TabIndex = 0
        '
        'lstOption
        '
        Me.lstOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstOption.BackColor = System.Drawing.SystemColors.Window
        colChk.CheckBoxes = True
        colChk.Name = "colID"
        colChk.Text = ""
        colChk.Width = 40
        colDescription.Name = "colDescription"
        colDescription.Text = "Description"
        colDescription.Width = 400
        colTag.Name = "colTag"
        colTag.Text = "Tag"
        colTag.Visible = False
        colTag.Width = 0
        colCategory.Name = "colCategory"
        colCategory.Text = "Category"
        colCategory.Visible = False
        colCategory.Width = 0
        Me.lstOption.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colChk, colDescription, colTag, colCategory})
        Me.lstOption.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstOption.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstOption.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstOption.ImageList = Nothing
        Me.lstOption.ItemHeight = 17
        Me.lstOption.Location = New System.Drawing.Point(10, 8)
        Me.lstOption.Name = "lstOption"
        Me.lstOption.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstOption.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstOption.Size = New System.Drawing.Size(590, 330)
        Me.lstOption.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstOption.TabIndex = 211
        Me.lstOption.Text = "GlacialList3"
        Me.lstOption.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'frmListPD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(608, 350)
        Me.Controls.Add(Me.pnlList)
        Me.Name = "frmListPD"
        Me.Text = "frmListPD"
        Me.pnlList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

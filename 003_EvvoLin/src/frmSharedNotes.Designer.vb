Partial Class frmSharedNotes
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

    Friend WithEvents lstEvent As GlacialComponents.Controls.GlacialList

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GLColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.lstEvent = New GlacialComponents.Controls.GlacialList()
        Me.SuspendLayout()
        '
        'lstEvent
        '
        Me.lstEvent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstEvent.BackColor = System.Drawing.SystemColors.Window
        GLColumn1.Name = "colDescription"
        GLColumn1.SortType = GlacialComponents.Controls.Common.SortTypes.None
        GLColumn1.Text = "Shared Note Title"
        GLColumn1.Width = 400
        Me.lstEvent.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn1})
        Me.lstEvent.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstEvent.GridLines = GlacialComponents.Controls.GLGridLines.gridBoth
        Me.lstEvent.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstEvent.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstEvent.ImageList = Nothing
        Me.lstEvent.Location = New System.Drawing.Point(2, 3)
        Me.lstEvent.Name = "lstEvent"
        Me.lstEvent.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstEvent.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstEvent.Size = New System.Drawing.Size(548, 362)
        Me.lstEvent.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstEvent.TabIndex = 18
        Me.lstEvent.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'frmSharedNotes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(552, 368)
        Me.Controls.Add(Me.lstEvent)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmSharedNotes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shared Notes"
        Me.ResumeLayout(False)

    End Sub

End Class

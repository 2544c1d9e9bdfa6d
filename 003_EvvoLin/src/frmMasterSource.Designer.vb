Partial Public Class frmMasterSource
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lstSource As GlacialComponents.Controls.GlacialList
    Friend WithEvents pnlSourceList As System.Windows.Forms.Panel
    Friend WithEvents pnlSourceMaster As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblMasterSource As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim colTitle As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim colAgency As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim colSource_Originator As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Me.pnlSourceList = New System.Windows.Forms.Panel()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblMasterSource = New System.Windows.Forms.Label()
        Me.lstSource = New GlacialComponents.Controls.GlacialList()
        Me.pnlSourceMaster = New System.Windows.Forms.Panel()
        Me.pnlSourceList.SuspendLayout()
        Me.pnlSourceMaster.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSourceList
        '
        Me.pnlSourceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSourceList.AutoScroll = True
        Me.pnlSourceList.Controls.Add(Me.btnShow)
        Me.pnlSourceList.Controls.Add(Me.btnClose)
        Me.pnlSourceList.Controls.Add(Me.btnDelete)
        Me.pnlSourceList.Controls.Add(Me.btnEdit)
        Me.pnlSourceList.Controls.Add(Me.btnAdd)
        Me.pnlSourceList.Controls.Add(Me.lblMasterSource)
        Me.pnlSourceList.Controls.Add(Me.lstSource)
        Me.pnlSourceList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSourceList.Location = New System.Drawing.Point(0, 6)
        Me.pnlSourceList.Name = "pnlSourceList"
        Me.pnlSourceList.Size = New System.Drawing.Size(660, 441)
        Me.pnlSourceList.TabIndex = 95
        '
        'btnShow
        '
        Me.btnShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShow.Location = New System.Drawing.Point(228, 16)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(80, 21)
        Me.btnShow.TabIndex = 0
        Me.btnShow.Text = "Show"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(564, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 21)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(480, 16)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 21)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(396, 16)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(80, 21)
        Me.btnEdit.TabIndex = 2
        Me.btnEdit.Text = "Edit"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(312, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(80, 21)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add"
        '
        'lblMasterSource
        '
        Me.lblMasterSource.AutoSize = True
        Me.lblMasterSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMasterSource.Location = New System.Drawing.Point(6, 20)
        Me.lblMasterSource.Name = "lblMasterSource"
        Me.lblMasterSource.Size = New System.Drawing.Size(146, 13)
        Me.lblMasterSource.TabIndex = 0
        Me.lblMasterSource.Text = "Master Source Definition"
        Me.lblMasterSource.Visible = False
        '
        'lstSource
        '
        Me.lstSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSource.BackColor = System.Drawing.SystemColors.Window
        colTitle.Name = "colTitle"
        colTitle.Text = "Title"
        colTitle.Width = 150
        colAgency.Name = "colAgency"
        colAgency.Text = "Agency"
        colSource_Originator.Name = "colSource_Originator"
        colSource_Originator.Text = "Source Originator"
        colSource_Originator.Width = 150
        Me.lstSource.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colTitle, colAgency, colSource_Originator})
        Me.lstSource.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSource.GridLines = CType(2, GlacialComponents.Controls.GLGridLines)
        Me.lstSource.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstSource.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSource.ImageList = Nothing
        Me.lstSource.Location = New System.Drawing.Point(4, 42)
        Me.lstSource.Name = "lstSource"
        Me.lstSource.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSource.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSource.Size = New System.Drawing.Size(650, 393)
        Me.lstSource.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSource.TabIndex = 5
        Me.lstSource.Text = "GlacialList1"
        Me.lstSource.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'pnlSourceMaster
        '
        Me.pnlSourceMaster.Controls.Add(Me.pnlSourceList)
        Me.pnlSourceMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSourceMaster.Location = New System.Drawing.Point(0, 0)
        Me.pnlSourceMaster.Name = "pnlSourceMaster"
        Me.pnlSourceMaster.Size = New System.Drawing.Size(660, 446)
        Me.pnlSourceMaster.TabIndex = 96
        '
        'frmMasterSource
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(660, 446)
        Me.Controls.Add(Me.pnlSourceMaster)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMasterSource"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Master Source Definition"
        Me.pnlSourceList.ResumeLayout(False)
        Me.pnlSourceList.PerformLayout()
        Me.pnlSourceMaster.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

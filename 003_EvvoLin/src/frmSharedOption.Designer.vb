Partial Class frmSharedOption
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbPlace As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSource As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNotes As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbOverview As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDetail As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSharedOption As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlSharedOption = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbOverview = New System.Windows.Forms.RadioButton()
        Me.rdbDetail = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbNotes = New System.Windows.Forms.RadioButton()
        Me.rdbSource = New System.Windows.Forms.RadioButton()
        Me.rdbPlace = New System.Windows.Forms.RadioButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSharedOption.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSharedOption
        '
        Me.pnlSharedOption.Controls.Add(Me.GroupBox2)
        Me.pnlSharedOption.Controls.Add(Me.GroupBox1)
        Me.pnlSharedOption.Location = New System.Drawing.Point(2, 0)
        Me.pnlSharedOption.Name = "pnlSharedOption"
        Me.pnlSharedOption.Size = New System.Drawing.Size(320, 156)
        Me.pnlSharedOption.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbOverview)
        Me.GroupBox2.Controls.Add(Me.rdbDetail)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(160, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(142, 132)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Type of printout"
        '
        'rdbOverview
        '
        Me.rdbOverview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbOverview.Location = New System.Drawing.Point(20, 62)
        Me.rdbOverview.Name = "rdbOverview"
        Me.rdbOverview.TabIndex = 1
        Me.rdbOverview.Text = "Overview"
        '
        'rdbDetail
        '
        Me.rdbDetail.Checked = True
        Me.rdbDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbDetail.Location = New System.Drawing.Point(20, 30)
        Me.rdbDetail.Name = "rdbDetail"
        Me.rdbDetail.TabIndex = 0
        Me.rdbDetail.TabStop = True
        Me.rdbDetail.Text = "Detail"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbNotes)
        Me.GroupBox1.Controls.Add(Me.rdbSource)
        Me.GroupBox1.Controls.Add(Me.rdbPlace)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(142, 132)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data"
        '
        'rdbNotes
        '
        Me.rdbNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbNotes.Location = New System.Drawing.Point(20, 94)
        Me.rdbNotes.Name = "rdbNotes"
        Me.rdbNotes.TabIndex = 2
        Me.rdbNotes.Text = "Notes"
        Me.rdbNotes.Visible = False
        '
        'rdbSource
        '
        Me.rdbSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbSource.Location = New System.Drawing.Point(20, 62)
        Me.rdbSource.Name = "rdbSource"
        Me.rdbSource.TabIndex = 1
        Me.rdbSource.Text = "Source"
        '
        'rdbPlace
        '
        Me.rdbPlace.Checked = True
        Me.rdbPlace.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbPlace.Location = New System.Drawing.Point(20, 30)
        Me.rdbPlace.Name = "rdbPlace"
        Me.rdbPlace.TabIndex = 0
        Me.rdbPlace.TabStop = True
        Me.rdbPlace.Text = "Place"
        '
        'frmSharedOption
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(324, 158)
        Me.Controls.Add(Me.pnlSharedOption)
        Me.Name = "frmSharedOption"
        Me.Text = "frmSharedOption"
        Me.pnlSharedOption.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

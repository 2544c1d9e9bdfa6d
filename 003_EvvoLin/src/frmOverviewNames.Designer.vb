<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOverviewNames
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdbAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlOverview As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents rdbFrom As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlOverview = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEnd = New System.Windows.Forms.TextBox
        Me.txtStart = New System.Windows.Forms.TextBox
        Me.rdbFrom = New System.Windows.Forms.RadioButton
        Me.rdbAll = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlOverview.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOverview
        '
        Me.pnlOverview.Controls.Add(Me.btnSave)
        Me.pnlOverview.Controls.Add(Me.Label2)
        Me.pnlOverview.Controls.Add(Me.txtEnd)
        Me.pnlOverview.Controls.Add(Me.txtStart)
        Me.pnlOverview.Controls.Add(Me.rdbFrom)
        Me.pnlOverview.Controls.Add(Me.rdbAll)
        Me.pnlOverview.Controls.Add(Me.Label1)
        Me.pnlOverview.Location = New System.Drawing.Point(0, 0)
        Me.pnlOverview.Name = "pnlOverview"
        Me.pnlOverview.Size = New System.Drawing.Size(278, 148)
        Me.pnlOverview.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(176, 112)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(94, 30)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(140, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "to"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEnd
        '
        Me.txtEnd.Location = New System.Drawing.Point(172, 74)
        Me.txtEnd.MaxLength = 1
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(24, 20)
        Me.txtEnd.TabIndex = 4
        Me.txtEnd.Text = "Z"
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(110, 74)
        Me.txtStart.MaxLength = 1
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(24, 20)
        Me.txtStart.TabIndex = 3
        Me.txtStart.Text = "A"
        '
        'rdbFrom
        '
        Me.rdbFrom.Checked = True
        Me.rdbFrom.Location = New System.Drawing.Point(46, 72)
        Me.rdbFrom.Name = "rdbFrom"
        Me.rdbFrom.Size = New System.Drawing.Size(60, 24)
        Me.rdbFrom.TabIndex = 2
        Me.rdbFrom.TabStop = True
        Me.rdbFrom.Text = "From"
        '
        'rdbAll
        '
        Me.rdbAll.Location = New System.Drawing.Point(46, 44)
        Me.rdbAll.Name = "rdbAll"
        Me.rdbAll.Size = New System.Drawing.Size(104, 24)
        Me.rdbAll.TabIndex = 1
        Me.rdbAll.Text = "All"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(4, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(270, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Which names / places do you want included?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmOverviewNames
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 150)
        Me.Controls.Add(Me.pnlOverview)
        Me.Name = "frmOverviewNames"
        Me.Text = "frmOverviewNames"
        Me.pnlOverview.ResumeLayout(False)
        Me.pnlOverview.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

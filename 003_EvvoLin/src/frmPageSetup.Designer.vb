Partial Class frmPageSetup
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

    Friend WithEvents pnlPageSetup As System.Windows.Forms.Panel
    Friend WithEvents grpSort As System.Windows.Forms.GroupBox
    Friend WithEvents rdbFirstname As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSurname As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBirth As System.Windows.Forms.RadioButton
    Friend WithEvents rdbID As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGeneration As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAnc As System.Windows.Forms.RadioButton
    Friend WithEvents grpOthers As System.Windows.Forms.GroupBox
    Friend WithEvents chkPageNum As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlPageSetup = New System.Windows.Forms.Panel
        Me.grpOthers = New System.Windows.Forms.GroupBox
        Me.chkDate = New System.Windows.Forms.CheckBox
        Me.chkHeader = New System.Windows.Forms.CheckBox
        Me.chkPageNum = New System.Windows.Forms.CheckBox
        Me.grpSort = New System.Windows.Forms.GroupBox
        Me.rdbAnc = New System.Windows.Forms.RadioButton
        Me.rdbGeneration = New System.Windows.Forms.RadioButton
        Me.rdbID = New System.Windows.Forms.RadioButton
        Me.rdbBirth = New System.Windows.Forms.RadioButton
        Me.rdbSurname = New System.Windows.Forms.RadioButton
        Me.rdbFirstname = New System.Windows.Forms.RadioButton
        Me.pnlPageSetup.SuspendLayout()
        Me.grpOthers.SuspendLayout()
        Me.grpSort.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPageSetup
        '
        Me.pnlPageSetup.AutoScroll = True
        Me.pnlPageSetup.Controls.Add(Me.grpOthers)
        Me.pnlPageSetup.Controls.Add(Me.grpSort)
        Me.pnlPageSetup.Location = New System.Drawing.Point(0, 0)
        Me.pnlPageSetup.Name = "pnlPageSetup"
        Me.pnlPageSetup.Size = New System.Drawing.Size(284, 202)
        Me.pnlPageSetup.TabIndex = 0
        '
        'grpOthers
        '
        Me.grpOthers.Controls.Add(Me.chkDate)
        Me.grpOthers.Controls.Add(Me.chkHeader)
        Me.grpOthers.Controls.Add(Me.chkPageNum)
        Me.grpOthers.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOthers.Location = New System.Drawing.Point(148, 6)
        Me.grpOthers.Name = "grpOthers"
        Me.grpOthers.Size = New System.Drawing.Size(124, 188)
        Me.grpOthers.TabIndex = 1
        Me.grpOthers.TabStop = False
        Me.grpOthers.Text = "Others"
        '
        'chkDate
        '
        Me.chkDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDate.Location = New System.Drawing.Point(10, 86)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.TabIndex = 2
        Me.chkDate.Text = "Date"
        '
        'chkHeader
        '
        Me.chkHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHeader.Location = New System.Drawing.Point(10, 56)
        Me.chkHeader.Name = "chkHeader"
        Me.chkHeader.TabIndex = 1
        Me.chkHeader.Text = "Header"
        '
        'chkPageNum
        '
        Me.chkPageNum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPageNum.Location = New System.Drawing.Point(10, 26)
        Me.chkPageNum.Name = "chkPageNum"
        Me.chkPageNum.TabIndex = 0
        Me.chkPageNum.Text = "Page Number"
        '
        'grpSort
        '
        Me.grpSort.Controls.Add(Me.rdbAnc)
        Me.grpSort.Controls.Add(Me.rdbGeneration)
        Me.grpSort.Controls.Add(Me.rdbID)
        Me.grpSort.Controls.Add(Me.rdbBirth)
        Me.grpSort.Controls.Add(Me.rdbSurname)
        Me.grpSort.Controls.Add(Me.rdbFirstname)
        Me.grpSort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSort.Location = New System.Drawing.Point(8, 6)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.Size = New System.Drawing.Size(124, 186)
        Me.grpSort.TabIndex = 0
        Me.grpSort.TabStop = False
        Me.grpSort.Text = "Sort"
        '
        'rdbAnc
        '
        Me.rdbAnc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAnc.Location = New System.Drawing.Point(12, 156)
        Me.rdbAnc.Name = "rdbAnc"
        Me.rdbAnc.TabIndex = 6
        Me.rdbAnc.Text = "Anc #"
        '
        'rdbGeneration
        '
        Me.rdbGeneration.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbGeneration.Location = New System.Drawing.Point(12, 130)
        Me.rdbGeneration.Name = "rdbGeneration"
        Me.rdbGeneration.TabIndex = 5
        Me.rdbGeneration.Text = "Generation"
        '
        'rdbID
        '
        Me.rdbID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbID.Location = New System.Drawing.Point(12, 104)
        Me.rdbID.Name = "rdbID"
        Me.rdbID.TabIndex = 4
        Me.rdbID.Text = "ID #"
        '
        'rdbBirth
        '
        Me.rdbBirth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbBirth.Location = New System.Drawing.Point(12, 78)
        Me.rdbBirth.Name = "rdbBirth"
        Me.rdbBirth.TabIndex = 2
        Me.rdbBirth.Text = "BirthDate"
        '
        'rdbSurname
        '
        Me.rdbSurname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbSurname.Location = New System.Drawing.Point(12, 52)
        Me.rdbSurname.Name = "rdbSurname"
        Me.rdbSurname.TabIndex = 1
        Me.rdbSurname.Text = "Surname"
        '
        'rdbFirstname
        '
        Me.rdbFirstname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbFirstname.Location = New System.Drawing.Point(12, 26)
        Me.rdbFirstname.Name = "rdbFirstname"
        Me.rdbFirstname.TabIndex = 0
        Me.rdbFirstname.Text = "Firstname"
        '
        'frmPageSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(288, 204)
        Me.Controls.Add(Me.pnlPageSetup)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmPageSetup"
        Me.Text = "frmPageSetup"
        Me.pnlPageSetup.ResumeLayout(False)
        Me.grpOthers.ResumeLayout(False)
        Me.grpSort.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

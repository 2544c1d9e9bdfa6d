<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmValidation
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkPersonNotHaveChildrenAfter = New System.Windows.Forms.CheckBox
        Me.chkPersonNotHaveChildrenB4 = New System.Windows.Forms.CheckBox
        Me.chkPersonNotMarried = New System.Windows.Forms.CheckBox
        Me.chkPersonAge = New System.Windows.Forms.CheckBox
        Me.chkUnconntectedPersons = New System.Windows.Forms.CheckBox
        Me.chkChildrensSequence = New System.Windows.Forms.CheckBox
        Me.chkDivorceDate = New System.Windows.Forms.CheckBox
        Me.chkFamilysPictures = New System.Windows.Forms.CheckBox
        Me.txtPersonNotHaveChildrenAfter = New System.Windows.Forms.TextBox
        Me.chkPersonsPictures = New System.Windows.Forms.CheckBox
        Me.txtPersonNotHaveChildrenB4 = New System.Windows.Forms.TextBox
        Me.chkMarriagesSequence = New System.Windows.Forms.CheckBox
        Me.txtPersonNotMarried = New System.Windows.Forms.TextBox
        Me.txtPersonAge = New System.Windows.Forms.TextBox
        Me.chkEventSequence = New System.Windows.Forms.CheckBox
        Me.chkDateFormat = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.txtPersonMarried = New System.Windows.Forms.TextBox
        Me.chkPersonMarried = New System.Windows.Forms.CheckBox
        Me.chkPersonHaveChildrenAfter = New System.Windows.Forms.CheckBox
        Me.txtPersonHaveChildrenAfter = New System.Windows.Forms.TextBox
        Me.txtPersonHaveChildrenB4 = New System.Windows.Forms.TextBox
        Me.chkPersonHaveChildrenB4 = New System.Windows.Forms.CheckBox
        Me.XpCaptionPane1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkPersonNotHaveChildrenAfter
        '
        Me.chkPersonNotHaveChildrenAfter.Checked = True
        Me.chkPersonNotHaveChildrenAfter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonNotHaveChildrenAfter.Location = New System.Drawing.Point(13, 240)
        Me.chkPersonNotHaveChildrenAfter.Name = "chkPersonNotHaveChildrenAfter"
        Me.chkPersonNotHaveChildrenAfter.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonNotHaveChildrenAfter.TabIndex = 18
        Me.chkPersonNotHaveChildrenAfter.Text = "Person does not have children after the age of"
        '
        'chkPersonNotHaveChildrenB4
        '
        Me.chkPersonNotHaveChildrenB4.Checked = True
        Me.chkPersonNotHaveChildrenB4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonNotHaveChildrenB4.Location = New System.Drawing.Point(14, 212)
        Me.chkPersonNotHaveChildrenB4.Name = "chkPersonNotHaveChildrenB4"
        Me.chkPersonNotHaveChildrenB4.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonNotHaveChildrenB4.TabIndex = 14
        Me.chkPersonNotHaveChildrenB4.Text = "Person does not have children before the age of "
        '
        'chkPersonNotMarried
        '
        Me.chkPersonNotMarried.Checked = True
        Me.chkPersonNotMarried.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonNotMarried.Location = New System.Drawing.Point(14, 156)
        Me.chkPersonNotMarried.Name = "chkPersonNotMarried"
        Me.chkPersonNotMarried.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonNotMarried.TabIndex = 10
        Me.chkPersonNotMarried.Text = "Person is not married before the age of"
        '
        'chkPersonAge
        '
        Me.chkPersonAge.Checked = True
        Me.chkPersonAge.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonAge.Location = New System.Drawing.Point(14, 128)
        Me.chkPersonAge.Name = "chkPersonAge"
        Me.chkPersonAge.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonAge.TabIndex = 8
        Me.chkPersonAge.Text = "Person age does not exceed"
        '
        'chkUnconntectedPersons
        '
        Me.chkUnconntectedPersons.Checked = True
        Me.chkUnconntectedPersons.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUnconntectedPersons.Location = New System.Drawing.Point(14, 100)
        Me.chkUnconntectedPersons.Name = "chkUnconntectedPersons"
        Me.chkUnconntectedPersons.Size = New System.Drawing.Size(332, 24)
        Me.chkUnconntectedPersons.TabIndex = 7
        Me.chkUnconntectedPersons.Text = "Unconnected persons"
        '
        'chkChildrensSequence
        '
        Me.chkChildrensSequence.Checked = True
        Me.chkChildrensSequence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChildrensSequence.Location = New System.Drawing.Point(9, 527)
        Me.chkChildrensSequence.Name = "chkChildrensSequence"
        Me.chkChildrensSequence.Size = New System.Drawing.Size(332, 24)
        Me.chkChildrensSequence.TabIndex = 6
        Me.chkChildrensSequence.Text = "Sequence of children's birth date"
        '
        'chkDivorceDate
        '
        Me.chkDivorceDate.Checked = True
        Me.chkDivorceDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDivorceDate.Location = New System.Drawing.Point(14, 72)
        Me.chkDivorceDate.Name = "chkDivorceDate"
        Me.chkDivorceDate.Size = New System.Drawing.Size(332, 24)
        Me.chkDivorceDate.TabIndex = 5
        Me.chkDivorceDate.Text = "Divorce date is later than marriage date"
        '
        'chkFamilysPictures
        '
        Me.chkFamilysPictures.Checked = True
        Me.chkFamilysPictures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFamilysPictures.Location = New System.Drawing.Point(8, 474)
        Me.chkFamilysPictures.Name = "chkFamilysPictures"
        Me.chkFamilysPictures.Size = New System.Drawing.Size(332, 24)
        Me.chkFamilysPictures.TabIndex = 4
        Me.chkFamilysPictures.Text = "Existence of familys pictures"
        '
        'txtPersonNotHaveChildrenAfter
        '
        Me.txtPersonNotHaveChildrenAfter.Location = New System.Drawing.Point(350, 242)
        Me.txtPersonNotHaveChildrenAfter.Name = "txtPersonNotHaveChildrenAfter"
        Me.txtPersonNotHaveChildrenAfter.Size = New System.Drawing.Size(56, 20)
        Me.txtPersonNotHaveChildrenAfter.TabIndex = 19
        Me.txtPersonNotHaveChildrenAfter.Text = ""
        Me.txtPersonNotHaveChildrenAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPersonsPictures
        '
        Me.chkPersonsPictures.Checked = True
        Me.chkPersonsPictures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonsPictures.Location = New System.Drawing.Point(8, 446)
        Me.chkPersonsPictures.Name = "chkPersonsPictures"
        Me.chkPersonsPictures.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonsPictures.TabIndex = 3
        Me.chkPersonsPictures.Text = "Existence of persons pictures"
        '
        'txtPersonNotHaveChildrenB4
        '
        Me.txtPersonNotHaveChildrenB4.Location = New System.Drawing.Point(350, 214)
        Me.txtPersonNotHaveChildrenB4.Name = "txtPersonNotHaveChildrenB4"
        Me.txtPersonNotHaveChildrenB4.Size = New System.Drawing.Size(56, 20)
        Me.txtPersonNotHaveChildrenB4.TabIndex = 15
        Me.txtPersonNotHaveChildrenB4.Text = ""
        Me.txtPersonNotHaveChildrenB4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkMarriagesSequence
        '
        Me.chkMarriagesSequence.Checked = True
        Me.chkMarriagesSequence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMarriagesSequence.Location = New System.Drawing.Point(8, 502)
        Me.chkMarriagesSequence.Name = "chkMarriagesSequence"
        Me.chkMarriagesSequence.Size = New System.Drawing.Size(332, 22)
        Me.chkMarriagesSequence.TabIndex = 2
        Me.chkMarriagesSequence.Text = "Sequence of multiple marriages"
        '
        'txtPersonNotMarried
        '
        Me.txtPersonNotMarried.Location = New System.Drawing.Point(350, 158)
        Me.txtPersonNotMarried.Name = "txtPersonNotMarried"
        Me.txtPersonNotMarried.Size = New System.Drawing.Size(56, 20)
        Me.txtPersonNotMarried.TabIndex = 11
        Me.txtPersonNotMarried.Text = ""
        Me.txtPersonNotMarried.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPersonAge
        '
        Me.txtPersonAge.Location = New System.Drawing.Point(350, 130)
        Me.txtPersonAge.Name = "txtPersonAge"
        Me.txtPersonAge.Size = New System.Drawing.Size(56, 20)
        Me.txtPersonAge.TabIndex = 9
        Me.txtPersonAge.Text = ""
        Me.txtPersonAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEventSequence
        '
        Me.chkEventSequence.Checked = True
        Me.chkEventSequence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEventSequence.Location = New System.Drawing.Point(14, 44)
        Me.chkEventSequence.Name = "chkEventSequence"
        Me.chkEventSequence.Size = New System.Drawing.Size(332, 24)
        Me.chkEventSequence.TabIndex = 1
        Me.chkEventSequence.Text = "Proper sequence of birth, christening, death, and burial"
        '
        'chkDateFormat
        '
        Me.chkDateFormat.Checked = True
        Me.chkDateFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDateFormat.Location = New System.Drawing.Point(14, 16)
        Me.chkDateFormat.Name = "chkDateFormat"
        Me.chkDateFormat.Size = New System.Drawing.Size(332, 24)
        Me.chkDateFormat.TabIndex = 0
        Me.chkDateFormat.Text = "Date-format for persons"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(330, 280)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(248, 280)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "Ok"
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(426, 0)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Details"
        Me.XpCaptionPane1.CaptionControl.Visible = False
        Me.XpCaptionPane1.CaptionText = "Details"
        Me.XpCaptionPane1.Controls.Add(Me.txtPersonMarried)
        Me.XpCaptionPane1.Controls.Add(Me.chkPersonMarried)
        Me.XpCaptionPane1.Controls.Add(Me.txtPersonAge)
        Me.XpCaptionPane1.Controls.Add(Me.chkPersonNotHaveChildrenAfter)
        Me.XpCaptionPane1.Controls.Add(Me.txtPersonNotHaveChildrenB4)
        Me.XpCaptionPane1.Controls.Add(Me.chkDateFormat)
        Me.XpCaptionPane1.Controls.Add(Me.chkDivorceDate)
        Me.XpCaptionPane1.Controls.Add(Me.txtPersonNotHaveChildrenAfter)
        Me.XpCaptionPane1.Controls.Add(Me.txtPersonNotMarried)
        Me.XpCaptionPane1.Controls.Add(Me.chkPersonNotHaveChildrenB4)
        Me.XpCaptionPane1.Controls.Add(Me.chkPersonNotMarried)
        Me.XpCaptionPane1.Controls.Add(Me.chkEventSequence)
        Me.XpCaptionPane1.Controls.Add(Me.chkPersonAge)
        Me.XpCaptionPane1.Controls.Add(Me.chkUnconntectedPersons)
        Me.XpCaptionPane1.Controls.Add(Me.XpCaptionPane1.CaptionControl)
        Me.XpCaptionPane1.Controls.Add(Me.btnOk)
        Me.XpCaptionPane1.Controls.Add(Me.btnCancel)
        Me.XpCaptionPane1.DockPadding.All = 1
        Me.XpCaptionPane1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane1.Location = New System.Drawing.Point(-2, -2)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Size = New System.Drawing.Size(426, 316)
        Me.XpCaptionPane1.TabIndex = 0
        '
        'txtPersonMarried
        '
        Me.txtPersonMarried.Location = New System.Drawing.Point(350, 186)
        Me.txtPersonMarried.Name = "txtPersonMarried"
        Me.txtPersonMarried.Size = New System.Drawing.Size(56, 20)
        Me.txtPersonMarried.TabIndex = 13
        Me.txtPersonMarried.Text = ""
        Me.txtPersonMarried.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPersonMarried
        '
        Me.chkPersonMarried.Checked = True
        Me.chkPersonMarried.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonMarried.Location = New System.Drawing.Point(14, 184)
        Me.chkPersonMarried.Name = "chkPersonMarried"
        Me.chkPersonMarried.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonMarried.TabIndex = 12
        Me.chkPersonMarried.Text = "Person is not married after age of"
        '
        'chkPersonHaveChildrenAfter
        '
        Me.chkPersonHaveChildrenAfter.Checked = True
        Me.chkPersonHaveChildrenAfter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonHaveChildrenAfter.Location = New System.Drawing.Point(6, 418)
        Me.chkPersonHaveChildrenAfter.Name = "chkPersonHaveChildrenAfter"
        Me.chkPersonHaveChildrenAfter.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonHaveChildrenAfter.TabIndex = 20
        Me.chkPersonHaveChildrenAfter.Text = "Person does have children after the age of"
        Me.chkPersonHaveChildrenAfter.Visible = False
        '
        'txtPersonHaveChildrenAfter
        '
        Me.txtPersonHaveChildrenAfter.Location = New System.Drawing.Point(344, 422)
        Me.txtPersonHaveChildrenAfter.Name = "txtPersonHaveChildrenAfter"
        Me.txtPersonHaveChildrenAfter.Size = New System.Drawing.Size(56, 21)
        Me.txtPersonHaveChildrenAfter.TabIndex = 21
        Me.txtPersonHaveChildrenAfter.Text = ""
        Me.txtPersonHaveChildrenAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPersonHaveChildrenAfter.Visible = False
        '
        'txtPersonHaveChildrenB4
        '
        Me.txtPersonHaveChildrenB4.Location = New System.Drawing.Point(344, 394)
        Me.txtPersonHaveChildrenB4.Name = "txtPersonHaveChildrenB4"
        Me.txtPersonHaveChildrenB4.Size = New System.Drawing.Size(56, 21)
        Me.txtPersonHaveChildrenB4.TabIndex = 17
        Me.txtPersonHaveChildrenB4.Text = ""
        Me.txtPersonHaveChildrenB4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPersonHaveChildrenB4.Visible = False
        '
        'chkPersonHaveChildrenB4
        '
        Me.chkPersonHaveChildrenB4.Checked = True
        Me.chkPersonHaveChildrenB4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPersonHaveChildrenB4.Location = New System.Drawing.Point(6, 390)
        Me.chkPersonHaveChildrenB4.Name = "chkPersonHaveChildrenB4"
        Me.chkPersonHaveChildrenB4.Size = New System.Drawing.Size(332, 24)
        Me.chkPersonHaveChildrenB4.TabIndex = 16
        Me.chkPersonHaveChildrenB4.Text = "Person does have children before the age of"
        Me.chkPersonHaveChildrenB4.Visible = False
        '
        'frmValidation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(416, 312)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Controls.Add(Me.txtPersonHaveChildrenB4)
        Me.Controls.Add(Me.chkPersonHaveChildrenB4)
        Me.Controls.Add(Me.chkPersonHaveChildrenAfter)
        Me.Controls.Add(Me.txtPersonHaveChildrenAfter)
        Me.Controls.Add(Me.chkPersonsPictures)
        Me.Controls.Add(Me.chkFamilysPictures)
        Me.Controls.Add(Me.chkMarriagesSequence)
        Me.Controls.Add(Me.chkChildrensSequence)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmValidation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Validation Rules"
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents chkEventSequence As System.Windows.Forms.CheckBox
    Friend WithEvents chkDateFormat As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonsPictures As System.Windows.Forms.CheckBox
    Friend WithEvents chkMarriagesSequence As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonAge As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnconntectedPersons As System.Windows.Forms.CheckBox
    Friend WithEvents chkChildrensSequence As System.Windows.Forms.CheckBox
    Friend WithEvents chkDivorceDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamilysPictures As System.Windows.Forms.CheckBox
    Friend WithEvents txtPersonAge As System.Windows.Forms.TextBox
    Friend WithEvents chkPersonNotHaveChildrenAfter As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonNotHaveChildrenB4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPersonNotMarried As System.Windows.Forms.CheckBox
    Friend WithEvents txtPersonNotHaveChildrenAfter As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonNotHaveChildrenB4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonNotMarried As System.Windows.Forms.TextBox
    Friend WithEvents chkPersonHaveChildrenAfter As System.Windows.Forms.CheckBox
    Friend WithEvents txtPersonHaveChildrenAfter As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonHaveChildrenB4 As System.Windows.Forms.TextBox
    Friend WithEvents chkPersonHaveChildrenB4 As System.Windows.Forms.CheckBox
    Friend WithEvents txtPersonMarried As System.Windows.Forms.TextBox
    Friend WithEvents chkPersonMarried As System.Windows.Forms.CheckBox

End Class

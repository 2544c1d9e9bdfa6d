Partial Class frmPersonalName
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlNames As System.Windows.Forms.Panel
    Friend WithEvents txtNames_Nickname As System.Windows.Forms.TextBox
    Friend WithEvents txtNames_GivenName As System.Windows.Forms.TextBox
    Friend WithEvents txtNames_Surname As System.Windows.Forms.TextBox
    Friend WithEvents txtNames_NameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents txtNames_SurnamePrefix As System.Windows.Forms.TextBox
    Friend WithEvents txtNames_GivenNamePrefix As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ErrProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblNickName As System.Windows.Forms.Label
    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents lblGivenName As System.Windows.Forms.Label
    Friend WithEvents lblNameSuffix As System.Windows.Forms.Label
    Friend WithEvents lblSurnamePrefix As System.Windows.Forms.Label
    Friend WithEvents lblGivenNamePrefix As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlNames = New System.Windows.Forms.Panel
        Me.txtNames_Nickname = New System.Windows.Forms.TextBox
        Me.lblNickName = New System.Windows.Forms.Label
        Me.lblSurname = New System.Windows.Forms.Label
        Me.txtNames_GivenName = New System.Windows.Forms.TextBox
        Me.lblGivenName = New System.Windows.Forms.Label
        Me.txtNames_Surname = New System.Windows.Forms.TextBox
        Me.txtNames_NameSuffix = New System.Windows.Forms.TextBox
        Me.lblNameSuffix = New System.Windows.Forms.Label
        Me.txtNames_SurnamePrefix = New System.Windows.Forms.TextBox
        Me.lblSurnamePrefix = New System.Windows.Forms.Label
        Me.txtNames_GivenNamePrefix = New System.Windows.Forms.TextBox
        Me.lblGivenNamePrefix = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.ErrProvider = New System.Windows.Forms.ErrorProvider
        Me.pnlNames.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNames
        '
        Me.pnlNames.AutoScroll = True
        Me.pnlNames.Controls.Add(Me.txtNames_Nickname)
        Me.pnlNames.Controls.Add(Me.lblNickName)
        Me.pnlNames.Controls.Add(Me.lblSurname)
        Me.pnlNames.Controls.Add(Me.txtNames_GivenName)
        Me.pnlNames.Controls.Add(Me.lblGivenName)
        Me.pnlNames.Controls.Add(Me.txtNames_Surname)
        Me.pnlNames.Controls.Add(Me.txtNames_NameSuffix)
        Me.pnlNames.Controls.Add(Me.lblNameSuffix)
        Me.pnlNames.Controls.Add(Me.txtNames_SurnamePrefix)
        Me.pnlNames.Controls.Add(Me.lblSurnamePrefix)
        Me.pnlNames.Controls.Add(Me.txtNames_GivenNamePrefix)
        Me.pnlNames.Controls.Add(Me.lblGivenNamePrefix)
        Me.pnlNames.Controls.Add(Me.btnCancel)
        Me.pnlNames.Controls.Add(Me.btnSave)
        Me.pnlNames.Controls.Add(Me.Label15)
        Me.pnlNames.Controls.Add(Me.Label16)
        Me.pnlNames.Controls.Add(Me.Label17)
        Me.pnlNames.Controls.Add(Me.Label18)
        Me.pnlNames.Controls.Add(Me.Label25)
        Me.pnlNames.Controls.Add(Me.Label26)
        Me.pnlNames.Location = New System.Drawing.Point(8, 12)
        Me.pnlNames.Name = "pnlNames"
        Me.pnlNames.Size = New System.Drawing.Size(458, 160)
        Me.pnlNames.TabIndex = 88
        Me.pnlNames.Visible = False
        '
        'txtNames_Nickname
        '
        Me.txtNames_Nickname.BackColor = System.Drawing.Color.White
        Me.txtNames_Nickname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNames_Nickname.Location = New System.Drawing.Point(320, 38)
        Me.txtNames_Nickname.Name = "txtNames_Nickname"
        Me.txtNames_Nickname.Size = New System.Drawing.Size(132, 21)
        Me.txtNames_Nickname.TabIndex = 5
        Me.txtNames_Nickname.Text = ""
        '
        'lblNickName
        '
        Me.lblNickName.AutoSize = True
        Me.lblNickName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNickName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNickName.Location = New System.Drawing.Point(320, 18)
        Me.lblNickName.Name = "lblNickName"
        Me.lblNickName.Size = New System.Drawing.Size(62, 17)
        Me.lblNickName.TabIndex = 4
        '
        'lblSurname
        '
        Me.lblSurname.AutoSize = True
        Me.lblSurname.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSurname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurname.Location = New System.Drawing.Point(168, 18)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.Size(53, 17)
        Me.lblSurname.TabIndex = 2
        '
        'txtNames_GivenName
        '
        Me.txtNames_GivenName.BackColor = System.Drawing.Color.White
        Me.txtNames_GivenName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNames_GivenName.Location = New System.Drawing.Point(16, 38)
        Me.txtNames_GivenName.Name = "txtNames_GivenName"
        Me.txtNames_GivenName.Size = New System.Drawing.Size(132, 21)
        Me.txtNames_GivenName.TabIndex = 1
        Me.txtNames_GivenName.Text = ""
        '
        'lblGivenName
        '
        Me.lblGivenName.AutoSize = True
        Me.lblGivenName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGivenName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGivenName.Location = New System.Drawing.Point(16, 18)
        Me.lblGivenName.Name = "lblGivenName"
        Me.lblGivenName.Size = New System.Drawing.Size(0, 17)
        Me.lblGivenName.TabIndex = 0
        '
        'txtNames_Surname
        '
        Me.txtNames_Surname.BackColor = System.Drawing.Color.White
        Me.txtNames_Surname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNames_Surname.Location = New System.Drawing.Point(168, 38)
        Me.txtNames_Surname.Name = "txtNames_Surname"
        Me.txtNames_Surname.Size = New System.Drawing.Size(132, 21)
        Me.txtNames_Surname.TabIndex = 3
        Me.txtNames_Surname.Text = ""
        '
        'txtNames_NameSuffix
        '
        Me.txtNames_NameSuffix.BackColor = System.Drawing.Color.White
        Me.txtNames_NameSuffix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNames_NameSuffix.Location = New System.Drawing.Point(320, 82)
        Me.txtNames_NameSuffix.Name = "txtNames_NameSuffix"
        Me.txtNames_NameSuffix.Size = New System.Drawing.Size(132, 21)
        Me.txtNames_NameSuffix.TabIndex = 11
        Me.txtNames_NameSuffix.Text = ""
        '
        'lblNameSuffix
        '
        Me.lblNameSuffix.AutoSize = True
        Me.lblNameSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNameSuffix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameSuffix.Location = New System.Drawing.Point(320, 62)
        Me.lblNameSuffix.Name = "lblNameSuffix"
        Me.lblNameSuffix.Size = New System.Drawing.Size(69, 17)
        Me.lblNameSuffix.TabIndex = 10
        '
        'txtNames_SurnamePrefix
        '
        Me.txtNames_SurnamePrefix.BackColor = System.Drawing.Color.White
        Me.txtNames_SurnamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNames_SurnamePrefix.Location = New System.Drawing.Point(168, 82)
        Me.txtNames_SurnamePrefix.Name = "txtNames_SurnamePrefix"
        Me.txtNames_SurnamePrefix.Size = New System.Drawing.Size(132, 21)
        Me.txtNames_SurnamePrefix.TabIndex = 9
        '
        'lblSurnamePrefix
        '
        Me.lblSurnamePrefix.AutoSize = True
        Me.lblSurnamePrefix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSurnamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSurnamePrefix.Location = New System.Drawing.Point(168, 62)
        Me.lblSurnamePrefix.Name = "lblSurnamePrefix"
        Me.lblSurnamePrefix.Size = New System.Drawing.Size(84, 17)
        Me.lblSurnamePrefix.TabIndex = 8
        '
        'txtNames_GivenNamePrefix
        '
        Me.txtNames_GivenNamePrefix.BackColor = System.Drawing.Color.White
        Me.txtNames_GivenNamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNames_GivenNamePrefix.Location = New System.Drawing.Point(16, 82)
        Me.txtNames_GivenNamePrefix.Name = "txtNames_GivenNamePrefix"
        Me.txtNames_GivenNamePrefix.Size = New System.Drawing.Size(132, 21)
        Me.txtNames_GivenNamePrefix.TabIndex = 7
        Me.txtNames_GivenNamePrefix.Text = ""
        '
        'lblGivenNamePrefix
        '
        Me.lblGivenNamePrefix.AutoSize = True
        Me.lblGivenNamePrefix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGivenNamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGivenNamePrefix.Location = New System.Drawing.Point(16, 62)
        Me.lblGivenNamePrefix.Name = "lblGivenNamePrefix"
        Me.lblGivenNamePrefix.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(136, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 21)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(16, 120)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 21)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save Record"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(318, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 17)
        Me.Label15.TabIndex = 61
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(170, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 17)
        Me.Label16.TabIndex = 59
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 17)
        Me.Label17.TabIndex = 57
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(318, 62)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 17)
        Me.Label18.TabIndex = 67
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(170, 62)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 17)
        Me.Label25.TabIndex = 65
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(20, 62)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 63
        '
        'ErrProvider
        '
        Me.ErrProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrProvider.ContainerControl = Me
        '
        'frmPersonalName
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(582, 236)
        Me.Controls.Add(Me.pnlNames)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPersonalName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Personal Name Entry"
        Me.pnlNames.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

Partial Class frmAddPlace
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlAddressEntry As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlAddressEntry = New System.Windows.Forms.Panel
        Me.lblNotes = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.RichTextBox
        Me.txtPlace = New System.Windows.Forms.TextBox
        Me.lblPlace = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlAddressEntry.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlAddressEntry
        '
        Me.pnlAddressEntry.AutoScroll = True
        Me.pnlAddressEntry.Controls.Add(Me.lblNotes)
        Me.pnlAddressEntry.Controls.Add(Me.txtNotes)
        Me.pnlAddressEntry.Controls.Add(Me.txtPlace)
        Me.pnlAddressEntry.Controls.Add(Me.lblPlace)
        Me.pnlAddressEntry.Controls.Add(Me.btnSave)
        Me.pnlAddressEntry.Controls.Add(Me.btnCancel)
        Me.pnlAddressEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAddressEntry.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAddressEntry.Location = New System.Drawing.Point(0, 0)
        Me.pnlAddressEntry.Name = "pnlAddressEntry"
        Me.pnlAddressEntry.Size = New System.Drawing.Size(510, 178)
        Me.pnlAddressEntry.TabIndex = 40
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(8, 40)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(35, 13)
        Me.lblNotes.TabIndex = 2
        Me.lblNotes.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.BackColor = System.Drawing.Color.White
        Me.txtNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(60, 36)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(354, 134)
        Me.txtNotes.TabIndex = 3
        Me.txtNotes.Text = ""
        '
        'txtPlace
        '
        Me.txtPlace.Location = New System.Drawing.Point(60, 10)
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.Size = New System.Drawing.Size(354, 21)
        Me.txtPlace.TabIndex = 1
        '
        'lblPlace
        '
        Me.lblPlace.AutoSize = True
        Me.lblPlace.Location = New System.Drawing.Point(8, 12)
        Me.lblPlace.Name = "lblPlace"
        Me.lblPlace.Size = New System.Drawing.Size(36, 13)
        Me.lblPlace.TabIndex = 0
        Me.lblPlace.Text = "Place:"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(420, 10)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(84, 32)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(420, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 34)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmAddPlace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(510, 178)
        Me.Controls.Add(Me.pnlAddressEntry)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAddPlace"
        Me.ShowInTaskbar = False
        Me.Text = "Add Places"
        Me.pnlAddressEntry.ResumeLayout(False)
        Me.pnlAddressEntry.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

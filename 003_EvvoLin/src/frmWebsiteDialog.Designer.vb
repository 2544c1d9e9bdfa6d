Partial Class frmWebsiteDialog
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents grpImporting As System.Windows.Forms.GroupBox
    Friend WithEvents lblImpIndividual As System.Windows.Forms.Label
    Friend WithEvents lblIndividual2 As System.Windows.Forms.Label
    Friend WithEvents grpToBeImported As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalIndividual As System.Windows.Forms.Label
    Friend WithEvents lblIndividual As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnContinue = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.grpImporting = New System.Windows.Forms.GroupBox
        Me.lblImpIndividual = New System.Windows.Forms.Label
        Me.lblIndividual2 = New System.Windows.Forms.Label
        Me.grpToBeImported = New System.Windows.Forms.GroupBox
        Me.lblTotalIndividual = New System.Windows.Forms.Label
        Me.lblIndividual = New System.Windows.Forms.Label
        Me.grpImporting.SuspendLayout()
        Me.grpToBeImported.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Enabled = False
        Me.btnCancel.Location = New System.Drawing.Point(200, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(176, 24)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        '
        'btnContinue
        '
        Me.btnContinue.Enabled = False
        Me.btnContinue.Location = New System.Drawing.Point(8, 128)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(176, 24)
        Me.btnContinue.TabIndex = 0
        Me.btnContinue.Text = "Continue"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(8, 104)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(360, 16)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.Text = "Do you want to export the individuals to HTML?"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpImporting
        '
        Me.grpImporting.Controls.Add(Me.lblImpIndividual)
        Me.grpImporting.Controls.Add(Me.lblIndividual2)
        Me.grpImporting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpImporting.Location = New System.Drawing.Point(200, 8)
        Me.grpImporting.Name = "grpImporting"
        Me.grpImporting.Size = New System.Drawing.Size(174, 80)
        Me.grpImporting.TabIndex = 247
        Me.grpImporting.TabStop = False
        Me.grpImporting.Text = "Exported"
        '
        'lblImpIndividual
        '
        Me.lblImpIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpIndividual.Location = New System.Drawing.Point(88, 40)
        Me.lblImpIndividual.Name = "lblImpIndividual"
        Me.lblImpIndividual.Size = New System.Drawing.Size(68, 16)
        Me.lblImpIndividual.TabIndex = 244
        Me.lblImpIndividual.Text = "0"
        Me.lblImpIndividual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIndividual2
        '
        Me.lblIndividual2.AutoSize = True
        Me.lblIndividual2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividual2.Location = New System.Drawing.Point(12, 40)
        Me.lblIndividual2.Name = "lblIndividual2"
        Me.lblIndividual2.Size = New System.Drawing.Size(65, 16)
        Me.lblIndividual2.TabIndex = 242
        Me.lblIndividual2.Text = "Individual(s)"
        '
        'grpToBeImported
        '
        Me.grpToBeImported.Controls.Add(Me.lblTotalIndividual)
        Me.grpToBeImported.Controls.Add(Me.lblIndividual)
        Me.grpToBeImported.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpToBeImported.Location = New System.Drawing.Point(8, 8)
        Me.grpToBeImported.Name = "grpToBeImported"
        Me.grpToBeImported.Size = New System.Drawing.Size(174, 80)
        Me.grpToBeImported.TabIndex = 246
        Me.grpToBeImported.TabStop = False
        Me.grpToBeImported.Text = "To be exported"
        '
        'lblTotalIndividual
        '
        Me.lblTotalIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalIndividual.Location = New System.Drawing.Point(88, 40)
        Me.lblTotalIndividual.Name = "lblTotalIndividual"
        Me.lblTotalIndividual.Size = New System.Drawing.Size(68, 16)
        Me.lblTotalIndividual.TabIndex = 245
        Me.lblTotalIndividual.Text = "???"
        Me.lblTotalIndividual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIndividual
        '
        Me.lblIndividual.AutoSize = True
        Me.lblIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividual.Location = New System.Drawing.Point(12, 40)
        Me.lblIndividual.Name = "lblIndividual"
        Me.lblIndividual.Size = New System.Drawing.Size(65, 16)
        Me.lblIndividual.TabIndex = 242
        Me.lblIndividual.Text = "Individual(s)"
        '
        'frmWebsiteDialog
        '
        Me.AcceptButton = Me.btnContinue
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(386, 167)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpImporting)
        Me.Controls.Add(Me.grpToBeImported)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnContinue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebsiteDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Build Website"
        Me.grpImporting.ResumeLayout(False)
        Me.grpToBeImported.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

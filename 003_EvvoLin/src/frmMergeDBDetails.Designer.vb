<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMergeDBDetails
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

    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents lblContinue As System.Windows.Forms.Label
    Friend WithEvents lblImpSource As System.Windows.Forms.Label
    Friend WithEvents lblImpFamily As System.Windows.Forms.Label
    Friend WithEvents lblImpIndividual As System.Windows.Forms.Label
    Friend WithEvents lblSource2 As System.Windows.Forms.Label
    Friend WithEvents lblIndividual2 As System.Windows.Forms.Label
    Friend WithEvents lblFamilies2 As System.Windows.Forms.Label
    Friend WithEvents lblTotalIndividual As System.Windows.Forms.Label
    Friend WithEvents lblTotalFamily As System.Windows.Forms.Label
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblIndividual As System.Windows.Forms.Label
    Friend WithEvents lblFamilies As System.Windows.Forms.Label
    Friend WithEvents grpMerging As System.Windows.Forms.GroupBox
    Friend WithEvents grpToBeMerge As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalSources As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.lblContinue = New System.Windows.Forms.Label()
        Me.grpMerging = New System.Windows.Forms.GroupBox()
        Me.lblImpSource = New System.Windows.Forms.Label()
        Me.lblImpFamily = New System.Windows.Forms.Label()
        Me.lblImpIndividual = New System.Windows.Forms.Label()
        Me.lblSource2 = New System.Windows.Forms.Label()
        Me.lblIndividual2 = New System.Windows.Forms.Label()
        Me.lblFamilies2 = New System.Windows.Forms.Label()
        Me.grpToBeMerge = New System.Windows.Forms.GroupBox()
        Me.lblTotalSources = New System.Windows.Forms.Label()
        Me.lblTotalIndividual = New System.Windows.Forms.Label()
        Me.lblTotalFamily = New System.Windows.Forms.Label()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.lblIndividual = New System.Windows.Forms.Label()
        Me.lblFamilies = New System.Windows.Forms.Label()
        Me.grpMerging.SuspendLayout()
        Me.grpToBeMerge.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNo
        '
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNo.Location = New System.Drawing.Point(204, 164)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(80, 23)
        Me.btnNo.TabIndex = 248
        Me.btnNo.Text = "No"
        '
        'btnYes
        '
        Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnYes.Location = New System.Drawing.Point(108, 164)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(80, 23)
        Me.btnYes.TabIndex = 247
        Me.btnYes.Text = "Yes"
        '
        'lblContinue
        '
        Me.lblContinue.AutoSize = True
        Me.lblContinue.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContinue.Location = New System.Drawing.Point(16, 140)
        Me.lblContinue.Name = "lblContinue"
        Me.lblContinue.Size = New System.Drawing.Size(220, 20)
        Me.lblContinue.TabIndex = 251
        Me.lblContinue.Text = "Do you want to continue to merge?"
        Me.lblContinue.Visible = False
        '
        'grpMerging
        '
        Me.grpMerging.Controls.Add(Me.lblImpSource)
        Me.grpMerging.Controls.Add(Me.lblImpFamily)
        Me.grpMerging.Controls.Add(Me.lblImpIndividual)
        Me.grpMerging.Controls.Add(Me.lblSource2)
        Me.grpMerging.Controls.Add(Me.lblIndividual2)
        Me.grpMerging.Controls.Add(Me.lblFamilies2)
        Me.grpMerging.Location = New System.Drawing.Point(200, 20)
        Me.grpMerging.Name = "grpMerging"
        Me.grpMerging.Size = New System.Drawing.Size(174, 112)
        Me.grpMerging.TabIndex = 250
        Me.grpMerging.TabStop = False
        Me.grpMerging.Text = "Merging"
        '
        'lblImpSource
        '
        Me.lblImpSource.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpSource.Location = New System.Drawing.Point(88, 80)
        Me.lblImpSource.Name = "lblImpSource"
        Me.lblImpSource.Size = New System.Drawing.Size(68, 16)
        Me.lblImpSource.TabIndex = 246
        Me.lblImpSource.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblImpFamily
        '
        Me.lblImpFamily.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpFamily.Location = New System.Drawing.Point(88, 56)
        Me.lblImpFamily.Name = "lblImpFamily"
        Me.lblImpFamily.Size = New System.Drawing.Size(68, 16)
        Me.lblImpFamily.TabIndex = 245
        Me.lblImpFamily.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblImpIndividual
        '
        Me.lblImpIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImpIndividual.Location = New System.Drawing.Point(88, 30)
        Me.lblImpIndividual.Name = "lblImpIndividual"
        Me.lblImpIndividual.Size = New System.Drawing.Size(68, 16)
        Me.lblImpIndividual.TabIndex = 244
        Me.lblImpIndividual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSource2
        '
        Me.lblSource2.AutoSize = True
        Me.lblSource2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource2.Location = New System.Drawing.Point(12, 80)
        Me.lblSource2.Name = "lblSource2"
        Me.lblSource2.Size = New System.Drawing.Size(50, 16)
        Me.lblSource2.TabIndex = 243
        Me.lblSource2.Text = "Source(s)"
        '
        'lblIndividual2
        '
        Me.lblIndividual2.AutoSize = True
        Me.lblIndividual2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividual2.Location = New System.Drawing.Point(12, 30)
        Me.lblIndividual2.Name = "lblIndividual2"
        Me.lblIndividual2.Size = New System.Drawing.Size(65, 16)
        Me.lblIndividual2.TabIndex = 242
        Me.lblIndividual2.Text = "Individual(s)"
        '
        'lblFamilies2
        '
        Me.lblFamilies2.AutoSize = True
        Me.lblFamilies2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilies2.Location = New System.Drawing.Point(12, 56)
        Me.lblFamilies2.Name = "lblFamilies2"
        Me.lblFamilies2.Size = New System.Drawing.Size(43, 16)
        Me.lblFamilies2.TabIndex = 241
        Me.lblFamilies2.Text = "Families"
        '
        'grpToBeMerge
        '
        Me.grpToBeMerge.Controls.Add(Me.lblTotalSources)
        Me.grpToBeMerge.Controls.Add(Me.lblTotalIndividual)
        Me.grpToBeMerge.Controls.Add(Me.lblTotalFamily)
        Me.grpToBeMerge.Controls.Add(Me.lblSource)
        Me.grpToBeMerge.Controls.Add(Me.lblIndividual)
        Me.grpToBeMerge.Controls.Add(Me.lblFamilies)
        Me.grpToBeMerge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpToBeMerge.Location = New System.Drawing.Point(14, 20)
        Me.grpToBeMerge.Name = "grpToBeMerge"
        Me.grpToBeMerge.Size = New System.Drawing.Size(174, 112)
        Me.grpToBeMerge.TabIndex = 249
        Me.grpToBeMerge.TabStop = False
        Me.grpToBeMerge.Text = "To be merge"
        '
        'lblTotalSources
        '
        Me.lblTotalSources.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalSources.Location = New System.Drawing.Point(88, 80)
        Me.lblTotalSources.Name = "lblTotalSources"
        Me.lblTotalSources.Size = New System.Drawing.Size(68, 16)
        Me.lblTotalSources.TabIndex = 246
        Me.lblTotalSources.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalIndividual
        '
        Me.lblTotalIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalIndividual.Location = New System.Drawing.Point(88, 30)
        Me.lblTotalIndividual.Name = "lblTotalIndividual"
        Me.lblTotalIndividual.Size = New System.Drawing.Size(68, 16)
        Me.lblTotalIndividual.TabIndex = 245
        Me.lblTotalIndividual.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalFamily
        '
        Me.lblTotalFamily.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFamily.Location = New System.Drawing.Point(88, 54)
        Me.lblTotalFamily.Name = "lblTotalFamily"
        Me.lblTotalFamily.Size = New System.Drawing.Size(68, 16)
        Me.lblTotalFamily.TabIndex = 244
        Me.lblTotalFamily.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource.Location = New System.Drawing.Point(12, 80)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(50, 16)
        Me.lblSource.TabIndex = 243
        Me.lblSource.Text = "Source(s)"
        '
        'lblIndividual
        '
        Me.lblIndividual.AutoSize = True
        Me.lblIndividual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividual.Location = New System.Drawing.Point(12, 30)
        Me.lblIndividual.Name = "lblIndividual"
        Me.lblIndividual.Size = New System.Drawing.Size(65, 16)
        Me.lblIndividual.TabIndex = 242
        Me.lblIndividual.Text = "Individual(s)"
        '
        'lblFamilies
        '
        Me.lblFamilies.AutoSize = True
        Me.lblFamilies.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamilies.Location = New System.Drawing.Point(12, 54)
        Me.lblFamilies.Name = "lblFamilies"
        Me.lblFamilies.Size = New System.Drawing.Size(43, 16)
        Me.lblFamilies.TabIndex = 241
        Me.lblFamilies.Text = "Families"
        '
        'frmMergeDBDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(390, 198)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.lblContinue)
        Me.Controls.Add(Me.grpMerging)
        Me.Controls.Add(Me.grpToBeMerge)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMergeDBDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Details"
        Me.grpMerging.ResumeLayout(False)
        Me.grpToBeMerge.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

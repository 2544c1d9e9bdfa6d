<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultimediaInd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider

    'Required by the Windows Form Designer
    'Do not modify the following code with code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.errProvider = New System.Windows.Forms.ErrorProvider
        Me.pnlMultimedia = New System.Windows.Forms.Panel
        Me.lblSelecting = New System.Windows.Forms.Label
        Me.optProvideLink = New System.Windows.Forms.RadioButton
        Me.optCopyFile = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.lblMultimedia_Filename = New System.Windows.Forms.Label
        Me.lblMultimedia_Desc = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblMultimedia_Title = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.btnPreviewFile = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.pnlMultimedia.SuspendLayout()
        Me.SuspendLayout()
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'pnlMultimedia
        '
        Me.pnlMultimedia.AutoScroll = True
        Me.pnlMultimedia.Controls.Add(Me.lblSelecting)
        Me.pnlMultimedia.Controls.Add(Me.optProvideLink)
        Me.pnlMultimedia.Controls.Add(Me.optCopyFile)
        Me.pnlMultimedia.Controls.Add(Me.btnCancel)
        Me.pnlMultimedia.Controls.Add(Me.btnSave)
        Me.pnlMultimedia.Controls.Add(Me.lblMultimedia_Filename)
        Me.pnlMultimedia.Controls.Add(Me.lblMultimedia_Desc)
        Me.pnlMultimedia.Controls.Add(Me.txtTitle)
        Me.pnlMultimedia.Controls.Add(Me.lblMultimedia_Title)
        Me.pnlMultimedia.Controls.Add(Me.btnBrowse)
        Me.pnlMultimedia.Controls.Add(Me.txtFileName)
        Me.pnlMultimedia.Controls.Add(Me.txtDesc)
        Me.pnlMultimedia.Controls.Add(Me.btnPreviewFile)
        Me.pnlMultimedia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMultimedia.Location = New System.Drawing.Point(0, 0)
        Me.pnlMultimedia.Name = "pnlMultimedia"
        Me.pnlMultimedia.Size = New System.Drawing.Size(550, 317)
        Me.pnlMultimedia.TabIndex = 1
        '
        'lblSelecting
        '
        Me.lblSelecting.AutoSize = True
        Me.lblSelecting.Location = New System.Drawing.Point(118, 198)
        Me.lblSelecting.Name = "lblSelecting"
        Me.lblSelecting.Size = New System.Drawing.Size(277, 16)
        Me.lblSelecting.TabIndex = 12
        Me.lblSelecting.Text = "Selecting this options will not backup the selected File."
        '
        'optProvideLink
        '
        Me.optProvideLink.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optProvideLink.Location = New System.Drawing.Point(104, 178)
        Me.optProvideLink.Name = "optProvideLink"
        Me.optProvideLink.Size = New System.Drawing.Size(266, 18)
        Me.optProvideLink.TabIndex = 11
        Me.optProvideLink.Text = "Provide Link / Shortcut"
        '
        'optCopyFile
        '
        Me.optCopyFile.Checked = True
        Me.optCopyFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optCopyFile.Location = New System.Drawing.Point(104, 154)
        Me.optCopyFile.Name = "optCopyFile"
        Me.optCopyFile.Size = New System.Drawing.Size(266, 18)
        Me.optCopyFile.TabIndex = 10
        Me.optCopyFile.TabStop = True
        Me.optCopyFile.Text = "Copy File in a working Directory"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(224, 236)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 21)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(104, 236)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 21)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save Record"
        '
        'lblMultimedia_Filename
        '
        Me.lblMultimedia_Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMultimedia_Filename.AutoSize = True
        Me.lblMultimedia_Filename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMultimedia_Filename.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultimedia_Filename.Location = New System.Drawing.Point(20, 128)
        Me.lblMultimedia_Filename.Name = "lblMultimedia_Filename"
        Me.lblMultimedia_Filename.Size = New System.Drawing.Size(53, 17)
        Me.lblMultimedia_Filename.TabIndex = 5
        Me.lblMultimedia_Filename.Text = "Filename:"
        '
        'lblMultimedia_Desc
        '
        Me.lblMultimedia_Desc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMultimedia_Desc.AutoSize = True
        Me.lblMultimedia_Desc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMultimedia_Desc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultimedia_Desc.Location = New System.Drawing.Point(20, 62)
        Me.lblMultimedia_Desc.Name = "lblMultimedia_Desc"
        Me.lblMultimedia_Desc.Size = New System.Drawing.Size(64, 17)
        Me.lblMultimedia_Desc.TabIndex = 3
        Me.lblMultimedia_Desc.Text = "Description:"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(102, 32)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(374, 21)
        Me.txtTitle.TabIndex = 2
        Me.txtTitle.Text = ""
        '
        'lblMultimedia_Title
        '
        Me.lblMultimedia_Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMultimedia_Title.AutoSize = True
        Me.lblMultimedia_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMultimedia_Title.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultimedia_Title.Location = New System.Drawing.Point(20, 34)
        Me.lblMultimedia_Title.Name = "lblMultimedia_Title"
        Me.lblMultimedia_Title.Size = New System.Drawing.Size(30, 17)
        Me.lblMultimedia_Title.TabIndex = 1
        Me.lblMultimedia_Title.Text = "Title:"
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(330, 126)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(106, 21)
        Me.btnBrowse.TabIndex = 7
        Me.btnBrowse.Text = "Browse..."
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.BackColor = System.Drawing.Color.White
        Me.txtFileName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(102, 126)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(224, 21)
        Me.txtFileName.TabIndex = 6
        Me.txtFileName.Text = ""
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(102, 60)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(374, 60)
        Me.txtDesc.TabIndex = 4
        Me.txtDesc.Text = ""
        '
        'btnPreviewFile
        '
        Me.btnPreviewFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreviewFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreviewFile.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPreviewFile.Location = New System.Drawing.Point(296, 266)
        Me.btnPreviewFile.Name = "btnPreviewFile"
        Me.btnPreviewFile.Size = New System.Drawing.Size(114, 21)
        Me.btnPreviewFile.TabIndex = 8
        Me.btnPreviewFile.Text = "Preview File..."
        Me.btnPreviewFile.Visible = False
        '
        'OpenFileDialog1
        '
        '
        'frmMultimediaInd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(550, 317)
        Me.Controls.Add(Me.pnlMultimedia)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMultimediaInd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add/Change Picture"
        Me.pnlMultimedia.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMultimedia As System.Windows.Forms.Panel
    Friend WithEvents lblSelecting As System.Windows.Forms.Label
    Friend WithEvents optProvideLink As System.Windows.Forms.RadioButton
    Friend WithEvents optCopyFile As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblMultimedia_Filename As System.Windows.Forms.Label
    Friend WithEvents lblMultimedia_Desc As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblMultimedia_Title As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents btnPreviewFile As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class

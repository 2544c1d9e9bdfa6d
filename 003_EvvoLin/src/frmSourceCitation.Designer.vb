Partial Class frmSourceCitation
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

  Private components As System.ComponentModel.IContainer

  Friend WithEvents pnlSourceCitation As System.Windows.Forms.Panel
  Friend WithEvents Panel4 As System.Windows.Forms.Panel
  Friend WithEvents lblDate As System.Windows.Forms.Label
  Friend WithEvents txtEventDate As System.Windows.Forms.TextBox
  Friend WithEvents txtEventRole As System.Windows.Forms.TextBox
  Friend WithEvents txtEventType As System.Windows.Forms.TextBox
  Friend WithEvents lblPage As System.Windows.Forms.Label
  Friend WithEvents txtPage As System.Windows.Forms.TextBox
  Friend WithEvents lblEventRole As System.Windows.Forms.Label
  Friend WithEvents lblEventType As System.Windows.Forms.Label
  Friend WithEvents lblSource As System.Windows.Forms.Label
  Friend WithEvents tbrTextFromSource As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
  Friend WithEvents btnSave As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents txtTextfromSource As System.Windows.Forms.TextBox
  Friend WithEvents opt4 As System.Windows.Forms.RadioButton
  Friend WithEvents opt3 As System.Windows.Forms.RadioButton
  Friend WithEvents opt2 As System.Windows.Forms.RadioButton
  Friend WithEvents opt1 As System.Windows.Forms.RadioButton
  Friend WithEvents cboSource As MTGCComboBox
  Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
  Friend WithEvents tbrNotes As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
  Friend WithEvents lblCertainty As System.Windows.Forms.Label
  Friend WithEvents lnkInd_DeleteNote As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkInd_EditNote As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkInd_AddNote As System.Windows.Forms.LinkLabel
  Friend WithEvents lstNote As GlacialComponents.Controls.GlacialList
  Friend WithEvents tbrMultimedia As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
  Friend WithEvents lnkShowMultimedia As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkLoadMultimediaFile As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkSource_DeleteMultimedia As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkSource_EditMultimedia As System.Windows.Forms.LinkLabel
  Friend WithEvents lnkSource_AddMultimedia As System.Windows.Forms.LinkLabel
  Friend WithEvents lstMultimedia As GlacialComponents.Controls.GlacialList
  Friend WithEvents lnkInd_ShowNote As System.Windows.Forms.LinkLabel

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim linkMultimedia1 As GlacialComponents.Controls.GLColumn
    Dim linkMultimedia2 As GlacialComponents.Controls.GLColumn
    Dim linkMultimedia3 As GlacialComponents.Controls.GLColumn
    Dim colNote As GlacialComponents.Controls.GLColumn
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSourceCitation))
    linkMultimedia1 = New GlacialComponents.Controls.GLColumn
    linkMultimedia2 = New GlacialComponents.Controls.GLColumn
    linkMultimedia3 = New GlacialComponents.Controls.GLColumn
    colNote = New GlacialComponents.Controls.GLColumn
    Me.pnlSourceCitation = New System.Windows.Forms.Panel
    Me.tbrMultimedia = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Me.lnkShowMultimedia = New System.Windows.Forms.LinkLabel
    Me.lnkLoadMultimediaFile = New System.Windows.Forms.LinkLabel
    Me.lnkSource_DeleteMultimedia = New System.Windows.Forms.LinkLabel
    Me.lnkSource_EditMultimedia = New System.Windows.Forms.LinkLabel
    Me.lnkSource_AddMultimedia = New System.Windows.Forms.LinkLabel
    Me.lstMultimedia = New GlacialComponents.Controls.GlacialList
    Me.tbrNotes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Me.lnkInd_ShowNote = New System.Windows.Forms.LinkLabel
    Me.lstNote = New GlacialComponents.Controls.GlacialList
    Me.lnkInd_DeleteNote = New System.Windows.Forms.LinkLabel
    Me.lnkInd_EditNote = New System.Windows.Forms.LinkLabel
    Me.lnkInd_AddNote = New System.Windows.Forms.LinkLabel
    Me.tbrTextFromSource = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Me.txtTextfromSource = New System.Windows.Forms.TextBox
    Me.Panel4 = New System.Windows.Forms.Panel
    Me.cboSource = New MTGCComboBox
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnSave = New System.Windows.Forms.Button
    Me.opt4 = New System.Windows.Forms.RadioButton
    Me.opt3 = New System.Windows.Forms.RadioButton
    Me.opt2 = New System.Windows.Forms.RadioButton
    Me.opt1 = New System.Windows.Forms.RadioButton
    Me.lblCertainty = New System.Windows.Forms.Label
    Me.lblDate = New System.Windows.Forms.Label
    Me.txtEventDate = New System.Windows.Forms.TextBox
    Me.txtEventRole = New System.Windows.Forms.TextBox
    Me.txtEventType = New System.Windows.Forms.TextBox
    Me.lblPage = New System.Windows.Forms.Label
    Me.txtPage = New System.Windows.Forms.TextBox
    Me.lblEventRole = New System.Windows.Forms.Label
    Me.lblEventType = New System.Windows.Forms.Label
    Me.lblSource = New System.Windows.Forms.Label
    Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
    Me.pnlSourceCitation.SuspendLayout()
    Me.tbrMultimedia.SuspendLayout()
    Me.tbrNotes.SuspendLayout()
    Me.tbrTextFromSource.SuspendLayout()
    Me.Panel4.SuspendLayout()
    CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'pnlSourceCitation
    '
    Me.pnlSourceCitation.AutoScroll = True
    Me.pnlSourceCitation.Controls.Add(Me.tbrMultimedia)
    Me.pnlSourceCitation.Controls.Add(Me.tbrNotes)
    Me.pnlSourceCitation.Controls.Add(Me.tbrTextFromSource)
    Me.pnlSourceCitation.Controls.Add(Me.Panel4)
    Me.pnlSourceCitation.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlSourceCitation.Location = New System.Drawing.Point(0, 0)
    Me.pnlSourceCitation.Name = "pnlSourceCitation"
    Me.pnlSourceCitation.Size = New System.Drawing.Size(677, 493)
    Me.pnlSourceCitation.TabIndex = 93
    Me.pnlSourceCitation.Visible = False
    '
    'tbrMultimedia
    '
    Me.tbrMultimedia.BackColor = System.Drawing.Color.Transparent
    Me.tbrMultimedia.Controls.Add(Me.lnkShowMultimedia)
    Me.tbrMultimedia.Controls.Add(Me.lnkLoadMultimediaFile)
    Me.tbrMultimedia.Controls.Add(Me.lnkSource_DeleteMultimedia)
    Me.tbrMultimedia.Controls.Add(Me.lnkSource_EditMultimedia)
    Me.tbrMultimedia.Controls.Add(Me.lnkSource_AddMultimedia)
    Me.tbrMultimedia.Controls.Add(Me.lstMultimedia)
    Me.tbrMultimedia.Dock = System.Windows.Forms.DockStyle.Top
    Me.tbrMultimedia.HeaderText = "Multimedia"
    Me.tbrMultimedia.Location = New System.Drawing.Point(0, 656)
    Me.tbrMultimedia.Name = "tbrMultimedia"
    Me.tbrMultimedia.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
    Me.tbrMultimedia.Size = New System.Drawing.Size(660, 170)
    Me.tbrMultimedia.TabIndex = 9
    Me.tbrMultimedia.ThemeFormat.BodyColor = System.Drawing.Color.White
    Me.tbrMultimedia.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
    Me.tbrMultimedia.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
    Me.tbrMultimedia.ThemeFormat.BorderColor = System.Drawing.Color.White
    Me.tbrMultimedia.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
    Me.tbrMultimedia.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
    Me.tbrMultimedia.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
    Me.tbrMultimedia.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
    Me.tbrMultimedia.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
    Me.tbrMultimedia.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
    Me.tbrMultimedia.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.tbrMultimedia.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
    Me.tbrMultimedia.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
    '
    'lnkShowMultimedia
    '
    Me.lnkShowMultimedia.AutoSize = True
    Me.lnkShowMultimedia.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lnkShowMultimedia.Location = New System.Drawing.Point(157, 44)
    Me.lnkShowMultimedia.Name = "lnkShowMultimedia"
    Me.lnkShowMultimedia.Size = New System.Drawing.Size(33, 13)
    Me.lnkShowMultimedia.TabIndex = 121
    Me.lnkShowMultimedia.TabStop = True
    Me.lnkShowMultimedia.Text = "Show"
    '
    'lnkLoadMultimediaFile
    '
    Me.lnkLoadMultimediaFile.AutoSize = True
    Me.lnkLoadMultimediaFile.Location = New System.Drawing.Point(6, 44)
    Me.lnkLoadMultimediaFile.Name = "lnkLoadMultimediaFile"
    Me.lnkLoadMultimediaFile.Size = New System.Drawing.Size(102, 13)
    Me.lnkLoadMultimediaFile.TabIndex = 14
    Me.lnkLoadMultimediaFile.TabStop = True
    Me.lnkLoadMultimediaFile.Text = "Load Multimedia File"
    '
    'lnkSource_DeleteMultimedia
    '
    Me.lnkSource_DeleteMultimedia.AutoSize = True
    Me.lnkSource_DeleteMultimedia.Location = New System.Drawing.Point(363, 44)
    Me.lnkSource_DeleteMultimedia.Name = "lnkSource_DeleteMultimedia"
    Me.lnkSource_DeleteMultimedia.Size = New System.Drawing.Size(38, 13)
    Me.lnkSource_DeleteMultimedia.TabIndex = 2
    Me.lnkSource_DeleteMultimedia.TabStop = True
    Me.lnkSource_DeleteMultimedia.Text = "Delete"
    '
    'lnkSource_EditMultimedia
    '
    Me.lnkSource_EditMultimedia.AutoSize = True
    Me.lnkSource_EditMultimedia.Location = New System.Drawing.Point(319, 44)
    Me.lnkSource_EditMultimedia.Name = "lnkSource_EditMultimedia"
    Me.lnkSource_EditMultimedia.Size = New System.Drawing.Size(25, 13)
    Me.lnkSource_EditMultimedia.TabIndex = 1
    Me.lnkSource_EditMultimedia.TabStop = True
    Me.lnkSource_EditMultimedia.Text = "Edit"
    '
    'lnkSource_AddMultimedia
    '
    Me.lnkSource_AddMultimedia.AutoSize = True
    Me.lnkSource_AddMultimedia.Location = New System.Drawing.Point(217, 44)
    Me.lnkSource_AddMultimedia.Name = "lnkSource_AddMultimedia"
    Me.lnkSource_AddMultimedia.Size = New System.Drawing.Size(79, 13)
    Me.lnkSource_AddMultimedia.TabIndex = 0
    Me.lnkSource_AddMultimedia.TabStop = True
    Me.lnkSource_AddMultimedia.Text = "Add Multimedia"
    '
    'lstMultimedia
    '
    Me.lstMultimedia.BackColor = System.Drawing.SystemColors.Window
    linkMultimedia1.Name = "colTitle"
    linkMultimedia1.Text = "Title"
    linkMultimedia2.Name = "colType"
    linkMultimedia2.Text = "Type"
    linkMultimedia3.Name = "colFilename"
    linkMultimedia3.Text = "Filename"
    linkMultimedia3.Width = 400
    Me.lstMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {linkMultimedia1, linkMultimedia2, linkMultimedia3})
    Me.lstMultimedia.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
    Me.lstMultimedia.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.lstMultimedia.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
    Me.lstMultimedia.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
    Me.lstMultimedia.HotTrackingColor = System.Drawing.SystemColors.HotTrack
    Me.lstMultimedia.ImageList = Nothing
    Me.lstMultimedia.Location = New System.Drawing.Point(4, 62)
    Me.lstMultimedia.Name = "lstMultimedia"
    Me.lstMultimedia.SelectedTextColor = System.Drawing.SystemColors.HighlightText
    Me.lstMultimedia.SelectionColor = System.Drawing.SystemColors.Highlight
    Me.lstMultimedia.Size = New System.Drawing.Size(652, 104)
    Me.lstMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.lstMultimedia.TabIndex = 0
    Me.lstMultimedia.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
    '
    'tbrNotes
    '
    Me.tbrNotes.BackColor = System.Drawing.Color.Transparent
    Me.tbrNotes.Controls.Add(Me.lnkInd_ShowNote)
    Me.tbrNotes.Controls.Add(Me.lstNote)
    Me.tbrNotes.Controls.Add(Me.lnkInd_DeleteNote)
    Me.tbrNotes.Controls.Add(Me.lnkInd_EditNote)
    Me.tbrNotes.Controls.Add(Me.lnkInd_AddNote)
    Me.tbrNotes.Dock = System.Windows.Forms.DockStyle.Top
    Me.tbrNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tbrNotes.HeaderText = "Notes"
    Me.tbrNotes.Location = New System.Drawing.Point(0, 490)
    Me.tbrNotes.Name = "tbrNotes"
    Me.tbrNotes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
    Me.tbrNotes.Size = New System.Drawing.Size(660, 166)
    Me.tbrNotes.TabIndex = 1
    Me.tbrNotes.ThemeFormat.BodyColor = System.Drawing.Color.White
    Me.tbrNotes.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
    Me.tbrNotes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
    Me.tbrNotes.ThemeFormat.BorderColor = System.Drawing.Color.White
    Me.tbrNotes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
    Me.tbrNotes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
    Me.tbrNotes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
    Me.tbrNotes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
    Me.tbrNotes.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
    Me.tbrNotes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
    Me.tbrNotes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.tbrNotes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
    Me.tbrNotes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
    '
    'lnkInd_ShowNote
    '
    Me.lnkInd_ShowNote.AutoSize = True
    Me.lnkInd_ShowNote.Location = New System.Drawing.Point(12, 42)
    Me.lnkInd_ShowNote.Name = "lnkInd_ShowNote"
    Me.lnkInd_ShowNote.Size = New System.Drawing.Size(33, 13)
    Me.lnkInd_ShowNote.TabIndex = 24
    Me.lnkInd_ShowNote.TabStop = True
    Me.lnkInd_ShowNote.Text = "Show"
    '
    'lstNote
    '
    Me.lstNote.BackColor = System.Drawing.SystemColors.Window
    colNote.Name = "colNote"
    colNote.Text = "Note"
    colNote.Width = 450
    Me.lstNote.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colNote})
    Me.lstNote.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
    Me.lstNote.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.lstNote.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
    Me.lstNote.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
    Me.lstNote.HotTrackingColor = System.Drawing.SystemColors.HotTrack
    Me.lstNote.ImageList = Nothing
    Me.lstNote.Location = New System.Drawing.Point(4, 62)
    Me.lstNote.Name = "lstNote"
    Me.lstNote.SelectedTextColor = System.Drawing.SystemColors.HighlightText
    Me.lstNote.SelectionColor = System.Drawing.SystemColors.Highlight
    Me.lstNote.Size = New System.Drawing.Size(652, 100)
    Me.lstNote.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
    Me.lstNote.TabIndex = 23
    Me.lstNote.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
    '
    'lnkInd_DeleteNote
    '
    Me.lnkInd_DeleteNote.AutoSize = True
    Me.lnkInd_DeleteNote.Location = New System.Drawing.Point(278, 42)
    Me.lnkInd_DeleteNote.Name = "lnkInd_DeleteNote"
    Me.lnkInd_DeleteNote.Size = New System.Drawing.Size(38, 13)
    Me.lnkInd_DeleteNote.TabIndex = 22
    Me.lnkInd_DeleteNote.TabStop = True
    Me.lnkInd_DeleteNote.Text = "Delete"
    '
    'lnkInd_EditNote
    '
    Me.lnkInd_EditNote.AutoSize = True
    Me.lnkInd_EditNote.Location = New System.Drawing.Point(198, 42)
    Me.lnkInd_EditNote.Name = "lnkInd_EditNote"
    Me.lnkInd_EditNote.Size = New System.Drawing.Size(25, 13)
    Me.lnkInd_EditNote.TabIndex = 21
    Me.lnkInd_EditNote.TabStop = True
    Me.lnkInd_EditNote.Text = "Edit"
    '
    'lnkInd_AddNote
    '
    Me.lnkInd_AddNote.AutoSize = True
    Me.lnkInd_AddNote.Location = New System.Drawing.Point(90, 42)
    Me.lnkInd_AddNote.Name = "lnkInd_AddNote"
    Me.lnkInd_AddNote.Size = New System.Drawing.Size(52, 13)
    Me.lnkInd_AddNote.TabIndex = 20
    Me.lnkInd_AddNote.TabStop = True
    Me.lnkInd_AddNote.Text = "Add Note"
    '
    'tbrTextFromSource
    '
    Me.tbrTextFromSource.BackColor = System.Drawing.Color.Transparent
    Me.tbrTextFromSource.Controls.Add(Me.txtTextfromSource)
    Me.tbrTextFromSource.Dock = System.Windows.Forms.DockStyle.Top
    Me.tbrTextFromSource.HeaderText = "Text from Source"
    Me.tbrTextFromSource.Location = New System.Drawing.Point(0, 340)
    Me.tbrTextFromSource.Name = "tbrTextFromSource"
    Me.tbrTextFromSource.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
    Me.tbrTextFromSource.Size = New System.Drawing.Size(660, 150)
    Me.tbrTextFromSource.TabIndex = 0
    Me.tbrTextFromSource.ThemeFormat.BodyColor = System.Drawing.Color.White
    Me.tbrTextFromSource.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
    Me.tbrTextFromSource.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
    Me.tbrTextFromSource.ThemeFormat.BorderColor = System.Drawing.Color.White
    Me.tbrTextFromSource.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown2"), System.Drawing.Bitmap)
    Me.tbrTextFromSource.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight2"), System.Drawing.Bitmap)
    Me.tbrTextFromSource.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp2"), System.Drawing.Bitmap)
    Me.tbrTextFromSource.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight2"), System.Drawing.Bitmap)
    Me.tbrTextFromSource.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
    Me.tbrTextFromSource.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
    Me.tbrTextFromSource.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.tbrTextFromSource.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
    Me.tbrTextFromSource.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
    '
    'txtTextfromSource
    '
    Me.txtTextfromSource.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtTextfromSource.Location = New System.Drawing.Point(4, 44)
    Me.txtTextfromSource.Multiline = True
    Me.txtTextfromSource.Name = "txtTextfromSource"
    Me.txtTextfromSource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtTextfromSource.Size = New System.Drawing.Size(652, 102)
    Me.txtTextfromSource.TabIndex = 0
    '
    'Panel4
    '
    Me.Panel4.Controls.Add(Me.cboSource)
    Me.Panel4.Controls.Add(Me.btnCancel)
    Me.Panel4.Controls.Add(Me.btnSave)
    Me.Panel4.Controls.Add(Me.opt4)
    Me.Panel4.Controls.Add(Me.opt3)
    Me.Panel4.Controls.Add(Me.opt2)
    Me.Panel4.Controls.Add(Me.opt1)
    Me.Panel4.Controls.Add(Me.lblCertainty)
    Me.Panel4.Controls.Add(Me.lblDate)
    Me.Panel4.Controls.Add(Me.txtEventDate)
    Me.Panel4.Controls.Add(Me.txtEventRole)
    Me.Panel4.Controls.Add(Me.txtEventType)
    Me.Panel4.Controls.Add(Me.lblPage)
    Me.Panel4.Controls.Add(Me.txtPage)
    Me.Panel4.Controls.Add(Me.lblEventRole)
    Me.Panel4.Controls.Add(Me.lblEventType)
    Me.Panel4.Controls.Add(Me.lblSource)
    Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel4.Location = New System.Drawing.Point(0, 0)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(660, 340)
    Me.Panel4.TabIndex = 0
    '
    'cboSource
    '
    Me.cboSource.BackColor = System.Drawing.Color.White
    Me.cboSource.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
    Me.cboSource.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
    Me.cboSource.ColumnNum = 3
    Me.cboSource.ColumnWidth = "320;0;170"
    Me.cboSource.DisplayMember = "Text"
    Me.cboSource.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    Me.cboSource.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
    Me.cboSource.DropDownForeColor = System.Drawing.Color.Black
    Me.cboSource.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDown
    Me.cboSource.DropDownWidth = 3390
    Me.cboSource.GridLineColor = System.Drawing.Color.LightGray
    Me.cboSource.GridLineHorizontal = True
    Me.cboSource.GridLineVertical = True
    Me.cboSource.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
    Me.cboSource.Location = New System.Drawing.Point(134, 15)
    Me.cboSource.ManagingFastMouseMoving = True
    Me.cboSource.ManagingFastMouseMovingInterval = 30
    Me.cboSource.MaxDropDownItems = 20
    Me.cboSource.Name = "cboSource"
    Me.cboSource.Size = New System.Drawing.Size(515, 22)
    Me.cboSource.TabIndex = 0
    '
    'btnCancel
    '
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.Location = New System.Drawing.Point(136, 304)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(72, 21)
    Me.btnCancel.TabIndex = 10
    Me.btnCancel.Text = "Cancel"
    '
    'btnSave
    '
    Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSave.Location = New System.Drawing.Point(28, 304)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.Size = New System.Drawing.Size(104, 21)
    Me.btnSave.TabIndex = 9
    Me.btnSave.Text = "Save Record"
    '
    'opt4
    '
    Me.opt4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.opt4.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.opt4.Location = New System.Drawing.Point(28, 266)
    Me.opt4.Name = "opt4"
    Me.opt4.Size = New System.Drawing.Size(618, 24)
    Me.opt4.TabIndex = 8
    Me.opt4.Text = "Direct and primary evidence used, or by dominance of the evidence"
    '
    'opt3
    '
    Me.opt3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.opt3.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.opt3.Location = New System.Drawing.Point(28, 240)
    Me.opt3.Name = "opt3"
    Me.opt3.Size = New System.Drawing.Size(618, 24)
    Me.opt3.TabIndex = 7
    Me.opt3.Text = "Secondary evidence, data officially recorded sometime after event"
    '
    'opt2
    '
    Me.opt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.opt2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.opt2.Location = New System.Drawing.Point(28, 214)
    Me.opt2.Name = "opt2"
    Me.opt2.Size = New System.Drawing.Size(618, 24)
    Me.opt2.TabIndex = 6
    Me.opt2.Text = "Questionable reliability of evidence (interviews, census, oral geneologies, or pot" & _
        "ential for bias for example, autobiography)"
    '
    'opt1
    '
    Me.opt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.opt1.Checked = True
    Me.opt1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.opt1.Location = New System.Drawing.Point(28, 188)
    Me.opt1.Name = "opt1"
    Me.opt1.Size = New System.Drawing.Size(618, 24)
    Me.opt1.TabIndex = 5
    Me.opt1.TabStop = True
    Me.opt1.Text = "Unreliable evidence or estimated data"
    '
    'lblCertainty
    '
    Me.lblCertainty.AutoSize = True
    Me.lblCertainty.Location = New System.Drawing.Point(14, 162)
    Me.lblCertainty.Name = "lblCertainty"
    Me.lblCertainty.Size = New System.Drawing.Size(116, 13)
    Me.lblCertainty.TabIndex = 12
    Me.lblCertainty.Text = "Certainty Assessment:"
    '
    'lblDate
    '
    Me.lblDate.AutoSize = True
    Me.lblDate.Location = New System.Drawing.Point(14, 130)
    Me.lblDate.Name = "lblDate"
    Me.lblDate.Size = New System.Drawing.Size(34, 13)
    Me.lblDate.TabIndex = 9
    Me.lblDate.Text = "Date:"
    '
    'txtEventDate
    '
    Me.txtEventDate.BackColor = System.Drawing.Color.White
    Me.txtEventDate.Location = New System.Drawing.Point(134, 126)
    Me.txtEventDate.MaxLength = 90
    Me.txtEventDate.Name = "txtEventDate"
    Me.txtEventDate.Size = New System.Drawing.Size(515, 21)
    Me.txtEventDate.TabIndex = 4
    '
    'txtEventRole
    '
    Me.txtEventRole.BackColor = System.Drawing.Color.White
    Me.txtEventRole.Location = New System.Drawing.Point(134, 98)
    Me.txtEventRole.MaxLength = 50
    Me.txtEventRole.Name = "txtEventRole"
    Me.txtEventRole.Size = New System.Drawing.Size(515, 21)
    Me.txtEventRole.TabIndex = 3
    '
    'txtEventType
    '
    Me.txtEventType.BackColor = System.Drawing.Color.White
    Me.txtEventType.Location = New System.Drawing.Point(134, 70)
    Me.txtEventType.MaxLength = 50
    Me.txtEventType.Name = "txtEventType"
    Me.txtEventType.Size = New System.Drawing.Size(515, 21)
    Me.txtEventType.TabIndex = 2
    '
    'lblPage
    '
    Me.lblPage.AutoSize = True
    Me.lblPage.Location = New System.Drawing.Point(14, 46)
    Me.lblPage.Name = "lblPage"
    Me.lblPage.Size = New System.Drawing.Size(51, 13)
    Me.lblPage.TabIndex = 3
    Me.lblPage.Text = "Package:"
    '
    'txtPage
    '
    Me.txtPage.BackColor = System.Drawing.Color.White
    Me.txtPage.Location = New System.Drawing.Point(134, 42)
    Me.txtPage.MaxLength = 248
    Me.txtPage.Name = "txtPage"
    Me.txtPage.Size = New System.Drawing.Size(515, 21)
    Me.txtPage.TabIndex = 1
    '
    'lblEventRole
    '
    Me.lblEventRole.AutoSize = True
    Me.lblEventRole.Location = New System.Drawing.Point(14, 102)
    Me.lblEventRole.Name = "lblEventRole"
    Me.lblEventRole.Size = New System.Drawing.Size(63, 13)
    Me.lblEventRole.TabIndex = 7
    Me.lblEventRole.Text = "Event Role:"
    '
    'lblEventType
    '
    Me.lblEventType.AutoSize = True
    Me.lblEventType.Location = New System.Drawing.Point(14, 74)
    Me.lblEventType.Name = "lblEventType"
    Me.lblEventType.Size = New System.Drawing.Size(66, 13)
    Me.lblEventType.TabIndex = 5
    Me.lblEventType.Text = "Event Type:"
    '
    'lblSource
    '
    Me.lblSource.AutoSize = True
    Me.lblSource.Location = New System.Drawing.Point(14, 18)
    Me.lblSource.Name = "lblSource"
    Me.lblSource.Size = New System.Drawing.Size(44, 13)
    Me.lblSource.TabIndex = 0
    Me.lblSource.Text = "Source:"
    '
    'errProvider
    '
    Me.errProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
    Me.errProvider.ContainerControl = Me
    '
    'frmSourceCitation
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
    Me.ClientSize = New System.Drawing.Size(677, 493)
    Me.Controls.Add(Me.pnlSourceCitation)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "frmSourceCitation"
    Me.Text = "Source Citation"
    Me.pnlSourceCitation.ResumeLayout(False)
    Me.tbrMultimedia.ResumeLayout(False)
    Me.tbrMultimedia.PerformLayout()
    Me.tbrNotes.ResumeLayout(False)
    Me.tbrNotes.PerformLayout()
    Me.tbrTextFromSource.ResumeLayout(False)
    Me.tbrTextFromSource.PerformLayout()
    Me.Panel4.ResumeLayout(False)
    Me.Panel4.PerformLayout()
    CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class

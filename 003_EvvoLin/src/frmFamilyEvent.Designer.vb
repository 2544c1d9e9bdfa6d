Partial Class frmFamilyEvent
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn
        Dim GlColumn5 As GlacialComponents.Controls.GLColumn
        Dim GlColumn6 As GlacialComponents.Controls.GLColumn
        Dim GlColumn7 As GlacialComponents.Controls.GLColumn
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFamilyEvent))
        GlColumn1 = New GlacialComponents.Controls.GLColumn
        GlColumn2 = New GlacialComponents.Controls.GLColumn
        GlColumn3 = New GlacialComponents.Controls.GLColumn
        GlColumn4 = New GlacialComponents.Controls.GLColumn
        GlColumn5 = New GlacialComponents.Controls.GLColumn
        GlColumn6 = New GlacialComponents.Controls.GLColumn
        GlColumn7 = New GlacialComponents.Controls.GLColumn
        Me.pnlEvents = New System.Windows.Forms.Panel
        Me.tbrNotes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkInd_ShowNote = New System.Windows.Forms.LinkLabel
        Me.lstNote = New GlacialComponents.Controls.GlacialList
        Me.lnkInd_DeleteNote = New System.Windows.Forms.LinkLabel
        Me.lnkInd_EditNote = New System.Windows.Forms.LinkLabel
        Me.lnkInd_AddNote = New System.Windows.Forms.LinkLabel
        Me.tbrMultimedia = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkShowMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkLoadMultimediaFile = New System.Windows.Forms.LinkLabel
        Me.lnkDeleteMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkEditMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkAddMultimedia = New System.Windows.Forms.LinkLabel
        Me.lstMultimedia = New GlacialComponents.Controls.GlacialList
        Me.tbrSource = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkShowSource = New System.Windows.Forms.LinkLabel
        Me.lnkDeleteSource = New System.Windows.Forms.LinkLabel
        Me.lnkEditSource = New System.Windows.Forms.LinkLabel
        Me.lnkAddSource = New System.Windows.Forms.LinkLabel
        Me.lstSource = New GlacialComponents.Controls.GlacialList
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnlAddress = New System.Windows.Forms.Panel
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.pnlAddressEntry = New System.Windows.Forms.Panel
        Me.cboAddress = New MTGCComboBox
        Me.lblCause = New System.Windows.Forms.Label
        Me.txtCauseofEvent = New System.Windows.Forms.TextBox
        Me.cboEvent = New MTGCComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.lblDate = New System.Windows.Forms.Label
        Me.btnAddress = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblEvent = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlEvents.SuspendLayout()
        Me.tbrNotes.SuspendLayout()
        Me.tbrMultimedia.SuspendLayout()
        Me.tbrSource.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlAddress.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'pnlEvents
        Me.pnlEvents.AutoScroll = True
        Me.pnlEvents.Controls.Add(Me.tbrNotes)
        Me.pnlEvents.Controls.Add(Me.tbrMultimedia)
        Me.pnlEvents.Controls.Add(Me.tbrSource)
        Me.pnlEvents.Controls.Add(Me.Panel3)
        Me.pnlEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEvents.Location = New System.Drawing.Point(0, 0)
        Me.pnlEvents.Name = "pnlEvents"
        Me.pnlEvents.Size = New System.Drawing.Size(624, 491)
        Me.pnlEvents.TabIndex = 89
        Me.pnlEvents.Visible = False
        'tbrNotes
        Me.tbrNotes.BackColor = System.Drawing.Color.Transparent
        Me.tbrNotes.Controls.Add(Me.lnkInd_ShowNote)
        Me.tbrNotes.Controls.Add(Me.lstNote)
        Me.tbrNotes.Controls.Add(Me.lnkInd_DeleteNote)
        Me.tbrNotes.Controls.Add(Me.lnkInd_EditNote)
        Me.tbrNotes.Controls.Add(Me.lnkInd_AddNote)
        Me.tbrNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrNotes.HeaderText = "Notes"
        Me.tbrNotes.Location = New System.Drawing.Point(0, 552)
        Me.tbrNotes.Name = "tbrNotes"
        Me.tbrNotes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrNotes.Size = New System.Drawing.Size(607, 166)
        Me.tbrNotes.TabIndex = 8
        Me.tbrNotes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrNotes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrNotes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrNotes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrNotes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrNotes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        'lnkInd_ShowNote
        Me.lnkInd_ShowNote.AutoSize = True
        Me.lnkInd_ShowNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowNote.Location = New System.Drawing.Point(22, 44)
        Me.lnkInd_ShowNote.Name = "lnkInd_ShowNote"
        Me.lnkInd_ShowNote.Size = New System.Drawing.Size(0, 13)
        Me.lnkInd_ShowNote.TabIndex = 176
        Me.lnkInd_ShowNote.TabStop = True
        'lstNote
        Me.lstNote.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.Name = "colNote"
        GlColumn1.Text = "Note"
        GlColumn1.Width = 450
        Me.lstNote.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1})
        Me.lstNote.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstNote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstNote.GridLines = CType(2, GlacialComponents.Controls.GLGridLines)
        Me.lstNote.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstNote.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstNote.ImageList = Nothing
        Me.lstNote.Location = New System.Drawing.Point(4, 62)
        Me.lstNote.Name = "lstNote"
        Me.lstNote.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstNote.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstNote.Size = New System.Drawing.Size(599, 100)
        Me.lstNote.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstNote.TabIndex = 21
        Me.lstNote.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        'lnkInd_DeleteNote
        Me.lnkInd_DeleteNote.AutoSize = True
        Me.lnkInd_DeleteNote.Location = New System.Drawing.Point(258, 44)
        Me.lnkInd_DeleteNote.Name = "lnkInd_DeleteNote"
        Me.lnkInd_DeleteNote.Size = New System.Drawing.Size(0, 13)
        Me.lnkInd_DeleteNote.TabIndex = 19
        Me.lnkInd_DeleteNote.TabStop = True
        'lnkInd_EditNote
        Me.lnkInd_EditNote.AutoSize = True
        Me.lnkInd_EditNote.Location = New System.Drawing.Point(182, 44)
        Me.lnkInd_EditNote.Name = "lnkInd_EditNote"
        Me.lnkInd_EditNote.Size = New System.Drawing.Size(0, 13)
        Me.lnkInd_EditNote.TabIndex = 18
        Me.lnkInd_EditNote.TabStop = True
        'lnkInd_AddNote
        Me.lnkInd_AddNote.AutoSize = True
        Me.lnkInd_AddNote.Location = New System.Drawing.Point(72, 44)
        Me.lnkInd_AddNote.Name = "lnkInd_AddNote"
        Me.lnkInd_AddNote.Size = New System.Drawing.Size(0, 13)
        Me.lnkInd_AddNote.TabIndex = 17
        Me.lnkInd_AddNote.TabStop = True
        'tbrMultimedia
        Me.tbrMultimedia.BackColor = System.Drawing.Color.Transparent
        Me.tbrMultimedia.Controls.Add(Me.lnkShowMultimedia)
        Me.tbrMultimedia.Controls.Add(Me.lnkLoadMultimediaFile)
        Me.tbrMultimedia.Controls.Add(Me.lnkDeleteMultimedia)
        Me.tbrMultimedia.Controls.Add(Me.lnkEditMultimedia)
        Me.tbrMultimedia.Controls.Add(Me.lnkAddMultimedia)
        Me.tbrMultimedia.Controls.Add(Me.lstMultimedia)
        Me.tbrMultimedia.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrMultimedia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMultimedia.HeaderText = "Multimedia"
        Me.tbrMultimedia.Location = New System.Drawing.Point(0, 386)
        Me.tbrMultimedia.Name = "tbrMultimedia"
        Me.tbrMultimedia.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrMultimedia.Size = New System.Drawing.Size(607, 166)
        Me.tbrMultimedia.TabIndex = 7
        Me.tbrMultimedia.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrMultimedia.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrMultimedia.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrMultimedia.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrMultimedia.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrMultimedia.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrMultimedia.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrMultimedia.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrMultimedia.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        'lnkShowMultimedia
        Me.lnkShowMultimedia.AutoSize = True
        Me.lnkShowMultimedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkShowMultimedia.Location = New System.Drawing.Point(170, 44)
        Me.lnkShowMultimedia.Name = "lnkShowMultimedia"
        Me.lnkShowMultimedia.Size = New System.Drawing.Size(0, 13)
        Me.lnkShowMultimedia.TabIndex = 176
        Me.lnkShowMultimedia.TabStop = True
        'lnkLoadMultimediaFile
        Me.lnkLoadMultimediaFile.AutoSize = True
        Me.lnkLoadMultimediaFile.Location = New System.Drawing.Point(22, 44)
        Me.lnkLoadMultimediaFile.Name = "lnkLoadMultimediaFile"
        Me.lnkLoadMultimediaFile.Size = New System.Drawing.Size(14, 13)
        Me.lnkLoadMultimediaFile.TabIndex = 14
        Me.lnkLoadMultimediaFile.TabStop = True
        Me.lnkLoadMultimediaFile.Text = "A"
        'lnkDeleteMultimedia
        Me.lnkDeleteMultimedia.AutoSize = True
        Me.lnkDeleteMultimedia.Location = New System.Drawing.Point(410, 44)
        Me.lnkDeleteMultimedia.Name = "lnkDeleteMultimedia"
        Me.lnkDeleteMultimedia.Size = New System.Drawing.Size(0, 13)
        Me.lnkDeleteMultimedia.TabIndex = 2
        Me.lnkDeleteMultimedia.TabStop = True
        'lnkEditMultimedia
        Me.lnkEditMultimedia.AutoSize = True
        Me.lnkEditMultimedia.Location = New System.Drawing.Point(332, 44)
        Me.lnkEditMultimedia.Name = "lnkEditMultimedia"
        Me.lnkEditMultimedia.Size = New System.Drawing.Size(0, 13)
        Me.lnkEditMultimedia.TabIndex = 1
        Me.lnkEditMultimedia.TabStop = True
        'lnkAddMultimedia
        Me.lnkAddMultimedia.AutoSize = True
        Me.lnkAddMultimedia.Location = New System.Drawing.Point(232, 44)
        Me.lnkAddMultimedia.Name = "lnkAddMultimedia"
        Me.lnkAddMultimedia.Size = New System.Drawing.Size(0, 13)
        Me.lnkAddMultimedia.TabIndex = 0
        Me.lnkAddMultimedia.TabStop = True
        'lstMultimedia
        Me.lstMultimedia.BackColor = System.Drawing.SystemColors.Window
        GlColumn2.Name = "colTitle"
        GlColumn2.Text = "Title"
        GlColumn3.Name = "colType"
        GlColumn3.Text = "Type"
        GlColumn4.Name = "colFilename"
        GlColumn4.Text = "Filename"
        GlColumn4.Width = 400
        Me.lstMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn2, GlColumn3, GlColumn4})
        Me.lstMultimedia.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstMultimedia.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstMultimedia.GridLines = CType(2, GlacialComponents.Controls.GLGridLines)
        Me.lstMultimedia.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstMultimedia.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstMultimedia.ImageList = Nothing
        Me.lstMultimedia.Location = New System.Drawing.Point(4, 62)
        Me.lstMultimedia.Name = "lstMultimedia"
        Me.lstMultimedia.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstMultimedia.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstMultimedia.Size = New System.Drawing.Size(599, 100)
        Me.lstMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstMultimedia.TabIndex = 3
        Me.lstMultimedia.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        'tbrSource
        Me.tbrSource.BackColor = System.Drawing.Color.Transparent
        Me.tbrSource.Controls.Add(Me.lnkShowSource)
        Me.tbrSource.Controls.Add(Me.lnkDeleteSource)
        Me.tbrSource.Controls.Add(Me.lnkEditSource)
        Me.tbrSource.Controls.Add(Me.lnkAddSource)
        Me.tbrSource.Controls.Add(Me.lstSource)
        Me.tbrSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrSource.HeaderText = "Source Citation"
        Me.tbrSource.Location = New System.Drawing.Point(0, 220)
        Me.tbrSource.Name = "tbrSource"
        Me.tbrSource.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrSource.Size = New System.Drawing.Size(607, 166)
        Me.tbrSource.TabIndex = 5
        Me.tbrSource.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrSource.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrSource.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrSource.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrSource.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown2"), System.Drawing.Bitmap)
        Me.tbrSource.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight2"), System.Drawing.Bitmap)
        Me.tbrSource.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp2"), System.Drawing.Bitmap)
        Me.tbrSource.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight2"), System.Drawing.Bitmap)
        Me.tbrSource.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrSource.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrSource.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrSource.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrSource.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        'lnkShowSource
        Me.lnkShowSource.AutoSize = True
        Me.lnkShowSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkShowSource.Location = New System.Drawing.Point(12, 44)
        Me.lnkShowSource.Name = "lnkShowSource"
        Me.lnkShowSource.Size = New System.Drawing.Size(33, 13)
        Me.lnkShowSource.TabIndex = 175
        Me.lnkShowSource.TabStop = True
        Me.lnkShowSource.Text = "Show"
        'lnkDeleteSource
        Me.lnkDeleteSource.AutoSize = True
        Me.lnkDeleteSource.Location = New System.Drawing.Point(220, 44)
        Me.lnkDeleteSource.Name = "lnkDeleteSource"
        Me.lnkDeleteSource.Size = New System.Drawing.Size(0, 13)
        Me.lnkDeleteSource.TabIndex = 2
        Me.lnkDeleteSource.TabStop = True
        'lnkEditSource
        Me.lnkEditSource.AutoSize = True
        Me.lnkEditSource.Location = New System.Drawing.Point(166, 44)
        Me.lnkEditSource.Name = "lnkEditSource"
        Me.lnkEditSource.Size = New System.Drawing.Size(0, 13)
        Me.lnkEditSource.TabIndex = 1
        Me.lnkEditSource.TabStop = True
        'lnkAddSource
        Me.lnkAddSource.AutoSize = True
        Me.lnkAddSource.Location = New System.Drawing.Point(64, 44)
        Me.lnkAddSource.Name = "lnkAddSource"
        Me.lnkAddSource.Size = New System.Drawing.Size(0, 13)
        Me.lnkAddSource.TabIndex = 0
        Me.lnkAddSource.TabStop = True
        'lstSource
        Me.lstSource.BackColor = System.Drawing.SystemColors.Window
        GlColumn5.Name = "Column7"
        GlColumn5.Text = "Title"
        GlColumn5.Width = 150
        GlColumn6.Name = "Column5"
        GlColumn6.Text = "Agency"
        GlColumn7.Name = "Column6"
        GlColumn7.Text = "Source Originator"
        GlColumn7.Width = 200
        Me.lstSource.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn5, GlColumn6, GlColumn7})
        Me.lstSource.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstSource.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSource.GridLines = CType(2, GlacialComponents.Controls.GLGridLines)
        Me.lstSource.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstSource.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSource.ImageList = Nothing
        Me.lstSource.Location = New System.Drawing.Point(4, 62)
        Me.lstSource.Name = "lstSource"
        Me.lstSource.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSource.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSource.Size = New System.Drawing.Size(599, 100)
        Me.lstSource.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstSource.TabIndex = 3
        Me.lstSource.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        'Panel3
        Me.Panel3.Controls.Add(Me.pnlAddress)
        Me.Panel3.Controls.Add(Me.cboAddress)
        Me.Panel3.Controls.Add(Me.lblCause)
        Me.Panel3.Controls.Add(Me.txtCauseofEvent)
        Me.Panel3.Controls.Add(Me.cboEvent)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Controls.Add(Me.lblDate)
        Me.Panel3.Controls.Add(Me.btnAddress)
        Me.Panel3.Controls.Add(Me.lblDescription)
        Me.Panel3.Controls.Add(Me.txtDesc)
        Me.Panel3.Controls.Add(Me.lblAddress)
        Me.Panel3.Controls.Add(Me.lblEvent)
        Me.Panel3.Controls.Add(Me.txtDate)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(607, 220)
        Me.Panel3.TabIndex = 1
        'pnlAddress
        Me.pnlAddress.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlAddress.BackColor = System.Drawing.Color.Transparent
        Me.pnlAddress.Controls.Add(Me.XpCaptionPane2)
        Me.pnlAddress.Location = New System.Drawing.Point(51, 213)
        Me.pnlAddress.Name = "pnlAddress"
        Me.pnlAddress.Size = New System.Drawing.Size(522, 208)
        Me.pnlAddress.TabIndex = 15
        Me.pnlAddress.Visible = False
        'XpCaptionPane2
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(520, 20)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionControl.Text = "Add Address"
        Me.XpCaptionPane2.CaptionText = "Add Address"
        Me.XpCaptionPane2.Controls.Add(Me.pnlAddressEntry)
        Me.XpCaptionPane2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane2.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane2.Size = New System.Drawing.Size(522, 208)
        Me.XpCaptionPane2.TabIndex = 0
        'pnlAddressEntry
        Me.pnlAddressEntry.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAddressEntry.Location = New System.Drawing.Point(2, 22)
        Me.pnlAddressEntry.Name = "pnlAddressEntry"
        Me.pnlAddressEntry.Size = New System.Drawing.Size(518, 184)
        Me.pnlAddressEntry.TabIndex = 1
        'cboAddress
        Me.cboAddress.BackColor = System.Drawing.Color.White
        Me.cboAddress.BorderStyle = CType(0, MTGCComboBox.TipiBordi)
        Me.cboAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAddress.ColumnNum = 2
        Me.cboAddress.ColumnWidth = "400;0"
        Me.cboAddress.DisplayMember = "Text"
        Me.cboAddress.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboAddress.DropDownBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboAddress.DropDownForeColor = System.Drawing.Color.Black
        Me.cboAddress.DropDownStyle = CType(1, MTGCComboBox.CustomDropDownStyle)
        Me.cboAddress.DropDownWidth = 420
        Me.cboAddress.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddress.GridLineColor = System.Drawing.Color.LightGray
        Me.cboAddress.GridLineHorizontal = False
        Me.cboAddress.GridLineVertical = False
        Me.cboAddress.LoadingType = CType(0, MTGCComboBox.CaricamentoCombo)
        Me.cboAddress.Location = New System.Drawing.Point(102, 152)
        Me.cboAddress.ManagingFastMouseMoving = True
        Me.cboAddress.ManagingFastMouseMovingInterval = 30
        Me.cboAddress.Name = "cboAddress"
        Me.cboAddress.Size = New System.Drawing.Size(324, 21)
        Me.cboAddress.TabIndex = 4
        'lblCause
        Me.lblCause.AutoSize = True
        Me.lblCause.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCause.Location = New System.Drawing.Point(14, 80)
        Me.lblCause.Name = "lblCause"
        Me.lblCause.Size = New System.Drawing.Size(0, 13)
        Me.lblCause.TabIndex = 6
        'txtCauseofEvent
        Me.txtCauseofEvent.BackColor = System.Drawing.Color.White
        Me.txtCauseofEvent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCauseofEvent.Location = New System.Drawing.Point(102, 78)
        Me.txtCauseofEvent.MaxLength = 90
        Me.txtCauseofEvent.Name = "txtCauseofEvent"
        Me.txtCauseofEvent.Size = New System.Drawing.Size(484, 21)
        Me.txtCauseofEvent.TabIndex = 2
        'cboEvent
        Me.cboEvent.BackColor = System.Drawing.Color.White
        Me.cboEvent.BorderStyle = CType(0, MTGCComboBox.TipiBordi)
        Me.cboEvent.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboEvent.ColumnNum = 3
        Me.cboEvent.ColumnWidth = "200;0;0"
        Me.cboEvent.DisplayMember = "Text"
        Me.cboEvent.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboEvent.DropDownBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboEvent.DropDownForeColor = System.Drawing.Color.Black
        Me.cboEvent.DropDownStyle = CType(0, MTGCComboBox.CustomDropDownStyle)
        Me.cboEvent.DropDownWidth = 220
        Me.cboEvent.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEvent.GridLineColor = System.Drawing.Color.LightGray
        Me.cboEvent.GridLineHorizontal = False
        Me.cboEvent.GridLineVertical = False
        Me.cboEvent.LoadingType = CType(0, MTGCComboBox.CaricamentoCombo)
        Me.cboEvent.Location = New System.Drawing.Point(102, 26)
        Me.cboEvent.ManagingFastMouseMoving = True
        Me.cboEvent.ManagingFastMouseMovingInterval = 30
        Me.cboEvent.Name = "cboEvent"
        Me.cboEvent.Size = New System.Drawing.Size(485, 21)
        Me.cboEvent.TabIndex = 0
        'btnCancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(222, 186)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 21)
        Me.btnCancel.TabIndex = 7
        'btnSave
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(102, 186)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 21)
        Me.btnSave.TabIndex = 6
        'lblDate
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(14, 54)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(0, 13)
        Me.lblDate.TabIndex = 3
        'btnAddress
        Me.btnAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddress.Location = New System.Drawing.Point(430, 152)
        Me.btnAddress.Name = "btnAddress"
        Me.btnAddress.Size = New System.Drawing.Size(156, 21)
        Me.btnAddress.TabIndex = 5
        'lblDescription
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(14, 104)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(0, 13)
        Me.lblDescription.TabIndex = 8
        'txtDesc
        Me.txtDesc.BackColor = System.Drawing.Color.White
        Me.txtDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(102, 104)
        Me.txtDesc.MaxLength = 90
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(484, 44)
        Me.txtDesc.TabIndex = 3
        'lblAddress
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(14, 154)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(0, 13)
        Me.lblAddress.TabIndex = 10
        'lblEvent
        Me.lblEvent.AutoSize = True
        Me.lblEvent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEvent.Location = New System.Drawing.Point(14, 28)
        Me.lblEvent.Name = "lblEvent"
        Me.lblEvent.Size = New System.Drawing.Size(0, 13)
        Me.lblEvent.TabIndex = 0
        'txtDate
        Me.txtDate.BackColor = System.Drawing.Color.White
        Me.txtDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(102, 52)
        Me.txtDate.MaxLength = 35
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(485, 21)
        Me.txtDate.TabIndex = 1
        'errProvider
        Me.errProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errProvider.ContainerControl = Me
        'frmFamilyEvent
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(624, 491)
        Me.Controls.Add(Me.pnlEvents)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmFamilyEvent"
        Me.Text = "Marriage Event"
        Me.pnlEvents.ResumeLayout(False)
        Me.tbrNotes.ResumeLayout(False)
        Me.tbrNotes.PerformLayout()
        Me.tbrMultimedia.ResumeLayout(False)
        Me.tbrMultimedia.PerformLayout()
        Me.tbrSource.ResumeLayout(False)
        Me.tbrSource.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlAddress.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlEvents As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnAddress As System.Windows.Forms.Button
    Friend WithEvents tbrNotes As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents tbrMultimedia As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents tbrSource As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstMultimedia As GlacialComponents.Controls.GlacialList
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkAddSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDeleteSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkEditSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAddMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDeleteMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkEditMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lstSource As GlacialComponents.Controls.GlacialList
    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents cboEvent As MTGCComboBox
    Friend WithEvents txtCauseofEvent As System.Windows.Forms.TextBox
    Friend WithEvents cboAddress As MTGCComboBox
    Friend WithEvents pnlAddress As System.Windows.Forms.Panel
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents pnlAddressEntry As System.Windows.Forms.Panel
    Friend WithEvents lnkLoadMultimediaFile As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCause As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblEvent As System.Windows.Forms.Label
    Friend WithEvents lnkInd_DeleteNote As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_EditNote As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_AddNote As System.Windows.Forms.LinkLabel
    Friend WithEvents lstNote As GlacialComponents.Controls.GlacialList
    Friend WithEvents lnkShowSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkShowMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_ShowNote As System.Windows.Forms.LinkLabel
End Class

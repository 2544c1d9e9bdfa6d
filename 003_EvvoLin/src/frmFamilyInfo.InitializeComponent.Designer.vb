Partial Class frmFamilyInfo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFamilyInfo))
        Dim GLColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn8 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn9 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn10 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn11 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn12 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.pnlFamilyInfo = New System.Windows.Forms.Panel
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.pnlViewPort = New System.Windows.Forms.Panel
        Me.tbrIndNotes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkInd_ShowNote = New System.Windows.Forms.LinkLabel
        Me.lstNote = New GlacialComponents.Controls.GlacialList
        Me.lnkInd_DeleteNote = New System.Windows.Forms.LinkLabel
        Me.lnkInd_EditNote = New System.Windows.Forms.LinkLabel
        Me.lnkInd_AddNote = New System.Windows.Forms.LinkLabel
        Me.tbrIndMultimedia = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkInd_ShowMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkLoadMultimediaFile = New System.Windows.Forms.LinkLabel
        Me.lnkInd_DeleteMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkInd_EditMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkInd_AddMultimedia = New System.Windows.Forms.LinkLabel
        Me.lstMultimedia = New GlacialComponents.Controls.GlacialList
        Me.tbrIndSource = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkInd_ShowSource = New System.Windows.Forms.LinkLabel
        Me.lnkManageMasterSource = New System.Windows.Forms.LinkLabel
        Me.lnkInd_DeleteSource = New System.Windows.Forms.LinkLabel
        Me.lnkInd_EditSource = New System.Windows.Forms.LinkLabel
        Me.lnkInd_AddSource = New System.Windows.Forms.LinkLabel
        Me.lstIndSource = New GlacialComponents.Controls.GlacialList
        Me.tbrIndEvents = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkInd_ShowEvents = New System.Windows.Forms.LinkLabel
        Me.lnkInd_DeleteEvents = New System.Windows.Forms.LinkLabel
        Me.lnkInd_EditEvents = New System.Windows.Forms.LinkLabel
        Me.lnkInd_AddEvents = New System.Windows.Forms.LinkLabel
        Me.lstIndEvents = New GlacialComponents.Controls.GlacialList
        Me.pnlMarriageInfo = New System.Windows.Forms.Panel
        Me.pnlAddress = New System.Windows.Forms.Panel
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.pnlAddressEntry = New System.Windows.Forms.Panel
        Me.lnkShowEvent = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboMarriage1 = New MTGCComboBox
        Me.cboAddress1 = New MTGCComboBox
        Me.txtCauseOfEvent1 = New System.Windows.Forms.TextBox
        Me.txtDate1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFamilyEventID2 = New System.Windows.Forms.TextBox
        Me.txtFamilyEventID1 = New System.Windows.Forms.TextBox
        Me.lnkAddressMgmt = New System.Windows.Forms.LinkLabel
        Me.cboMarriage2 = New MTGCComboBox
        Me.cboAddress2 = New MTGCComboBox
        Me.cboPartners = New MTGCComboBox
        Me.lnkEditEvent = New System.Windows.Forms.LinkLabel
        Me.btnSave = New System.Windows.Forms.Button
        Me.txtCauseOfEvent2 = New System.Windows.Forms.TextBox
        Me.txtDate2 = New System.Windows.Forms.TextBox
        Me.lblPartners = New System.Windows.Forms.Label
        Me.lblCause = New System.Windows.Forms.Label
        Me.lblPlace = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblEvent = New System.Windows.Forms.Label
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlFamilyInfo.SuspendLayout()
        Me.XpCaptionPane1.SuspendLayout()
        Me.pnlViewPort.SuspendLayout()
        Me.tbrIndNotes.SuspendLayout()
        Me.tbrIndMultimedia.SuspendLayout()
        Me.tbrIndSource.SuspendLayout()
        Me.tbrIndEvents.SuspendLayout()
        Me.pnlMarriageInfo.SuspendLayout()
        Me.pnlAddress.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFamilyInfo
        '
        Me.pnlFamilyInfo.Controls.Add(Me.XpCaptionPane1)
        Me.pnlFamilyInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFamilyInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlFamilyInfo.Name = "pnlFamilyInfo"
        Me.pnlFamilyInfo.Size = New System.Drawing.Size(944, 778)
        Me.pnlFamilyInfo.TabIndex = 0
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'XpCaptionPane1.CaptionControl
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(942, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Family Information"
        Me.XpCaptionPane1.CaptionText = "Family Information"
        Me.XpCaptionPane1.Controls.Add(Me.pnlViewPort)
        Me.XpCaptionPane1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(944, 778)
        Me.XpCaptionPane1.TabIndex = 0
        '
        'pnlViewPort
        '
        Me.pnlViewPort.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlViewPort.AutoScroll = True
        Me.pnlViewPort.Controls.Add(Me.tbrIndNotes)
        Me.pnlViewPort.Controls.Add(Me.tbrIndMultimedia)
        Me.pnlViewPort.Controls.Add(Me.tbrIndSource)
        Me.pnlViewPort.Controls.Add(Me.tbrIndEvents)
        Me.pnlViewPort.Controls.Add(Me.pnlMarriageInfo)
        Me.pnlViewPort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlViewPort.Location = New System.Drawing.Point(0, 20)
        Me.pnlViewPort.Name = "pnlViewPort"
        Me.pnlViewPort.Size = New System.Drawing.Size(944, 758)
        Me.pnlViewPort.TabIndex = 1
        '
        'tbrIndNotes
        '
        Me.tbrIndNotes.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndNotes.Controls.Add(Me.lnkInd_ShowNote)
        Me.tbrIndNotes.Controls.Add(Me.lstNote)
        Me.tbrIndNotes.Controls.Add(Me.lnkInd_DeleteNote)
        Me.tbrIndNotes.Controls.Add(Me.lnkInd_EditNote)
        Me.tbrIndNotes.Controls.Add(Me.lnkInd_AddNote)
        Me.tbrIndNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndNotes.HeaderText = "Notes"
        Me.tbrIndNotes.Location = New System.Drawing.Point(0, 693)
        Me.tbrIndNotes.Name = "tbrIndNotes"
        Me.tbrIndNotes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndNotes.Size = New System.Drawing.Size(927, 166)
        Me.tbrIndNotes.TabIndex = 9
        Me.tbrIndNotes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndNotes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrIndNotes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndNotes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrIndNotes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrIndNotes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lnkInd_ShowNote
        '
        Me.lnkInd_ShowNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_ShowNote.AutoSize = True
        Me.lnkInd_ShowNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowNote.Location = New System.Drawing.Point(25, 44)
        Me.lnkInd_ShowNote.Name = "lnkInd_ShowNote"
        Me.lnkInd_ShowNote.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_ShowNote.TabIndex = 176
        Me.lnkInd_ShowNote.TabStop = True
        Me.lnkInd_ShowNote.Text = "A"
        '
        'lstNote
        '
        Me.lstNote.BackColor = System.Drawing.SystemColors.Window
        GLColumn1.Name = "colNote"
        GLColumn1.Text = "Note"
        GLColumn1.Width = 450
        Me.lstNote.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn1})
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
        Me.lstNote.Size = New System.Drawing.Size(919, 100)
        Me.lstNote.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstNote.TabIndex = 23
        Me.lstNote.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lnkInd_DeleteNote
        '
        Me.lnkInd_DeleteNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_DeleteNote.AutoSize = True
        Me.lnkInd_DeleteNote.Location = New System.Drawing.Point(280, 43)
        Me.lnkInd_DeleteNote.Name = "lnkInd_DeleteNote"
        Me.lnkInd_DeleteNote.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_DeleteNote.TabIndex = 22
        Me.lnkInd_DeleteNote.TabStop = True
        Me.lnkInd_DeleteNote.Text = "A"
        '
        'lnkInd_EditNote
        '
        Me.lnkInd_EditNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_EditNote.AutoSize = True
        Me.lnkInd_EditNote.Location = New System.Drawing.Point(200, 43)
        Me.lnkInd_EditNote.Name = "lnkInd_EditNote"
        Me.lnkInd_EditNote.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_EditNote.TabIndex = 21
        Me.lnkInd_EditNote.TabStop = True
        Me.lnkInd_EditNote.Text = "A"
        '
        'lnkInd_AddNote
        '
        Me.lnkInd_AddNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_AddNote.AutoSize = True
        Me.lnkInd_AddNote.Location = New System.Drawing.Point(90, 44)
        Me.lnkInd_AddNote.Name = "lnkInd_AddNote"
        Me.lnkInd_AddNote.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_AddNote.TabIndex = 20
        Me.lnkInd_AddNote.TabStop = True
        Me.lnkInd_AddNote.Text = "A"
        '
        'tbrIndMultimedia
        '
        Me.tbrIndMultimedia.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndMultimedia.Controls.Add(Me.lnkInd_ShowMultimedia)
        Me.tbrIndMultimedia.Controls.Add(Me.lnkLoadMultimediaFile)
        Me.tbrIndMultimedia.Controls.Add(Me.lnkInd_DeleteMultimedia)
        Me.tbrIndMultimedia.Controls.Add(Me.lnkInd_EditMultimedia)
        Me.tbrIndMultimedia.Controls.Add(Me.lnkInd_AddMultimedia)
        Me.tbrIndMultimedia.Controls.Add(Me.lstMultimedia)
        Me.tbrIndMultimedia.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndMultimedia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrIndMultimedia.HeaderText = "Multimedia"
        Me.tbrIndMultimedia.Location = New System.Drawing.Point(0, 521)
        Me.tbrIndMultimedia.Name = "tbrIndMultimedia"
        Me.tbrIndMultimedia.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndMultimedia.Size = New System.Drawing.Size(927, 172)
        Me.tbrIndMultimedia.TabIndex = 8
        Me.tbrIndMultimedia.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndMultimedia.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndMultimedia.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrIndMultimedia.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndMultimedia.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndMultimedia.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndMultimedia.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrIndMultimedia.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrIndMultimedia.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lnkInd_ShowMultimedia
        '
        Me.lnkInd_ShowMultimedia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_ShowMultimedia.AutoSize = True
        Me.lnkInd_ShowMultimedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowMultimedia.Location = New System.Drawing.Point(180, 44)
        Me.lnkInd_ShowMultimedia.Name = "lnkInd_ShowMultimedia"
        Me.lnkInd_ShowMultimedia.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_ShowMultimedia.TabIndex = 176
        Me.lnkInd_ShowMultimedia.TabStop = True
        Me.lnkInd_ShowMultimedia.Text = "A"
        '
        'lnkLoadMultimediaFile
        '
        Me.lnkLoadMultimediaFile.AutoSize = True
        Me.lnkLoadMultimediaFile.Location = New System.Drawing.Point(25, 44)
        Me.lnkLoadMultimediaFile.Name = "lnkLoadMultimediaFile"
        Me.lnkLoadMultimediaFile.Size = New System.Drawing.Size(14, 13)
        Me.lnkLoadMultimediaFile.TabIndex = 14
        Me.lnkLoadMultimediaFile.TabStop = True
        Me.lnkLoadMultimediaFile.Text = "A"
        '
        'lnkInd_DeleteMultimedia
        '
        Me.lnkInd_DeleteMultimedia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_DeleteMultimedia.AutoSize = True
        Me.lnkInd_DeleteMultimedia.Location = New System.Drawing.Point(450, 44)
        Me.lnkInd_DeleteMultimedia.Name = "lnkInd_DeleteMultimedia"
        Me.lnkInd_DeleteMultimedia.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_DeleteMultimedia.TabIndex = 12
        Me.lnkInd_DeleteMultimedia.TabStop = True
        Me.lnkInd_DeleteMultimedia.Text = "A"
        '
        'lnkInd_EditMultimedia
        '
        Me.lnkInd_EditMultimedia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_EditMultimedia.AutoSize = True
        Me.lnkInd_EditMultimedia.Location = New System.Drawing.Point(380, 44)
        Me.lnkInd_EditMultimedia.Name = "lnkInd_EditMultimedia"
        Me.lnkInd_EditMultimedia.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_EditMultimedia.TabIndex = 11
        Me.lnkInd_EditMultimedia.TabStop = True
        Me.lnkInd_EditMultimedia.Text = "A"
        '
        'lnkInd_AddMultimedia
        '
        Me.lnkInd_AddMultimedia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_AddMultimedia.AutoSize = True
        Me.lnkInd_AddMultimedia.Location = New System.Drawing.Point(260, 44)
        Me.lnkInd_AddMultimedia.Name = "lnkInd_AddMultimedia"
        Me.lnkInd_AddMultimedia.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_AddMultimedia.TabIndex = 10
        Me.lnkInd_AddMultimedia.TabStop = True
        Me.lnkInd_AddMultimedia.Text = "A"
        '
        'lstMultimedia
        '
        Me.lstMultimedia.BackColor = System.Drawing.SystemColors.Window
        GLColumn2.Name = "colTitle"
        GLColumn2.Text = "Title"
        GLColumn3.Name = "colType"
        GLColumn3.Text = "Type"
        GLColumn4.Name = "colFilename"
        GLColumn4.Text = "Filename"
        GLColumn4.Width = 400
        Me.lstMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn2, GLColumn3, GLColumn4})
        Me.lstMultimedia.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstMultimedia.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstMultimedia.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstMultimedia.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstMultimedia.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstMultimedia.ImageList = Nothing
        Me.lstMultimedia.Location = New System.Drawing.Point(4, 63)
        Me.lstMultimedia.Name = "lstMultimedia"
        Me.lstMultimedia.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstMultimedia.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstMultimedia.Size = New System.Drawing.Size(919, 105)
        Me.lstMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstMultimedia.TabIndex = 3
        Me.lstMultimedia.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrIndSource
        '
        Me.tbrIndSource.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndSource.Controls.Add(Me.lnkInd_ShowSource)
        Me.tbrIndSource.Controls.Add(Me.lnkManageMasterSource)
        Me.tbrIndSource.Controls.Add(Me.lnkInd_DeleteSource)
        Me.tbrIndSource.Controls.Add(Me.lnkInd_EditSource)
        Me.tbrIndSource.Controls.Add(Me.lnkInd_AddSource)
        Me.tbrIndSource.Controls.Add(Me.lstIndSource)
        Me.tbrIndSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrIndSource.HeaderText = "Source Citation"
        Me.tbrIndSource.Location = New System.Drawing.Point(0, 349)
        Me.tbrIndSource.Name = "tbrIndSource"
        Me.tbrIndSource.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndSource.Size = New System.Drawing.Size(927, 172)
        Me.tbrIndSource.TabIndex = 7
        Me.tbrIndSource.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndSource.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndSource.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrIndSource.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndSource.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndSource.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndSource.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrIndSource.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrIndSource.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lnkInd_ShowSource
        '
        Me.lnkInd_ShowSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_ShowSource.AutoSize = True
        Me.lnkInd_ShowSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowSource.Location = New System.Drawing.Point(25, 44)
        Me.lnkInd_ShowSource.Name = "lnkInd_ShowSource"
        Me.lnkInd_ShowSource.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_ShowSource.TabIndex = 175
        Me.lnkInd_ShowSource.TabStop = True
        Me.lnkInd_ShowSource.Text = "A"
        '
        'lnkManageMasterSource
        '
        Me.lnkManageMasterSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkManageMasterSource.AutoSize = True
        Me.lnkManageMasterSource.Location = New System.Drawing.Point(522, 44)
        Me.lnkManageMasterSource.Name = "lnkManageMasterSource"
        Me.lnkManageMasterSource.Size = New System.Drawing.Size(14, 13)
        Me.lnkManageMasterSource.TabIndex = 13
        Me.lnkManageMasterSource.TabStop = True
        Me.lnkManageMasterSource.Text = "A"
        Me.lnkManageMasterSource.Visible = False
        '
        'lnkInd_DeleteSource
        '
        Me.lnkInd_DeleteSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_DeleteSource.AutoSize = True
        Me.lnkInd_DeleteSource.Location = New System.Drawing.Point(280, 44)
        Me.lnkInd_DeleteSource.Name = "lnkInd_DeleteSource"
        Me.lnkInd_DeleteSource.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_DeleteSource.TabIndex = 12
        Me.lnkInd_DeleteSource.TabStop = True
        Me.lnkInd_DeleteSource.Text = "A"
        '
        'lnkInd_EditSource
        '
        Me.lnkInd_EditSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_EditSource.AutoSize = True
        Me.lnkInd_EditSource.Location = New System.Drawing.Point(200, 44)
        Me.lnkInd_EditSource.Name = "lnkInd_EditSource"
        Me.lnkInd_EditSource.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_EditSource.TabIndex = 11
        Me.lnkInd_EditSource.TabStop = True
        Me.lnkInd_EditSource.Text = "A"
        '
        'lnkInd_AddSource
        '
        Me.lnkInd_AddSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_AddSource.AutoSize = True
        Me.lnkInd_AddSource.Location = New System.Drawing.Point(80, 44)
        Me.lnkInd_AddSource.Name = "lnkInd_AddSource"
        Me.lnkInd_AddSource.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_AddSource.TabIndex = 10
        Me.lnkInd_AddSource.TabStop = True
        Me.lnkInd_AddSource.Text = "A"
        '
        'lstIndSource
        '
        Me.lstIndSource.BackColor = System.Drawing.SystemColors.Window
        GLColumn5.Name = "Column3"
        GLColumn5.Text = "Title"
        GLColumn5.Width = 150
        GLColumn6.Name = "Column1"
        GLColumn6.Text = "Agency"
        GLColumn7.Name = "Column2"
        GLColumn7.Text = "Source Originator"
        GLColumn7.Width = 200
        Me.lstIndSource.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn5, GLColumn6, GLColumn7})
        Me.lstIndSource.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndSource.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstIndSource.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstIndSource.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndSource.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndSource.ImageList = Nothing
        Me.lstIndSource.Location = New System.Drawing.Point(4, 63)
        Me.lstIndSource.Name = "lstIndSource"
        Me.lstIndSource.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndSource.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndSource.Size = New System.Drawing.Size(919, 105)
        Me.lstIndSource.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndSource.TabIndex = 5
        Me.lstIndSource.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrIndEvents
        '
        Me.tbrIndEvents.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_ShowEvents)
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_DeleteEvents)
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_EditEvents)
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_AddEvents)
        Me.tbrIndEvents.Controls.Add(Me.lstIndEvents)
        Me.tbrIndEvents.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndEvents.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrIndEvents.HeaderText = "Facts/Events"
        Me.tbrIndEvents.Location = New System.Drawing.Point(0, 69)
        Me.tbrIndEvents.Name = "tbrIndEvents"
        Me.tbrIndEvents.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndEvents.Size = New System.Drawing.Size(927, 280)
        Me.tbrIndEvents.TabIndex = 5
        Me.tbrIndEvents.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndEvents.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndEvents.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrIndEvents.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndEvents.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown3"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight3"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp3"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight3"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndEvents.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndEvents.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrIndEvents.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrIndEvents.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lnkInd_ShowEvents
        '
        Me.lnkInd_ShowEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_ShowEvents.AutoSize = True
        Me.lnkInd_ShowEvents.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowEvents.Location = New System.Drawing.Point(25, 44)
        Me.lnkInd_ShowEvents.Name = "lnkInd_ShowEvents"
        Me.lnkInd_ShowEvents.Size = New System.Drawing.Size(13, 13)
        Me.lnkInd_ShowEvents.TabIndex = 174
        Me.lnkInd_ShowEvents.TabStop = True
        Me.lnkInd_ShowEvents.Text = "S"
        '
        'lnkInd_DeleteEvents
        '
        Me.lnkInd_DeleteEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_DeleteEvents.AutoSize = True
        Me.lnkInd_DeleteEvents.Location = New System.Drawing.Point(250, 44)
        Me.lnkInd_DeleteEvents.Name = "lnkInd_DeleteEvents"
        Me.lnkInd_DeleteEvents.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_DeleteEvents.TabIndex = 9
        Me.lnkInd_DeleteEvents.TabStop = True
        Me.lnkInd_DeleteEvents.Text = "D"
        '
        'lnkInd_EditEvents
        '
        Me.lnkInd_EditEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_EditEvents.AutoSize = True
        Me.lnkInd_EditEvents.Location = New System.Drawing.Point(180, 44)
        Me.lnkInd_EditEvents.Name = "lnkInd_EditEvents"
        Me.lnkInd_EditEvents.Size = New System.Drawing.Size(13, 13)
        Me.lnkInd_EditEvents.TabIndex = 8
        Me.lnkInd_EditEvents.TabStop = True
        Me.lnkInd_EditEvents.Text = "E"
        '
        'lnkInd_AddEvents
        '
        Me.lnkInd_AddEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkInd_AddEvents.AutoSize = True
        Me.lnkInd_AddEvents.Location = New System.Drawing.Point(80, 44)
        Me.lnkInd_AddEvents.Name = "lnkInd_AddEvents"
        Me.lnkInd_AddEvents.Size = New System.Drawing.Size(14, 13)
        Me.lnkInd_AddEvents.TabIndex = 7
        Me.lnkInd_AddEvents.TabStop = True
        Me.lnkInd_AddEvents.Text = "A"
        '
        'lstIndEvents
        '
        Me.lstIndEvents.BackColor = System.Drawing.SystemColors.Window
        GLColumn8.Name = "colDescription"
        GLColumn8.Text = "Description"
        GLColumn8.Width = 120
        GLColumn9.Name = "colDate"
        GLColumn9.Text = "Date"
        GLColumn10.Name = "colPlace"
        GLColumn10.Text = "Place"
        GLColumn10.Width = 160
        GLColumn11.Name = "colCauseOfEvent"
        GLColumn11.Text = "Cause Of Event"
        GLColumn11.Width = 170
        GLColumn12.Name = "colTag"
        GLColumn12.Text = "Column"
        GLColumn12.Width = 0
        Me.lstIndEvents.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn8, GLColumn9, GLColumn10, GLColumn11, GLColumn12})
        Me.lstIndEvents.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndEvents.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstIndEvents.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstIndEvents.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndEvents.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndEvents.ImageList = Nothing
        Me.lstIndEvents.Location = New System.Drawing.Point(4, 63)
        Me.lstIndEvents.Name = "lstIndEvents"
        Me.lstIndEvents.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndEvents.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndEvents.Size = New System.Drawing.Size(919, 213)
        Me.lstIndEvents.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndEvents.TabIndex = 2
        Me.lstIndEvents.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'pnlMarriageInfo
        '
        Me.pnlMarriageInfo.AutoScroll = True
        Me.pnlMarriageInfo.Controls.Add(Me.pnlAddress)
        Me.pnlMarriageInfo.Controls.Add(Me.lnkShowEvent)
        Me.pnlMarriageInfo.Controls.Add(Me.Label2)
        Me.pnlMarriageInfo.Controls.Add(Me.cboMarriage1)
        Me.pnlMarriageInfo.Controls.Add(Me.cboAddress1)
        Me.pnlMarriageInfo.Controls.Add(Me.txtCauseOfEvent1)
        Me.pnlMarriageInfo.Controls.Add(Me.txtDate1)
        Me.pnlMarriageInfo.Controls.Add(Me.Label10)
        Me.pnlMarriageInfo.Controls.Add(Me.Label1)
        Me.pnlMarriageInfo.Controls.Add(Me.txtFamilyEventID2)
        Me.pnlMarriageInfo.Controls.Add(Me.txtFamilyEventID1)
        Me.pnlMarriageInfo.Controls.Add(Me.lnkAddressMgmt)
        Me.pnlMarriageInfo.Controls.Add(Me.cboMarriage2)
        Me.pnlMarriageInfo.Controls.Add(Me.cboAddress2)
        Me.pnlMarriageInfo.Controls.Add(Me.cboPartners)
        Me.pnlMarriageInfo.Controls.Add(Me.lnkEditEvent)
        Me.pnlMarriageInfo.Controls.Add(Me.btnSave)
        Me.pnlMarriageInfo.Controls.Add(Me.txtCauseOfEvent2)
        Me.pnlMarriageInfo.Controls.Add(Me.txtDate2)
        Me.pnlMarriageInfo.Controls.Add(Me.lblPartners)
        Me.pnlMarriageInfo.Controls.Add(Me.lblCause)
        Me.pnlMarriageInfo.Controls.Add(Me.lblPlace)
        Me.pnlMarriageInfo.Controls.Add(Me.lblDate)
        Me.pnlMarriageInfo.Controls.Add(Me.lblEvent)
        Me.pnlMarriageInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMarriageInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlMarriageInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlMarriageInfo.Name = "pnlMarriageInfo"
        Me.pnlMarriageInfo.Size = New System.Drawing.Size(927, 69)
        Me.pnlMarriageInfo.TabIndex = 0
        '
        'pnlAddress
        '
        Me.pnlAddress.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlAddress.BackColor = System.Drawing.Color.Transparent
        Me.pnlAddress.Controls.Add(Me.XpCaptionPane2)
        Me.pnlAddress.Location = New System.Drawing.Point(362, 60)
        Me.pnlAddress.Name = "pnlAddress"
        Me.pnlAddress.Size = New System.Drawing.Size(522, 200)
        Me.pnlAddress.TabIndex = 2
        Me.pnlAddress.Visible = False
        '
        'XpCaptionPane2
        '
        '
        'XpCaptionPane2.CaptionControl
        '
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
        Me.XpCaptionPane2.Size = New System.Drawing.Size(522, 200)
        Me.XpCaptionPane2.TabIndex = 0
        '
        'pnlAddressEntry
        '
        Me.pnlAddressEntry.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAddressEntry.Location = New System.Drawing.Point(2, 22)
        Me.pnlAddressEntry.Name = "pnlAddressEntry"
        Me.pnlAddressEntry.Size = New System.Drawing.Size(518, 176)
        Me.pnlAddressEntry.TabIndex = 1
        '
        'lnkShowEvent
        '
        Me.lnkShowEvent.AutoSize = True
        Me.lnkShowEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkShowEvent.Location = New System.Drawing.Point(12, 72)
        Me.lnkShowEvent.Name = "lnkShowEvent"
        Me.lnkShowEvent.Size = New System.Drawing.Size(25, 13)
        Me.lnkShowEvent.TabIndex = 173
        Me.lnkShowEvent.TabStop = True
        Me.lnkShowEvent.Text = "xxx"
        Me.lnkShowEvent.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(75, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 13)
        Me.Label2.TabIndex = 172
        Me.Label2.Text = "|"
        Me.Label2.Visible = False
        '
        'cboMarriage1
        '
        Me.cboMarriage1.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboMarriage1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboMarriage1.ColumnNum = 3
        Me.cboMarriage1.ColumnWidth = "200;0;0"
        Me.cboMarriage1.DisplayMember = "Text"
        Me.cboMarriage1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMarriage1.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboMarriage1.DropDownForeColor = System.Drawing.Color.Black
        Me.cboMarriage1.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDown
        Me.cboMarriage1.DropDownWidth = 220
        Me.cboMarriage1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarriage1.GridLineColor = System.Drawing.Color.LightGray
        Me.cboMarriage1.GridLineHorizontal = False
        Me.cboMarriage1.GridLineVertical = False
        Me.cboMarriage1.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboMarriage1.Location = New System.Drawing.Point(12, 108)
        Me.cboMarriage1.ManagingFastMouseMoving = True
        Me.cboMarriage1.ManagingFastMouseMovingInterval = 30
        Me.cboMarriage1.Name = "cboMarriage1"
        Me.cboMarriage1.Size = New System.Drawing.Size(140, 21)
        Me.cboMarriage1.TabIndex = 1
        Me.cboMarriage1.Visible = False
        '
        'cboAddress1
        '
        Me.cboAddress1.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboAddress1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAddress1.ColumnNum = 2
        Me.cboAddress1.ColumnWidth = "400;0"
        Me.cboAddress1.DisplayMember = "Text"
        Me.cboAddress1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboAddress1.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboAddress1.DropDownForeColor = System.Drawing.Color.Black
        Me.cboAddress1.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cboAddress1.DropDownWidth = 420
        Me.cboAddress1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddress1.GridLineColor = System.Drawing.Color.LightGray
        Me.cboAddress1.GridLineHorizontal = False
        Me.cboAddress1.GridLineVertical = False
        Me.cboAddress1.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboAddress1.Location = New System.Drawing.Point(426, 108)
        Me.cboAddress1.ManagingFastMouseMoving = True
        Me.cboAddress1.ManagingFastMouseMovingInterval = 30
        Me.cboAddress1.Name = "cboAddress1"
        Me.cboAddress1.Size = New System.Drawing.Size(293, 21)
        Me.cboAddress1.TabIndex = 4
        Me.cboAddress1.Visible = False
        '
        'txtCauseOfEvent1
        '
        Me.txtCauseOfEvent1.Location = New System.Drawing.Point(278, 108)
        Me.txtCauseOfEvent1.Name = "txtCauseOfEvent1"
        Me.txtCauseOfEvent1.Size = New System.Drawing.Size(126, 21)
        Me.txtCauseOfEvent1.TabIndex = 3
        Me.txtCauseOfEvent1.Visible = False
        '
        'txtDate1
        '
        Me.txtDate1.Location = New System.Drawing.Point(172, 108)
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Size = New System.Drawing.Size(84, 21)
        Me.txtDate1.TabIndex = 2
        Me.txtDate1.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(170, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "|"
        Me.Label10.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(911, 1)
        Me.Label1.TabIndex = 9
        Me.Label1.Visible = False
        '
        'txtFamilyEventID2
        '
        Me.txtFamilyEventID2.Location = New System.Drawing.Point(614, 40)
        Me.txtFamilyEventID2.Name = "txtFamilyEventID2"
        Me.txtFamilyEventID2.ReadOnly = True
        Me.txtFamilyEventID2.Size = New System.Drawing.Size(40, 21)
        Me.txtFamilyEventID2.TabIndex = 171
        Me.txtFamilyEventID2.Text = "0"
        Me.txtFamilyEventID2.Visible = False
        '
        'txtFamilyEventID1
        '
        Me.txtFamilyEventID1.Location = New System.Drawing.Point(614, 14)
        Me.txtFamilyEventID1.Name = "txtFamilyEventID1"
        Me.txtFamilyEventID1.ReadOnly = True
        Me.txtFamilyEventID1.Size = New System.Drawing.Size(40, 21)
        Me.txtFamilyEventID1.TabIndex = 170
        Me.txtFamilyEventID1.Text = "0"
        Me.txtFamilyEventID1.Visible = False
        '
        'lnkAddressMgmt
        '
        Me.lnkAddressMgmt.AutoSize = True
        Me.lnkAddressMgmt.Location = New System.Drawing.Point(178, 72)
        Me.lnkAddressMgmt.Name = "lnkAddressMgmt"
        Me.lnkAddressMgmt.Size = New System.Drawing.Size(19, 13)
        Me.lnkAddressMgmt.TabIndex = 8
        Me.lnkAddressMgmt.TabStop = True
        Me.lnkAddressMgmt.Text = "xy"
        Me.lnkAddressMgmt.Visible = False
        '
        'cboMarriage2
        '
        Me.cboMarriage2.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboMarriage2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboMarriage2.ColumnNum = 3
        Me.cboMarriage2.ColumnWidth = "200;0;0"
        Me.cboMarriage2.DisplayMember = "Text"
        Me.cboMarriage2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboMarriage2.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboMarriage2.DropDownForeColor = System.Drawing.Color.Black
        Me.cboMarriage2.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDown
        Me.cboMarriage2.DropDownWidth = 220
        Me.cboMarriage2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMarriage2.GridLineColor = System.Drawing.Color.LightGray
        Me.cboMarriage2.GridLineHorizontal = False
        Me.cboMarriage2.GridLineVertical = False
        Me.cboMarriage2.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboMarriage2.Location = New System.Drawing.Point(12, 132)
        Me.cboMarriage2.ManagingFastMouseMoving = True
        Me.cboMarriage2.ManagingFastMouseMovingInterval = 30
        Me.cboMarriage2.Name = "cboMarriage2"
        Me.cboMarriage2.Size = New System.Drawing.Size(140, 21)
        Me.cboMarriage2.TabIndex = 5
        Me.cboMarriage2.Visible = False
        '
        'cboAddress2
        '
        Me.cboAddress2.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboAddress2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAddress2.ColumnNum = 2
        Me.cboAddress2.ColumnWidth = "400;0"
        Me.cboAddress2.DisplayMember = "Text"
        Me.cboAddress2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboAddress2.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboAddress2.DropDownForeColor = System.Drawing.Color.Black
        Me.cboAddress2.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cboAddress2.DropDownWidth = 420
        Me.cboAddress2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddress2.GridLineColor = System.Drawing.Color.LightGray
        Me.cboAddress2.GridLineHorizontal = False
        Me.cboAddress2.GridLineVertical = False
        Me.cboAddress2.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboAddress2.Location = New System.Drawing.Point(426, 132)
        Me.cboAddress2.ManagingFastMouseMoving = True
        Me.cboAddress2.ManagingFastMouseMovingInterval = 30
        Me.cboAddress2.Name = "cboAddress2"
        Me.cboAddress2.Size = New System.Drawing.Size(293, 21)
        Me.cboAddress2.TabIndex = 8
        Me.cboAddress2.Visible = False
        '
        'cboPartners
        '
        Me.cboPartners.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboPartners.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboPartners.ColumnNum = 3
        Me.cboPartners.ColumnWidth = "70;0;0"
        Me.cboPartners.DisplayMember = "Text"
        Me.cboPartners.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPartners.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboPartners.DropDownForeColor = System.Drawing.Color.Black
        Me.cboPartners.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cboPartners.DropDownWidth = 520
        Me.cboPartners.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPartners.GridLineColor = System.Drawing.Color.White
        Me.cboPartners.GridLineHorizontal = False
        Me.cboPartners.GridLineVertical = True
        Me.cboPartners.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboPartners.Location = New System.Drawing.Point(12, 36)
        Me.cboPartners.ManagingFastMouseMoving = True
        Me.cboPartners.ManagingFastMouseMovingInterval = 30
        Me.cboPartners.MaxDropDownItems = 30
        Me.cboPartners.Name = "cboPartners"
        Me.cboPartners.Size = New System.Drawing.Size(246, 22)
        Me.cboPartners.TabIndex = 0
        '
        'lnkEditEvent
        '
        Me.lnkEditEvent.AutoSize = True
        Me.lnkEditEvent.Location = New System.Drawing.Point(84, 72)
        Me.lnkEditEvent.Name = "lnkEditEvent"
        Me.lnkEditEvent.Size = New System.Drawing.Size(19, 13)
        Me.lnkEditEvent.TabIndex = 3
        Me.lnkEditEvent.TabStop = True
        Me.lnkEditEvent.Text = "xy"
        Me.lnkEditEvent.Visible = False
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(12, 162)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 21)
        Me.btnSave.TabIndex = 28
        Me.btnSave.Text = "save"
        Me.btnSave.Visible = False
        '
        'txtCauseOfEvent2
        '
        Me.txtCauseOfEvent2.Location = New System.Drawing.Point(278, 132)
        Me.txtCauseOfEvent2.Name = "txtCauseOfEvent2"
        Me.txtCauseOfEvent2.Size = New System.Drawing.Size(126, 21)
        Me.txtCauseOfEvent2.TabIndex = 7
        Me.txtCauseOfEvent2.Visible = False
        '
        'txtDate2
        '
        Me.txtDate2.Location = New System.Drawing.Point(172, 132)
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Size = New System.Drawing.Size(84, 21)
        Me.txtDate2.TabIndex = 6
        Me.txtDate2.Visible = False
        '
        'lblPartners
        '
        Me.lblPartners.AutoSize = True
        Me.lblPartners.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartners.Location = New System.Drawing.Point(12, 18)
        Me.lblPartners.Name = "lblPartners"
        Me.lblPartners.Size = New System.Drawing.Size(73, 13)
        Me.lblPartners.TabIndex = 0
        Me.lblPartners.Text = "Partners of "
        '
        'lblCause
        '
        Me.lblCause.AutoSize = True
        Me.lblCause.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCause.Location = New System.Drawing.Point(278, 92)
        Me.lblCause.Name = "lblCause"
        Me.lblCause.Size = New System.Drawing.Size(0, 13)
        Me.lblCause.TabIndex = 11
        Me.lblCause.Visible = False
        '
        'lblPlace
        '
        Me.lblPlace.AutoSize = True
        Me.lblPlace.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlace.Location = New System.Drawing.Point(424, 92)
        Me.lblPlace.Name = "lblPlace"
        Me.lblPlace.Size = New System.Drawing.Size(0, 13)
        Me.lblPlace.TabIndex = 12
        Me.lblPlace.Visible = False
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(172, 92)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(0, 13)
        Me.lblDate.TabIndex = 10
        Me.lblDate.Visible = False
        '
        'lblEvent
        '
        Me.lblEvent.AutoSize = True
        Me.lblEvent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEvent.Location = New System.Drawing.Point(12, 92)
        Me.lblEvent.Name = "lblEvent"
        Me.lblEvent.Size = New System.Drawing.Size(0, 13)
        Me.lblEvent.TabIndex = 2
        Me.lblEvent.Visible = False
        '
        'errProvider
        '
        Me.errProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errProvider.ContainerControl = Me
        '
        'frmFamilyInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(944, 778)
        Me.Controls.Add(Me.pnlFamilyInfo)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFamilyInfo"
        Me.Text = "Family Information"
        Me.pnlFamilyInfo.ResumeLayout(False)
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.pnlViewPort.ResumeLayout(False)
        Me.tbrIndNotes.ResumeLayout(False)
        Me.tbrIndNotes.PerformLayout()
        Me.tbrIndMultimedia.ResumeLayout(False)
        Me.tbrIndMultimedia.PerformLayout()
        Me.tbrIndSource.ResumeLayout(False)
        Me.tbrIndSource.PerformLayout()
        Me.tbrIndEvents.ResumeLayout(False)
        Me.tbrIndEvents.PerformLayout()
        Me.pnlMarriageInfo.ResumeLayout(False)
        Me.pnlMarriageInfo.PerformLayout()
        Me.pnlAddress.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

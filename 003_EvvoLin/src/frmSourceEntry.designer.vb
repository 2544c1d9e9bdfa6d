Imports SteepValley.Windows.Forms.ThemedControls
Imports GlacialComponents.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSourceEntry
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

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSourceEntry))
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.pnlSource = New System.Windows.Forms.Panel
        Me.XpTaskBoxSpecial1 = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lstSourceUser = New GlacialComponents.Controls.GlacialList
        Me.tbrNotes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkEditNotes = New System.Windows.Forms.LinkLabel
        Me.txtNotes = New System.Windows.Forms.RichTextBox
        Me.tbrMultimedia = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lnkShowMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkLoadMultimediaFile = New System.Windows.Forms.LinkLabel
        Me.lnkSource_DeleteMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkSource_EditMultimedia = New System.Windows.Forms.LinkLabel
        Me.lnkSource_AddMultimedia = New System.Windows.Forms.LinkLabel
        Me.lstMultimedia = New GlacialComponents.Controls.GlacialList
        Me.tbrTextFromSource = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.txtText = New System.Windows.Forms.RichTextBox
        Me.tbrPublicationFacts = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.txtPublicationFacts = New System.Windows.Forms.RichTextBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.pnlAddress = New System.Windows.Forms.Panel
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.pnlAddressEntry = New System.Windows.Forms.Panel
        Me.cboAddress = New MTGCComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnAddress = New System.Windows.Forms.Button
        Me.txtDataEventDate = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtAbbreviation = New System.Windows.Forms.TextBox
        Me.lblSourceOriginator = New System.Windows.Forms.Label
        Me.txtAgency = New System.Windows.Forms.TextBox
        Me.lblAgency = New System.Windows.Forms.Label
        Me.lblAbbreviation = New System.Windows.Forms.Label
        Me.txtSourceOriginator = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblEventDate = New System.Windows.Forms.Label
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlSource.SuspendLayout()
        Me.XpTaskBoxSpecial1.SuspendLayout()
        Me.tbrNotes.SuspendLayout()
        Me.tbrMultimedia.SuspendLayout()
        Me.tbrTextFromSource.SuspendLayout()
        Me.tbrPublicationFacts.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlAddress.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSource
        '
        Me.pnlSource.AutoScroll = True
        Me.pnlSource.Controls.Add(Me.XpTaskBoxSpecial1)
        Me.pnlSource.Controls.Add(Me.tbrNotes)
        Me.pnlSource.Controls.Add(Me.tbrMultimedia)
        Me.pnlSource.Controls.Add(Me.tbrTextFromSource)
        Me.pnlSource.Controls.Add(Me.tbrPublicationFacts)
        Me.pnlSource.Controls.Add(Me.Panel5)
        Me.pnlSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSource.Location = New System.Drawing.Point(0, 0)
        Me.pnlSource.Name = "pnlSource"
        Me.pnlSource.Size = New System.Drawing.Size(644, 360)
        Me.pnlSource.TabIndex = 96
        Me.pnlSource.Visible = False
        '
        'XpTaskBoxSpecial1
        '
        Me.XpTaskBoxSpecial1.BackColor = System.Drawing.Color.Transparent
        Me.XpTaskBoxSpecial1.Controls.Add(Me.lstSourceUser)
        Me.XpTaskBoxSpecial1.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpTaskBoxSpecial1.HeaderText = "List of Individual using Current Source"
        Me.XpTaskBoxSpecial1.Location = New System.Drawing.Point(0, 858)
        Me.XpTaskBoxSpecial1.Name = "XpTaskBoxSpecial1"
        Me.XpTaskBoxSpecial1.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.XpTaskBoxSpecial1.Size = New System.Drawing.Size(627, 250)
        Me.XpTaskBoxSpecial1.TabIndex = 10
        Me.XpTaskBoxSpecial1.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.XpTaskBoxSpecial1.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.XpTaskBoxSpecial1.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.XpTaskBoxSpecial1.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpTaskBoxSpecial1.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.XpTaskBoxSpecial1.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.XpTaskBoxSpecial1.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.XpTaskBoxSpecial1.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lstSourceUser
        '
        Me.lstSourceUser.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlColumn1.Name = "ColID"
        GlColumn1.Text = "ID"
        GlColumn1.Width = 70
        GlColumn2.Name = "colFullname"
        GlColumn2.Text = "Fullname"
        GlColumn2.Width = 210
        GlColumn3.Name = "colDetails"
        GlColumn3.SortType = GlacialComponents.Controls.Common.SortTypes.None
        GlColumn3.Text = "Details"
        GlColumn3.Width = 210
        Me.lstSourceUser.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1, GlColumn2, GlColumn3})
        Me.lstSourceUser.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSourceUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSourceUser.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSourceUser.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSourceUser.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSourceUser.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSourceUser.ImageList = Nothing
        Me.lstSourceUser.Location = New System.Drawing.Point(4, 44)
        Me.lstSourceUser.Name = "lstSourceUser"
        Me.lstSourceUser.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSourceUser.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSourceUser.Size = New System.Drawing.Size(619, 202)
        Me.lstSourceUser.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstSourceUser.TabIndex = 24
        Me.lstSourceUser.Text = "GlacialList1"
        Me.lstSourceUser.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrNotes
        '
        Me.tbrNotes.BackColor = System.Drawing.Color.Transparent
        Me.tbrNotes.Controls.Add(Me.lnkEditNotes)
        Me.tbrNotes.Controls.Add(Me.txtNotes)
        Me.tbrNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrNotes.HeaderText = "Notes"
        Me.tbrNotes.Location = New System.Drawing.Point(0, 706)
        Me.tbrNotes.Name = "tbrNotes"
        Me.tbrNotes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrNotes.Size = New System.Drawing.Size(627, 152)
        Me.tbrNotes.TabIndex = 9
        Me.tbrNotes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrNotes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrNotes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.tbrNotes.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrNotes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrNotes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrNotes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkEditNotes
        '
        Me.lnkEditNotes.AutoSize = True
        Me.lnkEditNotes.Location = New System.Drawing.Point(6, 44)
        Me.lnkEditNotes.Name = "lnkEditNotes"
        Me.lnkEditNotes.Size = New System.Drawing.Size(56, 13)
        Me.lnkEditNotes.TabIndex = 3
        Me.lnkEditNotes.TabStop = True
        Me.lnkEditNotes.Text = "Edit Notes"
        '
        'txtNotes
        '
        Me.txtNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotes.Location = New System.Drawing.Point(4, 62)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(619, 86)
        Me.txtNotes.TabIndex = 0
        Me.txtNotes.Text = ""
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
        Me.tbrMultimedia.Location = New System.Drawing.Point(0, 536)
        Me.tbrMultimedia.Name = "tbrMultimedia"
        Me.tbrMultimedia.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrMultimedia.Size = New System.Drawing.Size(627, 170)
        Me.tbrMultimedia.TabIndex = 8
        Me.tbrMultimedia.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrMultimedia.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrMultimedia.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrMultimedia.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrMultimedia.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown2"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight2"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp2"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight2"), System.Drawing.Bitmap)
        Me.tbrMultimedia.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrMultimedia.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrMultimedia.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrMultimedia.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrMultimedia.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkShowMultimedia
        '
        Me.lnkShowMultimedia.AutoSize = True
        Me.lnkShowMultimedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkShowMultimedia.Location = New System.Drawing.Point(124, 44)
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
        Me.lnkSource_DeleteMultimedia.Location = New System.Drawing.Point(330, 44)
        Me.lnkSource_DeleteMultimedia.Name = "lnkSource_DeleteMultimedia"
        Me.lnkSource_DeleteMultimedia.Size = New System.Drawing.Size(38, 13)
        Me.lnkSource_DeleteMultimedia.TabIndex = 2
        Me.lnkSource_DeleteMultimedia.TabStop = True
        Me.lnkSource_DeleteMultimedia.Text = "Delete"
        '
        'lnkSource_EditMultimedia
        '
        Me.lnkSource_EditMultimedia.AutoSize = True
        Me.lnkSource_EditMultimedia.Location = New System.Drawing.Point(286, 44)
        Me.lnkSource_EditMultimedia.Name = "lnkSource_EditMultimedia"
        Me.lnkSource_EditMultimedia.Size = New System.Drawing.Size(25, 13)
        Me.lnkSource_EditMultimedia.TabIndex = 1
        Me.lnkSource_EditMultimedia.TabStop = True
        Me.lnkSource_EditMultimedia.Text = "Edit"
        '
        'lnkSource_AddMultimedia
        '
        Me.lnkSource_AddMultimedia.AutoSize = True
        Me.lnkSource_AddMultimedia.Location = New System.Drawing.Point(184, 44)
        Me.lnkSource_AddMultimedia.Name = "lnkSource_AddMultimedia"
        Me.lnkSource_AddMultimedia.Size = New System.Drawing.Size(79, 13)
        Me.lnkSource_AddMultimedia.TabIndex = 0
        Me.lnkSource_AddMultimedia.TabStop = True
        Me.lnkSource_AddMultimedia.Text = "Add Multimedia"
        '
        'lstMultimedia
        '
        Me.lstMultimedia.BackColor = System.Drawing.SystemColors.Window
        GlColumn4.Name = "colTitle"
        GlColumn4.Text = "Title"
        GlColumn5.Name = "colType"
        GlColumn5.Text = "Type"
        GlColumn6.Name = "colFilename"
        GlColumn6.Text = "Filename"
        GlColumn6.Width = 400
        Me.lstMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn4, GlColumn5, GlColumn6})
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
        Me.lstMultimedia.Size = New System.Drawing.Size(619, 104)
        Me.lstMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstMultimedia.TabIndex = 0
        Me.lstMultimedia.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrTextFromSource
        '
        Me.tbrTextFromSource.BackColor = System.Drawing.Color.Transparent
        Me.tbrTextFromSource.Controls.Add(Me.txtText)
        Me.tbrTextFromSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrTextFromSource.HeaderText = "Text from Source"
        Me.tbrTextFromSource.Location = New System.Drawing.Point(0, 386)
        Me.tbrTextFromSource.Name = "tbrTextFromSource"
        Me.tbrTextFromSource.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrTextFromSource.Size = New System.Drawing.Size(627, 150)
        Me.tbrTextFromSource.TabIndex = 2
        Me.tbrTextFromSource.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrTextFromSource.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrTextFromSource.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrTextFromSource.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrTextFromSource.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown3"), System.Drawing.Bitmap)
        Me.tbrTextFromSource.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight3"), System.Drawing.Bitmap)
        Me.tbrTextFromSource.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp3"), System.Drawing.Bitmap)
        Me.tbrTextFromSource.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight3"), System.Drawing.Bitmap)
        Me.tbrTextFromSource.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrTextFromSource.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrTextFromSource.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrTextFromSource.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrTextFromSource.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'txtText
        '
        Me.txtText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtText.Location = New System.Drawing.Point(4, 44)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(619, 102)
        Me.txtText.TabIndex = 0
        Me.txtText.Text = ""
        '
        'tbrPublicationFacts
        '
        Me.tbrPublicationFacts.BackColor = System.Drawing.Color.Transparent
        Me.tbrPublicationFacts.Controls.Add(Me.txtPublicationFacts)
        Me.tbrPublicationFacts.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrPublicationFacts.HeaderText = "Publication Facts"
        Me.tbrPublicationFacts.Location = New System.Drawing.Point(0, 224)
        Me.tbrPublicationFacts.Name = "tbrPublicationFacts"
        Me.tbrPublicationFacts.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrPublicationFacts.Size = New System.Drawing.Size(627, 162)
        Me.tbrPublicationFacts.TabIndex = 1
        Me.tbrPublicationFacts.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrPublicationFacts.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrPublicationFacts.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrPublicationFacts.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrPublicationFacts.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown4"), System.Drawing.Bitmap)
        Me.tbrPublicationFacts.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight4"), System.Drawing.Bitmap)
        Me.tbrPublicationFacts.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp4"), System.Drawing.Bitmap)
        Me.tbrPublicationFacts.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight4"), System.Drawing.Bitmap)
        Me.tbrPublicationFacts.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrPublicationFacts.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrPublicationFacts.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrPublicationFacts.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrPublicationFacts.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'txtPublicationFacts
        '
        Me.txtPublicationFacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPublicationFacts.Location = New System.Drawing.Point(4, 44)
        Me.txtPublicationFacts.Name = "txtPublicationFacts"
        Me.txtPublicationFacts.Size = New System.Drawing.Size(619, 114)
        Me.txtPublicationFacts.TabIndex = 0
        Me.txtPublicationFacts.Text = ""
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.pnlAddress)
        Me.Panel5.Controls.Add(Me.cboAddress)
        Me.Panel5.Controls.Add(Me.btnCancel)
        Me.Panel5.Controls.Add(Me.btnSave)
        Me.Panel5.Controls.Add(Me.btnAddress)
        Me.Panel5.Controls.Add(Me.txtDataEventDate)
        Me.Panel5.Controls.Add(Me.lblTitle)
        Me.Panel5.Controls.Add(Me.txtAbbreviation)
        Me.Panel5.Controls.Add(Me.lblSourceOriginator)
        Me.Panel5.Controls.Add(Me.txtAgency)
        Me.Panel5.Controls.Add(Me.lblAgency)
        Me.Panel5.Controls.Add(Me.lblAbbreviation)
        Me.Panel5.Controls.Add(Me.txtSourceOriginator)
        Me.Panel5.Controls.Add(Me.txtTitle)
        Me.Panel5.Controls.Add(Me.lblAddress)
        Me.Panel5.Controls.Add(Me.lblEventDate)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(627, 224)
        Me.Panel5.TabIndex = 0
        '
        'pnlAddress
        '
        Me.pnlAddress.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlAddress.BackColor = System.Drawing.Color.Transparent
        Me.pnlAddress.Controls.Add(Me.XpCaptionPane2)
        Me.pnlAddress.Location = New System.Drawing.Point(52, 12)
        Me.pnlAddress.Name = "pnlAddress"
        Me.pnlAddress.Size = New System.Drawing.Size(522, 200)
        Me.pnlAddress.TabIndex = 20
        Me.pnlAddress.Visible = False
        '
        'XpCaptionPane2
        '
        '
        '
        '
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(520, 18)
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
        'cboAddress
        '
        Me.cboAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAddress.BackColor = System.Drawing.Color.White
        Me.cboAddress.BorderStyle = MTGCComboBox.TipiBordi.Fixed3D
        Me.cboAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboAddress.ColumnNum = 2
        Me.cboAddress.ColumnWidth = "400;0"
        Me.cboAddress.DisplayMember = "Text"
        Me.cboAddress.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboAddress.DropDownBackColor = System.Drawing.Color.FromArgb(193, 210, 238)
        Me.cboAddress.DropDownForeColor = System.Drawing.Color.Black
        Me.cboAddress.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cboAddress.DropDownWidth = 420
        Me.cboAddress.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddress.GridLineColor = System.Drawing.Color.LightGray
        Me.cboAddress.GridLineHorizontal = False
        Me.cboAddress.GridLineVertical = False
        Me.cboAddress.LoadingType = MTGCComboBox.CaricamentoCombo.ComboBoxItem
        Me.cboAddress.Location = New System.Drawing.Point(116, 46)
        Me.cboAddress.ManagingFastMouseMoving = True
        Me.cboAddress.ManagingFastMouseMovingInterval = 30
        Me.cboAddress.Name = "cboAddress"
        Me.cboAddress.Size = New System.Drawing.Size(336, 21)
        Me.cboAddress.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(236, 184)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 21)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(116, 184)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(115, 21)
        Me.btnSave.TabIndex = 13
        Me.btnSave.Text = "Save Record"
        '
        'btnAddress
        '
        Me.btnAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddress.Location = New System.Drawing.Point(454, 46)
        Me.btnAddress.Name = "btnAddress"
        Me.btnAddress.Size = New System.Drawing.Size(140, 21)
        Me.btnAddress.TabIndex = 4
        Me.btnAddress.Text = "Add Addresses...."
        '
        'txtDataEventDate
        '
        Me.txtDataEventDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataEventDate.BackColor = System.Drawing.Color.White
        Me.txtDataEventDate.Location = New System.Drawing.Point(116, 72)
        Me.txtDataEventDate.MaxLength = 50
        Me.txtDataEventDate.Name = "txtDataEventDate"
        Me.txtDataEventDate.Size = New System.Drawing.Size(478, 21)
        Me.txtDataEventDate.TabIndex = 6
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(6, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(31, 13)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAbbreviation.BackColor = System.Drawing.Color.White
        Me.txtAbbreviation.Location = New System.Drawing.Point(116, 150)
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(478, 21)
        Me.txtAbbreviation.TabIndex = 12
        '
        'lblSourceOriginator
        '
        Me.lblSourceOriginator.AutoSize = True
        Me.lblSourceOriginator.Location = New System.Drawing.Point(6, 128)
        Me.lblSourceOriginator.Name = "lblSourceOriginator"
        Me.lblSourceOriginator.Size = New System.Drawing.Size(95, 13)
        Me.lblSourceOriginator.TabIndex = 9
        Me.lblSourceOriginator.Text = "Source Originator:"
        '
        'txtAgency
        '
        Me.txtAgency.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAgency.BackColor = System.Drawing.Color.White
        Me.txtAgency.Location = New System.Drawing.Point(116, 98)
        Me.txtAgency.Name = "txtAgency"
        Me.txtAgency.Size = New System.Drawing.Size(478, 21)
        Me.txtAgency.TabIndex = 8
        '
        'lblAgency
        '
        Me.lblAgency.AutoSize = True
        Me.lblAgency.Location = New System.Drawing.Point(6, 102)
        Me.lblAgency.Name = "lblAgency"
        Me.lblAgency.Size = New System.Drawing.Size(47, 13)
        Me.lblAgency.TabIndex = 7
        Me.lblAgency.Text = "Agency:"
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.AutoSize = True
        Me.lblAbbreviation.Location = New System.Drawing.Point(6, 154)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(72, 13)
        Me.lblAbbreviation.TabIndex = 11
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'txtSourceOriginator
        '
        Me.txtSourceOriginator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourceOriginator.BackColor = System.Drawing.Color.White
        Me.txtSourceOriginator.Location = New System.Drawing.Point(116, 124)
        Me.txtSourceOriginator.Name = "txtSourceOriginator"
        Me.txtSourceOriginator.Size = New System.Drawing.Size(478, 21)
        Me.txtSourceOriginator.TabIndex = 10
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.BackColor = System.Drawing.Color.White
        Me.txtTitle.Location = New System.Drawing.Point(116, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(478, 21)
        Me.txtTitle.TabIndex = 1
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(6, 48)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(50, 13)
        Me.lblAddress.TabIndex = 2
        Me.lblAddress.Text = "Address:"
        '
        'lblEventDate
        '
        Me.lblEventDate.AutoSize = True
        Me.lblEventDate.Location = New System.Drawing.Point(6, 76)
        Me.lblEventDate.Name = "lblEventDate"
        Me.lblEventDate.Size = New System.Drawing.Size(67, 13)
        Me.lblEventDate.TabIndex = 5
        Me.lblEventDate.Text = "Date Period:"
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'frmSourceEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(644, 360)
        Me.Controls.Add(Me.pnlSource)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSourceEntry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Source List"
        Me.pnlSource.ResumeLayout(False)
        Me.XpTaskBoxSpecial1.ResumeLayout(False)
        Me.tbrNotes.ResumeLayout(False)
        Me.tbrNotes.PerformLayout()
        Me.tbrMultimedia.ResumeLayout(False)
        Me.tbrMultimedia.PerformLayout()
        Me.tbrTextFromSource.ResumeLayout(False)
        Me.tbrPublicationFacts.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.pnlAddress.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSource As System.Windows.Forms.Panel
    Friend WithEvents lnkSource_DeleteMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSource_EditMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSource_AddMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents lblSourceOriginator As System.Windows.Forms.Label
    Friend WithEvents txtAgency As System.Windows.Forms.TextBox
    Friend WithEvents lblAgency As System.Windows.Forms.Label
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtSourceOriginator As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblEventDate As System.Windows.Forms.Label
    Friend WithEvents tbrNotes As XPTaskBoxSpecial
    Friend WithEvents tbrMultimedia As XPTaskBoxSpecial
    Friend WithEvents tbrTextFromSource As XPTaskBoxSpecial
    Friend WithEvents tbrPublicationFacts As XPTaskBoxSpecial
    Friend WithEvents lstMultimedia As GlacialList
    Friend WithEvents cboAddress As MTGCComboBox
    Friend WithEvents txtPublicationFacts As System.Windows.Forms.RichTextBox
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents txtText As System.Windows.Forms.RichTextBox
    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents pnlAddress As System.Windows.Forms.Panel
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents pnlAddressEntry As System.Windows.Forms.Panel
    Friend WithEvents btnAddress As System.Windows.Forms.Button
    Friend WithEvents lnkEditNotes As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadMultimediaFile As System.Windows.Forms.LinkLabel
    Friend WithEvents txtDataEventDate As System.Windows.Forms.TextBox
    Friend WithEvents XpTaskBoxSpecial1 As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstSourceUser As GlacialComponents.Controls.GlacialList
    Friend WithEvents lnkShowMultimedia As System.Windows.Forms.LinkLabel
End Class

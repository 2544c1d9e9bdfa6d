<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAttributes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlAttribute As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnAddress As System.Windows.Forms.Button
    Friend WithEvents btnEvent As System.Windows.Forms.Button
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
    Friend WithEvents radcboAddress As Telerik.WinControls.UI.RadComboBox
    Friend WithEvents pnlAddress As System.Windows.Forms.Panel
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents pnlAddressEntry As System.Windows.Forms.Panel
    Friend WithEvents lnkLoadMultimediaFile As System.Windows.Forms.LinkLabel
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
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim colNote As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colTitle As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colType As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colFilename As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim Column7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim Column5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim Column6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.pnlAttribute = New System.Windows.Forms.Panel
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
        Me.radcboAddress = New Telerik.WinControls.UI.RadComboBox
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
        Me.btnEvent = New System.Windows.Forms.Button
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlAttribute.SuspendLayout()
        Me.tbrNotes.SuspendLayout()
        Me.tbrMultimedia.SuspendLayout()
        Me.tbrSource.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlAddress.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        CType(Me.radcboAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlAttribute
        '
        Me.pnlAttribute.AutoScroll = True
        Me.pnlAttribute.Controls.Add(Me.tbrNotes)
        Me.pnlAttribute.Controls.Add(Me.tbrMultimedia)
        Me.pnlAttribute.Controls.Add(Me.tbrSource)
        Me.pnlAttribute.Controls.Add(Me.Panel3)
        Me.pnlAttribute.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAttribute.Location = New System.Drawing.Point(0, 0)
        Me.pnlAttribute.Name = "pnlAttribute"
        Me.pnlAttribute.Size = New System.Drawing.Size(624, 491)
        Me.pnlAttribute.TabIndex = 89
        Me.pnlAttribute.Visible = False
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
        Me.tbrNotes.HeaderText = "Notes"
        Me.tbrNotes.Location = New System.Drawing.Point(0, 552)
        Me.tbrNotes.Name = "tbrNotes"
        Me.tbrNotes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrNotes.Size = New System.Drawing.Size(607, 166)
        Me.tbrNotes.TabIndex = 8
        Me.tbrNotes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrNotes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrNotes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrNotes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrNotes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrNotes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrNotes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lnkInd_ShowNote
        '
        Me.lnkInd_ShowNote.AutoSize = True
        Me.lnkInd_ShowNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowNote.Location = New System.Drawing.Point(10, 44)
        Me.lnkInd_ShowNote.Name = "lnkInd_ShowNote"
        Me.lnkInd_ShowNote.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowNote.TabIndex = 119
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
        Me.lstNote.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstNote.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstNote.ImageList = Nothing
        Me.lstNote.Location = New System.Drawing.Point(4, 62)
        Me.lstNote.Name = "lstNote"
        Me.lstNote.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstNote.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstNote.Size = New System.Drawing.Size(599, 100)
        Me.lstNote.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstNote.TabIndex = 20
        Me.lstNote.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lnkInd_DeleteNote
        '
        Me.lnkInd_DeleteNote.Location = New System.Drawing.Point(234, 44)
        Me.lnkInd_DeleteNote.Name = "lnkInd_DeleteNote"
        Me.lnkInd_DeleteNote.Size = New System.Drawing.Size(36, 17)
        Me.lnkInd_DeleteNote.TabIndex = 19
        Me.lnkInd_DeleteNote.TabStop = True
        Me.lnkInd_DeleteNote.Text = "Delete"
        '
        'lnkInd_EditNote
        '
        Me.lnkInd_EditNote.Location = New System.Drawing.Point(172, 44)
        Me.lnkInd_EditNote.Name = "lnkInd_EditNote"
        Me.lnkInd_EditNote.Size = New System.Drawing.Size(100, 17)
        Me.lnkInd_EditNote.TabIndex = 18
        Me.lnkInd_EditNote.TabStop = True
        Me.lnkInd_EditNote.Text = "Edit"
        '
        'lnkInd_AddNote
        '
        Me.lnkInd_AddNote.Location = New System.Drawing.Point(72, 44)
        Me.lnkInd_AddNote.Name = "lnkInd_AddNote"
        Me.lnkInd_AddNote.Size = New System.Drawing.Size(100, 17)
        Me.lnkInd_AddNote.TabIndex = 17
        Me.lnkInd_AddNote.TabStop = True
        Me.lnkInd_AddNote.Text = "Add Note"
        '
        'tbrMultimedia
        '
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
        Me.tbrMultimedia.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrMultimedia.ThemeFormat.BorderColor = System.Drawing.Color.White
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
        Me.lnkShowMultimedia.Location = New System.Drawing.Point(122, 44)
        Me.lnkShowMultimedia.Name = "lnkShowMultimedia"
        Me.lnkShowMultimedia.Size = New System.Drawing.Size(33, 13)
        Me.lnkShowMultimedia.TabIndex = 119
        Me.lnkShowMultimedia.TabStop = True
        Me.lnkShowMultimedia.Text = "Show"
        '
        'lnkLoadMultimediaFile
        '
        Me.lnkLoadMultimediaFile.AutoSize = True
        Me.lnkLoadMultimediaFile.Location = New System.Drawing.Point(12, 44)
        Me.lnkLoadMultimediaFile.Name = "lnkLoadMultimediaFile"
        Me.lnkLoadMultimediaFile.Size = New System.Drawing.Size(102, 13)
        Me.lnkLoadMultimediaFile.TabIndex = 14
        Me.lnkLoadMultimediaFile.TabStop = True
        Me.lnkLoadMultimediaFile.Text = "Load Multimedia File"
        '
        'lnkDeleteMultimedia
        '
        Me.lnkDeleteMultimedia.AutoSize = True
        Me.lnkDeleteMultimedia.Location = New System.Drawing.Point(328, 44)
        Me.lnkDeleteMultimedia.Name = "lnkDeleteMultimedia"
        Me.lnkDeleteMultimedia.Size = New System.Drawing.Size(38, 13)
        Me.lnkDeleteMultimedia.TabIndex = 2
        Me.lnkDeleteMultimedia.TabStop = True
        Me.lnkDeleteMultimedia.Text = "Delete"
        '
        'lnkEditMultimedia
        '
        Me.lnkEditMultimedia.AutoSize = True
        Me.lnkEditMultimedia.Location = New System.Drawing.Point(274, 44)
        Me.lnkEditMultimedia.Name = "lnkEditMultimedia"
        Me.lnkEditMultimedia.Size = New System.Drawing.Size(25, 13)
        Me.lnkEditMultimedia.TabIndex = 1
        Me.lnkEditMultimedia.TabStop = True
        Me.lnkEditMultimedia.Text = "Edit"
        '
        'lnkAddMultimedia
        '
        Me.lnkAddMultimedia.AutoSize = True
        Me.lnkAddMultimedia.Location = New System.Drawing.Point(170, 44)
        Me.lnkAddMultimedia.Name = "lnkAddMultimedia"
        Me.lnkAddMultimedia.Size = New System.Drawing.Size(79, 13)
        Me.lnkAddMultimedia.TabIndex = 0
        Me.lnkAddMultimedia.TabStop = True
        Me.lnkAddMultimedia.Text = "Add Multimedia"
        '
        'lstMultimedia
        '
        Me.lstMultimedia.BackColor = System.Drawing.SystemColors.Window
        colTitle.Name = "colTitle"
        colTitle.Text = "Title"
        colType.Name = "colType"
        colType.Text = "Type"
        colFilename.Name = "colFilename"
        colFilename.Text = "Filename"
        colFilename.Width = 400
        Me.lstMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colTitle, colType, colFilename})
        Me.lstMultimedia.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstMultimedia.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstMultimedia.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstMultimedia.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstMultimedia.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstMultimedia.ImageList = Nothing
        Me.lstMultimedia.Location = New System.Drawing.Point(4, 62)
        Me.lstMultimedia.Name = "lstMultimedia"
        Me.lstMultimedia.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstMultimedia.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstMultimedia.Size = New System.Drawing.Size(599, 100)
        Me.lstMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstMultimedia.TabIndex = 3
        Me.lstMultimedia.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrSource
        '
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
        Me.tbrSource.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrSource.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrSource.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrSource.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrSource.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrSource.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrSource.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lnkShowSource
        '
        Me.lnkShowSource.AutoSize = True
        Me.lnkShowSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkShowSource.Location = New System.Drawing.Point(12, 44)
        Me.lnkShowSource.Name = "lnkShowSource"
        Me.lnkShowSource.Size = New System.Drawing.Size(33, 13)
        Me.lnkShowSource.TabIndex = 118
        Me.lnkShowSource.TabStop = True
        Me.lnkShowSource.Text = "Show"
        '
        'lnkDeleteSource
        '
        Me.lnkDeleteSource.AutoSize = True
        Me.lnkDeleteSource.Location = New System.Drawing.Point(240, 44)
        Me.lnkDeleteSource.Name = "lnkDeleteSource"
        Me.lnkDeleteSource.Size = New System.Drawing.Size(38, 13)
        Me.lnkDeleteSource.TabIndex = 2
        Me.lnkDeleteSource.TabStop = True
        Me.lnkDeleteSource.Text = "Delete"
        '
        'lnkEditSource
        '
        Me.lnkEditSource.AutoSize = True
        Me.lnkEditSource.Location = New System.Drawing.Point(186, 44)
        Me.lnkEditSource.Name = "lnkEditSource"
        Me.lnkEditSource.Size = New System.Drawing.Size(25, 13)
        Me.lnkEditSource.TabIndex = 1
        Me.lnkEditSource.TabStop = True
        Me.lnkEditSource.Text = "Edit"
        '
        'lnkAddSource
        '
        Me.lnkAddSource.AutoSize = True
        Me.lnkAddSource.Location = New System.Drawing.Point(62, 44)
        Me.lnkAddSource.Name = "lnkAddSource"
        Me.lnkAddSource.Size = New System.Drawing.Size(102, 13)
        Me.lnkAddSource.TabIndex = 0
        Me.lnkAddSource.TabStop = True
        Me.lnkAddSource.Text = "Add Source Citation"
        '
        'lstSource
        '
        Me.lstSource.BackColor = System.Drawing.SystemColors.Window
        Column7.Name = "Column7"
        Column7.Text = "Title"
        Column7.Width = 150
        Column5.Name = "Column5"
        Column5.Text = "Agency"
        Column6.Name = "Column6"
        Column6.Text = "Source Originator"
        Column6.Width = 200
        Me.lstSource.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {Column7, Column5, Column6})
        Me.lstSource.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSource.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSource.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSource.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstSource.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSource.ImageList = Nothing
        Me.lstSource.Location = New System.Drawing.Point(4, 62)
        Me.lstSource.Name = "lstSource"
        Me.lstSource.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSource.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSource.Size = New System.Drawing.Size(599, 100)
        Me.lstSource.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSource.TabIndex = 3
        Me.lstSource.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.pnlAddress)
        Me.Panel3.Controls.Add(Me.radcboAddress)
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
        Me.Panel3.Controls.Add(Me.btnEvent)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(607, 196)
        Me.Panel3.TabIndex = 1
        '
        'pnlAddress
        '
        Me.pnlAddress.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlAddress.BackColor = System.Drawing.Color.Transparent
        Me.pnlAddress.Controls.Add(Me.XpCaptionPane2)
        Me.pnlAddress.Location = New System.Drawing.Point(41, 199)
        Me.pnlAddress.Name = "pnlAddress"
        Me.pnlAddress.Size = New System.Drawing.Size(522, 200)
        Me.pnlAddress.TabIndex = 16
        Me.pnlAddress.Visible = False
        '
        'XpCaptionPane2
        '
        Me.XpCaptionPane2.CaptionControl.Active = True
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
        Me.pnlAddressEntry.Location = New System.Drawing.Point(2, 20)
        Me.pnlAddressEntry.Name = "pnlAddressEntry"
        Me.pnlAddressEntry.Size = New System.Drawing.Size(518, 178)
        Me.pnlAddressEntry.TabIndex = 1
        '
        '
        '
        '
        '
        'radcboAddress
        '
        Me.radcboAddress.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.radcboAddress.Location = New System.Drawing.Point(140, 128)
        Me.radcboAddress.Name = "radcboAddress"
        Me.radcboAddress.Size = New System.Drawing.Size(292, 21)
        Me.radcboAddress.TabIndex = 4
        '
        'cboEvent
        '
        Me.cboEvent.BackColor = System.Drawing.Color.White
        Me.cboEvent.BorderStyle = MTGCComboBox.TipiBordi.Normale
        Me.cboEvent.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cboEvent.ColumnNum = 3
        Me.cboEvent.ColumnWidth = "200;0;0"
        Me.cboEvent.DisplayMember = "Text"
        Me.cboEvent.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboEvent.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cboEvent.DropDownForeColor = System.Drawing.Color.Black
        Me.cboEvent.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cboEvent.DropDownWidth = 220
        Me.cboEvent.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEvent.GridLineColor = System.Drawing.Color.LightGray
        Me.cboEvent.GridLineHorizontal = False
        Me.cboEvent.GridLineVertical = False
        Me.cboEvent.LoadingType = MTGCComboBox.CaricamentoCombo.ArrivoFineTesto
        Me.cboEvent.Location = New System.Drawing.Point(140, 26)
        Me.cboEvent.ManagingFastMouseMoving = True
        Me.cboEvent.ManagingFastMouseMovingInterval = 30
        Me.cboEvent.Name = "cboEvent"
        Me.cboEvent.Size = New System.Drawing.Size(452, 21)
        Me.cboEvent.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(258, 162)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 21)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(138, 162)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(114, 21)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save Record"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(14, 54)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 13)
        Me.lblDate.TabIndex = 3
        Me.lblDate.Text = "Date:"
        '
        'btnAddress
        '
        Me.btnAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddress.Location = New System.Drawing.Point(453, 128)
        Me.btnAddress.Name = "btnAddress"
        Me.btnAddress.Size = New System.Drawing.Size(137, 21)
        Me.btnAddress.TabIndex = 5
        Me.btnAddress.Text = "Add Place..."
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(14, 80)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblDescription.TabIndex = 8
        Me.lblDescription.Text = "Description:"
        '
        'txtDesc
        '
        Me.txtDesc.BackColor = System.Drawing.Color.White
        Me.txtDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(140, 78)
        Me.txtDesc.MaxLength = 90
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(452, 44)
        Me.txtDesc.TabIndex = 3
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(14, 130)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(36, 13)
        Me.lblAddress.TabIndex = 10
        Me.lblAddress.Text = "Place:"
        '
        'lblEvent
        '
        Me.lblEvent.AutoSize = True
        Me.lblEvent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEvent.Location = New System.Drawing.Point(14, 28)
        Me.lblEvent.Name = "lblEvent"
        Me.lblEvent.Size = New System.Drawing.Size(39, 13)
        Me.lblEvent.TabIndex = 0
        Me.lblEvent.Text = "Attribute:"
        '
        'txtDate
        '
        Me.txtDate.BackColor = System.Drawing.Color.White
        Me.txtDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.Location = New System.Drawing.Point(140, 52)
        Me.txtDate.MaxLength = 35
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(452, 21)
        Me.txtDate.TabIndex = 1
        '
        'btnEvent
        '
        Me.btnEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEvent.Location = New System.Drawing.Point(334, 162)
        Me.btnEvent.Name = "btnEvent"
        Me.btnEvent.Size = New System.Drawing.Size(136, 21)
        Me.btnEvent.TabIndex = 2
        Me.btnEvent.Text = "Manage Event Definition"
        Me.btnEvent.Visible = False
        '
        'errProvider
        '
        Me.errProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errProvider.ContainerControl = Me
        '
        'frmAttributes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(624, 491)
        Me.Controls.Add(Me.pnlAttribute)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAttributes"
        Me.Text = "Individual Attribute"
        Me.pnlAttribute.ResumeLayout(False)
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
        CType(Me.radcboAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

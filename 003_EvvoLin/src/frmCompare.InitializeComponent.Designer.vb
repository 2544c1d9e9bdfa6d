Imports GlacialComponents.Controls
Partial Class frmCompare
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompare))
        Dim colTitle As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colType As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colFilename As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSelect As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colTitle2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colType2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colFilename2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLItem4 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GLSubItem1 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem2 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem8 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem12 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim Column3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim Column1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim Column2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSelect4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colTitle7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colAgency As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSource As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLItem5 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GLSubItem13 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem14 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem15 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem16 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim colDescription As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSelect2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDescription3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colEventDetailID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colTag As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLItem3 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GLSubItem17 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem3 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem4 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem5 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim colDescription2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDate As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colPlace As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colCauseOfEvent As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colTag2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colEventDetailID2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSelect3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDescription4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDate2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colPlace2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colCauseOfEvent3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colTag3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colEventDetailID3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLItem1 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GLSubItem6 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem7 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem9 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem10 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem11 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem18 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem19 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim colLastName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colGivenName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colNickname As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSelect5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colLastName6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colGivenName6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colNickname6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLItem2 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GLSubItem20 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem21 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem22 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem23 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim colID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colFirstName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSurname As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colPersonalNameID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlViewPortBottom = New System.Windows.Forms.Panel
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.pnlViewPort = New System.Windows.Forms.Panel
        Me.pnlPersonal_Info = New System.Windows.Forms.Panel
        Me.tbrIndNotes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.optDShared2 = New System.Windows.Forms.RadioButton
        Me.optDShared1 = New System.Windows.Forms.RadioButton
        Me.optDShared3 = New System.Windows.Forms.RadioButton
        Me.optDPublic = New System.Windows.Forms.RadioButton
        Me.optDPrivate = New System.Windows.Forms.RadioButton
        Me.lblDNotesCat = New System.Windows.Forms.Label
        Me.optDImportLogs = New System.Windows.Forms.RadioButton
        Me.txtDNotes = New System.Windows.Forms.RichTextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.optSShared2 = New System.Windows.Forms.RadioButton
        Me.optSShared1 = New System.Windows.Forms.RadioButton
        Me.optSShared3 = New System.Windows.Forms.RadioButton
        Me.optSPublic = New System.Windows.Forms.RadioButton
        Me.optSPrivate = New System.Windows.Forms.RadioButton
        Me.lblSNotesCat = New System.Windows.Forms.Label
        Me.optSImportLogs = New System.Windows.Forms.RadioButton
        Me.chkSNotes = New System.Windows.Forms.CheckBox
        Me.txtSNotes = New System.Windows.Forms.RichTextBox
        Me.tbrSIndMultimedia = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lstDMultimedia = New GlacialComponents.Controls.GlacialList
        Me.lstSMultimedia = New GlacialComponents.Controls.GlacialList
        Me.tbrSIndSource = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lstDIndSource = New GlacialComponents.Controls.GlacialList
        Me.lstSIndSource = New GlacialComponents.Controls.GlacialList
        Me.tbrSIndAttributes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lstDIndAttributes = New GlacialComponents.Controls.GlacialList
        Me.lstSIndAttributes = New GlacialComponents.Controls.GlacialList
        Me.tbrSIndEvents = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lstDIndEvents = New GlacialComponents.Controls.GlacialList
        Me.lstSIndEvents = New GlacialComponents.Controls.GlacialList
        Me.tbrSIndNames = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.lstDIndNames = New GlacialComponents.Controls.GlacialList
        Me.lstSIndNames = New GlacialComponents.Controls.GlacialList
        Me.tbrSGeneralInfo = New System.Windows.Forms.Panel
        Me.txtDReference = New System.Windows.Forms.TextBox
        Me.lblDReference = New System.Windows.Forms.Label
        Me.txtDAddress = New System.Windows.Forms.TextBox
        Me.lblDAddress = New System.Windows.Forms.Label
        Me.chkSAddress = New System.Windows.Forms.CheckBox
        Me.txtSAddress = New System.Windows.Forms.TextBox
        Me.lblSAddress = New System.Windows.Forms.Label
        Me.chkSReference = New System.Windows.Forms.CheckBox
        Me.lblSReference = New System.Windows.Forms.Label
        Me.txtSReference = New System.Windows.Forms.TextBox
        Me.txtDIndSex = New System.Windows.Forms.TextBox
        Me.txtDIndName = New System.Windows.Forms.TextBox
        Me.lblDSex = New System.Windows.Forms.Label
        Me.lblDIndName = New System.Windows.Forms.Label
        Me.DPicPhoto = New System.Windows.Forms.PictureBox
        Me.SPicPhoto = New System.Windows.Forms.PictureBox
        Me.lblSSex = New System.Windows.Forms.Label
        Me.chkSSex = New System.Windows.Forms.CheckBox
        Me.txtSIndSex = New System.Windows.Forms.TextBox
        Me.txtSIndName = New System.Windows.Forms.TextBox
        Me.lblSIndName = New System.Windows.Forms.Label
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.grpListContent = New System.Windows.Forms.GroupBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.lblOr = New System.Windows.Forms.Label
        Me.txtName2 = New System.Windows.Forms.TextBox
        Me.txtName1 = New System.Windows.Forms.TextBox
        Me.AllNameContains = New System.Windows.Forms.RadioButton
        Me.optAllCompleName = New System.Windows.Forms.RadioButton
        Me.optAllSurname = New System.Windows.Forms.RadioButton
        Me.optAllGivenName = New System.Windows.Forms.RadioButton
        Me.optAllPerson = New System.Windows.Forms.RadioButton
        Me.pnlSearchView = New System.Windows.Forms.Panel
        Me.txtSearchString = New System.Windows.Forms.TextBox
        Me.cboSearchFor = New System.Windows.Forms.ComboBox
        Me.lblSearchFor = New System.Windows.Forms.Label
        Me.lstSearch = New GlacialComponents.Controls.GlacialList
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.CmnuLoadPerson = New System.Windows.Forms.MenuItem
        Me.CmnuOnSource = New System.Windows.Forms.MenuItem
        Me.CmnuOnDestination = New System.Windows.Forms.MenuItem
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.mnuLoadPerson = New Telerik.WinControls.UI.RadApplicationMenuButtonElement
        Me.mnuOnSource = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuOnDestination = New Telerik.WinControls.UI.RadMenuItem
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnMerge = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.Panel1.SuspendLayout()
        Me.pnlViewPortBottom.SuspendLayout()
        Me.XpCaptionPane1.SuspendLayout()
        Me.pnlViewPort.SuspendLayout()
        Me.pnlPersonal_Info.SuspendLayout()
        Me.tbrIndNotes.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tbrSIndMultimedia.SuspendLayout()
        Me.tbrSIndSource.SuspendLayout()
        Me.tbrSIndAttributes.SuspendLayout()
        Me.tbrSIndEvents.SuspendLayout()
        Me.tbrSIndNames.SuspendLayout()
        Me.tbrSGeneralInfo.SuspendLayout()
        CType(Me.DPicPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SPicPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        Me.grpListContent.SuspendLayout()
        Me.pnlSearchView.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.pnlViewPortBottom)
        Me.Panel1.Controls.Add(Me.pnlSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(807, 693)
        Me.Panel1.TabIndex = 13
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 507)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(807, 2)
        Me.Splitter1.TabIndex = 7
        Me.Splitter1.TabStop = False
        '
        'pnlViewPortBottom
        '
        Me.pnlViewPortBottom.Controls.Add(Me.XpCaptionPane1)
        Me.pnlViewPortBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlViewPortBottom.Location = New System.Drawing.Point(0, 0)
        Me.pnlViewPortBottom.Name = "pnlViewPortBottom"
        Me.pnlViewPortBottom.Size = New System.Drawing.Size(807, 509)
        Me.pnlViewPortBottom.TabIndex = 6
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
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(797, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Source (Individual Record)                                                                                        Destination(Individual Record)"
        Me.XpCaptionPane1.CaptionText = "Source (Individual Record)                                                                                        Destination(Individual Record)"
        Me.XpCaptionPane1.Controls.Add(Me.pnlViewPort)
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(799, 505)
        Me.XpCaptionPane1.TabIndex = 3
        '
        'pnlViewPort
        '
        Me.pnlViewPort.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlViewPort.Controls.Add(Me.pnlPersonal_Info)
        Me.pnlViewPort.Location = New System.Drawing.Point(2, 30)
        Me.pnlViewPort.Name = "pnlViewPort"
        Me.pnlViewPort.Size = New System.Drawing.Size(795, 473)
        Me.pnlViewPort.TabIndex = 1
        '
        'pnlPersonal_Info
        '
        Me.pnlPersonal_Info.AutoScroll = True
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndNotes)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrSIndMultimedia)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrSIndSource)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrSIndAttributes)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrSIndEvents)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrSIndNames)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrSGeneralInfo)
        Me.pnlPersonal_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPersonal_Info.Location = New System.Drawing.Point(0, 0)
        Me.pnlPersonal_Info.Name = "pnlPersonal_Info"
        Me.pnlPersonal_Info.Size = New System.Drawing.Size(795, 473)
        Me.pnlPersonal_Info.TabIndex = 87
        '
        'tbrIndNotes
        '
        Me.tbrIndNotes.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndNotes.Controls.Add(Me.Panel5)
        Me.tbrIndNotes.Controls.Add(Me.txtDNotes)
        Me.tbrIndNotes.Controls.Add(Me.Panel4)
        Me.tbrIndNotes.Controls.Add(Me.chkSNotes)
        Me.tbrIndNotes.Controls.Add(Me.txtSNotes)
        Me.tbrIndNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrIndNotes.HeaderText = "Notes"
        Me.tbrIndNotes.Location = New System.Drawing.Point(0, 824)
        Me.tbrIndNotes.Name = "tbrIndNotes"
        Me.tbrIndNotes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndNotes.Size = New System.Drawing.Size(778, 216)
        Me.tbrIndNotes.TabIndex = 10
        Me.tbrIndNotes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.BodyFont = CType(New System.Drawing.Font("Tahoma", 8.0!), System.Drawing.Font)
        Me.tbrIndNotes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrIndNotes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.HeaderFont = CType(New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold), System.Drawing.Font)
        Me.tbrIndNotes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrIndNotes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrIndNotes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.optDShared2)
        Me.Panel5.Controls.Add(Me.optDShared1)
        Me.Panel5.Controls.Add(Me.optDShared3)
        Me.Panel5.Controls.Add(Me.optDPublic)
        Me.Panel5.Controls.Add(Me.optDPrivate)
        Me.Panel5.Controls.Add(Me.lblDNotesCat)
        Me.Panel5.Controls.Add(Me.optDImportLogs)
        Me.Panel5.Location = New System.Drawing.Point(670, 57)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(102, 154)
        Me.Panel5.TabIndex = 104
        '
        'optDShared2
        '
        Me.optDShared2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDShared2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDShared2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDShared2.Location = New System.Drawing.Point(6, 86)
        Me.optDShared2.Name = "optDShared2"
        Me.optDShared2.Size = New System.Drawing.Size(90, 20)
        Me.optDShared2.TabIndex = 6
        Me.optDShared2.Text = "Shared 2"
        Me.optDShared2.UseVisualStyleBackColor = False
        '
        'optDShared1
        '
        Me.optDShared1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDShared1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDShared1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDShared1.Location = New System.Drawing.Point(6, 64)
        Me.optDShared1.Name = "optDShared1"
        Me.optDShared1.Size = New System.Drawing.Size(90, 20)
        Me.optDShared1.TabIndex = 5
        Me.optDShared1.Text = "Shared 1"
        Me.optDShared1.UseVisualStyleBackColor = False
        '
        'optDShared3
        '
        Me.optDShared3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDShared3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDShared3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDShared3.Location = New System.Drawing.Point(6, 108)
        Me.optDShared3.Name = "optDShared3"
        Me.optDShared3.Size = New System.Drawing.Size(90, 20)
        Me.optDShared3.TabIndex = 7
        Me.optDShared3.Text = "Shared 3"
        Me.optDShared3.UseVisualStyleBackColor = False
        '
        'optDPublic
        '
        Me.optDPublic.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDPublic.Checked = True
        Me.optDPublic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDPublic.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDPublic.Location = New System.Drawing.Point(6, 20)
        Me.optDPublic.Name = "optDPublic"
        Me.optDPublic.Size = New System.Drawing.Size(90, 20)
        Me.optDPublic.TabIndex = 3
        Me.optDPublic.TabStop = True
        Me.optDPublic.Text = "Public"
        Me.optDPublic.UseVisualStyleBackColor = False
        '
        'optDPrivate
        '
        Me.optDPrivate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDPrivate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDPrivate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDPrivate.Location = New System.Drawing.Point(6, 42)
        Me.optDPrivate.Name = "optDPrivate"
        Me.optDPrivate.Size = New System.Drawing.Size(90, 20)
        Me.optDPrivate.TabIndex = 4
        Me.optDPrivate.Text = "Private"
        Me.optDPrivate.UseVisualStyleBackColor = False
        '
        'lblDNotesCat
        '
        Me.lblDNotesCat.AutoSize = True
        Me.lblDNotesCat.BackColor = System.Drawing.Color.Transparent
        Me.lblDNotesCat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNotesCat.Location = New System.Drawing.Point(4, 2)
        Me.lblDNotesCat.Name = "lblDNotesCat"
        Me.lblDNotesCat.Size = New System.Drawing.Size(97, 13)
        Me.lblDNotesCat.TabIndex = 8
        Me.lblDNotesCat.Text = "Notes Category:"
        '
        'optDImportLogs
        '
        Me.optDImportLogs.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optDImportLogs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDImportLogs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDImportLogs.Location = New System.Drawing.Point(6, 130)
        Me.optDImportLogs.Name = "optDImportLogs"
        Me.optDImportLogs.Size = New System.Drawing.Size(90, 20)
        Me.optDImportLogs.TabIndex = 9
        Me.optDImportLogs.Text = "Import Logs"
        Me.optDImportLogs.UseVisualStyleBackColor = False
        '
        'txtDNotes
        '
        Me.txtDNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDNotes.BackColor = System.Drawing.Color.White
        Me.txtDNotes.Location = New System.Drawing.Point(407, 62)
        Me.txtDNotes.Name = "txtDNotes"
        Me.txtDNotes.ReadOnly = True
        Me.txtDNotes.Size = New System.Drawing.Size(256, 150)
        Me.txtDNotes.TabIndex = 103
        Me.txtDNotes.Text = ""
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optSShared2)
        Me.Panel4.Controls.Add(Me.optSShared1)
        Me.Panel4.Controls.Add(Me.optSShared3)
        Me.Panel4.Controls.Add(Me.optSPublic)
        Me.Panel4.Controls.Add(Me.optSPrivate)
        Me.Panel4.Controls.Add(Me.lblSNotesCat)
        Me.Panel4.Controls.Add(Me.optSImportLogs)
        Me.Panel4.Location = New System.Drawing.Point(267, 60)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(102, 154)
        Me.Panel4.TabIndex = 102
        '
        'optSShared2
        '
        Me.optSShared2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSShared2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSShared2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSShared2.Location = New System.Drawing.Point(6, 86)
        Me.optSShared2.Name = "optSShared2"
        Me.optSShared2.Size = New System.Drawing.Size(90, 20)
        Me.optSShared2.TabIndex = 6
        Me.optSShared2.Text = "Shared 2"
        Me.optSShared2.UseVisualStyleBackColor = False
        '
        'optSShared1
        '
        Me.optSShared1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSShared1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSShared1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSShared1.Location = New System.Drawing.Point(6, 64)
        Me.optSShared1.Name = "optSShared1"
        Me.optSShared1.Size = New System.Drawing.Size(90, 20)
        Me.optSShared1.TabIndex = 5
        Me.optSShared1.Text = "Shared 1"
        Me.optSShared1.UseVisualStyleBackColor = False
        '
        'optSShared3
        '
        Me.optSShared3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSShared3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSShared3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSShared3.Location = New System.Drawing.Point(6, 108)
        Me.optSShared3.Name = "optSShared3"
        Me.optSShared3.Size = New System.Drawing.Size(90, 20)
        Me.optSShared3.TabIndex = 7
        Me.optSShared3.Text = "Shared 3"
        Me.optSShared3.UseVisualStyleBackColor = False
        '
        'optSPublic
        '
        Me.optSPublic.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSPublic.Checked = True
        Me.optSPublic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSPublic.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSPublic.Location = New System.Drawing.Point(6, 20)
        Me.optSPublic.Name = "optSPublic"
        Me.optSPublic.Size = New System.Drawing.Size(90, 20)
        Me.optSPublic.TabIndex = 3
        Me.optSPublic.TabStop = True
        Me.optSPublic.Text = "Public"
        Me.optSPublic.UseVisualStyleBackColor = False
        '
        'optSPrivate
        '
        Me.optSPrivate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSPrivate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSPrivate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSPrivate.Location = New System.Drawing.Point(6, 42)
        Me.optSPrivate.Name = "optSPrivate"
        Me.optSPrivate.Size = New System.Drawing.Size(90, 20)
        Me.optSPrivate.TabIndex = 4
        Me.optSPrivate.Text = "Private"
        Me.optSPrivate.UseVisualStyleBackColor = False
        '
        'lblSNotesCat
        '
        Me.lblSNotesCat.AutoSize = True
        Me.lblSNotesCat.BackColor = System.Drawing.Color.Transparent
        Me.lblSNotesCat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSNotesCat.Location = New System.Drawing.Point(4, 2)
        Me.lblSNotesCat.Name = "lblSNotesCat"
        Me.lblSNotesCat.Size = New System.Drawing.Size(97, 13)
        Me.lblSNotesCat.TabIndex = 8
        Me.lblSNotesCat.Text = "Notes Category:"
        '
        'optSImportLogs
        '
        Me.optSImportLogs.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.optSImportLogs.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSImportLogs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSImportLogs.Location = New System.Drawing.Point(6, 130)
        Me.optSImportLogs.Name = "optSImportLogs"
        Me.optSImportLogs.Size = New System.Drawing.Size(90, 20)
        Me.optSImportLogs.TabIndex = 9
        Me.optSImportLogs.Text = "Import Logs"
        Me.optSImportLogs.UseVisualStyleBackColor = False
        '
        'chkSNotes
        '
        Me.chkSNotes.BackColor = System.Drawing.Color.Transparent
        Me.chkSNotes.Enabled = False
        Me.chkSNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSNotes.ForeColor = System.Drawing.Color.Black
        Me.chkSNotes.Location = New System.Drawing.Point(5, 43)
        Me.chkSNotes.Name = "chkSNotes"
        Me.chkSNotes.Size = New System.Drawing.Size(104, 16)
        Me.chkSNotes.TabIndex = 101
        Me.chkSNotes.Text = "Include Notes"
        Me.chkSNotes.UseVisualStyleBackColor = False
        '
        'txtSNotes
        '
        Me.txtSNotes.BackColor = System.Drawing.Color.White
        Me.txtSNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSNotes.Location = New System.Drawing.Point(2, 64)
        Me.txtSNotes.Name = "txtSNotes"
        Me.txtSNotes.ReadOnly = True
        Me.txtSNotes.Size = New System.Drawing.Size(256, 150)
        Me.txtSNotes.TabIndex = 1
        Me.txtSNotes.Text = ""
        '
        'tbrSIndMultimedia
        '
        Me.tbrSIndMultimedia.BackColor = System.Drawing.Color.Transparent
        Me.tbrSIndMultimedia.Controls.Add(Me.lstDMultimedia)
        Me.tbrSIndMultimedia.Controls.Add(Me.lstSMultimedia)
        Me.tbrSIndMultimedia.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrSIndMultimedia.HeaderText = "Multimedia"
        Me.tbrSIndMultimedia.Location = New System.Drawing.Point(0, 688)
        Me.tbrSIndMultimedia.Name = "tbrSIndMultimedia"
        Me.tbrSIndMultimedia.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrSIndMultimedia.Size = New System.Drawing.Size(778, 136)
        Me.tbrSIndMultimedia.TabIndex = 7
        Me.tbrSIndMultimedia.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrSIndMultimedia.ThemeFormat.BodyFont = CType(New System.Drawing.Font("Tahoma", 8.0!), System.Drawing.Font)
        Me.tbrSIndMultimedia.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrSIndMultimedia.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrSIndMultimedia.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.tbrSIndMultimedia.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.tbrSIndMultimedia.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.tbrSIndMultimedia.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.tbrSIndMultimedia.ThemeFormat.HeaderFont = CType(New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold), System.Drawing.Font)
        Me.tbrSIndMultimedia.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrSIndMultimedia.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrSIndMultimedia.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrSIndMultimedia.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lstDMultimedia
        '
        Me.lstDMultimedia.BackColor = System.Drawing.SystemColors.Window
        colTitle.Name = "colTitle"
        colTitle.Text = "Title"
        colType.Name = "colType"
        colType.Text = "Type"
        colFilename.Name = "colFilename"
        colFilename.Text = "Filename"
        colFilename.Width = 400
        Me.lstDMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colTitle, colType, colFilename})
        Me.lstDMultimedia.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDMultimedia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDMultimedia.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstDMultimedia.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstDMultimedia.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDMultimedia.ImageList = Nothing
        Me.lstDMultimedia.Location = New System.Drawing.Point(389, 44)
        Me.lstDMultimedia.Name = "lstDMultimedia"
        Me.lstDMultimedia.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDMultimedia.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDMultimedia.Size = New System.Drawing.Size(385, 88)
        Me.lstDMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstDMultimedia.TabIndex = 4
        Me.lstDMultimedia.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstSMultimedia
        '
        Me.lstSMultimedia.BackColor = System.Drawing.SystemColors.Window
        colSelect.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        colSelect.CheckBoxes = True
        colSelect.Name = "colSelect"
        colSelect.Text = ""
        colSelect.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        colSelect.Width = 20
        colTitle2.Name = "colTitle"
        colTitle2.Text = "Title"
        colType2.Name = "colType"
        colType2.Text = "Type"
        colFilename2.Name = "colFilename"
        colFilename2.Text = "Filename"
        colFilename2.Width = 400
        Me.lstSMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colSelect, colTitle2, colType2, colFilename2})
        Me.lstSMultimedia.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSMultimedia.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstSMultimedia.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSMultimedia.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSMultimedia.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSMultimedia.ImageList = Nothing
        GLItem4.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GLSubItem1, GLSubItem2, GLSubItem8, GLSubItem12})
        GLItem4.Text = ""
        Me.lstSMultimedia.Items.AddRange(New GlacialComponents.Controls.GLItem() {GLItem4})
        Me.lstSMultimedia.Location = New System.Drawing.Point(4, 44)
        Me.lstSMultimedia.Name = "lstSMultimedia"
        Me.lstSMultimedia.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSMultimedia.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSMultimedia.Size = New System.Drawing.Size(385, 88)
        Me.lstSMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSMultimedia.TabIndex = 3
        Me.lstSMultimedia.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrSIndSource
        '
        Me.tbrSIndSource.BackColor = System.Drawing.Color.Transparent
        Me.tbrSIndSource.Controls.Add(Me.lstDIndSource)
        Me.tbrSIndSource.Controls.Add(Me.lstSIndSource)
        Me.tbrSIndSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrSIndSource.HeaderText = "Source Citation"
        Me.tbrSIndSource.Location = New System.Drawing.Point(0, 544)
        Me.tbrSIndSource.Name = "tbrSIndSource"
        Me.tbrSIndSource.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrSIndSource.Size = New System.Drawing.Size(778, 144)
        Me.tbrSIndSource.TabIndex = 6
        Me.tbrSIndSource.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrSIndSource.ThemeFormat.BodyFont = CType(New System.Drawing.Font("Tahoma", 8.0!), System.Drawing.Font)
        Me.tbrSIndSource.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrSIndSource.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrSIndSource.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown2"), System.Drawing.Bitmap)
        Me.tbrSIndSource.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight2"), System.Drawing.Bitmap)
        Me.tbrSIndSource.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp2"), System.Drawing.Bitmap)
        Me.tbrSIndSource.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight2"), System.Drawing.Bitmap)
        Me.tbrSIndSource.ThemeFormat.HeaderFont = CType(New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold), System.Drawing.Font)
        Me.tbrSIndSource.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrSIndSource.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrSIndSource.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrSIndSource.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lstDIndSource
        '
        Me.lstDIndSource.BackColor = System.Drawing.SystemColors.Window
        Column3.Name = "Column3"
        Column3.Text = "Title"
        Column3.Width = 150
        Column1.Name = "Column1"
        Column1.Text = "Agency"
        Column2.Name = "Column2"
        Column2.Text = "Source Originator"
        Column2.Width = 200
        Me.lstDIndSource.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {Column3, Column1, Column2})
        Me.lstDIndSource.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDIndSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDIndSource.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstDIndSource.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstDIndSource.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDIndSource.ImageList = Nothing
        Me.lstDIndSource.Location = New System.Drawing.Point(389, 44)
        Me.lstDIndSource.Name = "lstDIndSource"
        Me.lstDIndSource.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDIndSource.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDIndSource.Size = New System.Drawing.Size(385, 96)
        Me.lstDIndSource.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstDIndSource.TabIndex = 6
        Me.lstDIndSource.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstSIndSource
        '
        Me.lstSIndSource.BackColor = System.Drawing.SystemColors.Window
        colSelect4.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        colSelect4.CheckBoxes = True
        colSelect4.Name = "colSelect"
        colSelect4.Text = ""
        colSelect4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        colSelect4.Width = 20
        colTitle7.Name = "colTitle"
        colTitle7.Text = "Title"
        colTitle7.Width = 150
        colAgency.Name = "colAgency"
        colAgency.Text = "Agency"
        colSource.Name = "colSource"
        colSource.Text = "Source Originator"
        colSource.Width = 200
        Me.lstSIndSource.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colSelect4, colTitle7, colAgency, colSource})
        Me.lstSIndSource.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSIndSource.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstSIndSource.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSIndSource.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSIndSource.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSIndSource.ImageList = Nothing
        GLItem5.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GLSubItem13, GLSubItem14, GLSubItem15, GLSubItem16})
        GLItem5.Text = ""
        Me.lstSIndSource.Items.AddRange(New GlacialComponents.Controls.GLItem() {GLItem5})
        Me.lstSIndSource.Location = New System.Drawing.Point(4, 44)
        Me.lstSIndSource.Name = "lstSIndSource"
        Me.lstSIndSource.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSIndSource.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSIndSource.Size = New System.Drawing.Size(385, 96)
        Me.lstSIndSource.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSIndSource.TabIndex = 5
        Me.lstSIndSource.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrSIndAttributes
        '
        Me.tbrSIndAttributes.BackColor = System.Drawing.Color.Transparent
        Me.tbrSIndAttributes.Controls.Add(Me.lstDIndAttributes)
        Me.tbrSIndAttributes.Controls.Add(Me.lstSIndAttributes)
        Me.tbrSIndAttributes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrSIndAttributes.HeaderText = "Attributes"
        Me.tbrSIndAttributes.Location = New System.Drawing.Point(0, 408)
        Me.tbrSIndAttributes.Name = "tbrSIndAttributes"
        Me.tbrSIndAttributes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrSIndAttributes.Size = New System.Drawing.Size(778, 136)
        Me.tbrSIndAttributes.TabIndex = 5
        Me.tbrSIndAttributes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrSIndAttributes.ThemeFormat.BodyFont = CType(New System.Drawing.Font("Tahoma", 8.0!), System.Drawing.Font)
        Me.tbrSIndAttributes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrSIndAttributes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrSIndAttributes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown3"), System.Drawing.Bitmap)
        Me.tbrSIndAttributes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight3"), System.Drawing.Bitmap)
        Me.tbrSIndAttributes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp3"), System.Drawing.Bitmap)
        Me.tbrSIndAttributes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight3"), System.Drawing.Bitmap)
        Me.tbrSIndAttributes.ThemeFormat.HeaderFont = CType(New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold), System.Drawing.Font)
        Me.tbrSIndAttributes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrSIndAttributes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrSIndAttributes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrSIndAttributes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lstDIndAttributes
        '
        Me.lstDIndAttributes.BackColor = System.Drawing.SystemColors.Window
        colDescription.Name = "colDescription"
        colDescription.Text = "Description"
        colDescription.Width = 600
        Me.lstDIndAttributes.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colDescription})
        Me.lstDIndAttributes.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDIndAttributes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDIndAttributes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDIndAttributes.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstDIndAttributes.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstDIndAttributes.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDIndAttributes.ImageList = Nothing
        Me.lstDIndAttributes.Location = New System.Drawing.Point(389, 44)
        Me.lstDIndAttributes.Name = "lstDIndAttributes"
        Me.lstDIndAttributes.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDIndAttributes.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDIndAttributes.Size = New System.Drawing.Size(385, 88)
        Me.lstDIndAttributes.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstDIndAttributes.TabIndex = 4
        Me.lstDIndAttributes.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstSIndAttributes
        '
        Me.lstSIndAttributes.BackColor = System.Drawing.SystemColors.Window
        colSelect2.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        colSelect2.CheckBoxes = True
        colSelect2.Name = "colSelect"
        colSelect2.Text = ""
        colSelect2.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        colSelect2.Width = 20
        colDescription3.Name = "colDescription"
        colDescription3.Text = "Description"
        colDescription3.Width = 600
        colEventDetailID.Name = "colEventDetailID"
        colEventDetailID.Text = ""
        colEventDetailID.Visible = False
        colEventDetailID.Width = 0
        colTag.Name = "colTag"
        colTag.Text = ""
        colTag.Visible = False
        colTag.Width = 0
        Me.lstSIndAttributes.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colSelect2, colDescription3, colEventDetailID, colTag})
        Me.lstSIndAttributes.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSIndAttributes.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstSIndAttributes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSIndAttributes.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSIndAttributes.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSIndAttributes.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSIndAttributes.ImageList = Nothing
        GLItem3.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GLSubItem17, GLSubItem3, GLSubItem4, GLSubItem5})
        GLItem3.Text = ""
        Me.lstSIndAttributes.Items.AddRange(New GlacialComponents.Controls.GLItem() {GLItem3})
        Me.lstSIndAttributes.Location = New System.Drawing.Point(4, 44)
        Me.lstSIndAttributes.Name = "lstSIndAttributes"
        Me.lstSIndAttributes.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSIndAttributes.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSIndAttributes.Size = New System.Drawing.Size(385, 88)
        Me.lstSIndAttributes.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSIndAttributes.TabIndex = 3
        Me.lstSIndAttributes.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrSIndEvents
        '
        Me.tbrSIndEvents.BackColor = System.Drawing.Color.Transparent
        Me.tbrSIndEvents.Controls.Add(Me.lstDIndEvents)
        Me.tbrSIndEvents.Controls.Add(Me.lstSIndEvents)
        Me.tbrSIndEvents.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrSIndEvents.HeaderText = "Events/Facts"
        Me.tbrSIndEvents.Location = New System.Drawing.Point(0, 256)
        Me.tbrSIndEvents.Name = "tbrSIndEvents"
        Me.tbrSIndEvents.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrSIndEvents.Size = New System.Drawing.Size(778, 152)
        Me.tbrSIndEvents.TabIndex = 4
        Me.tbrSIndEvents.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrSIndEvents.ThemeFormat.BodyFont = CType(New System.Drawing.Font("Tahoma", 8.0!), System.Drawing.Font)
        Me.tbrSIndEvents.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrSIndEvents.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrSIndEvents.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown4"), System.Drawing.Bitmap)
        Me.tbrSIndEvents.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight4"), System.Drawing.Bitmap)
        Me.tbrSIndEvents.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp4"), System.Drawing.Bitmap)
        Me.tbrSIndEvents.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight4"), System.Drawing.Bitmap)
        Me.tbrSIndEvents.ThemeFormat.HeaderFont = CType(New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold), System.Drawing.Font)
        Me.tbrSIndEvents.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrSIndEvents.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrSIndEvents.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrSIndEvents.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lstDIndEvents
        '
        Me.lstDIndEvents.BackColor = System.Drawing.SystemColors.Window
        colDescription2.Name = "colDescription"
        colDescription2.Text = "Description"
        colDescription2.Width = 120
        colDate.Name = "colDate"
        colDate.Text = "Date"
        colPlace.Name = "colPlace"
        colPlace.Text = "Place"
        colPlace.Width = 160
        colCauseOfEvent.Name = "colCauseOfEvent"
        colCauseOfEvent.Text = "Cause Of Event"
        colCauseOfEvent.Width = 170
        colTag2.Name = "colTag"
        colTag2.Text = "Column"
        colTag2.Width = 0
        colEventDetailID2.Name = "colEventDetailID"
        colEventDetailID2.Text = ""
        colEventDetailID2.Visible = False
        colEventDetailID2.Width = 0
        Me.lstDIndEvents.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colDescription2, colDate, colPlace, colCauseOfEvent, colTag2, colEventDetailID2})
        Me.lstDIndEvents.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDIndEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDIndEvents.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstDIndEvents.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstDIndEvents.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDIndEvents.ImageList = Nothing
        Me.lstDIndEvents.Location = New System.Drawing.Point(389, 44)
        Me.lstDIndEvents.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.lstDIndEvents.Name = "lstDIndEvents"
        Me.lstDIndEvents.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDIndEvents.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDIndEvents.Size = New System.Drawing.Size(385, 104)
        Me.lstDIndEvents.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstDIndEvents.TabIndex = 3
        Me.lstDIndEvents.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstSIndEvents
        '
        Me.lstSIndEvents.BackColor = System.Drawing.SystemColors.Window
        colSelect3.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        colSelect3.CheckBoxes = True
        colSelect3.Name = "colSelect"
        colSelect3.Text = ""
        colSelect3.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        colSelect3.Width = 20
        colDescription4.Name = "colDescription"
        colDescription4.Text = "Description"
        colDescription4.Width = 120
        colDate2.Name = "colDate"
        colDate2.Text = "Date"
        colPlace2.Name = "colPlace"
        colPlace2.Text = "Place"
        colPlace2.Width = 160
        colCauseOfEvent3.Name = "colCauseOfEvent"
        colCauseOfEvent3.Text = "Cause Of Event"
        colCauseOfEvent3.Width = 170
        colTag3.Name = "colTag"
        colTag3.Text = "Column"
        colTag3.Width = 0
        colEventDetailID3.Name = "colEventDetailID"
        colEventDetailID3.Text = ""
        colEventDetailID3.Visible = False
        colEventDetailID3.Width = 0
        Me.lstSIndEvents.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colSelect3, colDescription4, colDate2, colPlace2, colCauseOfEvent3, colTag3, colEventDetailID3})
        Me.lstSIndEvents.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSIndEvents.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstSIndEvents.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSIndEvents.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSIndEvents.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSIndEvents.ImageList = Nothing
        GLItem1.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GLSubItem6, GLSubItem7, GLSubItem9, GLSubItem10, GLSubItem11, GLSubItem18, GLSubItem19})
        GLItem1.Text = ""
        Me.lstSIndEvents.Items.AddRange(New GlacialComponents.Controls.GLItem() {GLItem1})
        Me.lstSIndEvents.Location = New System.Drawing.Point(4, 44)
        Me.lstSIndEvents.Name = "lstSIndEvents"
        Me.lstSIndEvents.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSIndEvents.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSIndEvents.Size = New System.Drawing.Size(385, 104)
        Me.lstSIndEvents.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSIndEvents.TabIndex = 2
        Me.lstSIndEvents.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrSIndNames
        '
        Me.tbrSIndNames.BackColor = System.Drawing.Color.Transparent
        Me.tbrSIndNames.Controls.Add(Me.lstDIndNames)
        Me.tbrSIndNames.Controls.Add(Me.lstSIndNames)
        Me.tbrSIndNames.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrSIndNames.HeaderText = "Alternate Names"
        Me.tbrSIndNames.Location = New System.Drawing.Point(0, 120)
        Me.tbrSIndNames.Name = "tbrSIndNames"
        Me.tbrSIndNames.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrSIndNames.Size = New System.Drawing.Size(778, 136)
        Me.tbrSIndNames.TabIndex = 2
        Me.tbrSIndNames.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrSIndNames.ThemeFormat.BodyFont = CType(New System.Drawing.Font("Tahoma", 8.0!), System.Drawing.Font)
        Me.tbrSIndNames.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.tbrSIndNames.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrSIndNames.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown5"), System.Drawing.Bitmap)
        Me.tbrSIndNames.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight5"), System.Drawing.Bitmap)
        Me.tbrSIndNames.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp5"), System.Drawing.Bitmap)
        Me.tbrSIndNames.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight5"), System.Drawing.Bitmap)
        Me.tbrSIndNames.ThemeFormat.HeaderFont = CType(New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold), System.Drawing.Font)
        Me.tbrSIndNames.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrSIndNames.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tbrSIndNames.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.tbrSIndNames.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'lstDIndNames
        '
        Me.lstDIndNames.BackColor = System.Drawing.SystemColors.Window
        colLastName.Name = "colLastName"
        colLastName.Text = "Last Name"
        colGivenName.Name = "colGivenName"
        colGivenName.Text = "Given Name"
        colNickname.Name = "colNickname"
        colNickname.Text = "Nickname"
        Me.lstDIndNames.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colLastName, colGivenName, colNickname})
        Me.lstDIndNames.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDIndNames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDIndNames.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDIndNames.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstDIndNames.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstDIndNames.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDIndNames.ImageList = Nothing
        Me.lstDIndNames.Location = New System.Drawing.Point(389, 44)
        Me.lstDIndNames.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.lstDIndNames.Name = "lstDIndNames"
        Me.lstDIndNames.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lstDIndNames.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDIndNames.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDIndNames.Size = New System.Drawing.Size(385, 88)
        Me.lstDIndNames.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstDIndNames.TabIndex = 2
        Me.lstDIndNames.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstSIndNames
        '
        Me.lstSIndNames.BackColor = System.Drawing.SystemColors.Window
        colSelect5.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        colSelect5.CheckBoxes = True
        colSelect5.Name = "colSelect"
        colSelect5.Text = ""
        colSelect5.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        colSelect5.Width = 20
        colLastName6.Name = "colLastName"
        colLastName6.Text = "Last Name"
        colGivenName6.Name = "colGivenName"
        colGivenName6.Text = "Given Name"
        colNickname6.Name = "colNickname"
        colNickname6.Text = "Nickname"
        Me.lstSIndNames.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colSelect5, colLastName6, colGivenName6, colNickname6})
        Me.lstSIndNames.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSIndNames.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstSIndNames.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSIndNames.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSIndNames.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSIndNames.ImageList = Nothing
        GLItem2.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GLSubItem20, GLSubItem21, GLSubItem22, GLSubItem23})
        GLItem2.Text = ""
        Me.lstSIndNames.Items.AddRange(New GlacialComponents.Controls.GLItem() {GLItem2})
        Me.lstSIndNames.Location = New System.Drawing.Point(4, 44)
        Me.lstSIndNames.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.lstSIndNames.Name = "lstSIndNames"
        Me.lstSIndNames.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.lstSIndNames.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSIndNames.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSIndNames.Size = New System.Drawing.Size(385, 88)
        Me.lstSIndNames.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSIndNames.TabIndex = 1
        Me.lstSIndNames.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrSGeneralInfo
        '
        Me.tbrSGeneralInfo.AutoScroll = True
        Me.tbrSGeneralInfo.BackColor = System.Drawing.Color.Transparent
        Me.tbrSGeneralInfo.Controls.Add(Me.txtDReference)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblDReference)
        Me.tbrSGeneralInfo.Controls.Add(Me.txtDAddress)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblDAddress)
        Me.tbrSGeneralInfo.Controls.Add(Me.chkSAddress)
        Me.tbrSGeneralInfo.Controls.Add(Me.txtSAddress)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblSAddress)
        Me.tbrSGeneralInfo.Controls.Add(Me.chkSReference)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblSReference)
        Me.tbrSGeneralInfo.Controls.Add(Me.txtSReference)
        Me.tbrSGeneralInfo.Controls.Add(Me.txtDIndSex)
        Me.tbrSGeneralInfo.Controls.Add(Me.txtDIndName)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblDSex)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblDIndName)
        Me.tbrSGeneralInfo.Controls.Add(Me.DPicPhoto)
        Me.tbrSGeneralInfo.Controls.Add(Me.SPicPhoto)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblSSex)
        Me.tbrSGeneralInfo.Controls.Add(Me.chkSSex)
        Me.tbrSGeneralInfo.Controls.Add(Me.txtSIndSex)
        Me.tbrSGeneralInfo.Controls.Add(Me.txtSIndName)
        Me.tbrSGeneralInfo.Controls.Add(Me.lblSIndName)
        Me.tbrSGeneralInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrSGeneralInfo.Location = New System.Drawing.Point(0, 0)
        Me.tbrSGeneralInfo.Name = "tbrSGeneralInfo"
        Me.tbrSGeneralInfo.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrSGeneralInfo.Size = New System.Drawing.Size(778, 120)
        Me.tbrSGeneralInfo.TabIndex = 1
        '
        'txtDReference
        '
        Me.txtDReference.Enabled = False
        Me.txtDReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDReference.Location = New System.Drawing.Point(669, 88)
        Me.txtDReference.Name = "txtDReference"
        Me.txtDReference.Size = New System.Drawing.Size(80, 21)
        Me.txtDReference.TabIndex = 121
        '
        'lblDReference
        '
        Me.lblDReference.AutoSize = True
        Me.lblDReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDReference.Location = New System.Drawing.Point(634, 88)
        Me.lblDReference.Name = "lblDReference"
        Me.lblDReference.Size = New System.Drawing.Size(36, 13)
        Me.lblDReference.TabIndex = 120
        Me.lblDReference.Text = "Ref.#"
        '
        'txtDAddress
        '
        Me.txtDAddress.Enabled = False
        Me.txtDAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDAddress.Location = New System.Drawing.Point(565, 36)
        Me.txtDAddress.Multiline = True
        Me.txtDAddress.Name = "txtDAddress"
        Me.txtDAddress.Size = New System.Drawing.Size(184, 44)
        Me.txtDAddress.TabIndex = 119
        '
        'lblDAddress
        '
        Me.lblDAddress.AutoSize = True
        Me.lblDAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDAddress.Location = New System.Drawing.Point(521, 40)
        Me.lblDAddress.Name = "lblDAddress"
        Me.lblDAddress.Size = New System.Drawing.Size(46, 13)
        Me.lblDAddress.TabIndex = 118
        Me.lblDAddress.Text = "Address"
        '
        'chkSAddress
        '
        Me.chkSAddress.Enabled = False
        Me.chkSAddress.ForeColor = System.Drawing.Color.Black
        Me.chkSAddress.Location = New System.Drawing.Point(173, 39)
        Me.chkSAddress.Name = "chkSAddress"
        Me.chkSAddress.Size = New System.Drawing.Size(16, 18)
        Me.chkSAddress.TabIndex = 117
        '
        'txtSAddress
        '
        Me.txtSAddress.Enabled = False
        Me.txtSAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSAddress.Location = New System.Drawing.Point(197, 36)
        Me.txtSAddress.Multiline = True
        Me.txtSAddress.Name = "txtSAddress"
        Me.txtSAddress.Size = New System.Drawing.Size(192, 44)
        Me.txtSAddress.TabIndex = 116
        '
        'lblSAddress
        '
        Me.lblSAddress.AutoSize = True
        Me.lblSAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSAddress.Location = New System.Drawing.Point(128, 40)
        Me.lblSAddress.Name = "lblSAddress"
        Me.lblSAddress.Size = New System.Drawing.Size(46, 13)
        Me.lblSAddress.TabIndex = 115
        Me.lblSAddress.Text = "Address"
        '
        'chkSReference
        '
        Me.chkSReference.Enabled = False
        Me.chkSReference.ForeColor = System.Drawing.Color.Black
        Me.chkSReference.Location = New System.Drawing.Point(293, 88)
        Me.chkSReference.Name = "chkSReference"
        Me.chkSReference.Size = New System.Drawing.Size(16, 18)
        Me.chkSReference.TabIndex = 114
        '
        'lblSReference
        '
        Me.lblSReference.AutoSize = True
        Me.lblSReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSReference.Location = New System.Drawing.Point(259, 88)
        Me.lblSReference.Name = "lblSReference"
        Me.lblSReference.Size = New System.Drawing.Size(36, 13)
        Me.lblSReference.TabIndex = 113
        Me.lblSReference.Text = "Ref.#"
        '
        'txtSReference
        '
        Me.txtSReference.Enabled = False
        Me.txtSReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSReference.Location = New System.Drawing.Point(309, 88)
        Me.txtSReference.Name = "txtSReference"
        Me.txtSReference.Size = New System.Drawing.Size(80, 21)
        Me.txtSReference.TabIndex = 112
        '
        'txtDIndSex
        '
        Me.txtDIndSex.Enabled = False
        Me.txtDIndSex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDIndSex.Location = New System.Drawing.Point(565, 88)
        Me.txtDIndSex.Name = "txtDIndSex"
        Me.txtDIndSex.Size = New System.Drawing.Size(64, 21)
        Me.txtDIndSex.TabIndex = 111
        '
        'txtDIndName
        '
        Me.txtDIndName.Enabled = False
        Me.txtDIndName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDIndName.Location = New System.Drawing.Point(565, 8)
        Me.txtDIndName.Name = "txtDIndName"
        Me.txtDIndName.Size = New System.Drawing.Size(184, 21)
        Me.txtDIndName.TabIndex = 110
        '
        'lblDSex
        '
        Me.lblDSex.AutoSize = True
        Me.lblDSex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDSex.Location = New System.Drawing.Point(525, 88)
        Me.lblDSex.Name = "lblDSex"
        Me.lblDSex.Size = New System.Drawing.Size(29, 13)
        Me.lblDSex.TabIndex = 109
        Me.lblDSex.Text = "Sex:"
        '
        'lblDIndName
        '
        Me.lblDIndName.AutoSize = True
        Me.lblDIndName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDIndName.Location = New System.Drawing.Point(525, 8)
        Me.lblDIndName.Name = "lblDIndName"
        Me.lblDIndName.Size = New System.Drawing.Size(38, 13)
        Me.lblDIndName.TabIndex = 108
        Me.lblDIndName.Text = "Name:"
        '
        'DPicPhoto
        '
        Me.DPicPhoto.BackColor = System.Drawing.Color.White
        Me.DPicPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DPicPhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DPicPhoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DPicPhoto.Location = New System.Drawing.Point(405, 8)
        Me.DPicPhoto.Name = "DPicPhoto"
        Me.DPicPhoto.Size = New System.Drawing.Size(115, 104)
        Me.DPicPhoto.TabIndex = 106
        Me.DPicPhoto.TabStop = False
        '
        'SPicPhoto
        '
        Me.SPicPhoto.BackColor = System.Drawing.Color.White
        Me.SPicPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SPicPhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SPicPhoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPicPhoto.Location = New System.Drawing.Point(8, 8)
        Me.SPicPhoto.Name = "SPicPhoto"
        Me.SPicPhoto.Size = New System.Drawing.Size(120, 104)
        Me.SPicPhoto.TabIndex = 104
        Me.SPicPhoto.TabStop = False
        '
        'lblSSex
        '
        Me.lblSSex.AutoSize = True
        Me.lblSSex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSex.Location = New System.Drawing.Point(131, 88)
        Me.lblSSex.Name = "lblSSex"
        Me.lblSSex.Size = New System.Drawing.Size(29, 13)
        Me.lblSSex.TabIndex = 103
        Me.lblSSex.Text = "Sex:"
        '
        'chkSSex
        '
        Me.chkSSex.Enabled = False
        Me.chkSSex.ForeColor = System.Drawing.Color.Black
        Me.chkSSex.Location = New System.Drawing.Point(173, 88)
        Me.chkSSex.Name = "chkSSex"
        Me.chkSSex.Size = New System.Drawing.Size(16, 18)
        Me.chkSSex.TabIndex = 102
        '
        'txtSIndSex
        '
        Me.txtSIndSex.Enabled = False
        Me.txtSIndSex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSIndSex.Location = New System.Drawing.Point(192, 88)
        Me.txtSIndSex.Name = "txtSIndSex"
        Me.txtSIndSex.Size = New System.Drawing.Size(61, 21)
        Me.txtSIndSex.TabIndex = 101
        '
        'txtSIndName
        '
        Me.txtSIndName.Enabled = False
        Me.txtSIndName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSIndName.Location = New System.Drawing.Point(173, 8)
        Me.txtSIndName.Name = "txtSIndName"
        Me.txtSIndName.Size = New System.Drawing.Size(216, 21)
        Me.txtSIndName.TabIndex = 4
        '
        'lblSIndName
        '
        Me.lblSIndName.AutoSize = True
        Me.lblSIndName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSIndName.Location = New System.Drawing.Point(133, 8)
        Me.lblSIndName.Name = "lblSIndName"
        Me.lblSIndName.Size = New System.Drawing.Size(38, 13)
        Me.lblSIndName.TabIndex = 0
        Me.lblSIndName.Text = "Name:"
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.XpCaptionPane2)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearch.Location = New System.Drawing.Point(0, 509)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(807, 184)
        Me.pnlSearch.TabIndex = 4
        '
        'XpCaptionPane2
        '
        Me.XpCaptionPane2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpCaptionPane2.CaptionControl.Active = True
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(917, 20)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionControl.Text = "Search"
        Me.XpCaptionPane2.CaptionText = "Search"
        Me.XpCaptionPane2.Controls.Add(Me.grpListContent)
        Me.XpCaptionPane2.Controls.Add(Me.pnlSearchView)
        Me.XpCaptionPane2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane2.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane2.Size = New System.Drawing.Size(919, 184)
        Me.XpCaptionPane2.TabIndex = 0
        '
        'grpListContent
        '
        Me.grpListContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpListContent.Controls.Add(Me.btnSearch)
        Me.grpListContent.Controls.Add(Me.lblOr)
        Me.grpListContent.Controls.Add(Me.txtName2)
        Me.grpListContent.Controls.Add(Me.txtName1)
        Me.grpListContent.Controls.Add(Me.AllNameContains)
        Me.grpListContent.Controls.Add(Me.optAllCompleName)
        Me.grpListContent.Controls.Add(Me.optAllSurname)
        Me.grpListContent.Controls.Add(Me.optAllGivenName)
        Me.grpListContent.Controls.Add(Me.optAllPerson)
        Me.grpListContent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpListContent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpListContent.Location = New System.Drawing.Point(8, 24)
        Me.grpListContent.Name = "grpListContent"
        Me.grpListContent.Size = New System.Drawing.Size(280, 152)
        Me.grpListContent.TabIndex = 23
        Me.grpListContent.TabStop = False
        Me.grpListContent.Text = "List Content"
        '
        'btnSearch
        '
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(208, 128)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(64, 21)
        Me.btnSearch.TabIndex = 161
        Me.btnSearch.Text = "Search"
        '
        'lblOr
        '
        Me.lblOr.AutoSize = True
        Me.lblOr.Location = New System.Drawing.Point(96, 131)
        Me.lblOr.Name = "lblOr"
        Me.lblOr.Size = New System.Drawing.Size(19, 13)
        Me.lblOr.TabIndex = 22
        Me.lblOr.Text = "Or"
        '
        'txtName2
        '
        Me.txtName2.Enabled = False
        Me.txtName2.Location = New System.Drawing.Point(120, 128)
        Me.txtName2.Name = "txtName2"
        Me.txtName2.Size = New System.Drawing.Size(80, 21)
        Me.txtName2.TabIndex = 21
        '
        'txtName1
        '
        Me.txtName1.Enabled = False
        Me.txtName1.Location = New System.Drawing.Point(8, 128)
        Me.txtName1.Name = "txtName1"
        Me.txtName1.Size = New System.Drawing.Size(80, 21)
        Me.txtName1.TabIndex = 20
        '
        'AllNameContains
        '
        Me.AllNameContains.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AllNameContains.Location = New System.Drawing.Point(8, 104)
        Me.AllNameContains.Name = "AllNameContains"
        Me.AllNameContains.Size = New System.Drawing.Size(264, 20)
        Me.AllNameContains.TabIndex = 5
        Me.AllNameContains.Text = "Person(s) whose name contains"
        '
        'optAllCompleName
        '
        Me.optAllCompleName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllCompleName.Location = New System.Drawing.Point(8, 85)
        Me.optAllCompleName.Name = "optAllCompleName"
        Me.optAllCompleName.Size = New System.Drawing.Size(264, 20)
        Me.optAllCompleName.TabIndex = 4
        Me.optAllCompleName.Text = "All with same complete name"
        '
        'optAllSurname
        '
        Me.optAllSurname.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllSurname.Location = New System.Drawing.Point(8, 64)
        Me.optAllSurname.Name = "optAllSurname"
        Me.optAllSurname.Size = New System.Drawing.Size(264, 20)
        Me.optAllSurname.TabIndex = 3
        Me.optAllSurname.Text = "All with same surname"
        '
        'optAllGivenName
        '
        Me.optAllGivenName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllGivenName.Location = New System.Drawing.Point(8, 43)
        Me.optAllGivenName.Name = "optAllGivenName"
        Me.optAllGivenName.Size = New System.Drawing.Size(264, 20)
        Me.optAllGivenName.TabIndex = 2
        Me.optAllGivenName.Text = "All with same given name"
        '
        'optAllPerson
        '
        Me.optAllPerson.Checked = True
        Me.optAllPerson.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllPerson.Location = New System.Drawing.Point(8, 24)
        Me.optAllPerson.Name = "optAllPerson"
        Me.optAllPerson.Size = New System.Drawing.Size(264, 20)
        Me.optAllPerson.TabIndex = 1
        Me.optAllPerson.TabStop = True
        Me.optAllPerson.Text = "All Person"
        '
        'pnlSearchView
        '
        Me.pnlSearchView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSearchView.Controls.Add(Me.txtSearchString)
        Me.pnlSearchView.Controls.Add(Me.cboSearchFor)
        Me.pnlSearchView.Controls.Add(Me.lblSearchFor)
        Me.pnlSearchView.Controls.Add(Me.lstSearch)
        Me.pnlSearchView.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSearchView.Location = New System.Drawing.Point(288, 16)
        Me.pnlSearchView.Name = "pnlSearchView"
        Me.pnlSearchView.Size = New System.Drawing.Size(511, 160)
        Me.pnlSearchView.TabIndex = 1
        '
        'txtSearchString
        '
        Me.txtSearchString.Location = New System.Drawing.Point(192, 11)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(216, 21)
        Me.txtSearchString.TabIndex = 19
        '
        'cboSearchFor
        '
        Me.cboSearchFor.ItemHeight = 13
        Me.cboSearchFor.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearchFor.Location = New System.Drawing.Point(72, 11)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(112, 21)
        Me.cboSearchFor.TabIndex = 18
        Me.cboSearchFor.Text = "ID"
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Location = New System.Drawing.Point(8, 17)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(63, 13)
        Me.lblSearchFor.TabIndex = 17
        Me.lblSearchFor.Text = "Search For:"
        '
        'lstSearch
        '
        Me.lstSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSearch.BackColor = System.Drawing.SystemColors.Window
        colID.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        colID.Name = "colID"
        colID.Text = "ID"
        colID.Width = 30
        colFirstName.Name = "colFirstName"
        colFirstName.Text = "Given Name"
        colFirstName.Width = 150
        colSurname.Name = "colSurname"
        colSurname.Text = "Surname"
        colSurname.Width = 150
        colPersonalNameID.Name = "colPersonalNameID"
        colPersonalNameID.Text = ""
        colPersonalNameID.Visible = False
        colPersonalNameID.Width = 0
        Me.lstSearch.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colID, colFirstName, colSurname, colPersonalNameID})
        Me.lstSearch.ContextMenu = Me.ContextMenu1
        Me.lstSearch.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSearch.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSearch.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSearch.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSearch.ImageList = Nothing
        Me.lstSearch.Location = New System.Drawing.Point(8, 40)
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSearch.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSearch.Size = New System.Drawing.Size(495, 112)
        Me.lstSearch.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSearch.TabIndex = 15
        Me.lstSearch.Text = "GlacialList1"
        Me.lstSearch.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CmnuLoadPerson})
        '
        'CmnuLoadPerson
        '
        Me.CmnuLoadPerson.Index = 0
        Me.CmnuLoadPerson.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CmnuOnSource, Me.CmnuOnDestination})
        Me.CmnuLoadPerson.Text = "Load Person"
        '
        'CmnuOnSource
        '
        Me.CmnuOnSource.Index = 0
        Me.CmnuOnSource.Text = "On Source"
        '
        'CmnuOnDestination
        '
        Me.CmnuOnDestination.Index = 1
        Me.CmnuOnDestination.Text = "On Destination"
        '
        'RadToolStrip1
        '
        Me.RadToolStrip1.AllowDragging = False
        Me.RadToolStrip1.AllowFloating = False
        Me.RadToolStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadToolStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadToolStripElement1})
        Me.RadToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.RadToolStrip1.MinimumSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.Name = "RadToolStrip1"
        Me.RadToolStrip1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadToolStrip1.RootElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
        Me.RadToolStrip1.RootElement.MinSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.ShowOverFlowButton = True
        Me.RadToolStrip1.Size = New System.Drawing.Size(807, 26)
        Me.RadToolStrip1.TabIndex = 19
        Me.RadToolStrip1.Text = "menu"
        Me.RadToolStrip1.ThemeName = "Office2007Silver"
        '
        'RadToolStripElement1
        '
        Me.RadToolStripElement1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadToolStripItem1})
        Me.RadToolStripElement1.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.RadToolStripElement1.MinSize = New System.Drawing.Size(0, 21)
        Me.RadToolStripElement1.Name = "RadToolStripElement1"
        '
        'RadToolStripItem1
        '
        Me.RadToolStripItem1.Class = "ToolStripItem"
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuLoadPerson, Me.RadToolStripSeparatorItem1, Me.btnMerge, Me.RadToolStripSeparatorItem2, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'mnuLoadPerson
        '
        Me.mnuLoadPerson.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuLoadPerson.ArrowButtonMinSize = New System.Drawing.Size(12, 12)
        Me.mnuLoadPerson.DropDownDirection = Telerik.WinControls.UI.RadDirection.Down
        Me.mnuLoadPerson.ExpandArrowButton = False
        Me.mnuLoadPerson.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuOnSource, Me.mnuOnDestination})
        Me.mnuLoadPerson.Name = "mnuLoadPerson"
        Me.mnuLoadPerson.Text = "Load Person"
        Me.mnuLoadPerson.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'mnuOnSource
        '
        Me.mnuOnSource.Name = "mnuOnSource"
        Me.mnuOnSource.Text = "On Source"
        '
        'mnuOnDestination
        '
        Me.mnuOnDestination.Name = "mnuOnDestination"
        Me.mnuOnDestination.Text = "On Destination"
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'btnMerge
        '
        Me.btnMerge.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMerge.CanFocus = True
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Text = "Merge"
        Me.btnMerge.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem2
        '
        Me.RadToolStripSeparatorItem2.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem2.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem2.Name = "RadToolStripSeparatorItem2"
        Me.RadToolStripSeparatorItem2.Text = "RadToolStripSeparatorItem2"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.CanFocus = True
        Me.btnClose.Image = My.Resources.Resources.mnuExit
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmCompare
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(807, 693)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompare"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compare Individual"
        Me.Panel1.ResumeLayout(False)
        Me.pnlViewPortBottom.ResumeLayout(False)
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.pnlViewPort.ResumeLayout(False)
        Me.pnlPersonal_Info.ResumeLayout(False)
        Me.tbrIndNotes.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tbrSIndMultimedia.ResumeLayout(False)
        Me.tbrSIndSource.ResumeLayout(False)
        Me.tbrSIndAttributes.ResumeLayout(False)
        Me.tbrSIndEvents.ResumeLayout(False)
        Me.tbrSIndNames.ResumeLayout(False)
        Me.tbrSGeneralInfo.ResumeLayout(False)
        Me.tbrSGeneralInfo.PerformLayout()
        CType(Me.DPicPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SPicPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        Me.grpListContent.ResumeLayout(False)
        Me.grpListContent.PerformLayout()
        Me.pnlSearchView.ResumeLayout(False)
        Me.pnlSearchView.PerformLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

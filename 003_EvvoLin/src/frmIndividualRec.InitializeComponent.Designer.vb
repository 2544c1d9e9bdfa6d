Partial Class frmIndividualRec
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents pnlViewPort As System.Windows.Forms.Panel
    Friend WithEvents pnlPersonal_Info As System.Windows.Forms.Panel
    Friend WithEvents tbrIndMultimedia As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents tbrIndSource As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents tbrIndAttributes As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lnkInd_DeleteMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_EditMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_AddMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_DeleteSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_EditSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_AddSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lstIndSource As GlacialComponents.Controls.GlacialList

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndividualRec))
        Dim GlColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn8 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn9 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn10 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn11 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn12 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn13 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn14 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn15 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn16 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn17 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn18 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn19 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn20 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn21 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn22 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn23 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn24 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn25 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn26 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn27 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn28 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn29 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn30 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn31 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn32 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn33 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn34 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn35 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn36 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn37 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn38 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn39 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn40 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane()
        Me.pnlSearchView = New System.Windows.Forms.Panel()
        Me.grpOptions = New System.Windows.Forms.GroupBox()
        Me.optUnConnected = New System.Windows.Forms.RadioButton()
        Me.optAllWomen = New System.Windows.Forms.RadioButton()
        Me.optAllMen = New System.Windows.Forms.RadioButton()
        Me.optAllPerson = New System.Windows.Forms.RadioButton()
        Me.txtSearchString = New System.Windows.Forms.TextBox()
        Me.cboSearchFor = New System.Windows.Forms.ComboBox()
        Me.lblSearchFor = New System.Windows.Forms.Label()
        Me.lnkSearchContent = New System.Windows.Forms.LinkLabel()
        Me.lstSearch = New GlacialComponents.Controls.GlacialList()
        Me.pnlViewPortBottom = New System.Windows.Forms.Panel()
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane()
        Me.pnlViewPort = New System.Windows.Forms.Panel()
        Me.pnlPersonal_Info = New System.Windows.Forms.Panel()
        Me.tbrIndNotes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial()
        Me.lnkInd_ShowNote = New System.Windows.Forms.LinkLabel()
        Me.lstNote = New GlacialComponents.Controls.GlacialList()
        Me.lnkInd_DeleteNote = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_EditNote = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_AddNote = New System.Windows.Forms.LinkLabel()
        Me.tbrIndMultimedia = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial()
        Me.lnkInd_ShowMultimedia = New System.Windows.Forms.LinkLabel()
        Me.lnkLoadMultimediaFile = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_DeleteMultimedia = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_EditMultimedia = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_AddMultimedia = New System.Windows.Forms.LinkLabel()
        Me.lstMultimedia = New GlacialComponents.Controls.GlacialList()
        Me.tbrIndSource = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial()
        Me.lnkInd_ShowSource = New System.Windows.Forms.LinkLabel()
        Me.lnkManageMasterSource = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_DeleteSource = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_EditSource = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_AddSource = New System.Windows.Forms.LinkLabel()
        Me.lstIndSource = New GlacialComponents.Controls.GlacialList()
        Me.tbrIndAttributes = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial()
        Me.lnkInd_ShowAttributes = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_DeleteAttributes = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_EditAttributes = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_AddAttributes = New System.Windows.Forms.LinkLabel()
        Me.lstIndAttributes = New GlacialComponents.Controls.GlacialList()
        Me.tbrIndEvents = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial()
        Me.lnkInd_ShowEvent = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_DeleteEvents = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_EditEvents = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_AddEvents = New System.Windows.Forms.LinkLabel()
        Me.lstIndEvents = New GlacialComponents.Controls.GlacialList()
        Me.tbrIndResi = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial()
        Me.lnkInd_ShowResi = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_DeleteResi = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_EditResi = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_AddResi = New System.Windows.Forms.LinkLabel()
        Me.lstIndResi = New GlacialComponents.Controls.GlacialList()
        Me.tbrIndNames = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial()
        Me.lnkInd_ShowNames = New System.Windows.Forms.LinkLabel()
        Me.lnkSet_Default = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_DeleteNames = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_EditNames = New System.Windows.Forms.LinkLabel()
        Me.lnkInd_AddNames = New System.Windows.Forms.LinkLabel()
        Me.lstIndNames = New GlacialComponents.Controls.GlacialList()
        Me.tbrGeneralInfo = New System.Windows.Forms.Panel()
        Me.pnlAddress = New System.Windows.Forms.Panel()
        Me.XpCaptionPane3 = New SteepValley.Windows.Forms.XPCaptionPane()
        Me.pnlAddressEntry = New System.Windows.Forms.Panel()
        Me.RadcboAddress = New Telerik.WinControls.UI.RadComboBox()
        Me.plinktofamily = New Telerik.WinControls.UI.RadPanel()
        Me.laddtofamily = New Telerik.WinControls.UI.RadLabel()
        Me.cbaddtofamily = New Telerik.WinControls.UI.RadCheckBox()
        Me.lnkShow = New System.Windows.Forms.LinkLabel()
        Me.lnkDeleteEvent = New System.Windows.Forms.LinkLabel()
        Me.lnkEditEvent = New System.Windows.Forms.LinkLabel()
        Me.lblPhoto = New System.Windows.Forms.Label()
        Me.lnkRemovePhoto = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnAddress = New System.Windows.Forms.Button()
        Me.txtRefN = New System.Windows.Forms.TextBox()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.lnkChangePhoto = New System.Windows.Forms.LinkLabel()
        Me.chkAlive = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cboInd_Sex = New System.Windows.Forms.ComboBox()
        Me.txtIndNamePrefix = New System.Windows.Forms.TextBox()
        Me.txtIndSurnamePrefix = New System.Windows.Forms.TextBox()
        Me.txtIndFNamePrefix = New System.Windows.Forms.TextBox()
        Me.txtIndNickName = New System.Windows.Forms.TextBox()
        Me.txtIndFName = New System.Windows.Forms.TextBox()
        Me.txtIndSurname = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lstEvent = New GlacialComponents.Controls.GlacialList()
        Me.lblInd_NickName = New System.Windows.Forms.Label()
        Me.lblInd_Surname = New System.Windows.Forms.Label()
        Me.lblInd_GivenName = New System.Windows.Forms.Label()
        Me.cboInd_Name = New System.Windows.Forms.TextBox()
        Me.lblInd_Name = New System.Windows.Forms.Label()
        Me.picPhoto = New System.Windows.Forms.PictureBox()
        Me.lblInd_sex = New System.Windows.Forms.Label()
        Me.lblInd_NameSuffix = New System.Windows.Forms.Label()
        Me.lblInd_SurnamePrefix = New System.Windows.Forms.Label()
        Me.lblInd_GivenNamePrefix = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.ErrProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip()
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement()
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem()
        Me.btnAddNew = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem()
        Me.btnDelete = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem()
        Me.btnFamily = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadToolStripSeparatorItem3 = New Telerik.WinControls.UI.RadToolStripSeparatorItem()
        Me.btnPrint = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadToolStripSeparatorItem4 = New Telerik.WinControls.UI.RadToolStripSeparatorItem()
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlSearch.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        Me.pnlSearchView.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.pnlViewPortBottom.SuspendLayout()
        Me.XpCaptionPane1.SuspendLayout()
        Me.pnlViewPort.SuspendLayout()
        Me.pnlPersonal_Info.SuspendLayout()
        Me.tbrIndNotes.SuspendLayout()
        Me.tbrIndMultimedia.SuspendLayout()
        Me.tbrIndSource.SuspendLayout()
        Me.tbrIndAttributes.SuspendLayout()
        Me.tbrIndEvents.SuspendLayout()
        Me.tbrIndResi.SuspendLayout()
        Me.tbrIndNames.SuspendLayout()
        Me.tbrGeneralInfo.SuspendLayout()
        Me.pnlAddress.SuspendLayout()
        Me.XpCaptionPane3.SuspendLayout()
        CType(Me.RadcboAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.plinktofamily, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.plinktofamily.SuspendLayout()
        CType(Me.laddtofamily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbaddtofamily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.XpCaptionPane2)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearch.Location = New System.Drawing.Point(0, 582)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(1140, 184)
        Me.pnlSearch.TabIndex = 4
        '
        'XpCaptionPane2
        '
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(1138, 20)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionControl.Text = "Search"
        Me.XpCaptionPane2.CaptionText = "Search"
        Me.XpCaptionPane2.Controls.Add(Me.pnlSearchView)
        Me.XpCaptionPane2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane2.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane2.Size = New System.Drawing.Size(1140, 184)
        Me.XpCaptionPane2.TabIndex = 0
        '
        'pnlSearchView
        '
        Me.pnlSearchView.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.pnlSearchView.Controls.Add(Me.grpOptions)
        Me.pnlSearchView.Controls.Add(Me.txtSearchString)
        Me.pnlSearchView.Controls.Add(Me.cboSearchFor)
        Me.pnlSearchView.Controls.Add(Me.lblSearchFor)
        Me.pnlSearchView.Controls.Add(Me.lnkSearchContent)
        Me.pnlSearchView.Controls.Add(Me.lstSearch)
        Me.pnlSearchView.Location = New System.Drawing.Point(0, 22)
        Me.pnlSearchView.Name = "pnlSearchView"
        Me.pnlSearchView.Size = New System.Drawing.Size(1138, 160)
        Me.pnlSearchView.TabIndex = 1
        '
        'grpOptions
        '
        Me.grpOptions.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.grpOptions.Controls.Add(Me.optUnConnected)
        Me.grpOptions.Controls.Add(Me.optAllWomen)
        Me.grpOptions.Controls.Add(Me.optAllMen)
        Me.grpOptions.Controls.Add(Me.optAllPerson)
        Me.grpOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOptions.Location = New System.Drawing.Point(4, 22)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(160, 136)
        Me.grpOptions.TabIndex = 20
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = " Options "
        '
        'optUnConnected
        '
        Me.optUnConnected.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optUnConnected.Location = New System.Drawing.Point(10, 88)
        Me.optUnConnected.Name = "optUnConnected"
        Me.optUnConnected.Size = New System.Drawing.Size(142, 20)
        Me.optUnConnected.TabIndex = 3
        Me.optUnConnected.Text = "Un-Connected Person"
        '
        'optAllWomen
        '
        Me.optAllWomen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllWomen.Location = New System.Drawing.Point(10, 66)
        Me.optAllWomen.Name = "optAllWomen"
        Me.optAllWomen.Size = New System.Drawing.Size(104, 20)
        Me.optAllWomen.TabIndex = 2
        Me.optAllWomen.Text = "All Women"
        '
        'optAllMen
        '
        Me.optAllMen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllMen.Location = New System.Drawing.Point(10, 44)
        Me.optAllMen.Name = "optAllMen"
        Me.optAllMen.Size = New System.Drawing.Size(104, 20)
        Me.optAllMen.TabIndex = 1
        Me.optAllMen.Text = "All Men"
        '
        'optAllPerson
        '
        Me.optAllPerson.Checked = True
        Me.optAllPerson.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllPerson.Location = New System.Drawing.Point(10, 22)
        Me.optAllPerson.Name = "optAllPerson"
        Me.optAllPerson.Size = New System.Drawing.Size(104, 20)
        Me.optAllPerson.TabIndex = 0
        Me.optAllPerson.TabStop = True
        Me.optAllPerson.Text = "All Person"
        '
        'txtSearchString
        '
        Me.txtSearchString.Location = New System.Drawing.Point(358, 4)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(262, 21)
        Me.txtSearchString.TabIndex = 19
        '
        'cboSearchFor
        '
        Me.cboSearchFor.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearchFor.Location = New System.Drawing.Point(236, 4)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(116, 21)
        Me.cboSearchFor.TabIndex = 18
        Me.cboSearchFor.Text = "ID"
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Location = New System.Drawing.Point(170, 6)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(63, 13)
        Me.lblSearchFor.TabIndex = 17
        Me.lblSearchFor.Text = "Search For:"
        '
        'lnkSearchContent
        '
        Me.lnkSearchContent.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lnkSearchContent.AutoSize = True
        Me.lnkSearchContent.Location = New System.Drawing.Point(1040, 6)
        Me.lnkSearchContent.Name = "lnkSearchContent"
        Me.lnkSearchContent.Size = New System.Drawing.Size(94, 13)
        Me.lnkSearchContent.TabIndex = 16
        Me.lnkSearchContent.TabStop = True
        Me.lnkSearchContent.Text = "Search Content..."
        Me.lnkSearchContent.Visible = False
        '
        'lstSearch
        '
        Me.lstSearch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lstSearch.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlColumn1.Name = "colPersonalID"
        GlColumn1.Text = "ID"
        GlColumn1.Width = 0
        GlColumn2.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlColumn2.Name = "colID"
        GlColumn2.Text = "ID"
        GlColumn2.Width = 70
        GlColumn3.Name = "colFirstName"
        GlColumn3.Text = "Given Name"
        GlColumn3.Width = 150
        GlColumn4.Name = "colSurname"
        GlColumn4.Text = "Surname"
        GlColumn4.Width = 150
        GlColumn5.Name = "colBirthDate"
        GlColumn5.Text = "Birth Date"
        GlColumn6.Name = "colDeathDate"
        GlColumn6.Text = "Death Date"
        Me.lstSearch.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1, GlColumn2, GlColumn3, GlColumn4, GlColumn5, GlColumn6})
        Me.lstSearch.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSearch.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSearch.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSearch.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSearch.ImageList = Nothing
        Me.lstSearch.Location = New System.Drawing.Point(168, 28)
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSearch.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSearch.Size = New System.Drawing.Size(968, 130)
        Me.lstSearch.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstSearch.TabIndex = 15
        Me.lstSearch.Text = "GlacialList1"
        Me.lstSearch.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'pnlViewPortBottom
        '
        Me.pnlViewPortBottom.Controls.Add(Me.XpCaptionPane1)
        Me.pnlViewPortBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlViewPortBottom.Location = New System.Drawing.Point(0, 0)
        Me.pnlViewPortBottom.Name = "pnlViewPortBottom"
        Me.pnlViewPortBottom.Size = New System.Drawing.Size(1140, 582)
        Me.pnlViewPortBottom.TabIndex = 6
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(1134, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Individual Records"
        Me.XpCaptionPane1.CaptionText = "Individual Records"
        Me.XpCaptionPane1.Controls.Add(Me.pnlViewPort)
        Me.XpCaptionPane1.Location = New System.Drawing.Point(2, 28)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(1136, 554)
        Me.XpCaptionPane1.TabIndex = 0
        '
        'pnlViewPort
        '
        Me.pnlViewPort.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.pnlViewPort.Controls.Add(Me.pnlPersonal_Info)
        Me.pnlViewPort.Location = New System.Drawing.Point(2, 30)
        Me.pnlViewPort.Name = "pnlViewPort"
        Me.pnlViewPort.Size = New System.Drawing.Size(1132, 522)
        Me.pnlViewPort.TabIndex = 1
        '
        'pnlPersonal_Info
        '
        Me.pnlPersonal_Info.AutoScroll = True
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndNotes)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndMultimedia)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndSource)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndAttributes)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndEvents)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndResi)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrIndNames)
        Me.pnlPersonal_Info.Controls.Add(Me.tbrGeneralInfo)
        Me.pnlPersonal_Info.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPersonal_Info.Location = New System.Drawing.Point(0, 0)
        Me.pnlPersonal_Info.Name = "pnlPersonal_Info"
        Me.pnlPersonal_Info.Size = New System.Drawing.Size(1132, 522)
        Me.pnlPersonal_Info.TabIndex = 87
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
        Me.tbrIndNotes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrIndNotes.HeaderText = "Notes"
        Me.tbrIndNotes.Location = New System.Drawing.Point(0, 1336)
        Me.tbrIndNotes.Name = "tbrIndNotes"
        Me.tbrIndNotes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndNotes.Size = New System.Drawing.Size(1115, 175)
        Me.tbrIndNotes.TabIndex = 8
        Me.tbrIndNotes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndNotes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrIndNotes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.tbrIndNotes.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndNotes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndNotes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrIndNotes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrIndNotes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkInd_ShowNote
        '
        Me.lnkInd_ShowNote.AutoSize = True
        Me.lnkInd_ShowNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowNote.Location = New System.Drawing.Point(16, 43)
        Me.lnkInd_ShowNote.Name = "lnkInd_ShowNote"
        Me.lnkInd_ShowNote.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowNote.TabIndex = 117
        Me.lnkInd_ShowNote.TabStop = True
        Me.lnkInd_ShowNote.Text = "Show"
        '
        'lstNote
        '
        Me.lstNote.BackColor = System.Drawing.SystemColors.Window
        GlColumn7.Name = "colPrivateNote"
        GlColumn7.Text = "Private"
        GlColumn8.Name = "colNote"
        GlColumn8.Text = "Note"
        GlColumn8.Width = 700
        Me.lstNote.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn7, GlColumn8})
        Me.lstNote.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstNote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstNote.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstNote.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstNote.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstNote.ImageList = Nothing
        Me.lstNote.Location = New System.Drawing.Point(4, 61)
        Me.lstNote.Name = "lstNote"
        Me.lstNote.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstNote.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstNote.Size = New System.Drawing.Size(1107, 110)
        Me.lstNote.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstNote.TabIndex = 17
        Me.lstNote.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lnkInd_DeleteNote
        '
        Me.lnkInd_DeleteNote.AutoSize = True
        Me.lnkInd_DeleteNote.Location = New System.Drawing.Point(250, 43)
        Me.lnkInd_DeleteNote.Name = "lnkInd_DeleteNote"
        Me.lnkInd_DeleteNote.Size = New System.Drawing.Size(38, 13)
        Me.lnkInd_DeleteNote.TabIndex = 16
        Me.lnkInd_DeleteNote.TabStop = True
        Me.lnkInd_DeleteNote.Text = "Delete"
        '
        'lnkInd_EditNote
        '
        Me.lnkInd_EditNote.AutoSize = True
        Me.lnkInd_EditNote.Location = New System.Drawing.Point(188, 43)
        Me.lnkInd_EditNote.Name = "lnkInd_EditNote"
        Me.lnkInd_EditNote.Size = New System.Drawing.Size(25, 13)
        Me.lnkInd_EditNote.TabIndex = 15
        Me.lnkInd_EditNote.TabStop = True
        Me.lnkInd_EditNote.Text = "Edit"
        '
        'lnkInd_AddNote
        '
        Me.lnkInd_AddNote.AutoSize = True
        Me.lnkInd_AddNote.Location = New System.Drawing.Point(86, 43)
        Me.lnkInd_AddNote.Name = "lnkInd_AddNote"
        Me.lnkInd_AddNote.Size = New System.Drawing.Size(52, 13)
        Me.lnkInd_AddNote.TabIndex = 14
        Me.lnkInd_AddNote.TabStop = True
        Me.lnkInd_AddNote.Text = "Add Note"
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
        Me.tbrIndMultimedia.HeaderText = "Multimedia"
        Me.tbrIndMultimedia.Location = New System.Drawing.Point(0, 1164)
        Me.tbrIndMultimedia.Name = "tbrIndMultimedia"
        Me.tbrIndMultimedia.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndMultimedia.Size = New System.Drawing.Size(1115, 172)
        Me.tbrIndMultimedia.TabIndex = 7
        Me.tbrIndMultimedia.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndMultimedia.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndMultimedia.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrIndMultimedia.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndMultimedia.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.tbrIndMultimedia.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndMultimedia.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndMultimedia.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrIndMultimedia.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrIndMultimedia.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkInd_ShowMultimedia
        '
        Me.lnkInd_ShowMultimedia.AutoSize = True
        Me.lnkInd_ShowMultimedia.Enabled = False
        Me.lnkInd_ShowMultimedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowMultimedia.Location = New System.Drawing.Point(136, 44)
        Me.lnkInd_ShowMultimedia.Name = "lnkInd_ShowMultimedia"
        Me.lnkInd_ShowMultimedia.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowMultimedia.TabIndex = 116
        Me.lnkInd_ShowMultimedia.TabStop = True
        Me.lnkInd_ShowMultimedia.Text = "Show"
        '
        'lnkLoadMultimediaFile
        '
        Me.lnkLoadMultimediaFile.AutoSize = True
        Me.lnkLoadMultimediaFile.Location = New System.Drawing.Point(6, 44)
        Me.lnkLoadMultimediaFile.Name = "lnkLoadMultimediaFile"
        Me.lnkLoadMultimediaFile.Size = New System.Drawing.Size(102, 13)
        Me.lnkLoadMultimediaFile.TabIndex = 13
        Me.lnkLoadMultimediaFile.TabStop = True
        Me.lnkLoadMultimediaFile.Text = "Load Multimedia File"
        '
        'lnkInd_DeleteMultimedia
        '
        Me.lnkInd_DeleteMultimedia.AutoSize = True
        Me.lnkInd_DeleteMultimedia.Location = New System.Drawing.Point(378, 44)
        Me.lnkInd_DeleteMultimedia.Name = "lnkInd_DeleteMultimedia"
        Me.lnkInd_DeleteMultimedia.Size = New System.Drawing.Size(38, 13)
        Me.lnkInd_DeleteMultimedia.TabIndex = 12
        Me.lnkInd_DeleteMultimedia.TabStop = True
        Me.lnkInd_DeleteMultimedia.Text = "Delete"
        '
        'lnkInd_EditMultimedia
        '
        Me.lnkInd_EditMultimedia.AutoSize = True
        Me.lnkInd_EditMultimedia.Location = New System.Drawing.Point(316, 44)
        Me.lnkInd_EditMultimedia.Name = "lnkInd_EditMultimedia"
        Me.lnkInd_EditMultimedia.Size = New System.Drawing.Size(25, 13)
        Me.lnkInd_EditMultimedia.TabIndex = 11
        Me.lnkInd_EditMultimedia.TabStop = True
        Me.lnkInd_EditMultimedia.Text = "Edit"
        '
        'lnkInd_AddMultimedia
        '
        Me.lnkInd_AddMultimedia.AutoSize = True
        Me.lnkInd_AddMultimedia.Location = New System.Drawing.Point(198, 44)
        Me.lnkInd_AddMultimedia.Name = "lnkInd_AddMultimedia"
        Me.lnkInd_AddMultimedia.Size = New System.Drawing.Size(79, 13)
        Me.lnkInd_AddMultimedia.TabIndex = 10
        Me.lnkInd_AddMultimedia.TabStop = True
        Me.lnkInd_AddMultimedia.Text = "Add Multimedia"
        '
        'lstMultimedia
        '
        Me.lstMultimedia.BackColor = System.Drawing.SystemColors.Window
        GlColumn9.Name = "colTitle"
        GlColumn9.Text = "Title"
        GlColumn10.Name = "colType"
        GlColumn10.Text = "Type"
        GlColumn11.Name = "colFilename"
        GlColumn11.Text = "Filename"
        GlColumn11.Width = 400
        Me.lstMultimedia.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn9, GlColumn10, GlColumn11})
        Me.lstMultimedia.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstMultimedia.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstMultimedia.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstMultimedia.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstMultimedia.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstMultimedia.ImageList = Nothing
        Me.lstMultimedia.Location = New System.Drawing.Point(4, 64)
        Me.lstMultimedia.Name = "lstMultimedia"
        Me.lstMultimedia.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstMultimedia.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstMultimedia.Size = New System.Drawing.Size(1107, 104)
        Me.lstMultimedia.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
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
        Me.tbrIndSource.HeaderText = "Source Citation"
        Me.tbrIndSource.Location = New System.Drawing.Point(0, 996)
        Me.tbrIndSource.Name = "tbrIndSource"
        Me.tbrIndSource.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndSource.Size = New System.Drawing.Size(1115, 168)
        Me.tbrIndSource.TabIndex = 6
        Me.tbrIndSource.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndSource.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndSource.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrIndSource.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndSource.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight2"), System.Drawing.Bitmap)
        Me.tbrIndSource.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndSource.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndSource.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrIndSource.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrIndSource.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkInd_ShowSource
        '
        Me.lnkInd_ShowSource.AutoSize = True
        Me.lnkInd_ShowSource.Enabled = False
        Me.lnkInd_ShowSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowSource.Location = New System.Drawing.Point(186, 44)
        Me.lnkInd_ShowSource.Name = "lnkInd_ShowSource"
        Me.lnkInd_ShowSource.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowSource.TabIndex = 118
        Me.lnkInd_ShowSource.TabStop = True
        Me.lnkInd_ShowSource.Text = "Show"
        '
        'lnkManageMasterSource
        '
        Me.lnkManageMasterSource.AutoSize = True
        Me.lnkManageMasterSource.Location = New System.Drawing.Point(4, 44)
        Me.lnkManageMasterSource.Name = "lnkManageMasterSource"
        Me.lnkManageMasterSource.Size = New System.Drawing.Size(165, 13)
        Me.lnkManageMasterSource.TabIndex = 14
        Me.lnkManageMasterSource.TabStop = True
        Me.lnkManageMasterSource.Text = "Manage Master Source Definition"
        '
        'lnkInd_DeleteSource
        '
        Me.lnkInd_DeleteSource.AutoSize = True
        Me.lnkInd_DeleteSource.Location = New System.Drawing.Point(450, 44)
        Me.lnkInd_DeleteSource.Name = "lnkInd_DeleteSource"
        Me.lnkInd_DeleteSource.Size = New System.Drawing.Size(38, 13)
        Me.lnkInd_DeleteSource.TabIndex = 12
        Me.lnkInd_DeleteSource.TabStop = True
        Me.lnkInd_DeleteSource.Text = "Delete"
        '
        'lnkInd_EditSource
        '
        Me.lnkInd_EditSource.AutoSize = True
        Me.lnkInd_EditSource.Location = New System.Drawing.Point(384, 44)
        Me.lnkInd_EditSource.Name = "lnkInd_EditSource"
        Me.lnkInd_EditSource.Size = New System.Drawing.Size(25, 13)
        Me.lnkInd_EditSource.TabIndex = 11
        Me.lnkInd_EditSource.TabStop = True
        Me.lnkInd_EditSource.Text = "Edit"
        '
        'lnkInd_AddSource
        '
        Me.lnkInd_AddSource.AutoSize = True
        Me.lnkInd_AddSource.Location = New System.Drawing.Point(248, 44)
        Me.lnkInd_AddSource.Name = "lnkInd_AddSource"
        Me.lnkInd_AddSource.Size = New System.Drawing.Size(102, 13)
        Me.lnkInd_AddSource.TabIndex = 10
        Me.lnkInd_AddSource.TabStop = True
        Me.lnkInd_AddSource.Text = "Add Source Citation"
        '
        'lstIndSource
        '
        Me.lstIndSource.BackColor = System.Drawing.SystemColors.Window
        GlColumn12.Name = "Column3"
        GlColumn12.Text = "Title"
        GlColumn12.Width = 150
        GlColumn13.Name = "Column1"
        GlColumn13.Text = "Agency"
        GlColumn14.Name = "Column2"
        GlColumn14.Text = "Source Originator"
        GlColumn14.Width = 200
        Me.lstIndSource.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn12, GlColumn13, GlColumn14})
        Me.lstIndSource.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndSource.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstIndSource.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstIndSource.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndSource.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndSource.ImageList = Nothing
        Me.lstIndSource.Location = New System.Drawing.Point(4, 64)
        Me.lstIndSource.Name = "lstIndSource"
        Me.lstIndSource.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndSource.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndSource.Size = New System.Drawing.Size(1107, 100)
        Me.lstIndSource.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstIndSource.TabIndex = 5
        Me.lstIndSource.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrIndAttributes
        '
        Me.tbrIndAttributes.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndAttributes.Controls.Add(Me.lnkInd_ShowAttributes)
        Me.tbrIndAttributes.Controls.Add(Me.lnkInd_DeleteAttributes)
        Me.tbrIndAttributes.Controls.Add(Me.lnkInd_EditAttributes)
        Me.tbrIndAttributes.Controls.Add(Me.lnkInd_AddAttributes)
        Me.tbrIndAttributes.Controls.Add(Me.lstIndAttributes)
        Me.tbrIndAttributes.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndAttributes.HeaderText = "Attributes"
        Me.tbrIndAttributes.Location = New System.Drawing.Point(0, 828)
        Me.tbrIndAttributes.Name = "tbrIndAttributes"
        Me.tbrIndAttributes.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndAttributes.Size = New System.Drawing.Size(1115, 168)
        Me.tbrIndAttributes.TabIndex = 5
        Me.tbrIndAttributes.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndAttributes.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndAttributes.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrIndAttributes.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndAttributes.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown3"), System.Drawing.Bitmap)
        Me.tbrIndAttributes.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight3"), System.Drawing.Bitmap)
        Me.tbrIndAttributes.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp3"), System.Drawing.Bitmap)
        Me.tbrIndAttributes.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight3"), System.Drawing.Bitmap)
        Me.tbrIndAttributes.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndAttributes.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndAttributes.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrIndAttributes.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrIndAttributes.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkInd_ShowAttributes
        '
        Me.lnkInd_ShowAttributes.AutoSize = True
        Me.lnkInd_ShowAttributes.Enabled = False
        Me.lnkInd_ShowAttributes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowAttributes.Location = New System.Drawing.Point(18, 44)
        Me.lnkInd_ShowAttributes.Name = "lnkInd_ShowAttributes"
        Me.lnkInd_ShowAttributes.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowAttributes.TabIndex = 115
        Me.lnkInd_ShowAttributes.TabStop = True
        Me.lnkInd_ShowAttributes.Text = "Show"
        '
        'lnkInd_DeleteAttributes
        '
        Me.lnkInd_DeleteAttributes.AutoSize = True
        Me.lnkInd_DeleteAttributes.Location = New System.Drawing.Point(246, 44)
        Me.lnkInd_DeleteAttributes.Name = "lnkInd_DeleteAttributes"
        Me.lnkInd_DeleteAttributes.Size = New System.Drawing.Size(38, 13)
        Me.lnkInd_DeleteAttributes.TabIndex = 12
        Me.lnkInd_DeleteAttributes.TabStop = True
        Me.lnkInd_DeleteAttributes.Text = "Delete"
        '
        'lnkInd_EditAttributes
        '
        Me.lnkInd_EditAttributes.AutoSize = True
        Me.lnkInd_EditAttributes.Location = New System.Drawing.Point(188, 44)
        Me.lnkInd_EditAttributes.Name = "lnkInd_EditAttributes"
        Me.lnkInd_EditAttributes.Size = New System.Drawing.Size(25, 13)
        Me.lnkInd_EditAttributes.TabIndex = 11
        Me.lnkInd_EditAttributes.TabStop = True
        Me.lnkInd_EditAttributes.Text = "Edit"
        '
        'lnkInd_AddAttributes
        '
        Me.lnkInd_AddAttributes.AutoSize = True
        Me.lnkInd_AddAttributes.Location = New System.Drawing.Point(78, 44)
        Me.lnkInd_AddAttributes.Name = "lnkInd_AddAttributes"
        Me.lnkInd_AddAttributes.Size = New System.Drawing.Size(77, 13)
        Me.lnkInd_AddAttributes.TabIndex = 10
        Me.lnkInd_AddAttributes.TabStop = True
        Me.lnkInd_AddAttributes.Text = "Add Attributes"
        '
        'lstIndAttributes
        '
        Me.lstIndAttributes.BackColor = System.Drawing.SystemColors.Window
        GlColumn15.Name = "colDescription"
        GlColumn15.Text = "Description"
        GlColumn15.Width = 120
        GlColumn16.Name = "colDate"
        GlColumn16.Text = "Date"
        GlColumn17.Name = "colPlace"
        GlColumn17.Text = "Place"
        GlColumn17.Width = 160
        GlColumn18.Name = "colTag"
        GlColumn18.Text = "Tag"
        GlColumn18.Visible = False
        GlColumn18.Width = 0
        Me.lstIndAttributes.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn15, GlColumn16, GlColumn17, GlColumn18})
        Me.lstIndAttributes.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndAttributes.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstIndAttributes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstIndAttributes.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstIndAttributes.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndAttributes.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndAttributes.ImageList = Nothing
        Me.lstIndAttributes.Location = New System.Drawing.Point(4, 64)
        Me.lstIndAttributes.Name = "lstIndAttributes"
        Me.lstIndAttributes.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndAttributes.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndAttributes.Size = New System.Drawing.Size(1107, 100)
        Me.lstIndAttributes.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstIndAttributes.TabIndex = 3
        Me.lstIndAttributes.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrIndEvents
        '
        Me.tbrIndEvents.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_ShowEvent)
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_DeleteEvents)
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_EditEvents)
        Me.tbrIndEvents.Controls.Add(Me.lnkInd_AddEvents)
        Me.tbrIndEvents.Controls.Add(Me.lstIndEvents)
        Me.tbrIndEvents.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndEvents.HeaderText = "Events/Facts"
        Me.tbrIndEvents.Location = New System.Drawing.Point(0, 648)
        Me.tbrIndEvents.Name = "tbrIndEvents"
        Me.tbrIndEvents.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndEvents.Size = New System.Drawing.Size(1115, 180)
        Me.tbrIndEvents.TabIndex = 4
        Me.tbrIndEvents.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndEvents.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndEvents.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrIndEvents.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndEvents.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown4"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight4"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp4"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight4"), System.Drawing.Bitmap)
        Me.tbrIndEvents.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndEvents.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndEvents.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrIndEvents.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrIndEvents.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkInd_ShowEvent
        '
        Me.lnkInd_ShowEvent.AutoSize = True
        Me.lnkInd_ShowEvent.Enabled = False
        Me.lnkInd_ShowEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowEvent.Location = New System.Drawing.Point(16, 44)
        Me.lnkInd_ShowEvent.Name = "lnkInd_ShowEvent"
        Me.lnkInd_ShowEvent.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowEvent.TabIndex = 114
        Me.lnkInd_ShowEvent.TabStop = True
        Me.lnkInd_ShowEvent.Text = "Show"
        '
        'lnkInd_DeleteEvents
        '
        Me.lnkInd_DeleteEvents.AutoSize = True
        Me.lnkInd_DeleteEvents.Location = New System.Drawing.Point(250, 44)
        Me.lnkInd_DeleteEvents.Name = "lnkInd_DeleteEvents"
        Me.lnkInd_DeleteEvents.Size = New System.Drawing.Size(38, 13)
        Me.lnkInd_DeleteEvents.TabIndex = 9
        Me.lnkInd_DeleteEvents.TabStop = True
        Me.lnkInd_DeleteEvents.Text = "Delete"
        '
        'lnkInd_EditEvents
        '
        Me.lnkInd_EditEvents.AutoSize = True
        Me.lnkInd_EditEvents.Location = New System.Drawing.Point(184, 44)
        Me.lnkInd_EditEvents.Name = "lnkInd_EditEvents"
        Me.lnkInd_EditEvents.Size = New System.Drawing.Size(25, 13)
        Me.lnkInd_EditEvents.TabIndex = 8
        Me.lnkInd_EditEvents.TabStop = True
        Me.lnkInd_EditEvents.Text = "Edit"
        '
        'lnkInd_AddEvents
        '
        Me.lnkInd_AddEvents.AutoSize = True
        Me.lnkInd_AddEvents.Location = New System.Drawing.Point(84, 44)
        Me.lnkInd_AddEvents.Name = "lnkInd_AddEvents"
        Me.lnkInd_AddEvents.Size = New System.Drawing.Size(57, 13)
        Me.lnkInd_AddEvents.TabIndex = 7
        Me.lnkInd_AddEvents.TabStop = True
        Me.lnkInd_AddEvents.Text = "Add Event"
        '
        'lstIndEvents
        '
        Me.lstIndEvents.BackColor = System.Drawing.SystemColors.Window
        GlColumn19.Name = "colDescription"
        GlColumn19.Text = "Description"
        GlColumn19.Width = 120
        GlColumn20.Name = "colDate"
        GlColumn20.Text = "Date"
        GlColumn21.Name = "colPlace"
        GlColumn21.Text = "Place"
        GlColumn21.Width = 160
        GlColumn22.Name = "colCauseOfEvent"
        GlColumn22.Text = "Cause Of Event"
        GlColumn22.Width = 170
        GlColumn23.Name = "colTag"
        GlColumn23.Text = "Column"
        GlColumn23.Width = 0
        Me.lstIndEvents.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn19, GlColumn20, GlColumn21, GlColumn22, GlColumn23})
        Me.lstIndEvents.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndEvents.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstIndEvents.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstIndEvents.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndEvents.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndEvents.ImageList = Nothing
        Me.lstIndEvents.Location = New System.Drawing.Point(4, 64)
        Me.lstIndEvents.Name = "lstIndEvents"
        Me.lstIndEvents.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndEvents.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndEvents.Size = New System.Drawing.Size(1107, 112)
        Me.lstIndEvents.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstIndEvents.TabIndex = 2
        Me.lstIndEvents.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrIndResi
        '
        Me.tbrIndResi.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndResi.Controls.Add(Me.lnkInd_ShowResi)
        Me.tbrIndResi.Controls.Add(Me.lnkInd_DeleteResi)
        Me.tbrIndResi.Controls.Add(Me.lnkInd_EditResi)
        Me.tbrIndResi.Controls.Add(Me.lnkInd_AddResi)
        Me.tbrIndResi.Controls.Add(Me.lstIndResi)
        Me.tbrIndResi.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndResi.HeaderText = "RESI"
        Me.tbrIndResi.Location = New System.Drawing.Point(0, 468)
        Me.tbrIndResi.Name = "tbrIndResi"
        Me.tbrIndResi.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndResi.Size = New System.Drawing.Size(1115, 180)
        Me.tbrIndResi.TabIndex = 9
        Me.tbrIndResi.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndResi.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndResi.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrIndResi.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndResi.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown5"), System.Drawing.Bitmap)
        Me.tbrIndResi.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight5"), System.Drawing.Bitmap)
        Me.tbrIndResi.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp5"), System.Drawing.Bitmap)
        Me.tbrIndResi.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight5"), System.Drawing.Bitmap)
        Me.tbrIndResi.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndResi.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndResi.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrIndResi.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrIndResi.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkInd_ShowResi
        '
        Me.lnkInd_ShowResi.AutoSize = True
        Me.lnkInd_ShowResi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowResi.Location = New System.Drawing.Point(16, 44)
        Me.lnkInd_ShowResi.Name = "lnkInd_ShowResi"
        Me.lnkInd_ShowResi.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowResi.TabIndex = 114
        Me.lnkInd_ShowResi.TabStop = True
        Me.lnkInd_ShowResi.Text = "Show"
        '
        'lnkInd_DeleteResi
        '
        Me.lnkInd_DeleteResi.AutoSize = True
        Me.lnkInd_DeleteResi.Location = New System.Drawing.Point(250, 44)
        Me.lnkInd_DeleteResi.Name = "lnkInd_DeleteResi"
        Me.lnkInd_DeleteResi.Size = New System.Drawing.Size(38, 13)
        Me.lnkInd_DeleteResi.TabIndex = 9
        Me.lnkInd_DeleteResi.TabStop = True
        Me.lnkInd_DeleteResi.Text = "Delete"
        '
        'lnkInd_EditResi
        '
        Me.lnkInd_EditResi.AutoSize = True
        Me.lnkInd_EditResi.Location = New System.Drawing.Point(184, 44)
        Me.lnkInd_EditResi.Name = "lnkInd_EditResi"
        Me.lnkInd_EditResi.Size = New System.Drawing.Size(25, 13)
        Me.lnkInd_EditResi.TabIndex = 8
        Me.lnkInd_EditResi.TabStop = True
        Me.lnkInd_EditResi.Text = "Edit"
        '
        'lnkInd_AddResi
        '
        Me.lnkInd_AddResi.AutoSize = True
        Me.lnkInd_AddResi.Location = New System.Drawing.Point(84, 44)
        Me.lnkInd_AddResi.Name = "lnkInd_AddResi"
        Me.lnkInd_AddResi.Size = New System.Drawing.Size(72, 13)
        Me.lnkInd_AddResi.TabIndex = 7
        Me.lnkInd_AddResi.TabStop = True
        Me.lnkInd_AddResi.Text = "Add Residens"
        '
        'lstIndResi
        '
        Me.lstIndResi.BackColor = System.Drawing.SystemColors.Window
        GlColumn24.Name = "colDate"
        GlColumn24.Text = "Date"
        GlColumn25.Name = "colPlace"
        GlColumn25.Text = "Place"
        GlColumn25.Width = 160
        GlColumn26.Name = "colAddr"
        GlColumn26.Text = "Address"
        GlColumn26.Width = 160
        GlColumn27.Name = "colAddr1"
        GlColumn27.Text = ""
        GlColumn28.Name = "colAddr2"
        GlColumn28.Text = ""
        GlColumn29.Name = "colCity"
        GlColumn29.Text = ""
        GlColumn30.Name = "colState"
        GlColumn30.Text = ""
        GlColumn31.Name = "colPostCode"
        GlColumn31.Text = ""
        GlColumn32.Name = "colCountry"
        GlColumn32.Text = ""
        GlColumn33.Name = "colPhone"
        GlColumn33.Text = ""
        Me.lstIndResi.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn24, GlColumn25, GlColumn26, GlColumn27, GlColumn28, GlColumn29, GlColumn30, GlColumn31, GlColumn32, GlColumn33})
        Me.lstIndResi.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndResi.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstIndResi.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstIndResi.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndResi.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndResi.ImageList = Nothing
        Me.lstIndResi.Location = New System.Drawing.Point(4, 64)
        Me.lstIndResi.Name = "lstIndResi"
        Me.lstIndResi.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndResi.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndResi.Size = New System.Drawing.Size(1107, 112)
        Me.lstIndResi.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstIndResi.TabIndex = 2
        Me.lstIndResi.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrIndNames
        '
        Me.tbrIndNames.BackColor = System.Drawing.Color.Transparent
        Me.tbrIndNames.Controls.Add(Me.lnkInd_ShowNames)
        Me.tbrIndNames.Controls.Add(Me.lnkSet_Default)
        Me.tbrIndNames.Controls.Add(Me.lnkInd_DeleteNames)
        Me.tbrIndNames.Controls.Add(Me.lnkInd_EditNames)
        Me.tbrIndNames.Controls.Add(Me.lnkInd_AddNames)
        Me.tbrIndNames.Controls.Add(Me.lstIndNames)
        Me.tbrIndNames.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrIndNames.HeaderText = "Alternate Names"
        Me.tbrIndNames.Location = New System.Drawing.Point(0, 312)
        Me.tbrIndNames.Name = "tbrIndNames"
        Me.tbrIndNames.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrIndNames.Size = New System.Drawing.Size(1115, 156)
        Me.tbrIndNames.TabIndex = 2
        Me.tbrIndNames.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tbrIndNames.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tbrIndNames.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tbrIndNames.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tbrIndNames.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown6"), System.Drawing.Bitmap)
        Me.tbrIndNames.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight6"), System.Drawing.Bitmap)
        Me.tbrIndNames.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp6"), System.Drawing.Bitmap)
        Me.tbrIndNames.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight6"), System.Drawing.Bitmap)
        Me.tbrIndNames.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tbrIndNames.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tbrIndNames.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tbrIndNames.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tbrIndNames.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'lnkInd_ShowNames
        '
        Me.lnkInd_ShowNames.AutoSize = True
        Me.lnkInd_ShowNames.Enabled = False
        Me.lnkInd_ShowNames.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkInd_ShowNames.Location = New System.Drawing.Point(128, 44)
        Me.lnkInd_ShowNames.Name = "lnkInd_ShowNames"
        Me.lnkInd_ShowNames.Size = New System.Drawing.Size(33, 13)
        Me.lnkInd_ShowNames.TabIndex = 113
        Me.lnkInd_ShowNames.TabStop = True
        Me.lnkInd_ShowNames.Text = "Show"
        '
        'lnkSet_Default
        '
        Me.lnkSet_Default.AutoSize = True
        Me.lnkSet_Default.Location = New System.Drawing.Point(14, 44)
        Me.lnkSet_Default.Name = "lnkSet_Default"
        Me.lnkSet_Default.Size = New System.Drawing.Size(73, 13)
        Me.lnkSet_Default.TabIndex = 7
        Me.lnkSet_Default.TabStop = True
        Me.lnkSet_Default.Text = "Set Default..."
        '
        'lnkInd_DeleteNames
        '
        Me.lnkInd_DeleteNames.AutoSize = True
        Me.lnkInd_DeleteNames.Location = New System.Drawing.Point(352, 44)
        Me.lnkInd_DeleteNames.Name = "lnkInd_DeleteNames"
        Me.lnkInd_DeleteNames.Size = New System.Drawing.Size(38, 13)
        Me.lnkInd_DeleteNames.TabIndex = 6
        Me.lnkInd_DeleteNames.TabStop = True
        Me.lnkInd_DeleteNames.Text = "Delete"
        '
        'lnkInd_EditNames
        '
        Me.lnkInd_EditNames.AutoSize = True
        Me.lnkInd_EditNames.Location = New System.Drawing.Point(290, 44)
        Me.lnkInd_EditNames.Name = "lnkInd_EditNames"
        Me.lnkInd_EditNames.Size = New System.Drawing.Size(25, 13)
        Me.lnkInd_EditNames.TabIndex = 5
        Me.lnkInd_EditNames.TabStop = True
        Me.lnkInd_EditNames.Text = "Edit"
        '
        'lnkInd_AddNames
        '
        Me.lnkInd_AddNames.AutoSize = True
        Me.lnkInd_AddNames.Location = New System.Drawing.Point(190, 44)
        Me.lnkInd_AddNames.Name = "lnkInd_AddNames"
        Me.lnkInd_AddNames.Size = New System.Drawing.Size(61, 13)
        Me.lnkInd_AddNames.TabIndex = 3
        Me.lnkInd_AddNames.TabStop = True
        Me.lnkInd_AddNames.Text = "Add Names"
        '
        'lstIndNames
        '
        Me.lstIndNames.BackColor = System.Drawing.SystemColors.Window
        GlColumn34.Name = "colLastName"
        GlColumn34.Text = "Last Name"
        GlColumn35.Name = "colGivenName"
        GlColumn35.Text = "Given Name"
        GlColumn36.Name = "colNickname"
        GlColumn36.Text = "Nickname"
        Me.lstIndNames.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn34, GlColumn35, GlColumn36})
        Me.lstIndNames.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndNames.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstIndNames.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstIndNames.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndNames.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndNames.ImageList = Nothing
        Me.lstIndNames.Location = New System.Drawing.Point(4, 62)
        Me.lstIndNames.Name = "lstIndNames"
        Me.lstIndNames.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndNames.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndNames.Size = New System.Drawing.Size(1107, 90)
        Me.lstIndNames.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstIndNames.TabIndex = 1
        Me.lstIndNames.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tbrGeneralInfo
        '
        Me.tbrGeneralInfo.AutoScroll = True
        Me.tbrGeneralInfo.BackColor = System.Drawing.Color.Transparent
        Me.tbrGeneralInfo.Controls.Add(Me.pnlAddress)
        Me.tbrGeneralInfo.Controls.Add(Me.RadcboAddress)
        Me.tbrGeneralInfo.Controls.Add(Me.plinktofamily)
        Me.tbrGeneralInfo.Controls.Add(Me.lnkShow)
        Me.tbrGeneralInfo.Controls.Add(Me.lnkDeleteEvent)
        Me.tbrGeneralInfo.Controls.Add(Me.lnkEditEvent)
        Me.tbrGeneralInfo.Controls.Add(Me.lblPhoto)
        Me.tbrGeneralInfo.Controls.Add(Me.lnkRemovePhoto)
        Me.tbrGeneralInfo.Controls.Add(Me.Label5)
        Me.tbrGeneralInfo.Controls.Add(Me.btnAddress)
        Me.tbrGeneralInfo.Controls.Add(Me.txtRefN)
        Me.tbrGeneralInfo.Controls.Add(Me.lblReference)
        Me.tbrGeneralInfo.Controls.Add(Me.lnkChangePhoto)
        Me.tbrGeneralInfo.Controls.Add(Me.chkAlive)
        Me.tbrGeneralInfo.Controls.Add(Me.btnSave)
        Me.tbrGeneralInfo.Controls.Add(Me.cboInd_Sex)
        Me.tbrGeneralInfo.Controls.Add(Me.txtIndNamePrefix)
        Me.tbrGeneralInfo.Controls.Add(Me.txtIndSurnamePrefix)
        Me.tbrGeneralInfo.Controls.Add(Me.txtIndFNamePrefix)
        Me.tbrGeneralInfo.Controls.Add(Me.txtIndNickName)
        Me.tbrGeneralInfo.Controls.Add(Me.txtIndFName)
        Me.tbrGeneralInfo.Controls.Add(Me.txtIndSurname)
        Me.tbrGeneralInfo.Controls.Add(Me.GroupBox3)
        Me.tbrGeneralInfo.Controls.Add(Me.lstEvent)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_NickName)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_Surname)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_GivenName)
        Me.tbrGeneralInfo.Controls.Add(Me.cboInd_Name)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_Name)
        Me.tbrGeneralInfo.Controls.Add(Me.picPhoto)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_sex)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_NameSuffix)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_SurnamePrefix)
        Me.tbrGeneralInfo.Controls.Add(Me.lblInd_GivenNamePrefix)
        Me.tbrGeneralInfo.Controls.Add(Me.lblAddress)
        Me.tbrGeneralInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbrGeneralInfo.Location = New System.Drawing.Point(0, 0)
        Me.tbrGeneralInfo.Name = "tbrGeneralInfo"
        Me.tbrGeneralInfo.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tbrGeneralInfo.Size = New System.Drawing.Size(1115, 312)
        Me.tbrGeneralInfo.TabIndex = 1
        '
        'pnlAddress
        '
        Me.pnlAddress.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlAddress.BackColor = System.Drawing.Color.Transparent
        Me.pnlAddress.Controls.Add(Me.XpCaptionPane3)
        Me.pnlAddress.Location = New System.Drawing.Point(790, 168)
        Me.pnlAddress.Name = "pnlAddress"
        Me.pnlAddress.Size = New System.Drawing.Size(522, 200)
        Me.pnlAddress.TabIndex = 106
        Me.pnlAddress.Visible = False
        '
        'XpCaptionPane3
        '
        Me.XpCaptionPane3.BackColor = System.Drawing.Color.Transparent
        Me.XpCaptionPane3.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane3.CaptionControl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane3.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane3.CaptionControl.Name = "caption"
        Me.XpCaptionPane3.CaptionControl.Size = New System.Drawing.Size(520, 18)
        Me.XpCaptionPane3.CaptionControl.TabIndex = 0
        Me.XpCaptionPane3.CaptionControl.Text = "Add Address"
        Me.XpCaptionPane3.CaptionText = "Add Address"
        Me.XpCaptionPane3.Controls.Add(Me.pnlAddressEntry)
        Me.XpCaptionPane3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane3.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane3.Name = "XpCaptionPane3"
        Me.XpCaptionPane3.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane3.Size = New System.Drawing.Size(522, 200)
        Me.XpCaptionPane3.TabIndex = 0
        '
        'pnlAddressEntry
        '
        Me.pnlAddressEntry.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAddressEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlAddressEntry.Location = New System.Drawing.Point(3, 20)
        Me.pnlAddressEntry.Name = "pnlAddressEntry"
        Me.pnlAddressEntry.Size = New System.Drawing.Size(518, 178)
        Me.pnlAddressEntry.TabIndex = 1
        '
        'RadcboAddress
        '
        Me.RadcboAddress.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.RadcboAddress.FormatString = "{0}"
        Me.RadcboAddress.Location = New System.Drawing.Point(318, 130)
        Me.RadcboAddress.Name = "RadcboAddress"
        Me.RadcboAddress.RootElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
        Me.RadcboAddress.Size = New System.Drawing.Size(282, 21)
        Me.RadcboAddress.TabIndex = 9
        Me.RadcboAddress.Visible = False
        '
        'plinktofamily
        '
        Me.plinktofamily.Controls.Add(Me.laddtofamily)
        Me.plinktofamily.Controls.Add(Me.cbaddtofamily)
        Me.plinktofamily.Location = New System.Drawing.Point(16, 212)
        Me.plinktofamily.Name = "plinktofamily"
        Me.plinktofamily.Size = New System.Drawing.Size(140, 93)
        Me.plinktofamily.TabIndex = 113
        '
        'laddtofamily
        '
        Me.laddtofamily.AutoSize = False
        Me.laddtofamily.Location = New System.Drawing.Point(16, 32)
        Me.laddtofamily.Name = "laddtofamily"
        Me.laddtofamily.RootElement.StretchHorizontally = True
        Me.laddtofamily.RootElement.StretchVertically = True
        Me.laddtofamily.Size = New System.Drawing.Size(115, 58)
        Me.laddtofamily.TabIndex = 1
        Me.laddtofamily.Text = "person will be added to last family as"
        Me.laddtofamily.TextWrap = True
        '
        'cbaddtofamily
        '
        Me.cbaddtofamily.ForeColor = System.Drawing.Color.FromArgb(5, 5, 5)
        Me.cbaddtofamily.Location = New System.Drawing.Point(16, 9)
        Me.cbaddtofamily.Name = "cbaddtofamily"
        Me.cbaddtofamily.RootElement.ForeColor = System.Drawing.Color.FromArgb(5, 5, 5)
        Me.cbaddtofamily.Size = New System.Drawing.Size(115, 17)
        Me.cbaddtofamily.TabIndex = 0
        Me.cbaddtofamily.Text = "Add to family?"
        '
        'lnkShow
        '
        Me.lnkShow.AutoSize = True
        Me.lnkShow.Enabled = False
        Me.lnkShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkShow.Location = New System.Drawing.Point(168, 158)
        Me.lnkShow.Name = "lnkShow"
        Me.lnkShow.Size = New System.Drawing.Size(33, 13)
        Me.lnkShow.TabIndex = 112
        Me.lnkShow.TabStop = True
        Me.lnkShow.Text = "Show"
        '
        'lnkDeleteEvent
        '
        Me.lnkDeleteEvent.AutoSize = True
        Me.lnkDeleteEvent.Enabled = False
        Me.lnkDeleteEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkDeleteEvent.Location = New System.Drawing.Point(300, 158)
        Me.lnkDeleteEvent.Name = "lnkDeleteEvent"
        Me.lnkDeleteEvent.Size = New System.Drawing.Size(41, 13)
        Me.lnkDeleteEvent.TabIndex = 111
        Me.lnkDeleteEvent.TabStop = True
        Me.lnkDeleteEvent.Text = "Delete "
        '
        'lnkEditEvent
        '
        Me.lnkEditEvent.AutoSize = True
        Me.lnkEditEvent.Enabled = False
        Me.lnkEditEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkEditEvent.Location = New System.Drawing.Point(237, 158)
        Me.lnkEditEvent.Name = "lnkEditEvent"
        Me.lnkEditEvent.Size = New System.Drawing.Size(25, 13)
        Me.lnkEditEvent.TabIndex = 110
        Me.lnkEditEvent.TabStop = True
        Me.lnkEditEvent.Text = "Edit"
        '
        'lblPhoto
        '
        Me.lblPhoto.AutoSize = True
        Me.lblPhoto.Location = New System.Drawing.Point(112, 18)
        Me.lblPhoto.Name = "lblPhoto"
        Me.lblPhoto.Size = New System.Drawing.Size(35, 13)
        Me.lblPhoto.TabIndex = 109
        Me.lblPhoto.Text = "Photo"
        '
        'lnkRemovePhoto
        '
        Me.lnkRemovePhoto.AutoSize = True
        Me.lnkRemovePhoto.Enabled = False
        Me.lnkRemovePhoto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkRemovePhoto.Location = New System.Drawing.Point(66, 18)
        Me.lnkRemovePhoto.Name = "lnkRemovePhoto"
        Me.lnkRemovePhoto.Size = New System.Drawing.Size(46, 13)
        Me.lnkRemovePhoto.TabIndex = 108
        Me.lnkRemovePhoto.TabStop = True
        Me.lnkRemovePhoto.Text = "Remove"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(58, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 13)
        Me.Label5.TabIndex = 107
        Me.Label5.Text = "/"
        '
        'btnAddress
        '
        Me.btnAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddress.Location = New System.Drawing.Point(618, 130)
        Me.btnAddress.Name = "btnAddress"
        Me.btnAddress.Size = New System.Drawing.Size(133, 21)
        Me.btnAddress.TabIndex = 10
        Me.btnAddress.Text = "Add Addresses..."
        Me.btnAddress.Visible = False
        '
        'txtRefN
        '
        Me.txtRefN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefN.Location = New System.Drawing.Point(168, 130)
        Me.txtRefN.MaxLength = 100
        Me.txtRefN.Name = "txtRefN"
        Me.txtRefN.Size = New System.Drawing.Size(132, 21)
        Me.txtRefN.TabIndex = 8
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference.Location = New System.Drawing.Point(168, 116)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(72, 13)
        Me.lblReference.TabIndex = 17
        Me.lblReference.Text = "Reference #:"
        '
        'lnkChangePhoto
        '
        Me.lnkChangePhoto.AutoSize = True
        Me.lnkChangePhoto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkChangePhoto.Location = New System.Drawing.Point(16, 18)
        Me.lnkChangePhoto.Name = "lnkChangePhoto"
        Me.lnkChangePhoto.Size = New System.Drawing.Size(44, 13)
        Me.lnkChangePhoto.TabIndex = 18
        Me.lnkChangePhoto.TabStop = True
        Me.lnkChangePhoto.Text = "Change"
        '
        'chkAlive
        '
        Me.chkAlive.ForeColor = System.Drawing.Color.Black
        Me.chkAlive.Location = New System.Drawing.Point(618, 50)
        Me.chkAlive.Name = "chkAlive"
        Me.chkAlive.Size = New System.Drawing.Size(104, 18)
        Me.chkAlive.TabIndex = 3
        Me.chkAlive.Text = "Alive"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(32, 182)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(108, 24)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save Record"
        '
        'cboInd_Sex
        '
        Me.cboInd_Sex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInd_Sex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboInd_Sex.ItemHeight = 13
        Me.cboInd_Sex.Location = New System.Drawing.Point(618, 88)
        Me.cboInd_Sex.Name = "cboInd_Sex"
        Me.cboInd_Sex.Size = New System.Drawing.Size(133, 21)
        Me.cboInd_Sex.TabIndex = 7
        '
        'txtIndNamePrefix
        '
        Me.txtIndNamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndNamePrefix.Location = New System.Drawing.Point(468, 88)
        Me.txtIndNamePrefix.MaxLength = 30
        Me.txtIndNamePrefix.Name = "txtIndNamePrefix"
        Me.txtIndNamePrefix.Size = New System.Drawing.Size(132, 21)
        Me.txtIndNamePrefix.TabIndex = 6
        '
        'txtIndSurnamePrefix
        '
        Me.txtIndSurnamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndSurnamePrefix.Location = New System.Drawing.Point(318, 88)
        Me.txtIndSurnamePrefix.MaxLength = 30
        Me.txtIndSurnamePrefix.Name = "txtIndSurnamePrefix"
        Me.txtIndSurnamePrefix.Size = New System.Drawing.Size(132, 21)
        Me.txtIndSurnamePrefix.TabIndex = 5
        '
        'txtIndFNamePrefix
        '
        Me.txtIndFNamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndFNamePrefix.Location = New System.Drawing.Point(168, 88)
        Me.txtIndFNamePrefix.MaxLength = 30
        Me.txtIndFNamePrefix.Name = "txtIndFNamePrefix"
        Me.txtIndFNamePrefix.Size = New System.Drawing.Size(132, 21)
        Me.txtIndFNamePrefix.TabIndex = 4
        '
        'txtIndNickName
        '
        Me.txtIndNickName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndNickName.Location = New System.Drawing.Point(468, 48)
        Me.txtIndNickName.MaxLength = 30
        Me.txtIndNickName.Name = "txtIndNickName"
        Me.txtIndNickName.Size = New System.Drawing.Size(132, 21)
        Me.txtIndNickName.TabIndex = 2
        '
        'txtIndFName
        '
        Me.txtIndFName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndFName.Location = New System.Drawing.Point(168, 48)
        Me.txtIndFName.MaxLength = 120
        Me.txtIndFName.Name = "txtIndFName"
        Me.txtIndFName.Size = New System.Drawing.Size(132, 21)
        Me.txtIndFName.TabIndex = 0
        '
        'txtIndSurname
        '
        Me.txtIndSurname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndSurname.Location = New System.Drawing.Point(318, 48)
        Me.txtIndSurname.MaxLength = 120
        Me.txtIndSurname.Name = "txtIndSurname"
        Me.txtIndSurname.Size = New System.Drawing.Size(132, 21)
        Me.txtIndSurname.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBox3.Location = New System.Drawing.Point(170, 148)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(691, 8)
        Me.GroupBox3.TabIndex = 22
        Me.GroupBox3.TabStop = False
        '
        'lstEvent
        '
        Me.lstEvent.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lstEvent.BackColor = System.Drawing.SystemColors.Window
        GlColumn37.Name = "colTag"
        GlColumn37.Text = "Tag"
        GlColumn37.Width = 0
        GlColumn38.Name = "colDescription"
        GlColumn38.SortType = GlacialComponents.Controls.Common.SortTypes.None
        GlColumn38.Text = "Events"
        GlColumn39.Name = "colDate"
        GlColumn39.SortType = GlacialComponents.Controls.Common.SortTypes.None
        GlColumn39.Text = "Date"
        GlColumn39.Width = 90
        GlColumn40.Name = "colPlace"
        GlColumn40.SortType = GlacialComponents.Controls.Common.SortTypes.None
        GlColumn40.Text = "Place"
        GlColumn40.Width = 270
        Me.lstEvent.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn37, GlColumn38, GlColumn39, GlColumn40})
        Me.lstEvent.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstEvent.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstEvent.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstEvent.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstEvent.ImageList = Nothing
        Me.lstEvent.Location = New System.Drawing.Point(168, 176)
        Me.lstEvent.Name = "lstEvent"
        Me.lstEvent.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstEvent.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstEvent.Size = New System.Drawing.Size(517, 521)
        Me.lstEvent.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstEvent.TabIndex = 23
        Me.lstEvent.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lblInd_NickName
        '
        Me.lblInd_NickName.AutoSize = True
        Me.lblInd_NickName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_NickName.Location = New System.Drawing.Point(466, 34)
        Me.lblInd_NickName.Name = "lblInd_NickName"
        Me.lblInd_NickName.Size = New System.Drawing.Size(56, 13)
        Me.lblInd_NickName.TabIndex = 6
        Me.lblInd_NickName.Text = "Nick Name"
        '
        'lblInd_Surname
        '
        Me.lblInd_Surname.AutoSize = True
        Me.lblInd_Surname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_Surname.Location = New System.Drawing.Point(316, 34)
        Me.lblInd_Surname.Name = "lblInd_Surname"
        Me.lblInd_Surname.Size = New System.Drawing.Size(49, 13)
        Me.lblInd_Surname.TabIndex = 4
        Me.lblInd_Surname.Text = "Surname"
        '
        'lblInd_GivenName
        '
        Me.lblInd_GivenName.AutoSize = True
        Me.lblInd_GivenName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_GivenName.Location = New System.Drawing.Point(168, 34)
        Me.lblInd_GivenName.Name = "lblInd_GivenName"
        Me.lblInd_GivenName.Size = New System.Drawing.Size(68, 13)
        Me.lblInd_GivenName.TabIndex = 2
        Me.lblInd_GivenName.Text = "Given Name:"
        '
        'cboInd_Name
        '
        Me.cboInd_Name.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.cboInd_Name.BackColor = System.Drawing.SystemColors.Control
        Me.cboInd_Name.Enabled = False
        Me.cboInd_Name.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboInd_Name.ForeColor = System.Drawing.Color.Black
        Me.cboInd_Name.Location = New System.Drawing.Point(218, 8)
        Me.cboInd_Name.Name = "cboInd_Name"
        Me.cboInd_Name.ReadOnly = True
        Me.cboInd_Name.Size = New System.Drawing.Size(639, 21)
        Me.cboInd_Name.TabIndex = 1
        '
        'lblInd_Name
        '
        Me.lblInd_Name.AutoSize = True
        Me.lblInd_Name.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_Name.Location = New System.Drawing.Point(168, 10)
        Me.lblInd_Name.Name = "lblInd_Name"
        Me.lblInd_Name.Size = New System.Drawing.Size(38, 13)
        Me.lblInd_Name.TabIndex = 0
        Me.lblInd_Name.Text = "Name:"
        '
        'picPhoto
        '
        Me.picPhoto.BackColor = System.Drawing.Color.White
        Me.picPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPhoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPhoto.Location = New System.Drawing.Point(16, 38)
        Me.picPhoto.Name = "picPhoto"
        Me.picPhoto.Size = New System.Drawing.Size(140, 138)
        Me.picPhoto.TabIndex = 63
        Me.picPhoto.TabStop = False
        '
        'lblInd_sex
        '
        Me.lblInd_sex.AutoSize = True
        Me.lblInd_sex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_sex.Location = New System.Drawing.Point(618, 74)
        Me.lblInd_sex.Name = "lblInd_sex"
        Me.lblInd_sex.Size = New System.Drawing.Size(29, 13)
        Me.lblInd_sex.TabIndex = 15
        Me.lblInd_sex.Text = "Sex:"
        '
        'lblInd_NameSuffix
        '
        Me.lblInd_NameSuffix.AutoSize = True
        Me.lblInd_NameSuffix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_NameSuffix.Location = New System.Drawing.Point(466, 74)
        Me.lblInd_NameSuffix.Name = "lblInd_NameSuffix"
        Me.lblInd_NameSuffix.Size = New System.Drawing.Size(69, 13)
        Me.lblInd_NameSuffix.TabIndex = 13
        Me.lblInd_NameSuffix.Text = "Name Suffix:"
        '
        'lblInd_SurnamePrefix
        '
        Me.lblInd_SurnamePrefix.AutoSize = True
        Me.lblInd_SurnamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_SurnamePrefix.Location = New System.Drawing.Point(316, 74)
        Me.lblInd_SurnamePrefix.Name = "lblInd_SurnamePrefix"
        Me.lblInd_SurnamePrefix.Size = New System.Drawing.Size(84, 13)
        Me.lblInd_SurnamePrefix.TabIndex = 11
        Me.lblInd_SurnamePrefix.Text = "Surname Prefix:"
        '
        'lblInd_GivenNamePrefix
        '
        Me.lblInd_GivenNamePrefix.AutoSize = True
        Me.lblInd_GivenNamePrefix.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInd_GivenNamePrefix.Location = New System.Drawing.Point(168, 74)
        Me.lblInd_GivenNamePrefix.Name = "lblInd_GivenNamePrefix"
        Me.lblInd_GivenNamePrefix.Size = New System.Drawing.Size(99, 13)
        Me.lblInd_GivenNamePrefix.TabIndex = 9
        Me.lblInd_GivenNamePrefix.Text = "Given Name Prefix:"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(316, 116)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(50, 13)
        Me.lblAddress.TabIndex = 19
        Me.lblAddress.Text = "Address:"
        Me.lblAddress.Visible = False
        '
        'ErrProvider
        '
        Me.ErrProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrProvider.ContainerControl = Me
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.RadToolStrip1)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.pnlViewPortBottom)
        Me.Panel1.Controls.Add(Me.pnlSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1140, 766)
        Me.Panel1.TabIndex = 7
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(1140, 26)
        Me.RadToolStrip1.TabIndex = 8
        Me.RadToolStrip1.Text = "Menu"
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnAddNew, Me.RadToolStripSeparatorItem1, Me.btnDelete, Me.RadToolStripSeparatorItem2, Me.btnFamily, Me.RadToolStripSeparatorItem3, Me.btnPrint, Me.RadToolStripSeparatorItem4, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "Tools"
        '
        'btnAddNew
        '
        Me.btnAddNew.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddNew.CanFocus = True
        Me.btnAddNew.Image = CType(resources.GetObject("btnAddNew.Image"), System.Drawing.Image)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Text = "Add"
        Me.btnAddNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.CanFocus = True
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem2
        '
        Me.RadToolStripSeparatorItem2.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem2.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem2.Name = "RadToolStripSeparatorItem2"
        Me.RadToolStripSeparatorItem2.Text = "RadToolStripSeparatorItem2"
        '
        'btnFamily
        '
        Me.btnFamily.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFamily.CanFocus = True
        Me.btnFamily.Image = My.Resources.btnFamilyRecord
        Me.btnFamily.Name = "btnFamily"
        Me.btnFamily.Text = "Family"
        Me.btnFamily.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem3
        '
        Me.RadToolStripSeparatorItem3.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem3.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem3.Name = "RadToolStripSeparatorItem3"
        Me.RadToolStripSeparatorItem3.Text = "RadToolStripSeparatorItem3"
        '
        'btnPrint
        '
        Me.btnPrint.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.CanFocus = True
        Me.btnPrint.Image = My.Resources.btnReports
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "Print Preview"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem4
        '
        Me.RadToolStripSeparatorItem4.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem4.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem4.Name = "RadToolStripSeparatorItem4"
        Me.RadToolStripSeparatorItem4.Text = "RadToolStripSeparatorItem4"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.CanFocus = True
        Me.btnClose.Image = My.Resources.mnuExit
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 581)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1140, 1)
        Me.Splitter1.TabIndex = 7
        Me.Splitter1.TabStop = False
        '
        'frmIndividualRec
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(1140, 766)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmIndividualRec"
        Me.Text = "Individual Record"
        Me.pnlSearch.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        Me.pnlSearchView.ResumeLayout(False)
        Me.pnlSearchView.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.pnlViewPortBottom.ResumeLayout(False)
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.pnlViewPort.ResumeLayout(False)
        Me.pnlPersonal_Info.ResumeLayout(False)
        Me.tbrIndNotes.ResumeLayout(False)
        Me.tbrIndNotes.PerformLayout()
        Me.tbrIndMultimedia.ResumeLayout(False)
        Me.tbrIndMultimedia.PerformLayout()
        Me.tbrIndSource.ResumeLayout(False)
        Me.tbrIndSource.PerformLayout()
        Me.tbrIndAttributes.ResumeLayout(False)
        Me.tbrIndAttributes.PerformLayout()
        Me.tbrIndEvents.ResumeLayout(False)
        Me.tbrIndEvents.PerformLayout()
        Me.tbrIndResi.ResumeLayout(False)
        Me.tbrIndResi.PerformLayout()
        Me.tbrIndNames.ResumeLayout(False)
        Me.tbrIndNames.PerformLayout()
        Me.tbrGeneralInfo.ResumeLayout(False)
        Me.tbrGeneralInfo.PerformLayout()
        Me.pnlAddress.ResumeLayout(False)
        Me.XpCaptionPane3.ResumeLayout(False)
        CType(Me.RadcboAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.plinktofamily, System.ComponentModel.ISupportInitialize).EndInit()
        Me.plinktofamily.ResumeLayout(False)
        CType(Me.laddtofamily, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbaddtofamily, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

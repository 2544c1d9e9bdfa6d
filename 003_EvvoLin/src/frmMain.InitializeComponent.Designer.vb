Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MdiClientController1 = New Slusser.Components.MdiClientController
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.rpleftmenu = New Telerik.WinControls.UI.RadPanelBar
        Me.rpwinfamilycom = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpinividuals = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rlindividual1 = New Telerik.WinControls.UI.RadLabelElement
        Me.rlindividual2 = New Telerik.WinControls.UI.RadLabelElement
        Me.rlindividual3 = New Telerik.WinControls.UI.RadLabelElement
        Me.rpfamily = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rlfamily1 = New Telerik.WinControls.UI.RadLabelElement
        Me.rlfamily3 = New Telerik.WinControls.UI.RadLabelElement
        Me.rpsearch = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpfamilytree = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpwebsites = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpprintouts = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpstatistics = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpimportexport = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpdatabase = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.rpoptions = New Telerik.WinControls.UI.RadPanelBarGroupElement
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.sfDialog = New System.Windows.Forms.SaveFileDialog
        Me.FBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.MenuStrip1 = New Telerik.WinControls.UI.RadMenu
        Me.mnuFile = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuNew = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator1 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuOpen = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator2 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuOpenDB2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator3 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuSaveAs2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator4 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuDatabase2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator5 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuGedcom = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator6 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuClose2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator7 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuExit = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuSendLogAndDbToDevToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuData2 = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuIndividualRecords = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator8 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuFamily = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator9 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuIndividualEvent = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuFamilyEvent = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuIndividualAttribute = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator10 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuMasterSouce = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator11 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuAddress2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator12 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuPlaces2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator13 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuSearch2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator14 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuCompare2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator15 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuCommonAncestors = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuTools2 = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuConvertDate2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator16 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuCalendar2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator17 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuSwap = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator18 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuDesign2 = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuFamilyTree2 = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuWebPages2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator19 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuValidationRules = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator20 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuImportLogs2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator21 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuOptions2 = New Telerik.WinControls.UI.RadMenuItem
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnu_ImportWF7 = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuView2 = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuFamilyTree3 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator22 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuStatistics2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator23 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuWebPages3 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator24 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuShowLeftPane = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuReports2 = New Telerik.WinControls.UI.RadMenuItem
        Me.MnuPrintouts = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuHelp2 = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuHelpContent2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator25 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuPurchase2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator26 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuRegister2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator27 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuUpdatefromLANTARA2 = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator28 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuAboutWinFamily2 = New Telerik.WinControls.UI.RadMenuItem
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.rbnew = New Telerik.WinControls.UI.RadButtonElement
        Me.rbsep1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rblabelfamily = New Telerik.WinControls.UI.RadToolStripLabelElement
        Me.rbddfamily = New Telerik.WinControls.UI.RadDropDownButtonElement
        Me.rbsep2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rbwinfamilycom = New Telerik.WinControls.UI.RadButtonElement
        Me.rbsep3 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rbindividual = New Telerik.WinControls.UI.RadButtonElement
        Me.rbsep4 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rbfamily = New Telerik.WinControls.UI.RadButtonElement
        Me.rbsep5 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rbfamilytree = New Telerik.WinControls.UI.RadButtonElement
        Me.rbsep6 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rbPrintouts = New Telerik.WinControls.UI.RadButtonElement
        Me.rbsep7 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rbwebpages = New Telerik.WinControls.UI.RadButtonElement
        Me.rbsep8 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rbdatabase = New Telerik.WinControls.UI.RadButtonElement
        Me.RadMenuComboItem1 = New Telerik.WinControls.UI.RadMenuComboItem
        Me.RadMenuComboItem2 = New Telerik.WinControls.UI.RadMenuComboItem
        Me.RadMenuComboItem3 = New Telerik.WinControls.UI.RadMenuComboItem
        Me.RadMenuComboItem4 = New Telerik.WinControls.UI.RadMenuComboItem
        Me.Office2007SilverTheme1 = New Telerik.WinControls.Themes.Office2007SilverTheme
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip
        Me.rlLanguageCaption = New Telerik.WinControls.UI.RadLabelElement
        Me.rlLanguageData = New Telerik.WinControls.UI.RadLabelElement
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rlDateformatCaption = New Telerik.WinControls.UI.RadLabelElement
        Me.rlDateformatData = New Telerik.WinControls.UI.RadLabelElement
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.rlDateformatDate = New Telerik.WinControls.UI.RadLabelElement
        Me.RadToolStripItem2 = New Telerik.WinControls.UI.RadToolStripItem
        Me.Panel5.SuspendLayout()
        CType(Me.rpleftmenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MenuStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadMenuComboItem1.ComboBoxElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadMenuComboItem2.ComboBoxElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadMenuComboItem3.ComboBoxElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadMenuComboItem4.ComboBoxElement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MdiClientController1
        '
        Me.MdiClientController1.BackColor = System.Drawing.Color.White
        Me.MdiClientController1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MdiClientController1.ParentForm = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(0, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1128, 2)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(0, 562)
        Me.Panel1.TabIndex = 10
        Me.Panel1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1128, 2)
        Me.Panel2.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 587)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1128, 0)
        Me.Panel3.TabIndex = 12
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1124, 27)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(4, 560)
        Me.Panel4.TabIndex = 13
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.Controls.Add(Me.rpleftmenu)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 27)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(200, 560)
        Me.Panel5.TabIndex = 16
        '
        'rpleftmenu
        '
        Me.rpleftmenu.Caption = "Default Caption"
        Me.rpleftmenu.CaptionTextFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpleftmenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rpleftmenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.rpwinfamilycom, Me.rpinividuals, Me.rpfamily, Me.rpsearch, Me.rpfamilytree, Me.rpwebsites, Me.rpprintouts, Me.rpstatistics, Me.rpimportexport, Me.rpdatabase, Me.rpoptions})
        Me.rpleftmenu.Location = New System.Drawing.Point(0, 0)
        Me.rpleftmenu.Name = "rpleftmenu"
        Me.rpleftmenu.Size = New System.Drawing.Size(200, 560)
        Me.rpleftmenu.TabIndex = 15
        Me.rpleftmenu.Text = "rpleftmenu"
        Me.rpleftmenu.ThemeName = "Office2007Silver"
        '
        'rpwinfamilycom
        '
        Me.rpwinfamilycom.Caption = "familyapp.example"
        Me.rpwinfamilycom.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpwinfamilycom.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpwinfamilycom.ContentPanel.CausesValidation = True
        Me.rpwinfamilycom.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpwinfamilycom.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpwinfamilycom.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpwinfamilycom.Expanded = True
        Me.rpwinfamilycom.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpwinfamilycom.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpwinfamilycom.GroupCollapseVSImage = CType(resources.GetObject("rpwinfamilycom.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpwinfamilycom.GroupExpandExplorerBarImage = CType(resources.GetObject("rpwinfamilycom.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpwinfamilycom.GroupExpandVSImage = CType(resources.GetObject("rpwinfamilycom.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpwinfamilycom.Name = "rpwinfamilycom"
        Me.rpwinfamilycom.Selected = True
        Me.rpwinfamilycom.Text = "rpwinfamilycom"
        '
        'rpinividuals
        '
        Me.rpinividuals.Caption = "Individuals"
        Me.rpinividuals.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpinividuals.ContentPanel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.rpinividuals.ContentPanel.CausesValidation = True
        Me.rpinividuals.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpinividuals.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpinividuals.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpinividuals.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpinividuals.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpinividuals.GroupCollapseVSImage = CType(resources.GetObject("rpinividuals.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpinividuals.GroupExpandExplorerBarImage = CType(resources.GetObject("rpinividuals.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpinividuals.GroupExpandVSImage = CType(resources.GetObject("rpinividuals.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpinividuals.Items.AddRange(New Telerik.WinControls.RadItem() {Me.rlindividual1, Me.rlindividual2, Me.rlindividual3})
        Me.rpinividuals.Name = "rpinividuals"
        Me.rpinividuals.Text = "rpinividuals"
        '
        'rlindividual1
        '
        Me.rlindividual1.CanFocus = True
        Me.rlindividual1.Margin = New System.Windows.Forms.Padding(10)
        Me.rlindividual1.Name = "rlindividual1"
        Me.rlindividual1.StretchVertically = False
        Me.rlindividual1.Text = "Personens begivenheder"
        Me.rlindividual1.TextWrap = True
        Me.rlindividual1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'rlindividual2
        '
        Me.rlindividual2.CanFocus = True
        Me.rlindividual2.Margin = New System.Windows.Forms.Padding(10)
        Me.rlindividual2.Name = "rlindividual2"
        Me.rlindividual2.StretchVertically = False
        Me.rlindividual2.Text = "Personens egenskaper"
        Me.rlindividual2.TextWrap = True
        Me.rlindividual2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'rlindividual3
        '
        Me.rlindividual3.CanFocus = True
        Me.rlindividual3.Margin = New System.Windows.Forms.Padding(10)
        Me.rlindividual3.Name = "rlindividual3"
        Me.rlindividual3.StretchVertically = False
        Me.rlindividual3.Text = "Hovedkilder"
        Me.rlindividual3.TextWrap = True
        Me.rlindividual3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'rpfamily
        '
        Me.rpfamily.Caption = "Family"
        Me.rpfamily.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpfamily.ContentPanel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.rpfamily.ContentPanel.CausesValidation = True
        Me.rpfamily.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpfamily.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpfamily.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpfamily.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpfamily.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpfamily.GroupCollapseVSImage = CType(resources.GetObject("rpfamily.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpfamily.GroupExpandExplorerBarImage = CType(resources.GetObject("rpfamily.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpfamily.GroupExpandVSImage = CType(resources.GetObject("rpfamily.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpfamily.Items.AddRange(New Telerik.WinControls.RadItem() {Me.rlfamily1, Me.rlfamily3})
        Me.rpfamily.Name = "rpfamily"
        Me.rpfamily.Text = "rpfamily"
        '
        'rlfamily1
        '
        Me.rlfamily1.CanFocus = True
        Me.rlfamily1.Margin = New System.Windows.Forms.Padding(10)
        Me.rlfamily1.Name = "rlfamily1"
        Me.rlfamily1.StretchVertically = False
        Me.rlfamily1.Text = "Familiebegivenhed"
        Me.rlfamily1.TextWrap = True
        Me.rlfamily1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'rlfamily3
        '
        Me.rlfamily3.Margin = New System.Windows.Forms.Padding(10)
        Me.rlfamily3.Name = "rlfamily3"
        Me.rlfamily3.StretchVertically = False
        Me.rlfamily3.Text = "Hovedkilder"
        Me.rlfamily3.TextWrap = True
        Me.rlfamily3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'rpsearch
        '
        Me.rpsearch.Caption = "Search"
        Me.rpsearch.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpsearch.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpsearch.ContentPanel.CausesValidation = True
        Me.rpsearch.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpsearch.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpsearch.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpsearch.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpsearch.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpsearch.GroupCollapseVSImage = CType(resources.GetObject("rpsearch.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpsearch.GroupExpandExplorerBarImage = CType(resources.GetObject("rpsearch.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpsearch.GroupExpandVSImage = CType(resources.GetObject("rpsearch.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpsearch.Name = "rpsearch"
        Me.rpsearch.Text = "rpsearch"
        '
        'rpfamilytree
        '
        Me.rpfamilytree.Caption = "Family Tree"
        Me.rpfamilytree.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpfamilytree.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpfamilytree.ContentPanel.CausesValidation = True
        Me.rpfamilytree.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpfamilytree.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpfamilytree.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpfamilytree.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpfamilytree.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpfamilytree.GroupCollapseVSImage = CType(resources.GetObject("rpfamilytree.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpfamilytree.GroupExpandExplorerBarImage = CType(resources.GetObject("rpfamilytree.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpfamilytree.GroupExpandVSImage = CType(resources.GetObject("rpfamilytree.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpfamilytree.Name = "rpfamilytree"
        Me.rpfamilytree.Text = "rpfamilytree"
        '
        'rpwebsites
        '
        Me.rpwebsites.Caption = "Web Sites"
        Me.rpwebsites.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpwebsites.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpwebsites.ContentPanel.CausesValidation = True
        Me.rpwebsites.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpwebsites.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpwebsites.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpwebsites.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpwebsites.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpwebsites.GroupCollapseVSImage = CType(resources.GetObject("rpwebsites.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpwebsites.GroupExpandExplorerBarImage = CType(resources.GetObject("rpwebsites.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpwebsites.GroupExpandVSImage = CType(resources.GetObject("rpwebsites.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpwebsites.Name = "rpwebsites"
        Me.rpwebsites.Text = "rpwebsites"
        '
        'rpprintouts
        '
        Me.rpprintouts.Caption = "Printouts"
        Me.rpprintouts.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpprintouts.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpprintouts.ContentPanel.CausesValidation = True
        Me.rpprintouts.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpprintouts.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpprintouts.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpprintouts.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpprintouts.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpprintouts.GroupCollapseVSImage = CType(resources.GetObject("rpprintouts.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpprintouts.GroupExpandExplorerBarImage = CType(resources.GetObject("rpprintouts.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpprintouts.GroupExpandVSImage = CType(resources.GetObject("rpprintouts.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpprintouts.Name = "rpprintouts"
        Me.rpprintouts.Text = "rpprintouts"
        '
        'rpstatistics
        '
        Me.rpstatistics.Caption = "Statistics"
        Me.rpstatistics.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpstatistics.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpstatistics.ContentPanel.CausesValidation = True
        Me.rpstatistics.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpstatistics.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpstatistics.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpstatistics.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpstatistics.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpstatistics.GroupCollapseVSImage = CType(resources.GetObject("rpstatistics.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpstatistics.GroupExpandExplorerBarImage = CType(resources.GetObject("rpstatistics.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpstatistics.GroupExpandVSImage = CType(resources.GetObject("rpstatistics.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpstatistics.Name = "rpstatistics"
        Me.rpstatistics.Text = "rpstatistics"
        '
        'rpimportexport
        '
        Me.rpimportexport.Caption = "Import/Exports (GEDCOM)"
        Me.rpimportexport.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpimportexport.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpimportexport.ContentPanel.CausesValidation = True
        Me.rpimportexport.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpimportexport.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpimportexport.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpimportexport.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpimportexport.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpimportexport.GroupCollapseVSImage = CType(resources.GetObject("rpimportexport.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpimportexport.GroupExpandExplorerBarImage = CType(resources.GetObject("rpimportexport.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpimportexport.GroupExpandVSImage = CType(resources.GetObject("rpimportexport.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpimportexport.Name = "rpimportexport"
        Me.rpimportexport.Text = "rpimportexport"
        '
        'rpdatabase
        '
        Me.rpdatabase.Caption = "Database"
        Me.rpdatabase.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpdatabase.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpdatabase.ContentPanel.CausesValidation = True
        Me.rpdatabase.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpdatabase.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpdatabase.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpdatabase.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpdatabase.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpdatabase.GroupCollapseVSImage = CType(resources.GetObject("rpdatabase.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpdatabase.GroupExpandExplorerBarImage = CType(resources.GetObject("rpdatabase.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpdatabase.GroupExpandVSImage = CType(resources.GetObject("rpdatabase.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpdatabase.Name = "rpdatabase"
        Me.rpdatabase.Text = "rpdatabase"
        '
        'rpoptions
        '
        Me.rpoptions.Caption = "Options"
        Me.rpoptions.CaptionButtonPosition = Telerik.WinControls.UI.CaptionButtonPositions.Right
        Me.rpoptions.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        Me.rpoptions.ContentPanel.CausesValidation = True
        Me.rpoptions.ContentPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpoptions.ContentPanel.Location = New System.Drawing.Point(0, 0)
        Me.rpoptions.ContentPanel.Size = New System.Drawing.Size(200, 100)
        Me.rpoptions.GroupCollapseExplorerBarImage = CType(resources.GetObject("rpoptions.GroupCollapseExplorerBarImage"), System.Drawing.Image)
        Me.rpoptions.GroupCollapseVSImage = CType(resources.GetObject("rpoptions.GroupCollapseVSImage"), System.Drawing.Image)
        Me.rpoptions.GroupExpandExplorerBarImage = CType(resources.GetObject("rpoptions.GroupExpandExplorerBarImage"), System.Drawing.Image)
        Me.rpoptions.GroupExpandVSImage = CType(resources.GetObject("rpoptions.GroupExpandVSImage"), System.Drawing.Image)
        Me.rpoptions.Name = "rpoptions"
        Me.rpoptions.Text = "rpoptions"
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.Color.White
        Me.Splitter2.Location = New System.Drawing.Point(200, 27)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(1, 560)
        Me.Splitter2.TabIndex = 17
        Me.Splitter2.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuFile, Me.mnuData2, Me.mnuTools2, Me.mnuView2, Me.mnuReports2, Me.mnuHelp2})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1128, 23)
        Me.MenuStrip1.TabIndex = 19
        Me.MenuStrip1.Text = "Menu"
        Me.MenuStrip1.ThemeName = "Office2007Silver"
        '
        'mnuFile
        '
        Me.mnuFile.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuNew, Me.ToolStripSeparator1, Me.mnuOpen, Me.ToolStripSeparator2, Me.mnuOpenDB2, Me.ToolStripSeparator3, Me.mnuSaveAs2, Me.ToolStripSeparator4, Me.mnuDatabase2, Me.ToolStripSeparator5, Me.mnuGedcom, Me.ToolStripSeparator6, Me.mnuClose2, Me.ToolStripSeparator7, Me.mnuExit, Me.mnuSendLogAndDbToDevToolStripMenuItem})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.PopupDirection = Telerik.WinControls.UI.RadDirection.Down
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Image = CType(resources.GetObject("mnuNew.Image"), System.Drawing.Image)
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Text = "New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = CType(resources.GetObject("mnuOpen.Image"), System.Drawing.Image)
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = "Open"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'mnuOpenDB2
        '
        Me.mnuOpenDB2.Image = CType(resources.GetObject("mnuOpenDB2.Image"), System.Drawing.Image)
        Me.mnuOpenDB2.Name = "mnuOpenDB2"
        Me.mnuOpenDB2.Text = "Open DB from other location"
        Me.mnuOpenDB2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'mnuSaveAs2
        '
        Me.mnuSaveAs2.Image = CType(resources.GetObject("mnuSaveAs2.Image"), System.Drawing.Image)
        Me.mnuSaveAs2.Name = "mnuSaveAs2"
        Me.mnuSaveAs2.Text = "Save As DB..."
        Me.mnuSaveAs2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'mnuDatabase2
        '
        Me.mnuDatabase2.Image = CType(resources.GetObject("mnuDatabase2.Image"), System.Drawing.Image)
        Me.mnuDatabase2.Name = "mnuDatabase2"
        Me.mnuDatabase2.Text = "Database"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'mnuGedcom
        '
        Me.mnuGedcom.Image = CType(resources.GetObject("mnuGedcom.Image"), System.Drawing.Image)
        Me.mnuGedcom.Name = "mnuGedcom"
        Me.mnuGedcom.Text = "Import/Export (GEDCOM)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'mnuClose2
        '
        Me.mnuClose2.Image = CType(resources.GetObject("mnuClose2.Image"), System.Drawing.Image)
        Me.mnuClose2.Name = "mnuClose2"
        Me.mnuClose2.Text = "Close Current Window"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'mnuExit
        '
        Me.mnuExit.Image = CType(resources.GetObject("mnuExit.Image"), System.Drawing.Image)
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "Exit Application"
        '
        'mnuSendLogAndDbToDevToolStripMenuItem
        '
        Me.mnuSendLogAndDbToDevToolStripMenuItem.Name = "mnuSendLogAndDbToDevToolStripMenuItem"
        Me.mnuSendLogAndDbToDevToolStripMenuItem.Text = "Send log and db to dev"
        Me.mnuSendLogAndDbToDevToolStripMenuItem.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'mnuData2
        '
        Me.mnuData2.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuIndividualRecords, Me.ToolStripSeparator8, Me.mnuFamily, Me.ToolStripSeparator9, Me.mnuIndividualEvent, Me.mnuFamilyEvent, Me.mnuIndividualAttribute, Me.ToolStripSeparator10, Me.mnuMasterSouce, Me.ToolStripSeparator11, Me.mnuAddress2, Me.ToolStripSeparator12, Me.mnuPlaces2, Me.ToolStripSeparator13, Me.mnuSearch2, Me.ToolStripSeparator14, Me.mnuCompare2, Me.ToolStripSeparator15, Me.mnuCommonAncestors})
        Me.mnuData2.Name = "mnuData2"
        Me.mnuData2.Text = "&Data"
        '
        'mnuIndividualRecords
        '
        Me.mnuIndividualRecords.Image = CType(resources.GetObject("mnuIndividualRecords.Image"), System.Drawing.Image)
        Me.mnuIndividualRecords.Name = "mnuIndividualRecords"
        Me.mnuIndividualRecords.Text = "Individual Records..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'mnuFamily
        '
        Me.mnuFamily.Image = CType(resources.GetObject("mnuFamily.Image"), System.Drawing.Image)
        Me.mnuFamily.Name = "mnuFamily"
        Me.mnuFamily.Text = "Family Records..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'mnuIndividualEvent
        '
        Me.mnuIndividualEvent.Image = CType(resources.GetObject("mnuIndividualEvent.Image"), System.Drawing.Image)
        Me.mnuIndividualEvent.Name = "mnuIndividualEvent"
        Me.mnuIndividualEvent.Text = "Individual Event Definition"
        '
        'mnuFamilyEvent
        '
        Me.mnuFamilyEvent.Image = CType(resources.GetObject("mnuFamilyEvent.Image"), System.Drawing.Image)
        Me.mnuFamilyEvent.Name = "mnuFamilyEvent"
        Me.mnuFamilyEvent.Text = "Family Event Definition"
        '
        'mnuIndividualAttribute
        '
        Me.mnuIndividualAttribute.Image = CType(resources.GetObject("mnuIndividualAttribute.Image"), System.Drawing.Image)
        Me.mnuIndividualAttribute.Name = "mnuIndividualAttribute"
        Me.mnuIndividualAttribute.Text = "Individual Attribute Definition"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'mnuMasterSouce
        '
        Me.mnuMasterSouce.Image = CType(resources.GetObject("mnuMasterSouce.Image"), System.Drawing.Image)
        Me.mnuMasterSouce.Name = "mnuMasterSouce"
        Me.mnuMasterSouce.Text = "Master Souce Definition"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'mnuAddress2
        '
        Me.mnuAddress2.Image = CType(resources.GetObject("mnuAddress2.Image"), System.Drawing.Image)
        Me.mnuAddress2.Name = "mnuAddress2"
        Me.mnuAddress2.Text = "Addresses"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'mnuPlaces2
        '
        Me.mnuPlaces2.Image = CType(resources.GetObject("mnuPlaces2.Image"), System.Drawing.Image)
        Me.mnuPlaces2.Name = "mnuPlaces2"
        Me.mnuPlaces2.Text = "Places"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'mnuSearch2
        '
        Me.mnuSearch2.Image = CType(resources.GetObject("mnuSearch2.Image"), System.Drawing.Image)
        Me.mnuSearch2.Name = "mnuSearch2"
        Me.mnuSearch2.Text = "Search..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'mnuCompare2
        '
        Me.mnuCompare2.Image = CType(resources.GetObject("mnuCompare2.Image"), System.Drawing.Image)
        Me.mnuCompare2.Name = "mnuCompare2"
        Me.mnuCompare2.Text = "Compare"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'mnuCommonAncestors
        '
        Me.mnuCommonAncestors.Image = CType(resources.GetObject("mnuCommonAncestors.Image"), System.Drawing.Image)
        Me.mnuCommonAncestors.Name = "mnuCommonAncestors"
        Me.mnuCommonAncestors.Text = "Common Ancestors"
        '
        'mnuTools2
        '
        Me.mnuTools2.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuConvertDate2, Me.ToolStripSeparator16, Me.mnuCalendar2, Me.ToolStripSeparator17, Me.mnuSwap, Me.ToolStripSeparator18, Me.mnuDesign2, Me.ToolStripSeparator19, Me.mnuValidationRules, Me.ToolStripSeparator20, Me.mnuImportLogs2, Me.ToolStripSeparator21, Me.mnuOptions2, Me.RadMenuSeparatorItem1, Me.mnu_ImportWF7})
        Me.mnuTools2.Name = "mnuTools2"
        Me.mnuTools2.Text = "&Tools"
        '
        'mnuConvertDate2
        '
        Me.mnuConvertDate2.Image = CType(resources.GetObject("mnuConvertDate2.Image"), System.Drawing.Image)
        Me.mnuConvertDate2.Name = "mnuConvertDate2"
        Me.mnuConvertDate2.Text = "Convert Date Format..."
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        '
        'mnuCalendar2
        '
        Me.mnuCalendar2.Image = CType(resources.GetObject("mnuCalendar2.Image"), System.Drawing.Image)
        Me.mnuCalendar2.Name = "mnuCalendar2"
        Me.mnuCalendar2.Text = "Calendar"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        '
        'mnuSwap
        '
        Me.mnuSwap.Image = CType(resources.GetObject("mnuSwap.Image"), System.Drawing.Image)
        Me.mnuSwap.Name = "mnuSwap"
        Me.mnuSwap.Text = "Swap Given Name/Surname"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        '
        'mnuDesign2
        '
        Me.mnuDesign2.Image = CType(resources.GetObject("mnuDesign2.Image"), System.Drawing.Image)
        Me.mnuDesign2.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuFamilyTree2, Me.mnuWebPages2})
        Me.mnuDesign2.Name = "mnuDesign2"
        Me.mnuDesign2.Text = "Design"
        '
        'mnuFamilyTree2
        '
        Me.mnuFamilyTree2.Image = CType(resources.GetObject("mnuFamilyTree2.Image"), System.Drawing.Image)
        Me.mnuFamilyTree2.Name = "mnuFamilyTree2"
        Me.mnuFamilyTree2.Text = "Family Tree / Sun"
        '
        'mnuWebPages2
        '
        Me.mnuWebPages2.Image = CType(resources.GetObject("mnuWebPages2.Image"), System.Drawing.Image)
        Me.mnuWebPages2.Name = "mnuWebPages2"
        Me.mnuWebPages2.Text = "Web-Pages"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        '
        'mnuValidationRules
        '
        Me.mnuValidationRules.Image = CType(resources.GetObject("mnuValidationRules.Image"), System.Drawing.Image)
        Me.mnuValidationRules.Name = "mnuValidationRules"
        Me.mnuValidationRules.Text = "Validation Rules..."
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        '
        'mnuImportLogs2
        '
        Me.mnuImportLogs2.Image = CType(resources.GetObject("mnuImportLogs2.Image"), System.Drawing.Image)
        Me.mnuImportLogs2.Name = "mnuImportLogs2"
        Me.mnuImportLogs2.Text = "Import Logs..."
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        '
        'mnuOptions2
        '
        Me.mnuOptions2.Image = CType(resources.GetObject("mnuOptions2.Image"), System.Drawing.Image)
        Me.mnuOptions2.Name = "mnuOptions2"
        Me.mnuOptions2.Text = "Options..."
        '
        'RadMenuSeparatorItem1
        '
        Me.RadMenuSeparatorItem1.Name = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.Text = "RadMenuSeparatorItem1"
        '
        'mnu_ImportWF7
        '
        Me.mnu_ImportWF7.Name = "mnu_ImportWF7"
        Me.mnu_ImportWF7.Text = "Import data from Win Family 7"
        '
        'mnuView2
        '
        Me.mnuView2.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuFamilyTree3, Me.ToolStripSeparator22, Me.mnuStatistics2, Me.ToolStripSeparator23, Me.mnuWebPages3, Me.ToolStripSeparator24, Me.mnuShowLeftPane})
        Me.mnuView2.Name = "mnuView2"
        Me.mnuView2.Text = "&View"
        '
        'mnuFamilyTree3
        '
        Me.mnuFamilyTree3.Image = CType(resources.GetObject("mnuFamilyTree3.Image"), System.Drawing.Image)
        Me.mnuFamilyTree3.Name = "mnuFamilyTree3"
        Me.mnuFamilyTree3.Text = "Family Tree / Sun"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        '
        'mnuStatistics2
        '
        Me.mnuStatistics2.Image = CType(resources.GetObject("mnuStatistics2.Image"), System.Drawing.Image)
        Me.mnuStatistics2.Name = "mnuStatistics2"
        Me.mnuStatistics2.Text = "Statistics"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        '
        'mnuWebPages3
        '
        Me.mnuWebPages3.Image = CType(resources.GetObject("mnuWebPages3.Image"), System.Drawing.Image)
        Me.mnuWebPages3.Name = "mnuWebPages3"
        Me.mnuWebPages3.Text = "Web-Pages"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        '
        'mnuShowLeftPane
        '
        Me.mnuShowLeftPane.Image = CType(resources.GetObject("mnuShowLeftPane.Image"), System.Drawing.Image)
        Me.mnuShowLeftPane.Name = "mnuShowLeftPane"
        Me.mnuShowLeftPane.Text = "Show Left Pane Menu"
        '
        'mnuReports2
        '
        Me.mnuReports2.Items.AddRange(New Telerik.WinControls.RadItem() {Me.MnuPrintouts})
        Me.mnuReports2.Name = "mnuReports2"
        Me.mnuReports2.Text = "&Reports"
        '
        'MnuPrintouts
        '
        Me.MnuPrintouts.Image = CType(resources.GetObject("MnuPrintouts.Image"), System.Drawing.Image)
        Me.MnuPrintouts.Name = "MnuPrintouts"
        Me.MnuPrintouts.Text = "mnuPrintouts"
        '
        'mnuHelp2
        '
        Me.mnuHelp2.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuHelpContent2, Me.ToolStripSeparator25, Me.mnuPurchase2, Me.ToolStripSeparator26, Me.mnuRegister2, Me.ToolStripSeparator27, Me.mnuUpdatefromLANTARA2, Me.ToolStripSeparator28, Me.mnuAboutWinFamily2})
        Me.mnuHelp2.Name = "mnuHelp2"
        Me.mnuHelp2.Text = "&Help"
        '
        'mnuHelpContent2
        '
        Me.mnuHelpContent2.Image = CType(resources.GetObject("mnuHelpContent2.Image"), System.Drawing.Image)
        Me.mnuHelpContent2.Name = "mnuHelpContent2"
        Me.mnuHelpContent2.Text = "Help Content"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        '
        'mnuPurchase2
        '
        Me.mnuPurchase2.Image = CType(resources.GetObject("mnuPurchase2.Image"), System.Drawing.Image)
        Me.mnuPurchase2.Name = "mnuPurchase2"
        Me.mnuPurchase2.Text = "Purchase"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        '
        'mnuRegister2
        '
        Me.mnuRegister2.Image = CType(resources.GetObject("mnuRegister2.Image"), System.Drawing.Image)
        Me.mnuRegister2.Name = "mnuRegister2"
        Me.mnuRegister2.Text = "Register WinFamily 2009"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'mnuUpdatefromLANTARA2
        '
        Me.mnuUpdatefromLANTARA2.Image = CType(resources.GetObject("mnuUpdatefromLANTARA2.Image"), System.Drawing.Image)
        Me.mnuUpdatefromLANTARA2.Name = "mnuUpdatefromLANTARA2"
        Me.mnuUpdatefromLANTARA2.Text = "Check updates from LANTARA..."
        Me.mnuUpdatefromLANTARA2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        '
        'mnuAboutWinFamily2
        '
        Me.mnuAboutWinFamily2.Image = CType(resources.GetObject("mnuAboutWinFamily2.Image"), System.Drawing.Image)
        Me.mnuAboutWinFamily2.Name = "mnuAboutWinFamily2"
        Me.mnuAboutWinFamily2.Text = "About WinFamily 2009"
        '
        'RadToolStrip1
        '
        Me.RadToolStrip1.AllowDragging = False
        Me.RadToolStrip1.AllowFloating = False
        Me.RadToolStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadToolStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadToolStripElement1})
        Me.RadToolStrip1.Location = New System.Drawing.Point(201, 27)
        Me.RadToolStrip1.MinimumSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.Name = "RadToolStrip1"
        Me.RadToolStrip1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadToolStrip1.RootElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
        Me.RadToolStrip1.RootElement.MinSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.ShowOverFlowButton = True
        Me.RadToolStrip1.Size = New System.Drawing.Size(923, 26)
        Me.RadToolStrip1.TabIndex = 22
        Me.RadToolStrip1.Text = "RadToolStrip1"
        Me.RadToolStrip1.ThemeName = "Office2007Silver"
        '
        'RadToolStripElement1
        '
        Me.RadToolStripElement1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadToolStripItem1})
        Me.RadToolStripElement1.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.RadToolStripElement1.MinSize = New System.Drawing.Size(0, 21)
        Me.RadToolStripElement1.Name = "RadToolStripElement1"
        Me.RadToolStripElement1.Text = "TopMenu"
        '
        'RadToolStripItem1
        '
        Me.RadToolStripItem1.Class = "ToolStripItem"
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.rbnew, Me.rbsep1, Me.rblabelfamily, Me.rbddfamily, Me.rbsep2, Me.rbwinfamilycom, Me.rbsep3, Me.rbindividual, Me.rbsep4, Me.rbfamily, Me.rbsep5, Me.rbfamilytree, Me.rbsep6, Me.rbPrintouts, Me.rbsep7, Me.rbwebpages, Me.rbsep8, Me.rbdatabase})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "Main"
        '
        'rbnew
        '
        Me.rbnew.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbnew.CanFocus = True
        Me.rbnew.Image = Global.EvvoLin.My.Resources.Resources.btnNew
        Me.rbnew.Name = "rbnew"
        Me.rbnew.ShowBorder = False
        Me.rbnew.Text = "New"
        Me.rbnew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbsep1
        '
        Me.rbsep1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep1.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep1.Name = "rbsep1"
        Me.rbsep1.Text = "RadToolStripSeparatorItem1"
        '
        'rblabelfamily
        '
        Me.rblabelfamily.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rblabelfamily.Name = "rblabelfamily"
        Me.rblabelfamily.Text = "Family"
        '
        'rbddfamily
        '
        Me.rbddfamily.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbddfamily.ArrowButtonMinSize = New System.Drawing.Size(12, 12)
        Me.rbddfamily.DropDownDirection = Telerik.WinControls.UI.RadDirection.Down
        Me.rbddfamily.ExpandArrowButton = False
        Me.rbddfamily.Name = "rbddfamily"
        Me.rbddfamily.Text = "Select family"
        Me.rbddfamily.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        CType(Me.rbddfamily.GetChildAt(1), Telerik.WinControls.UI.DropDownEditorLayoutPanel).ExpandArrow = False
        '
        'rbsep2
        '
        Me.rbsep2.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep2.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep2.Name = "rbsep2"
        Me.rbsep2.Text = "RadToolStripSeparatorItem1"
        '
        'rbwinfamilycom
        '
        Me.rbwinfamilycom.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbwinfamilycom.CanFocus = True
        Me.rbwinfamilycom.Image = Global.EvvoLin.My.Resources.Resources.btnWinFamilycom
        Me.rbwinfamilycom.Name = "rbwinfamilycom"
        Me.rbwinfamilycom.ShowBorder = False
        Me.rbwinfamilycom.Text = "FamilyApp.example"
        Me.rbwinfamilycom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbsep3
        '
        Me.rbsep3.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep3.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep3.Name = "rbsep3"
        Me.rbsep3.Text = "RadToolStripSeparatorItem1"
        '
        'rbindividual
        '
        Me.rbindividual.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbindividual.CanFocus = True
        Me.rbindividual.Image = Global.EvvoLin.My.Resources.Resources.btnIndRecord
        Me.rbindividual.Name = "rbindividual"
        Me.rbindividual.ShowBorder = False
        Me.rbindividual.Text = "Individual Records"
        Me.rbindividual.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbsep4
        '
        Me.rbsep4.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep4.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep4.Name = "rbsep4"
        Me.rbsep4.Text = "RadToolStripSeparatorItem2"
        '
        'rbfamily
        '
        Me.rbfamily.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbfamily.CanFocus = True
        Me.rbfamily.Image = Global.EvvoLin.My.Resources.Resources.btnFamilyRecord
        Me.rbfamily.Name = "rbfamily"
        Me.rbfamily.ShowBorder = False
        Me.rbfamily.Text = "Family Records"
        Me.rbfamily.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbsep5
        '
        Me.rbsep5.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep5.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep5.Name = "rbsep5"
        Me.rbsep5.Text = "RadToolStripSeparatorItem1"
        '
        'rbfamilytree
        '
        Me.rbfamilytree.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbfamilytree.CanFocus = True
        Me.rbfamilytree.Image = Global.EvvoLin.My.Resources.Resources.btnFamilyTree
        Me.rbfamilytree.Name = "rbfamilytree"
        Me.rbfamilytree.ShowBorder = False
        Me.rbfamilytree.Text = "Family Tree"
        Me.rbfamilytree.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbsep6
        '
        Me.rbsep6.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep6.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep6.Name = "rbsep6"
        Me.rbsep6.Text = "RadToolStripSeparatorItem1"
        '
        'rbPrintouts
        '
        Me.rbPrintouts.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbPrintouts.CanFocus = True
        Me.rbPrintouts.Image = Global.EvvoLin.My.Resources.Resources.btnReports
        Me.rbPrintouts.Name = "rbPrintouts"
        Me.rbPrintouts.ShowBorder = False
        Me.rbPrintouts.Text = "Printouts"
        Me.rbPrintouts.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbsep7
        '
        Me.rbsep7.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep7.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep7.Name = "rbsep7"
        Me.rbsep7.Text = "RadToolStripSeparatorItem1"
        '
        'rbwebpages
        '
        Me.rbwebpages.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbwebpages.CanFocus = True
        Me.rbwebpages.Image = Global.EvvoLin.My.Resources.Resources.btnWebPages
        Me.rbwebpages.Name = "rbwebpages"
        Me.rbwebpages.ShowBorder = False
        Me.rbwebpages.Text = "Web-Pages"
        Me.rbwebpages.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbsep8
        '
        Me.rbsep8.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbsep8.MinSize = New System.Drawing.Size(2, 0)
        Me.rbsep8.Name = "rbsep8"
        Me.rbsep8.Text = "RadToolStripSeparatorItem1"
        '
        'rbdatabase
        '
        Me.rbdatabase.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.rbdatabase.CanFocus = True
        Me.rbdatabase.Image = Global.EvvoLin.My.Resources.Resources.btnDBInfo
        Me.rbdatabase.Name = "rbdatabase"
        Me.rbdatabase.ShowBorder = False
        Me.rbdatabase.Text = "Database"
        Me.rbdatabase.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadMenuComboItem1
        '
        Me.RadMenuComboItem1.ComboBoxElement.ArrowButtonMinWidth = 16
        Me.RadMenuComboItem1.ComboBoxElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        Me.RadMenuComboItem1.ComboBoxElement.DefaultValue = Nothing
        Me.RadMenuComboItem1.ComboBoxElement.EditorElement = Me.RadMenuComboItem1.ComboBoxElement
        Me.RadMenuComboItem1.ComboBoxElement.Focusable = True
        Me.RadMenuComboItem1.ComboBoxElement.FormatString = "{0}"
        Me.RadMenuComboItem1.ComboBoxElement.MaxValue = Nothing
        Me.RadMenuComboItem1.ComboBoxElement.MinSize = New System.Drawing.Size(100, 20)
        Me.RadMenuComboItem1.ComboBoxElement.MinValue = Nothing
        Me.RadMenuComboItem1.ComboBoxElement.NullValue = Nothing
        Me.RadMenuComboItem1.ComboBoxElement.OwnerOffset = 0
        Me.RadMenuComboItem1.ComboBoxElement.Value = Nothing
        Me.RadMenuComboItem1.Name = "RadMenuComboItem1"
        Me.RadMenuComboItem1.Text = "RadMenuComboItem1"
        CType(Me.RadMenuComboItem1.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        CType(Me.RadMenuComboItem1.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).MinSize = New System.Drawing.Size(100, 20)
        '
        'RadMenuComboItem2
        '
        Me.RadMenuComboItem2.ComboBoxElement.ArrowButtonMinWidth = 16
        Me.RadMenuComboItem2.ComboBoxElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        Me.RadMenuComboItem2.ComboBoxElement.DefaultValue = Nothing
        Me.RadMenuComboItem2.ComboBoxElement.EditorElement = Me.RadMenuComboItem2.ComboBoxElement
        Me.RadMenuComboItem2.ComboBoxElement.Focusable = True
        Me.RadMenuComboItem2.ComboBoxElement.FormatString = "{0}"
        Me.RadMenuComboItem2.ComboBoxElement.MaxValue = Nothing
        Me.RadMenuComboItem2.ComboBoxElement.MinSize = New System.Drawing.Size(100, 20)
        Me.RadMenuComboItem2.ComboBoxElement.MinValue = Nothing
        Me.RadMenuComboItem2.ComboBoxElement.NullValue = Nothing
        Me.RadMenuComboItem2.ComboBoxElement.OwnerOffset = 0
        Me.RadMenuComboItem2.ComboBoxElement.Value = Nothing
        Me.RadMenuComboItem2.Name = "RadMenuComboItem2"
        Me.RadMenuComboItem2.Text = "RadMenuComboItem2"
        CType(Me.RadMenuComboItem2.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        CType(Me.RadMenuComboItem2.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).MinSize = New System.Drawing.Size(100, 20)
        '
        'RadMenuComboItem3
        '
        Me.RadMenuComboItem3.ComboBoxElement.ArrowButtonMinWidth = 16
        Me.RadMenuComboItem3.ComboBoxElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        Me.RadMenuComboItem3.ComboBoxElement.DefaultValue = Nothing
        Me.RadMenuComboItem3.ComboBoxElement.EditorElement = Me.RadMenuComboItem3.ComboBoxElement
        Me.RadMenuComboItem3.ComboBoxElement.Focusable = True
        Me.RadMenuComboItem3.ComboBoxElement.FormatString = "{0}"
        Me.RadMenuComboItem3.ComboBoxElement.MaxValue = Nothing
        Me.RadMenuComboItem3.ComboBoxElement.MinSize = New System.Drawing.Size(100, 20)
        Me.RadMenuComboItem3.ComboBoxElement.MinValue = Nothing
        Me.RadMenuComboItem3.ComboBoxElement.NullValue = Nothing
        Me.RadMenuComboItem3.ComboBoxElement.OwnerOffset = 0
        Me.RadMenuComboItem3.ComboBoxElement.Value = Nothing
        Me.RadMenuComboItem3.Name = "RadMenuComboItem3"
        Me.RadMenuComboItem3.Text = "RadMenuComboItem3"
        CType(Me.RadMenuComboItem3.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        CType(Me.RadMenuComboItem3.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).MinSize = New System.Drawing.Size(100, 20)
        '
        'RadMenuComboItem4
        '
        Me.RadMenuComboItem4.ComboBoxElement.ArrowButtonMinWidth = 16
        Me.RadMenuComboItem4.ComboBoxElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        Me.RadMenuComboItem4.ComboBoxElement.DefaultValue = Nothing
        Me.RadMenuComboItem4.ComboBoxElement.EditorElement = Me.RadMenuComboItem4.ComboBoxElement
        Me.RadMenuComboItem4.ComboBoxElement.Focusable = True
        Me.RadMenuComboItem4.ComboBoxElement.FormatString = "{0}"
        Me.RadMenuComboItem4.ComboBoxElement.MaxValue = Nothing
        Me.RadMenuComboItem4.ComboBoxElement.MinSize = New System.Drawing.Size(100, 20)
        Me.RadMenuComboItem4.ComboBoxElement.MinValue = Nothing
        Me.RadMenuComboItem4.ComboBoxElement.NullValue = Nothing
        Me.RadMenuComboItem4.ComboBoxElement.OwnerOffset = 0
        Me.RadMenuComboItem4.ComboBoxElement.Value = Nothing
        Me.RadMenuComboItem4.Name = "RadMenuComboItem4"
        Me.RadMenuComboItem4.Text = "RadMenuComboItem4"
        CType(Me.RadMenuComboItem4.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        CType(Me.RadMenuComboItem4.GetChildAt(3), Telerik.WinControls.UI.RadComboBoxElement).MinSize = New System.Drawing.Size(100, 20)
        '
        'RadStatusStrip1
        '
        Me.RadStatusStrip1.AutoSize = True
        Me.RadStatusStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.rlLanguageCaption, Me.rlLanguageData, Me.RadToolStripSeparatorItem1, Me.rlDateformatCaption, Me.rlDateformatData, Me.RadToolStripSeparatorItem2, Me.rlDateformatDate})
        Me.RadStatusStrip1.LayoutStyle = Telerik.WinControls.UI.RadStatusBarLayoutStyle.Stack
        Me.RadStatusStrip1.Location = New System.Drawing.Point(201, 562)
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Size = New System.Drawing.Size(923, 25)
        Me.RadStatusStrip1.SizingGrip = False
        Me.RadStatusStrip1.TabIndex = 24
        Me.RadStatusStrip1.TabStop = False
        Me.RadStatusStrip1.ThemeName = "Office2007Silver"
        '
        'rlLanguageCaption
        '
        Me.rlLanguageCaption.Margin = New System.Windows.Forms.Padding(1)
        Me.rlLanguageCaption.Name = "rlLanguageCaption"
        Me.RadStatusStrip1.SetSpring(Me.rlLanguageCaption, False)
        Me.rlLanguageCaption.Text = "Language"
        Me.rlLanguageCaption.TextWrap = True
        '
        'rlLanguageData
        '
        Me.rlLanguageData.Margin = New System.Windows.Forms.Padding(1)
        Me.rlLanguageData.Name = "rlLanguageData"
        Me.RadStatusStrip1.SetSpring(Me.rlLanguageData, False)
        Me.rlLanguageData.Text = "English"
        Me.rlLanguageData.TextWrap = True
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Margin = New System.Windows.Forms.Padding(1)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadStatusStrip1.SetSpring(Me.RadToolStripSeparatorItem1, False)
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'rlDateformatCaption
        '
        Me.rlDateformatCaption.Margin = New System.Windows.Forms.Padding(1)
        Me.rlDateformatCaption.Name = "rlDateformatCaption"
        Me.RadStatusStrip1.SetSpring(Me.rlDateformatCaption, False)
        Me.rlDateformatCaption.Text = "Dateformat"
        Me.rlDateformatCaption.TextWrap = True
        '
        'rlDateformatData
        '
        Me.rlDateformatData.Margin = New System.Windows.Forms.Padding(1)
        Me.rlDateformatData.Name = "rlDateformatData"
        Me.RadStatusStrip1.SetSpring(Me.rlDateformatData, False)
        Me.rlDateformatData.Text = "dd MMM yyyy"
        Me.rlDateformatData.TextWrap = True
        '
        'RadToolStripSeparatorItem2
        '
        Me.RadToolStripSeparatorItem2.Margin = New System.Windows.Forms.Padding(1)
        Me.RadToolStripSeparatorItem2.Name = "RadToolStripSeparatorItem2"
        Me.RadStatusStrip1.SetSpring(Me.RadToolStripSeparatorItem2, False)
        Me.RadToolStripSeparatorItem2.Text = "RadToolStripSeparatorItem2"
        '
        'rlDateformatDate
        '
        Me.rlDateformatDate.Margin = New System.Windows.Forms.Padding(1)
        Me.rlDateformatDate.Name = "rlDateformatDate"
        Me.RadStatusStrip1.SetSpring(Me.rlDateformatDate, False)
        Me.rlDateformatDate.Text = "04 Nov 2009"
        Me.rlDateformatDate.TextWrap = True
        '
        'RadToolStripItem2
        '
        Me.RadToolStripItem2.Name = "RadToolStripItem2"
        Me.RadToolStripItem2.Text = "RadToolStripItem2"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(1128, 587)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.Text = "WinFamily 2009"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel5.ResumeLayout(False)
        CType(Me.rpleftmenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MenuStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadMenuComboItem1.ComboBoxElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadMenuComboItem2.ComboBoxElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadMenuComboItem3.ComboBoxElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadMenuComboItem4.ComboBoxElement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadStatusStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

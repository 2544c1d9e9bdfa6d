Partial Class frmFamilies
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFamilies))
        Dim GLColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn12 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn13 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn14 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn15 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn16 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn17 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn18 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn19 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuUp = New System.Windows.Forms.MenuItem
        Me.mnuDown = New System.Windows.Forms.MenuItem
        Me.tabFamilies = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlFamilyView = New System.Windows.Forms.Panel
        Me.btnDisM = New System.Windows.Forms.Button
        Me.btnEditM = New System.Windows.Forms.Button
        Me.btnAddM = New System.Windows.Forms.Button
        Me.btnDisMM = New System.Windows.Forms.Button
        Me.btnEditMM = New System.Windows.Forms.Button
        Me.btnAddMM = New System.Windows.Forms.Button
        Me.btnDisMF = New System.Windows.Forms.Button
        Me.btnEditMF = New System.Windows.Forms.Button
        Me.btnAddMF = New System.Windows.Forms.Button
        Me.btnDisFM = New System.Windows.Forms.Button
        Me.btnEditFM = New System.Windows.Forms.Button
        Me.btnAddFM = New System.Windows.Forms.Button
        Me.btnDisFF = New System.Windows.Forms.Button
        Me.btnEditFF = New System.Windows.Forms.Button
        Me.btnAddFF = New System.Windows.Forms.Button
        Me.btnDisF = New System.Windows.Forms.Button
        Me.btnEditF = New System.Windows.Forms.Button
        Me.btnAddF = New System.Windows.Forms.Button
        Me.btnDisChildren = New System.Windows.Forms.Button
        Me.btnEditChildren = New System.Windows.Forms.Button
        Me.btnAdChildren = New System.Windows.Forms.Button
        Me.btnEditIndividual = New System.Windows.Forms.Button
        Me.btnAddIndividual = New System.Windows.Forms.Button
        Me.btnDisPartner = New System.Windows.Forms.Button
        Me.btnEditPartner = New System.Windows.Forms.Button
        Me.btnAdPartner = New System.Windows.Forms.Button
        Me.lblChildren = New System.Windows.Forms.Label
        Me.lblPartner = New System.Windows.Forms.Label
        Me.lstPartner = New GlacialComponents.Controls.GlacialList
        Me.lstChildren = New GlacialComponents.Controls.GlacialList
        Me.txtFFFFF = New System.Windows.Forms.TextBox
        Me.txtFF = New System.Windows.Forms.TextBox
        Me.txtFM = New System.Windows.Forms.TextBox
        Me.txtMF = New System.Windows.Forms.TextBox
        Me.txtMM = New System.Windows.Forms.TextBox
        Me.lblFMother = New System.Windows.Forms.Label
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.txtMMMMM = New System.Windows.Forms.TextBox
        Me.txtMMMMF = New System.Windows.Forms.TextBox
        Me.txtMMMFM = New System.Windows.Forms.TextBox
        Me.txtMMMFF = New System.Windows.Forms.TextBox
        Me.txtMMMF = New System.Windows.Forms.TextBox
        Me.txtMMMM = New System.Windows.Forms.TextBox
        Me.txtMMM = New System.Windows.Forms.TextBox
        Me.txtMMFMM = New System.Windows.Forms.TextBox
        Me.txtMMFMF = New System.Windows.Forms.TextBox
        Me.txtMMFFM = New System.Windows.Forms.TextBox
        Me.txtMMFFF = New System.Windows.Forms.TextBox
        Me.txtMMFF = New System.Windows.Forms.TextBox
        Me.txtMMFM = New System.Windows.Forms.TextBox
        Me.txtMMF = New System.Windows.Forms.TextBox
        Me.txtMFMMM = New System.Windows.Forms.TextBox
        Me.txtMFMMF = New System.Windows.Forms.TextBox
        Me.txtMFMFM = New System.Windows.Forms.TextBox
        Me.txtMFMFF = New System.Windows.Forms.TextBox
        Me.txtMFMF = New System.Windows.Forms.TextBox
        Me.txtMFMM = New System.Windows.Forms.TextBox
        Me.txtMFM = New System.Windows.Forms.TextBox
        Me.txtMFFMM = New System.Windows.Forms.TextBox
        Me.txtMFFMF = New System.Windows.Forms.TextBox
        Me.txtMFFFM = New System.Windows.Forms.TextBox
        Me.txtMFFFF = New System.Windows.Forms.TextBox
        Me.txtMFFF = New System.Windows.Forms.TextBox
        Me.txtMFFM = New System.Windows.Forms.TextBox
        Me.txtMFF = New System.Windows.Forms.TextBox
        Me.txtFMMMM = New System.Windows.Forms.TextBox
        Me.txtFMMMF = New System.Windows.Forms.TextBox
        Me.txtFMMFM = New System.Windows.Forms.TextBox
        Me.txtFMMFF = New System.Windows.Forms.TextBox
        Me.txtFMMF = New System.Windows.Forms.TextBox
        Me.txtFMMM = New System.Windows.Forms.TextBox
        Me.txtFMM = New System.Windows.Forms.TextBox
        Me.txtFMFMM = New System.Windows.Forms.TextBox
        Me.txtFMFMF = New System.Windows.Forms.TextBox
        Me.txtFMFFM = New System.Windows.Forms.TextBox
        Me.txtFMFFF = New System.Windows.Forms.TextBox
        Me.txtFMFF = New System.Windows.Forms.TextBox
        Me.txtFMFM = New System.Windows.Forms.TextBox
        Me.txtFMF = New System.Windows.Forms.TextBox
        Me.txtFFMMM = New System.Windows.Forms.TextBox
        Me.txtFFMMF = New System.Windows.Forms.TextBox
        Me.txtFFMFM = New System.Windows.Forms.TextBox
        Me.txtFFMFF = New System.Windows.Forms.TextBox
        Me.txtFFMF = New System.Windows.Forms.TextBox
        Me.txtFFMM = New System.Windows.Forms.TextBox
        Me.txtFFM = New System.Windows.Forms.TextBox
        Me.txtFFFMM = New System.Windows.Forms.TextBox
        Me.txtFFFMF = New System.Windows.Forms.TextBox
        Me.txtFFFFM = New System.Windows.Forms.TextBox
        Me.txtFFFF = New System.Windows.Forms.TextBox
        Me.txtFFFM = New System.Windows.Forms.TextBox
        Me.txtFFF = New System.Windows.Forms.TextBox
        Me.txtF = New System.Windows.Forms.TextBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lblFFather = New System.Windows.Forms.Label
        Me.lblMFather = New System.Windows.Forms.Label
        Me.lblMMother = New System.Windows.Forms.Label
        Me.lblFather = New System.Windows.Forms.Label
        Me.txtM = New System.Windows.Forms.TextBox
        Me.lblMother = New System.Windows.Forms.Label
        Me.txtIndividual = New System.Windows.Forms.TextBox
        Me.lblCurrentIndividual = New System.Windows.Forms.Label
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.rdbUnconnected = New System.Windows.Forms.RadioButton
        Me.rdbAllWomen = New System.Windows.Forms.RadioButton
        Me.rdbAllMen = New System.Windows.Forms.RadioButton
        Me.rdbAllPerson = New System.Windows.Forms.RadioButton
        Me.lblSearch = New System.Windows.Forms.Label
        Me.cboSearch = New System.Windows.Forms.ComboBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lstIndividual = New GlacialComponents.Controls.GlacialList
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.pnlFamilyInfo = New System.Windows.Forms.Panel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.btnPrintout = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnParentsLink = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.tabFamilies.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.XpCaptionPane1.SuspendLayout()
        Me.pnlFamilyView.SuspendLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUp, Me.mnuDown})
        '
        'mnuUp
        '
        Me.mnuUp.Index = 0
        Me.mnuUp.Text = "Move One Step Up"
        '
        'mnuDown
        '
        Me.mnuDown.Index = 1
        Me.mnuDown.Text = "Move One Step Down"
        '
        'tabFamilies
        '
        Me.tabFamilies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabFamilies.Controls.Add(Me.TabPage1)
        Me.tabFamilies.Controls.Add(Me.TabPage2)
        Me.tabFamilies.Location = New System.Drawing.Point(0, 26)
        Me.tabFamilies.Name = "tabFamilies"
        Me.tabFamilies.SelectedIndex = 0
        Me.tabFamilies.Size = New System.Drawing.Size(853, 812)
        Me.tabFamilies.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(845, 786)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Family Relation"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.XpCaptionPane1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(845, 786)
        Me.Panel2.TabIndex = 0
        '
        'XpCaptionPane1
        '
        '
        'XpCaptionPane1.CaptionControl
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(843, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Family Relation"
        Me.XpCaptionPane1.CaptionText = "Family Relation"
        Me.XpCaptionPane1.Controls.Add(Me.Splitter1)
        Me.XpCaptionPane1.Controls.Add(Me.pnlFamilyView)
        Me.XpCaptionPane1.Controls.Add(Me.Panel1)
        Me.XpCaptionPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(845, 786)
        Me.XpCaptionPane1.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(1, 635)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(843, 6)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'pnlFamilyView
        '
        Me.pnlFamilyView.AutoScroll = True
        Me.pnlFamilyView.BackColor = System.Drawing.Color.White
        Me.pnlFamilyView.Controls.Add(Me.btnDisM)
        Me.pnlFamilyView.Controls.Add(Me.btnEditM)
        Me.pnlFamilyView.Controls.Add(Me.btnAddM)
        Me.pnlFamilyView.Controls.Add(Me.btnDisMM)
        Me.pnlFamilyView.Controls.Add(Me.btnEditMM)
        Me.pnlFamilyView.Controls.Add(Me.btnAddMM)
        Me.pnlFamilyView.Controls.Add(Me.btnDisMF)
        Me.pnlFamilyView.Controls.Add(Me.btnEditMF)
        Me.pnlFamilyView.Controls.Add(Me.btnAddMF)
        Me.pnlFamilyView.Controls.Add(Me.btnDisFM)
        Me.pnlFamilyView.Controls.Add(Me.btnEditFM)
        Me.pnlFamilyView.Controls.Add(Me.btnAddFM)
        Me.pnlFamilyView.Controls.Add(Me.btnDisFF)
        Me.pnlFamilyView.Controls.Add(Me.btnEditFF)
        Me.pnlFamilyView.Controls.Add(Me.btnAddFF)
        Me.pnlFamilyView.Controls.Add(Me.btnDisF)
        Me.pnlFamilyView.Controls.Add(Me.btnEditF)
        Me.pnlFamilyView.Controls.Add(Me.btnAddF)
        Me.pnlFamilyView.Controls.Add(Me.btnDisChildren)
        Me.pnlFamilyView.Controls.Add(Me.btnEditChildren)
        Me.pnlFamilyView.Controls.Add(Me.btnAdChildren)
        Me.pnlFamilyView.Controls.Add(Me.btnEditIndividual)
        Me.pnlFamilyView.Controls.Add(Me.btnAddIndividual)
        Me.pnlFamilyView.Controls.Add(Me.btnDisPartner)
        Me.pnlFamilyView.Controls.Add(Me.btnEditPartner)
        Me.pnlFamilyView.Controls.Add(Me.btnAdPartner)
        Me.pnlFamilyView.Controls.Add(Me.lblChildren)
        Me.pnlFamilyView.Controls.Add(Me.lblPartner)
        Me.pnlFamilyView.Controls.Add(Me.lstPartner)
        Me.pnlFamilyView.Controls.Add(Me.lstChildren)
        Me.pnlFamilyView.Controls.Add(Me.txtFFFFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMM)
        Me.pnlFamilyView.Controls.Add(Me.lblFMother)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox18)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox19)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox20)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox15)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox16)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox17)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox11)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox12)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox14)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox10)
        Me.pnlFamilyView.Controls.Add(Me.txtMMMMM)
        Me.pnlFamilyView.Controls.Add(Me.txtMMMMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMMMFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMMMFF)
        Me.pnlFamilyView.Controls.Add(Me.txtMMMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMMMM)
        Me.pnlFamilyView.Controls.Add(Me.txtMMM)
        Me.pnlFamilyView.Controls.Add(Me.txtMMFMM)
        Me.pnlFamilyView.Controls.Add(Me.txtMMFMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMMFFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMMFFF)
        Me.pnlFamilyView.Controls.Add(Me.txtMMFF)
        Me.pnlFamilyView.Controls.Add(Me.txtMMFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMFMMM)
        Me.pnlFamilyView.Controls.Add(Me.txtMFMMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMFMFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMFMFF)
        Me.pnlFamilyView.Controls.Add(Me.txtMFMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMFMM)
        Me.pnlFamilyView.Controls.Add(Me.txtMFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMFFMM)
        Me.pnlFamilyView.Controls.Add(Me.txtMFFMF)
        Me.pnlFamilyView.Controls.Add(Me.txtMFFFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMFFFF)
        Me.pnlFamilyView.Controls.Add(Me.txtMFFF)
        Me.pnlFamilyView.Controls.Add(Me.txtMFFM)
        Me.pnlFamilyView.Controls.Add(Me.txtMFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFMMMM)
        Me.pnlFamilyView.Controls.Add(Me.txtFMMMF)
        Me.pnlFamilyView.Controls.Add(Me.txtFMMFM)
        Me.pnlFamilyView.Controls.Add(Me.txtFMMFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFMMF)
        Me.pnlFamilyView.Controls.Add(Me.txtFMMM)
        Me.pnlFamilyView.Controls.Add(Me.txtFMM)
        Me.pnlFamilyView.Controls.Add(Me.txtFMFMM)
        Me.pnlFamilyView.Controls.Add(Me.txtFMFMF)
        Me.pnlFamilyView.Controls.Add(Me.txtFMFFM)
        Me.pnlFamilyView.Controls.Add(Me.txtFMFFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFMFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFMFM)
        Me.pnlFamilyView.Controls.Add(Me.txtFMF)
        Me.pnlFamilyView.Controls.Add(Me.txtFFMMM)
        Me.pnlFamilyView.Controls.Add(Me.txtFFMMF)
        Me.pnlFamilyView.Controls.Add(Me.txtFFMFM)
        Me.pnlFamilyView.Controls.Add(Me.txtFFMFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFFMF)
        Me.pnlFamilyView.Controls.Add(Me.txtFFMM)
        Me.pnlFamilyView.Controls.Add(Me.txtFFM)
        Me.pnlFamilyView.Controls.Add(Me.txtFFFMM)
        Me.pnlFamilyView.Controls.Add(Me.txtFFFMF)
        Me.pnlFamilyView.Controls.Add(Me.txtFFFFM)
        Me.pnlFamilyView.Controls.Add(Me.txtFFFF)
        Me.pnlFamilyView.Controls.Add(Me.txtFFFM)
        Me.pnlFamilyView.Controls.Add(Me.txtFFF)
        Me.pnlFamilyView.Controls.Add(Me.txtF)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox7)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox3)
        Me.pnlFamilyView.Controls.Add(Me.lblFFather)
        Me.pnlFamilyView.Controls.Add(Me.lblMFather)
        Me.pnlFamilyView.Controls.Add(Me.lblMMother)
        Me.pnlFamilyView.Controls.Add(Me.lblFather)
        Me.pnlFamilyView.Controls.Add(Me.txtM)
        Me.pnlFamilyView.Controls.Add(Me.lblMother)
        Me.pnlFamilyView.Controls.Add(Me.txtIndividual)
        Me.pnlFamilyView.Controls.Add(Me.lblCurrentIndividual)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox13)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox9)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox8)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox6)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox5)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox4)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox2)
        Me.pnlFamilyView.Controls.Add(Me.PictureBox1)
        Me.pnlFamilyView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFamilyView.Location = New System.Drawing.Point(1, 1)
        Me.pnlFamilyView.Name = "pnlFamilyView"
        Me.pnlFamilyView.Size = New System.Drawing.Size(843, 640)
        Me.pnlFamilyView.TabIndex = 3
        '
        'btnDisM
        '
        Me.btnDisM.Enabled = False
        Me.btnDisM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisM.Image = CType(resources.GetObject("btnDisM.Image"), System.Drawing.Image)
        Me.btnDisM.Location = New System.Drawing.Point(367, 435)
        Me.btnDisM.Name = "btnDisM"
        Me.btnDisM.Size = New System.Drawing.Size(20, 20)
        Me.btnDisM.TabIndex = 268
        '
        'btnEditM
        '
        Me.btnEditM.Enabled = False
        Me.btnEditM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditM.Image = CType(resources.GetObject("btnEditM.Image"), System.Drawing.Image)
        Me.btnEditM.Location = New System.Drawing.Point(347, 435)
        Me.btnEditM.Name = "btnEditM"
        Me.btnEditM.Size = New System.Drawing.Size(20, 20)
        Me.btnEditM.TabIndex = 267
        '
        'btnAddM
        '
        Me.btnAddM.Enabled = False
        Me.btnAddM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddM.Image = CType(resources.GetObject("btnAddM.Image"), System.Drawing.Image)
        Me.btnAddM.Location = New System.Drawing.Point(327, 435)
        Me.btnAddM.Name = "btnAddM"
        Me.btnAddM.Size = New System.Drawing.Size(20, 20)
        Me.btnAddM.TabIndex = 266
        '
        'btnDisMM
        '
        Me.btnDisMM.Enabled = False
        Me.btnDisMM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisMM.Image = CType(resources.GetObject("btnDisMM.Image"), System.Drawing.Image)
        Me.btnDisMM.Location = New System.Drawing.Point(459, 523)
        Me.btnDisMM.Name = "btnDisMM"
        Me.btnDisMM.Size = New System.Drawing.Size(20, 20)
        Me.btnDisMM.TabIndex = 265
        '
        'btnEditMM
        '
        Me.btnEditMM.Enabled = False
        Me.btnEditMM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditMM.Image = CType(resources.GetObject("btnEditMM.Image"), System.Drawing.Image)
        Me.btnEditMM.Location = New System.Drawing.Point(439, 523)
        Me.btnEditMM.Name = "btnEditMM"
        Me.btnEditMM.Size = New System.Drawing.Size(20, 20)
        Me.btnEditMM.TabIndex = 264
        '
        'btnAddMM
        '
        Me.btnAddMM.Enabled = False
        Me.btnAddMM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddMM.Image = CType(resources.GetObject("btnAddMM.Image"), System.Drawing.Image)
        Me.btnAddMM.Location = New System.Drawing.Point(419, 523)
        Me.btnAddMM.Name = "btnAddMM"
        Me.btnAddMM.Size = New System.Drawing.Size(20, 20)
        Me.btnAddMM.TabIndex = 263
        '
        'btnDisMF
        '
        Me.btnDisMF.Enabled = False
        Me.btnDisMF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisMF.Image = CType(resources.GetObject("btnDisMF.Image"), System.Drawing.Image)
        Me.btnDisMF.Location = New System.Drawing.Point(459, 363)
        Me.btnDisMF.Name = "btnDisMF"
        Me.btnDisMF.Size = New System.Drawing.Size(20, 20)
        Me.btnDisMF.TabIndex = 262
        '
        'btnEditMF
        '
        Me.btnEditMF.Enabled = False
        Me.btnEditMF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditMF.Image = CType(resources.GetObject("btnEditMF.Image"), System.Drawing.Image)
        Me.btnEditMF.Location = New System.Drawing.Point(439, 363)
        Me.btnEditMF.Name = "btnEditMF"
        Me.btnEditMF.Size = New System.Drawing.Size(20, 20)
        Me.btnEditMF.TabIndex = 261
        '
        'btnAddMF
        '
        Me.btnAddMF.Enabled = False
        Me.btnAddMF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddMF.Image = CType(resources.GetObject("btnAddMF.Image"), System.Drawing.Image)
        Me.btnAddMF.Location = New System.Drawing.Point(419, 363)
        Me.btnAddMF.Name = "btnAddMF"
        Me.btnAddMF.Size = New System.Drawing.Size(20, 20)
        Me.btnAddMF.TabIndex = 260
        '
        'btnDisFM
        '
        Me.btnDisFM.Enabled = False
        Me.btnDisFM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisFM.Image = CType(resources.GetObject("btnDisFM.Image"), System.Drawing.Image)
        Me.btnDisFM.Location = New System.Drawing.Point(459, 211)
        Me.btnDisFM.Name = "btnDisFM"
        Me.btnDisFM.Size = New System.Drawing.Size(20, 20)
        Me.btnDisFM.TabIndex = 259
        '
        'btnEditFM
        '
        Me.btnEditFM.Enabled = False
        Me.btnEditFM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditFM.Image = CType(resources.GetObject("btnEditFM.Image"), System.Drawing.Image)
        Me.btnEditFM.Location = New System.Drawing.Point(439, 211)
        Me.btnEditFM.Name = "btnEditFM"
        Me.btnEditFM.Size = New System.Drawing.Size(20, 20)
        Me.btnEditFM.TabIndex = 258
        '
        'btnAddFM
        '
        Me.btnAddFM.Enabled = False
        Me.btnAddFM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddFM.Image = CType(resources.GetObject("btnAddFM.Image"), System.Drawing.Image)
        Me.btnAddFM.Location = New System.Drawing.Point(419, 211)
        Me.btnAddFM.Name = "btnAddFM"
        Me.btnAddFM.Size = New System.Drawing.Size(20, 20)
        Me.btnAddFM.TabIndex = 257
        '
        'btnDisFF
        '
        Me.btnDisFF.Enabled = False
        Me.btnDisFF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisFF.Image = CType(resources.GetObject("btnDisFF.Image"), System.Drawing.Image)
        Me.btnDisFF.Location = New System.Drawing.Point(459, 61)
        Me.btnDisFF.Name = "btnDisFF"
        Me.btnDisFF.Size = New System.Drawing.Size(20, 20)
        Me.btnDisFF.TabIndex = 256
        '
        'btnEditFF
        '
        Me.btnEditFF.Enabled = False
        Me.btnEditFF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditFF.Image = CType(resources.GetObject("btnEditFF.Image"), System.Drawing.Image)
        Me.btnEditFF.Location = New System.Drawing.Point(439, 61)
        Me.btnEditFF.Name = "btnEditFF"
        Me.btnEditFF.Size = New System.Drawing.Size(20, 20)
        Me.btnEditFF.TabIndex = 255
        '
        'btnAddFF
        '
        Me.btnAddFF.Enabled = False
        Me.btnAddFF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddFF.Image = CType(resources.GetObject("btnAddFF.Image"), System.Drawing.Image)
        Me.btnAddFF.Location = New System.Drawing.Point(419, 61)
        Me.btnAddFF.Name = "btnAddFF"
        Me.btnAddFF.Size = New System.Drawing.Size(20, 20)
        Me.btnAddFF.TabIndex = 254
        '
        'btnDisF
        '
        Me.btnDisF.Enabled = False
        Me.btnDisF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisF.Image = CType(resources.GetObject("btnDisF.Image"), System.Drawing.Image)
        Me.btnDisF.Location = New System.Drawing.Point(367, 125)
        Me.btnDisF.Name = "btnDisF"
        Me.btnDisF.Size = New System.Drawing.Size(20, 20)
        Me.btnDisF.TabIndex = 253
        '
        'btnEditF
        '
        Me.btnEditF.Enabled = False
        Me.btnEditF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditF.Image = CType(resources.GetObject("btnEditF.Image"), System.Drawing.Image)
        Me.btnEditF.Location = New System.Drawing.Point(347, 125)
        Me.btnEditF.Name = "btnEditF"
        Me.btnEditF.Size = New System.Drawing.Size(20, 20)
        Me.btnEditF.TabIndex = 252
        '
        'btnAddF
        '
        Me.btnAddF.Enabled = False
        Me.btnAddF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddF.Image = CType(resources.GetObject("btnAddF.Image"), System.Drawing.Image)
        Me.btnAddF.Location = New System.Drawing.Point(327, 125)
        Me.btnAddF.Name = "btnAddF"
        Me.btnAddF.Size = New System.Drawing.Size(20, 20)
        Me.btnAddF.TabIndex = 251
        '
        'btnDisChildren
        '
        Me.btnDisChildren.Enabled = False
        Me.btnDisChildren.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisChildren.Image = CType(resources.GetObject("btnDisChildren.Image"), System.Drawing.Image)
        Me.btnDisChildren.Location = New System.Drawing.Point(177, 363)
        Me.btnDisChildren.Name = "btnDisChildren"
        Me.btnDisChildren.Size = New System.Drawing.Size(20, 20)
        Me.btnDisChildren.TabIndex = 250
        '
        'btnEditChildren
        '
        Me.btnEditChildren.Enabled = False
        Me.btnEditChildren.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditChildren.Image = CType(resources.GetObject("btnEditChildren.Image"), System.Drawing.Image)
        Me.btnEditChildren.Location = New System.Drawing.Point(157, 363)
        Me.btnEditChildren.Name = "btnEditChildren"
        Me.btnEditChildren.Size = New System.Drawing.Size(20, 20)
        Me.btnEditChildren.TabIndex = 249
        '
        'btnAdChildren
        '
        Me.btnAdChildren.Enabled = False
        Me.btnAdChildren.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdChildren.Image = CType(resources.GetObject("btnAdChildren.Image"), System.Drawing.Image)
        Me.btnAdChildren.Location = New System.Drawing.Point(137, 363)
        Me.btnAdChildren.Name = "btnAdChildren"
        Me.btnAdChildren.Size = New System.Drawing.Size(20, 20)
        Me.btnAdChildren.TabIndex = 248
        '
        'btnEditIndividual
        '
        Me.btnEditIndividual.Enabled = False
        Me.btnEditIndividual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditIndividual.Image = CType(resources.GetObject("btnEditIndividual.Image"), System.Drawing.Image)
        Me.btnEditIndividual.Location = New System.Drawing.Point(223, 291)
        Me.btnEditIndividual.Name = "btnEditIndividual"
        Me.btnEditIndividual.Size = New System.Drawing.Size(20, 20)
        Me.btnEditIndividual.TabIndex = 246
        '
        'btnAddIndividual
        '
        Me.btnAddIndividual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddIndividual.Image = CType(resources.GetObject("btnAddIndividual.Image"), System.Drawing.Image)
        Me.btnAddIndividual.Location = New System.Drawing.Point(203, 291)
        Me.btnAddIndividual.Name = "btnAddIndividual"
        Me.btnAddIndividual.Size = New System.Drawing.Size(20, 20)
        Me.btnAddIndividual.TabIndex = 245
        '
        'btnDisPartner
        '
        Me.btnDisPartner.Enabled = False
        Me.btnDisPartner.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDisPartner.Image = CType(resources.GetObject("btnDisPartner.Image"), System.Drawing.Image)
        Me.btnDisPartner.Location = New System.Drawing.Point(177, 125)
        Me.btnDisPartner.Name = "btnDisPartner"
        Me.btnDisPartner.Size = New System.Drawing.Size(20, 20)
        Me.btnDisPartner.TabIndex = 244
        '
        'btnEditPartner
        '
        Me.btnEditPartner.Enabled = False
        Me.btnEditPartner.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditPartner.Image = CType(resources.GetObject("btnEditPartner.Image"), System.Drawing.Image)
        Me.btnEditPartner.Location = New System.Drawing.Point(157, 125)
        Me.btnEditPartner.Name = "btnEditPartner"
        Me.btnEditPartner.Size = New System.Drawing.Size(20, 20)
        Me.btnEditPartner.TabIndex = 243
        '
        'btnAdPartner
        '
        Me.btnAdPartner.Enabled = False
        Me.btnAdPartner.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdPartner.Image = CType(resources.GetObject("btnAdPartner.Image"), System.Drawing.Image)
        Me.btnAdPartner.Location = New System.Drawing.Point(137, 125)
        Me.btnAdPartner.Name = "btnAdPartner"
        Me.btnAdPartner.Size = New System.Drawing.Size(20, 20)
        Me.btnAdPartner.TabIndex = 242
        '
        'lblChildren
        '
        Me.lblChildren.AutoSize = True
        Me.lblChildren.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildren.Location = New System.Drawing.Point(29, 365)
        Me.lblChildren.Name = "lblChildren"
        Me.lblChildren.Size = New System.Drawing.Size(46, 13)
        Me.lblChildren.TabIndex = 241
        Me.lblChildren.Text = "Children"
        '
        'lblPartner
        '
        Me.lblPartner.AutoSize = True
        Me.lblPartner.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartner.Location = New System.Drawing.Point(29, 127)
        Me.lblPartner.Name = "lblPartner"
        Me.lblPartner.Size = New System.Drawing.Size(43, 13)
        Me.lblPartner.TabIndex = 240
        Me.lblPartner.Text = "Partner"
        '
        'lstPartner
        '
        Me.lstPartner.AllowDrop = True
        Me.lstPartner.BackColor = System.Drawing.SystemColors.Window
        GLColumn1.Name = "colID"
        GLColumn1.Text = "ID"
        GLColumn1.Visible = False
        GLColumn1.Width = 0
        GLColumn12.Name = "colLine"
        GLColumn12.Text = "Line"
        GLColumn12.Width = 20
        GLColumn13.Name = "colFullname"
        GLColumn13.Text = "Partner"
        GLColumn13.Width = 130
        GLColumn14.Name = "colFamilyID"
        GLColumn14.Text = "FamilyID"
        GLColumn14.Visible = False
        GLColumn14.Width = 0
        Me.lstPartner.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn1, GLColumn12, GLColumn13, GLColumn14})
        Me.lstPartner.ContextMenu = Me.ContextMenu1
        Me.lstPartner.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstPartner.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridNone
        Me.lstPartner.HeaderHeight = 0
        Me.lstPartner.HeaderVisible = False
        Me.lstPartner.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstPartner.ImageList = Nothing
        Me.lstPartner.ItemHeight = 0
        Me.lstPartner.Location = New System.Drawing.Point(29, 145)
        Me.lstPartner.Name = "lstPartner"
        Me.lstPartner.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstPartner.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstPartner.Size = New System.Drawing.Size(170, 108)
        Me.lstPartner.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstPartner.TabIndex = 239
        Me.lstPartner.Text = "GlacialList1"
        Me.lstPartner.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstChildren
        '
        Me.lstChildren.AllowDrop = True
        Me.lstChildren.BackColor = System.Drawing.SystemColors.Window
        GLColumn15.Name = "colID"
        GLColumn15.Text = "ID"
        GLColumn15.Visible = False
        GLColumn15.Width = 0
        GLColumn16.Name = "colParentLineNo"
        GLColumn16.Text = "ParentLine"
        GLColumn16.Width = 30
        GLColumn17.Name = "colFullname"
        GLColumn17.Text = "Children"
        GLColumn17.Width = 130
        GLColumn18.Name = "colLineNo"
        GLColumn18.Text = "Line"
        GLColumn18.Visible = False
        GLColumn18.Width = 0
        GLColumn19.Name = "colFamilyID"
        GLColumn19.Text = "FamilyID"
        GLColumn19.Visible = False
        GLColumn19.Width = 0
        Me.lstChildren.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn15, GLColumn16, GLColumn17, GLColumn18, GLColumn19})
        Me.lstChildren.ContextMenu = Me.ContextMenu1
        Me.lstChildren.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstChildren.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridNone
        Me.lstChildren.HeaderHeight = 0
        Me.lstChildren.HeaderVisible = False
        Me.lstChildren.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstChildren.ImageList = Nothing
        Me.lstChildren.ItemHeight = 0
        Me.lstChildren.Location = New System.Drawing.Point(29, 383)
        Me.lstChildren.Name = "lstChildren"
        Me.lstChildren.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstChildren.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstChildren.Size = New System.Drawing.Size(170, 182)
        Me.lstChildren.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstChildren.TabIndex = 238
        Me.lstChildren.Text = "GlacialList1"
        Me.lstChildren.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'txtFFFFF
        '
        Me.txtFFFFF.BackColor = System.Drawing.Color.White
        Me.txtFFFFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFFFF.Location = New System.Drawing.Point(673, 23)
        Me.txtFFFFF.Name = "txtFFFFF"
        Me.txtFFFFF.ReadOnly = True
        Me.txtFFFFF.Size = New System.Drawing.Size(138, 20)
        Me.txtFFFFF.TabIndex = 236
        '
        'txtFF
        '
        Me.txtFF.AllowDrop = True
        Me.txtFF.BackColor = System.Drawing.Color.White
        Me.txtFF.Location = New System.Drawing.Point(313, 81)
        Me.txtFF.Name = "txtFF"
        Me.txtFF.ReadOnly = True
        Me.txtFF.Size = New System.Drawing.Size(166, 21)
        Me.txtFF.TabIndex = 158
        '
        'txtFM
        '
        Me.txtFM.AllowDrop = True
        Me.txtFM.BackColor = System.Drawing.Color.White
        Me.txtFM.Location = New System.Drawing.Point(313, 231)
        Me.txtFM.Name = "txtFM"
        Me.txtFM.ReadOnly = True
        Me.txtFM.Size = New System.Drawing.Size(166, 21)
        Me.txtFM.TabIndex = 156
        '
        'txtMF
        '
        Me.txtMF.AllowDrop = True
        Me.txtMF.BackColor = System.Drawing.Color.White
        Me.txtMF.Location = New System.Drawing.Point(313, 383)
        Me.txtMF.Name = "txtMF"
        Me.txtMF.ReadOnly = True
        Me.txtMF.Size = New System.Drawing.Size(166, 21)
        Me.txtMF.TabIndex = 154
        '
        'txtMM
        '
        Me.txtMM.AllowDrop = True
        Me.txtMM.BackColor = System.Drawing.Color.White
        Me.txtMM.Location = New System.Drawing.Point(313, 543)
        Me.txtMM.Name = "txtMM"
        Me.txtMM.ReadOnly = True
        Me.txtMM.Size = New System.Drawing.Size(166, 21)
        Me.txtMM.TabIndex = 152
        '
        'lblFMother
        '
        Me.lblFMother.AutoSize = True
        Me.lblFMother.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFMother.Location = New System.Drawing.Point(313, 215)
        Me.lblFMother.Name = "lblFMother"
        Me.lblFMother.Size = New System.Drawing.Size(83, 13)
        Me.lblFMother.TabIndex = 155
        Me.lblFMother.Text = "Father's Mother"
        '
        'PictureBox18
        '
        Me.PictureBox18.BackColor = System.Drawing.Color.Black
        Me.PictureBox18.Location = New System.Drawing.Point(437, 589)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox18.TabIndex = 235
        Me.PictureBox18.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.BackColor = System.Drawing.Color.Black
        Me.PictureBox19.Location = New System.Drawing.Point(435, 511)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox19.TabIndex = 234
        Me.PictureBox19.TabStop = False
        '
        'PictureBox20
        '
        Me.PictureBox20.BackColor = System.Drawing.Color.Black
        Me.PictureBox20.Location = New System.Drawing.Point(435, 513)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(3, 78)
        Me.PictureBox20.TabIndex = 233
        Me.PictureBox20.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.Black
        Me.PictureBox15.Location = New System.Drawing.Point(437, 429)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox15.TabIndex = 232
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BackColor = System.Drawing.Color.Black
        Me.PictureBox16.Location = New System.Drawing.Point(435, 357)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox16.TabIndex = 231
        Me.PictureBox16.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.BackColor = System.Drawing.Color.Black
        Me.PictureBox17.Location = New System.Drawing.Point(435, 357)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(3, 74)
        Me.PictureBox17.TabIndex = 230
        Me.PictureBox17.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.Black
        Me.PictureBox11.Location = New System.Drawing.Point(439, 279)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox11.TabIndex = 229
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BackColor = System.Drawing.Color.Black
        Me.PictureBox12.Location = New System.Drawing.Point(437, 203)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox12.TabIndex = 228
        Me.PictureBox12.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.BackColor = System.Drawing.Color.Black
        Me.PictureBox14.Location = New System.Drawing.Point(437, 205)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(3, 76)
        Me.PictureBox14.TabIndex = 227
        Me.PictureBox14.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.Black
        Me.PictureBox10.Location = New System.Drawing.Point(437, 127)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox10.TabIndex = 226
        Me.PictureBox10.TabStop = False
        '
        'txtMMMMM
        '
        Me.txtMMMMM.BackColor = System.Drawing.Color.White
        Me.txtMMMMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMMMM.Location = New System.Drawing.Point(673, 611)
        Me.txtMMMMM.Name = "txtMMMMM"
        Me.txtMMMMM.ReadOnly = True
        Me.txtMMMMM.Size = New System.Drawing.Size(138, 20)
        Me.txtMMMMM.TabIndex = 225
        '
        'txtMMMMF
        '
        Me.txtMMMMF.BackColor = System.Drawing.Color.White
        Me.txtMMMMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMMMF.Location = New System.Drawing.Point(673, 593)
        Me.txtMMMMF.Name = "txtMMMMF"
        Me.txtMMMMF.ReadOnly = True
        Me.txtMMMMF.Size = New System.Drawing.Size(138, 20)
        Me.txtMMMMF.TabIndex = 224
        '
        'txtMMMFM
        '
        Me.txtMMMFM.BackColor = System.Drawing.Color.White
        Me.txtMMMFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMMFM.Location = New System.Drawing.Point(673, 573)
        Me.txtMMMFM.Name = "txtMMMFM"
        Me.txtMMMFM.ReadOnly = True
        Me.txtMMMFM.Size = New System.Drawing.Size(138, 20)
        Me.txtMMMFM.TabIndex = 223
        '
        'txtMMMFF
        '
        Me.txtMMMFF.BackColor = System.Drawing.Color.White
        Me.txtMMMFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMMFF.Location = New System.Drawing.Point(673, 555)
        Me.txtMMMFF.Name = "txtMMMFF"
        Me.txtMMMFF.ReadOnly = True
        Me.txtMMMFF.Size = New System.Drawing.Size(138, 20)
        Me.txtMMMFF.TabIndex = 222
        '
        'txtMMMF
        '
        Me.txtMMMF.BackColor = System.Drawing.Color.White
        Me.txtMMMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMMF.Location = New System.Drawing.Point(533, 563)
        Me.txtMMMF.Name = "txtMMMF"
        Me.txtMMMF.ReadOnly = True
        Me.txtMMMF.Size = New System.Drawing.Size(138, 20)
        Me.txtMMMF.TabIndex = 221
        '
        'txtMMMM
        '
        Me.txtMMMM.BackColor = System.Drawing.Color.White
        Me.txtMMMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMMM.Location = New System.Drawing.Point(533, 599)
        Me.txtMMMM.Name = "txtMMMM"
        Me.txtMMMM.ReadOnly = True
        Me.txtMMMM.Size = New System.Drawing.Size(138, 20)
        Me.txtMMMM.TabIndex = 220
        '
        'txtMMM
        '
        Me.txtMMM.BackColor = System.Drawing.Color.White
        Me.txtMMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMM.Location = New System.Drawing.Point(493, 581)
        Me.txtMMM.Name = "txtMMM"
        Me.txtMMM.ReadOnly = True
        Me.txtMMM.Size = New System.Drawing.Size(138, 20)
        Me.txtMMM.TabIndex = 219
        '
        'txtMMFMM
        '
        Me.txtMMFMM.BackColor = System.Drawing.Color.White
        Me.txtMMFMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMFMM.Location = New System.Drawing.Point(673, 533)
        Me.txtMMFMM.Name = "txtMMFMM"
        Me.txtMMFMM.ReadOnly = True
        Me.txtMMFMM.Size = New System.Drawing.Size(138, 20)
        Me.txtMMFMM.TabIndex = 218
        '
        'txtMMFMF
        '
        Me.txtMMFMF.BackColor = System.Drawing.Color.White
        Me.txtMMFMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMFMF.Location = New System.Drawing.Point(673, 513)
        Me.txtMMFMF.Name = "txtMMFMF"
        Me.txtMMFMF.ReadOnly = True
        Me.txtMMFMF.Size = New System.Drawing.Size(138, 20)
        Me.txtMMFMF.TabIndex = 217
        '
        'txtMMFFM
        '
        Me.txtMMFFM.BackColor = System.Drawing.Color.White
        Me.txtMMFFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMFFM.Location = New System.Drawing.Point(673, 493)
        Me.txtMMFFM.Name = "txtMMFFM"
        Me.txtMMFFM.ReadOnly = True
        Me.txtMMFFM.Size = New System.Drawing.Size(138, 20)
        Me.txtMMFFM.TabIndex = 216
        '
        'txtMMFFF
        '
        Me.txtMMFFF.BackColor = System.Drawing.Color.White
        Me.txtMMFFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMFFF.Location = New System.Drawing.Point(673, 475)
        Me.txtMMFFF.Name = "txtMMFFF"
        Me.txtMMFFF.ReadOnly = True
        Me.txtMMFFF.Size = New System.Drawing.Size(138, 20)
        Me.txtMMFFF.TabIndex = 215
        '
        'txtMMFF
        '
        Me.txtMMFF.BackColor = System.Drawing.Color.White
        Me.txtMMFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMFF.Location = New System.Drawing.Point(533, 485)
        Me.txtMMFF.Name = "txtMMFF"
        Me.txtMMFF.ReadOnly = True
        Me.txtMMFF.Size = New System.Drawing.Size(138, 20)
        Me.txtMMFF.TabIndex = 214
        '
        'txtMMFM
        '
        Me.txtMMFM.BackColor = System.Drawing.Color.White
        Me.txtMMFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMFM.Location = New System.Drawing.Point(533, 521)
        Me.txtMMFM.Name = "txtMMFM"
        Me.txtMMFM.ReadOnly = True
        Me.txtMMFM.Size = New System.Drawing.Size(138, 20)
        Me.txtMMFM.TabIndex = 213
        '
        'txtMMF
        '
        Me.txtMMF.BackColor = System.Drawing.Color.White
        Me.txtMMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMMF.Location = New System.Drawing.Point(493, 503)
        Me.txtMMF.Name = "txtMMF"
        Me.txtMMF.ReadOnly = True
        Me.txtMMF.Size = New System.Drawing.Size(138, 20)
        Me.txtMMF.TabIndex = 212
        '
        'txtMFMMM
        '
        Me.txtMFMMM.BackColor = System.Drawing.Color.White
        Me.txtMFMMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFMMM.Location = New System.Drawing.Point(673, 453)
        Me.txtMFMMM.Name = "txtMFMMM"
        Me.txtMFMMM.ReadOnly = True
        Me.txtMFMMM.Size = New System.Drawing.Size(138, 20)
        Me.txtMFMMM.TabIndex = 211
        '
        'txtMFMMF
        '
        Me.txtMFMMF.BackColor = System.Drawing.Color.White
        Me.txtMFMMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFMMF.Location = New System.Drawing.Point(673, 435)
        Me.txtMFMMF.Name = "txtMFMMF"
        Me.txtMFMMF.ReadOnly = True
        Me.txtMFMMF.Size = New System.Drawing.Size(138, 20)
        Me.txtMFMMF.TabIndex = 210
        '
        'txtMFMFM
        '
        Me.txtMFMFM.BackColor = System.Drawing.Color.White
        Me.txtMFMFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFMFM.Location = New System.Drawing.Point(673, 415)
        Me.txtMFMFM.Name = "txtMFMFM"
        Me.txtMFMFM.ReadOnly = True
        Me.txtMFMFM.Size = New System.Drawing.Size(138, 20)
        Me.txtMFMFM.TabIndex = 209
        '
        'txtMFMFF
        '
        Me.txtMFMFF.BackColor = System.Drawing.Color.White
        Me.txtMFMFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFMFF.Location = New System.Drawing.Point(673, 397)
        Me.txtMFMFF.Name = "txtMFMFF"
        Me.txtMFMFF.ReadOnly = True
        Me.txtMFMFF.Size = New System.Drawing.Size(138, 20)
        Me.txtMFMFF.TabIndex = 208
        '
        'txtMFMF
        '
        Me.txtMFMF.BackColor = System.Drawing.Color.White
        Me.txtMFMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFMF.Location = New System.Drawing.Point(533, 403)
        Me.txtMFMF.Name = "txtMFMF"
        Me.txtMFMF.ReadOnly = True
        Me.txtMFMF.Size = New System.Drawing.Size(138, 20)
        Me.txtMFMF.TabIndex = 207
        '
        'txtMFMM
        '
        Me.txtMFMM.BackColor = System.Drawing.Color.White
        Me.txtMFMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFMM.Location = New System.Drawing.Point(533, 439)
        Me.txtMFMM.Name = "txtMFMM"
        Me.txtMFMM.ReadOnly = True
        Me.txtMFMM.Size = New System.Drawing.Size(138, 20)
        Me.txtMFMM.TabIndex = 206
        '
        'txtMFM
        '
        Me.txtMFM.BackColor = System.Drawing.Color.White
        Me.txtMFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFM.Location = New System.Drawing.Point(493, 421)
        Me.txtMFM.Name = "txtMFM"
        Me.txtMFM.ReadOnly = True
        Me.txtMFM.Size = New System.Drawing.Size(138, 20)
        Me.txtMFM.TabIndex = 205
        '
        'txtMFFMM
        '
        Me.txtMFFMM.BackColor = System.Drawing.Color.White
        Me.txtMFFMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFFMM.Location = New System.Drawing.Point(673, 377)
        Me.txtMFFMM.Name = "txtMFFMM"
        Me.txtMFFMM.ReadOnly = True
        Me.txtMFFMM.Size = New System.Drawing.Size(138, 20)
        Me.txtMFFMM.TabIndex = 204
        '
        'txtMFFMF
        '
        Me.txtMFFMF.BackColor = System.Drawing.Color.White
        Me.txtMFFMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFFMF.Location = New System.Drawing.Point(673, 359)
        Me.txtMFFMF.Name = "txtMFFMF"
        Me.txtMFFMF.ReadOnly = True
        Me.txtMFFMF.Size = New System.Drawing.Size(138, 20)
        Me.txtMFFMF.TabIndex = 203
        '
        'txtMFFFM
        '
        Me.txtMFFFM.BackColor = System.Drawing.Color.White
        Me.txtMFFFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFFFM.Location = New System.Drawing.Point(673, 341)
        Me.txtMFFFM.Name = "txtMFFFM"
        Me.txtMFFFM.ReadOnly = True
        Me.txtMFFFM.Size = New System.Drawing.Size(138, 20)
        Me.txtMFFFM.TabIndex = 202
        '
        'txtMFFFF
        '
        Me.txtMFFFF.BackColor = System.Drawing.Color.White
        Me.txtMFFFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFFFF.Location = New System.Drawing.Point(673, 323)
        Me.txtMFFFF.Name = "txtMFFFF"
        Me.txtMFFFF.ReadOnly = True
        Me.txtMFFFF.Size = New System.Drawing.Size(138, 20)
        Me.txtMFFFF.TabIndex = 201
        '
        'txtMFFF
        '
        Me.txtMFFF.BackColor = System.Drawing.Color.White
        Me.txtMFFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFFF.Location = New System.Drawing.Point(533, 331)
        Me.txtMFFF.Name = "txtMFFF"
        Me.txtMFFF.ReadOnly = True
        Me.txtMFFF.Size = New System.Drawing.Size(138, 20)
        Me.txtMFFF.TabIndex = 200
        '
        'txtMFFM
        '
        Me.txtMFFM.BackColor = System.Drawing.Color.White
        Me.txtMFFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFFM.Location = New System.Drawing.Point(533, 367)
        Me.txtMFFM.Name = "txtMFFM"
        Me.txtMFFM.ReadOnly = True
        Me.txtMFFM.Size = New System.Drawing.Size(138, 20)
        Me.txtMFFM.TabIndex = 199
        '
        'txtMFF
        '
        Me.txtMFF.BackColor = System.Drawing.Color.White
        Me.txtMFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMFF.Location = New System.Drawing.Point(493, 349)
        Me.txtMFF.Name = "txtMFF"
        Me.txtMFF.ReadOnly = True
        Me.txtMFF.Size = New System.Drawing.Size(138, 20)
        Me.txtMFF.TabIndex = 198
        '
        'txtFMMMM
        '
        Me.txtFMMMM.BackColor = System.Drawing.Color.White
        Me.txtFMMMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMMMM.Location = New System.Drawing.Point(673, 299)
        Me.txtFMMMM.Name = "txtFMMMM"
        Me.txtFMMMM.ReadOnly = True
        Me.txtFMMMM.Size = New System.Drawing.Size(138, 20)
        Me.txtFMMMM.TabIndex = 197
        '
        'txtFMMMF
        '
        Me.txtFMMMF.BackColor = System.Drawing.Color.White
        Me.txtFMMMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMMMF.Location = New System.Drawing.Point(673, 281)
        Me.txtFMMMF.Name = "txtFMMMF"
        Me.txtFMMMF.ReadOnly = True
        Me.txtFMMMF.Size = New System.Drawing.Size(138, 20)
        Me.txtFMMMF.TabIndex = 196
        '
        'txtFMMFM
        '
        Me.txtFMMFM.BackColor = System.Drawing.Color.White
        Me.txtFMMFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMMFM.Location = New System.Drawing.Point(673, 263)
        Me.txtFMMFM.Name = "txtFMMFM"
        Me.txtFMMFM.ReadOnly = True
        Me.txtFMMFM.Size = New System.Drawing.Size(138, 20)
        Me.txtFMMFM.TabIndex = 195
        '
        'txtFMMFF
        '
        Me.txtFMMFF.BackColor = System.Drawing.Color.White
        Me.txtFMMFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMMFF.Location = New System.Drawing.Point(673, 245)
        Me.txtFMMFF.Name = "txtFMMFF"
        Me.txtFMMFF.ReadOnly = True
        Me.txtFMMFF.Size = New System.Drawing.Size(138, 20)
        Me.txtFMMFF.TabIndex = 194
        '
        'txtFMMF
        '
        Me.txtFMMF.BackColor = System.Drawing.Color.White
        Me.txtFMMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMMF.Location = New System.Drawing.Point(533, 253)
        Me.txtFMMF.Name = "txtFMMF"
        Me.txtFMMF.ReadOnly = True
        Me.txtFMMF.Size = New System.Drawing.Size(138, 20)
        Me.txtFMMF.TabIndex = 193
        '
        'txtFMMM
        '
        Me.txtFMMM.BackColor = System.Drawing.Color.White
        Me.txtFMMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMMM.Location = New System.Drawing.Point(533, 289)
        Me.txtFMMM.Name = "txtFMMM"
        Me.txtFMMM.ReadOnly = True
        Me.txtFMMM.Size = New System.Drawing.Size(138, 20)
        Me.txtFMMM.TabIndex = 192
        '
        'txtFMM
        '
        Me.txtFMM.BackColor = System.Drawing.Color.White
        Me.txtFMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMM.Location = New System.Drawing.Point(493, 271)
        Me.txtFMM.Name = "txtFMM"
        Me.txtFMM.ReadOnly = True
        Me.txtFMM.Size = New System.Drawing.Size(138, 20)
        Me.txtFMM.TabIndex = 191
        '
        'txtFMFMM
        '
        Me.txtFMFMM.BackColor = System.Drawing.Color.White
        Me.txtFMFMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMFMM.Location = New System.Drawing.Point(673, 225)
        Me.txtFMFMM.Name = "txtFMFMM"
        Me.txtFMFMM.ReadOnly = True
        Me.txtFMFMM.Size = New System.Drawing.Size(138, 20)
        Me.txtFMFMM.TabIndex = 190
        '
        'txtFMFMF
        '
        Me.txtFMFMF.BackColor = System.Drawing.Color.White
        Me.txtFMFMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMFMF.Location = New System.Drawing.Point(673, 207)
        Me.txtFMFMF.Name = "txtFMFMF"
        Me.txtFMFMF.ReadOnly = True
        Me.txtFMFMF.Size = New System.Drawing.Size(138, 20)
        Me.txtFMFMF.TabIndex = 189
        '
        'txtFMFFM
        '
        Me.txtFMFFM.BackColor = System.Drawing.Color.White
        Me.txtFMFFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMFFM.Location = New System.Drawing.Point(673, 189)
        Me.txtFMFFM.Name = "txtFMFFM"
        Me.txtFMFFM.ReadOnly = True
        Me.txtFMFFM.Size = New System.Drawing.Size(138, 20)
        Me.txtFMFFM.TabIndex = 188
        '
        'txtFMFFF
        '
        Me.txtFMFFF.BackColor = System.Drawing.Color.White
        Me.txtFMFFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMFFF.Location = New System.Drawing.Point(673, 171)
        Me.txtFMFFF.Name = "txtFMFFF"
        Me.txtFMFFF.ReadOnly = True
        Me.txtFMFFF.Size = New System.Drawing.Size(138, 20)
        Me.txtFMFFF.TabIndex = 187
        '
        'txtFMFF
        '
        Me.txtFMFF.BackColor = System.Drawing.Color.White
        Me.txtFMFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMFF.Location = New System.Drawing.Point(533, 177)
        Me.txtFMFF.Name = "txtFMFF"
        Me.txtFMFF.ReadOnly = True
        Me.txtFMFF.Size = New System.Drawing.Size(138, 20)
        Me.txtFMFF.TabIndex = 186
        '
        'txtFMFM
        '
        Me.txtFMFM.BackColor = System.Drawing.Color.White
        Me.txtFMFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMFM.Location = New System.Drawing.Point(533, 213)
        Me.txtFMFM.Name = "txtFMFM"
        Me.txtFMFM.ReadOnly = True
        Me.txtFMFM.Size = New System.Drawing.Size(138, 20)
        Me.txtFMFM.TabIndex = 185
        '
        'txtFMF
        '
        Me.txtFMF.BackColor = System.Drawing.Color.White
        Me.txtFMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFMF.Location = New System.Drawing.Point(493, 195)
        Me.txtFMF.Name = "txtFMF"
        Me.txtFMF.ReadOnly = True
        Me.txtFMF.Size = New System.Drawing.Size(138, 20)
        Me.txtFMF.TabIndex = 184
        '
        'txtFFMMM
        '
        Me.txtFFMMM.BackColor = System.Drawing.Color.White
        Me.txtFFMMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFMMM.Location = New System.Drawing.Point(673, 149)
        Me.txtFFMMM.Name = "txtFFMMM"
        Me.txtFFMMM.ReadOnly = True
        Me.txtFFMMM.Size = New System.Drawing.Size(138, 20)
        Me.txtFFMMM.TabIndex = 183
        '
        'txtFFMMF
        '
        Me.txtFFMMF.BackColor = System.Drawing.Color.White
        Me.txtFFMMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFMMF.Location = New System.Drawing.Point(673, 131)
        Me.txtFFMMF.Name = "txtFFMMF"
        Me.txtFFMMF.ReadOnly = True
        Me.txtFFMMF.Size = New System.Drawing.Size(138, 20)
        Me.txtFFMMF.TabIndex = 182
        '
        'txtFFMFM
        '
        Me.txtFFMFM.BackColor = System.Drawing.Color.White
        Me.txtFFMFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFMFM.Location = New System.Drawing.Point(673, 113)
        Me.txtFFMFM.Name = "txtFFMFM"
        Me.txtFFMFM.ReadOnly = True
        Me.txtFFMFM.Size = New System.Drawing.Size(138, 20)
        Me.txtFFMFM.TabIndex = 181
        '
        'txtFFMFF
        '
        Me.txtFFMFF.BackColor = System.Drawing.Color.White
        Me.txtFFMFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFMFF.Location = New System.Drawing.Point(673, 95)
        Me.txtFFMFF.Name = "txtFFMFF"
        Me.txtFFMFF.ReadOnly = True
        Me.txtFFMFF.Size = New System.Drawing.Size(138, 20)
        Me.txtFFMFF.TabIndex = 180
        '
        'txtFFMF
        '
        Me.txtFFMF.BackColor = System.Drawing.Color.White
        Me.txtFFMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFMF.Location = New System.Drawing.Point(533, 99)
        Me.txtFFMF.Name = "txtFFMF"
        Me.txtFFMF.ReadOnly = True
        Me.txtFFMF.Size = New System.Drawing.Size(138, 20)
        Me.txtFFMF.TabIndex = 179
        '
        'txtFFMM
        '
        Me.txtFFMM.BackColor = System.Drawing.Color.White
        Me.txtFFMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFMM.Location = New System.Drawing.Point(533, 135)
        Me.txtFFMM.Name = "txtFFMM"
        Me.txtFFMM.ReadOnly = True
        Me.txtFFMM.Size = New System.Drawing.Size(138, 20)
        Me.txtFFMM.TabIndex = 178
        '
        'txtFFM
        '
        Me.txtFFM.BackColor = System.Drawing.Color.White
        Me.txtFFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFM.Location = New System.Drawing.Point(493, 117)
        Me.txtFFM.Name = "txtFFM"
        Me.txtFFM.ReadOnly = True
        Me.txtFFM.Size = New System.Drawing.Size(138, 20)
        Me.txtFFM.TabIndex = 177
        '
        'txtFFFMM
        '
        Me.txtFFFMM.BackColor = System.Drawing.Color.White
        Me.txtFFFMM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFFMM.Location = New System.Drawing.Point(673, 75)
        Me.txtFFFMM.Name = "txtFFFMM"
        Me.txtFFFMM.ReadOnly = True
        Me.txtFFFMM.Size = New System.Drawing.Size(138, 20)
        Me.txtFFFMM.TabIndex = 176
        '
        'txtFFFMF
        '
        Me.txtFFFMF.BackColor = System.Drawing.Color.White
        Me.txtFFFMF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFFMF.Location = New System.Drawing.Point(673, 59)
        Me.txtFFFMF.Name = "txtFFFMF"
        Me.txtFFFMF.ReadOnly = True
        Me.txtFFFMF.Size = New System.Drawing.Size(138, 20)
        Me.txtFFFMF.TabIndex = 175
        '
        'txtFFFFM
        '
        Me.txtFFFFM.BackColor = System.Drawing.Color.White
        Me.txtFFFFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFFFM.Location = New System.Drawing.Point(673, 41)
        Me.txtFFFFM.Name = "txtFFFFM"
        Me.txtFFFFM.ReadOnly = True
        Me.txtFFFFM.Size = New System.Drawing.Size(138, 20)
        Me.txtFFFFM.TabIndex = 174
        '
        'txtFFFF
        '
        Me.txtFFFF.BackColor = System.Drawing.Color.White
        Me.txtFFFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFFF.Location = New System.Drawing.Point(533, 29)
        Me.txtFFFF.Name = "txtFFFF"
        Me.txtFFFF.ReadOnly = True
        Me.txtFFFF.Size = New System.Drawing.Size(138, 20)
        Me.txtFFFF.TabIndex = 173
        '
        'txtFFFM
        '
        Me.txtFFFM.BackColor = System.Drawing.Color.White
        Me.txtFFFM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFFM.Location = New System.Drawing.Point(533, 65)
        Me.txtFFFM.Name = "txtFFFM"
        Me.txtFFFM.ReadOnly = True
        Me.txtFFFM.Size = New System.Drawing.Size(138, 20)
        Me.txtFFFM.TabIndex = 172
        '
        'txtFFF
        '
        Me.txtFFF.BackColor = System.Drawing.Color.White
        Me.txtFFF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFFF.Location = New System.Drawing.Point(493, 47)
        Me.txtFFF.Name = "txtFFF"
        Me.txtFFF.ReadOnly = True
        Me.txtFFF.Size = New System.Drawing.Size(138, 20)
        Me.txtFFF.TabIndex = 171
        '
        'txtF
        '
        Me.txtF.AllowDrop = True
        Me.txtF.BackColor = System.Drawing.Color.White
        Me.txtF.Location = New System.Drawing.Point(221, 145)
        Me.txtF.Name = "txtF"
        Me.txtF.ReadOnly = True
        Me.txtF.Size = New System.Drawing.Size(166, 21)
        Me.txtF.TabIndex = 150
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Black
        Me.PictureBox7.Location = New System.Drawing.Point(339, 97)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(3, 130)
        Me.PictureBox7.TabIndex = 170
        Me.PictureBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.Location = New System.Drawing.Point(13, 181)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(3, 256)
        Me.PictureBox3.TabIndex = 169
        Me.PictureBox3.TabStop = False
        '
        'lblFFather
        '
        Me.lblFFather.AutoSize = True
        Me.lblFFather.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFFather.Location = New System.Drawing.Point(313, 65)
        Me.lblFFather.Name = "lblFFather"
        Me.lblFFather.Size = New System.Drawing.Size(81, 13)
        Me.lblFFather.TabIndex = 157
        Me.lblFFather.Text = "Father's Father"
        '
        'lblMFather
        '
        Me.lblMFather.AutoSize = True
        Me.lblMFather.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMFather.Location = New System.Drawing.Point(313, 365)
        Me.lblMFather.Name = "lblMFather"
        Me.lblMFather.Size = New System.Drawing.Size(83, 13)
        Me.lblMFather.TabIndex = 153
        Me.lblMFather.Text = "Mother's Father"
        '
        'lblMMother
        '
        Me.lblMMother.AutoSize = True
        Me.lblMMother.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMMother.Location = New System.Drawing.Point(313, 527)
        Me.lblMMother.Name = "lblMMother"
        Me.lblMMother.Size = New System.Drawing.Size(85, 13)
        Me.lblMMother.TabIndex = 151
        Me.lblMMother.Text = "Mother's Mother"
        '
        'lblFather
        '
        Me.lblFather.AutoSize = True
        Me.lblFather.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFather.Location = New System.Drawing.Point(221, 127)
        Me.lblFather.Name = "lblFather"
        Me.lblFather.Size = New System.Drawing.Size(39, 13)
        Me.lblFather.TabIndex = 149
        Me.lblFather.Text = "Father"
        '
        'txtM
        '
        Me.txtM.AllowDrop = True
        Me.txtM.BackColor = System.Drawing.Color.White
        Me.txtM.Location = New System.Drawing.Point(221, 455)
        Me.txtM.Name = "txtM"
        Me.txtM.ReadOnly = True
        Me.txtM.Size = New System.Drawing.Size(166, 21)
        Me.txtM.TabIndex = 148
        '
        'lblMother
        '
        Me.lblMother.AutoSize = True
        Me.lblMother.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMother.Location = New System.Drawing.Point(221, 441)
        Me.lblMother.Name = "lblMother"
        Me.lblMother.Size = New System.Drawing.Size(41, 13)
        Me.lblMother.TabIndex = 147
        Me.lblMother.Text = "Mother"
        '
        'txtIndividual
        '
        Me.txtIndividual.AllowDrop = True
        Me.txtIndividual.BackColor = System.Drawing.Color.White
        Me.txtIndividual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndividual.ForeColor = System.Drawing.Color.Red
        Me.txtIndividual.Location = New System.Drawing.Point(63, 311)
        Me.txtIndividual.Name = "txtIndividual"
        Me.txtIndividual.ReadOnly = True
        Me.txtIndividual.Size = New System.Drawing.Size(180, 21)
        Me.txtIndividual.TabIndex = 146
        '
        'lblCurrentIndividual
        '
        Me.lblCurrentIndividual.AutoSize = True
        Me.lblCurrentIndividual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentIndividual.ForeColor = System.Drawing.Color.Red
        Me.lblCurrentIndividual.Location = New System.Drawing.Point(63, 295)
        Me.lblCurrentIndividual.Name = "lblCurrentIndividual"
        Me.lblCurrentIndividual.Size = New System.Drawing.Size(109, 13)
        Me.lblCurrentIndividual.TabIndex = 145
        Me.lblCurrentIndividual.Text = "Current Individual"
        '
        'PictureBox13
        '
        Me.PictureBox13.BackColor = System.Drawing.Color.Black
        Me.PictureBox13.Location = New System.Drawing.Point(341, 405)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(3, 120)
        Me.PictureBox13.TabIndex = 166
        Me.PictureBox13.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Black
        Me.PictureBox9.Location = New System.Drawing.Point(435, 55)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(56, 2)
        Me.PictureBox9.TabIndex = 165
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Black
        Me.PictureBox8.Location = New System.Drawing.Point(435, 55)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(3, 74)
        Me.PictureBox8.TabIndex = 164
        Me.PictureBox8.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.Location = New System.Drawing.Point(243, 319)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(22, 3)
        Me.PictureBox6.TabIndex = 163
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Black
        Me.PictureBox5.Location = New System.Drawing.Point(263, 167)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(3, 288)
        Me.PictureBox5.TabIndex = 162
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Location = New System.Drawing.Point(15, 319)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(50, 3)
        Me.PictureBox4.TabIndex = 161
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(15, 435)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 3)
        Me.PictureBox2.TabIndex = 160
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(15, 181)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 3)
        Me.PictureBox1.TabIndex = 159
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XpCaptionPane2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(1, 641)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(843, 144)
        Me.Panel1.TabIndex = 1
        '
        'XpCaptionPane2
        '
        '
        'XpCaptionPane2.CaptionControl
        '
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(841, 20)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionControl.Text = "Search"
        Me.XpCaptionPane2.CaptionText = "Search"
        Me.XpCaptionPane2.Controls.Add(Me.grpOptions)
        Me.XpCaptionPane2.Controls.Add(Me.lblSearch)
        Me.XpCaptionPane2.Controls.Add(Me.cboSearch)
        Me.XpCaptionPane2.Controls.Add(Me.txtSearch)
        Me.XpCaptionPane2.Controls.Add(Me.lstIndividual)
        Me.XpCaptionPane2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane2.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane2.Size = New System.Drawing.Size(843, 144)
        Me.XpCaptionPane2.TabIndex = 2
        '
        'grpOptions
        '
        Me.grpOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpOptions.Controls.Add(Me.rdbUnconnected)
        Me.grpOptions.Controls.Add(Me.rdbAllWomen)
        Me.grpOptions.Controls.Add(Me.rdbAllMen)
        Me.grpOptions.Controls.Add(Me.rdbAllPerson)
        Me.grpOptions.Location = New System.Drawing.Point(4, 40)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(160, 100)
        Me.grpOptions.TabIndex = 158
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'rdbUnconnected
        '
        Me.rdbUnconnected.Location = New System.Drawing.Point(10, 72)
        Me.rdbUnconnected.Name = "rdbUnconnected"
        Me.rdbUnconnected.Size = New System.Drawing.Size(124, 20)
        Me.rdbUnconnected.TabIndex = 162
        Me.rdbUnconnected.Text = "Unconnected Person"
        '
        'rdbAllWomen
        '
        Me.rdbAllWomen.Location = New System.Drawing.Point(10, 52)
        Me.rdbAllWomen.Name = "rdbAllWomen"
        Me.rdbAllWomen.Size = New System.Drawing.Size(124, 20)
        Me.rdbAllWomen.TabIndex = 161
        Me.rdbAllWomen.Text = "All Women"
        '
        'rdbAllMen
        '
        Me.rdbAllMen.Location = New System.Drawing.Point(10, 32)
        Me.rdbAllMen.Name = "rdbAllMen"
        Me.rdbAllMen.Size = New System.Drawing.Size(124, 20)
        Me.rdbAllMen.TabIndex = 160
        Me.rdbAllMen.Text = "All Men"
        '
        'rdbAllPerson
        '
        Me.rdbAllPerson.Checked = True
        Me.rdbAllPerson.Location = New System.Drawing.Point(10, 12)
        Me.rdbAllPerson.Name = "rdbAllPerson"
        Me.rdbAllPerson.Size = New System.Drawing.Size(124, 20)
        Me.rdbAllPerson.TabIndex = 159
        Me.rdbAllPerson.TabStop = True
        Me.rdbAllPerson.Text = "All Person"
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(168, 26)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(63, 13)
        Me.lblSearch.TabIndex = 154
        Me.lblSearch.Text = "Search For:"
        '
        'cboSearch
        '
        Me.cboSearch.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearch.Location = New System.Drawing.Point(230, 24)
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.Size = New System.Drawing.Size(116, 21)
        Me.cboSearch.TabIndex = 18
        Me.cboSearch.Text = "ID"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(348, 24)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(262, 21)
        Me.txtSearch.TabIndex = 17
        '
        'lstIndividual
        '
        Me.lstIndividual.AllowDrop = True
        Me.lstIndividual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIndividual.BackColor = System.Drawing.SystemColors.Window
        GLColumn2.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Int32
        GLColumn2.Name = "colID"
        GLColumn2.Text = "ID"
        GLColumn2.Width = 40
        GLColumn3.Name = "colGivenName"
        GLColumn3.Text = "Given Name"
        GLColumn3.Width = 190
        GLColumn4.Name = "colSurname"
        GLColumn4.Text = "Surname"
        GLColumn4.Width = 190
        GLColumn5.Name = "colConnected"
        GLColumn5.Text = "Connection Status"
        GLColumn5.Visible = False
        GLColumn5.Width = 0
        GLColumn6.Name = "colBirthDate"
        GLColumn6.Text = "BirthDate"
        GLColumn7.Name = "colDeathDate"
        GLColumn7.Text = "DeathDate"
        Me.lstIndividual.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn2, GLColumn3, GLColumn4, GLColumn5, GLColumn6, GLColumn7})
        Me.lstIndividual.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndividual.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndividual.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual.ImageList = Nothing
        Me.lstIndividual.Location = New System.Drawing.Point(166, 46)
        Me.lstIndividual.Name = "lstIndividual"
        Me.lstIndividual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstIndividual.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual.Size = New System.Drawing.Size(673, 94)
        Me.lstIndividual.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndividual.TabIndex = 15
        Me.lstIndividual.Text = "GlacialList1"
        Me.lstIndividual.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pnlFamilyInfo)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(845, 786)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Partner Information"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'pnlFamilyInfo
        '
        Me.pnlFamilyInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFamilyInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlFamilyInfo.Name = "pnlFamilyInfo"
        Me.pnlFamilyInfo.Size = New System.Drawing.Size(845, 786)
        Me.pnlFamilyInfo.TabIndex = 0
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(854, 26)
        Me.RadToolStrip1.TabIndex = 7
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnPrintout, Me.RadToolStripSeparatorItem1, Me.btnParentsLink, Me.RadToolStripSeparatorItem2, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "Tools"
        '
        'btnPrintout
        '
        Me.btnPrintout.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintout.CanFocus = True
        Me.btnPrintout.Name = "btnPrintout"
        Me.btnPrintout.Text = "Printout"
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'btnParentsLink
        '
        Me.btnParentsLink.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnParentsLink.CanFocus = True
        Me.btnParentsLink.Enabled = False
        Me.btnParentsLink.Name = "btnParentsLink"
        Me.btnParentsLink.Text = "Parent's Link"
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
        'frmFamilies
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(854, 839)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.tabFamilies)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFamilies"
        Me.Text = "Family"
        Me.tabFamilies.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.pnlFamilyView.ResumeLayout(False)
        Me.pnlFamilyView.PerformLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        Me.XpCaptionPane2.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

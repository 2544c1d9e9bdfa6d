Partial Public Class frmWebsite
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GLColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn9 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn8 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GLColumn10 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtNumberofPersons = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btnLoadDefaults = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtSearchString = New System.Windows.Forms.TextBox()
        Me.cboSearchFor = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lstIndividual = New GlacialComponents.Controls.GlacialList()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkFilter = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optFamily = New System.Windows.Forms.RadioButton()
        Me.optDesSpouseParents = New System.Windows.Forms.RadioButton()
        Me.optDesSpouse = New System.Windows.Forms.RadioButton()
        Me.optAncAndDes = New System.Windows.Forms.RadioButton()
        Me.optAncOfPerson = New System.Windows.Forms.RadioButton()
        Me.optAllPerson = New System.Windows.Forms.RadioButton()
        Me.grpFilterDefinition = New System.Windows.Forms.GroupBox()
        Me.cmbFilterOperation = New System.Windows.Forms.ComboBox()
        Me.txtFilterField2 = New System.Windows.Forms.TextBox()
        Me.cmbFilterOperator2 = New System.Windows.Forms.ComboBox()
        Me.cmbFilterField2 = New System.Windows.Forms.ComboBox()
        Me.txtFilterField1 = New System.Windows.Forms.TextBox()
        Me.cmbFilterOperation1 = New System.Windows.Forms.ComboBox()
        Me.cmbFilterField1 = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lstAttributes = New GlacialComponents.Controls.GlacialList()
        Me.lstEvents = New GlacialComponents.Controls.GlacialList()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkSex = New System.Windows.Forms.CheckBox()
        Me.chkAge = New System.Windows.Forms.CheckBox()
        Me.chkLimitData = New System.Windows.Forms.CheckBox()
        Me.chkAlternateNames = New System.Windows.Forms.CheckBox()
        Me.chkNotes = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.txtFolderDestination = New System.Windows.Forms.TextBox()
        Me.chkTableOfContents = New System.Windows.Forms.CheckBox()
        Me.chkOverwriteEverything = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtWebsiteName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWebmastersEmail = New System.Windows.Forms.TextBox()
        Me.txtHomePageURL = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtPictureWidth = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkIncludePictures = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSortByFirstName = New System.Windows.Forms.RadioButton()
        Me.optSortByLastName = New System.Windows.Forms.RadioButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnBuildCSS = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.wsNotes = New System.Windows.Forms.PictureBox()
        Me.wsMen = New System.Windows.Forms.PictureBox()
        Me.wsAttributesBody = New System.Windows.Forms.PictureBox()
        Me.wsAttributesHeader = New System.Windows.Forms.PictureBox()
        Me.wsEventsBody = New System.Windows.Forms.PictureBox()
        Me.wsEventHeader = New System.Windows.Forms.PictureBox()
        Me.wsFamily = New System.Windows.Forms.PictureBox()
        Me.wsWomen = New System.Windows.Forms.PictureBox()
        Me.wsMen2 = New System.Windows.Forms.PictureBox()
        Me.wsMen6 = New System.Windows.Forms.PictureBox()
        Me.wsMen3 = New System.Windows.Forms.PictureBox()
        Me.wsMen1 = New System.Windows.Forms.PictureBox()
        Me.wsWomen1 = New System.Windows.Forms.PictureBox()
        Me.wsWomen4 = New System.Windows.Forms.PictureBox()
        Me.wsWomen2 = New System.Windows.Forms.PictureBox()
        Me.wsMen4 = New System.Windows.Forms.PictureBox()
        Me.wsWomen3 = New System.Windows.Forms.PictureBox()
        Me.wsMen5 = New System.Windows.Forms.PictureBox()
        Me.wsMen7 = New System.Windows.Forms.PictureBox()
        Me.wsWomen7 = New System.Windows.Forms.PictureBox()
        Me.wsWomen5 = New System.Windows.Forms.PictureBox()
        Me.wsPersonalHeader = New System.Windows.Forms.PictureBox()
        Me.wsPersonalBody = New System.Windows.Forms.PictureBox()
        Me.wsFooter = New System.Windows.Forms.PictureBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.Texts = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pbPageLink = New System.Windows.Forms.PictureBox()
        Me.btnChangeOverallText = New System.Windows.Forms.Button()
        Me.lblOverallText = New System.Windows.Forms.Label()
        Me.pbPageLinkHover = New System.Windows.Forms.PictureBox()
        Me.pbPageLinkVisited = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btnPageBackground = New System.Windows.Forms.Button()
        Me.txtPageBackground = New System.Windows.Forms.TextBox()
        Me.pbPageBackgroundColor = New System.Windows.Forms.PictureBox()
        Me.rbPageBackgroundColor = New System.Windows.Forms.RadioButton()
        Me.pbPageBackground = New System.Windows.Forms.PictureBox()
        Me.rbPageBackgroundImage = New System.Windows.Forms.RadioButton()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pbEventsHeaderBG = New System.Windows.Forms.PictureBox()
        Me.pbEventsHeaderText = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pbEventsBodyBG = New System.Windows.Forms.PictureBox()
        Me.pbEventsBodyText = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.pbPersonalHeaderBG = New System.Windows.Forms.PictureBox()
        Me.pbPersonalHeaderText = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbPersonalBodyBG = New System.Windows.Forms.PictureBox()
        Me.pbPersonalBodyText = New System.Windows.Forms.PictureBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pbFamilyBG = New System.Windows.Forms.PictureBox()
        Me.pbFamilyText = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pbNotesBG = New System.Windows.Forms.PictureBox()
        Me.pbNotesText = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pbAttributesHeaderBG = New System.Windows.Forms.PictureBox()
        Me.pbAttributesHeaderText = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pbAttributesBodyBG = New System.Windows.Forms.PictureBox()
        Me.pbAttributesBodyText = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.pbWomenBG = New System.Windows.Forms.PictureBox()
        Me.pbWomenText = New System.Windows.Forms.PictureBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.pbMenBG = New System.Windows.Forms.PictureBox()
        Me.pbMenText = New System.Windows.Forms.PictureBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.pbTreeHeaderBG = New System.Windows.Forms.PictureBox()
        Me.pbTreeHeaderText = New System.Windows.Forms.PictureBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.pbTreeBodyBG = New System.Windows.Forms.PictureBox()
        Me.pbTreeBodyText = New System.Windows.Forms.PictureBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.wsHeader = New System.Windows.Forms.PictureBox()
        Me.wsTreeHeader = New System.Windows.Forms.PictureBox()
        Me.wsTreeBody = New System.Windows.Forms.PictureBox()
        Me.wsBackground = New System.Windows.Forms.PictureBox()
        Me.dlColor = New System.Windows.Forms.ColorDialog()
        Me.dlFont = New System.Windows.Forms.FontDialog()
        Me.dlFile = New System.Windows.Forms.OpenFileDialog()
        Me.dlFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.err = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip()
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement()
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem()
        Me.btnBuildWebpage = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem()
        Me.btnCss = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem()
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement()
        Me.chkNotesPrivate = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtNumberofPersons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.grpFilterDefinition.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsAttributesBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsAttributesHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsEventsBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsEventHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsFamily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsWomen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsWomen1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsWomen4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsWomen2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsWomen3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsMen7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsWomen7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsWomen5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsPersonalHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsPersonalBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.Texts.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.pbPageLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPageLinkHover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPageLinkVisited, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.pbPageBackgroundColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPageBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.pbEventsHeaderBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEventsHeaderText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        CType(Me.pbEventsBodyBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEventsBodyText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        CType(Me.pbPersonalHeaderBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPersonalHeaderText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        CType(Me.pbPersonalBodyBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPersonalBodyText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.pbFamilyBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFamilyText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.pbNotesBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNotesText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.pbAttributesHeaderBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAttributesHeaderText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.pbAttributesBodyBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAttributesBodyText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        CType(Me.pbWomenBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWomenText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox18.SuspendLayout()
        CType(Me.pbMenBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMenText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox19.SuspendLayout()
        CType(Me.pbTreeHeaderBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTreeHeaderText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox20.SuspendLayout()
        CType(Me.pbTreeBodyBG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTreeBodyText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsTreeHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsTreeBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wsBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.err, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(6, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(746, 424)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.btnLoadDefaults)
        Me.TabPage1.Controls.Add(Me.lblStatus)
        Me.TabPage1.Controls.Add(Me.txtSearchString)
        Me.TabPage1.Controls.Add(Me.cboSearchFor)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.lstIndividual)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.chkFilter)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.grpFilterDefinition)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(738, 398)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Person"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtNumberofPersons)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 112)
        Me.GroupBox1.TabIndex = 212
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Page Options"
        '
        'txtNumberofPersons
        '
        Me.txtNumberofPersons.Location = New System.Drawing.Point(16, 80)
        Me.txtNumberofPersons.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtNumberofPersons.Name = "txtNumberofPersons"
        Me.txtNumberofPersons.Size = New System.Drawing.Size(168, 20)
        Me.txtNumberofPersons.TabIndex = 1
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(16, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(208, 56)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Enter number of persons to be shown per page (Enter 0 for all persons in 1 page) " & _
            "(0-500))."
        '
        'btnLoadDefaults
        '
        Me.btnLoadDefaults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLoadDefaults.Location = New System.Drawing.Point(8, 336)
        Me.btnLoadDefaults.Name = "btnLoadDefaults"
        Me.btnLoadDefaults.Size = New System.Drawing.Size(224, 23)
        Me.btnLoadDefaults.TabIndex = 4
        Me.btnLoadDefaults.Text = "Load Default Values"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(8, 400)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(216, 24)
        Me.lblStatus.TabIndex = 211
        '
        'txtSearchString
        '
        Me.txtSearchString.Location = New System.Drawing.Point(438, 12)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(222, 20)
        Me.txtSearchString.TabIndex = 210
        '
        'cboSearchFor
        '
        Me.cboSearchFor.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearchFor.Location = New System.Drawing.Point(318, 12)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(116, 21)
        Me.cboSearchFor.TabIndex = 209
        Me.cboSearchFor.Text = "ID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(252, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 208
        Me.Label5.Text = "Search For:"
        '
        'lstIndividual
        '
        Me.lstIndividual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIndividual.BackColor = System.Drawing.SystemColors.Window
        GLColumn1.Name = "Column3"
        GLColumn1.Text = "Column"
        GLColumn1.Visible = False
        GLColumn1.Width = 0
        GLColumn9.ItemComparerType = CType(1, GlacialComponents.Controls.Common.ItemComparerTypes)
        GLColumn9.Name = "colID"
        GLColumn9.Text = "ID"
        GLColumn9.Width = 55
        GLColumn2.Name = "colGivenName"
        GLColumn2.Text = "Given Name"
        GLColumn2.Width = 150
        GLColumn3.Name = "colSurname"
        GLColumn3.Text = "Surname"
        GLColumn3.Width = 150
        GLColumn4.Name = "colBirthDate"
        GLColumn4.Text = "BirthDate"
        GLColumn5.Name = "colDeathDate"
        GLColumn5.Text = "DeathDate"
        Me.lstIndividual.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn1, GLColumn9, GLColumn2, GLColumn3, GLColumn4, GLColumn5})
        Me.lstIndividual.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstIndividual.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstIndividual.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual.ImageList = Nothing
        Me.lstIndividual.ItemHeight = 17
        Me.lstIndividual.Location = New System.Drawing.Point(252, 42)
        Me.lstIndividual.Name = "lstIndividual"
        Me.lstIndividual.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual.Size = New System.Drawing.Size(480, 282)
        Me.lstIndividual.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndividual.TabIndex = 203
        Me.lstIndividual.Text = "GlacialList1"
        Me.lstIndividual.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(8, 312)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(224, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Build Webpage"
        '
        'chkFilter
        '
        Me.chkFilter.Location = New System.Drawing.Point(288, 344)
        Me.chkFilter.Name = "chkFilter"
        Me.chkFilter.Size = New System.Drawing.Size(104, 24)
        Me.chkFilter.TabIndex = 1
        Me.chkFilter.Text = "Filter"
        Me.chkFilter.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optFamily)
        Me.GroupBox2.Controls.Add(Me.optDesSpouseParents)
        Me.GroupBox2.Controls.Add(Me.optDesSpouse)
        Me.GroupBox2.Controls.Add(Me.optAncAndDes)
        Me.GroupBox2.Controls.Add(Me.optAncOfPerson)
        Me.GroupBox2.Controls.Add(Me.optAllPerson)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 168)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'optFamily
        '
        Me.optFamily.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFamily.Location = New System.Drawing.Point(8, 136)
        Me.optFamily.Name = "optFamily"
        Me.optFamily.Size = New System.Drawing.Size(220, 24)
        Me.optFamily.TabIndex = 5
        Me.optFamily.Text = "Family (person, spouses and children)"
        Me.optFamily.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optDesSpouseParents
        '
        Me.optDesSpouseParents.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDesSpouseParents.Location = New System.Drawing.Point(8, 112)
        Me.optDesSpouseParents.Name = "optDesSpouseParents"
        Me.optDesSpouseParents.Size = New System.Drawing.Size(220, 24)
        Me.optDesSpouseParents.TabIndex = 4
        Me.optDesSpouseParents.Text = "Descendants and spouses parents"
        Me.optDesSpouseParents.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optDesSpouse
        '
        Me.optDesSpouse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDesSpouse.Location = New System.Drawing.Point(6, 88)
        Me.optDesSpouse.Name = "optDesSpouse"
        Me.optDesSpouse.Size = New System.Drawing.Size(220, 24)
        Me.optDesSpouse.TabIndex = 3
        Me.optDesSpouse.Text = "Descendants and spouse"
        Me.optDesSpouse.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optAncAndDes
        '
        Me.optAncAndDes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAncAndDes.Location = New System.Drawing.Point(6, 64)
        Me.optAncAndDes.Name = "optAncAndDes"
        Me.optAncAndDes.Size = New System.Drawing.Size(220, 24)
        Me.optAncAndDes.TabIndex = 2
        Me.optAncAndDes.Text = "Ancestor and descendant of person "
        Me.optAncAndDes.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optAncOfPerson
        '
        Me.optAncOfPerson.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAncOfPerson.Location = New System.Drawing.Point(6, 40)
        Me.optAncOfPerson.Name = "optAncOfPerson"
        Me.optAncOfPerson.Size = New System.Drawing.Size(220, 24)
        Me.optAncOfPerson.TabIndex = 1
        Me.optAncOfPerson.Text = "Ancestor of person"
        Me.optAncOfPerson.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optAllPerson
        '
        Me.optAllPerson.Checked = True
        Me.optAllPerson.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllPerson.Location = New System.Drawing.Point(6, 16)
        Me.optAllPerson.Name = "optAllPerson"
        Me.optAllPerson.Size = New System.Drawing.Size(220, 24)
        Me.optAllPerson.TabIndex = 0
        Me.optAllPerson.TabStop = True
        Me.optAllPerson.Text = "All Person"
        Me.optAllPerson.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'grpFilterDefinition
        '
        Me.grpFilterDefinition.Controls.Add(Me.cmbFilterOperation)
        Me.grpFilterDefinition.Controls.Add(Me.txtFilterField2)
        Me.grpFilterDefinition.Controls.Add(Me.cmbFilterOperator2)
        Me.grpFilterDefinition.Controls.Add(Me.cmbFilterField2)
        Me.grpFilterDefinition.Controls.Add(Me.txtFilterField1)
        Me.grpFilterDefinition.Controls.Add(Me.cmbFilterOperation1)
        Me.grpFilterDefinition.Controls.Add(Me.cmbFilterField1)
        Me.grpFilterDefinition.Enabled = False
        Me.grpFilterDefinition.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFilterDefinition.Location = New System.Drawing.Point(448, 168)
        Me.grpFilterDefinition.Name = "grpFilterDefinition"
        Me.grpFilterDefinition.Size = New System.Drawing.Size(232, 224)
        Me.grpFilterDefinition.TabIndex = 2
        Me.grpFilterDefinition.TabStop = False
        Me.grpFilterDefinition.Text = "Filter Definition"
        Me.grpFilterDefinition.Visible = False
        '
        'cmbFilterOperation
        '
        Me.cmbFilterOperation.Items.AddRange(New Object() {"And", "Or", "Only the top condition"})
        Me.cmbFilterOperation.Location = New System.Drawing.Point(48, 104)
        Me.cmbFilterOperation.Name = "cmbFilterOperation"
        Me.cmbFilterOperation.Size = New System.Drawing.Size(121, 21)
        Me.cmbFilterOperation.TabIndex = 3
        '
        'txtFilterField2
        '
        Me.txtFilterField2.Location = New System.Drawing.Point(112, 184)
        Me.txtFilterField2.Name = "txtFilterField2"
        Me.txtFilterField2.Size = New System.Drawing.Size(112, 20)
        Me.txtFilterField2.TabIndex = 6
        '
        'cmbFilterOperator2
        '
        Me.cmbFilterOperator2.Items.AddRange(New Object() {"is less than", "is higher than", "is equal to", "contains", "is blank", "is non-blank"})
        Me.cmbFilterOperator2.Location = New System.Drawing.Point(8, 184)
        Me.cmbFilterOperator2.Name = "cmbFilterOperator2"
        Me.cmbFilterOperator2.Size = New System.Drawing.Size(96, 21)
        Me.cmbFilterOperator2.TabIndex = 5
        '
        'cmbFilterField2
        '
        Me.cmbFilterField2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterField2.Location = New System.Drawing.Point(8, 152)
        Me.cmbFilterField2.Name = "cmbFilterField2"
        Me.cmbFilterField2.Size = New System.Drawing.Size(216, 21)
        Me.cmbFilterField2.TabIndex = 4
        '
        'txtFilterField1
        '
        Me.txtFilterField1.Location = New System.Drawing.Point(112, 56)
        Me.txtFilterField1.Name = "txtFilterField1"
        Me.txtFilterField1.Size = New System.Drawing.Size(112, 20)
        Me.txtFilterField1.TabIndex = 2
        '
        'cmbFilterOperation1
        '
        Me.cmbFilterOperation1.Items.AddRange(New Object() {"is less than", "is higher than", "is equal to", "contains", "is blank", "is non-blank"})
        Me.cmbFilterOperation1.Location = New System.Drawing.Point(8, 56)
        Me.cmbFilterOperation1.Name = "cmbFilterOperation1"
        Me.cmbFilterOperation1.Size = New System.Drawing.Size(96, 21)
        Me.cmbFilterOperation1.TabIndex = 1
        '
        'cmbFilterField1
        '
        Me.cmbFilterField1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterField1.Location = New System.Drawing.Point(8, 24)
        Me.cmbFilterField1.Name = "cmbFilterField1"
        Me.cmbFilterField1.Size = New System.Drawing.Size(216, 21)
        Me.cmbFilterField1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lstAttributes)
        Me.TabPage2.Controls.Add(Me.lstEvents)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(738, 398)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Data"
        Me.TabPage2.Visible = False
        '
        'lstAttributes
        '
        Me.lstAttributes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAttributes.BackColor = System.Drawing.SystemColors.Window
        GLColumn6.CheckBoxes = True
        GLColumn6.Name = "colID"
        GLColumn6.Text = ""
        GLColumn6.Width = 30
        GLColumn7.Name = "colAttributes"
        GLColumn7.Text = "Attributes"
        GLColumn7.Width = 150
        Me.lstAttributes.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn6, GLColumn7})
        Me.lstAttributes.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstAttributes.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstAttributes.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstAttributes.ImageList = Nothing
        Me.lstAttributes.ItemHeight = 17
        Me.lstAttributes.Location = New System.Drawing.Point(8, 216)
        Me.lstAttributes.Name = "lstAttributes"
        Me.lstAttributes.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstAttributes.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstAttributes.Size = New System.Drawing.Size(720, 176)
        Me.lstAttributes.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstAttributes.TabIndex = 211
        Me.lstAttributes.Text = "GlacialList2"
        Me.lstAttributes.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstEvents
        '
        Me.lstEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEvents.BackColor = System.Drawing.SystemColors.Window
        GLColumn8.CheckBoxes = True
        GLColumn8.Name = "colID"
        GLColumn8.Text = ""
        GLColumn8.Width = 30
        GLColumn10.Name = "colEvent"
        GLColumn10.Text = "Events"
        GLColumn10.Width = 150
        Me.lstEvents.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GLColumn8, GLColumn10})
        Me.lstEvents.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstEvents.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstEvents.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstEvents.ImageList = Nothing
        Me.lstEvents.ItemHeight = 17
        Me.lstEvents.Location = New System.Drawing.Point(8, 56)
        Me.lstEvents.Name = "lstEvents"
        Me.lstEvents.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstEvents.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstEvents.Size = New System.Drawing.Size(720, 152)
        Me.lstEvents.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstEvents.TabIndex = 210
        Me.lstEvents.Text = "GlacialList1"
        Me.lstEvents.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkNotesPrivate)
        Me.Panel1.Controls.Add(Me.chkSex)
        Me.Panel1.Controls.Add(Me.chkAge)
        Me.Panel1.Controls.Add(Me.chkLimitData)
        Me.Panel1.Controls.Add(Me.chkAlternateNames)
        Me.Panel1.Controls.Add(Me.chkNotes)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(720, 40)
        Me.Panel1.TabIndex = 209
        '
        'chkSex
        '
        Me.chkSex.Checked = True
        Me.chkSex.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSex.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSex.Location = New System.Drawing.Point(10, 8)
        Me.chkSex.Name = "chkSex"
        Me.chkSex.Size = New System.Drawing.Size(70, 24)
        Me.chkSex.TabIndex = 0
        Me.chkSex.Text = "Sex"
        '
        'chkAge
        '
        Me.chkAge.Checked = True
        Me.chkAge.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAge.Location = New System.Drawing.Point(80, 8)
        Me.chkAge.Name = "chkAge"
        Me.chkAge.Size = New System.Drawing.Size(72, 24)
        Me.chkAge.TabIndex = 1
        Me.chkAge.Text = "Age"
        '
        'chkLimitData
        '
        Me.chkLimitData.Checked = True
        Me.chkLimitData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLimitData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLimitData.Location = New System.Drawing.Point(482, 8)
        Me.chkLimitData.Name = "chkLimitData"
        Me.chkLimitData.Size = New System.Drawing.Size(224, 24)
        Me.chkLimitData.TabIndex = 5
        Me.chkLimitData.Text = "Limit data of living person"
        '
        'chkAlternateNames
        '
        Me.chkAlternateNames.Checked = True
        Me.chkAlternateNames.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAlternateNames.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAlternateNames.Location = New System.Drawing.Point(338, 8)
        Me.chkAlternateNames.Name = "chkAlternateNames"
        Me.chkAlternateNames.Size = New System.Drawing.Size(136, 24)
        Me.chkAlternateNames.TabIndex = 4
        Me.chkAlternateNames.Text = "Alternate Names"
        '
        'chkNotes
        '
        Me.chkNotes.Checked = True
        Me.chkNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNotes.Location = New System.Drawing.Point(152, 8)
        Me.chkNotes.Name = "chkNotes"
        Me.chkNotes.Size = New System.Drawing.Size(73, 24)
        Me.chkNotes.TabIndex = 2
        Me.chkNotes.Text = "Notes"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(738, 398)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Website Details"
        Me.TabPage3.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnFolder)
        Me.GroupBox6.Controls.Add(Me.txtFolderDestination)
        Me.GroupBox6.Controls.Add(Me.chkTableOfContents)
        Me.GroupBox6.Controls.Add(Me.chkOverwriteEverything)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(8, 280)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(424, 104)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Options"
        '
        'btnFolder
        '
        Me.btnFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFolder.Location = New System.Drawing.Point(328, 32)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(80, 23)
        Me.btnFolder.TabIndex = 2
        Me.btnFolder.Text = "Folder"
        '
        'txtFolderDestination
        '
        Me.txtFolderDestination.Location = New System.Drawing.Point(128, 32)
        Me.txtFolderDestination.Name = "txtFolderDestination"
        Me.txtFolderDestination.Size = New System.Drawing.Size(192, 20)
        Me.txtFolderDestination.TabIndex = 1
        Me.txtFolderDestination.Text = "c:\winfamily\web"
        '
        'chkTableOfContents
        '
        Me.chkTableOfContents.Checked = True
        Me.chkTableOfContents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTableOfContents.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTableOfContents.Location = New System.Drawing.Point(184, 64)
        Me.chkTableOfContents.Name = "chkTableOfContents"
        Me.chkTableOfContents.Size = New System.Drawing.Size(208, 23)
        Me.chkTableOfContents.TabIndex = 4
        Me.chkTableOfContents.Text = "Make Table of Contents"
        '
        'chkOverwriteEverything
        '
        Me.chkOverwriteEverything.Checked = True
        Me.chkOverwriteEverything.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOverwriteEverything.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOverwriteEverything.Location = New System.Drawing.Point(16, 64)
        Me.chkOverwriteEverything.Name = "chkOverwriteEverything"
        Me.chkOverwriteEverything.Size = New System.Drawing.Size(168, 23)
        Me.chkOverwriteEverything.TabIndex = 3
        Me.chkOverwriteEverything.Text = "Overwrite Everything"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Folder Destination"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtWebsiteName)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtWebmastersEmail)
        Me.GroupBox5.Controls.Add(Me.txtHomePageURL)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(272, 256)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Website Details"
        '
        'txtWebsiteName
        '
        Me.txtWebsiteName.Location = New System.Drawing.Point(16, 56)
        Me.txtWebsiteName.Name = "txtWebsiteName"
        Me.txtWebsiteName.Size = New System.Drawing.Size(224, 20)
        Me.txtWebsiteName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 0
        '
        'txtWebmastersEmail
        '
        Me.txtWebmastersEmail.Location = New System.Drawing.Point(16, 128)
        Me.txtWebmastersEmail.Name = "txtWebmastersEmail"
        Me.txtWebmastersEmail.Size = New System.Drawing.Size(224, 20)
        Me.txtWebmastersEmail.TabIndex = 3
        '
        'txtHomePageURL
        '
        Me.txtHomePageURL.Location = New System.Drawing.Point(16, 200)
        Me.txtHomePageURL.Name = "txtHomePageURL"
        Me.txtHomePageURL.Size = New System.Drawing.Size(224, 20)
        Me.txtHomePageURL.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPictureWidth)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.chkIncludePictures)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(288, 128)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(144, 152)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Pictures"
        '
        'txtPictureWidth
        '
        Me.txtPictureWidth.Location = New System.Drawing.Point(16, 96)
        Me.txtPictureWidth.Name = "txtPictureWidth"
        Me.txtPictureWidth.Size = New System.Drawing.Size(100, 20)
        Me.txtPictureWidth.TabIndex = 0
        Me.txtPictureWidth.Text = "300"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Picture width (pixels)"
        '
        'chkIncludePictures
        '
        Me.chkIncludePictures.Checked = True
        Me.chkIncludePictures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludePictures.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludePictures.Location = New System.Drawing.Point(16, 32)
        Me.chkIncludePictures.Name = "chkIncludePictures"
        Me.chkIncludePictures.Size = New System.Drawing.Size(104, 24)
        Me.chkIncludePictures.TabIndex = 1
        Me.chkIncludePictures.Text = "Include Pictures"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSortByFirstName)
        Me.GroupBox3.Controls.Add(Me.optSortByLastName)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(288, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(144, 100)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sorting"
        '
        'optSortByFirstName
        '
        Me.optSortByFirstName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSortByFirstName.Location = New System.Drawing.Point(12, 54)
        Me.optSortByFirstName.Name = "optSortByFirstName"
        Me.optSortByFirstName.Size = New System.Drawing.Size(120, 34)
        Me.optSortByFirstName.TabIndex = 3
        Me.optSortByFirstName.Text = "Sort By First Name"
        Me.optSortByFirstName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optSortByLastName
        '
        Me.optSortByLastName.Checked = True
        Me.optSortByLastName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSortByLastName.Location = New System.Drawing.Point(12, 22)
        Me.optSortByLastName.Name = "optSortByLastName"
        Me.optSortByLastName.Size = New System.Drawing.Size(120, 26)
        Me.optSortByLastName.TabIndex = 2
        Me.optSortByLastName.TabStop = True
        Me.optSortByLastName.Text = "Sort By Last Name"
        Me.optSortByLastName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.btnBuildCSS)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.wsNotes)
        Me.TabPage4.Controls.Add(Me.wsMen)
        Me.TabPage4.Controls.Add(Me.wsAttributesBody)
        Me.TabPage4.Controls.Add(Me.wsAttributesHeader)
        Me.TabPage4.Controls.Add(Me.wsEventsBody)
        Me.TabPage4.Controls.Add(Me.wsEventHeader)
        Me.TabPage4.Controls.Add(Me.wsFamily)
        Me.TabPage4.Controls.Add(Me.wsWomen)
        Me.TabPage4.Controls.Add(Me.wsMen2)
        Me.TabPage4.Controls.Add(Me.wsMen6)
        Me.TabPage4.Controls.Add(Me.wsMen3)
        Me.TabPage4.Controls.Add(Me.wsMen1)
        Me.TabPage4.Controls.Add(Me.wsWomen1)
        Me.TabPage4.Controls.Add(Me.wsWomen4)
        Me.TabPage4.Controls.Add(Me.wsWomen2)
        Me.TabPage4.Controls.Add(Me.wsMen4)
        Me.TabPage4.Controls.Add(Me.wsWomen3)
        Me.TabPage4.Controls.Add(Me.wsMen5)
        Me.TabPage4.Controls.Add(Me.wsMen7)
        Me.TabPage4.Controls.Add(Me.wsWomen7)
        Me.TabPage4.Controls.Add(Me.wsWomen5)
        Me.TabPage4.Controls.Add(Me.wsPersonalHeader)
        Me.TabPage4.Controls.Add(Me.wsPersonalBody)
        Me.TabPage4.Controls.Add(Me.wsFooter)
        Me.TabPage4.Controls.Add(Me.TabControl2)
        Me.TabPage4.Controls.Add(Me.wsHeader)
        Me.TabPage4.Controls.Add(Me.wsTreeHeader)
        Me.TabPage4.Controls.Add(Me.wsTreeBody)
        Me.TabPage4.Controls.Add(Me.wsBackground)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(738, 398)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Page Options (CSS)"
        Me.TabPage4.Visible = False
        '
        'btnBuildCSS
        '
        Me.btnBuildCSS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBuildCSS.Location = New System.Drawing.Point(328, 360)
        Me.btnBuildCSS.Name = "btnBuildCSS"
        Me.btnBuildCSS.Size = New System.Drawing.Size(400, 24)
        Me.btnBuildCSS.TabIndex = 103
        Me.btnBuildCSS.Text = "Build CSS"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.PictureBox1.Location = New System.Drawing.Point(8, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(308, 16)
        Me.PictureBox1.TabIndex = 100
        Me.PictureBox1.TabStop = False
        '
        'wsNotes
        '
        Me.wsNotes.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.wsNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsNotes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsNotes.Location = New System.Drawing.Point(16, 166)
        Me.wsNotes.Name = "wsNotes"
        Me.wsNotes.Size = New System.Drawing.Size(290, 16)
        Me.wsNotes.TabIndex = 82
        Me.wsNotes.TabStop = False
        '
        'wsMen
        '
        Me.wsMen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen.Location = New System.Drawing.Point(32, 298)
        Me.wsMen.Name = "wsMen"
        Me.wsMen.Size = New System.Drawing.Size(56, 16)
        Me.wsMen.TabIndex = 99
        Me.wsMen.TabStop = False
        '
        'wsAttributesBody
        '
        Me.wsAttributesBody.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.wsAttributesBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsAttributesBody.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsAttributesBody.Location = New System.Drawing.Point(16, 136)
        Me.wsAttributesBody.Name = "wsAttributesBody"
        Me.wsAttributesBody.Size = New System.Drawing.Size(290, 24)
        Me.wsAttributesBody.TabIndex = 79
        Me.wsAttributesBody.TabStop = False
        '
        'wsAttributesHeader
        '
        Me.wsAttributesHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.wsAttributesHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsAttributesHeader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsAttributesHeader.Location = New System.Drawing.Point(16, 122)
        Me.wsAttributesHeader.Name = "wsAttributesHeader"
        Me.wsAttributesHeader.Size = New System.Drawing.Size(290, 14)
        Me.wsAttributesHeader.TabIndex = 78
        Me.wsAttributesHeader.TabStop = False
        '
        'wsEventsBody
        '
        Me.wsEventsBody.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.wsEventsBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsEventsBody.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsEventsBody.Location = New System.Drawing.Point(16, 90)
        Me.wsEventsBody.Name = "wsEventsBody"
        Me.wsEventsBody.Size = New System.Drawing.Size(290, 26)
        Me.wsEventsBody.TabIndex = 77
        Me.wsEventsBody.TabStop = False
        '
        'wsEventHeader
        '
        Me.wsEventHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.wsEventHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsEventHeader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsEventHeader.Location = New System.Drawing.Point(16, 74)
        Me.wsEventHeader.Name = "wsEventHeader"
        Me.wsEventHeader.Size = New System.Drawing.Size(290, 16)
        Me.wsEventHeader.TabIndex = 74
        Me.wsEventHeader.TabStop = False
        '
        'wsFamily
        '
        Me.wsFamily.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.wsFamily.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsFamily.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsFamily.Location = New System.Drawing.Point(16, 190)
        Me.wsFamily.Name = "wsFamily"
        Me.wsFamily.Size = New System.Drawing.Size(290, 26)
        Me.wsFamily.TabIndex = 81
        Me.wsFamily.TabStop = False
        '
        'wsWomen
        '
        Me.wsWomen.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsWomen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsWomen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsWomen.Location = New System.Drawing.Point(96, 332)
        Me.wsWomen.Name = "wsWomen"
        Me.wsWomen.Size = New System.Drawing.Size(56, 16)
        Me.wsWomen.TabIndex = 90
        Me.wsWomen.TabStop = False
        '
        'wsMen2
        '
        Me.wsMen2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen2.Location = New System.Drawing.Point(168, 250)
        Me.wsMen2.Name = "wsMen2"
        Me.wsMen2.Size = New System.Drawing.Size(56, 16)
        Me.wsMen2.TabIndex = 91
        Me.wsMen2.TabStop = False
        '
        'wsMen6
        '
        Me.wsMen6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen6.Location = New System.Drawing.Point(168, 314)
        Me.wsMen6.Name = "wsMen6"
        Me.wsMen6.Size = New System.Drawing.Size(56, 16)
        Me.wsMen6.TabIndex = 92
        Me.wsMen6.TabStop = False
        '
        'wsMen3
        '
        Me.wsMen3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen3.Location = New System.Drawing.Point(240, 242)
        Me.wsMen3.Name = "wsMen3"
        Me.wsMen3.Size = New System.Drawing.Size(56, 16)
        Me.wsMen3.TabIndex = 95
        Me.wsMen3.TabStop = False
        '
        'wsMen1
        '
        Me.wsMen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen1.Location = New System.Drawing.Point(96, 266)
        Me.wsMen1.Name = "wsMen1"
        Me.wsMen1.Size = New System.Drawing.Size(56, 16)
        Me.wsMen1.TabIndex = 96
        Me.wsMen1.TabStop = False
        '
        'wsWomen1
        '
        Me.wsWomen1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsWomen1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsWomen1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsWomen1.Location = New System.Drawing.Point(168, 282)
        Me.wsWomen1.Name = "wsWomen1"
        Me.wsWomen1.Size = New System.Drawing.Size(56, 16)
        Me.wsWomen1.TabIndex = 93
        Me.wsWomen1.TabStop = False
        '
        'wsWomen4
        '
        Me.wsWomen4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsWomen4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsWomen4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsWomen4.Location = New System.Drawing.Point(168, 346)
        Me.wsWomen4.Name = "wsWomen4"
        Me.wsWomen4.Size = New System.Drawing.Size(56, 16)
        Me.wsWomen4.TabIndex = 94
        Me.wsWomen4.TabStop = False
        '
        'wsWomen2
        '
        Me.wsWomen2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsWomen2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsWomen2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsWomen2.Location = New System.Drawing.Point(240, 258)
        Me.wsWomen2.Name = "wsWomen2"
        Me.wsWomen2.Size = New System.Drawing.Size(56, 16)
        Me.wsWomen2.TabIndex = 85
        Me.wsWomen2.TabStop = False
        '
        'wsMen4
        '
        Me.wsMen4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen4.Location = New System.Drawing.Point(240, 274)
        Me.wsMen4.Name = "wsMen4"
        Me.wsMen4.Size = New System.Drawing.Size(56, 16)
        Me.wsMen4.TabIndex = 84
        Me.wsMen4.TabStop = False
        '
        'wsWomen3
        '
        Me.wsWomen3.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsWomen3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsWomen3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsWomen3.Location = New System.Drawing.Point(240, 290)
        Me.wsWomen3.Name = "wsWomen3"
        Me.wsWomen3.Size = New System.Drawing.Size(56, 16)
        Me.wsWomen3.TabIndex = 83
        Me.wsWomen3.TabStop = False
        '
        'wsMen5
        '
        Me.wsMen5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen5.Location = New System.Drawing.Point(240, 306)
        Me.wsMen5.Name = "wsMen5"
        Me.wsMen5.Size = New System.Drawing.Size(56, 16)
        Me.wsMen5.TabIndex = 86
        Me.wsMen5.TabStop = False
        '
        'wsMen7
        '
        Me.wsMen7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.wsMen7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsMen7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsMen7.Location = New System.Drawing.Point(240, 338)
        Me.wsMen7.Name = "wsMen7"
        Me.wsMen7.Size = New System.Drawing.Size(56, 16)
        Me.wsMen7.TabIndex = 89
        Me.wsMen7.TabStop = False
        '
        'wsWomen7
        '
        Me.wsWomen7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsWomen7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsWomen7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsWomen7.Location = New System.Drawing.Point(240, 354)
        Me.wsWomen7.Name = "wsWomen7"
        Me.wsWomen7.Size = New System.Drawing.Size(56, 16)
        Me.wsWomen7.TabIndex = 88
        Me.wsWomen7.TabStop = False
        '
        'wsWomen5
        '
        Me.wsWomen5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsWomen5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsWomen5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsWomen5.Location = New System.Drawing.Point(240, 322)
        Me.wsWomen5.Name = "wsWomen5"
        Me.wsWomen5.Size = New System.Drawing.Size(56, 16)
        Me.wsWomen5.TabIndex = 87
        Me.wsWomen5.TabStop = False
        '
        'wsPersonalHeader
        '
        Me.wsPersonalHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsPersonalHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsPersonalHeader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsPersonalHeader.Location = New System.Drawing.Point(16, 34)
        Me.wsPersonalHeader.Name = "wsPersonalHeader"
        Me.wsPersonalHeader.Size = New System.Drawing.Size(290, 16)
        Me.wsPersonalHeader.TabIndex = 76
        Me.wsPersonalHeader.TabStop = False
        '
        'wsPersonalBody
        '
        Me.wsPersonalBody.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.wsPersonalBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsPersonalBody.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsPersonalBody.Location = New System.Drawing.Point(16, 50)
        Me.wsPersonalBody.Name = "wsPersonalBody"
        Me.wsPersonalBody.Size = New System.Drawing.Size(290, 18)
        Me.wsPersonalBody.TabIndex = 80
        Me.wsPersonalBody.TabStop = False
        '
        'wsFooter
        '
        Me.wsFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.wsFooter.Location = New System.Drawing.Point(8, 380)
        Me.wsFooter.Name = "wsFooter"
        Me.wsFooter.Size = New System.Drawing.Size(308, 8)
        Me.wsFooter.TabIndex = 97
        Me.wsFooter.TabStop = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.Texts)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Location = New System.Drawing.Point(328, 8)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(400, 344)
        Me.TabControl2.TabIndex = 0
        '
        'Texts
        '
        Me.Texts.Controls.Add(Me.GroupBox7)
        Me.Texts.Controls.Add(Me.GroupBox8)
        Me.Texts.Location = New System.Drawing.Point(4, 22)
        Me.Texts.Name = "Texts"
        Me.Texts.Size = New System.Drawing.Size(392, 318)
        Me.Texts.TabIndex = 0
        Me.Texts.Text = "Page"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.pbPageLink)
        Me.GroupBox7.Controls.Add(Me.btnChangeOverallText)
        Me.GroupBox7.Controls.Add(Me.lblOverallText)
        Me.GroupBox7.Controls.Add(Me.pbPageLinkHover)
        Me.GroupBox7.Controls.Add(Me.pbPageLinkVisited)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(376, 192)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Overall Text"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(48, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Link Color"
        '
        'pbPageLink
        '
        Me.pbPageLink.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.pbPageLink.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPageLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPageLink.Location = New System.Drawing.Point(24, 144)
        Me.pbPageLink.Name = "pbPageLink"
        Me.pbPageLink.Size = New System.Drawing.Size(16, 16)
        Me.pbPageLink.TabIndex = 8
        Me.pbPageLink.TabStop = False
        '
        'btnChangeOverallText
        '
        Me.btnChangeOverallText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChangeOverallText.Location = New System.Drawing.Point(8, 104)
        Me.btnChangeOverallText.Name = "btnChangeOverallText"
        Me.btnChangeOverallText.Size = New System.Drawing.Size(320, 24)
        Me.btnChangeOverallText.TabIndex = 1
        Me.btnChangeOverallText.Text = "Change overall text"
        '
        'lblOverallText
        '
        Me.lblOverallText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOverallText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOverallText.Location = New System.Drawing.Point(8, 24)
        Me.lblOverallText.Name = "lblOverallText"
        Me.lblOverallText.Size = New System.Drawing.Size(320, 72)
        Me.lblOverallText.TabIndex = 0
        Me.lblOverallText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPageLinkHover
        '
        Me.pbPageLinkHover.BackColor = System.Drawing.Color.Crimson
        Me.pbPageLinkHover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPageLinkHover.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPageLinkHover.Location = New System.Drawing.Point(152, 144)
        Me.pbPageLinkHover.Name = "pbPageLinkHover"
        Me.pbPageLinkHover.Size = New System.Drawing.Size(16, 16)
        Me.pbPageLinkHover.TabIndex = 8
        Me.pbPageLinkHover.TabStop = False
        '
        'pbPageLinkVisited
        '
        Me.pbPageLinkVisited.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.pbPageLinkVisited.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPageLinkVisited.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPageLinkVisited.Location = New System.Drawing.Point(24, 168)
        Me.pbPageLinkVisited.Name = "pbPageLinkVisited"
        Me.pbPageLinkVisited.Size = New System.Drawing.Size(16, 16)
        Me.pbPageLinkVisited.TabIndex = 8
        Me.pbPageLinkVisited.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(176, 144)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Link Hover Color"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(48, 168)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Link Visited Color"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.btnPageBackground)
        Me.GroupBox8.Controls.Add(Me.txtPageBackground)
        Me.GroupBox8.Controls.Add(Me.pbPageBackgroundColor)
        Me.GroupBox8.Controls.Add(Me.rbPageBackgroundColor)
        Me.GroupBox8.Controls.Add(Me.pbPageBackground)
        Me.GroupBox8.Controls.Add(Me.rbPageBackgroundImage)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(376, 80)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Background"
        '
        'btnPageBackground
        '
        Me.btnPageBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPageBackground.Enabled = False
        Me.btnPageBackground.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPageBackground.Location = New System.Drawing.Point(272, 48)
        Me.btnPageBackground.Name = "btnPageBackground"
        Me.btnPageBackground.Size = New System.Drawing.Size(90, 24)
        Me.btnPageBackground.TabIndex = 3
        Me.btnPageBackground.Text = "Browse"
        '
        'txtPageBackground
        '
        Me.txtPageBackground.Enabled = False
        Me.txtPageBackground.Location = New System.Drawing.Point(136, 48)
        Me.txtPageBackground.Name = "txtPageBackground"
        Me.txtPageBackground.ReadOnly = True
        Me.txtPageBackground.Size = New System.Drawing.Size(128, 20)
        Me.txtPageBackground.TabIndex = 2
        '
        'pbPageBackgroundColor
        '
        Me.pbPageBackgroundColor.BackColor = System.Drawing.Color.White
        Me.pbPageBackgroundColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPageBackgroundColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPageBackgroundColor.Location = New System.Drawing.Point(136, 24)
        Me.pbPageBackgroundColor.Name = "pbPageBackgroundColor"
        Me.pbPageBackgroundColor.Size = New System.Drawing.Size(16, 16)
        Me.pbPageBackgroundColor.TabIndex = 2
        Me.pbPageBackgroundColor.TabStop = False
        '
        'rbPageBackgroundColor
        '
        Me.rbPageBackgroundColor.Checked = True
        Me.rbPageBackgroundColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbPageBackgroundColor.Location = New System.Drawing.Point(72, 24)
        Me.rbPageBackgroundColor.Name = "rbPageBackgroundColor"
        Me.rbPageBackgroundColor.Size = New System.Drawing.Size(64, 24)
        Me.rbPageBackgroundColor.TabIndex = 0
        Me.rbPageBackgroundColor.TabStop = True
        Me.rbPageBackgroundColor.Text = "Color"
        '
        'pbPageBackground
        '
        Me.pbPageBackground.BackColor = System.Drawing.Color.White
        Me.pbPageBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPageBackground.Location = New System.Drawing.Point(8, 24)
        Me.pbPageBackground.Name = "pbPageBackground"
        Me.pbPageBackground.Size = New System.Drawing.Size(48, 48)
        Me.pbPageBackground.TabIndex = 0
        Me.pbPageBackground.TabStop = False
        '
        'rbPageBackgroundImage
        '
        Me.rbPageBackgroundImage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbPageBackgroundImage.Location = New System.Drawing.Point(72, 48)
        Me.rbPageBackgroundImage.Name = "rbPageBackgroundImage"
        Me.rbPageBackgroundImage.Size = New System.Drawing.Size(64, 24)
        Me.rbPageBackgroundImage.TabIndex = 1
        Me.rbPageBackgroundImage.Text = "Image"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox13)
        Me.TabPage7.Controls.Add(Me.GroupBox14)
        Me.TabPage7.Controls.Add(Me.GroupBox15)
        Me.TabPage7.Controls.Add(Me.GroupBox16)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(392, 318)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Info & Events"
        Me.TabPage7.Visible = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label10)
        Me.GroupBox13.Controls.Add(Me.pbEventsHeaderBG)
        Me.GroupBox13.Controls.Add(Me.pbEventsHeaderText)
        Me.GroupBox13.Controls.Add(Me.Label11)
        Me.GroupBox13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox13.Location = New System.Drawing.Point(16, 168)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox13.TabIndex = 5
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Event's Header"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(56, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Background Color"
        '
        'pbEventsHeaderBG
        '
        Me.pbEventsHeaderBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.pbEventsHeaderBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbEventsHeaderBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbEventsHeaderBG.Location = New System.Drawing.Point(32, 24)
        Me.pbEventsHeaderBG.Name = "pbEventsHeaderBG"
        Me.pbEventsHeaderBG.Size = New System.Drawing.Size(16, 16)
        Me.pbEventsHeaderBG.TabIndex = 0
        Me.pbEventsHeaderBG.TabStop = False
        '
        'pbEventsHeaderText
        '
        Me.pbEventsHeaderText.BackColor = System.Drawing.Color.White
        Me.pbEventsHeaderText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbEventsHeaderText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbEventsHeaderText.Location = New System.Drawing.Point(176, 24)
        Me.pbEventsHeaderText.Name = "pbEventsHeaderText"
        Me.pbEventsHeaderText.Size = New System.Drawing.Size(16, 16)
        Me.pbEventsHeaderText.TabIndex = 0
        Me.pbEventsHeaderText.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(200, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Text Color"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label18)
        Me.GroupBox14.Controls.Add(Me.pbEventsBodyBG)
        Me.GroupBox14.Controls.Add(Me.pbEventsBodyText)
        Me.GroupBox14.Controls.Add(Me.Label19)
        Me.GroupBox14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox14.Location = New System.Drawing.Point(16, 240)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox14.TabIndex = 4
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Event's Body"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(56, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(92, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Background Color"
        '
        'pbEventsBodyBG
        '
        Me.pbEventsBodyBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.pbEventsBodyBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbEventsBodyBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbEventsBodyBG.Location = New System.Drawing.Point(32, 24)
        Me.pbEventsBodyBG.Name = "pbEventsBodyBG"
        Me.pbEventsBodyBG.Size = New System.Drawing.Size(16, 16)
        Me.pbEventsBodyBG.TabIndex = 0
        Me.pbEventsBodyBG.TabStop = False
        '
        'pbEventsBodyText
        '
        Me.pbEventsBodyText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbEventsBodyText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbEventsBodyText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbEventsBodyText.Location = New System.Drawing.Point(176, 24)
        Me.pbEventsBodyText.Name = "pbEventsBodyText"
        Me.pbEventsBodyText.Size = New System.Drawing.Size(16, 16)
        Me.pbEventsBodyText.TabIndex = 0
        Me.pbEventsBodyText.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(200, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Text Color"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label22)
        Me.GroupBox15.Controls.Add(Me.pbPersonalHeaderBG)
        Me.GroupBox15.Controls.Add(Me.pbPersonalHeaderText)
        Me.GroupBox15.Controls.Add(Me.Label23)
        Me.GroupBox15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox15.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox15.TabIndex = 3
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Personal Info's Header"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(56, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(92, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Background Color"
        '
        'pbPersonalHeaderBG
        '
        Me.pbPersonalHeaderBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbPersonalHeaderBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPersonalHeaderBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPersonalHeaderBG.Location = New System.Drawing.Point(32, 24)
        Me.pbPersonalHeaderBG.Name = "pbPersonalHeaderBG"
        Me.pbPersonalHeaderBG.Size = New System.Drawing.Size(16, 16)
        Me.pbPersonalHeaderBG.TabIndex = 0
        Me.pbPersonalHeaderBG.TabStop = False
        '
        'pbPersonalHeaderText
        '
        Me.pbPersonalHeaderText.BackColor = System.Drawing.Color.White
        Me.pbPersonalHeaderText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPersonalHeaderText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPersonalHeaderText.Location = New System.Drawing.Point(176, 24)
        Me.pbPersonalHeaderText.Name = "pbPersonalHeaderText"
        Me.pbPersonalHeaderText.Size = New System.Drawing.Size(16, 16)
        Me.pbPersonalHeaderText.TabIndex = 0
        Me.pbPersonalHeaderText.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(200, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 13)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Text Color"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label24)
        Me.GroupBox16.Controls.Add(Me.pbPersonalBodyBG)
        Me.GroupBox16.Controls.Add(Me.pbPersonalBodyText)
        Me.GroupBox16.Controls.Add(Me.Label25)
        Me.GroupBox16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox16.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(344, 57)
        Me.GroupBox16.TabIndex = 2
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Personal Info's Body"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(56, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(92, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Background Color"
        '
        'pbPersonalBodyBG
        '
        Me.pbPersonalBodyBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pbPersonalBodyBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPersonalBodyBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPersonalBodyBG.Location = New System.Drawing.Point(32, 24)
        Me.pbPersonalBodyBG.Name = "pbPersonalBodyBG"
        Me.pbPersonalBodyBG.Size = New System.Drawing.Size(16, 16)
        Me.pbPersonalBodyBG.TabIndex = 0
        Me.pbPersonalBodyBG.TabStop = False
        '
        'pbPersonalBodyText
        '
        Me.pbPersonalBodyText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbPersonalBodyText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbPersonalBodyText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbPersonalBodyText.Location = New System.Drawing.Point(176, 24)
        Me.pbPersonalBodyText.Name = "pbPersonalBodyText"
        Me.pbPersonalBodyText.Size = New System.Drawing.Size(16, 16)
        Me.pbPersonalBodyText.TabIndex = 0
        Me.pbPersonalBodyText.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(200, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(55, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Text Color"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox11)
        Me.TabPage6.Controls.Add(Me.GroupBox9)
        Me.TabPage6.Controls.Add(Me.GroupBox10)
        Me.TabPage6.Controls.Add(Me.GroupBox12)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(392, 318)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Attributes, Notes & Family"
        Me.TabPage6.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label20)
        Me.GroupBox11.Controls.Add(Me.pbFamilyBG)
        Me.GroupBox11.Controls.Add(Me.pbFamilyText)
        Me.GroupBox11.Controls.Add(Me.Label21)
        Me.GroupBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox11.Location = New System.Drawing.Point(16, 240)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox11.TabIndex = 7
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Family's"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(56, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(92, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Background Color"
        '
        'pbFamilyBG
        '
        Me.pbFamilyBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pbFamilyBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbFamilyBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbFamilyBG.Location = New System.Drawing.Point(32, 24)
        Me.pbFamilyBG.Name = "pbFamilyBG"
        Me.pbFamilyBG.Size = New System.Drawing.Size(16, 16)
        Me.pbFamilyBG.TabIndex = 0
        Me.pbFamilyBG.TabStop = False
        '
        'pbFamilyText
        '
        Me.pbFamilyText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbFamilyText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbFamilyText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbFamilyText.Location = New System.Drawing.Point(176, 24)
        Me.pbFamilyText.Name = "pbFamilyText"
        Me.pbFamilyText.Size = New System.Drawing.Size(16, 16)
        Me.pbFamilyText.TabIndex = 0
        Me.pbFamilyText.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(200, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 13)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Text Color"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label16)
        Me.GroupBox9.Controls.Add(Me.pbNotesBG)
        Me.GroupBox9.Controls.Add(Me.pbNotesText)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox9.Location = New System.Drawing.Point(16, 168)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Note's "
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(56, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(92, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Background Color"
        '
        'pbNotesBG
        '
        Me.pbNotesBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.pbNotesBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbNotesBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbNotesBG.Location = New System.Drawing.Point(32, 24)
        Me.pbNotesBG.Name = "pbNotesBG"
        Me.pbNotesBG.Size = New System.Drawing.Size(16, 16)
        Me.pbNotesBG.TabIndex = 0
        Me.pbNotesBG.TabStop = False
        '
        'pbNotesText
        '
        Me.pbNotesText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbNotesText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbNotesText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbNotesText.Location = New System.Drawing.Point(176, 24)
        Me.pbNotesText.Name = "pbNotesText"
        Me.pbNotesText.Size = New System.Drawing.Size(16, 16)
        Me.pbNotesText.TabIndex = 0
        Me.pbNotesText.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(200, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Text Color"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label12)
        Me.GroupBox10.Controls.Add(Me.pbAttributesHeaderBG)
        Me.GroupBox10.Controls.Add(Me.pbAttributesHeaderText)
        Me.GroupBox10.Controls.Add(Me.Label13)
        Me.GroupBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox10.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox10.TabIndex = 5
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Attribute's Header"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(56, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Background Color"
        '
        'pbAttributesHeaderBG
        '
        Me.pbAttributesHeaderBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.pbAttributesHeaderBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAttributesHeaderBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAttributesHeaderBG.Location = New System.Drawing.Point(32, 24)
        Me.pbAttributesHeaderBG.Name = "pbAttributesHeaderBG"
        Me.pbAttributesHeaderBG.Size = New System.Drawing.Size(16, 16)
        Me.pbAttributesHeaderBG.TabIndex = 0
        Me.pbAttributesHeaderBG.TabStop = False
        '
        'pbAttributesHeaderText
        '
        Me.pbAttributesHeaderText.BackColor = System.Drawing.Color.White
        Me.pbAttributesHeaderText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAttributesHeaderText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAttributesHeaderText.Location = New System.Drawing.Point(176, 24)
        Me.pbAttributesHeaderText.Name = "pbAttributesHeaderText"
        Me.pbAttributesHeaderText.Size = New System.Drawing.Size(16, 16)
        Me.pbAttributesHeaderText.TabIndex = 0
        Me.pbAttributesHeaderText.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(200, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Text Color"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label14)
        Me.GroupBox12.Controls.Add(Me.pbAttributesBodyBG)
        Me.GroupBox12.Controls.Add(Me.pbAttributesBodyText)
        Me.GroupBox12.Controls.Add(Me.Label15)
        Me.GroupBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox12.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox12.TabIndex = 4
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Attribute's Body"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(56, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Background Color"
        '
        'pbAttributesBodyBG
        '
        Me.pbAttributesBodyBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.pbAttributesBodyBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAttributesBodyBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAttributesBodyBG.Location = New System.Drawing.Point(32, 24)
        Me.pbAttributesBodyBG.Name = "pbAttributesBodyBG"
        Me.pbAttributesBodyBG.Size = New System.Drawing.Size(16, 16)
        Me.pbAttributesBodyBG.TabIndex = 0
        Me.pbAttributesBodyBG.TabStop = False
        '
        'pbAttributesBodyText
        '
        Me.pbAttributesBodyText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbAttributesBodyText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAttributesBodyText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAttributesBodyText.Location = New System.Drawing.Point(176, 24)
        Me.pbAttributesBodyText.Name = "pbAttributesBodyText"
        Me.pbAttributesBodyText.Size = New System.Drawing.Size(16, 16)
        Me.pbAttributesBodyText.TabIndex = 0
        Me.pbAttributesBodyText.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(200, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Text Color"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GroupBox17)
        Me.TabPage8.Controls.Add(Me.GroupBox18)
        Me.TabPage8.Controls.Add(Me.GroupBox19)
        Me.TabPage8.Controls.Add(Me.GroupBox20)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(392, 318)
        Me.TabPage8.TabIndex = 6
        Me.TabPage8.Text = "Tree"
        Me.TabPage8.Visible = False
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label26)
        Me.GroupBox17.Controls.Add(Me.pbWomenBG)
        Me.GroupBox17.Controls.Add(Me.pbWomenText)
        Me.GroupBox17.Controls.Add(Me.Label27)
        Me.GroupBox17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox17.Location = New System.Drawing.Point(16, 240)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox17.TabIndex = 11
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Women"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(56, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(92, 13)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "Background Color"
        '
        'pbWomenBG
        '
        Me.pbWomenBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbWomenBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbWomenBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbWomenBG.Location = New System.Drawing.Point(32, 24)
        Me.pbWomenBG.Name = "pbWomenBG"
        Me.pbWomenBG.Size = New System.Drawing.Size(16, 16)
        Me.pbWomenBG.TabIndex = 0
        Me.pbWomenBG.TabStop = False
        '
        'pbWomenText
        '
        Me.pbWomenText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbWomenText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbWomenText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbWomenText.Location = New System.Drawing.Point(176, 24)
        Me.pbWomenText.Name = "pbWomenText"
        Me.pbWomenText.Size = New System.Drawing.Size(16, 16)
        Me.pbWomenText.TabIndex = 0
        Me.pbWomenText.TabStop = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(200, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(55, 13)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Text Color"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label28)
        Me.GroupBox18.Controls.Add(Me.pbMenBG)
        Me.GroupBox18.Controls.Add(Me.pbMenText)
        Me.GroupBox18.Controls.Add(Me.Label29)
        Me.GroupBox18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox18.Location = New System.Drawing.Point(16, 168)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox18.TabIndex = 10
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Men"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(56, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(92, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Background Color"
        '
        'pbMenBG
        '
        Me.pbMenBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pbMenBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbMenBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbMenBG.Location = New System.Drawing.Point(32, 24)
        Me.pbMenBG.Name = "pbMenBG"
        Me.pbMenBG.Size = New System.Drawing.Size(16, 16)
        Me.pbMenBG.TabIndex = 0
        Me.pbMenBG.TabStop = False
        '
        'pbMenText
        '
        Me.pbMenText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbMenText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbMenText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbMenText.Location = New System.Drawing.Point(176, 24)
        Me.pbMenText.Name = "pbMenText"
        Me.pbMenText.Size = New System.Drawing.Size(16, 16)
        Me.pbMenText.TabIndex = 0
        Me.pbMenText.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(200, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Text Color"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label30)
        Me.GroupBox19.Controls.Add(Me.pbTreeHeaderBG)
        Me.GroupBox19.Controls.Add(Me.pbTreeHeaderText)
        Me.GroupBox19.Controls.Add(Me.Label31)
        Me.GroupBox19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox19.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox19.TabIndex = 9
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Tree Header"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(56, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(92, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Background Color"
        '
        'pbTreeHeaderBG
        '
        Me.pbTreeHeaderBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbTreeHeaderBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbTreeHeaderBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbTreeHeaderBG.Location = New System.Drawing.Point(32, 24)
        Me.pbTreeHeaderBG.Name = "pbTreeHeaderBG"
        Me.pbTreeHeaderBG.Size = New System.Drawing.Size(16, 16)
        Me.pbTreeHeaderBG.TabIndex = 0
        Me.pbTreeHeaderBG.TabStop = False
        '
        'pbTreeHeaderText
        '
        Me.pbTreeHeaderText.BackColor = System.Drawing.Color.White
        Me.pbTreeHeaderText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbTreeHeaderText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbTreeHeaderText.Location = New System.Drawing.Point(176, 24)
        Me.pbTreeHeaderText.Name = "pbTreeHeaderText"
        Me.pbTreeHeaderText.Size = New System.Drawing.Size(16, 16)
        Me.pbTreeHeaderText.TabIndex = 0
        Me.pbTreeHeaderText.TabStop = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(200, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 13)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Text Color"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label32)
        Me.GroupBox20.Controls.Add(Me.pbTreeBodyBG)
        Me.GroupBox20.Controls.Add(Me.pbTreeBodyText)
        Me.GroupBox20.Controls.Add(Me.Label33)
        Me.GroupBox20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox20.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(344, 58)
        Me.GroupBox20.TabIndex = 8
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Tree Body"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(56, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(92, 13)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "Background Color"
        '
        'pbTreeBodyBG
        '
        Me.pbTreeBodyBG.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.pbTreeBodyBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbTreeBodyBG.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbTreeBodyBG.Location = New System.Drawing.Point(32, 24)
        Me.pbTreeBodyBG.Name = "pbTreeBodyBG"
        Me.pbTreeBodyBG.Size = New System.Drawing.Size(16, 16)
        Me.pbTreeBodyBG.TabIndex = 0
        Me.pbTreeBodyBG.TabStop = False
        '
        'pbTreeBodyText
        '
        Me.pbTreeBodyText.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.pbTreeBodyText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbTreeBodyText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbTreeBodyText.Location = New System.Drawing.Point(176, 24)
        Me.pbTreeBodyText.Name = "pbTreeBodyText"
        Me.pbTreeBodyText.Size = New System.Drawing.Size(16, 16)
        Me.pbTreeBodyText.TabIndex = 0
        Me.pbTreeBodyText.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(200, 24)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(55, 13)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Text Color"
        '
        'wsHeader
        '
        Me.wsHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsHeader.Location = New System.Drawing.Point(8, 10)
        Me.wsHeader.Name = "wsHeader"
        Me.wsHeader.Size = New System.Drawing.Size(308, 16)
        Me.wsHeader.TabIndex = 98
        Me.wsHeader.TabStop = False
        '
        'wsTreeHeader
        '
        Me.wsTreeHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.wsTreeHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsTreeHeader.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsTreeHeader.Location = New System.Drawing.Point(16, 222)
        Me.wsTreeHeader.Name = "wsTreeHeader"
        Me.wsTreeHeader.Size = New System.Drawing.Size(290, 16)
        Me.wsTreeHeader.TabIndex = 75
        Me.wsTreeHeader.TabStop = False
        '
        'wsTreeBody
        '
        Me.wsTreeBody.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.wsTreeBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wsTreeBody.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wsTreeBody.Location = New System.Drawing.Point(16, 230)
        Me.wsTreeBody.Name = "wsTreeBody"
        Me.wsTreeBody.Size = New System.Drawing.Size(290, 146)
        Me.wsTreeBody.TabIndex = 101
        Me.wsTreeBody.TabStop = False
        '
        'wsBackground
        '
        Me.wsBackground.BackColor = System.Drawing.Color.White
        Me.wsBackground.Location = New System.Drawing.Point(8, 10)
        Me.wsBackground.Name = "wsBackground"
        Me.wsBackground.Size = New System.Drawing.Size(308, 372)
        Me.wsBackground.TabIndex = 102
        Me.wsBackground.TabStop = False
        '
        'dlFile
        '
        Me.dlFile.Filter = "All Images (*.bmp; *.gif; *.jpg; *.jpeg; *.png)|*.bmp; *.gif; *.jpg; *.jpeg; *.png"
        '
        'err
        '
        Me.err.ContainerControl = Me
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(760, 26)
        Me.RadToolStrip1.TabIndex = 20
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnBuildWebpage, Me.RadToolStripSeparatorItem1, Me.btnCss, Me.RadToolStripSeparatorItem2, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'btnBuildWebpage
        '
        Me.btnBuildWebpage.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuildWebpage.CanFocus = True
        Me.btnBuildWebpage.Name = "btnBuildWebpage"
        Me.btnBuildWebpage.Text = "Build Webpage"
        Me.btnBuildWebpage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'btnCss
        '
        Me.btnCss.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCss.CanFocus = True
        Me.btnCss.Name = "btnCss"
        Me.btnCss.Text = "Build CSS"
        Me.btnCss.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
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
        Me.btnClose.Image = Global.EvvoLin.My.Resources.Resources.mnuExit
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkNotesPrivate
        '
        Me.chkNotesPrivate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNotesPrivate.Location = New System.Drawing.Point(231, 8)
        Me.chkNotesPrivate.Name = "chkNotesPrivate"
        Me.chkNotesPrivate.Size = New System.Drawing.Size(88, 24)
        Me.chkNotesPrivate.TabIndex = 3
        Me.chkNotesPrivate.Text = "Private notes"
        '
        'frmWebsite
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 461)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmWebsite"
        Me.Text = "WinFamily 2009 WebPage Wizard"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.txtNumberofPersons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpFilterDefinition.ResumeLayout(False)
        Me.grpFilterDefinition.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsAttributesBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsAttributesHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsEventsBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsEventHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsFamily, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsWomen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsWomen1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsWomen4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsWomen2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsWomen3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsMen7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsWomen7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsWomen5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsPersonalHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsPersonalBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsFooter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.Texts.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.pbPageLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPageLinkHover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPageLinkVisited, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.pbPageBackgroundColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPageBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.pbEventsHeaderBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEventsHeaderText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.pbEventsBodyBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEventsBodyText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.pbPersonalHeaderBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPersonalHeaderText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.pbPersonalBodyBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPersonalBodyText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.pbFamilyBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbFamilyText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.pbNotesBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNotesText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.pbAttributesHeaderBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAttributesHeaderText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.pbAttributesBodyBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAttributesBodyText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.pbWomenBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWomenText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        CType(Me.pbMenBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMenText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.pbTreeHeaderBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTreeHeaderText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        CType(Me.pbTreeBodyBG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTreeBodyText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsTreeHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsTreeBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wsBackground, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.err, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

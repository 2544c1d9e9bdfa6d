Partial Class frmReports
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim column3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colGivenName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSurname As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colBirthDate As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDeathDate As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReports))
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.rdbShared = New System.Windows.Forms.RadioButton
        Me.rdbFix = New System.Windows.Forms.RadioButton
        Me.rdbOverview = New System.Windows.Forms.RadioButton
        Me.rdbPlace = New System.Windows.Forms.RadioButton
        Me.rdbRefMosaic = New System.Windows.Forms.RadioButton
        Me.rdbFamily = New System.Windows.Forms.RadioButton
        Me.rdbDescendant = New System.Windows.Forms.RadioButton
        Me.rdbMissing = New System.Windows.Forms.RadioButton
        Me.rdbWorksheetBlank = New System.Windows.Forms.RadioButton
        Me.rdbWorksheet = New System.Windows.Forms.RadioButton
        Me.rdbPersonal = New System.Windows.Forms.RadioButton
        Me.rdbList = New System.Windows.Forms.RadioButton
        Me.rdbIndex = New System.Windows.Forms.RadioButton
        Me.cmbPerson = New System.Windows.Forms.ComboBox
        Me.TabControlPerson = New System.Windows.Forms.TabControl
        Me.tabPerson = New System.Windows.Forms.TabPage
        Me.txtSearchString = New System.Windows.Forms.TextBox
        Me.cboSearchFor = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstIndividual = New GlacialComponents.Controls.GlacialList
        Me.tabPersonalDetail = New System.Windows.Forms.TabPage
        Me.pnlPersonalDetail = New System.Windows.Forms.Panel
        Me.lblmsg = New System.Windows.Forms.Label
        Me.tabPage = New System.Windows.Forms.TabPage
        Me.pnlPage = New System.Windows.Forms.Panel
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnShowPrintOuts = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.XpCaptionPane1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        Me.TabControlPerson.SuspendLayout()
        Me.tabPerson.SuspendLayout()
        Me.tabPersonalDetail.SuspendLayout()
        Me.pnlPersonalDetail.SuspendLayout()
        Me.tabPage.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'XpCaptionPane1.CaptionControl
        '
        Me.XpCaptionPane1.CaptionControl.Active = True
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(626, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Report Printouts"
        Me.XpCaptionPane1.CaptionText = "Report Printouts"
        Me.XpCaptionPane1.Controls.Add(Me.Label2)
        Me.XpCaptionPane1.Controls.Add(Me.Panel1)
        Me.XpCaptionPane1.Controls.Add(Me.cmbPerson)
        Me.XpCaptionPane1.Controls.Add(Me.TabControlPerson)
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 24)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(628, 499)
        Me.XpCaptionPane1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(204, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 19)
        Me.Label2.TabIndex = 208
        Me.Label2.Text = "--->"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.XpCaptionPane2)
        Me.Panel1.Location = New System.Drawing.Point(6, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(188, 476)
        Me.Panel1.TabIndex = 207
        '
        'XpCaptionPane2
        '
        Me.XpCaptionPane2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'XpCaptionPane2.CaptionControl
        '
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(174, 20)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionControl.Text = "Report Type Layout"
        Me.XpCaptionPane2.CaptionText = "Report Type Layout"
        Me.XpCaptionPane2.Controls.Add(Me.rdbShared)
        Me.XpCaptionPane2.Controls.Add(Me.rdbFix)
        Me.XpCaptionPane2.Controls.Add(Me.rdbOverview)
        Me.XpCaptionPane2.Controls.Add(Me.rdbPlace)
        Me.XpCaptionPane2.Controls.Add(Me.rdbRefMosaic)
        Me.XpCaptionPane2.Controls.Add(Me.rdbFamily)
        Me.XpCaptionPane2.Controls.Add(Me.rdbDescendant)
        Me.XpCaptionPane2.Controls.Add(Me.rdbMissing)
        Me.XpCaptionPane2.Controls.Add(Me.rdbWorksheetBlank)
        Me.XpCaptionPane2.Controls.Add(Me.rdbWorksheet)
        Me.XpCaptionPane2.Controls.Add(Me.rdbPersonal)
        Me.XpCaptionPane2.Controls.Add(Me.rdbList)
        Me.XpCaptionPane2.Controls.Add(Me.rdbIndex)
        Me.XpCaptionPane2.Location = New System.Drawing.Point(6, 6)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane2.Size = New System.Drawing.Size(176, 462)
        Me.XpCaptionPane2.TabIndex = 0
        '
        'rdbShared
        '
        Me.rdbShared.Location = New System.Drawing.Point(14, 370)
        Me.rdbShared.Name = "rdbShared"
        Me.rdbShared.Size = New System.Drawing.Size(148, 30)
        Me.rdbShared.TabIndex = 14
        Me.rdbShared.Text = "Source"
        '
        'rdbFix
        '
        Me.rdbFix.Location = New System.Drawing.Point(14, 342)
        Me.rdbFix.Name = "rdbFix"
        Me.rdbFix.Size = New System.Drawing.Size(148, 30)
        Me.rdbFix.TabIndex = 13
        Me.rdbFix.Text = "Fix book-print"
        '
        'rdbOverview
        '
        Me.rdbOverview.Location = New System.Drawing.Point(14, 314)
        Me.rdbOverview.Name = "rdbOverview"
        Me.rdbOverview.Size = New System.Drawing.Size(148, 30)
        Me.rdbOverview.TabIndex = 12
        Me.rdbOverview.Text = "Overview of names"
        '
        'rdbPlace
        '
        Me.rdbPlace.Location = New System.Drawing.Point(14, 286)
        Me.rdbPlace.Name = "rdbPlace"
        Me.rdbPlace.Size = New System.Drawing.Size(148, 30)
        Me.rdbPlace.TabIndex = 11
        Me.rdbPlace.Text = "Place to person index"
        '
        'rdbRefMosaic
        '
        Me.rdbRefMosaic.Location = New System.Drawing.Point(14, 258)
        Me.rdbRefMosaic.Name = "rdbRefMosaic"
        Me.rdbRefMosaic.Size = New System.Drawing.Size(148, 30)
        Me.rdbRefMosaic.TabIndex = 9
        Me.rdbRefMosaic.Text = "Ref. m. mosaic"
        '
        'rdbFamily
        '
        Me.rdbFamily.Location = New System.Drawing.Point(14, 230)
        Me.rdbFamily.Name = "rdbFamily"
        Me.rdbFamily.Size = New System.Drawing.Size(148, 30)
        Me.rdbFamily.TabIndex = 8
        Me.rdbFamily.Text = "Family group"
        '
        'rdbDescendant
        '
        Me.rdbDescendant.Location = New System.Drawing.Point(14, 202)
        Me.rdbDescendant.Name = "rdbDescendant"
        Me.rdbDescendant.Size = New System.Drawing.Size(148, 30)
        Me.rdbDescendant.TabIndex = 7
        Me.rdbDescendant.Text = "Descendant chart"
        '
        'rdbMissing
        '
        Me.rdbMissing.Location = New System.Drawing.Point(14, 174)
        Me.rdbMissing.Name = "rdbMissing"
        Me.rdbMissing.Size = New System.Drawing.Size(148, 30)
        Me.rdbMissing.TabIndex = 6
        Me.rdbMissing.Text = "Missing data"
        '
        'rdbWorksheetBlank
        '
        Me.rdbWorksheetBlank.Location = New System.Drawing.Point(14, 146)
        Me.rdbWorksheetBlank.Name = "rdbWorksheetBlank"
        Me.rdbWorksheetBlank.Size = New System.Drawing.Size(148, 30)
        Me.rdbWorksheetBlank.TabIndex = 5
        Me.rdbWorksheetBlank.Text = "Blank Worksheets"
        '
        'rdbWorksheet
        '
        Me.rdbWorksheet.Location = New System.Drawing.Point(14, 118)
        Me.rdbWorksheet.Name = "rdbWorksheet"
        Me.rdbWorksheet.Size = New System.Drawing.Size(148, 30)
        Me.rdbWorksheet.TabIndex = 4
        Me.rdbWorksheet.Text = "Worksheet of persons"
        '
        'rdbPersonal
        '
        Me.rdbPersonal.Location = New System.Drawing.Point(14, 90)
        Me.rdbPersonal.Name = "rdbPersonal"
        Me.rdbPersonal.Size = New System.Drawing.Size(154, 30)
        Me.rdbPersonal.TabIndex = 3
        Me.rdbPersonal.Text = "Person-data (1per page)"
        '
        'rdbList
        '
        Me.rdbList.Location = New System.Drawing.Point(14, 62)
        Me.rdbList.Name = "rdbList"
        Me.rdbList.Size = New System.Drawing.Size(148, 30)
        Me.rdbList.TabIndex = 2
        Me.rdbList.Text = "List of person-data"
        '
        'rdbIndex
        '
        Me.rdbIndex.Checked = True
        Me.rdbIndex.Location = New System.Drawing.Point(14, 34)
        Me.rdbIndex.Name = "rdbIndex"
        Me.rdbIndex.Size = New System.Drawing.Size(148, 30)
        Me.rdbIndex.TabIndex = 1
        Me.rdbIndex.TabStop = True
        Me.rdbIndex.Text = "Index of Person"
        '
        'cmbPerson
        '
        Me.cmbPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerson.Location = New System.Drawing.Point(250, 26)
        Me.cmbPerson.Name = "cmbPerson"
        Me.cmbPerson.Size = New System.Drawing.Size(192, 21)
        Me.cmbPerson.TabIndex = 204
        '
        'TabControlPerson
        '
        Me.TabControlPerson.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlPerson.Controls.Add(Me.tabPerson)
        Me.TabControlPerson.Controls.Add(Me.tabPersonalDetail)
        Me.TabControlPerson.Controls.Add(Me.tabPage)
        Me.TabControlPerson.Location = New System.Drawing.Point(198, 56)
        Me.TabControlPerson.Name = "TabControlPerson"
        Me.TabControlPerson.SelectedIndex = 0
        Me.TabControlPerson.Size = New System.Drawing.Size(424, 436)
        Me.TabControlPerson.TabIndex = 206
        '
        'tabPerson
        '
        Me.tabPerson.Controls.Add(Me.txtSearchString)
        Me.tabPerson.Controls.Add(Me.cboSearchFor)
        Me.tabPerson.Controls.Add(Me.Label1)
        Me.tabPerson.Controls.Add(Me.lstIndividual)
        Me.tabPerson.Location = New System.Drawing.Point(4, 22)
        Me.tabPerson.Name = "tabPerson"
        Me.tabPerson.Size = New System.Drawing.Size(416, 410)
        Me.tabPerson.TabIndex = 0
        Me.tabPerson.Text = "Person"
        '
        'txtSearchString
        '
        Me.txtSearchString.Location = New System.Drawing.Point(192, 8)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(222, 21)
        Me.txtSearchString.TabIndex = 207
        '
        'cboSearchFor
        '
        Me.cboSearchFor.Location = New System.Drawing.Point(72, 8)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(116, 21)
        Me.cboSearchFor.TabIndex = 206
        Me.cboSearchFor.Text = "ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 205
        Me.Label1.Text = "Search For:"
        '
        'lstIndividual
        '
        Me.lstIndividual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIndividual.BackColor = System.Drawing.SystemColors.Window
        column3.Name = "Column3"
        column3.Text = "Column"
        column3.Visible = False
        column3.Width = 0
        colID.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Number
        colID.Name = "colID"
        colID.Text = "ID"
        colID.Width = 55
        colGivenName.Name = "colGivenName"
        colGivenName.Text = "Given Name"
        colGivenName.Width = 150
        colSurname.Name = "colSurname"
        colSurname.Text = "Surname"
        colSurname.Width = 150
        colBirthDate.Name = "colBirthDate"
        colBirthDate.Text = "BirthDate"
        colDeathDate.Name = "colDeathDate"
        colDeathDate.Text = "DeathDate"
        Me.lstIndividual.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {column3, colID, colGivenName, colSurname, colBirthDate, colDeathDate})
        Me.lstIndividual.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndividual.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndividual.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual.ImageList = Nothing
        Me.lstIndividual.Location = New System.Drawing.Point(6, 38)
        Me.lstIndividual.Name = "lstIndividual"
        Me.lstIndividual.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual.Size = New System.Drawing.Size(402, 366)
        Me.lstIndividual.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndividual.TabIndex = 202
        Me.lstIndividual.Text = "GlacialList1"
        Me.lstIndividual.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tabPersonalDetail
        '
        Me.tabPersonalDetail.Controls.Add(Me.pnlPersonalDetail)
        Me.tabPersonalDetail.Location = New System.Drawing.Point(4, 22)
        Me.tabPersonalDetail.Name = "tabPersonalDetail"
        Me.tabPersonalDetail.Size = New System.Drawing.Size(416, 410)
        Me.tabPersonalDetail.TabIndex = 1
        Me.tabPersonalDetail.Text = "Personal Details"
        '
        'pnlPersonalDetail
        '
        Me.pnlPersonalDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPersonalDetail.Controls.Add(Me.lblmsg)
        Me.pnlPersonalDetail.Location = New System.Drawing.Point(8, 6)
        Me.pnlPersonalDetail.Name = "pnlPersonalDetail"
        Me.pnlPersonalDetail.Size = New System.Drawing.Size(402, 398)
        Me.pnlPersonalDetail.TabIndex = 0
        '
        'lblmsg
        '
        Me.lblmsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblmsg.BackColor = System.Drawing.Color.Transparent
        Me.lblmsg.Location = New System.Drawing.Point(26, 74)
        Me.lblmsg.Name = "lblmsg"
        Me.lblmsg.Size = New System.Drawing.Size(354, 239)
        Me.lblmsg.TabIndex = 0
        Me.lblmsg.Text = "No Option for this Selection"
        Me.lblmsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabPage
        '
        Me.tabPage.Controls.Add(Me.pnlPage)
        Me.tabPage.Location = New System.Drawing.Point(4, 22)
        Me.tabPage.Name = "tabPage"
        Me.tabPage.Size = New System.Drawing.Size(416, 410)
        Me.tabPage.TabIndex = 2
        Me.tabPage.Text = "Page Setup"
        '
        'pnlPage
        '
        Me.pnlPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPage.Location = New System.Drawing.Point(7, 6)
        Me.pnlPage.Name = "pnlPage"
        Me.pnlPage.Size = New System.Drawing.Size(402, 398)
        Me.pnlPage.TabIndex = 1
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(628, 26)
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadToolStripSeparatorItem1, Me.btnShowPrintOuts, Me.RadToolStripSeparatorItem2, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'btnShowPrintOuts
        '
        Me.btnShowPrintOuts.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShowPrintOuts.CanFocus = True
        CType(Me.btnShowPrintOuts, Telerik.WinControls.UI.RadButtonItem).Image = My.Resources.Resources.preview
        Me.btnShowPrintOuts.Name = "btnShowPrintOuts"
        Me.btnShowPrintOuts.Text = "Show Printouts"
        CType(Me.btnShowPrintOuts, Telerik.WinControls.UI.RadButtonItem).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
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
        CType(Me.btnClose, Telerik.WinControls.UI.RadButtonItem).Image = My.Resources.Resources.mnuExit
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        CType(Me.btnClose, Telerik.WinControls.UI.RadButtonItem).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmReports
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(628, 524)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmReports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reports"
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.XpCaptionPane1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        Me.TabControlPerson.ResumeLayout(False)
        Me.tabPerson.ResumeLayout(False)
        Me.tabPerson.PerformLayout()
        Me.tabPersonalDetail.ResumeLayout(False)
        Me.pnlPersonalDetail.ResumeLayout(False)
        Me.tabPage.ResumeLayout(False)
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

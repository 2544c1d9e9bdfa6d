<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabase
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDatabase))
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn8 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn9 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.tskDBInfo = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.txtInformation = New System.Windows.Forms.TextBox
        Me.lblInformation = New System.Windows.Forms.Label
        Me.lblDBOwner = New System.Windows.Forms.Label
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.lstDBInfo = New GlacialComponents.Controls.GlacialList
        Me.txtOwner = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblOwner = New System.Windows.Forms.Label
        Me.tskMerge = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.btnStartMerge = New System.Windows.Forms.Button
        Me.lblSelectDB = New System.Windows.Forms.Label
        Me.lstDatabaselist = New GlacialComponents.Controls.GlacialList
        Me.tskBackup = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabBackup = New System.Windows.Forms.TabPage
        Me.lblpath = New System.Windows.Forms.Label
        Me.lblDefaultBackup = New System.Windows.Forms.Label
        Me.chkSoundsVideo = New System.Windows.Forms.CheckBox
        Me.chkPictures = New System.Windows.Forms.CheckBox
        Me.chkFiles = New System.Windows.Forms.CheckBox
        Me.chkDatabase = New System.Windows.Forms.CheckBox
        Me.lblBckup = New System.Windows.Forms.Label
        Me.btnBackup = New System.Windows.Forms.Button
        Me.tabRestore = New System.Windows.Forms.TabPage
        Me.btnRestore = New System.Windows.Forms.Button
        Me.lstrestore = New GlacialComponents.Controls.GlacialList
        Me.tskCompact = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.btnCompact = New System.Windows.Forms.Button
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.tskDBInfo.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        Me.tskMerge.SuspendLayout()
        Me.tskBackup.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabBackup.SuspendLayout()
        Me.tabRestore.SuspendLayout()
        Me.tskCompact.SuspendLayout()
        Me.XpCaptionPane1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tskDBInfo
        '
        Me.tskDBInfo.BackColor = System.Drawing.Color.Transparent
        Me.tskDBInfo.Controls.Add(Me.txtInformation)
        Me.tskDBInfo.Controls.Add(Me.lblInformation)
        Me.tskDBInfo.Controls.Add(Me.lblDBOwner)
        Me.tskDBInfo.Controls.Add(Me.grpDetails)
        Me.tskDBInfo.Controls.Add(Me.txtOwner)
        Me.tskDBInfo.Controls.Add(Me.lblDescription)
        Me.tskDBInfo.Controls.Add(Me.lblOwner)
        Me.tskDBInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.tskDBInfo.HeaderText = "Database Information"
        Me.tskDBInfo.Location = New System.Drawing.Point(0, 0)
        Me.tskDBInfo.Name = "tskDBInfo"
        Me.tskDBInfo.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tskDBInfo.Size = New System.Drawing.Size(767, 334)
        Me.tskDBInfo.TabIndex = 4
        Me.tskDBInfo.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tskDBInfo.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tskDBInfo.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tskDBInfo.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tskDBInfo.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.tskDBInfo.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.tskDBInfo.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.tskDBInfo.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.tskDBInfo.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tskDBInfo.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tskDBInfo.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tskDBInfo.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tskDBInfo.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'txtInformation
        '
        Me.txtInformation.Location = New System.Drawing.Point(144, 72)
        Me.txtInformation.Name = "txtInformation"
        Me.txtInformation.Size = New System.Drawing.Size(388, 21)
        Me.txtInformation.TabIndex = 16
        '
        'lblInformation
        '
        Me.lblInformation.AutoSize = True
        Me.lblInformation.Location = New System.Drawing.Point(20, 76)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(112, 13)
        Me.lblInformation.TabIndex = 14
        Me.lblInformation.Text = "Database Information"
        '
        'lblDBOwner
        '
        Me.lblDBOwner.AutoSize = True
        Me.lblDBOwner.Location = New System.Drawing.Point(20, 50)
        Me.lblDBOwner.Name = "lblDBOwner"
        Me.lblDBOwner.Size = New System.Drawing.Size(88, 13)
        Me.lblDBOwner.TabIndex = 13
        Me.lblDBOwner.Text = "Database Owner"
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.lstDBInfo)
        Me.grpDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDetails.Location = New System.Drawing.Point(18, 106)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(514, 218)
        Me.grpDetails.TabIndex = 12
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "Details..."
        '
        'lstDBInfo
        '
        Me.lstDBInfo.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.Name = "colTitle"
        GlColumn1.Text = "Title"
        GlColumn1.Width = 120
        GlColumn2.Name = "colDescription"
        GlColumn2.Text = "Value"
        GlColumn2.Width = 370
        Me.lstDBInfo.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1, GlColumn2})
        Me.lstDBInfo.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDBInfo.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstDBInfo.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDBInfo.ImageList = Nothing
        Me.lstDBInfo.Location = New System.Drawing.Point(6, 22)
        Me.lstDBInfo.Name = "lstDBInfo"
        Me.lstDBInfo.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDBInfo.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDBInfo.Size = New System.Drawing.Size(500, 186)
        Me.lstDBInfo.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstDBInfo.TabIndex = 7
        Me.lstDBInfo.Text = "GlacialList1"
        Me.lstDBInfo.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'txtOwner
        '
        Me.txtOwner.Location = New System.Drawing.Point(144, 46)
        Me.txtOwner.Name = "txtOwner"
        Me.txtOwner.Size = New System.Drawing.Size(388, 21)
        Me.txtOwner.TabIndex = 9
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(18, 148)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblDescription.TabIndex = 8
        Me.lblDescription.Text = "Description:"
        Me.lblDescription.Visible = False
        '
        'lblOwner
        '
        Me.lblOwner.AutoSize = True
        Me.lblOwner.Location = New System.Drawing.Point(18, 104)
        Me.lblOwner.Name = "lblOwner"
        Me.lblOwner.Size = New System.Drawing.Size(43, 13)
        Me.lblOwner.TabIndex = 7
        Me.lblOwner.Text = "Owner:"
        Me.lblOwner.Visible = False
        '
        'tskMerge
        '
        Me.tskMerge.BackColor = System.Drawing.Color.Transparent
        Me.tskMerge.Controls.Add(Me.btnStartMerge)
        Me.tskMerge.Controls.Add(Me.lblSelectDB)
        Me.tskMerge.Controls.Add(Me.lstDatabaselist)
        Me.tskMerge.Dock = System.Windows.Forms.DockStyle.Top
        Me.tskMerge.HeaderText = "Merge"
        Me.tskMerge.Location = New System.Drawing.Point(0, 334)
        Me.tskMerge.Name = "tskMerge"
        Me.tskMerge.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tskMerge.Size = New System.Drawing.Size(767, 304)
        Me.tskMerge.TabIndex = 5
        Me.tskMerge.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tskMerge.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tskMerge.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tskMerge.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tskMerge.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.tskMerge.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.tskMerge.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.tskMerge.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.tskMerge.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tskMerge.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tskMerge.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tskMerge.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tskMerge.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'btnStartMerge
        '
        Me.btnStartMerge.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStartMerge.Location = New System.Drawing.Point(248, 67)
        Me.btnStartMerge.Name = "btnStartMerge"
        Me.btnStartMerge.Size = New System.Drawing.Size(130, 23)
        Me.btnStartMerge.TabIndex = 8
        Me.btnStartMerge.Text = "Start Merge..."
        '
        'lblSelectDB
        '
        Me.lblSelectDB.AutoSize = True
        Me.lblSelectDB.Location = New System.Drawing.Point(18, 48)
        Me.lblSelectDB.Name = "lblSelectDB"
        Me.lblSelectDB.Size = New System.Drawing.Size(135, 13)
        Me.lblSelectDB.TabIndex = 7
        Me.lblSelectDB.Text = "Select Database to Merge:"
        '
        'lstDatabaselist
        '
        Me.lstDatabaselist.BackColor = System.Drawing.SystemColors.Window
        GlColumn3.Name = "colDBList"
        GlColumn3.Text = "Database List"
        GlColumn3.Width = 200
        Me.lstDatabaselist.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn3})
        Me.lstDatabaselist.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDatabaselist.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstDatabaselist.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstDatabaselist.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDatabaselist.ImageList = Nothing
        Me.lstDatabaselist.Location = New System.Drawing.Point(16, 66)
        Me.lstDatabaselist.Name = "lstDatabaselist"
        Me.lstDatabaselist.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDatabaselist.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDatabaselist.Size = New System.Drawing.Size(222, 230)
        Me.lstDatabaselist.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstDatabaselist.TabIndex = 6
        Me.lstDatabaselist.Text = "GlacialList1"
        Me.lstDatabaselist.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tskBackup
        '
        Me.tskBackup.BackColor = System.Drawing.Color.Transparent
        Me.tskBackup.Controls.Add(Me.TabControl1)
        Me.tskBackup.Dock = System.Windows.Forms.DockStyle.Top
        Me.tskBackup.HeaderText = "Backup/Restore"
        Me.tskBackup.Location = New System.Drawing.Point(0, 638)
        Me.tskBackup.Name = "tskBackup"
        Me.tskBackup.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tskBackup.Size = New System.Drawing.Size(767, 340)
        Me.tskBackup.TabIndex = 6
        Me.tskBackup.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tskBackup.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tskBackup.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tskBackup.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tskBackup.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown2"), System.Drawing.Bitmap)
        Me.tskBackup.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight2"), System.Drawing.Bitmap)
        Me.tskBackup.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp2"), System.Drawing.Bitmap)
        Me.tskBackup.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight2"), System.Drawing.Bitmap)
        Me.tskBackup.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tskBackup.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tskBackup.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tskBackup.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tskBackup.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabBackup)
        Me.TabControl1.Controls.Add(Me.tabRestore)
        Me.TabControl1.Location = New System.Drawing.Point(14, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(460, 282)
        Me.TabControl1.TabIndex = 6
        '
        'tabBackup
        '
        Me.tabBackup.Controls.Add(Me.lblpath)
        Me.tabBackup.Controls.Add(Me.lblDefaultBackup)
        Me.tabBackup.Controls.Add(Me.chkSoundsVideo)
        Me.tabBackup.Controls.Add(Me.chkPictures)
        Me.tabBackup.Controls.Add(Me.chkFiles)
        Me.tabBackup.Controls.Add(Me.chkDatabase)
        Me.tabBackup.Controls.Add(Me.lblBckup)
        Me.tabBackup.Controls.Add(Me.btnBackup)
        Me.tabBackup.Location = New System.Drawing.Point(4, 22)
        Me.tabBackup.Name = "tabBackup"
        Me.tabBackup.Size = New System.Drawing.Size(452, 256)
        Me.tabBackup.TabIndex = 0
        Me.tabBackup.Text = "Backup Files"
        '
        'lblpath
        '
        Me.lblpath.AutoSize = True
        Me.lblpath.Location = New System.Drawing.Point(34, 198)
        Me.lblpath.Name = "lblpath"
        Me.lblpath.Size = New System.Drawing.Size(108, 13)
        Me.lblpath.TabIndex = 6
        Me.lblpath.Text = "c:\Winfamily\backup\"
        '
        'lblDefaultBackup
        '
        Me.lblDefaultBackup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultBackup.Location = New System.Drawing.Point(18, 176)
        Me.lblDefaultBackup.Name = "lblDefaultBackup"
        Me.lblDefaultBackup.Size = New System.Drawing.Size(408, 13)
        Me.lblDefaultBackup.TabIndex = 5
        Me.lblDefaultBackup.Text = "Default Backup Directory:"
        '
        'chkSoundsVideo
        '
        Me.chkSoundsVideo.Checked = True
        Me.chkSoundsVideo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSoundsVideo.Location = New System.Drawing.Point(34, 138)
        Me.chkSoundsVideo.Name = "chkSoundsVideo"
        Me.chkSoundsVideo.Size = New System.Drawing.Size(198, 24)
        Me.chkSoundsVideo.TabIndex = 4
        Me.chkSoundsVideo.Text = "Sounds/Videos"
        '
        'chkPictures
        '
        Me.chkPictures.Checked = True
        Me.chkPictures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPictures.Location = New System.Drawing.Point(34, 110)
        Me.chkPictures.Name = "chkPictures"
        Me.chkPictures.Size = New System.Drawing.Size(198, 24)
        Me.chkPictures.TabIndex = 3
        Me.chkPictures.Text = "Pictures"
        '
        'chkFiles
        '
        Me.chkFiles.Checked = True
        Me.chkFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFiles.Location = New System.Drawing.Point(34, 82)
        Me.chkFiles.Name = "chkFiles"
        Me.chkFiles.Size = New System.Drawing.Size(198, 24)
        Me.chkFiles.TabIndex = 2
        Me.chkFiles.Text = "Files"
        '
        'chkDatabase
        '
        Me.chkDatabase.Checked = True
        Me.chkDatabase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDatabase.Enabled = False
        Me.chkDatabase.Location = New System.Drawing.Point(34, 54)
        Me.chkDatabase.Name = "chkDatabase"
        Me.chkDatabase.Size = New System.Drawing.Size(198, 24)
        Me.chkDatabase.TabIndex = 1
        Me.chkDatabase.Text = "Database"
        '
        'lblBckup
        '
        Me.lblBckup.AutoSize = True
        Me.lblBckup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBckup.Location = New System.Drawing.Point(18, 26)
        Me.lblBckup.Name = "lblBckup"
        Me.lblBckup.Size = New System.Drawing.Size(132, 13)
        Me.lblBckup.TabIndex = 0
        Me.lblBckup.Text = "Select Files to Backup:"
        '
        'btnBackup
        '
        Me.btnBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBackup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup.Location = New System.Drawing.Point(296, 224)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(130, 23)
        Me.btnBackup.TabIndex = 8
        Me.btnBackup.Text = "Backup"
        '
        'tabRestore
        '
        Me.tabRestore.Controls.Add(Me.btnRestore)
        Me.tabRestore.Controls.Add(Me.lstrestore)
        Me.tabRestore.Location = New System.Drawing.Point(4, 22)
        Me.tabRestore.Name = "tabRestore"
        Me.tabRestore.Size = New System.Drawing.Size(452, 256)
        Me.tabRestore.TabIndex = 1
        Me.tabRestore.Text = "Restore Files"
        Me.tabRestore.Visible = False
        '
        'btnRestore
        '
        Me.btnRestore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRestore.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRestore.Location = New System.Drawing.Point(312, 224)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(120, 23)
        Me.btnRestore.TabIndex = 9
        Me.btnRestore.Text = "Restore"
        '
        'lstrestore
        '
        Me.lstrestore.BackColor = System.Drawing.SystemColors.Window
        GlColumn4.Name = "colRestore"
        GlColumn4.Text = "Family"
        GlColumn5.Name = "colIsDatabase"
        GlColumn5.Text = "Database"
        GlColumn5.Width = 57
        GlColumn6.Name = "colFiles"
        GlColumn6.Text = "Files"
        GlColumn6.Width = 40
        GlColumn7.Name = "colPicture"
        GlColumn7.Text = "Picture"
        GlColumn7.Width = 47
        GlColumn8.Name = "colSound"
        GlColumn8.Text = "Multimedia"
        GlColumn8.Width = 62
        GlColumn9.Name = "colDate"
        GlColumn9.Text = "DateTime"
        GlColumn9.Width = 130
        Me.lstrestore.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn4, GlColumn5, GlColumn6, GlColumn7, GlColumn8, GlColumn9})
        Me.lstrestore.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstrestore.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstrestore.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstrestore.ImageList = Nothing
        Me.lstrestore.Location = New System.Drawing.Point(8, 8)
        Me.lstrestore.Name = "lstrestore"
        Me.lstrestore.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstrestore.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstrestore.Size = New System.Drawing.Size(440, 208)
        Me.lstrestore.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstrestore.TabIndex = 2
        Me.lstrestore.Text = "GlacialList1"
        Me.lstrestore.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tskCompact
        '
        Me.tskCompact.BackColor = System.Drawing.Color.Transparent
        Me.tskCompact.Controls.Add(Me.btnCompact)
        Me.tskCompact.Dock = System.Windows.Forms.DockStyle.Top
        Me.tskCompact.HeaderText = "Compact and Repair"
        Me.tskCompact.Location = New System.Drawing.Point(0, 978)
        Me.tskCompact.Name = "tskCompact"
        Me.tskCompact.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.tskCompact.Size = New System.Drawing.Size(767, 94)
        Me.tskCompact.TabIndex = 7
        Me.tskCompact.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.tskCompact.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tskCompact.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(33, 93, 198)
        Me.tskCompact.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tskCompact.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown3"), System.Drawing.Bitmap)
        Me.tskCompact.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight3"), System.Drawing.Bitmap)
        Me.tskCompact.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp3"), System.Drawing.Bitmap)
        Me.tskCompact.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight3"), System.Drawing.Bitmap)
        Me.tskCompact.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tskCompact.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tskCompact.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(66, 142, 255)
        Me.tskCompact.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(1, 72, 178)
        Me.tskCompact.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(40, 91, 197)
        '
        'btnCompact
        '
        Me.btnCompact.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCompact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCompact.Location = New System.Drawing.Point(278, 52)
        Me.btnCompact.Name = "btnCompact"
        Me.btnCompact.Size = New System.Drawing.Size(210, 32)
        Me.btnCompact.TabIndex = 1
        Me.btnCompact.Text = "Compact and Repair"
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        '
        '
        '
        Me.XpCaptionPane1.CaptionControl.Active = True
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(790, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Database"
        Me.XpCaptionPane1.CaptionText = "Database"
        Me.XpCaptionPane1.Controls.Add(Me.Panel1)
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 24)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(792, 700)
        Me.XpCaptionPane1.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.tskCompact)
        Me.Panel1.Controls.Add(Me.tskBackup)
        Me.Panel1.Controls.Add(Me.tskMerge)
        Me.Panel1.Controls.Add(Me.tskDBInfo)
        Me.Panel1.Location = New System.Drawing.Point(4, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 668)
        Me.Panel1.TabIndex = 1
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
        '
        '
        '
        Me.RadToolStrip1.RootElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
        Me.RadToolStrip1.RootElement.MinSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.ShowOverFlowButton = True
        Me.RadToolStrip1.Size = New System.Drawing.Size(792, 48)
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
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
        'frmDatabase
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(792, 724)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmDatabase"
        Me.Text = "frmDatabase"
        Me.tskDBInfo.ResumeLayout(False)
        Me.tskDBInfo.PerformLayout()
        Me.grpDetails.ResumeLayout(False)
        Me.tskMerge.ResumeLayout(False)
        Me.tskMerge.PerformLayout()
        Me.tskBackup.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabBackup.ResumeLayout(False)
        Me.tabBackup.PerformLayout()
        Me.tabRestore.ResumeLayout(False)
        Me.tskCompact.ResumeLayout(False)
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tskDBInfo As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents txtOwner As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblOwner As System.Windows.Forms.Label
    Friend WithEvents tskMerge As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents btnStartMerge As System.Windows.Forms.Button
    Friend WithEvents lblSelectDB As System.Windows.Forms.Label
    Friend WithEvents tskBackup As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents chkPictures As System.Windows.Forms.CheckBox
    Friend WithEvents chkFiles As System.Windows.Forms.CheckBox
    Friend WithEvents chkDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents tskCompact As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstDatabaselist As GlacialComponents.Controls.GlacialList
    Friend WithEvents tabBackup As System.Windows.Forms.TabPage
    Friend WithEvents lblBckup As System.Windows.Forms.Label
    Friend WithEvents tabRestore As System.Windows.Forms.TabPage
    Friend WithEvents lstrestore As GlacialComponents.Controls.GlacialList
    Friend WithEvents btnCompact As System.Windows.Forms.Button
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents lblpath As System.Windows.Forms.Label
    Friend WithEvents chkSoundsVideo As System.Windows.Forms.CheckBox
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lstDBInfo As GlacialComponents.Controls.GlacialList
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblDefaultBackup As System.Windows.Forms.Label
    Friend WithEvents lblDBOwner As System.Windows.Forms.Label
    Friend WithEvents txtInformation As System.Windows.Forms.TextBox
    Friend WithEvents lblInformation As System.Windows.Forms.Label
End Class

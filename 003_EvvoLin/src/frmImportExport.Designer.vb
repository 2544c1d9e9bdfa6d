<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportExport
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents XpImport As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents XpExport As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents grpIndividual As System.Windows.Forms.GroupBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearchFor As System.Windows.Forms.Label
    Friend WithEvents lstIndividual As GlacialComponents.Controls.GlacialList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllPerson As System.Windows.Forms.RadioButton
    Friend WithEvents optAncOfPerson As System.Windows.Forms.RadioButton
    Friend WithEvents optAncAndDes As System.Windows.Forms.RadioButton
    Friend WithEvents optDesSpouse As System.Windows.Forms.RadioButton
    Friend WithEvents optDesSpouseParents As System.Windows.Forms.RadioButton
    Friend WithEvents optFamily As System.Windows.Forms.RadioButton
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents lstEvents As GlacialComponents.Controls.GlacialList
    Friend WithEvents grpEvents As System.Windows.Forms.GroupBox
    Friend WithEvents grpImport As System.Windows.Forms.GroupBox
    Friend WithEvents optNewDB As System.Windows.Forms.RadioButton
    Friend WithEvents optAddToFamily As System.Windows.Forms.RadioButton
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents optAnsel As System.Windows.Forms.RadioButton
    Friend WithEvents grpInclude As System.Windows.Forms.GroupBox
    Friend WithEvents cbexpprivatenote As System.Windows.Forms.CheckBox
    Friend WithEvents cbexpdeletedid As System.Windows.Forms.CheckBox
    Friend WithEvents optAscii As System.Windows.Forms.RadioButton

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportExport))
        Dim GlacialColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialItem1 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem1 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem2 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem3 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem4 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem5 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem6 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.XpExport = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.grpIndividual = New System.Windows.Forms.GroupBox
        Me.grpOptions = New System.Windows.Forms.GroupBox
        Me.optAnsel = New System.Windows.Forms.RadioButton
        Me.optAscii = New System.Windows.Forms.RadioButton
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.cboSearch = New System.Windows.Forms.ComboBox
        Me.lblSearchFor = New System.Windows.Forms.Label
        Me.lstIndividual = New GlacialComponents.Controls.GlacialList
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optFamily = New System.Windows.Forms.RadioButton
        Me.optDesSpouseParents = New System.Windows.Forms.RadioButton
        Me.optDesSpouse = New System.Windows.Forms.RadioButton
        Me.optAncAndDes = New System.Windows.Forms.RadioButton
        Me.optAncOfPerson = New System.Windows.Forms.RadioButton
        Me.optAllPerson = New System.Windows.Forms.RadioButton
        Me.grpEvents = New System.Windows.Forms.GroupBox
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.lstEvents = New GlacialComponents.Controls.GlacialList
        Me.XpImport = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.grpImport = New System.Windows.Forms.GroupBox
        Me.optNewDB = New System.Windows.Forms.RadioButton
        Me.optAddToFamily = New System.Windows.Forms.RadioButton
        Me.btnImport = New System.Windows.Forms.Button
        Me.grpInclude = New System.Windows.Forms.GroupBox
        Me.cbexpprivatenote = New System.Windows.Forms.CheckBox
        Me.cbexpdeletedid = New System.Windows.Forms.CheckBox
        Me.XpCaptionPane1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.XpExport.SuspendLayout()
        Me.grpIndividual.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpEvents.SuspendLayout()
        Me.XpImport.SuspendLayout()
        Me.grpImport.SuspendLayout()
        Me.grpInclude.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(772, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Import/Export"
        Me.XpCaptionPane1.CaptionText = "Import/Export"
        Me.XpCaptionPane1.Controls.Add(Me.Panel1)
        Me.XpCaptionPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(774, 650)
        Me.XpCaptionPane1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.XpExport)
        Me.Panel1.Controls.Add(Me.XpImport)
        Me.Panel1.Location = New System.Drawing.Point(2, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(770, 618)
        Me.Panel1.TabIndex = 1
        '
        'XpExport
        '
        Me.XpExport.AutoScroll = True
        Me.XpExport.BackColor = System.Drawing.Color.Transparent
        Me.XpExport.Controls.Add(Me.btnClose)
        Me.XpExport.Controls.Add(Me.btnExport)
        Me.XpExport.Controls.Add(Me.grpIndividual)
        Me.XpExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpExport.HeaderText = "Export"
        Me.XpExport.Location = New System.Drawing.Point(0, 216)
        Me.XpExport.Name = "XpExport"
        Me.XpExport.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.XpExport.Size = New System.Drawing.Size(770, 392)
        Me.XpExport.TabIndex = 1
        Me.XpExport.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.XpExport.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.XpExport.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XpExport.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.XpExport.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.XpExport.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.XpExport.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.XpExport.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.XpExport.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpExport.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.XpExport.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpExport.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.XpExport.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(676, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 209
        Me.btnClose.Text = "&Close"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExport.Location = New System.Drawing.Point(588, 360)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(80, 23)
        Me.btnExport.TabIndex = 208
        Me.btnExport.Text = "Export"
        '
        'grpIndividual
        '
        Me.grpIndividual.BackColor = System.Drawing.Color.Transparent
        Me.grpIndividual.Controls.Add(Me.grpInclude)
        Me.grpIndividual.Controls.Add(Me.grpOptions)
        Me.grpIndividual.Controls.Add(Me.txtSearch)
        Me.grpIndividual.Controls.Add(Me.cboSearch)
        Me.grpIndividual.Controls.Add(Me.lblSearchFor)
        Me.grpIndividual.Controls.Add(Me.lstIndividual)
        Me.grpIndividual.Controls.Add(Me.GroupBox2)
        Me.grpIndividual.Controls.Add(Me.grpEvents)
        Me.grpIndividual.Location = New System.Drawing.Point(2, 48)
        Me.grpIndividual.Name = "grpIndividual"
        Me.grpIndividual.Size = New System.Drawing.Size(526, 308)
        Me.grpIndividual.TabIndex = 201
        Me.grpIndividual.TabStop = False
        Me.grpIndividual.Text = "Person To Be Exported"
        '
        'grpOptions
        '
        Me.grpOptions.BackColor = System.Drawing.Color.Transparent
        Me.grpOptions.Controls.Add(Me.optAnsel)
        Me.grpOptions.Controls.Add(Me.optAscii)
        Me.grpOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOptions.Location = New System.Drawing.Point(366, 20)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Size = New System.Drawing.Size(154, 66)
        Me.grpOptions.TabIndex = 209
        Me.grpOptions.TabStop = False
        Me.grpOptions.Text = "Options"
        '
        'optAnsel
        '
        Me.optAnsel.Checked = True
        Me.optAnsel.Location = New System.Drawing.Point(6, 22)
        Me.optAnsel.Name = "optAnsel"
        Me.optAnsel.Size = New System.Drawing.Size(62, 15)
        Me.optAnsel.TabIndex = 209
        Me.optAnsel.TabStop = True
        Me.optAnsel.Text = "ANSEL"
        '
        'optAscii
        '
        Me.optAscii.Location = New System.Drawing.Point(6, 40)
        Me.optAscii.Name = "optAscii"
        Me.optAscii.Size = New System.Drawing.Size(80, 16)
        Me.optAscii.TabIndex = 208
        Me.optAscii.Text = "ASCII/ANSI"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(212, 160)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(308, 21)
        Me.txtSearch.TabIndex = 204
        '
        'cboSearch
        '
        Me.cboSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearch.ItemHeight = 13
        Me.cboSearch.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearch.Location = New System.Drawing.Point(84, 160)
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.Size = New System.Drawing.Size(128, 21)
        Me.cboSearch.TabIndex = 203
        Me.cboSearch.Text = "ID"
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Location = New System.Drawing.Point(16, 164)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(66, 13)
        Me.lblSearchFor.TabIndex = 202
        Me.lblSearchFor.Text = "Search For :"
        '
        'lstIndividual
        '
        Me.lstIndividual.BackColor = System.Drawing.SystemColors.Window
        GlacialColumn1.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlacialColumn1.Name = "colID"
        GlacialColumn1.Text = "ID"
        GlacialColumn1.Width = 40
        GlacialColumn2.Name = "colGivenName"
        GlacialColumn2.Text = "Given Name"
        GlacialColumn2.Width = 200
        GlacialColumn3.Name = "colSurname"
        GlacialColumn3.Text = "Surname"
        GlacialColumn3.Width = 200
        Me.lstIndividual.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlacialColumn1, GlacialColumn2, GlacialColumn3})
        Me.lstIndividual.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndividual.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndividual.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual.ImageList = Nothing
        Me.lstIndividual.Location = New System.Drawing.Point(12, 184)
        Me.lstIndividual.Name = "lstIndividual"
        Me.lstIndividual.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual.Size = New System.Drawing.Size(508, 112)
        Me.lstIndividual.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndividual.TabIndex = 201
        Me.lstIndividual.Text = "GlacialList1"
        Me.lstIndividual.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optFamily)
        Me.GroupBox2.Controls.Add(Me.optDesSpouseParents)
        Me.GroupBox2.Controls.Add(Me.optDesSpouse)
        Me.GroupBox2.Controls.Add(Me.optAncAndDes)
        Me.GroupBox2.Controls.Add(Me.optAncOfPerson)
        Me.GroupBox2.Controls.Add(Me.optAllPerson)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 20)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(348, 130)
        Me.GroupBox2.TabIndex = 208
        Me.GroupBox2.TabStop = False
        '
        'optFamily
        '
        Me.optFamily.Location = New System.Drawing.Point(6, 106)
        Me.optFamily.Name = "optFamily"
        Me.optFamily.Size = New System.Drawing.Size(306, 16)
        Me.optFamily.TabIndex = 5
        Me.optFamily.Text = "Family person and spouses and children"
        '
        'optDesSpouseParents
        '
        Me.optDesSpouseParents.Location = New System.Drawing.Point(6, 88)
        Me.optDesSpouseParents.Name = "optDesSpouseParents"
        Me.optDesSpouseParents.Size = New System.Drawing.Size(336, 14)
        Me.optDesSpouseParents.TabIndex = 4
        Me.optDesSpouseParents.Text = "Descendants and spouses parents"
        '
        'optDesSpouse
        '
        Me.optDesSpouse.Location = New System.Drawing.Point(6, 70)
        Me.optDesSpouse.Name = "optDesSpouse"
        Me.optDesSpouse.Size = New System.Drawing.Size(308, 14)
        Me.optDesSpouse.TabIndex = 3
        Me.optDesSpouse.Text = "Descendants and spouse"
        '
        'optAncAndDes
        '
        Me.optAncAndDes.Location = New System.Drawing.Point(6, 52)
        Me.optAncAndDes.Name = "optAncAndDes"
        Me.optAncAndDes.Size = New System.Drawing.Size(308, 14)
        Me.optAncAndDes.TabIndex = 2
        Me.optAncAndDes.Text = "Ancestor and descendant of person "
        '
        'optAncOfPerson
        '
        Me.optAncOfPerson.Location = New System.Drawing.Point(6, 34)
        Me.optAncOfPerson.Name = "optAncOfPerson"
        Me.optAncOfPerson.Size = New System.Drawing.Size(310, 14)
        Me.optAncOfPerson.TabIndex = 1
        Me.optAncOfPerson.Text = "Ancestor of person"
        '
        'optAllPerson
        '
        Me.optAllPerson.Checked = True
        Me.optAllPerson.Location = New System.Drawing.Point(6, 16)
        Me.optAllPerson.Name = "optAllPerson"
        Me.optAllPerson.Size = New System.Drawing.Size(312, 14)
        Me.optAllPerson.TabIndex = 0
        Me.optAllPerson.TabStop = True
        Me.optAllPerson.Text = "All Person"
        '
        'grpEvents
        '
        Me.grpEvents.BackColor = System.Drawing.Color.Transparent
        Me.grpEvents.Controls.Add(Me.chkSelect)
        Me.grpEvents.Controls.Add(Me.lstEvents)
        Me.grpEvents.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEvents.Location = New System.Drawing.Point(700, 112)
        Me.grpEvents.Name = "grpEvents"
        Me.grpEvents.Size = New System.Drawing.Size(30, 42)
        Me.grpEvents.TabIndex = 207
        Me.grpEvents.TabStop = False
        Me.grpEvents.Text = "Events"
        Me.grpEvents.Visible = False
        '
        'chkSelect
        '
        Me.chkSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelect.Location = New System.Drawing.Point(10, 18)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(14, 16)
        Me.chkSelect.TabIndex = 208
        Me.chkSelect.Text = "CheckBox1"
        Me.chkSelect.UseVisualStyleBackColor = False
        '
        'lstEvents
        '
        Me.lstEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEvents.BackColor = System.Drawing.SystemColors.Window
        GlacialColumn4.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        GlacialColumn4.CheckBoxes = True
        GlacialColumn4.Name = "colOption"
        GlacialColumn4.Text = ""
        GlacialColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GlacialColumn4.Width = 25
        GlacialColumn5.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlacialColumn5.Name = "colID"
        GlacialColumn5.Text = "ID"
        GlacialColumn5.Width = 30
        GlacialColumn6.Name = "colDescription"
        GlacialColumn6.Text = "Description"
        GlacialColumn6.Width = 280
        GlacialColumn7.Name = "colTag"
        GlacialColumn7.Text = "Tag"
        GlacialColumn7.Visible = False
        GlacialColumn7.Width = 0
        Me.lstEvents.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlacialColumn4, GlacialColumn5, GlacialColumn6, GlacialColumn7})
        Me.lstEvents.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstEvents.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstEvents.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstEvents.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstEvents.ImageList = Nothing
        GlacialItem1.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem1, GlacialSubItem2, GlacialSubItem3, GlacialSubItem4, GlacialSubItem5, GlacialSubItem6})
        GlacialItem1.Text = ""
        Me.lstEvents.Items.AddRange(New GlacialComponents.Controls.GLItem() {GlacialItem1})
        Me.lstEvents.Location = New System.Drawing.Point(8, 23)
        Me.lstEvents.Name = "lstEvents"
        Me.lstEvents.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstEvents.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstEvents.Size = New System.Drawing.Size(0, 0)
        Me.lstEvents.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstEvents.TabIndex = 207
        Me.lstEvents.Text = "GlacialList1"
        Me.lstEvents.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'XpImport
        '
        Me.XpImport.AutoScroll = True
        Me.XpImport.BackColor = System.Drawing.Color.Transparent
        Me.XpImport.Controls.Add(Me.grpImport)
        Me.XpImport.Controls.Add(Me.btnImport)
        Me.XpImport.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpImport.HeaderText = "Import"
        Me.XpImport.Location = New System.Drawing.Point(0, 0)
        Me.XpImport.Name = "XpImport"
        Me.XpImport.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.XpImport.Size = New System.Drawing.Size(770, 216)
        Me.XpImport.TabIndex = 0
        Me.XpImport.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.XpImport.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.XpImport.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XpImport.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.XpImport.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.XpImport.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.XpImport.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.XpImport.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.XpImport.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpImport.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.XpImport.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpImport.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.XpImport.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'grpImport
        '
        Me.grpImport.BackColor = System.Drawing.Color.Transparent
        Me.grpImport.Controls.Add(Me.optNewDB)
        Me.grpImport.Controls.Add(Me.optAddToFamily)
        Me.grpImport.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpImport.Location = New System.Drawing.Point(10, 54)
        Me.grpImport.Name = "grpImport"
        Me.grpImport.Size = New System.Drawing.Size(216, 68)
        Me.grpImport.TabIndex = 210
        Me.grpImport.TabStop = False
        Me.grpImport.Text = "Save On"
        '
        'optNewDB
        '
        Me.optNewDB.Checked = True
        Me.optNewDB.Location = New System.Drawing.Point(10, 22)
        Me.optNewDB.Name = "optNewDB"
        Me.optNewDB.Size = New System.Drawing.Size(196, 16)
        Me.optNewDB.TabIndex = 209
        Me.optNewDB.TabStop = True
        Me.optNewDB.Text = "New Family"
        '
        'optAddToFamily
        '
        Me.optAddToFamily.Location = New System.Drawing.Point(10, 42)
        Me.optAddToFamily.Name = "optAddToFamily"
        Me.optAddToFamily.Size = New System.Drawing.Size(196, 16)
        Me.optAddToFamily.TabIndex = 208
        Me.optAddToFamily.Text = "Add to Family:"
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnImport.Location = New System.Drawing.Point(588, 178)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(80, 23)
        Me.btnImport.TabIndex = 209
        Me.btnImport.Text = "Import"
        '
        'grpInclude
        '
        Me.grpInclude.Controls.Add(Me.cbexpprivatenote)
        Me.grpInclude.Controls.Add(Me.cbexpdeletedid)
        Me.grpInclude.Location = New System.Drawing.Point(366, 90)
        Me.grpInclude.Name = "grpInclude"
        Me.grpInclude.Size = New System.Drawing.Size(154, 60)
        Me.grpInclude.TabIndex = 210
        Me.grpInclude.TabStop = False
        Me.grpInclude.Text = "Include"
        '
        'cbexpprivatenote
        '
        Me.cbexpprivatenote.AutoSize = True
        Me.cbexpprivatenote.Location = New System.Drawing.Point(7, 39)
        Me.cbexpprivatenote.Name = "cbexpprivatenote"
        Me.cbexpprivatenote.Size = New System.Drawing.Size(85, 17)
        Me.cbexpprivatenote.TabIndex = 213
        Me.cbexpprivatenote.Text = "Private note"
        Me.cbexpprivatenote.UseVisualStyleBackColor = True
        '
        'cbexpdeletedid
        '
        Me.cbexpdeletedid.AutoSize = True
        Me.cbexpdeletedid.Location = New System.Drawing.Point(7, 18)
        Me.cbexpdeletedid.Name = "cbexpdeletedid"
        Me.cbexpdeletedid.Size = New System.Drawing.Size(79, 17)
        Me.cbexpdeletedid.TabIndex = 212
        Me.cbexpdeletedid.Text = "Deleted ids"
        Me.cbexpdeletedid.UseVisualStyleBackColor = True
        '
        'frmImportExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(774, 650)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmImportExport"
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.XpExport.ResumeLayout(False)
        Me.grpIndividual.ResumeLayout(False)
        Me.grpIndividual.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grpEvents.ResumeLayout(False)
        Me.XpImport.ResumeLayout(False)
        Me.grpImport.ResumeLayout(False)
        Me.grpInclude.ResumeLayout(False)
        Me.grpInclude.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

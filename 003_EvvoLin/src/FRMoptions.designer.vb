Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lstAbb As GlacialComponents.Controls.GlacialList
    Friend WithEvents lstSymbol As GlacialComponents.Controls.GlacialList
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents LstLang As GlacialComponents.Controls.GlacialList
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents lblDisplayDate As System.Windows.Forms.Label
    Friend WithEvents lstDateFormat As GlacialComponents.Controls.GlacialList
    Friend WithEvents tabOption As System.Windows.Forms.TabControl
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents btnselect As System.Windows.Forms.Button
    Friend WithEvents btnDeselect As System.Windows.Forms.Button
    Friend WithEvents optIndiEvent As System.Windows.Forms.RadioButton
    Friend WithEvents optFamEvent As System.Windows.Forms.RadioButton
    Friend WithEvents lcustomdateformat As System.Windows.Forms.Label
    Friend WithEvents tbcustomdateformat As System.Windows.Forms.TextBox
    Friend WithEvents optAttribute As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GlacialColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn9 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn8 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialColumn10 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlacialItem1 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem1 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem2 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem2 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem3 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem3 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem4 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem4 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem5 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem5 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem6 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem6 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem7 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem7 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem8 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem8 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem9 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem9 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem10 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem11 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem10 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem12 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem13 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem14 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem11 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem15 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem16 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem17 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem12 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem18 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem19 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem20 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem13 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem21 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem22 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem23 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem14 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem24 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem25 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem26 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem15 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem27 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem28 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem29 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem16 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem30 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem31 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem32 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem17 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem33 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem34 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem35 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem18 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem36 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem37 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem38 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem19 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem39 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem40 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem41 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem20 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem42 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem43 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem44 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialItem21 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlacialSubItem45 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem46 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlacialSubItem47 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Me.tabOption = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.optAttribute = New System.Windows.Forms.RadioButton
        Me.optFamEvent = New System.Windows.Forms.RadioButton
        Me.optIndiEvent = New System.Windows.Forms.RadioButton
        Me.btnDeselect = New System.Windows.Forms.Button
        Me.btnselect = New System.Windows.Forms.Button
        Me.lstAbb = New GlacialComponents.Controls.GlacialList
        Me.lstSymbol = New GlacialComponents.Controls.GlacialList
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.LstLang = New GlacialComponents.Controls.GlacialList
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblDisplayDate = New System.Windows.Forms.Label
        Me.lstDateFormat = New GlacialComponents.Controls.GlacialList
        Me.btnSet = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.tbcustomdateformat = New System.Windows.Forms.TextBox
        Me.lcustomdateformat = New System.Windows.Forms.Label
        Me.tabOption.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.XpCaptionPane1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOption
        '
        Me.tabOption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOption.Controls.Add(Me.TabPage1)
        Me.tabOption.Controls.Add(Me.TabPage2)
        Me.tabOption.Controls.Add(Me.TabPage3)
        Me.tabOption.Location = New System.Drawing.Point(10, 12)
        Me.tabOption.Name = "tabOption"
        Me.tabOption.SelectedIndex = 0
        Me.tabOption.Size = New System.Drawing.Size(510, 376)
        Me.tabOption.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.optAttribute)
        Me.TabPage1.Controls.Add(Me.optFamEvent)
        Me.TabPage1.Controls.Add(Me.optIndiEvent)
        Me.TabPage1.Controls.Add(Me.btnDeselect)
        Me.TabPage1.Controls.Add(Me.btnselect)
        Me.TabPage1.Controls.Add(Me.lstAbb)
        Me.TabPage1.Controls.Add(Me.lstSymbol)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(502, 350)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Abbreviations"
        '
        'optAttribute
        '
        Me.optAttribute.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAttribute.Location = New System.Drawing.Point(6, 44)
        Me.optAttribute.Name = "optAttribute"
        Me.optAttribute.Size = New System.Drawing.Size(238, 20)
        Me.optAttribute.TabIndex = 35
        Me.optAttribute.Text = "Attribute Definitions"
        '
        'optFamEvent
        '
        Me.optFamEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFamEvent.Location = New System.Drawing.Point(6, 24)
        Me.optFamEvent.Name = "optFamEvent"
        Me.optFamEvent.Size = New System.Drawing.Size(238, 20)
        Me.optFamEvent.TabIndex = 34
        Me.optFamEvent.Text = "Family Event Definitions"
        '
        'optIndiEvent
        '
        Me.optIndiEvent.Checked = True
        Me.optIndiEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optIndiEvent.Location = New System.Drawing.Point(6, 4)
        Me.optIndiEvent.Name = "optIndiEvent"
        Me.optIndiEvent.Size = New System.Drawing.Size(238, 20)
        Me.optIndiEvent.TabIndex = 33
        Me.optIndiEvent.TabStop = True
        Me.optIndiEvent.Text = "Individual Event Definitions"
        '
        'btnDeselect
        '
        Me.btnDeselect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeselect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDeselect.Font = New System.Drawing.Font("Webdings", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeselect.ForeColor = System.Drawing.Color.Blue
        Me.btnDeselect.Location = New System.Drawing.Point(358, 166)
        Me.btnDeselect.Name = "btnDeselect"
        Me.btnDeselect.Size = New System.Drawing.Size(26, 26)
        Me.btnDeselect.TabIndex = 31
        Me.btnDeselect.Text = "4"
        Me.btnDeselect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnselect
        '
        Me.btnselect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnselect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnselect.Font = New System.Drawing.Font("Webdings", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnselect.ForeColor = System.Drawing.Color.Blue
        Me.btnselect.Location = New System.Drawing.Point(358, 128)
        Me.btnselect.Name = "btnselect"
        Me.btnselect.Size = New System.Drawing.Size(26, 26)
        Me.btnselect.TabIndex = 29
        Me.btnselect.Text = "3"
        Me.btnselect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lstAbb
        '
        Me.lstAbb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAbb.BackColor = System.Drawing.SystemColors.Window
        GlacialColumn1.Name = "colTag"
        GlacialColumn1.Text = "Tag"
        GlacialColumn1.Width = 75
        GlacialColumn2.Name = "colDescription"
        GlacialColumn2.Text = "Description"
        GlacialColumn2.Width = 160
        GlacialColumn4.ActivatedEmbeddedType = GlacialComponents.Controls.Common.ActivatedEmbeddedTypes.TextBox
        GlacialColumn4.Name = "colSymbol"
        GlacialColumn4.Text = "Symbol"
        GlacialColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GlacialColumn4.Width = 50
        Me.lstAbb.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlacialColumn1, GlacialColumn2, GlacialColumn4})
        Me.lstAbb.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstAbb.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstAbb.HotItemTracking = True
        Me.lstAbb.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstAbb.ImageList = Nothing
        Me.lstAbb.Location = New System.Drawing.Point(4, 66)
        Me.lstAbb.Name = "lstAbb"
        Me.lstAbb.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstAbb.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstAbb.Size = New System.Drawing.Size(346, 278)
        Me.lstAbb.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstAbb.TabIndex = 28
        Me.lstAbb.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstSymbol
        '
        Me.lstSymbol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSymbol.BackColor = System.Drawing.SystemColors.Window
        GlacialColumn5.Name = "colSymbol"
        GlacialColumn5.Text = "Symbols"
        GlacialColumn5.Width = 70
        Me.lstSymbol.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlacialColumn5})
        Me.lstSymbol.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSymbol.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstSymbol.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstSymbol.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSymbol.ImageList = Nothing
        GlacialSubItem1.Text = "†"
        GlacialItem1.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem1})
        GlacialItem1.Text = "†"
        GlacialSubItem2.Text = "*"
        GlacialItem2.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem2})
        GlacialItem2.Text = "*"
        GlacialSubItem3.Text = "~"
        GlacialItem3.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem3})
        GlacialItem3.Text = "~"
        GlacialSubItem4.Text = "¥"
        GlacialItem4.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem4})
        GlacialItem4.Text = "¥"
        GlacialSubItem5.Text = "§"
        GlacialItem5.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem5})
        GlacialItem5.Text = "§"
        GlacialSubItem6.Text = "•"
        GlacialItem6.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem6})
        GlacialItem6.Text = "•"
        GlacialSubItem7.Text = "¤"
        GlacialItem7.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem7})
        GlacialItem7.Text = "¤"
        GlacialSubItem8.Text = "¦"
        GlacialItem8.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem8})
        GlacialItem8.Text = "¦"
        Me.lstSymbol.Items.AddRange(New GlacialComponents.Controls.GLItem() {GlacialItem1, GlacialItem2, GlacialItem3, GlacialItem4, GlacialItem5, GlacialItem6, GlacialItem7, GlacialItem8})
        Me.lstSymbol.Location = New System.Drawing.Point(390, 66)
        Me.lstSymbol.Name = "lstSymbol"
        Me.lstSymbol.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSymbol.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSymbol.Size = New System.Drawing.Size(110, 278)
        Me.lstSymbol.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSymbol.TabIndex = 30
        Me.lstSymbol.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblDisplay)
        Me.TabPage2.Controls.Add(Me.LstLang)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(502, 350)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Language"
        '
        'lblDisplay
        '
        Me.lblDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplay.AutoSize = True
        Me.lblDisplay.Location = New System.Drawing.Point(8, 326)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(147, 13)
        Me.lblDisplay.TabIndex = 30
        Me.lblDisplay.Text = "Selected Language: ENGLISH"
        '
        'LstLang
        '
        Me.LstLang.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LstLang.BackColor = System.Drawing.SystemColors.Window
        GlacialColumn3.Name = "colLanguage"
        GlacialColumn3.Text = "Available Language"
        GlacialColumn3.Width = 150
        GlacialColumn6.ActivatedEmbeddedType = GlacialComponents.Controls.Common.ActivatedEmbeddedTypes.TextBox
        GlacialColumn6.Name = "colurl"
        GlacialColumn6.Text = "URL Address"
        GlacialColumn6.Width = 200
        GlacialColumn9.Name = "colstart"
        GlacialColumn9.Text = ""
        GlacialColumn9.Visible = False
        GlacialColumn9.Width = 0
        Me.LstLang.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlacialColumn3, GlacialColumn6, GlacialColumn9})
        Me.LstLang.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.LstLang.FullRowSelect = False
        Me.LstLang.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.LstLang.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.LstLang.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.LstLang.ImageList = Nothing
        GlacialSubItem9.Text = "English"
        GlacialItem9.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem9, GlacialSubItem10, GlacialSubItem11})
        GlacialItem9.Text = "English"
        GlacialSubItem12.Text = "Danish"
        GlacialItem10.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem12, GlacialSubItem13, GlacialSubItem14})
        GlacialItem10.Text = "Danish"
        Me.LstLang.Items.AddRange(New GlacialComponents.Controls.GLItem() {GlacialItem9, GlacialItem10})
        Me.LstLang.Location = New System.Drawing.Point(4, 6)
        Me.LstLang.Name = "LstLang"
        Me.LstLang.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.LstLang.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.LstLang.Size = New System.Drawing.Size(494, 280)
        Me.LstLang.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.LstLang.TabIndex = 29
        Me.LstLang.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lcustomdateformat)
        Me.TabPage3.Controls.Add(Me.tbcustomdateformat)
        Me.TabPage3.Controls.Add(Me.lblDisplayDate)
        Me.TabPage3.Controls.Add(Me.lstDateFormat)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(502, 350)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Date Format"
        '
        'lblDisplayDate
        '
        Me.lblDisplayDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayDate.AutoSize = True
        Me.lblDisplayDate.Location = New System.Drawing.Point(8, 326)
        Me.lblDisplayDate.Name = "lblDisplayDate"
        Me.lblDisplayDate.Size = New System.Drawing.Size(137, 13)
        Me.lblDisplayDate.TabIndex = 38
        Me.lblDisplayDate.Text = "Selected Date: 22/03/1955"
        '
        'lstDateFormat
        '
        Me.lstDateFormat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDateFormat.BackColor = System.Drawing.SystemColors.Window
        GlacialColumn7.Name = "colid"
        GlacialColumn7.Text = "Column"
        GlacialColumn7.Visible = False
        GlacialColumn7.Width = 0
        GlacialColumn8.Name = "colDate"
        GlacialColumn8.Text = "Date"
        GlacialColumn8.Width = 200
        GlacialColumn10.Name = "colFormat"
        GlacialColumn10.Text = "Date Format"
        GlacialColumn10.Width = 200
        Me.lstDateFormat.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlacialColumn7, GlacialColumn8, GlacialColumn10})
        Me.lstDateFormat.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstDateFormat.GridLines = GlacialComponents.Controls.GLGridLines.gridHorizontal
        Me.lstDateFormat.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstDateFormat.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstDateFormat.ImageList = Nothing
        GlacialSubItem15.Text = "1955-03-22"
        GlacialItem11.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem15, GlacialSubItem16, GlacialSubItem17})
        GlacialItem11.Text = "1955-03-22"
        GlacialSubItem18.Text = "22-Mar-1955"
        GlacialItem12.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem18, GlacialSubItem19, GlacialSubItem20})
        GlacialItem12.Text = "22-Mar-1955"
        GlacialSubItem21.Text = "22-03-1955"
        GlacialItem13.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem21, GlacialSubItem22, GlacialSubItem23})
        GlacialItem13.Text = "22-03-1955"
        GlacialSubItem24.Text = "22/03/1955"
        GlacialItem14.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem24, GlacialSubItem25, GlacialSubItem26})
        GlacialItem14.Text = "22/03/1955"
        GlacialSubItem27.Text = "22031955"
        GlacialItem15.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem27, GlacialSubItem28, GlacialSubItem29})
        GlacialItem15.Text = "22031955"
        GlacialSubItem30.Text = "03-22-1955"
        GlacialItem16.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem30, GlacialSubItem31, GlacialSubItem32})
        GlacialItem16.Text = "03-22-1955"
        GlacialSubItem33.Text = "03/22/1955"
        GlacialItem17.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem33, GlacialSubItem34, GlacialSubItem35})
        GlacialItem17.Text = "03/22/1955"
        GlacialSubItem36.Text = "03221955"
        GlacialItem18.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem36, GlacialSubItem37, GlacialSubItem38})
        GlacialItem18.Text = "03221955"
        GlacialSubItem39.Text = "22.03.1955"
        GlacialItem19.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem39, GlacialSubItem40, GlacialSubItem41})
        GlacialItem19.Text = "22.03.1955"
        GlacialSubItem42.Text = "19550322"
        GlacialItem20.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem42, GlacialSubItem43, GlacialSubItem44})
        GlacialItem20.Text = "19550322"
        GlacialSubItem45.Text = "2435188.5"
        GlacialItem21.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlacialSubItem45, GlacialSubItem46, GlacialSubItem47})
        GlacialItem21.Text = "2435188.5"
        Me.lstDateFormat.Items.AddRange(New GlacialComponents.Controls.GLItem() {GlacialItem11, GlacialItem12, GlacialItem13, GlacialItem14, GlacialItem15, GlacialItem16, GlacialItem17, GlacialItem18, GlacialItem19, GlacialItem20, GlacialItem21})
        Me.lstDateFormat.Location = New System.Drawing.Point(4, 6)
        Me.lstDateFormat.Name = "lstDateFormat"
        Me.lstDateFormat.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstDateFormat.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstDateFormat.Size = New System.Drawing.Size(494, 316)
        Me.lstDateFormat.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstDateFormat.TabIndex = 37
        Me.lstDateFormat.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'btnSet
        '
        Me.btnSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSet.Location = New System.Drawing.Point(270, 394)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(148, 23)
        Me.btnSet.TabIndex = 34
        Me.btnSet.Text = "Set as Default..."
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(430, 394)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 35
        Me.btnClose.Text = "Close"
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.CaptionControl.Active = True
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(524, 0)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Options"
        Me.XpCaptionPane1.CaptionText = "Options"
        Me.XpCaptionPane1.Controls.Add(Me.tabOption)
        Me.XpCaptionPane1.Controls.Add(Me.btnClose)
        Me.XpCaptionPane1.Controls.Add(Me.btnSet)
        Me.XpCaptionPane1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane1.Location = New System.Drawing.Point(-4, -6)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(526, 432)
        Me.XpCaptionPane1.TabIndex = 36
        '
        'tbcustomdateformat
        '
        Me.tbcustomdateformat.Location = New System.Drawing.Point(339, 327)
        Me.tbcustomdateformat.Name = "tbcustomdateformat"
        Me.tbcustomdateformat.Size = New System.Drawing.Size(159, 20)
        Me.tbcustomdateformat.TabIndex = 39
        '
        'lcustomdateformat
        '
        Me.lcustomdateformat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lcustomdateformat.AutoSize = True
        Me.lcustomdateformat.Location = New System.Drawing.Point(233, 330)
        Me.lcustomdateformat.Name = "lcustomdateformat"
        Me.lcustomdateformat.Size = New System.Drawing.Size(100, 13)
        Me.lcustomdateformat.TabIndex = 40
        Me.lcustomdateformat.Text = "Custom dateformat"
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(520, 420)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.tabOption.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

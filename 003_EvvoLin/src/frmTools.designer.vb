<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTools
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tskCompare As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GlacialList2 As GlacialComponents.Controls.GlacialList
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents GlacialList1 As GlacialComponents.Controls.GlacialList
    Friend WithEvents lstEvent As GlacialComponents.Controls.GlacialList
    Friend WithEvents tskSwapFL As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GlacialList3 As GlacialComponents.Controls.GlacialList

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTools))
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn8 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn9 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn10 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn11 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn12 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlItem1 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GlSubItem1 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlSubItem2 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlSubItem3 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GlSubItem4 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Me.tskCompare = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.Button9 = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.GlacialList2 = New GlacialComponents.Controls.GlacialList
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.GlacialList1 = New GlacialComponents.Controls.GlacialList
        Me.lstEvent = New GlacialComponents.Controls.GlacialList
        Me.tskSwapFL = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.Button10 = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GlacialList3 = New GlacialComponents.Controls.GlacialList
        Me.tskCompare.SuspendLayout()
        Me.tskSwapFL.SuspendLayout()
        Me.SuspendLayout()
        '
        'tskCompare
        '
        Me.tskCompare.BackColor = System.Drawing.Color.Transparent
        Me.tskCompare.Controls.Add(Me.Button9)
        Me.tskCompare.Controls.Add(Me.btnCancel)
        Me.tskCompare.Controls.Add(Me.btnOK)
        Me.tskCompare.Controls.Add(Me.TextBox1)
        Me.tskCompare.Controls.Add(Me.ComboBox1)
        Me.tskCompare.Controls.Add(Me.GlacialList2)
        Me.tskCompare.Controls.Add(Me.Button6)
        Me.tskCompare.Controls.Add(Me.Button1)
        Me.tskCompare.Controls.Add(Me.Button3)
        Me.tskCompare.Controls.Add(Me.Button2)
        Me.tskCompare.Controls.Add(Me.Button7)
        Me.tskCompare.Controls.Add(Me.Button8)
        Me.tskCompare.Controls.Add(Me.btnAdd)
        Me.tskCompare.Controls.Add(Me.GlacialList1)
        Me.tskCompare.Controls.Add(Me.lstEvent)
        Me.tskCompare.DockPadding.Bottom = 4
        Me.tskCompare.DockPadding.Left = 4
        Me.tskCompare.DockPadding.Right = 4
        Me.tskCompare.DockPadding.Top = 44
        Me.tskCompare.HeaderText = "Compare"
        Me.tskCompare.Location = New System.Drawing.Point(12, 8)
        Me.tskCompare.Name = "tskCompare"
        Me.tskCompare.Size = New System.Drawing.Size(670, 514)
        Me.tskCompare.TabIndex = 1
        Me.tskCompare.ThemeFormat.BodyColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
        Me.tskCompare.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tskCompare.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.tskCompare.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tskCompare.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.tskCompare.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.tskCompare.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.tskCompare.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.tskCompare.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tskCompare.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tskCompare.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.tskCompare.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(72, Byte), CType(178, Byte))
        Me.tskCompare.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(40, Byte), CType(91, Byte), CType(197, Byte))
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(270, 480)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(124, 23)
        Me.Button9.TabIndex = 31
        Me.Button9.Text = "List Content..."
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(488, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(410, 480)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "OK"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(166, 272)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(398, 20)
        Me.TextBox1.TabIndex = 28
        Me.TextBox1.Text = ""
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"ID", "First Name", "Last Name"})
        Me.ComboBox1.Location = New System.Drawing.Point(24, 272)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(136, 21)
        Me.ComboBox1.TabIndex = 27
        Me.ComboBox1.Text = "First Name"
        '
        'GlacialList2
        '
        Me.GlacialList2.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.Name = "colID"
        GlColumn1.Text = "ID"
        GlColumn1.Width = 30
        GlColumn2.Name = "colRefNo"
        GlColumn2.Text = "Ref."
        GlColumn2.Visible = False
        GlColumn2.Width = 0
        GlColumn3.Name = "colFirstName"
        GlColumn3.Text = "First Name"
        GlColumn3.Width = 200
        GlColumn4.Name = "colLastName"
        GlColumn4.Text = "Last Name"
        GlColumn4.Width = 200
        Me.GlacialList2.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1, GlColumn2, GlColumn3, GlColumn4})
        Me.GlacialList2.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.GlacialList2.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.GlacialList2.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.GlacialList2.ImageList = Nothing
        Me.GlacialList2.ItemHeight = 17
        Me.GlacialList2.Location = New System.Drawing.Point(24, 296)
        Me.GlacialList2.Name = "GlacialList2"
        Me.GlacialList2.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.GlacialList2.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.GlacialList2.Size = New System.Drawing.Size(540, 172)
        Me.GlacialList2.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(177, Byte), CType(204, Byte), CType(244, Byte))
        Me.GlacialList2.TabIndex = 26
        Me.GlacialList2.Text = "GlacialList1"
        Me.GlacialList2.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Font = New System.Drawing.Font("Webdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Red
        Me.Button6.Location = New System.Drawing.Point(384, 232)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 23)
        Me.Button6.TabIndex = 25
        Me.Button6.Text = "5"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Webdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Red
        Me.Button1.Location = New System.Drawing.Point(182, 232)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 23)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = "5"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(488, 232)
        Me.Button3.Name = "Button3"
        Me.Button3.TabIndex = 23
        Me.Button3.Text = "Delete"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(410, 232)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 22
        Me.Button2.Text = "Show"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(256, 232)
        Me.Button7.Name = "Button7"
        Me.Button7.TabIndex = 21
        Me.Button7.Text = "Merge"
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(104, 232)
        Me.Button8.Name = "Button8"
        Me.Button8.TabIndex = 20
        Me.Button8.Text = "Delete"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(26, 232)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.TabIndex = 19
        Me.btnAdd.Text = "Show"
        '
        'GlacialList1
        '
        Me.GlacialList1.BackColor = System.Drawing.SystemColors.Window
        GlColumn5.Name = "colID"
        GlColumn5.Text = "ID"
        GlColumn5.Width = 0
        GlColumn6.Name = "colPerson"
        GlColumn6.Text = "Person 2"
        GlColumn6.Width = 250
        Me.GlacialList1.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn5, GlColumn6})
        Me.GlacialList1.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.GlacialList1.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridNone
        Me.GlacialList1.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.GlacialList1.ImageList = Nothing
        Me.GlacialList1.ItemHeight = 17
        Me.GlacialList1.Location = New System.Drawing.Point(296, 50)
        Me.GlacialList1.Name = "GlacialList1"
        Me.GlacialList1.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.GlacialList1.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.GlacialList1.Size = New System.Drawing.Size(268, 178)
        Me.GlacialList1.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(177, Byte), CType(204, Byte), CType(244, Byte))
        Me.GlacialList1.TabIndex = 18
        Me.GlacialList1.Text = "GlacialList1"
        Me.GlacialList1.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'lstEvent
        '
        Me.lstEvent.BackColor = System.Drawing.SystemColors.Window
        GlColumn7.Name = "colID"
        GlColumn7.Text = "ID"
        GlColumn7.Width = 0
        GlColumn8.Name = "colPerson"
        GlColumn8.Text = "Person 1"
        GlColumn8.Width = 250
        Me.lstEvent.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn7, GlColumn8})
        Me.lstEvent.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstEvent.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridNone
        Me.lstEvent.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstEvent.ImageList = Nothing
        Me.lstEvent.ItemHeight = 17
        Me.lstEvent.Location = New System.Drawing.Point(24, 50)
        Me.lstEvent.Name = "lstEvent"
        Me.lstEvent.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstEvent.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstEvent.Size = New System.Drawing.Size(268, 178)
        Me.lstEvent.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(177, Byte), CType(204, Byte), CType(244, Byte))
        Me.lstEvent.TabIndex = 17
        Me.lstEvent.Text = "GlacialList1"
        Me.lstEvent.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'tskSwapFL
        '
        Me.tskSwapFL.BackColor = System.Drawing.Color.Transparent
        Me.tskSwapFL.Controls.Add(Me.Button10)
        Me.tskSwapFL.Controls.Add(Me.btnClose)
        Me.tskSwapFL.Controls.Add(Me.GlacialList3)
        Me.tskSwapFL.DockPadding.Bottom = 4
        Me.tskSwapFL.DockPadding.Left = 4
        Me.tskSwapFL.DockPadding.Right = 4
        Me.tskSwapFL.DockPadding.Top = 44
        Me.tskSwapFL.HeaderText = "Swap Given Name/Surname"
        Me.tskSwapFL.Location = New System.Drawing.Point(12, 528)
        Me.tskSwapFL.Name = "tskSwapFL"
        Me.tskSwapFL.Size = New System.Drawing.Size(670, 470)
        Me.tskSwapFL.TabIndex = 2
        Me.tskSwapFL.ThemeFormat.BodyColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(243, Byte), CType(255, Byte))
        Me.tskSwapFL.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tskSwapFL.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(33, Byte), CType(93, Byte), CType(198, Byte))
        Me.tskSwapFL.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.tskSwapFL.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown1"), System.Drawing.Bitmap)
        Me.tskSwapFL.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight1"), System.Drawing.Bitmap)
        Me.tskSwapFL.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp1"), System.Drawing.Bitmap)
        Me.tskSwapFL.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight1"), System.Drawing.Bitmap)
        Me.tskSwapFL.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.tskSwapFL.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.tskSwapFL.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(66, Byte), CType(142, Byte), CType(255, Byte))
        Me.tskSwapFL.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(72, Byte), CType(178, Byte))
        Me.tskSwapFL.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(40, Byte), CType(91, Byte), CType(197, Byte))
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button10.Location = New System.Drawing.Point(160, 442)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(152, 23)
        Me.Button10.TabIndex = 7
        Me.Button10.Text = "Swap First/Last Name..."
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(318, 442)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close"
        '
        'GlacialList3
        '
        Me.GlacialList3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GlacialList3.BackColor = System.Drawing.SystemColors.Window
        GlColumn9.Name = "colID"
        GlColumn9.Text = "ID"
        GlColumn9.Width = 0
        GlColumn10.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        GlColumn10.CheckBoxes = True
        GlColumn10.Name = "colOption"
        GlColumn10.Text = ""
        GlColumn10.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GlColumn10.Width = 40
        GlColumn11.Name = "colFirstName"
        GlColumn11.Text = "First Name"
        GlColumn11.Width = 150
        GlColumn12.Name = "colLastName"
        GlColumn12.Text = "Last Name"
        GlColumn12.Width = 150
        Me.GlacialList3.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn9, GlColumn10, GlColumn11, GlColumn12})
        Me.GlacialList3.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.GlacialList3.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.GlacialList3.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.GlacialList3.ImageList = Nothing
        Me.GlacialList3.ItemHeight = 17
        GlItem1.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GlSubItem1, GlSubItem2, GlSubItem3, GlSubItem4})
        GlItem1.Text = ""
        Me.GlacialList3.Items.AddRange(New GlacialComponents.Controls.GLItem() {GlItem1})
        Me.GlacialList3.Location = New System.Drawing.Point(20, 54)
        Me.GlacialList3.Name = "GlacialList3"
        Me.GlacialList3.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.GlacialList3.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.GlacialList3.Size = New System.Drawing.Size(386, 378)
        Me.GlacialList3.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(177, Byte), CType(204, Byte), CType(244, Byte))
        Me.GlacialList3.TabIndex = 5
        Me.GlacialList3.Text = "GlacialList1"
        Me.GlacialList3.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'frmTools
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(671, 573)
        Me.Controls.Add(Me.tskSwapFL)
        Me.Controls.Add(Me.tskCompare)
        Me.Name = "frmTools"
        Me.Text = "frmTools"
        Me.tskCompare.ResumeLayout(False)
        Me.tskSwapFL.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

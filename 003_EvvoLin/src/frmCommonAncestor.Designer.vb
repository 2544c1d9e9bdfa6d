<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCommonAncestor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Dim GlColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn()
        Me.lstIndividual1 = New GlacialComponents.Controls.GlacialList()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.cboCommonAnc = New System.Windows.Forms.ComboBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.lblSearchFor2 = New System.Windows.Forms.Label()
        Me.cboSearch2 = New System.Windows.Forms.ComboBox()
        Me.cboSearch1 = New System.Windows.Forms.ComboBox()
        Me.lblSearchFor1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lstIndividual2 = New GlacialComponents.Controls.GlacialList()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtSearch2 = New System.Windows.Forms.TextBox()
        Me.txtSearch1 = New System.Windows.Forms.TextBox()
        Me.lstSearch2 = New System.Windows.Forms.ListBox()
        Me.lstSearch1 = New System.Windows.Forms.ListBox()
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip()
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement()
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem()
        Me.btnmnuClose = New Telerik.WinControls.UI.RadButtonElement()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpCaptionPane1.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstIndividual1
        '
        Me.lstIndividual1.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlColumn1.Name = "colID"
        GlColumn1.Text = "ID"
        GlColumn1.Width = 30
        GlColumn2.Name = "colGivenName"
        GlColumn2.Text = "Given Name"
        GlColumn2.Width = 170
        GlColumn3.Name = "colSurname"
        GlColumn3.Text = "Surname"
        GlColumn3.Width = 170
        Me.lstIndividual1.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1, GlColumn2, GlColumn3})
        Me.lstIndividual1.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndividual1.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstIndividual1.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual1.ImageList = Nothing
        Me.lstIndividual1.Location = New System.Drawing.Point(16, 90)
        Me.lstIndividual1.Name = "lstIndividual1"
        Me.lstIndividual1.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual1.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual1.Size = New System.Drawing.Size(378, 226)
        Me.lstIndividual1.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndividual1.TabIndex = 13
        Me.lstIndividual1.Text = "GlacialList1"
        Me.lstIndividual1.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Black
        Me.PictureBox5.Location = New System.Drawing.Point(424, 198)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(3, 308)
        Me.PictureBox5.TabIndex = 163
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Location = New System.Drawing.Point(394, 198)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(30, 3)
        Me.PictureBox4.TabIndex = 164
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(426, 436)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(12, 3)
        Me.PictureBox2.TabIndex = 168
        Me.PictureBox2.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Black
        Me.PictureBox8.Location = New System.Drawing.Point(636, 260)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(3, 178)
        Me.PictureBox8.TabIndex = 172
        Me.PictureBox8.TabStop = False
        '
        'cboCommonAnc
        '
        Me.cboCommonAnc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCommonAnc.ItemHeight = 13
        Me.cboCommonAnc.Location = New System.Drawing.Point(648, 328)
        Me.cboCommonAnc.Name = "cboCommonAnc"
        Me.cboCommonAnc.Size = New System.Drawing.Size(136, 21)
        Me.cboCommonAnc.TabIndex = 175
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Black
        Me.PictureBox9.Location = New System.Drawing.Point(620, 260)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 3)
        Me.PictureBox9.TabIndex = 176
        Me.PictureBox9.TabStop = False
        '
        'lblSearchFor2
        '
        Me.lblSearchFor2.AutoSize = True
        Me.lblSearchFor2.Location = New System.Drawing.Point(18, 358)
        Me.lblSearchFor2.Name = "lblSearchFor2"
        Me.lblSearchFor2.Size = New System.Drawing.Size(66, 13)
        Me.lblSearchFor2.TabIndex = 183
        Me.lblSearchFor2.Text = "Search For :"
        '
        'cboSearch2
        '
        Me.cboSearch2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearch2.ItemHeight = 13
        Me.cboSearch2.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearch2.Location = New System.Drawing.Point(86, 354)
        Me.cboSearch2.Name = "cboSearch2"
        Me.cboSearch2.Size = New System.Drawing.Size(94, 21)
        Me.cboSearch2.TabIndex = 185
        '
        'cboSearch1
        '
        Me.cboSearch1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearch1.ItemHeight = 13
        Me.cboSearch1.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearch1.Location = New System.Drawing.Point(86, 66)
        Me.cboSearch1.Name = "cboSearch1"
        Me.cboSearch1.Size = New System.Drawing.Size(94, 21)
        Me.cboSearch1.TabIndex = 189
        '
        'lblSearchFor1
        '
        Me.lblSearchFor1.AutoSize = True
        Me.lblSearchFor1.Location = New System.Drawing.Point(18, 70)
        Me.lblSearchFor1.Name = "lblSearchFor1"
        Me.lblSearchFor1.Size = New System.Drawing.Size(66, 13)
        Me.lblSearchFor1.TabIndex = 187
        Me.lblSearchFor1.Text = "Search For :"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(394, 504)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 3)
        Me.PictureBox1.TabIndex = 191
        Me.PictureBox1.TabStop = False
        '
        'lstIndividual2
        '
        Me.lstIndividual2.BackColor = System.Drawing.SystemColors.Window
        GlColumn4.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlColumn4.Name = "colID"
        GlColumn4.Text = "ID"
        GlColumn4.Width = 30
        GlColumn5.Name = "colGivenName"
        GlColumn5.Text = "Given Name"
        GlColumn5.Width = 170
        GlColumn6.Name = "colSurname"
        GlColumn6.Text = "Surname"
        GlColumn6.Width = 170
        Me.lstIndividual2.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn4, GlColumn5, GlColumn6})
        Me.lstIndividual2.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndividual2.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridSolid
        Me.lstIndividual2.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual2.ImageList = Nothing
        Me.lstIndividual2.Location = New System.Drawing.Point(16, 378)
        Me.lstIndividual2.Name = "lstIndividual2"
        Me.lstIndividual2.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual2.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual2.Size = New System.Drawing.Size(378, 226)
        Me.lstIndividual2.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndividual2.TabIndex = 192
        Me.lstIndividual2.Text = "GlacialList1"
        Me.lstIndividual2.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.Location = New System.Drawing.Point(426, 260)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(14, 3)
        Me.PictureBox6.TabIndex = 193
        Me.PictureBox6.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.Location = New System.Drawing.Point(618, 436)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(18, 3)
        Me.PictureBox3.TabIndex = 195
        Me.PictureBox3.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Black
        Me.PictureBox7.Location = New System.Drawing.Point(636, 338)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(14, 3)
        Me.PictureBox7.TabIndex = 196
        Me.PictureBox7.TabStop = False
        '
        'XpCaptionPane1
        '
        '
        'XpCaptionPane1.caption
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(1026, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Common Ancestor"
        Me.XpCaptionPane1.CaptionText = "Common Ancestor"
        Me.XpCaptionPane1.Controls.Add(Me.btnSearch)
        Me.XpCaptionPane1.Controls.Add(Me.txtSearch2)
        Me.XpCaptionPane1.Controls.Add(Me.txtSearch1)
        Me.XpCaptionPane1.Controls.Add(Me.lstIndividual2)
        Me.XpCaptionPane1.Controls.Add(Me.cboSearch1)
        Me.XpCaptionPane1.Controls.Add(Me.cboCommonAnc)
        Me.XpCaptionPane1.Controls.Add(Me.lstSearch2)
        Me.XpCaptionPane1.Controls.Add(Me.lstIndividual1)
        Me.XpCaptionPane1.Controls.Add(Me.lblSearchFor1)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox1)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox9)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox6)
        Me.XpCaptionPane1.Controls.Add(Me.lstSearch1)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox3)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox7)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox5)
        Me.XpCaptionPane1.Controls.Add(Me.lblSearchFor2)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox4)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox2)
        Me.XpCaptionPane1.Controls.Add(Me.cboSearch2)
        Me.XpCaptionPane1.Controls.Add(Me.PictureBox8)
        Me.XpCaptionPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 0)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(1028, 730)
        Me.XpCaptionPane1.TabIndex = 197
        '
        'btnSearch
        '
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Location = New System.Drawing.Point(652, 360)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(132, 23)
        Me.btnSearch.TabIndex = 199
        Me.btnSearch.Text = "Search"
        '
        'txtSearch2
        '
        Me.txtSearch2.Location = New System.Drawing.Point(184, 354)
        Me.txtSearch2.Name = "txtSearch2"
        Me.txtSearch2.Size = New System.Drawing.Size(160, 21)
        Me.txtSearch2.TabIndex = 198
        '
        'txtSearch1
        '
        Me.txtSearch1.Location = New System.Drawing.Point(184, 66)
        Me.txtSearch1.Name = "txtSearch1"
        Me.txtSearch1.Size = New System.Drawing.Size(160, 21)
        Me.txtSearch1.TabIndex = 197
        '
        'lstSearch2
        '
        Me.lstSearch2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSearch2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lstSearch2.ItemHeight = 14
        Me.lstSearch2.Location = New System.Drawing.Point(440, 386)
        Me.lstSearch2.MultiColumn = True
        Me.lstSearch2.Name = "lstSearch2"
        Me.lstSearch2.Size = New System.Drawing.Size(178, 102)
        Me.lstSearch2.TabIndex = 171
        '
        'lstSearch1
        '
        Me.lstSearch1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSearch1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lstSearch1.ItemHeight = 14
        Me.lstSearch1.Location = New System.Drawing.Point(442, 212)
        Me.lstSearch1.Name = "lstSearch1"
        Me.lstSearch1.Size = New System.Drawing.Size(178, 102)
        Me.lstSearch1.TabIndex = 194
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(1028, 26)
        Me.RadToolStrip1.TabIndex = 198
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnmnuClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'btnmnuClose
        '
        Me.btnmnuClose.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnmnuClose.CanFocus = True
        Me.btnmnuClose.Image = My.Resources.mnuExit
        Me.btnmnuClose.Name = "btnmnuClose"
        Me.btnmnuClose.Text = "Close"
        Me.btnmnuClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmCommonAncestor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(1028, 730)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCommonAncestor"
        Me.Text = "Common Ancestor"
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.XpCaptionPane1.PerformLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents lstIndividual1 As GlacialComponents.Controls.GlacialList
    Friend WithEvents lblSearchFor2 As System.Windows.Forms.Label
    Friend WithEvents cboSearch2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearch1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearchFor1 As System.Windows.Forms.Label
    Friend WithEvents lstIndividual2 As GlacialComponents.Controls.GlacialList
    Friend WithEvents cboCommonAnc As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSearch2 As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lstSearch2 As System.Windows.Forms.ListBox
    Friend WithEvents lstSearch1 As System.Windows.Forms.ListBox
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnmnuClose As Telerik.WinControls.UI.RadButtonElement
End Class

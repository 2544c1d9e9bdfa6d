Partial Class frmSwapFLName
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents lstIndividual As GlacialComponents.Controls.GlacialList
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnSwapGivenNameSurname As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim colOption As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colGivenName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSurname As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDefaultName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GLItem1 As GlacialComponents.Controls.GLItem = New GlacialComponents.Controls.GLItem
        Dim GLSubItem1 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem2 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem3 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem4 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem5 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Dim GLSubItem6 As GlacialComponents.Controls.GLSubItem = New GlacialComponents.Controls.GLSubItem
        Me.lstIndividual = New GlacialComponents.Controls.GlacialList
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.btnSwap = New System.Windows.Forms.Button
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.lblSearch = New System.Windows.Forms.Label
        Me.cboSearch = New System.Windows.Forms.ComboBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.btnSwapGivenNameSurname = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.XpCaptionPane1.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstIndividual
        '
        Me.lstIndividual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIndividual.BackColor = System.Drawing.SystemColors.Window
        colOption.CheckBoxAlign = System.Windows.Forms.HorizontalAlignment.Center
        colOption.CheckBoxes = True
        colOption.Name = "colOption"
        colOption.Text = ""
        colOption.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        colOption.Width = 40
        colID.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        colID.Name = "colID"
        colID.Text = "ID"
        colID.Width = 70
        colGivenName.Name = "colGivenName"
        colGivenName.Text = "Given Name"
        colGivenName.Width = 200
        colSurname.Name = "colSurname"
        colSurname.Text = "Surname"
        colSurname.Width = 200
        colDefaultName.Name = "colDefaultName"
        colDefaultName.Text = "Default"
        colDefaultName.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        colDefaultName.Width = 45
        Me.lstIndividual.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colOption, colID, colGivenName, colSurname, colDefaultName})
        Me.lstIndividual.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndividual.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.None
        Me.lstIndividual.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual.ImageList = Nothing
        GLItem1.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {GLSubItem1, GLSubItem2, GLSubItem3, GLSubItem4, GLSubItem5, GLSubItem6})
        GLItem1.Text = ""
        Me.lstIndividual.Items.AddRange(New GlacialComponents.Controls.GLItem() {GLItem1})
        Me.lstIndividual.Location = New System.Drawing.Point(2, 54)
        Me.lstIndividual.Name = "lstIndividual"
        Me.lstIndividual.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual.Size = New System.Drawing.Size(924, 499)
        Me.lstIndividual.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstIndividual.TabIndex = 2
        Me.lstIndividual.Text = "GlacialList1"
        Me.lstIndividual.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(924, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Swap Given Name/Surname"
        Me.XpCaptionPane1.CaptionText = "Swap Given Name/Surname"
        Me.XpCaptionPane1.Controls.Add(Me.btnSwap)
        Me.XpCaptionPane1.Controls.Add(Me.chkSelect)
        Me.XpCaptionPane1.Controls.Add(Me.lblSearch)
        Me.XpCaptionPane1.Controls.Add(Me.cboSearch)
        Me.XpCaptionPane1.Controls.Add(Me.txtSearch)
        Me.XpCaptionPane1.Controls.Add(Me.lstIndividual)
        Me.XpCaptionPane1.Location = New System.Drawing.Point(0, 24)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(926, 554)
        Me.XpCaptionPane1.TabIndex = 5
        '
        'btnSwap
        '
        Me.btnSwap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSwap.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSwap.Location = New System.Drawing.Point(326, 28)
        Me.btnSwap.Name = "btnSwap"
        Me.btnSwap.Size = New System.Drawing.Size(184, 21)
        Me.btnSwap.TabIndex = 160
        Me.btnSwap.Text = "Swap Given Name/Surname"
        Me.btnSwap.Visible = False
        '
        'chkSelect
        '
        Me.chkSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkSelect.Location = New System.Drawing.Point(18, 58)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(18, 16)
        Me.chkSelect.TabIndex = 159
        Me.chkSelect.Text = "CheckBox1"
        Me.chkSelect.UseVisualStyleBackColor = False
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(8, 30)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(61, 13)
        Me.lblSearch.TabIndex = 157
        Me.lblSearch.Text = "Search for:"
        '
        'cboSearch
        '
        Me.cboSearch.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearch.Location = New System.Drawing.Point(70, 28)
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.Size = New System.Drawing.Size(90, 21)
        Me.cboSearch.TabIndex = 156
        Me.cboSearch.Text = "ID"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(162, 28)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(160, 21)
        Me.txtSearch.TabIndex = 155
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(926, 26)
        Me.RadToolStrip1.TabIndex = 18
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnSwapGivenNameSurname, Me.RadToolStripSeparatorItem2, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'btnSwapGivenNameSurname
        '
        Me.btnSwapGivenNameSurname.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSwapGivenNameSurname.CanFocus = True
        Me.btnSwapGivenNameSurname.Name = "btnSwapGivenNameSurname"
        Me.btnSwapGivenNameSurname.Text = "Swap Given Name/Surname"
        Me.btnSwapGivenNameSurname.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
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
        'frmSwapFLName
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(926, 578)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.XpCaptionPane1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmSwapFLName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Swap Given Name/Last Name"
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.XpCaptionPane1.PerformLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSwap As System.Windows.Forms.Button

End Class

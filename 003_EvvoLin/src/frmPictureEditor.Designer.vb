Partial Class frmPictureEditor
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager((GetType(frmPictureEditor)))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDefaultPath = New System.Windows.Forms.Label
        Me.lblFilename = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.picbox1 = New System.Windows.Forms.PictureBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtY = New System.Windows.Forms.TextBox
        Me.txtX = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.XpTaskBoxSpecial1 = New SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.btnOpen = New Telerik.WinControls.UI.RadButtonElement
        Me.btnSave = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnUndo = New Telerik.WinControls.UI.RadButtonElement
        Me.btnCrop = New Telerik.WinControls.UI.RadButtonElement
        Me.btnRotate = New Telerik.WinControls.UI.RadButtonElement
        Me.btnInvert = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnBrightness = New Telerik.WinControls.UI.RadButtonElement
        Me.btnGrayscale = New Telerik.WinControls.UI.RadButtonElement
        Me.btnContrast = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem3 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.GroupBox1.SuspendLayout()
        CType(Me.picbox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.XpTaskBoxSpecial1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblDefaultPath)
        Me.GroupBox1.Controls.Add(Me.lblFilename)
        Me.GroupBox1.Controls.Add(Me.txtDescription)
        Me.GroupBox1.Controls.Add(Me.lblDescription)
        Me.GroupBox1.Controls.Add(Me.txtTitle)
        Me.GroupBox1.Controls.Add(Me.lblTitle)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(869, 76)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details..."
        '
        'lblDefaultPath
        '
        Me.lblDefaultPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDefaultPath.AutoSize = True
        Me.lblDefaultPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultPath.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultPath.Location = New System.Drawing.Point(16, 24)
        Me.lblDefaultPath.Name = "lblDefaultPath"
        Me.lblDefaultPath.Size = New System.Drawing.Size(71, 13)
        Me.lblDefaultPath.TabIndex = 5
        Me.lblDefaultPath.Text = "DefaultPath: "
        '
        'lblFilename
        '
        Me.lblFilename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilename.AutoSize = True
        Me.lblFilename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFilename.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilename.Location = New System.Drawing.Point(16, 52)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(53, 13)
        Me.lblFilename.TabIndex = 4
        Me.lblFilename.Text = "Filename:"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(92, 46)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(769, 21)
        Me.txtDescription.TabIndex = 3
        Me.txtDescription.Visible = False
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.AutoSize = True
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(14, 48)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(64, 13)
        Me.lblDescription.TabIndex = 2
        Me.lblDescription.Text = "Description:"
        Me.lblDescription.Visible = False
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(92, 22)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(769, 21)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.AutoSize = True
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(14, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(31, 13)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        Me.lblTitle.Visible = False
        '
        'picbox1
        '
        Me.picbox1.AllowDrop = True
        Me.picbox1.Location = New System.Drawing.Point(8, 8)
        Me.picbox1.Name = "picbox1"
        Me.picbox1.Size = New System.Drawing.Size(724, 125)
        Me.picbox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picbox1.TabIndex = 5
        Me.picbox1.TabStop = False
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(694, 34)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(32, 21)
        Me.txtHeight.TabIndex = 28
        Me.txtHeight.Text = "0"
        Me.txtHeight.Visible = False
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(654, 34)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(32, 21)
        Me.txtWidth.TabIndex = 27
        Me.txtWidth.Text = "0"
        Me.txtWidth.Visible = False
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(622, 34)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(32, 21)
        Me.txtY.TabIndex = 26
        Me.txtY.Text = "0"
        Me.txtY.Visible = False
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(582, 34)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(32, 21)
        Me.txtX.TabIndex = 25
        Me.txtX.Text = "0"
        Me.txtX.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XpTaskBoxSpecial1)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(174, 414)
        Me.Panel1.TabIndex = 29
        '
        'XpTaskBoxSpecial1
        '
        Me.XpTaskBoxSpecial1.AutoScroll = True
        Me.XpTaskBoxSpecial1.BackColor = System.Drawing.Color.Transparent
        Me.XpTaskBoxSpecial1.Controls.Add(Me.Panel3)
        Me.XpTaskBoxSpecial1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpTaskBoxSpecial1.HeaderText = "Images"
        Me.XpTaskBoxSpecial1.Location = New System.Drawing.Point(0, 0)
        Me.XpTaskBoxSpecial1.Name = "XpTaskBoxSpecial1"
        Me.XpTaskBoxSpecial1.Padding = New System.Windows.Forms.Padding(4, 44, 4, 4)
        Me.XpTaskBoxSpecial1.Size = New System.Drawing.Size(172, 414)
        Me.XpTaskBoxSpecial1.TabIndex = 1
        Me.XpTaskBoxSpecial1.ThemeFormat.BodyColor = System.Drawing.Color.White
        Me.XpTaskBoxSpecial1.ThemeFormat.BodyFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.XpTaskBoxSpecial1.ThemeFormat.BodyTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XpTaskBoxSpecial1.ThemeFormat.BorderColor = System.Drawing.Color.White
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronDown = CType(resources.GetObject("resource.ChevronDown"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronDownHighlight = CType(resources.GetObject("resource.ChevronDownHighlight"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronUp = CType(resources.GetObject("resource.ChevronUp"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.ChevronUpHighlight = CType(resources.GetObject("resource.ChevronUpHighlight"), System.Drawing.Bitmap)
        Me.XpTaskBoxSpecial1.ThemeFormat.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpTaskBoxSpecial1.ThemeFormat.HeaderTextColor = System.Drawing.Color.White
        Me.XpTaskBoxSpecial1.ThemeFormat.HeaderTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XpTaskBoxSpecial1.ThemeFormat.LeftHeaderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.XpTaskBoxSpecial1.ThemeFormat.RightHeaderColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(91, Byte), Integer), CType(CType(197, Byte), Integer))
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel3.Location = New System.Drawing.Point(4, 44)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(164, 366)
        Me.Panel3.TabIndex = 9
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(172, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 414)
        Me.Splitter1.TabIndex = 0
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(174, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(877, 414)
        Me.Panel2.TabIndex = 30
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.AutoScroll = True
        Me.Panel4.Controls.Add(Me.picbox1)
        Me.Panel4.Location = New System.Drawing.Point(8, 94)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(863, 314)
        Me.Panel4.TabIndex = 6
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
        Me.RadToolStrip1.RootElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
        Me.RadToolStrip1.RootElement.MinSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.ShowOverFlowButton = True
        Me.RadToolStrip1.Size = New System.Drawing.Size(1051, 26)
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnOpen, Me.btnSave, Me.RadToolStripSeparatorItem2, Me.btnUndo, Me.btnCrop, Me.btnRotate, Me.btnInvert, Me.RadToolStripSeparatorItem1, Me.btnBrightness, Me.btnGrayscale, Me.btnContrast, Me.RadToolStripSeparatorItem3, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'btnOpen
        '
        Me.btnOpen.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.CanFocus = True
        Me.btnOpen.Enabled = False
        CType(Me.btnOpen, Telerik.WinControls.UI.RadButtonItem).Image = Global.EvvoLin.My.Resources.Resources.mnuOpen
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Text = "Open"
        CType(Me.btnOpen, Telerik.WinControls.UI.RadButtonItem).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.CanFocus = True
        CType(Me.btnSave, Telerik.WinControls.UI.RadButtonItem).Image = Global.EvvoLin.My.Resources.Resources.mnuSaveAs2
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        CType(Me.btnSave, Telerik.WinControls.UI.RadButtonItem).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem2
        '
        Me.RadToolStripSeparatorItem2.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem2.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem2.Name = "RadToolStripSeparatorItem2"
        Me.RadToolStripSeparatorItem2.Text = "RadToolStripSeparatorItem2"
        '
        'btnUndo
        '
        Me.btnUndo.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUndo.CanFocus = True
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Text = "Undo"
        '
        'btnCrop
        '
        Me.btnCrop.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCrop.CanFocus = True
        Me.btnCrop.Name = "btnCrop"
        Me.btnCrop.Text = "Crop"
        '
        'btnRotate
        '
        Me.btnRotate.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRotate.CanFocus = True
        Me.btnRotate.Name = "btnRotate"
        Me.btnRotate.Text = "Rotate"
        '
        'btnInvert
        '
        Me.btnInvert.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInvert.CanFocus = True
        Me.btnInvert.Name = "btnInvert"
        Me.btnInvert.Text = "Invert"
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'btnBrightness
        '
        Me.btnBrightness.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBrightness.CanFocus = True
        Me.btnBrightness.Name = "btnBrightness"
        Me.btnBrightness.Text = "Brightness"
        '
        'btnGrayscale
        '
        Me.btnGrayscale.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGrayscale.CanFocus = True
        Me.btnGrayscale.Name = "btnGrayscale"
        Me.btnGrayscale.Text = "Grayscale"
        '
        'btnContrast
        '
        Me.btnContrast.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnContrast.CanFocus = True
        Me.btnContrast.Name = "btnContrast"
        Me.btnContrast.Text = "Contrast"
        '
        'RadToolStripSeparatorItem3
        '
        Me.RadToolStripSeparatorItem3.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem3.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem3.Name = "RadToolStripSeparatorItem3"
        Me.RadToolStripSeparatorItem3.Text = "RadToolStripSeparatorItem3"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.CanFocus = True
        CType(Me.btnClose, Telerik.WinControls.UI.RadButtonItem).Image = Global.EvvoLin.My.Resources.Resources.mnuExit
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        CType(Me.btnClose, Telerik.WinControls.UI.RadButtonItem).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmPictureEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1051, 440)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.txtX)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmPictureEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Picture Editor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picbox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.XpTaskBoxSpecial1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents picbox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents XpTaskBoxSpecial1 As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnOpen As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnUndo As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnCrop As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnRotate As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnInvert As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnBrightness As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnGrayscale As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnContrast As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem3 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents lblDefaultPath As System.Windows.Forms.Label
#End Region
End Class

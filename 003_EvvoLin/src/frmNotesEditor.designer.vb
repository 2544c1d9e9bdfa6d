<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotesEditor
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FontDlg = New System.Windows.Forms.FontDialog
        Me.opd1 = New System.Windows.Forms.OpenFileDialog
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lnkSharedNotes = New System.Windows.Forms.LinkLabel
        Me.MenuStrip1 = New Telerik.WinControls.UI.RadMenu
        Me.mnuFile = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuOpen = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuSave = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuClose = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuEdit = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuCut = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuCopy = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuPaste = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuFormat = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuBold = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuItalic = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuUnderline = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator2 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuLeft = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuCenter = New Telerik.WinControls.UI.RadMenuItem
        Me.mnuRight = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator3 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuBullet = New Telerik.WinControls.UI.RadMenuItem
        Me.ToolStripSeparator4 = New Telerik.WinControls.UI.RadMenuSeparatorItem
        Me.mnuFont = New Telerik.WinControls.UI.RadMenuItem
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.btnOpen = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnSave = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem2 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnCut = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem3 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnCopy = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem4 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnPaste = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem5 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnBold = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem6 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnItalic = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem7 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnUnderline = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem8 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnLeft = New Telerik.WinControls.UI.RadButtonElement
        Me.btnCenter = New Telerik.WinControls.UI.RadButtonElement
        Me.btnRight = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem9 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnBullet = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem10 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnFontStyle = New Telerik.WinControls.UI.RadButtonElement
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.rtfNote = New System.Windows.Forms.RichTextBox
        Me.cbPrivateNote = New System.Windows.Forms.CheckBox
        CType(Me.MenuStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(109, 56)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(94, 13)
        Me.lblTitle.TabIndex = 20
        Me.lblTitle.Text = "Title of the Notes:"
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.Location = New System.Drawing.Point(211, 54)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(391, 21)
        Me.txtTitle.TabIndex = 21
        '
        'lnkSharedNotes
        '
        Me.lnkSharedNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSharedNotes.AutoSize = True
        Me.lnkSharedNotes.Location = New System.Drawing.Point(604, 56)
        Me.lnkSharedNotes.Name = "lnkSharedNotes"
        Me.lnkSharedNotes.Size = New System.Drawing.Size(120, 13)
        Me.lnkSharedNotes.TabIndex = 22
        Me.lnkSharedNotes.TabStop = True
        Me.lnkSharedNotes.Text = "Search Shared Notes..."
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuFile, Me.mnuEdit, Me.mnuFormat})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(732, 28)
        Me.MenuStrip1.TabIndex = 23
        Me.MenuStrip1.Text = "MenuStrip1"
        Me.MenuStrip1.ThemeName = "Office2007Silver"
        '
        'mnuFile
        '
        Me.mnuFile.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuOpen, Me.mnuSave, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Text = "Open"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Text = "Save"
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Text = "Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Text = "Edit"
        '
        'mnuCut
        '
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.Text = "Cut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Text = "Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.Text = "Paste"
        '
        'mnuFormat
        '
        Me.mnuFormat.Items.AddRange(New Telerik.WinControls.RadItem() {Me.mnuBold, Me.mnuItalic, Me.mnuUnderline, Me.ToolStripSeparator2, Me.mnuLeft, Me.mnuCenter, Me.mnuRight, Me.ToolStripSeparator3, Me.mnuBullet, Me.ToolStripSeparator4, Me.mnuFont})
        Me.mnuFormat.Name = "mnuFormat"
        Me.mnuFormat.Text = "Format"
        '
        'mnuBold
        '
        Me.mnuBold.Name = "mnuBold"
        Me.mnuBold.Text = "Bold"
        '
        'mnuItalic
        '
        Me.mnuItalic.Name = "mnuItalic"
        Me.mnuItalic.Text = "Italic"
        '
        'mnuUnderline
        '
        Me.mnuUnderline.Name = "mnuUnderline"
        Me.mnuUnderline.Text = "Underline"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'mnuLeft
        '
        Me.mnuLeft.Name = "mnuLeft"
        Me.mnuLeft.Text = "Left Justify"
        '
        'mnuCenter
        '
        Me.mnuCenter.Name = "mnuCenter"
        Me.mnuCenter.Text = "Center"
        '
        'mnuRight
        '
        Me.mnuRight.Name = "mnuRight"
        Me.mnuRight.Text = "Right Justify"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'mnuBullet
        '
        Me.mnuBullet.Name = "mnuBullet"
        Me.mnuBullet.Text = "Bullet"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'mnuFont
        '
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.Text = "Font"
        '
        'RadToolStrip1
        '
        Me.RadToolStrip1.AllowDragging = False
        Me.RadToolStrip1.AllowFloating = False
        Me.RadToolStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadToolStrip1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.RadToolStripElement1})
        Me.RadToolStrip1.Location = New System.Drawing.Point(0, 28)
        Me.RadToolStrip1.MinimumSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.Name = "RadToolStrip1"
        Me.RadToolStrip1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadToolStrip1.RootElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
        Me.RadToolStrip1.RootElement.MinSize = New System.Drawing.Size(5, 5)
        Me.RadToolStrip1.ShowOverFlowButton = True
        Me.RadToolStrip1.Size = New System.Drawing.Size(732, 26)
        Me.RadToolStrip1.TabIndex = 24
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnOpen, Me.RadToolStripSeparatorItem1, Me.btnSave, Me.RadToolStripSeparatorItem2, Me.btnCut, Me.RadToolStripSeparatorItem3, Me.btnCopy, Me.RadToolStripSeparatorItem4, Me.btnPaste, Me.RadToolStripSeparatorItem5, Me.btnBold, Me.RadToolStripSeparatorItem6, Me.btnItalic, Me.RadToolStripSeparatorItem7, Me.btnUnderline, Me.RadToolStripSeparatorItem8, Me.btnLeft, Me.btnCenter, Me.btnRight, Me.RadToolStripSeparatorItem9, Me.btnBullet, Me.RadToolStripSeparatorItem10, Me.btnFontStyle, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'btnOpen
        '
        Me.btnOpen.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpen.CanFocus = True
        Me.btnOpen.Image = CType(My.Resources.mnuOpen, System.Drawing.Image)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
        '
        'btnSave
        '
        Me.btnSave.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.CanFocus = True
        Me.btnSave.Image = CType(My.Resources.mnuSaveAs2, System.Drawing.Image)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem2
        '
        Me.RadToolStripSeparatorItem2.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem2.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem2.Name = "RadToolStripSeparatorItem2"
        Me.RadToolStripSeparatorItem2.Text = "RadToolStripSeparatorItem2"
        '
        'btnCut
        '
        Me.btnCut.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCut.CanFocus = True
        Me.btnCut.Image = CType(My.Resources.scissors2, System.Drawing.Image)
        Me.btnCut.Name = "btnCut"
        '
        'RadToolStripSeparatorItem3
        '
        Me.RadToolStripSeparatorItem3.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem3.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem3.Name = "RadToolStripSeparatorItem3"
        Me.RadToolStripSeparatorItem3.Text = "RadToolStripSeparatorItem3"
        '
        'btnCopy
        '
        Me.btnCopy.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopy.CanFocus = True
        Me.btnCopy.Image = CType(My.Resources.ed_copy, System.Drawing.Image)
        Me.btnCopy.Name = "btnCopy"
        '
        'RadToolStripSeparatorItem4
        '
        Me.RadToolStripSeparatorItem4.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem4.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem4.Name = "RadToolStripSeparatorItem4"
        Me.RadToolStripSeparatorItem4.Text = "RadToolStripSeparatorItem4"
        '
        'btnPaste
        '
        Me.btnPaste.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPaste.CanFocus = True
        Me.btnPaste.Image = CType(My.Resources.ed_paste, System.Drawing.Image)
        Me.btnPaste.Name = "btnPaste"
        '
        'RadToolStripSeparatorItem5
        '
        Me.RadToolStripSeparatorItem5.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem5.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem5.Name = "RadToolStripSeparatorItem5"
        Me.RadToolStripSeparatorItem5.Text = "RadToolStripSeparatorItem5"
        '
        'btnBold
        '
        Me.btnBold.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBold.CanFocus = True
        Me.btnBold.Image = CType(My.Resources.ed_format_bold, System.Drawing.Image)
        Me.btnBold.Name = "btnBold"
        '
        'RadToolStripSeparatorItem6
        '
        Me.RadToolStripSeparatorItem6.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem6.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem6.Name = "RadToolStripSeparatorItem6"
        Me.RadToolStripSeparatorItem6.Text = "RadToolStripSeparatorItem6"
        '
        'btnItalic
        '
        Me.btnItalic.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnItalic.CanFocus = True
        Me.btnItalic.Image = CType(My.Resources.ed_format_italic, System.Drawing.Image)
        Me.btnItalic.Name = "btnItalic"
        '
        'RadToolStripSeparatorItem7
        '
        Me.RadToolStripSeparatorItem7.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem7.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem7.Name = "RadToolStripSeparatorItem7"
        Me.RadToolStripSeparatorItem7.Text = "RadToolStripSeparatorItem7"
        '
        'btnUnderline
        '
        Me.btnUnderline.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUnderline.CanFocus = True
        Me.btnUnderline.Image = CType(My.Resources.ed_format_underline, System.Drawing.Image)
        Me.btnUnderline.Name = "btnUnderline"
        '
        'RadToolStripSeparatorItem8
        '
        Me.RadToolStripSeparatorItem8.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem8.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem8.Name = "RadToolStripSeparatorItem8"
        Me.RadToolStripSeparatorItem8.Text = "RadToolStripSeparatorItem8"
        '
        'btnLeft
        '
        Me.btnLeft.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLeft.CanFocus = True
        Me.btnLeft.Image = CType(My.Resources.ed_align_left, System.Drawing.Image)
        Me.btnLeft.Name = "btnLeft"
        '
        'btnCenter
        '
        Me.btnCenter.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCenter.CanFocus = True
        Me.btnCenter.Image = CType(My.Resources.ed_align_center, System.Drawing.Image)
        Me.btnCenter.Name = "btnCenter"
        '
        'btnRight
        '
        Me.btnRight.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRight.CanFocus = True
        Me.btnRight.Image = CType(My.Resources.ed_align_right, System.Drawing.Image)
        Me.btnRight.Name = "btnRight"
        '
        'RadToolStripSeparatorItem9
        '
        Me.RadToolStripSeparatorItem9.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem9.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem9.Name = "RadToolStripSeparatorItem9"
        Me.RadToolStripSeparatorItem9.Text = "RadToolStripSeparatorItem9"
        '
        'btnBullet
        '
        Me.btnBullet.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBullet.CanFocus = True
        Me.btnBullet.Image = CType(My.Resources.ed_list_bullet, System.Drawing.Image)
        Me.btnBullet.Name = "btnBullet"
        '
        'RadToolStripSeparatorItem10
        '
        Me.RadToolStripSeparatorItem10.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem10.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem10.Name = "RadToolStripSeparatorItem10"
        Me.RadToolStripSeparatorItem10.Text = "RadToolStripSeparatorItem10"
        '
        'btnFontStyle
        '
        Me.btnFontStyle.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFontStyle.CanFocus = True
        Me.btnFontStyle.Image = CType(My.Resources.P_TypeHoriz_Lg_N2, System.Drawing.Image)
        Me.btnFontStyle.Name = "btnFontStyle"
        '
        'btnClose
        '
        Me.btnClose.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.CanFocus = True
        Me.btnClose.Image = CType(My.Resources.mnuExit, System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rtfNote
        '
        Me.rtfNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfNote.Location = New System.Drawing.Point(0, 78)
        Me.rtfNote.Name = "rtfNote"
        Me.rtfNote.Size = New System.Drawing.Size(732, 390)
        Me.rtfNote.TabIndex = 0
        Me.rtfNote.Text = ""
        '
        'cbPrivateNote
        '
        Me.cbPrivateNote.AutoSize = True
        Me.cbPrivateNote.Enabled = False
        Me.cbPrivateNote.Location = New System.Drawing.Point(13, 57)
        Me.cbPrivateNote.Name = "cbPrivateNote"
        Me.cbPrivateNote.Size = New System.Drawing.Size(85, 17)
        Me.cbPrivateNote.TabIndex = 25
        Me.cbPrivateNote.Text = "Private note"
        Me.cbPrivateNote.UseVisualStyleBackColor = True
        '
        'frmNotesEditor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(732, 466)
        Me.Controls.Add(Me.cbPrivateNote)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.lnkSharedNotes)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.rtfNote)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmNotesEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Text Editor"
        CType(Me.MenuStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtfNote As System.Windows.Forms.RichTextBox
    Friend WithEvents FontDlg As System.Windows.Forms.FontDialog
    Friend WithEvents opd1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As Telerik.WinControls.UI.RadMenu
    Friend WithEvents mnuFile As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuSave As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuClose As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuEdit As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuCut As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuCopy As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuPaste As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuFormat As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuBold As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuItalic As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuUnderline As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuLeft As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuCenter As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuRight As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuBullet As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuFont As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuOpen As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripSeparator2 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ToolStripSeparator3 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ToolStripSeparator4 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnOpen As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnCut As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem3 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnCopy As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem4 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnPaste As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem5 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnBold As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem6 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnItalic As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem7 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnUnderline As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem8 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnLeft As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnCenter As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnRight As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem9 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnBullet As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem10 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnFontStyle As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents cbPrivateNote As System.Windows.Forms.CheckBox
    Friend WithEvents lnkSharedNotes As System.Windows.Forms.LinkLabel
End Class

Partial Class frmFamilyTree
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents XpCaptionPane3 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents chkFilter As System.Windows.Forms.CheckBox
    Friend WithEvents lnkDefine As System.Windows.Forms.LinkLabel
    Friend WithEvents lstSearch As GlacialComponents.Controls.GlacialList
    Friend WithEvents txtSearchString As System.Windows.Forms.TextBox
    Friend WithEvents cboSearchFor As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlDestination As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents dlColor As System.Windows.Forms.ColorDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optSuns_Descendant As System.Windows.Forms.RadioButton
    Friend WithEvents optCombination As System.Windows.Forms.RadioButton
    Friend WithEvents optAllPersons As System.Windows.Forms.RadioButton
    Friend WithEvents optBloodRelatives As System.Windows.Forms.RadioButton
    Friend WithEvents optTree_Ancestor As System.Windows.Forms.RadioButton
    Friend WithEvents optSuns_Ancestor As System.Windows.Forms.RadioButton
    Friend WithEvents optTree_Descendant As System.Windows.Forms.RadioButton
    Friend WithEvents optPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents optScreen As System.Windows.Forms.RadioButton
    Friend WithEvents Tab1 As System.Windows.Forms.TabControl
    Friend WithEvents lblField As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblOptions As System.Windows.Forms.Label
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnBuildTreeView As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents cboFamilyTreeType As Telerik.WinControls.UI.RadDropDownButtonElement
    Friend WithEvents chkOptions As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn5 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn6 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn7 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.XpCaptionPane3 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.lblField = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblOptions = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.optTree_Ancestor = New System.Windows.Forms.RadioButton
        Me.optSuns_Ancestor = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.optTree_Descendant = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkOptions = New System.Windows.Forms.CheckBox
        Me.pnlDestination = New System.Windows.Forms.Panel
        Me.optPrinter = New System.Windows.Forms.RadioButton
        Me.optScreen = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.optBloodRelatives = New System.Windows.Forms.RadioButton
        Me.optCombination = New System.Windows.Forms.RadioButton
        Me.optAllPersons = New System.Windows.Forms.RadioButton
        Me.optSuns_Descendant = New System.Windows.Forms.RadioButton
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.chkFilter = New System.Windows.Forms.CheckBox
        Me.lnkDefine = New System.Windows.Forms.LinkLabel
        Me.lstSearch = New GlacialComponents.Controls.GlacialList
        Me.txtSearchString = New System.Windows.Forms.TextBox
        Me.cboSearchFor = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Tab1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dlColor = New System.Windows.Forms.ColorDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.btnBuildTreeView = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.cboFamilyTreeType = New Telerik.WinControls.UI.RadDropDownButtonElement
        Me.XpCaptionPane3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDestination.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        Me.Tab1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XpCaptionPane3
        '
        Me.XpCaptionPane3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        '
        '
        '
        Me.XpCaptionPane3.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane3.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane3.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane3.CaptionControl.Name = "caption"
        Me.XpCaptionPane3.CaptionControl.Size = New System.Drawing.Size(182, 17)
        Me.XpCaptionPane3.CaptionControl.TabIndex = 0
        Me.XpCaptionPane3.CaptionControl.Text = "Options"
        Me.XpCaptionPane3.CaptionText = "Options"
        Me.XpCaptionPane3.Controls.Add(Me.lblField)
        Me.XpCaptionPane3.Controls.Add(Me.Button1)
        Me.XpCaptionPane3.Controls.Add(Me.Panel1)
        Me.XpCaptionPane3.Controls.Add(Me.pnlDestination)
        Me.XpCaptionPane3.Controls.Add(Me.optBloodRelatives)
        Me.XpCaptionPane3.Controls.Add(Me.optCombination)
        Me.XpCaptionPane3.Controls.Add(Me.optAllPersons)
        Me.XpCaptionPane3.Controls.Add(Me.optSuns_Descendant)
        Me.XpCaptionPane3.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane3.Location = New System.Drawing.Point(4, 0)
        Me.XpCaptionPane3.Name = "XpCaptionPane3"
        Me.XpCaptionPane3.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane3.Size = New System.Drawing.Size(184, 446)
        Me.XpCaptionPane3.TabIndex = 4
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblField.Location = New System.Drawing.Point(92, 215)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(0, 13)
        Me.lblField.TabIndex = 251
        Me.lblField.Visible = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(86, 390)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 23)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "OK"
        Me.Button1.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblOptions)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.optTree_Ancestor)
        Me.Panel1.Controls.Add(Me.optSuns_Ancestor)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.optTree_Descendant)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.chkOptions)
        Me.Panel1.Location = New System.Drawing.Point(2, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(176, 170)
        Me.Panel1.TabIndex = 18
        '
        'lblOptions
        '
        Me.lblOptions.AutoSize = True
        Me.lblOptions.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptions.Location = New System.Drawing.Point(4, 126)
        Me.lblOptions.Name = "lblOptions"
        Me.lblOptions.Size = New System.Drawing.Size(50, 13)
        Me.lblOptions.TabIndex = 17
        Me.lblOptions.Text = "Options"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(1, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(174, 1)
        Me.Label7.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-2, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(174, 1)
        Me.Label2.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Suns"
        '
        'optTree_Ancestor
        '
        Me.optTree_Ancestor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optTree_Ancestor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTree_Ancestor.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTree_Ancestor.Location = New System.Drawing.Point(4, 26)
        Me.optTree_Ancestor.Name = "optTree_Ancestor"
        Me.optTree_Ancestor.Size = New System.Drawing.Size(168, 20)
        Me.optTree_Ancestor.TabIndex = 1
        Me.optTree_Ancestor.Text = "Ancestor of"
        '
        'optSuns_Ancestor
        '
        Me.optSuns_Ancestor.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optSuns_Ancestor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSuns_Ancestor.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSuns_Ancestor.Location = New System.Drawing.Point(4, 96)
        Me.optSuns_Ancestor.Name = "optSuns_Ancestor"
        Me.optSuns_Ancestor.Size = New System.Drawing.Size(168, 20)
        Me.optSuns_Ancestor.TabIndex = 7
        Me.optSuns_Ancestor.Text = "Ancestor of"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Trees"
        '
        'optTree_Descendant
        '
        Me.optTree_Descendant.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optTree_Descendant.Checked = True
        Me.optTree_Descendant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTree_Descendant.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTree_Descendant.Location = New System.Drawing.Point(4, 46)
        Me.optTree_Descendant.Name = "optTree_Descendant"
        Me.optTree_Descendant.Size = New System.Drawing.Size(168, 20)
        Me.optTree_Descendant.TabIndex = 3
        Me.optTree_Descendant.TabStop = True
        Me.optTree_Descendant.Text = "Descendant of"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(2, 186)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(174, 4)
        Me.Label6.TabIndex = 15
        '
        'chkOptions
        '
        Me.chkOptions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOptions.Location = New System.Drawing.Point(6, 142)
        Me.chkOptions.Name = "chkOptions"
        Me.chkOptions.Size = New System.Drawing.Size(166, 24)
        Me.chkOptions.TabIndex = 252
        Me.chkOptions.Text = "No Option for this selection"
        '
        'pnlDestination
        '
        Me.pnlDestination.Controls.Add(Me.optPrinter)
        Me.pnlDestination.Controls.Add(Me.optScreen)
        Me.pnlDestination.Controls.Add(Me.Label5)
        Me.pnlDestination.Location = New System.Drawing.Point(2, 238)
        Me.pnlDestination.Name = "pnlDestination"
        Me.pnlDestination.Size = New System.Drawing.Size(176, 66)
        Me.pnlDestination.TabIndex = 17
        Me.pnlDestination.Visible = False
        '
        'optPrinter
        '
        Me.optPrinter.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optPrinter.Enabled = False
        Me.optPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optPrinter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrinter.Location = New System.Drawing.Point(4, 44)
        Me.optPrinter.Name = "optPrinter"
        Me.optPrinter.Size = New System.Drawing.Size(168, 20)
        Me.optPrinter.TabIndex = 16
        Me.optPrinter.Text = "Printer"
        Me.optPrinter.Visible = False
        '
        'optScreen
        '
        Me.optScreen.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optScreen.Checked = True
        Me.optScreen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optScreen.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optScreen.Location = New System.Drawing.Point(4, 22)
        Me.optScreen.Name = "optScreen"
        Me.optScreen.Size = New System.Drawing.Size(168, 20)
        Me.optScreen.TabIndex = 11
        Me.optScreen.TabStop = True
        Me.optScreen.Text = "Screen"
        Me.optScreen.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Destination"
        Me.Label5.Visible = False
        '
        'optBloodRelatives
        '
        Me.optBloodRelatives.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optBloodRelatives.Enabled = False
        Me.optBloodRelatives.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optBloodRelatives.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBloodRelatives.Location = New System.Drawing.Point(6, 332)
        Me.optBloodRelatives.Name = "optBloodRelatives"
        Me.optBloodRelatives.Size = New System.Drawing.Size(168, 20)
        Me.optBloodRelatives.TabIndex = 5
        Me.optBloodRelatives.Text = "Blood Relatives"
        Me.optBloodRelatives.Visible = False
        '
        'optCombination
        '
        Me.optCombination.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optCombination.Enabled = False
        Me.optCombination.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optCombination.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCombination.Location = New System.Drawing.Point(8, 312)
        Me.optCombination.Name = "optCombination"
        Me.optCombination.Size = New System.Drawing.Size(168, 20)
        Me.optCombination.TabIndex = 4
        Me.optCombination.Text = "Combination"
        Me.optCombination.Visible = False
        '
        'optAllPersons
        '
        Me.optAllPersons.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optAllPersons.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllPersons.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAllPersons.Location = New System.Drawing.Point(2, 404)
        Me.optAllPersons.Name = "optAllPersons"
        Me.optAllPersons.Size = New System.Drawing.Size(168, 20)
        Me.optAllPersons.TabIndex = 0
        Me.optAllPersons.Text = "All Persons"
        Me.optAllPersons.Visible = False
        '
        'optSuns_Descendant
        '
        Me.optSuns_Descendant.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.optSuns_Descendant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSuns_Descendant.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSuns_Descendant.Location = New System.Drawing.Point(8, 354)
        Me.optSuns_Descendant.Name = "optSuns_Descendant"
        Me.optSuns_Descendant.Size = New System.Drawing.Size(168, 20)
        Me.optSuns_Descendant.TabIndex = 10
        Me.optSuns_Descendant.Text = "Descendant of"
        Me.optSuns_Descendant.Visible = False
        '
        'XpCaptionPane2
        '
        Me.XpCaptionPane2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        '
        '
        '
        Me.XpCaptionPane2.CaptionControl.Active = True
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(566, 17)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionControl.Text = "Include"
        Me.XpCaptionPane2.CaptionText = "Include"
        Me.XpCaptionPane2.Controls.Add(Me.chkFilter)
        Me.XpCaptionPane2.Controls.Add(Me.lnkDefine)
        Me.XpCaptionPane2.Controls.Add(Me.lstSearch)
        Me.XpCaptionPane2.Controls.Add(Me.txtSearchString)
        Me.XpCaptionPane2.Controls.Add(Me.cboSearchFor)
        Me.XpCaptionPane2.Controls.Add(Me.Label3)
        Me.XpCaptionPane2.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane2.Location = New System.Drawing.Point(190, 0)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane2.Size = New System.Drawing.Size(568, 446)
        Me.XpCaptionPane2.TabIndex = 5
        '
        'chkFilter
        '
        Me.chkFilter.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.chkFilter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilter.Location = New System.Drawing.Point(451, 33)
        Me.chkFilter.Name = "chkFilter"
        Me.chkFilter.Size = New System.Drawing.Size(63, 23)
        Me.chkFilter.TabIndex = 13
        Me.chkFilter.Text = "Filter"
        Me.chkFilter.Visible = False
        '
        'lnkDefine
        '
        Me.lnkDefine.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lnkDefine.AutoSize = True
        Me.lnkDefine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDefine.Location = New System.Drawing.Point(516, 37)
        Me.lnkDefine.Name = "lnkDefine"
        Me.lnkDefine.Size = New System.Drawing.Size(50, 13)
        Me.lnkDefine.TabIndex = 14
        Me.lnkDefine.TabStop = True
        Me.lnkDefine.Text = "Define..."
        Me.lnkDefine.Visible = False
        '
        'lstSearch
        '
        Me.lstSearch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lstSearch.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.ItemComparerType = CType(1, GlacialComponents.Controls.Common.ItemComparerTypes)
        GlColumn1.Name = "colPersonalID"
        GlColumn1.Text = "ID"
        GlColumn1.Width = 0
        GlColumn2.ItemComparerType = CType(1, GlacialComponents.Controls.Common.ItemComparerTypes)
        GlColumn2.Name = "ColID"
        GlColumn2.Text = "ID"
        GlColumn2.Width = 70
        GlColumn3.Name = "colFirstName"
        GlColumn3.Text = "Given Name"
        GlColumn3.Width = 150
        GlColumn4.Name = "colSurname"
        GlColumn4.Text = "Surname"
        GlColumn4.Width = 150
        GlColumn5.Name = "colBirthDate"
        GlColumn5.Text = "Birth Date"
        GlColumn6.Name = "colDeathDate"
        GlColumn6.Text = "Death Date "
        GlColumn7.Name = "colSex"
        GlColumn7.Text = ""
        GlColumn7.Visible = False
        GlColumn7.Width = 0
        Me.lstSearch.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1, GlColumn2, GlColumn3, GlColumn4, GlColumn5, GlColumn6, GlColumn7})
        Me.lstSearch.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSearch.GridLines = CType(2, GlacialComponents.Controls.GLGridLines)
        Me.lstSearch.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstSearch.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSearch.ImageList = Nothing
        Me.lstSearch.Location = New System.Drawing.Point(5, 61)
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSearch.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSearch.Size = New System.Drawing.Size(558, 379)
        Me.lstSearch.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstSearch.TabIndex = 23
        Me.lstSearch.Text = "GlacialList1"
        Me.lstSearch.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'txtSearchString
        '
        Me.txtSearchString.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtSearchString.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchString.Location = New System.Drawing.Point(180, 35)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(268, 21)
        Me.txtSearchString.TabIndex = 22
        '
        'cboSearchFor
        '
        Me.cboSearchFor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchFor.Location = New System.Drawing.Point(73, 35)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(105, 21)
        Me.cboSearchFor.TabIndex = 21
        Me.cboSearchFor.Text = "ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Search For:"
        '
        'Tab1
        '
        Me.Tab1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Tab1.Controls.Add(Me.TabPage1)
        Me.Tab1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tab1.Location = New System.Drawing.Point(0, 26)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.SelectedIndex = 0
        Me.Tab1.Size = New System.Drawing.Size(766, 474)
        Me.Tab1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(758, 448)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Type"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.XpCaptionPane3)
        Me.Panel2.Controls.Add(Me.XpCaptionPane2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(758, 448)
        Me.Panel2.TabIndex = 6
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(766, 26)
        Me.RadToolStrip1.TabIndex = 11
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
        Me.RadToolStripItem1.[Class] = "ToolStripItem"
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.cboFamilyTreeType, Me.btnBuildTreeView, Me.RadToolStripSeparatorItem1, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'btnBuildTreeView
        '
        Me.btnBuildTreeView.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuildTreeView.CanFocus = True
        Me.btnBuildTreeView.Name = "btnBuildTreeView"
        Me.btnBuildTreeView.Text = "Build Family Tree"
        Me.btnBuildTreeView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'RadToolStripSeparatorItem1
        '
        Me.RadToolStripSeparatorItem1.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadToolStripSeparatorItem1.MinSize = New System.Drawing.Size(2, 0)
        Me.RadToolStripSeparatorItem1.Name = "RadToolStripSeparatorItem1"
        Me.RadToolStripSeparatorItem1.Text = "RadToolStripSeparatorItem1"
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
        'cboFamilyTreeType
        '
        Me.cboFamilyTreeType.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.cboFamilyTreeType.ArrowButtonMinSize = New System.Drawing.Size(12, 12)
        Me.cboFamilyTreeType.DropDownDirection = Telerik.WinControls.UI.RadDirection.Down
        Me.cboFamilyTreeType.ExpandArrowButton = False
        Me.cboFamilyTreeType.HasTwoColumnDropDown = False
        Me.cboFamilyTreeType.Name = "cboFamilyTreeType"
        Me.cboFamilyTreeType.Text = "RadDropDownButtonElement1"
        Me.cboFamilyTreeType.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'frmFamilyTree
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(766, 501)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.Tab1)
        Me.Name = "frmFamilyTree"
        Me.Text = "Family Tree"
        Me.XpCaptionPane3.ResumeLayout(False)
        Me.XpCaptionPane3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlDestination.ResumeLayout(False)
        Me.pnlDestination.PerformLayout()
        Me.XpCaptionPane2.ResumeLayout(False)
        Me.XpCaptionPane2.PerformLayout()
        Me.Tab1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

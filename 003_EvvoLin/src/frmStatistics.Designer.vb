<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatistics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRightPane As System.Windows.Forms.Panel
    Friend WithEvents txtSearchString As System.Windows.Forms.TextBox
    Friend WithEvents cboSearchFor As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstSearch As GlacialComponents.Controls.GlacialList
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents XpCaptionPane3 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents optTimeLines As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthOfDeath As System.Windows.Forms.RadioButton
    Friend WithEvents chkDistributedByYearOfBirth As System.Windows.Forms.CheckBox
    Friend WithEvents optMonthOfBirth As System.Windows.Forms.RadioButton
    Friend WithEvents optAgeAtLastChild As System.Windows.Forms.RadioButton
    Friend WithEvents optAgeAtFirstChild As System.Windows.Forms.RadioButton
    Friend WithEvents optAgeAtFirstMarriage As System.Windows.Forms.RadioButton
    Friend WithEvents optAgeOfDeath As System.Windows.Forms.RadioButton
    Friend WithEvents optDurationOfMarriage As System.Windows.Forms.RadioButton
    Friend WithEvents optChildrenPerMarriage As System.Windows.Forms.RadioButton
    Friend WithEvents lnkDefine As System.Windows.Forms.LinkLabel
    Friend WithEvents chkFilter As System.Windows.Forms.CheckBox
    Friend WithEvents optDescendant As System.Windows.Forms.RadioButton
    Friend WithEvents optAncestor As System.Windows.Forms.RadioButton
    Friend WithEvents optAllPersons As System.Windows.Forms.RadioButton
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnGenerateGraph As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim colPersonalID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colID As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colFirstName As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colSurname As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colBirthDate As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim colDeathDate As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.optTimeLines = New System.Windows.Forms.RadioButton
        Me.optMonthOfDeath = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkDistributedByYearOfBirth = New System.Windows.Forms.CheckBox
        Me.optMonthOfBirth = New System.Windows.Forms.RadioButton
        Me.optAgeAtLastChild = New System.Windows.Forms.RadioButton
        Me.optAgeAtFirstChild = New System.Windows.Forms.RadioButton
        Me.optAgeAtFirstMarriage = New System.Windows.Forms.RadioButton
        Me.optAgeOfDeath = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.optDurationOfMarriage = New System.Windows.Forms.RadioButton
        Me.optChildrenPerMarriage = New System.Windows.Forms.RadioButton
        Me.XpCaptionPane1 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.pnlRightPane = New System.Windows.Forms.Panel
        Me.lnkDefine = New System.Windows.Forms.LinkLabel
        Me.chkFilter = New System.Windows.Forms.CheckBox
        Me.optDescendant = New System.Windows.Forms.RadioButton
        Me.optAncestor = New System.Windows.Forms.RadioButton
        Me.optAllPersons = New System.Windows.Forms.RadioButton
        Me.lstSearch = New GlacialComponents.Controls.GlacialList
        Me.txtSearchString = New System.Windows.Forms.TextBox
        Me.cboSearchFor = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.XpCaptionPane2 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.XpCaptionPane3 = New SteepValley.Windows.Forms.XPCaptionPane
        Me.RadToolStrip1 = New Telerik.WinControls.UI.RadToolStrip
        Me.RadToolStripElement1 = New Telerik.WinControls.UI.RadToolStripElement
        Me.RadToolStripItem1 = New Telerik.WinControls.UI.RadToolStripItem
        Me.btnGenerateGraph = New Telerik.WinControls.UI.RadButtonElement
        Me.RadToolStripSeparatorItem1 = New Telerik.WinControls.UI.RadToolStripSeparatorItem
        Me.btnClose = New Telerik.WinControls.UI.RadButtonElement
        Me.XpCaptionPane1.SuspendLayout()
        Me.XpCaptionPane2.SuspendLayout()
        Me.XpCaptionPane3.SuspendLayout()
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optTimeLines
        '
        Me.optTimeLines.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optTimeLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTimeLines.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTimeLines.Location = New System.Drawing.Point(6, 248)
        Me.optTimeLines.Name = "optTimeLines"
        Me.optTimeLines.Size = New System.Drawing.Size(172, 22)
        Me.optTimeLines.TabIndex = 11
        Me.optTimeLines.Text = "Timelines"
        '
        'optMonthOfDeath
        '
        Me.optMonthOfDeath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optMonthOfDeath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optMonthOfDeath.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMonthOfDeath.Location = New System.Drawing.Point(6, 226)
        Me.optMonthOfDeath.Name = "optMonthOfDeath"
        Me.optMonthOfDeath.Size = New System.Drawing.Size(172, 22)
        Me.optMonthOfDeath.TabIndex = 10
        Me.optMonthOfDeath.Text = "Month of Death"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(4, 198)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(174, 1)
        Me.Label2.TabIndex = 9
        '
        'chkDistributedByYearOfBirth
        '
        Me.chkDistributedByYearOfBirth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDistributedByYearOfBirth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDistributedByYearOfBirth.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDistributedByYearOfBirth.Location = New System.Drawing.Point(6, 170)
        Me.chkDistributedByYearOfBirth.Name = "chkDistributedByYearOfBirth"
        Me.chkDistributedByYearOfBirth.Size = New System.Drawing.Size(172, 24)
        Me.chkDistributedByYearOfBirth.TabIndex = 8
        Me.chkDistributedByYearOfBirth.Text = "Distributed By Year Of Birth"
        '
        'optMonthOfBirth
        '
        Me.optMonthOfBirth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optMonthOfBirth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optMonthOfBirth.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMonthOfBirth.Location = New System.Drawing.Point(6, 204)
        Me.optMonthOfBirth.Name = "optMonthOfBirth"
        Me.optMonthOfBirth.Size = New System.Drawing.Size(172, 22)
        Me.optMonthOfBirth.TabIndex = 7
        Me.optMonthOfBirth.Text = "Month of Birth"
        '
        'optAgeAtLastChild
        '
        Me.optAgeAtLastChild.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAgeAtLastChild.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAgeAtLastChild.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAgeAtLastChild.Location = New System.Drawing.Point(6, 148)
        Me.optAgeAtLastChild.Name = "optAgeAtLastChild"
        Me.optAgeAtLastChild.Size = New System.Drawing.Size(172, 22)
        Me.optAgeAtLastChild.TabIndex = 6
        Me.optAgeAtLastChild.Text = "Age At Last Child"
        '
        'optAgeAtFirstChild
        '
        Me.optAgeAtFirstChild.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAgeAtFirstChild.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAgeAtFirstChild.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAgeAtFirstChild.Location = New System.Drawing.Point(6, 126)
        Me.optAgeAtFirstChild.Name = "optAgeAtFirstChild"
        Me.optAgeAtFirstChild.Size = New System.Drawing.Size(172, 22)
        Me.optAgeAtFirstChild.TabIndex = 5
        Me.optAgeAtFirstChild.Text = "Age At First Child"
        '
        'optAgeAtFirstMarriage
        '
        Me.optAgeAtFirstMarriage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAgeAtFirstMarriage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAgeAtFirstMarriage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAgeAtFirstMarriage.Location = New System.Drawing.Point(6, 104)
        Me.optAgeAtFirstMarriage.Name = "optAgeAtFirstMarriage"
        Me.optAgeAtFirstMarriage.Size = New System.Drawing.Size(172, 22)
        Me.optAgeAtFirstMarriage.TabIndex = 4
        Me.optAgeAtFirstMarriage.Text = "Age At First Marriage"
        '
        'optAgeOfDeath
        '
        Me.optAgeOfDeath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAgeOfDeath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAgeOfDeath.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAgeOfDeath.Location = New System.Drawing.Point(6, 82)
        Me.optAgeOfDeath.Name = "optAgeOfDeath"
        Me.optAgeOfDeath.Size = New System.Drawing.Size(172, 22)
        Me.optAgeOfDeath.TabIndex = 3
        Me.optAgeOfDeath.Text = "Age Of Death"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(6, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(174, 1)
        Me.Label1.TabIndex = 2
        '
        'optDurationOfMarriage
        '
        Me.optDurationOfMarriage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optDurationOfMarriage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDurationOfMarriage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDurationOfMarriage.Location = New System.Drawing.Point(6, 50)
        Me.optDurationOfMarriage.Name = "optDurationOfMarriage"
        Me.optDurationOfMarriage.Size = New System.Drawing.Size(172, 22)
        Me.optDurationOfMarriage.TabIndex = 1
        Me.optDurationOfMarriage.Text = "Duration Of Marriage"
        '
        'optChildrenPerMarriage
        '
        Me.optChildrenPerMarriage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optChildrenPerMarriage.Checked = True
        Me.optChildrenPerMarriage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optChildrenPerMarriage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optChildrenPerMarriage.Location = New System.Drawing.Point(6, 28)
        Me.optChildrenPerMarriage.Name = "optChildrenPerMarriage"
        Me.optChildrenPerMarriage.Size = New System.Drawing.Size(172, 22)
        Me.optChildrenPerMarriage.TabIndex = 0
        Me.optChildrenPerMarriage.TabStop = True
        Me.optChildrenPerMarriage.Text = "Children Per Marriage"
        '
        'XpCaptionPane1
        '
        Me.XpCaptionPane1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpCaptionPane1.CaptionControl.Active = True
        Me.XpCaptionPane1.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane1.CaptionControl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane1.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane1.CaptionControl.Name = "caption"
        Me.XpCaptionPane1.CaptionControl.Size = New System.Drawing.Size(172, 20)
        Me.XpCaptionPane1.CaptionControl.TabIndex = 0
        Me.XpCaptionPane1.CaptionControl.Text = "Numbers"
        Me.XpCaptionPane1.CaptionText = "Numbers"
        Me.XpCaptionPane1.Controls.Add(Me.RadioButton11)
        Me.XpCaptionPane1.Controls.Add(Me.RadioButton10)
        Me.XpCaptionPane1.Controls.Add(Me.pnlRightPane)
        Me.XpCaptionPane1.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane1.Location = New System.Drawing.Point(4, 274)
        Me.XpCaptionPane1.Name = "XpCaptionPane1"
        Me.XpCaptionPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane1.Size = New System.Drawing.Size(174, 92)
        Me.XpCaptionPane1.TabIndex = 1
        Me.XpCaptionPane1.Visible = False
        '
        'RadioButton11
        '
        Me.RadioButton11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton11.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton11.Location = New System.Drawing.Point(6, 50)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(148, 22)
        Me.RadioButton11.TabIndex = 9
        Me.RadioButton11.Text = "Amount"
        '
        'RadioButton10
        '
        Me.RadioButton10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButton10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioButton10.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton10.Location = New System.Drawing.Point(6, 26)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(148, 22)
        Me.RadioButton10.TabIndex = 8
        Me.RadioButton10.Text = "Percent"
        '
        'pnlRightPane
        '
        Me.pnlRightPane.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRightPane.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlRightPane.Location = New System.Drawing.Point(1, 1)
        Me.pnlRightPane.Name = "pnlRightPane"
        Me.pnlRightPane.Size = New System.Drawing.Size(172, 90)
        Me.pnlRightPane.TabIndex = 1
        '
        'lnkDefine
        '
        Me.lnkDefine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkDefine.AutoSize = True
        Me.lnkDefine.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDefine.Location = New System.Drawing.Point(468, 100)
        Me.lnkDefine.Name = "lnkDefine"
        Me.lnkDefine.Size = New System.Drawing.Size(50, 13)
        Me.lnkDefine.TabIndex = 14
        Me.lnkDefine.TabStop = True
        Me.lnkDefine.Text = "Define..."
        Me.lnkDefine.Visible = False
        '
        'chkFilter
        '
        Me.chkFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFilter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFilter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilter.Location = New System.Drawing.Point(403, 96)
        Me.chkFilter.Name = "chkFilter"
        Me.chkFilter.Size = New System.Drawing.Size(63, 23)
        Me.chkFilter.TabIndex = 13
        Me.chkFilter.Text = "Filter"
        Me.chkFilter.Visible = False
        '
        'optDescendant
        '
        Me.optDescendant.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optDescendant.Enabled = False
        Me.optDescendant.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDescendant.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDescendant.Location = New System.Drawing.Point(7, 72)
        Me.optDescendant.Name = "optDescendant"
        Me.optDescendant.Size = New System.Drawing.Size(507, 22)
        Me.optDescendant.TabIndex = 12
        Me.optDescendant.Text = "Descendant of"
        '
        'optAncestor
        '
        Me.optAncestor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAncestor.Enabled = False
        Me.optAncestor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAncestor.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAncestor.Location = New System.Drawing.Point(7, 50)
        Me.optAncestor.Name = "optAncestor"
        Me.optAncestor.Size = New System.Drawing.Size(507, 22)
        Me.optAncestor.TabIndex = 11
        Me.optAncestor.Text = "Ancestor of"
        '
        'optAllPersons
        '
        Me.optAllPersons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAllPersons.Checked = True
        Me.optAllPersons.Enabled = False
        Me.optAllPersons.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAllPersons.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAllPersons.Location = New System.Drawing.Point(7, 28)
        Me.optAllPersons.Name = "optAllPersons"
        Me.optAllPersons.Size = New System.Drawing.Size(507, 22)
        Me.optAllPersons.TabIndex = 10
        Me.optAllPersons.TabStop = True
        Me.optAllPersons.Text = "All Persons"
        '
        'lstSearch
        '
        Me.lstSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSearch.BackColor = System.Drawing.SystemColors.Window
        colPersonalID.ItemComparerType = CType(1, GlacialComponents.Controls.Common.ItemComparerTypes)
        colPersonalID.Name = "colPersonalID"
        colPersonalID.Text = "ID"
        colPersonalID.Width = 0
        colID.ItemComparerType = CType(1, GlacialComponents.Controls.Common.ItemComparerTypes)
        colID.Name = "ID"
        colID.Text = "ID"
        colID.Width = 70
        colFirstName.Name = "colFirstName"
        colFirstName.Text = "Given Name"
        colFirstName.Width = 150
        colSurname.Name = "colSurname"
        colSurname.Text = "Surname"
        colSurname.Width = 150
        colBirthDate.Name = "BirthDate"
        colBirthDate.Text = "BirthDate"
        colDeathDate.Name = "DeathDate"
        colDeathDate.Text = "DeathDate"
        Me.lstSearch.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {colPersonalID, colID, colFirstName, colSurname, colBirthDate, colDeathDate})
        Me.lstSearch.ControlStyle = CType(1, GlacialComponents.Controls.GLControlStyles)
        Me.lstSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSearch.GridLines = CType(2, GlacialComponents.Controls.GLGridLines)
        Me.lstSearch.GridLineStyle = CType(1, GlacialComponents.Controls.GLGridLineStyles)
        Me.lstSearch.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstSearch.ImageList = Nothing
        Me.lstSearch.Location = New System.Drawing.Point(5, 123)
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstSearch.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstSearch.Size = New System.Drawing.Size(510, 240)
        Me.lstSearch.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstSearch.TabIndex = 23
        Me.lstSearch.Text = "GlacialList1"
        Me.lstSearch.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'txtSearchString
        '
        Me.txtSearchString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchString.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchString.Location = New System.Drawing.Point(180, 98)
        Me.txtSearchString.Name = "txtSearchString"
        Me.txtSearchString.Size = New System.Drawing.Size(220, 21)
        Me.txtSearchString.TabIndex = 22
        '
        'cboSearchFor
        '
        Me.cboSearchFor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchFor.Items.AddRange(New Object() {"ID", "Given Name", "Surname"})
        Me.cboSearchFor.Location = New System.Drawing.Point(73, 98)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(105, 21)
        Me.cboSearchFor.TabIndex = 21
        Me.cboSearchFor.Text = "ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Search For:"
        '
        'XpCaptionPane2
        '
        Me.XpCaptionPane2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpCaptionPane2.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane2.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane2.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane2.CaptionControl.Name = "caption"
        Me.XpCaptionPane2.CaptionControl.Size = New System.Drawing.Size(518, 18)
        Me.XpCaptionPane2.CaptionControl.TabIndex = 0
        Me.XpCaptionPane2.CaptionControl.Text = "Include"
        Me.XpCaptionPane2.CaptionText = "Include"
        Me.XpCaptionPane2.Controls.Add(Me.optAllPersons)
        Me.XpCaptionPane2.Controls.Add(Me.optAncestor)
        Me.XpCaptionPane2.Controls.Add(Me.optDescendant)
        Me.XpCaptionPane2.Controls.Add(Me.chkFilter)
        Me.XpCaptionPane2.Controls.Add(Me.lnkDefine)
        Me.XpCaptionPane2.Controls.Add(Me.lstSearch)
        Me.XpCaptionPane2.Controls.Add(Me.txtSearchString)
        Me.XpCaptionPane2.Controls.Add(Me.cboSearchFor)
        Me.XpCaptionPane2.Controls.Add(Me.Label3)
        Me.XpCaptionPane2.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane2.Location = New System.Drawing.Point(190, 30)
        Me.XpCaptionPane2.Name = "XpCaptionPane2"
        Me.XpCaptionPane2.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane2.Size = New System.Drawing.Size(520, 370)
        Me.XpCaptionPane2.TabIndex = 1
        '
        'XpCaptionPane3
        '
        Me.XpCaptionPane3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)), System.Windows.Forms.AnchorStyles)
        Me.XpCaptionPane3.CaptionControl.Active = True
        Me.XpCaptionPane3.CaptionControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.XpCaptionPane3.CaptionControl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XpCaptionPane3.CaptionControl.Location = New System.Drawing.Point(1, 1)
        Me.XpCaptionPane3.CaptionControl.Name = "caption"
        Me.XpCaptionPane3.CaptionControl.Size = New System.Drawing.Size(182, 18)
        Me.XpCaptionPane3.CaptionControl.TabIndex = 0
        Me.XpCaptionPane3.CaptionControl.Text = "Options"
        Me.XpCaptionPane3.CaptionText = "Options"
        Me.XpCaptionPane3.Controls.Add(Me.optChildrenPerMarriage)
        Me.XpCaptionPane3.Controls.Add(Me.optDurationOfMarriage)
        Me.XpCaptionPane3.Controls.Add(Me.Label1)
        Me.XpCaptionPane3.Controls.Add(Me.optAgeAtLastChild)
        Me.XpCaptionPane3.Controls.Add(Me.optAgeAtFirstChild)
        Me.XpCaptionPane3.Controls.Add(Me.optAgeAtFirstMarriage)
        Me.XpCaptionPane3.Controls.Add(Me.optAgeOfDeath)
        Me.XpCaptionPane3.Controls.Add(Me.chkDistributedByYearOfBirth)
        Me.XpCaptionPane3.Controls.Add(Me.optMonthOfDeath)
        Me.XpCaptionPane3.Controls.Add(Me.Label2)
        Me.XpCaptionPane3.Controls.Add(Me.optMonthOfBirth)
        Me.XpCaptionPane3.Controls.Add(Me.optTimeLines)
        Me.XpCaptionPane3.Controls.Add(Me.XpCaptionPane1)
        Me.XpCaptionPane3.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XpCaptionPane3.Location = New System.Drawing.Point(2, 30)
        Me.XpCaptionPane3.Name = "XpCaptionPane3"
        Me.XpCaptionPane3.Padding = New System.Windows.Forms.Padding(1)
        Me.XpCaptionPane3.Size = New System.Drawing.Size(184, 370)
        Me.XpCaptionPane3.TabIndex = 2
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
        Me.RadToolStrip1.Size = New System.Drawing.Size(712, 26)
        Me.RadToolStrip1.TabIndex = 3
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
        Me.RadToolStripItem1.Items.AddRange(New Telerik.WinControls.RadItem() {Me.btnGenerateGraph, Me.RadToolStripSeparatorItem1, Me.btnClose})
        Me.RadToolStripItem1.Key = "0"
        Me.RadToolStripItem1.MinSize = New System.Drawing.Size(25, 21)
        Me.RadToolStripItem1.Name = "RadToolStripItem1"
        Me.RadToolStripItem1.Text = "tools"
        '
        'btnGenerateGraph
        '
        Me.btnGenerateGraph.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGenerateGraph.CanFocus = True
        Me.btnGenerateGraph.Name = "btnGenerateGraph"
        Me.btnGenerateGraph.Text = "RadButtonElement1"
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
        Me.btnClose.Text = "close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmStatistics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(712, 405)
        Me.Controls.Add(Me.RadToolStrip1)
        Me.Controls.Add(Me.XpCaptionPane3)
        Me.Controls.Add(Me.XpCaptionPane2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmStatistics"
        Me.Text = "Statistics"
        Me.XpCaptionPane1.ResumeLayout(False)
        Me.XpCaptionPane2.ResumeLayout(False)
        Me.XpCaptionPane2.PerformLayout()
        Me.XpCaptionPane3.ResumeLayout(False)
        CType(Me.RadToolStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

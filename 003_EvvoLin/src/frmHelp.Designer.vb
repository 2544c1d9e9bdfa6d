<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lnkEvvoLin As System.Windows.Forms.LinkLabel
    Friend WithEvents lblIndividual As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents lblGedcom As System.Windows.Forms.LinkLabel
    Friend WithEvents lblFamily As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPrintouts As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents rtfHelp As RichTextBoxEx
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTools As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSearch As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWebPage As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmHelp))
        Me.lnkEvvoLin = New System.Windows.Forms.LinkLabel()
        Me.lblIndividual = New System.Windows.Forms.LinkLabel()
        Me.lblDatabase = New System.Windows.Forms.LinkLabel()
        Me.lblGedcom = New System.Windows.Forms.LinkLabel()
        Me.lblFamily = New System.Windows.Forms.LinkLabel()
        Me.lblTools = New System.Windows.Forms.LinkLabel()
        Me.lblPrintouts = New System.Windows.Forms.LinkLabel()
        Me.lblSearch = New System.Windows.Forms.LinkLabel()
        Me.lblWebPage = New System.Windows.Forms.LinkLabel()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.rtfHelp = New RichTextBoxEx()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lnkEvvoLin
        '
        Me.lnkEvvoLin.AutoSize = True
        Me.lnkEvvoLin.Location = New System.Drawing.Point(21, 308)
        Me.lnkEvvoLin.Name = "lnkEvvoLin"
        Me.lnkEvvoLin.Size = New System.Drawing.Size(64, 16)
        Me.lnkEvvoLin.TabIndex = 14
        Me.lnkEvvoLin.TabStop = True
        Me.lnkEvvoLin.Text = "WinFamily"
        '
        'lblIndividual
        '
        Me.lblIndividual.AutoSize = True
        Me.lblIndividual.Location = New System.Drawing.Point(21, 138)
        Me.lblIndividual.Name = "lblIndividual"
        Me.lblIndividual.Size = New System.Drawing.Size(52, 16)
        Me.lblIndividual.TabIndex = 7
        Me.lblIndividual.TabStop = True
        Me.lblIndividual.Text = "Individual"
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(21, 36)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(53, 16)
        Me.lblDatabase.TabIndex = 3
        Me.lblDatabase.TabStop = True
        Me.lblDatabase.Text = "Database"
        '
        'lblGedcom
        '
        Me.lblGedcom.AutoSize = True
        Me.lblGedcom.Location = New System.Drawing.Point(21, 104)
        Me.lblGedcom.Name = "lblGedcom"
        Me.lblGedcom.Size = New System.Drawing.Size(126, 16)
        Me.lblGedcom.TabIndex = 6
        Me.lblGedcom.TabStop = True
        Me.lblGedcom.Text = "Import/Export GEDCOM"
        '
        'lblFamily
        '
        Me.lblFamily.AutoSize = True
        Me.lblFamily.Location = New System.Drawing.Point(21, 70)
        Me.lblFamily.Name = "lblFamily"
        Me.lblFamily.Size = New System.Drawing.Size(38, 16)
        Me.lblFamily.TabIndex = 4
        Me.lblFamily.TabStop = True
        Me.lblFamily.Text = "Family"
        '
        'lblTools
        '
        Me.lblTools.AutoSize = True
        Me.lblTools.Location = New System.Drawing.Point(21, 240)
        Me.lblTools.Name = "lblTools"
        Me.lblTools.Size = New System.Drawing.Size(32, 16)
        Me.lblTools.TabIndex = 13
        Me.lblTools.TabStop = True
        Me.lblTools.Text = "Tools"
        '
        'lblPrintouts
        '
        Me.lblPrintouts.AutoSize = True
        Me.lblPrintouts.Location = New System.Drawing.Point(21, 172)
        Me.lblPrintouts.Name = "lblPrintouts"
        Me.lblPrintouts.Size = New System.Drawing.Size(49, 16)
        Me.lblPrintouts.TabIndex = 10
        Me.lblPrintouts.TabStop = True
        Me.lblPrintouts.Text = "Printouts"
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(21, 206)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(40, 16)
        Me.lblSearch.TabIndex = 11
        Me.lblSearch.TabStop = True
        Me.lblSearch.Text = "Search"
        '
        'lblWebPage
        '
        Me.lblWebPage.AutoSize = True
        Me.lblWebPage.Location = New System.Drawing.Point(21, 274)
        Me.lblWebPage.Name = "lblWebPage"
        Me.lblWebPage.Size = New System.Drawing.Size(54, 16)
        Me.lblWebPage.TabIndex = 12
        Me.lblWebPage.TabStop = True
        Me.lblWebPage.Text = "WebPage"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(8, 24)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(440, 20)
        Me.txtSearch.TabIndex = 0
        Me.txtSearch.Text = ""
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(472, 24)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search"
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(40, 352)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        '
        'rtfHelp
        '
        Me.rtfHelp.AcceptsTab = True
        Me.rtfHelp.AutoWordSelection = True
        Me.rtfHelp.DetectUrls = False
        Me.rtfHelp.HideSelection = False
        Me.rtfHelp.Location = New System.Drawing.Point(200, 72)
        Me.rtfHelp.Name = "rtfHelp"
        Me.rtfHelp.ReadOnly = True
        Me.rtfHelp.ShowSelectionMargin = True
        Me.rtfHelp.Size = New System.Drawing.Size(560, 336)
        Me.rtfHelp.TabIndex = 6
        Me.rtfHelp.Text = ""
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSearch)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Location = New System.Drawing.Point(200, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 56)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblIndividual)
        Me.GroupBox2.Controls.Add(Me.lblDatabase)
        Me.GroupBox2.Controls.Add(Me.lblGedcom)
        Me.GroupBox2.Controls.Add(Me.lblFamily)
        Me.GroupBox2.Controls.Add(Me.lblTools)
        Me.GroupBox2.Controls.Add(Me.lblPrintouts)
        Me.GroupBox2.Controls.Add(Me.lnkEvvoLin)
        Me.GroupBox2.Controls.Add(Me.lblSearch)
        Me.GroupBox2.Controls.Add(Me.lblWebPage)
        Me.GroupBox2.Controls.Add(Me.btnPrint)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 400)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        '
        'frmHelp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(768, 414)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.rtfHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Help"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

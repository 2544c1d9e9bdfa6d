' Defines the designer-declared half of a form that hosts family records, and its constructor,
' which wires in a second form. The constructor runs InitializeComponent and saves the caller's
' individual record ID and name. It then creates a frmFamilyInfo, moves that form's pnlFamilyInfo
' panel into this form's own pnlFamilyInfo, and gives frmFamilyInfo a reference back to this form.
' After that, the two forms share one visible panel and can reach each other through their public
' fields. The many Public and private fields below hold state and message text that the
' constructor leaves at their declared defaults.
Imports System.Drawing.Imaging
Imports EvvoLin.CountryInfo
Imports EvvoLin.Macros
Imports WinFamily.WF_Utils
Imports EvvoLin.businessInfo.tblFamilyRecords
Imports EvvoLin.businessInfo.tblIndividualRecords
Imports EvvoLin.businessInfo.daoFamilyRecords
Imports EvvoLin.businessInfo.daoIndividualRecords
Imports EvvoLin.newFamily
Imports windowsInfo
Imports EvvoLin.frmIndividualRec
Imports EvvoLin.frmMain
Imports libDate
Imports GlacialComponents.Controls
Imports Telerik.WinControls.UI
Imports EvvoLin.Advertisements
Imports WF_Browser

Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (disposing True), and
        ' only if the designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's window handle and child controls are
        ' released either way.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents on these designer controls lets event handlers attach to them with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlFamilyInfo As System.Windows.Forms.Panel
    Friend WithEvents tabFamilies As System.Windows.Forms.TabControl
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuUp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDown As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlFamilyView As System.Windows.Forms.Panel
    Friend WithEvents btnDisM As System.Windows.Forms.Button
    Friend WithEvents btnEditM As System.Windows.Forms.Button
    Friend WithEvents btnAddM As System.Windows.Forms.Button
    ''' <summary>
    ''' The text boxes named from F and M letter sequences are declared here, but no code shown
    ''' reads or fills them.
    ''' </summary>
    Friend WithEvents txtFMMMF As System.Windows.Forms.TextBox
    Friend WithEvents txtFMMFM As System.Windows.Forms.TextBox
    Friend WithEvents txtFMMFF As System.Windows.Forms.TextBox
    Friend WithEvents txtFMMF As System.Windows.Forms.TextBox
    Friend WithEvents txtFMMM As System.Windows.Forms.TextBox
    Friend WithEvents txtFMM As System.Windows.Forms.TextBox
    Friend WithEvents txtFMFMM As System.Windows.Forms.TextBox
    Friend WithEvents txtFMFMF As System.Windows.Forms.TextBox
    Friend WithEvents txtFMFFM As System.Windows.Forms.TextBox
    Friend WithEvents txtFMFFF As System.Windows.Forms.TextBox
    Friend WithEvents txtFMFF As System.Windows.Forms.TextBox
    Friend WithEvents txtFMFM As System.Windows.Forms.TextBox
    Friend WithEvents txtFMF As System.Windows.Forms.TextBox
    Friend WithEvents txtFFMMM As System.Windows.Forms.TextBox
    Friend WithEvents txtFFMMF As System.Windows.Forms.TextBox
    Friend WithEvents txtFFMFM As System.Windows.Forms.TextBox
    Friend WithEvents txtFFMFF As System.Windows.Forms.TextBox
    Friend WithEvents txtFFMF As System.Windows.Forms.TextBox
    Friend WithEvents txtFFMM As System.Windows.Forms.TextBox
    Friend WithEvents txtFFM As System.Windows.Forms.TextBox
    Friend WithEvents txtFFFMM As System.Windows.Forms.TextBox
    Friend WithEvents txtFFFMF As System.Windows.Forms.TextBox
    Friend WithEvents txtFFFFM As System.Windows.Forms.TextBox
    Friend WithEvents txtFFFF As System.Windows.Forms.TextBox
    Friend WithEvents txtFFFM As System.Windows.Forms.TextBox
    Friend WithEvents txtFFF As System.Windows.Forms.TextBox
    Friend WithEvents txtF As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFFather As System.Windows.Forms.Label
    Friend WithEvents lblMFather As System.Windows.Forms.Label
    Friend WithEvents lblMMother As System.Windows.Forms.Label
    Friend WithEvents lblFather As System.Windows.Forms.Label
    Friend WithEvents txtM As System.Windows.Forms.TextBox
    Friend WithEvents lblMother As System.Windows.Forms.Label
    Friend WithEvents txtIndividual As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentIndividual As System.Windows.Forms.Label
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
    Friend WithEvents rdbUnconnected As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAllWomen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAllMen As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAllPerson As System.Windows.Forms.RadioButton
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A GlacialComponents list control, declared with the other search controls (combo box, text
    ''' box and radio buttons) in grpOptions.
    ''' </summary>
    Friend WithEvents lstIndividual As GlacialComponents.Controls.GlacialList
    Friend WithEvents btnAdPartner As System.Windows.Forms.Button
    ''' <summary>
    ''' btnPrintout, btnParentsLink and btnClose are Telerik button elements hosted inside this tool
    ''' strip, not standalone WinForms buttons.
    ''' </summary>
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents btnPrintout As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnParentsLink As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents btnAdChildren As System.Windows.Forms.Button

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Callers assign these form references. Only frmFamilyInfo is set in the constructor; the
    ''' others stay Nothing until set from outside.
    ''' </summary>
    Public frmMain As frmMain
    Public frmIndividualRec As frmIndividualRec
    Public frmpartnersadd As frmPartnersAdd = Nothing
    Public frmFamilyInfo As frmFamilyInfo = Nothing

    ''' <summary>
    ''' These Public fields start at 0 or False. stLinkageType has no initializer, so it is Nothing
    ''' until assigned.
    ''' </summary>
    Public iSpouseID As Integer = 0
    Public iFamID As Integer = 0
    Public stLinkageType As String
    Public boCancel As Boolean = False

    ''' <summary>
    ''' Public despite the underscore prefix, so other forms can read or set the family record ID
    ''' directly.
    ''' </summary>
    Public _FamilyRecordID As Integer = 0
#End Region

    ''' <summary>
    ''' Set only from the constructor argument; it stays 0 when the caller omits it.
    ''' </summary>
    Dim _IndividualRecordID As Integer = 0
    ''' <summary>
    ''' These message strings have no initializer and stay Nothing until code assigns them.
    ''' </summary>
    Dim stDisconnectedMsg As String
    Dim stConnectedPersons As String
    Dim stMustHave As String
    Dim stNoSex As String
    Dim stAlreadyExist As String
    Dim stWrongSex As String
    Dim stUndefinedSex As String
    Dim stSelectOnList As String
    Dim boOnFamilyView As Boolean = False
    ''' <summary>
    ''' In VB the bound 2 is the upper index, so this array has three elements, 0 to 2, all starting
    ''' at 0.
    ''' </summary>
    Dim iFamilyRecordID(2) As Integer
    Dim tblFamilyRecords As businessInfo.tblFamilyRecords

    ''' <summary>
    ''' With one As clause after several names, every name on the line gets that type. The three
    ''' DataSets start as Nothing.
    ''' </summary>
    Dim iParents3, iParents4, iParents5 As Integer
    Dim dsParents3, dsParents4, dsParents5 As DataSet
    Dim stObjectName, stSQL, stCurrentRecord, stExitCurrentModule, stWantToContinue As String
    ''' <summary>
    ''' Starts as String.Empty rather than Nothing. The constructor overwrites it with the stName
    ''' argument, whose default is also an empty string.
    ''' </summary>
    Dim _stName As String = String.Empty
    Dim stSex As String = String.Empty

    ''' <summary>
    ''' A new, empty DataTable with no columns. Columns must be added before rows are built into
    ''' dtrInFamily, which starts as Nothing.
    ''' </summary>
    Dim dtInFamily As New DataTable
    Dim dtrInFamily As DataRow
    Public FamID As Integer = 0

    ''' <summary>
    ''' Both parameters are optional, so New frmFamilies() gives an individual record ID of 0 and an
    ''' empty name.
    ''' </summary>
    Public Sub New(Optional ByVal IndividualRecordID As Integer = 0, Optional ByVal stName As String = "")
        InitializeComponent()
        _IndividualRecordID = IndividualRecordID
        _stName = stName
        Me.frmFamilyInfo = New frmFamilyInfo
        ' A control can have only one parent, so adding the panel here takes it off frmFamilyInfo
        ' and shows it inside this form instead.
        Me.pnlFamilyInfo.Controls.Add(Me.frmFamilyInfo.pnlFamilyInfo)
        Me.frmFamilyInfo.pnlFamilyInfo.Visible = True
        ' The back-reference lets frmFamilyInfo's code call into this frmFamilies instance.
        Me.frmFamilyInfo.frmFamilies = Me
        ' Dock Fill makes the moved panel resize with this form's pnlFamilyInfo host.
        Me.frmFamilyInfo.pnlFamilyInfo.Dock = DockStyle.Fill

        Me.pnlFamilyInfo.Controls.Add(Me.frmFamilyInfo.pnlFamilyInfo)
        ' The host panel is made visible so the embedded panel appears when the form is shown.
        Me.pnlFamilyInfo.Visible = True
    End Sub

End Class

' Main multi-document window of the application, declared across partial class files, with the
' designer controls, open child forms and current record selection all kept as fields here. The
' WithEvents fields hold the menu, left panel bar, toolbar and status strip elements. The public
' form fields and the relative id and flag fields are open to other forms, while the Dim fields
' stay private to this class. The constructor runs a fixed sequence: it updates a splash screen,
' builds the controls, calls Families(), and then closes the splash once everything has loaded.
Imports Microsoft.Win32
Imports System.Net.WebRequestMethods
Imports Telerik.WinControls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field lets Handles clauses in the partial class attach to whatever instance
    ''' is assigned to it, and assigning a new instance moves those handlers over, so these fields
    ''' should be replaced only through the designer code.
    ''' </summary>
    Friend WithEvents MdiClientController1 As Slusser.Components.MdiClientController
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents sfDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FBrowser As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' Telerik menu items and separators; the items with a trailing 2 sit alongside other menu
    ''' fields declared in the other part of the class.
    ''' </summary>
    Friend WithEvents mnuShowLeftPane As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuReports2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuPrintouts As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuHelp2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuHelpContent2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripSeparator25 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents mnuPurchase2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripSeparator26 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents mnuRegister2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripSeparator27 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents mnuUpdatefromLANTARA2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ToolStripSeparator28 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents mnuAboutWinFamily2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuSendLogAndDbToDevToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    ''' <summary>
    ''' Left navigation bar, with one group element per area (individuals, family, tree, websites,
    ''' search, printouts, statistics, import/export, database, options), plus label elements shown
    ''' inside some of the groups.
    ''' </summary>
    Friend WithEvents rpleftmenu As Telerik.WinControls.UI.RadPanelBar
    Friend WithEvents rpwinfamilycom As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpinividuals As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpfamily As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpfamilytree As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpwebsites As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpsearch As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpprintouts As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rlfamily1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents rlfamily3 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents rpstatistics As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpimportexport As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpdatabase As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rpoptions As Telerik.WinControls.UI.RadPanelBarGroupElement
    Friend WithEvents rlindividual1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents rlindividual2 As Telerik.WinControls.UI.RadLabelElement
    ''' <summary>
    ''' Toolbar built from one strip element; separators rbsep1 to rbsep8 are interleaved between
    ''' the buttons, so adding a button normally means adding a separator too.
    ''' </summary>
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents rbnew As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadMenuComboItem1 As Telerik.WinControls.UI.RadMenuComboItem
    Friend WithEvents RadMenuComboItem2 As Telerik.WinControls.UI.RadMenuComboItem
    Friend WithEvents RadMenuComboItem3 As Telerik.WinControls.UI.RadMenuComboItem
    Friend WithEvents RadMenuComboItem4 As Telerik.WinControls.UI.RadMenuComboItem
    Friend WithEvents rbsep1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rblabelfamily As Telerik.WinControls.UI.RadToolStripLabelElement
    Friend WithEvents rbddfamily As Telerik.WinControls.UI.RadDropDownButtonElement
    Friend WithEvents rbsep2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rbwinfamilycom As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents rbsep3 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rbindividual As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents rbsep4 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rbfamily As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents rbsep5 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rbfamilytree As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents rbsep6 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rbPrintouts As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents rbsep7 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rbwebpages As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents rbsep8 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rbdatabase As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents MenuStrip1 As Telerik.WinControls.UI.RadMenu
    Friend WithEvents Office2007SilverTheme1 As Telerik.WinControls.Themes.Office2007SilverTheme
    Friend WithEvents mnu_ImportWF7 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    ''' <summary>
    ''' Status strip that pairs a caption label and a data label for the language and the date
    ''' format, plus a separate label for a date.
    ''' </summary>
    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents rlLanguageCaption As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents rlLanguageData As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents rlDateformatCaption As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents rlDateformatData As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents rlDateformatDate As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents RadToolStripSeparatorItem2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents RadToolStripItem2 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents rlindividual3 As Telerik.WinControls.UI.RadLabelElement

    ''' <summary>
    ''' Child form references are Public so other forms can reach an open instance through this main
    ''' form, and each starts as Nothing until a form is assigned.
    ''' </summary>
    Public frmInputBox As frmInputBox = Nothing
    Public frmSwapFLName As frmSwapFLName = Nothing
    Public frmImportExport As frmImportExport = Nothing
    Public frmReports As frmReports = Nothing
    Public frmDatabase As frmDatabase = Nothing
    Public frmIndividualRec As frmIndividualRec = Nothing
    Public frmFamilies As frmFamilies = Nothing
    Public frmMasterSource As frmMasterSource = Nothing
    Public frmAddress As frmAddress = Nothing
    Public frmPlace As frmPlace = Nothing
    Public frmCompare As frmCompare = Nothing
    Public frmIEpage As frmIEpage = Nothing

    ''' <summary>
    ''' Flags naming which relative is being added, all False by default; the fields from motherid
    ''' on hold the matching record ids, with 0 meaning no record is set.
    ''' </summary>
    Public AddPartner As Boolean = False
    Public AddFather As Boolean = False
    Public AddFatherfather As Boolean = False
    Public AddFathermother As Boolean = False
    Public AddFathersmother As Boolean = False
    Public AddMothersFather As Boolean = False
    Public AddMothersmothers As Boolean = False
    Public AddMother As Boolean = False
    Public AddChildren As Boolean = False
    Public frmFamilyTree As frmFamilyTree = Nothing
    Public frmStatistics As frmStatistics = Nothing
    Public frmWebsite As frmWebsite = Nothing
    ''' <summary>
    ''' Counters of listed children and partners, starting at 0.
    ''' </summary>
    Public lstchildrencount As Integer = 0
    Public lstpartner As Integer = 0
    ''' <summary>
    ''' Has no initializer, so it is Nothing (not an empty string) until assigned, and any code
    ''' reading it must allow for that.
    ''' </summary>
    Public currentindi As String
    Public motherid As Integer = 0
    Public fatherid As Integer = 0
    Public fatherfatherid As Integer = 0
    Public mothermotherid As Integer = 0
    Public fathersmotherid As Integer = 0
    Public fathersid As Integer = 0
    Public mothersid As Integer = 0
    Public mothersfatherid As Integer = 0
    Public mothersmotherid As Integer = 0

    ''' <summary>
    ''' Dim at class level makes these Private, so unlike the Public form fields above, only code in
    ''' frmMain can reach these form instances.
    ''' </summary>
    Dim frmValidation As frmValidation = Nothing
    Dim frmCalendar As frmCalendar = Nothing
    Dim frmCommonAncestor As frmCommonAncestor = Nothing
    Dim frmPrintOutDesign As frmPrintOutDesign = Nothing
    Dim frmTreeDesign As frmTreeDesign = Nothing
    Dim frmOption As frmOptions = Nothing
    Dim frmSearch As frmSearch = Nothing
    Dim frmLogo As frmLogo = Nothing
    Dim frmPurchase As frmPurchase = Nothing
    Dim frmFiles As frmFiles = Nothing
    Dim frmAbout As frmAbout = Nothing
    Dim frmConvertDate As frmConvertDate = Nothing

    ''' <summary>
    ''' Private state flags, both False when the form is created.
    ''' </summary>
    Dim isRunning As Boolean = False
    Dim LoadTools As Boolean = False

    ''' <summary>
    ''' Ids for the current individual, family and spouse pair, all 0 at start and Public so other
    ''' forms can read or set the current selection.
    ''' </summary>
    Public _IndividualRecordID As Integer = 0
    Public FamID As Integer = 0
    Public HUSWIFEid As Integer = 0
    ''' <summary>
    ''' The only flag here that starts True.
    ''' </summary>
    Public boInstance As Boolean = True
    ''' <summary>
    ''' Private string fields with no initializer, so each stays Nothing until code in the class
    ''' assigns it.
    ''' </summary>
    Private stEnterFamilyName As String
    Private stCreatingNewFamily As String
    Private stNewFamily As String
    Private stPleaseConnect As String
    Private stNewFamilyCreated As String
    Private stSuccessfullySaved As String
    Private stDatabaseSaveAs As String
    Private stExitApplication As String
    ''' <summary>
    ''' The field initializer runs as part of construction before the body of Sub New, so the
    ''' language setting is read once per form instance, and later changes to the setting are not
    ''' seen by this field.
    ''' </summary>
    Private lang As String = appSettings.f("language")
    Private stHelpFile As String
    Private stCurrentRecord As String
    Private stExitCurrentModule As String
    Private stImportLogs As String
    Private stFileNotFound As String
    Private stAppName As String

    ''' <summary>
    ''' Builds the form while showing progress on the splash screen, in three stages: controls, then
    ''' data, then ready.
    ''' </summary>
    Public Sub New()
        ' Before InitializeComponent none of this form's own controls exist yet, so progress is
        ' shown only on the splash form.
        SplashFrm.Label1.Text = "Initializing"
        SplashFrm.Refresh()
        ' Refresh repaints the label right away, and DoEvents pumps pending messages so the splash
        ' stays drawn while the UI thread is busy with the work that follows.
        Application.DoEvents()
        InitializeComponent()
        ' Reached only after InitializeComponent returns, so the text marks the switch from
        ' building controls to loading data.
        SplashFrm.Label1.Text = "WinFamily 2009 loading data"
        SplashFrm.Refresh()
        Application.DoEvents()
        ' Called after InitializeComponent, so the controls and WithEvents fields have been
        ' created before Families() runs.
        Families()
        SplashFrm.Label1.Text = "WinFamily 2009 ready"
        SplashFrm.Refresh()
        ' Lets the ready text paint before the splash closes on the next line.
        Application.DoEvents()
        ' Closing here means the splash disappears before the constructor returns and before the
        ' main form is shown by its caller.
        SplashFrm.Close()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose (disposing True); the null
        ' check covers a form whose designer code never created a components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form dispose runs on both paths, whether disposing is True or False and whether
        ' or not components existed.
        MyBase.Dispose(disposing)
    End Sub

End Class

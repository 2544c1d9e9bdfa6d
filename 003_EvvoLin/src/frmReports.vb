' Holds the state of a Windows Forms reports window, along with the controls declared for its
' designer. It keeps references to two other forms, a set of DataTables, a collection and a few
' counters for image selection. The constructor builds the designer controls first and then
' creates the empty collection. Dispose frees the designer's component container before handing
' off to the base Form.
Imports System.Data.OleDb

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both form references start as Nothing and are Public, so outside code may assign them;
    ''' anything that reads them must handle Nothing until that happens.
    ''' </summary>
    Public frmMain As EvvoLin.frmMain = Nothing
    Public frmListPD As frmListPD = Nothing
    Private sTitle As String = String.Empty
    Private sPersonName As String = String.Empty
    Private frmPageSetup As frmPageSetup
    Private colIndividual As Collection
    ''' <summary>
    ''' These tables are declared without New, so they stay Nothing until something assigns them,
    ''' unlike DTList and DTIndex.
    ''' </summary>
    Private DTIndividual, DTFam As DataTable 'Indi Complete
    ''' <summary>
    ''' Field initializers run before the constructor body, so DTList exists as an empty table as
    ''' soon as the form is built.
    ''' </summary>
    Private DTList As DataTable = New DataTable
    Public DTEvent As DataTable 'Events from Indi Complete
    Private DTAttributes As DataTable
    Private DTNotes, DTAltNames As DataTable 'Attributes, Alt names, notes
    Private DTFamilyGroup As DataTable
    Private DTFamEvent As DataTable 'Marriage Data
    Private DTIndex As DataTable = New DataTable
    Private DTMissing As DataTable 'Table for Missing Info report
    Private dtMissingHeader As DataTable 'Table for Missing Info report
    Private DTAddress As DataTable 'Table for Persons Address
    Private DsMissingEvent As DataSet
    Private DTOverviewname As DataTable
    Private DTImgReport As DataTable
    Private DTSharedData As DataTable
    Private DTFixbook As DataTable
    Private DTImgData As DataTable
    Private bol As Boolean = False

    ''' <summary>
    ''' Initial image state: the counter begins at 1, the selection at 0, and drDTImageData is
    ''' Nothing.
    ''' </summary>
    Private ImgiCount As Integer = 1
    Private ImgSel As Integer = 0
    Private drDTImageData As DataRow

    ''' <summary>
    ''' WithEvents lets methods bind to these toolstrip controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents RadToolStrip1 As Telerik.WinControls.UI.RadToolStrip
    Friend WithEvents RadToolStripElement1 As Telerik.WinControls.UI.RadToolStripElement
    Friend WithEvents RadToolStripItem1 As Telerik.WinControls.UI.RadToolStripItem
    Friend WithEvents RadToolStripSeparatorItem1 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnShowPrintOuts As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadToolStripSeparatorItem2 As Telerik.WinControls.UI.RadToolStripSeparatorItem
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButtonElement

    Private sChild As String

    Public Sub New()
        InitializeComponent()
        ' The collection is created after InitializeComponent, so code running after construction
        ' finds an empty collection rather than Nothing.
        colIndividual = New Collection()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components.Dispose is skipped when the container was never
        ' created, and also when called from a finalizer with disposing False.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form is disposed on every call, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents fields are Nothing until assigned, and any Handles clause binds to
    ''' whichever control is placed in the field.
    ''' </summary>
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents lstIndividual As GlacialComponents.Controls.GlacialList
    Friend WithEvents tabPerson As System.Windows.Forms.TabPage
    Friend WithEvents cmbPerson As System.Windows.Forms.ComboBox
    Friend WithEvents tabPersonalDetail As System.Windows.Forms.TabPage
    Friend WithEvents TabControlPerson As System.Windows.Forms.TabControl
    Friend WithEvents pnlPersonalDetail As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents rdbIndex As System.Windows.Forms.RadioButton
    Friend WithEvents rdbList As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPersonal As System.Windows.Forms.RadioButton
    Friend WithEvents rdbWorksheet As System.Windows.Forms.RadioButton
    Friend WithEvents rdbWorksheetBlank As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMissing As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDescendant As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFamily As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRefMosaic As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPlace As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOverview As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFix As System.Windows.Forms.RadioButton
    Friend WithEvents rdbShared As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchString As System.Windows.Forms.TextBox
    Friend WithEvents cboSearchFor As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabPage As System.Windows.Forms.TabPage
    Friend WithEvents pnlPage As System.Windows.Forms.Panel
    Friend WithEvents lblmsg As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class

' Holds the control fields, working fields and lifetime methods of a Windows Forms form whose
' class is split across partial files. Controls are WithEvents fields, so any part of the class
' can bind handlers with Handles clauses. The plain fields keep state between those handlers for
' the life of one form instance. The constructor builds the form, and Dispose releases the
' component container before the base form cleans up.
Imports GlacialComponents
Imports System.Windows.Forms
Imports GlacialComponents.Controls
Imports WFTools
Imports ADOX

Partial Public Class frmCompare
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new control moves the attached handlers
    ''' from the old instance to the new one.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnlViewPortBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchView As System.Windows.Forms.Panel
    Friend WithEvents txtSearchString As System.Windows.Forms.TextBox
    Friend WithEvents cboSearchFor As System.Windows.Forms.ComboBox
    Friend WithEvents lstSearch As GlacialComponents.Controls.GlacialList
    Friend WithEvents XpCaptionPane2 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents grpListContent As System.Windows.Forms.GroupBox
    Friend WithEvents optAllPerson As System.Windows.Forms.RadioButton
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents optAllGivenName As System.Windows.Forms.RadioButton
    Friend WithEvents optAllCompleName As System.Windows.Forms.RadioButton
    Friend WithEvents optAllSurname As System.Windows.Forms.RadioButton
    Friend WithEvents AllNameContains As System.Windows.Forms.RadioButton
    Friend WithEvents txtName2 As System.Windows.Forms.TextBox
    Friend WithEvents txtName1 As System.Windows.Forms.TextBox
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents pnlViewPort As System.Windows.Forms.Panel
    Friend WithEvents pnlPersonal_Info As System.Windows.Forms.Panel
    Friend WithEvents tbrSIndMultimedia As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstSMultimedia As GlacialComponents.Controls.GlacialList
    Friend WithEvents tbrSIndSource As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstSIndSource As GlacialComponents.Controls.GlacialList
    Friend WithEvents tbrSIndAttributes As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstSIndAttributes As GlacialComponents.Controls.GlacialList
    Friend WithEvents tbrSIndEvents As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstSIndEvents As GlacialComponents.Controls.GlacialList
    Friend WithEvents tbrSIndNames As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lstSIndNames As GlacialComponents.Controls.GlacialList
    ''' <summary>
    ''' Unlike the other controls, this text box is Public, so code outside the assembly can read or
    ''' set it directly.
    ''' </summary>
    Public WithEvents txtSIndName As System.Windows.Forms.TextBox
    Friend WithEvents lblSIndName As System.Windows.Forms.Label
    Friend WithEvents chkSSex As System.Windows.Forms.CheckBox
    Friend WithEvents lblSSex As System.Windows.Forms.Label
    Friend WithEvents tbrSGeneralInfo As System.Windows.Forms.Panel
    Friend WithEvents txtSIndSex As System.Windows.Forms.TextBox
    Friend WithEvents SPicPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents CmnuLoadPerson As System.Windows.Forms.MenuItem
    Friend WithEvents CmnuOnSource As System.Windows.Forms.MenuItem
    Friend WithEvents CmnuOnDestination As System.Windows.Forms.MenuItem
    Friend WithEvents lstDIndNames As GlacialComponents.Controls.GlacialList
    Friend WithEvents lstDIndEvents As GlacialComponents.Controls.GlacialList

    ''' <summary>
    ''' This field has no initializer, so it stays Nothing until a caller assigns it, and code using
    ''' it must run after that.
    ''' </summary>
    Public frmMain As frmMain
    Dim boSource As Boolean = False
    Dim iIndividualRecordID As Integer
    ''' <summary>
    ''' A Short holds values only from -32768 to 32767, and by default VB raises OverflowException
    ''' past that range.
    ''' </summary>
    Dim iCnt As Short
    ''' <summary>
    ''' These strings have no initializer and start as Nothing. Concatenation treats them as empty,
    ''' but member calls on them throw until they are assigned.
    ''' </summary>
    Dim stSQL As String
    Dim stSelectOnList As String
    Dim stEnterDataSearch As String
    Dim stSelectIndividual As String
    Dim stCannotMerge As String
    Dim stSetSource As String
    Dim stSetDestination As String
    Dim stSourceToDestination As String
    Dim stSuccessfullyMerge As String
    Dim stPerson As String

    ''' <summary>
    ''' Each new form instance starts in the public_notes category.
    ''' </summary>
    Dim _NotesCategory As NotesCategory = NotesCategory.public_notes

    ''' <summary>
    ''' InitializeComponent runs first, so any setup added here belongs after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only on an explicit Dispose, not during
        ' finalization, and only when the container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call runs on both paths, so the base Form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class

' Holds the state behind a Windows Forms window for one individual record. The constructor takes
' up to three optional record IDs, stores them in private fields, and clears a shared change flag.
' The class keeps references to its main form and to several other forms, along with record IDs,
' SQL text, validation values and many message strings. Other members of the partial class read
' and write these fields.
Imports System.Data

Partial Public Class frmIndividualRec
  Inherits System.Windows.Forms.Form

  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' The other form references below start as Nothing and stay Nothing until something assigns
  ''' them.
  ''' </summary>
  Public frmMain As frmMain
  Public frmIndividualEvent As frmIndividualEvent = Nothing
  Public frmAttributes As frmAttributes = Nothing
  Public frmSourceCitation As frmSourceCitation = Nothing
  Public frmMultimedia As frmMultimedia = Nothing
  Public frmPersonalName As frmPersonalName = Nothing
  Public frmAddAddress As frmAddAddress = Nothing

  Public frmPartnersAdd As frmPartnersAdd = Nothing
  Private frmMasterSource As frmMasterSource = Nothing
  Private frmfamilies As frmFamilies = Nothing

#Region "Constructors"

  ''' <summary>
  ''' Each optional ID defaults to 0. InitializeComponent runs first so that the controls exist
  ''' before any other setup code.
  ''' </summary>
  Public Sub New(Optional ByVal FamilyRecordID As Integer = 0, _
                 Optional ByVal IndividualRecordID As Integer = 0, _
                 Optional ByVal SpouseToFamilyLinkID As Integer = 0)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    _FamilyRecordID = FamilyRecordID
    _IndividualRecordID = IndividualRecordID
    _SpouseTofamilyLinkID = SpouseToFamilyLinkID
    ' The _isChange flag on main is reset only after the IDs are stored.
    main._isChange = False
  End Sub

#End Region

  'Form overrides dispose to clean up the component list.
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The components container is released only when disposing is True and the container exists.
    ' The base Dispose still runs in every case.
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  ''' <summary>
  ''' These two fields are Shared, so every instance of this form reads and writes the same owner
  ''' values.
  ''' </summary>
  Public Shared _OwnerID As Integer = 0
  Public Shared _OwnerType As OwnerType = OwnerType.None

  Public _Source As SourceOwner
  Public _SourceOwner As SourceOwner
  Public _MultimediaOwner As MultimediaOwner

  Public _IndividualRecordID As Integer = 0
  Public _IndividualEventID As Integer = 0
  Public _PersonalNameID As Integer = 0
  ''' <summary>
  ''' Unlike the IDs above it, _SharedSourceID has no initializer and relies on the Integer default
  ''' of 0.
  ''' </summary>
  Public _SharedSourceID As Integer

  Public HusbWifeId As Integer = 0
  Public stSQL As String
  Public stSQL1 As String
  Public stSQL2 As String
  Public stSQL3 As String
  Public boCancel As Boolean = False
  Public stLinkageType As String
  Public test As Boolean = False
  Public iSpouseID As Integer
  Public iCnt As Integer
  Public iFamID As Integer
  Public cindi As String
  Public iAgeFather As Short = 0
  Public iValidationAgeFather As Short = 0
  Public SelFamID As Integer = 0
  Public iAgeMother As Short = 0
  Public iValidationAgeMother As Short = 0

  ''' <summary>
  ''' _isChangePhoto starts True while _isPhotoAvailable starts False.
  ''' </summary>
  Private _isChangePhoto As Boolean = True
  Private _IndividualAttributeID As Integer = 0
  Private _FamilyRecordID As Integer
  Private _SpouseTofamilyLinkID As Integer
  Private _EventID As Integer = 0
  Private _MultimediaRecordID As Integer = 0
  Private _MultimediaLinkID As Integer = 0
  Private _Tag As String = String.Empty
  Private _LastSelectedIndex As Object = Nothing
  Private _NotesCategory As NotesCategory = NotesCategory.public_notes
  Private _AddressID As Integer
  Private _isPhotoAvailable As Boolean = False
  Private _isChangeFullName As Boolean = False
  Private stErrorLoadingMultimedia As String
  Private stSelectOnList As String
  Private stName As String
  Private stDeleteCurrentRecord As String
  Private stAreYouSure As String
  Private stDelete As String
  Private stCurrentRecord As String
  Private stRemoveCurrentPhoto As String
  Private stExitCurrentModule As String
  Private stSaveCurrentRecord As String
  Private stRemovePhoto As String
  Private boOnFamilyView As Boolean = False
  Private stObjectName As String
  Private stWantToContinue As String
  ''' <summary>
  ''' dtInFamily is created with the form, so it starts as an empty table rather than Nothing.
  ''' </summary>
  Private dtInFamily As New DataTable
  Private stDisconnectMsg As String
  Private stDisconnectedMsg As String
  Private stConnectedPersons As String
  Private stMustHave As String
  Private stNoSex As String
  Private stAlreadyExist As String
  Private stWrongSex As String
  Private stUndefinedSex As String
  Private stSex As String = String.Empty
  Private dtrInFamily As DataRow
  ''' <summary>
  ''' In VB the bound 2 is the upper index, so this array holds three elements, indices 0 to 2.
  ''' </summary>
  Private iFamilyRecordID(2) As Integer

  ''' <summary>
  ''' These dates are kept as Strings, not Date values.
  ''' </summary>
  Public _BirthDate As String
  Public _ChristeningDate As String
  Public _DeathDate As String
  Public _BurialDate As String

End Class

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports Glacial = GlacialComponents.Controls

''' <summary>
''' This class is used for both the entry and editing of Families.
''' Namely, Marriages, Alternate Marriages, and Same-Sex Unions
''' </summary>
''' <remarks></remarks>
Partial Public Class frmFamilyInfo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlFamilyInfo As System.Windows.Forms.Panel
    Friend WithEvents XpCaptionPane1 As SteepValley.Windows.Forms.XPCaptionPane
    Friend WithEvents tbrIndMultimedia As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lnkInd_DeleteMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_EditMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_AddMultimedia As System.Windows.Forms.LinkLabel
    Friend WithEvents lstMultimedia As GlacialComponents.Controls.GlacialList
    Friend WithEvents tbrIndSource As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lnkInd_DeleteSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_EditSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_AddSource As System.Windows.Forms.LinkLabel
    Friend WithEvents lstIndSource As GlacialComponents.Controls.GlacialList
    Friend WithEvents tbrIndEvents As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents lnkInd_DeleteEvents As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_EditEvents As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInd_AddEvents As System.Windows.Forms.LinkLabel
    Friend WithEvents lstIndEvents As GlacialComponents.Controls.GlacialList
    Friend WithEvents pnlMarriageInfo As System.Windows.Forms.Panel
    Friend WithEvents tbrIndNotes As SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents pnlViewPort As System.Windows.Forms.Panel
    ''' <summary>
    ''' Controls ending in 1 belong to the marriage event row and those ending in 2 to the annulment
    ''' or divorce row, matching the lists filled in New.
    ''' </summary>
    Friend WithEvents txtDate2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDate1 As System.Windows.Forms.TextBox
    Friend WithEvents lnkEditEvent As System.Windows.Forms.LinkLabel
    Friend WithEvents cboPartners As MTGCComboBox
    Friend WithEvents lblPartners As System.Windows.Forms.Label
    Friend WithEvents cboAddress1 As MTGCComboBox

    Friend WithEvents cboAddress2 As MTGCComboBox

    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider

    Public _SourceOwner As SourceOwner
    Public _MultimediaOwner As MultimediaOwner

    Public frmFamilies As frmFamilies = Nothing
    Public frmAddPlace As frmAddPlace = Nothing

    Public frmMasterSource As frmMasterSource = Nothing
    Public frmFamilyEvent As frmFamilyEvent = Nothing
    Public frmFamilyMultimedia As frmFamilyMultimedia = Nothing
    Public frmFamilySourceCitation As frmFamilySourceCitation = Nothing

    ''' <summary>
    ''' ID of the individual to add a new Marriage, Alternate Marriage, or Same-Sex Union to
    ''' </summary>
    ''' <remarks></remarks>
    Private _IndividualRecordID As Integer = 0
    Public _currentName As String = String.Empty
    ''' <summary>
    ''' ID of the selected Marriage to edit
    ''' </summary>
    ''' <remarks></remarks>
    Private _FamilyRecordID As Integer = 0

    Private _FamilyEventID As Integer = 0
    Private _OwnerType As OwnerType = OwnerType.None

    Private _Tag As String = String.Empty
    Private _MultimediaLinkID As Integer = 0

    Private _EventID As Integer = 0
    ''' <summary>
    ''' No initializer, so like the other Integer fields it starts at 0.
    ''' </summary>
    Private _AddressID As Integer
    Private _Description As String = String.Empty

    ''' <summary>
    ''' Starts as True, so the form treats the event as a marriage until this flag is changed.
    ''' </summary>
    Private _isMarriageEvent As Boolean = True

    ''' <summary>
    ''' Variable used to determine the date format stored in AppSettings
    ''' </summary>
    ''' <remarks></remarks>
    Private _DateFormat As String = appSettings.f("dateformat").ToString
    ''' <summary>
    ''' Notes default to the public category.
    ''' </summary>
    Private _NotesCategory As NotesCategory = NotesCategory.public_notes


    Public _SharedSourceID As Integer

    Private stErrorLoadingMultimedia, stSelectOnList As String
    Private stPartnerOf, stMarriageInformation, stMustHaveValue, stWantToContinue As String
    Private boInvalid As Boolean = False

    Public iSel As Integer = 0

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent so that every control on the form already exists when it
        ' is called.
        langSettings()

        'Add any initialization after the InitializeComponent() call.
        EvvoLin.BusinessRules.PopulatePlace(cboAddress1)
        EvvoLin.BusinessRules.PopulatePlace(cboAddress2)
        ' Each event list is filled with its own event kind: the first with marriage events, the
        ' second with annulment or divorce events. Swapping the MarriageEvent values would offer
        ' the wrong choices in each row.
        EvvoLin.businessDB.tblFamilyEvents.Event_Sel(cboMarriage1, MarriageEvent.marriage, 0)
        EvvoLin.businessDB.tblFamilyEvents.Event_Sel(cboMarriage2, MarriageEvent.annulment_divorce, 0)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is only disposed when disposing is True, meaning Dispose was called directly
        ' rather than from the finalizer. It can be Nothing when the designer created no
        ' components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, whatever the branch above did, so the base Form releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

End Class

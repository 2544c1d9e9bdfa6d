' These classes hold the program's records as plain public fields: people, names, events, sources,
' places, addresses, families, notes, multimedia, report rows and global settings. Person sits at
' the end of an inheritance chain (tblPersonalName, tblIndividualRecords, Parent, Person), so one
' object carries the name fields, the record fields, the parent IDs and the collections of related
' items. The event classes inherit tblEventDetails, which inherits tblEvents, and their date
' setters rewrite any parseable date as day, month name and year text. Only a few members do work:
' Person.Events reads a keyed collection, Parent.GetFullInfo builds an HTML box, and the
' getEventSource properties query source titles through OleDbProvider. Globals keeps shared paths
' and settings that any code can read or change.
Namespace businessInfo
    ''' <summary>
    ''' A person with every inherited name, record and parent field, plus untyped Collections of
    ''' related items. Events is the only member here that reads any of these collections.
    ''' </summary>
    Public Class Person
        Inherits Parent
        Public Age As String = String.Empty
        Private _birthDate As String = String.Empty
        Private _deathDate As String = String.Empty
        Public Sub New()
            MyBase.New()
        End Sub

        Public notes As New tblNotes
        Public Picture As String = String.Empty

        ''' <summary>
        ''' Items are looked up by an event description key and returned as
        ''' frmWebsiteDialog.personEvent, so this collection is expected to hold that type. Because
        ''' Collection stores Object, the reads in Events are late-bound.
        ''' </summary>
        Public _Events As New Collection
        Public _Attributes As New Collection
        Public _Multimedia As New Collection
        Public _Notes As New Collection
        Public _Spouses As New Collection
        Public _Children As New Collection
        Public _Siblings As New Collection
        Public _Parents As New Collection
        ''' <summary>
        ''' Returns the stored event only when its EventDate is not empty. If the key is missing,
        ''' the Collection lookup throws and the Catch returns a new personEvent. A stored event
        ''' with an empty date is also replaced by the new one, so callers get an empty event rather
        ''' than an exception. For example, asking for a key that was never added gives a fresh
        ''' personEvent.
        ''' </summary>
        Public ReadOnly Property Events(ByVal eventDescription As String) As frmWebsiteDialog.personEvent
            Get
                Dim newPersonEvent As New frmWebsiteDialog.personEvent
                Try
                    ' The item is fetched twice, once here for the test and once for the return.
                    ' Both lookups use the same key and sit inside the Try.
                    If _Events(eventDescription).EventDate <> "" Then
                        Return _Events(eventDescription)
                    Else
                        Return newPersonEvent
                    End If
                Catch ex As Exception
                    Return newPersonEvent
                End Try
            End Get
        End Property
        Public getAge As String
    End Class
    ''' <summary>
    ''' Holds parent IDs and the birth and death text that GetFullInfo prints. birtDate and
    ''' deatDate start empty, which the box treats as unknown.
    ''' </summary>
    Public Class Parent
        Inherits tblIndividualRecords
        ''' <summary>
        ''' Numeric IDs of the mother's and father's records. Nothing in this class fills them.
        ''' </summary>
        Public _MotherID As Int32
        Public _FatherID As Int32
        Public birtDate As String = String.Empty
        Public deatDate As String = String.Empty
        ''' <summary>
        ''' getFileName becomes the HREF of the name link in GetFullInfo, and getGenderClass becomes
        ''' the CSS class of the table. Both are inserted into the HTML as they are.
        ''' </summary>
        Public getFileName As String
        Public getGenderClass As String

        ''' <summary>
        ''' Builds a one-cell table holding the bold Fullname, which comes from tblPersonalName. The
        ''' name is wrapped in a link to getFileName only when intWithLink is True. Birth and death
        ''' lines appear only when showDetails is True and the matching chk flag is True. Each line
        ''' shows its symbol and the date reformatted by DateFormater.getCurrentSystemDate, or
        ''' "&lt;br&gt; - " when the date text is empty. For example, showDetails True, chkBirth
        ''' True, chkDeath False and an empty birtDate give the bold name followed by "&lt;br&gt; -
        ''' ".
        ''' </summary>
        Public ReadOnly Property GetFullInfo(ByVal intWithLink As Boolean, ByVal chkBirth As Boolean, ByVal chkDeath As Boolean, ByVal BirthSymbol As String, ByVal DeathSymbol As String, Optional ByVal showDetails As Boolean = False) As String
            Get
                Dim getTable As String
                ' If(cond, a, b) is the short-circuit ternary, so getCurrentSystemDate runs only
                ' for a date whose text is not empty.
                getTable = "<TABLE width=100% border cellpadding=""5"" cellspacing=""0"" class=""" & getGenderClass & """>" & _
                                "<TR>" & _
                                    "<TD><B>" & If(intWithLink = True, "<A HREF=""" & getFileName & """>", "") & Fullname & If(intWithLink = True, "</A>", "") & "</B>" & _
                                    If(showDetails = True, _
                                    If(chkBirth = True, If(birtDate.Length > 0, "<BR>" & BirthSymbol & " " & DateFormater.getCurrentSystemDate(birtDate), "<br> - "), "") & _
                                    If(chkDeath = True, If(deatDate.Length > 0, "<BR>" & DeathSymbol & " " & DateFormater.getCurrentSystemDate(deatDate), "<br> - "), ""), "") & _
                                    "</TD>" & _
                                "</TR>" & _
                            "</TABLE>"
                Return getTable
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A source record that also carries the tblEvents fields through inheritance. Title has no
    ''' initializer, so it is Nothing until set, unlike the other string fields.
    ''' </summary>
    Public Class tblSourceRecords
        Inherits tblEvents
        Public SourceRecordID As Int32 = 0
        Public DataEvent As String = String.Empty
        Public DataEventDate As String = String.Empty
        Public DataEventPlace As String = String.Empty
        Public DataAgency As String = String.Empty
        Public SourceOriginator As String = String.Empty
        Public Title As String
        Public Abbr As String = String.Empty
        Public PublicationFacts As String = String.Empty
        Public Text As String = String.Empty
        ''' <summary>
        ''' Category starts at 2 unless the loader sets it.
        ''' </summary>
        Public Category As Int16 = 2
        Public SourceRecordIDRef As String = String.Empty
    End Class
    ''' <summary>
    ''' A place name with its numeric ID and reference ID.
    ''' </summary>
    Public Class tblPlaces
        Public PlaceID As Int32 = 0
        Public PlaceIDRef As Int32 = 0
        Public PlaceName As String = String.Empty
        Public SubmitterTextTemp As String = String.Empty
    End Class
    ''' <summary>
    ''' The shared base of the individual, attribute and family event classes. It supplies the
    ''' normalized EventDate, the place and address IDs, and the source citation.
    ''' </summary>
    Public Class tblEventDetails
        Inherits tblEvents
        Private _EventDate As String = String.Empty
        ''' <summary>
        ''' The setter rewrites a date. When the value is not blank and IsDate accepts it under the
        ''' current culture, it stores the day without a leading zero, the month name from
        ''' DateFormater.getMonthName and the year, separated by spaces. For example, a value that
        ''' parses as 5 March 1990 becomes "5 " followed by the month name and " 1990". Text that
        ''' does not parse, such as a qualified or partial date, is kept as written. Nothing or
        ''' blank input is stored unchanged, so the getter can return Nothing.
        ''' </summary>
        Public Property EventDate() As String
            Get
                Return _EventDate
            End Get
            Set(ByVal value As String)
                ' AndAlso short-circuits, so Trim is never called on Nothing.
                If value IsNot Nothing AndAlso value.Trim() <> "" Then
                    If IsDate(value) Then
                        _EventDate = DateAndTime.Day(CDate(value)) & " " & DateFormater.getMonthName(DateValue(value)) & " " & Year(DateValue(value))
                    Else
                        _EventDate = value
                    End If
                Else
                    _EventDate = value
                End If

            End Set

        End Property
        Private _DateFormat As String = String.Empty
        ''' <summary>
        ''' The setter ignores the value it is given. Any assignment stores the fixed pattern "dd
        ''' MMM yyyy", and until one happens the getter returns an empty string.
        ''' </summary>
        Public Property DateFormat() As String
            Get
                Return _DateFormat
            End Get
            Set(ByVal value As String)
                _DateFormat = "dd MMM yyyy"
            End Set
        End Property
        ''' <summary>
        ''' Has no initializer, so it stays Nothing until a citation is attached.
        ''' </summary>
        Public Sources As tblSourceCitation
        Public EventDetailID As Int32
        Public EventType As String = String.Empty
        Public EventDetailDesc As String = String.Empty
        Public CauseOfEvent As String = String.Empty
        Public PlaceID As Integer = 0
        Public Address As String = String.Empty
        Public AddressId As Int32 = 0
        Public Address2 As String = String.Empty
        Public Address2Id As Int32 = 0
    End Class

    ''' <summary>
    ''' The root of the individual chain. Fullname is the text that Parent.GetFullInfo shows, and
    ''' isDefault marks a name among several names of one person.
    ''' </summary>
    Public Class tblPersonalName


        Public PersonalNameID As Int32
        Public Fullname As String = String.Empty
        Public NamePrefix As String = String.Empty
        Public GivenName As String = String.Empty
        Public GivenNamePrefix As String = String.Empty
        Public Nickname As String = String.Empty
        Public SurnamePrefix As String = String.Empty
        Public Surname As String = String.Empty
        Public NameSuffix As String = String.Empty
        Public IndividualRecordID As Int32 = 0
        Public PersonIndiRecordIDRef As String = String.Empty
        Public isDefault As Boolean = False
    End Class

    ''' <summary>
    ''' An attribute row of a person. Its place and source come from the inherited Address field and
    ''' from the citations table.
    ''' </summary>
    Public Class tblIndividualAttributes
        Inherits tblEventDetails
        Public IndividualAttributeID As Int32 = 0
        Public AttrDescription As String = String.Empty
        Public IndividualRecordID As Int32 = 0
        ''' <summary>
        ''' Returns the inherited Address, or the " - " placeholder that the source getter also uses
        ''' when there is nothing to show.
        ''' </summary>
        Public ReadOnly Property getEventPlace() As String
            Get
                If Me.Address.Length = 0 Then
                    Return " - "
                Else
                    Return Me.Address.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Runs a query on every read. It joins citations to source records, keeps rows where
        ''' neither is marked deleted (del = 0), and matches OwnerId to IndividualAttributeID with
        ''' owner type 'indeve'. The titles are appended, each after a space, so titles A and B give
        ''' " A B". With no rows the result is " - ".
        ''' </summary>
        Public ReadOnly Property getEventSource() As String
            Get
                Dim ds As New DataSet
                Dim strReturn As String
                Dim strQuery As String = "SELECT b.title FROM tbl_SourceCitation a " & _
                            "INNER JOIN tbl_SourceRecords b ON a.sourcerecordid = b.sourcerecordid " & _
                             "WHERE a.del = 0 and b.del=0 AND a.OwnerId=" & Me.IndividualAttributeID & " AND a.ownertype='indeve'"

                ds = OleDbProvider.ExecuteDataset(strQuery, False)
                If ds.Tables(0).Rows.Count > 0 Then
                    For Each dr As DataRow In ds.Tables(0).Rows
                        ' strReturn starts as Nothing, and VB string concatenation treats Nothing
                        ' as empty, so the first append gives " " followed by the title.
                        strReturn += " " & dr.Item("title")
                    Next
                Else
                    strReturn = " - "
                End If
                Return strReturn
            End Get
        End Property

    End Class
    ''' <summary>
    ''' An event row of a person, keyed by IndividualEventID. ChildToFamilyLinkID ties the event to
    ''' a child-to-family link. Its place and source getters work the same way as in
    ''' tblIndividualAttributes.
    ''' </summary>
    Public Class tblIndividualEvents
        Inherits tblEventDetails
        Public IndividualEventID As Int32 = 0
        Public EventDescription As String = String.Empty
        Public IndividualRecordID As Int32 = 0
        Public ChildToFamilyLinkID As Int32 = 0
        Public ReadOnly Property getEventPlace() As String
            Get
                If Me.Address.Length = 0 Then
                    Return " - "
                Else
                    Return Me.Address.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' Uses the same query and output rules as the attribute version, but filters citations by
        ''' IndividualEventID under owner type 'indeve'. For example, no matching citation gives " -
        ''' ".
        ''' </summary>
        Public ReadOnly Property getEventSource() As String
            Get
                Dim ds As New DataSet
                Dim strReturn As String
                Dim strQuery As String = "SELECT b.title FROM tbl_SourceCitation a " & _
                            "INNER JOIN tbl_SourceRecords b ON a.sourcerecordid = b.sourcerecordid " & _
                             "WHERE a.del = 0 and b.del=0 AND a.OwnerId=" & Me.IndividualEventID & " AND a.ownertype='indeve'"

                ds = OleDbProvider.ExecuteDataset(strQuery, False)
                If ds.Tables(0).Rows.Count > 0 Then
                    For Each dr As DataRow In ds.Tables(0).Rows
                        strReturn += " " & dr.Item("title")
                    Next
                Else
                    strReturn = " - "
                End If
                Return strReturn
            End Get
        End Property
    End Class
    ''' <summary>
    ''' A postal address split into lines, city, state, postcode, country and phone, with a numeric
    ''' ID and a reference ID.
    ''' </summary>
    Public Class tblAddresses
        Public AddressID As Int32 = 0
        Public AddressIDRef As Int32 = 0
        Public Address As String = String.Empty
        Public Address1 As String = String.Empty
        Public Address2 As String = String.Empty
        Public City As String = String.Empty
        Public State As String = String.Empty
        Public PostCode As String = String.Empty
        Public Country As String = String.Empty
        Public Phone As String = String.Empty
    End Class
    ''' <summary>
    ''' Adds the record reference, sex, living flag, address and file name to the inherited name
    ''' fields. Parent and Person build on this class.
    ''' </summary>
    Public Class tblIndividualRecords
        Inherits tblPersonalName
        Public IndividualRecordIDRef As String = String.Empty
        Public Sex As String = String.Empty
        Public Alive As Boolean = False
        Public AddressID As Int32 = 0
        Public Address As String = String.Empty
        Public REFN As String = String.Empty
        Public Filename As String = String.Empty
    End Class
    ''' <summary>
    ''' Header data of an imported file: what produced it, when it was sent, its character set and
    ''' language, and who submitted it.
    ''' </summary>
    Public Class tblHeader
        Public HeaderID As Int32 = 0
        Public HeaderSourceID As String = String.Empty
        Public SourceVersion As String = String.Empty
        Public SourceName As String = String.Empty
        Public SourceCorpName As String = String.Empty
        Public SourceDataName As String = String.Empty
        Public SourceDataDate As String = String.Empty
        Public SourceDataCopr As String = String.Empty
        Public RecvSystemName As String = String.Empty
        Public TransmissionDate As String = String.Empty
        Public TransmissionTime As String = String.Empty
        Public Filename As String = String.Empty
        Public Copyright As String = String.Empty
        Public GedcVersion As String = String.Empty
        Public GedcForm As String = String.Empty
        Public CharacterSet As String = String.Empty
        Public CharacterSetVer As String = String.Empty
        Public Language As String = String.Empty
        Public PlaceForm As String = String.Empty
        ''' <summary>
        ''' Note has no initializer, so it is Nothing until set.
        ''' </summary>
        Public Note As String
        Public SubmitterRecordID As Int32 = 0
        Public SubmissionID As Int32 = 0
        Public AddressID As Int32 = 0
    End Class

    ''' <summary>
    ''' A family record. HUSBID and WIFEID point to the partners. Each family event kind has three
    ''' fields that share a prefix: an ID, a date text and an address text.
    ''' </summary>
    Public Class tblFamilyRecords
        Public FamilyRecordID As Int32 = 0
        Public HUSBID As Int32 = 0
        Public WIFEID As Int32 = 0
        Public ANULID As Int32 = 0
        Public ANULDATE As String = String.Empty
        Public ANULADDR As String = String.Empty
        Public CENSID As Int32 = 0
        Public CENSDATE As String = String.Empty
        Public CENSADDR As String = String.Empty
        Public DIVID As Int32 = 0
        Public DIVDATE As String = String.Empty
        Public DIVADDR As String = String.Empty
        Public ENGAID As Int32 = 0
        Public ENGADATE As String = String.Empty
        Public ENGAADDR As String = String.Empty
        Public MARRID As Int32 = 0
        Public MARRDATE As String = String.Empty
        Public MARRADDR As String = String.Empty
        Public MARBID As Int32 = 0
        Public MARBDATE As String = String.Empty
        Public MARBADDR As String = String.Empty
        Public MARCID As Int32 = 0
        Public MARCDATE As String = String.Empty
        Public MARCADDR As String = String.Empty
        Public MARLID As Int32 = 0
        Public MARLDATE As String = String.Empty
        Public MARLADDR As String = String.Empty
        Public MARSID As Int32 = 0
        Public MARSDATE As String = String.Empty
        Public MARSADDR As String = String.Empty
        Public DIVFID As Int32 = 0
        Public DIVFDATE As String = String.Empty
        Public DIVFADDR As String = String.Empty
        Public LVINID As Int32 = 0
        Public LVINDATE As String = String.Empty
        Public LVINADDR As String = String.Empty
        Public FRNDID As Int32 = 0
        Public FRNDDATE As String = String.Empty
        Public FRNDADDR As String = String.Empty
        Public OTRMID As Int32 = 0
        Public OTRMDATE As String = String.Empty
        Public OTRMADDR As String = String.Empty
        Public UNKMID As Int32 = 0
        Public UNKMDATE As String = String.Empty
        Public UNKMADDR As String = String.Empty
        Public REGPID As Int32 = 0
        Public REGPDATE As String = String.Empty
        Public REGPADDR As String = String.Empty
        Public CANCID As Int32 = 0
        Public CANCDATE As String = String.Empty
        Public CANCADDR As String = String.Empty
        Public ONPDID As Int32 = 0
        Public ONPDDATE As String = String.Empty
        Public ONPDADDR As String = String.Empty
        Public SEPDID As Int32 = 0
        Public SEPDDATE As String = String.Empty
        Public SEPDADDR As String = String.Empty
        Public OTRDID As Int32 = 0
        Public OTRDDATE As String = String.Empty
        Public OTRDADDR As String = String.Empty
        Public UNKDID As Int32 = 0
        Public UNKDDATE As String = String.Empty
        Public UNKDADDR As String = String.Empty
        Public ENDID As Int32 = 0
        Public ENDDATE As String = String.Empty
        Public ENDADDR As String = String.Empty
        ''' <summary>
        ''' Del is the soft-delete flag, matching the del = 0 filters used in the queries above.
        ''' </summary>
        Public Del As Boolean = False
        Public isDefault As Boolean = False
        Public FamilyRecordIDRef As String = String.Empty
    End Class
    ''' <summary>
    ''' Links an individual to a family both by numeric FamilyRecordID and by the text
    ''' FamilyRecordIDRef. LineNo starts at 1.
    ''' </summary>
    Public Class tblSpouseToFamilyLink
        Public SpouseToFamilyLinkID As Int32 = 0
        Public Description As String = String.Empty
        Public IndividualRecordID As Int32 = 0
        Public FamilyRecordIDRef As String = String.Empty
        Public FamilyRecordID As Int32 = 0
        Public LineNo As Int32 = 1
    End Class
    ''' <summary>
    ''' The child-side counterpart of the spouse link. It adds LinkageType, and its
    ''' ChildToFamilyLinkID is what tblIndividualEvents points at.
    ''' </summary>
    Public Class tblChildToFamilyLink
        Public ChildToFamilyLinkID As Int32 = 0
        Public LinkageType As String = String.Empty
        Public IndividualRecordID As Int32 = 0
        Public FamilyRecordIDRef As String = String.Empty
        Public FamilyRecordID As Int32 = 0
        Public LineNo As Int32 = 1
    End Class

    ''' <summary>
    ''' A family event row that inherits the normalized EventDate and the other detail fields, keyed
    ''' by FamilyRecordID.
    ''' </summary>
    Public Class tblFamilyEvents
        Inherits tblEventDetails
        Public FamilyEventID As Int32 = 0
        Public EventDescription As String = String.Empty
        Public FamilyRecordID As Int32 = 0
    End Class
    ''' <summary>
    ''' A note tied to its owner through OwnerID and OwnerType. It has three shared-source slots,
    ''' each an ID and a text, and isPrivate separates private text from submitter text.
    ''' </summary>
    Public Class tblNotes
        Public NoteID As Int32 = 0
        ''' <summary>
        ''' SubmitterText and PrivateText are declared without a type, so they hold Object, next to
        ''' their String "Temp" counterparts.
        ''' </summary>
        Public SubmitterText
        Public SubmitterTextTemp As String = String.Empty
        Public PrivateText
        Public PrivateTextTemp As String = String.Empty
        Public SharedSourceID As Int16 = 0
        Public Shared1SourceID As Int16 = 0
        Public Shared1SourceText As String = String.Empty
        Public Shared2SourceID As Int16 = 0
        Public Shared2SourceText As String = String.Empty
        Public Shared3SourceID As Int16 = 0
        Public Shared3SourceText As String = String.Empty
        Public SourceRecordID As Int32 = 0
        Public Text As String = String.Empty
        Public Title As String = String.Empty
        Public ImportLogs As String = String.Empty
        Public OwnerID As Int32 = 0
        Public OwnerType As String = String.Empty
        Public isPrivate As Boolean = False

    End Class
    ''' <summary>
    ''' A citation that inherits the source record fields, which in turn inherit tblEvents. DataDate
    ''' is normalized the same way as tblEventDetails.EventDate.
    ''' </summary>
    Public Class tblSourceCitation
        Inherits tblSourceRecords
        Private _DataDate As String = String.Empty
        Public Property DataDate() As String
            Get
                Return _DataDate
            End Get
            Set(ByVal value As String)
                ' Blank or Nothing input is stored as given. Otherwise a parseable date becomes
                ' day, month name and year, and other text is kept as written.
                If value IsNot Nothing AndAlso value.Trim() <> "" Then
                    If IsDate(value) Then
                        _DataDate = DateAndTime.Day(CDate(value)) & " " & DateFormater.getMonthName(DateValue(value)) & " " & Year(DateValue(value))
                    Else
                        _DataDate = value
                    End If
                Else
                    _DataDate = value
                End If

            End Set

        End Property
        Private _DateFormat As String = String.Empty
        ''' <summary>
        ''' Works like tblEventDetails.DateFormat: any assignment stores "dd MMM yyyy", whatever
        ''' value is given.
        ''' </summary>
        Public Property DateFormat() As String
            Get
                Return _DateFormat
            End Get
            Set(ByVal value As String)
                _DateFormat = "dd MMM yyyy"
            End Set
        End Property
        Public SourceCitationID As Int32 = 0
        Public Page As String = String.Empty
        Public EventType As String = String.Empty
        Public EventRole As String = String.Empty
        ''' <summary>
        ''' DataText has no initializer, so it is Nothing until set.
        ''' </summary>
        Public DataText As String
        Public Quay As Int32 = 0
        Public OwnerID As Int32 = 0
        ''' <summary>
        ''' Here the owner type is the EvvoLin.OwnerType enum, starting at None. The query strings
        ''' above compare the ownertype column to text such as 'indeve'.
        ''' </summary>
        Public OwnerType As EvvoLin.OwnerType = EvvoLin.OwnerType.None

    End Class

    ''' <summary>
    ''' The change date and change time of an owner record, both kept as text.
    ''' </summary>
    Public Class tblChangeDates
        Public ChangeDateID As Int32 = 0
        Public ChangeDate As String = String.Empty
        Public ChangeTime As String = String.Empty
        Public OwnerID As Int32 = 0
        Public OwnerType As String = String.Empty

    End Class
    ''' <summary>
    ''' Joins a multimedia record to an owner through OwnerID and OwnerType, and carries the
    ''' inherited file fields.
    ''' </summary>
    Public Class tblMultimediaLinks
        Inherits tblMultimediaRecords
        Public MultimediaLinkID As Int32 = 0
        Public OwnerID As Int32 = 0
        Public OwnerType As String = String.Empty
    End Class
    ''' <summary>
    ''' A multimedia file with its format and title. MultimediaDesc and isLink are extra display
    ''' fields.
    ''' </summary>
    Public Class tblMultimediaRecords
        Public MultimediaRecordID As Int32 = 0
        Public Format As String = String.Empty
        Public Title As String = String.Empty
        Public File As String = String.Empty

        ' these properies for addional info
        Public MultimediaDesc As String = String.Empty
        Public isLink As Boolean = False
    End Class

    ''' <summary>
    ''' An event type definition. Its flags say whether it applies to families, attributes or
    ''' individuals, and Symbol is a display mark.
    ''' </summary>
    Public Class tblEvents
        Public EventID As Int32 = 0
        Public Description As String = String.Empty
        Public Tag As String = String.Empty
        Public isFamily As Boolean = False
        Public isAttribute As Boolean = False
        Public isIndividual As Boolean = False
        Public Symbol As String = String.Empty
    End Class

    ''' <summary>
    ''' Backup options for a family. The datetime field takes DateTime.Now when each instance is
    ''' created, not when the backup runs.
    ''' </summary>
    Public Class tblBackup
        Public ID As Int32 = 0
        Public Family As String = String.Empty
        Public isDatabase As Boolean = False
        Public isFiles As Boolean = False
        Public isPictures As Boolean = False
        Public isSounds As Boolean = False
        Public DefaultDirectory As String = String.Empty
        Public datetime As DateTime = DateTime.Now
    End Class

    ''' <summary>
    ''' One row for a calendar view: the person's names, the event, its date, its place and the
    ''' month it belongs to.
    ''' </summary>
    Public Class qryCalendarEvent
        Public GivenName As String = String.Empty
        Public SurName As String = String.Empty
        Public Description As String = String.Empty
        Public EventDate As String = String.Empty
        Public Place As String = String.Empty
        Public CalendarMonth As String = String.Empty
    End Class
End Namespace

Namespace ReportInfo
    ''' <summary>
    ''' Adds the index-report columns to ReportData. Its own relative fields start empty, while the
    ''' inherited underscore fields start as "-".
    ''' </summary>
    Public Class tmpIndexReport
        Inherits ReportData
        Public FamilyID As Int32 = 0
        Public IndividualID As Int32 = 0

        Public GivenName As String = String.Empty
        Public LastName As String = String.Empty
        Public BirthDate As String = String.Empty
        Public DeathDate As String = String.Empty
        Public Father As String = String.Empty
        Public Mother As String = String.Empty
        Public Spouse As String = String.Empty
        Public Children As String = String.Empty
    End Class
    ''' <summary>
    ''' Relative fields start as "-", so a relative that is never filled shows a dash in the report.
    ''' </summary>
    Public Class ReportData
        Public _IndividualID As Int32 = 0
        Public _Father As String = "-"
        Public _Mother As String = "-"
        Public _Spouses As String = "-"
        Public _Children As String = "-"
        Public LevelID As Int32 = 0
    End Class
    ''' <summary>
    ''' IndividualID is a String here, while it is Int32 in most other report classes.
    ''' </summary>
    Public Class OverviewNames
        Public IndividualID As String = String.Empty
        Public Givenname As String = String.Empty
        Public Surname As String = String.Empty
        Public LevelID As Int32 = 0
    End Class
    Public Class ReportAddress
        Public ID As Int32 = 0
        Public IndividualID As String = String.Empty
        Public Address As String = String.Empty
    End Class
    ''' <summary>
    ''' Has both Age and _Age as separate fields, and both start empty.
    ''' </summary>
    Public Class PersonalData
        Public IndividualID As Int32 = 0
        Public Givenname As String = String.Empty
        Public Surname As String = String.Empty
        Public Sex As String = String.Empty
        Public Age As String = String.Empty
        Public LevelID As Int32 = 0
        Public DescID As Int32 = 0
        Public _Age As String = String.Empty
    End Class
    ''' <summary>
    ''' LongDescription is declared without a type, so it is an Object that starts as an empty
    ''' string.
    ''' </summary>
    Public Class List
        Public IndividualID As Int32 = 0
        Public Fullname As String = String.Empty
        Public Sex As String = String.Empty
        Public Age As String = String.Empty
        Public Description As String = String.Empty
        Public ValueField As String = String.Empty
        Public dDate As String = String.Empty
        Public Address As String = String.Empty
        Public LongDescription = String.Empty
        Public [switch] As Integer = 0
        Public LevelID As Int32 = 0
    End Class
    ''' <summary>
    ''' crReportDocument is an untyped Object that starts as Nothing. sortField starts at
    ''' SortOrder.None.
    ''' </summary>
    Public Class rptPersonalData
        Public crReportDocument = Nothing
        Public strField As String = String.Empty
        Public sortField As SortOrder = SortOrder.None
    End Class

    ''' <summary>
    ''' Flags choosing which sections a personal report includes. All of them start False.
    ''' </summary>
    Public Class ReportType
        Public Birth As Boolean = False
        Public Sex As Boolean = False
        Public Age As Boolean = False
        Public source As Boolean = False
        Public Altname As Boolean = False
        Public Reference As Boolean = False
        Public PrivateNotes As Boolean = False
        Public PublicNotes As Boolean = False
        Public SharedNotes As Boolean = False
    End Class
End Namespace


''' <summary>
''' Holds the name parts used for a narrative.
''' </summary>
Public Class NarrativeTag
    Public Nickname As String = String.Empty
    Public GivenName As String = String.Empty
    Public Surname As String = String.Empty
    Public Shared Sub NarrativeCollection()

    End Sub
End Class
''' <summary>
''' rtfnote is shared, so it must be assigned a RichTextBox before LoadRTF is called.
''' </summary>
Public Class BusinessReport

    Public Shared rtfnote As RichTextBox
    ''' <summary>
    ''' Selects the tbl_PersonalName row whose PersonalNameID matches RecordID. If the query throws,
    ''' the message goes to BusinessRules.errProvider and the returned ds is Nothing, so callers
    ''' must check for it.
    ''' </summary>
    Public Shared Function sel(ByVal RecordID As Int16) As DataSet
        Dim ds As DataSet
        Dim strQuery As String = "SELECT * FROM tbl_PersonalName where PersonalNameID=" & RecordID
        Try
            ds = OleDbProvider.ExecuteDataset(strQuery, False)
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        End Try
        Return ds
    End Function
    ''' <summary>
    ''' Loads the file at strPath into the shared rtfnote. It is declared without a return type, so
    ''' it returns Object, and it always returns Nothing.
    ''' </summary>
    Public Shared Function LoadRTF(ByVal strPath As String)
        rtfnote.LoadFile(strPath)
        Return Nothing
    End Function

    Sub New()

    End Sub
End Class
''' <summary>
''' Shared, program-wide settings. Any code can change them, and they stay set for the life of the
''' process.
''' </summary>
Public Class Globals
    Public Shared Conncnt As Int32
    Public Shared glbfamily As String = ""
    Public Shared lang As String = ""
    Public Shared familyname As String = ""
    Public Shared WFStorePath As String = ""

    Public Shared WFFamilyPath As String = ""
    Public Shared WFAppPath As String = ""
    Public Shared WFConfigPath As String = ""

    ''' <summary>
    ''' The file extension that the program uses by default.
    ''' </summary>
    Public Shared Extension As String = ".ge7"
End Class

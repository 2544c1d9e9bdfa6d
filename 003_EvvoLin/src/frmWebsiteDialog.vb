' Builds a static, frame-based HTML family-tree website from the DataSet that frmWebsite has
' loaded, working as a progress dialog on top of that form. When the dialog loads, it fills
' dtIndex with the record IDs to export, chosen by the export option (everyone, ancestors,
' descendants, family), and pageOrganize stamps each ID with a page and a position. On Continue,
' doBusiness writes the person pages through createPerson, which gets its data from getPerson and
' getParent. When a table of contents is requested, it then builds the person and place index
' pages from dtIndex2, followed by the header, the frameset and the footer. Many steps share class
' fields (dtc, ROW, strHTML, IndiCol1, the ancestor strings), so the steps must run in this order,
' one at a time.
#Region " Namespaces "
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.IO
#End Region

Public Class frmWebsiteDialog

    ''' <summary>
    ''' Owning form that supplies the DataSet, the option controls and the file helpers createFile
    ''' and copyImage. It must be assigned before the form loads, because the Load handler and
    ''' initialize read its controls at once.
    ''' </summary>
    Public frmWebsite As frmWebsite = Nothing

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " variable "
    ''' <summary>
    ''' dtIndex lists the IDs to export with their page and position. dtIndex2 holds the
    ''' table-of-contents rows that getPerson adds and createIndices reads. initialize replaces
    ''' both, and replaces dtIndex2 only when a table of contents is requested.
    ''' </summary>
    Public dtIndex, dtIndex2 As New DataTable
    Public dsall As DataSet
    Public intTotalRecords As Integer
    ''' <summary>
    ''' Stop flag raised by Cancel. getRecords checks it after each person, and doBusiness reports a
    ''' stopped run and clears it.
    ''' </summary>
    Public bolStop As Object = False

    Public strSQL As String
    Public strPath As String
    Public strCSS, strHeader, strHeaderPersonIndex, strHeaderPlaceIndex, strFrame, strFooter As String
    Public strPlaceIndex As String
    Public strPersonIndex As String
    Public strIndividual As String
    ''' <summary>
    ''' Selected event and attribute tag IDs, each wrapped in angle brackets, such as
    ''' "&lt;24&gt;&lt;30&gt;". getEventsAndAttributes fills them and createPerson tests membership
    ''' with InStr.
    ''' </summary>
    Public arrEvents As String
    Public arrAttributes As String
    ''' <summary>
    ''' Scratch buffers for one person's event, attribute and note rows. createPerson copies each
    ''' into strHTML only when it is non-empty, then clears it for the next person.
    ''' </summary>
    Public strEvents As String
    Public strAttributes As String
    Public strNotes As String
    ''' <summary>
    ''' Divorce events per family, loaded by getFamDivEvent on its first call and reused for every
    ''' later person.
    ''' </summary>
    Public dtFamEvent As DataTable

    ''' <summary>
    ''' Set by getEventsAndAttributes when tag 24 or 26 is checked. They decide whether birth and
    ''' death dates appear in getName and in the person index.
    ''' </summary>
    Private chkBirth, chkDeath As Boolean
    ''' <summary>
    ''' Upper-case first letters of the current person's name and place, written to the index and
    ''' index_place columns of dtIndex2. getPerson clears them before returning.
    ''' </summary>
    Private index_person As String
    Private index_place As String
    Private strPic As String
    Private strHTML, strSpouse, strChildren As String
    Private strLink As String
    Private strPerson As String
    Private strName, strAge, strSex, strMother, strFather, strDeath As String
    Private strEventName, strEventDate, strEventPlace, strEventSource As String
    ''' <summary>
    ''' Record IDs of the parents, grandparents and great-grandparents, where each added letter
    ''' steps one generation up through the father (F) or mother (M), and 0 means no such ancestor.
    ''' The matching str fields hold each ancestor's HTML box for the tree, and str holds the
    ''' person's own box.
    ''' </summary>
    Dim intM, intF, intMM, intMF, intFM, intFF, intMMM, intMMF, intMFM, intMFF, intFMM, intFMF, intFFM, intFFF As Integer
    Dim strM, strF, strMM, strMF, strFM, strFF, strMMM, strMMF, strMFM, strMFF, strFMM, strFMF, strFFM, strFFF, str As String
    Dim tblBirth, tblDeath, tblEvent As businessInfo.tblEventDetails
    ''' <summary>
    ''' Each flag tells whether a father, mother, spouse or child has already been written. The next
    ''' entry is then preceded by &lt;Br&gt;, and the flag also decides whether the cell shows the
    ''' list or " - ".
    ''' </summary>
    Dim bolFather, bolMother, bolSpouse, bolChildren As Boolean
    Dim perPerson As New businessInfo.Person
    Dim loadedPerson As businessInfo.Person
    ''' <summary>
    ''' Reused as loop variables while getPerson and createPerson walk a person's attributes, events
    ''' and notes.
    ''' </summary>
    Private tbl_attribute As New personAttribute
    Private tbl_event As New personEvent
    Private tbl_note As New personNote
    ''' <summary>
    ''' Table collection of dsall, set by getPerson and read later by getFamDivEvent, so
    ''' getFamDivEvent works only after a getPerson call.
    ''' </summary>
    Dim dtc As DataTableCollection
    Dim ROW, DrEvent As DataRow

    ''' <summary>
    ''' Holds whichever relative getParent loaded last while createPerson builds the parent, spouse,
    ''' child and tree sections.
    ''' </summary>
    Dim perDummy As New businessInfo.Parent
#End Region

    ''' <summary>
    ''' One event of a person as it appears in the events table of the person page; selPersonEvent
    ''' fills it from a tbl_events row.
    ''' </summary>
    Public Class personEvent
        Public IndividualRecordID As Integer = 0
        Public IndividualEventID As Integer = 0
        Public EventDetailID As Integer
        Public EventDescription As String = String.Empty
        Public Address As String = String.Empty
        Public Title As String = String.Empty
        Public EventDetailDescription As String = String.Empty
        Public Source As String = String.Empty
        Public EventID As Integer = 0

        Private _EventDate As String = String.Empty
        Private _DateFormat As String = String.Empty

        ''' <summary>
        ''' A value that IsDate accepts is stored as the day number, the month name from
        ''' DateFormater.getMonthName and the year number, joined by single spaces. Text that is not
        ''' a date, such as "about 1900", is kept as given, as are Nothing and blank values.
        ''' </summary>
        Public Property EventDate() As String
            Get
                Return _EventDate
            End Get

            Set(ByVal value As String)
                If value IsNot Nothing AndAlso value.Trim <> "" Then

                    If IsDate(value) Then
                        _EventDate = VB.Day(CDate(value)) & " " _
                            & DateFormater.getMonthName(DateValue(value)) & " " _
                            & VB.Year(DateValue(value))
                    Else
                        _EventDate = value
                    End If
                Else
                    _EventDate = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns " - " for an event without source text, so the source cell shows a dash instead
        ''' of being empty.
        ''' </summary>
        Public ReadOnly Property getEventSource() As String
            Get
                If Me.Source.Length > 0 Then
                    Return Me.Source
                Else
                    Return " - "
                End If
            End Get
        End Property
        ''' <summary>
        ''' Same dash placeholder, used for an event without an address.
        ''' </summary>
        Public ReadOnly Property getPlace() As String
            Get
                If Address.Length > 0 Then
                    Return Address
                Else
                    Return " - "
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One attribute of a person. createPerson prints its Title and its EventDetailDescription in
    ''' the attributes table.
    ''' </summary>
    Public Class personAttribute
        Public IndividualRecordID As Integer = 0
        Public IndividualAttributeID As Integer = 0
        Public EventDetailID As Integer
        Public Title As String = String.Empty
        Public AttrDescription As String = String.Empty
        Public EventDetailDescription As String = String.Empty
        Public EventID As Integer = 0
    End Class

    ''' <summary>
    ''' One note of a person. isPrivate hides the note unless the option to include private notes is
    ''' checked.
    ''' </summary>
    Public Class personNote
        Public IndividualRecordID As Integer = 0
        Public noteID As Integer = 0
        Public SubmitterTextTemp As String = String.Empty
        Public isPrivate As Boolean = False
    End Class

    ''' <summary>
    ''' Maps one tbl_events row to a personEvent. On any exception, such as a missing column or
    ''' DBNull in an integer field, it logs the error and returns Nothing.
    ''' </summary>
    Public Function selPersonEvent(ByVal dr As DataRow) As personEvent
        Try
            Dim ret As New personEvent

            ret.IndividualEventID = dr("IndividualEventID")
            ret.IndividualRecordID = dr("IndividualRecordID")
            ret.Address = dr("Address").ToString
            ret.EventDescription = dr("EventDescription").ToString
            ret.EventDetailID = dr("EventDetailID")

            ' The date passes through getCurrentSystemDate first and then through the EventDate
            ' setter, which reformats it again when it parses as a date.
            ret.EventDate = DateFormater.getCurrentSystemDate(dr("EventDate"))

            ret.EventDetailDescription = dr("EventDetailDesc").ToString
            ' EVEN marks a custom event whose title is taken from the row; any other tag is
            ' translated through the language table.
            If ret.EventDescription = "EVEN" Then
                ret.Title = dr("title").ToString
            Else
                ret.Title = language.d(lang, langType.app, ret.EventDescription)
            End If
            ret.EventID = dr("eventID")


            ret.Source = ""
            ' Concatenates the source text of every tbl_eventsource row linked to this event, with
            ' no separator. An event without sources keeps an empty string, which getEventSource
            ' shows as a dash.
            For Each drx As DataRow In Me.frmWebsite.dsAll.Tables("tbl_eventsource").Select("individualeventid=" & dr("IndividualEventID"))
                ret.Source &= drx("source").ToString
            Next

            Return ret

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Maps a tbl_attributes row the way selPersonEvent maps events, but without a date or a
    ''' source; custom EVEN attributes keep their own title.
    ''' </summary>
    Public Function selPersonAttribute(ByVal dr As DataRow) As personAttribute
        Try
            Dim ret As New personAttribute

            ret.IndividualAttributeID = dr("IndividualAttributeID")
            ret.IndividualRecordID = dr("IndividualRecordID")
            ret.AttrDescription = dr("AttrDescription").ToString
            ret.EventDetailID = dr("EventDetailID")
            ret.EventDetailDescription = dr("EventDetailDesc").ToString
            If ret.AttrDescription = "EVEN" Then
                ret.Title = dr("title").ToString
            Else
                ret.Title = language.d(lang, langType.app, ret.AttrDescription)
            End If
            ret.EventID = dr("eventID")

            Return ret

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Maps a tbl_notes row to a personNote; on an exception it logs the error and returns Nothing.
    ''' </summary>
    Public Function selPersonNote(ByVal dr As DataRow) As personNote
        Try
            Dim ret As New personNote

            ret.IndividualRecordID = dr("IndividualRecordID")
            ret.noteID = dr("noteID")
            ret.SubmitterTextTemp = dr("SubmitterTextTemp").ToString
            ' Any value other than the text "False" counts as private, including DBNull, which
            ' becomes an empty string.
            If dr("PrivateNote").ToString = "False" Then
                ret.isPrivate = False
            Else
                ret.isPrivate = True
            End If

            Return ret

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads the lighter record used for relatives (parents, spouses, children, tree ancestors):
    ''' name parts, sex, alive flag, birth place, dates, link file name and birth parents. When no
    ''' tbl_person row has the ID, the name and date fields are not filled. On an exception it logs
    ''' the error and returns Nothing.
    ''' </summary>
    Public Function getParent(ByVal ID As Object) As businessInfo.Parent
        Try
            Dim ret As New businessInfo.Parent
            Dim dt As DataTableCollection
            Dim dr As DataRow

            'get table person
            dt = dsall.Tables
            ' ID is concatenated into the filter expression, so it must be a numeric record ID.
            ' The query runs twice, once to test for a row and once to take the first one.
            If dt("tbl_person").Select("IndividualRecordID = " & ID).Length > 0 Then
                dr = dt("tbl_person").Select("IndividualRecordID = " & ID)(0)

                'get birth place
                If dt("tbl_events").Select("IndividualRecordID=" & ID & " and Tag ='BIRT'").Length <> 0 _
                    Then
                    ' The birth event's address becomes the place that getName shows in brackets
                    ' after the name.
                    DrEvent = dt("tbl_events").Select("IndividualRecordID=" & ID & " and Tag ='BIRT'")(0)
                    If Not IsDBNull(DrEvent("Address")) Then
                        ret.Address = DrEvent("Address").ToString
                    End If
                End If
                ' Dates are converted for display with getCurrentSystemDate, and only when the
                ' column is not DBNull.
                If Not IsDBNull(dr("deatDate")) Then
                    ret.deatDate = DateFormater.getCurrentSystemDate(dr("deatDate"))
                End If

                ret.AddressID = dr("AddressID")
                ret.Alive = dr("Alive")
                ret.Fullname = dr("Fullname").ToString
                ret.GivenName = dr("GivenName").ToString
                ret.GivenNamePrefix = dr("GivenNamePrefix").ToString
                ret.IndividualRecordID = dr("individualrecordid")
                ret.IndividualRecordIDRef = dr("IndividualRecordIDRef").ToString
                ret.NamePrefix = dr("NamePrefix").ToString
                ret.NameSuffix = dr("NameSuffix").ToString
                ret.Nickname = dr("Nickname").ToString
                ret.Sex = dr("Sex").ToString
                ret.Surname = dr("Surname").ToString
                ret.SurnamePrefix = dr("SurnamePrefix").ToString
                If Not IsDBNull(dr("birtDate")) Then
                    ret.birtDate = DateFormater.getCurrentSystemDate(dr("birtDate"))
                End If

            End If

            'if multiple
            If bolMultiple Then
                Dim drx As DataRow
                ' With several persons per page, the link points to the page and anchor stored in
                ' dtIndex: page 2, position 3 gives "person2.htm#3". If the ID occurs in several
                ' dtIndex rows the last one wins, and if it is missing from dtIndex, getFileName
                ' is not set here.
                For Each drx In dtIndex.Select("individualrecordid=" & ID)
                    ret.getFileName = "person" & drx("intPage").ToString & ".htm#" & drx("intPosition").ToString
                Next
            Else
                'build the filename
                Dim strx As String() = {ret.NamePrefix, ret.GivenNamePrefix, ret.GivenName, ret.SurnamePrefix, _
                    ret.Surname, ret.NameSuffix}
                Dim i As Integer
                Dim ch As Char
                ' Single-page file name: the name parts are joined without spaces, lowercased,
                ' trimmed and stripped of slashes. Every character outside a to z becomes an
                ' underscore, then the ID and ".htm" are appended. GivenName "Mary Ann", Surname
                ' "Smith" and ID 42 give "mary_annsmith42.htm". getPerson applies the same steps,
                ' so links from relatives match the files createPerson writes.
                Dim n As String = String.Concat(strx)
                Dim N2 As String = VB.Replace(VB.Trim(n.ToLower), "/", "")
                For i = 0 To N2.Length - 1
                    ch = N2.Chars(i)
                    Select Case ch
                        Case "a"c, "b"c, "c"c, "d"c, "e"c, "f"c, "g"c, "h"c, "i"c, "j"c, "k"c, "l"c, "m"c, "n"c, "o"c, _
                        "p"c, "q"c, "r"c, "s"c, "t"c, "u"c, "v"c, "w"c, "x"c, "y"c, "z"c
                        Case Else
                            ch = "_"c
                    End Select
                    ret.getFileName &= ch
                Next
                N2 = String.Empty
                ret.getFileName += ID & ".htm"

            End If

            ' Any Sex value other than "Male", including an empty one, gets the women style class.
            ret.getGenderClass = IIf(ret.Sex = "Male", "men", "women")
            'get the RecordID of the parents
            For Each dr In dt("tbl_family").Select("ChildLinkType='Birth'  AND ChildID = " & ID)
                ' Only Birth links set the parents used for the tree. A HUSB row gives the father
                ' and any other parent description gives the mother; if several rows match, the
                ' last one read wins.
                If dr("ParentDescription") = "HUSB" Then
                    ret._FatherID = dr("ParentId")
                Else
                    ret._MotherID = dr("ParentID")
                End If
            Next

            Return ret
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Loads a person with everything createPerson shows and, with a table of contents, adds the
    ''' person's rows to dtIndex2. Works on the class fields loadedPerson, ROW and DrEvent, so calls must
    ''' not overlap. Returns an empty Person when the ID has no row.
    ''' </summary>
    Public Function getPerson(ByVal ID As Integer) As businessInfo.Person


        ' Each call starts from a new Person, so the lists such as _Events and _Children hold only
        ' what this call adds.
        Try
            loadedPerson = New businessInfo.Person
            dtc = dsall.Tables
            If dtc("tbl_person").Select(" individualRecordId = " & ID).Length > 0 Then
                ROW = dtc("tbl_person").Select(" individualRecordId = " & ID)(0)
            Else
                Return loadedPerson
            End If

            If dtc("tbl_events").Select("IndividualRecordID=" & ID & " and Tag ='BIRT'").Length _
            <> 0 Then
                DrEvent = dtc("tbl_events").Select("IndividualRecordID=" & ID & " and Tag ='BIRT'")(0)
            End If

            loadedPerson.AddressID = ROW("AddressID")
            loadedPerson.Alive = ROW("Alive")
            loadedPerson.Fullname = ROW("Fullname").ToString
            loadedPerson.Picture = ROW("picture").ToString
            loadedPerson.GivenName = ROW("GivenName").ToString
            loadedPerson.GivenNamePrefix = ROW("GivenNamePrefix").ToString
            loadedPerson.IndividualRecordID = ROW("individualrecordid")
            loadedPerson.IndividualRecordIDRef = ROW("IndividualRecordIDRef").ToString
            loadedPerson.NamePrefix = ROW("NamePrefix").ToString
            loadedPerson.NameSuffix = ROW("NameSuffix").ToString
            loadedPerson.Nickname = ROW("Nickname").ToString
            loadedPerson.Sex = ROW("Sex").ToString
            loadedPerson.Surname = ROW("Surname").ToString
            loadedPerson.SurnamePrefix = ROW("SurnamePrefix").ToString
            ' Details are shown unless data limiting is on and the person is alive. And binds
            ' tighter than Or, so this reads (bolLimitData And Not Alive) Or Not bolLimitData. For
            ' a living person with limiting on, the birth place and both dates are left unset.
            If bolLimitData And Not loadedPerson.Alive Or Not bolLimitData Then
                loadedPerson.Age = DateFormater.GetAge(ROW("BirtDate"), ROW("DeatDate"))
                If DrEvent IsNot Nothing Then
                    If Not IsDBNull(DrEvent("Address")) Then
                        loadedPerson.Address = DrEvent("Address").ToString
                    End If
                End If


                If Not IsDBNull(ROW("birtDate")) Then
                    loadedPerson.birtDate = DateFormater.getCurrentSystemDate(ROW("BirtDate"))
                End If
                If Not IsDBNull(ROW("deatDate")) Then
                    loadedPerson.deatDate = DateFormater.getCurrentSystemDate(ROW("DeatDate"))
                End If
            End If

            ' Age is set for every person whether or not the limit applies, and getAge copies it
            ' as text further down.
            loadedPerson.Age = DateFormater.GetAge(ROW("BirtDate"), ROW("DeatDate"))

            'build the filename
            Dim strx As String() = {loadedPerson.NamePrefix, loadedPerson.GivenNamePrefix, loadedPerson.GivenName, loadedPerson.SurnamePrefix, _
                loadedPerson.Surname, loadedPerson.NameSuffix}
            Dim n As String = String.Concat(strx)
            ' N2 is the slash-free lowercase name used for the single-page file name, built
            ' exactly as in getParent so link targets and written file names agree.
            Dim N2 As String = VB.Replace(VB.Trim(n.ToLower), "/", "")

            If bolMultiple Then
                For Each drx As DataRow In dtIndex.Select("individualrecordid=" & ID)
                    ' AddressID and PersonalNameID are reused to carry the page number and the
                    ' position from dtIndex. createPerson reads PersonalNameID as the position on
                    ' the page, to start and end pages and to name the anchor.
                    loadedPerson.AddressID = drx("intPage")
                    loadedPerson.PersonalNameID = drx("intPosition")
                    loadedPerson.getFileName = "person" & loadedPerson.AddressID & ".htm#" & loadedPerson.PersonalNameID
                Next
            Else
                Dim i As Integer
                Dim ch As Char
                For i = 0 To N2.Length - 1
                    ch = N2.Chars(i)
                    Select Case ch
                        Case "a"c, "b"c, "c"c, "d"c, "e"c, "f"c, "g"c, "h"c, "i"c, "j"c, "k"c, "l"c, "m"c, "n"c, "o"c, _
                            "p"c, "q"c, "r"c, "s"c, "t"c, "u"c, "v"c, "w"c, "x"c, "y"c, "z"c
                        Case Else
                            ch = "_"c
                    End Select
                    loadedPerson.getFileName &= ch
                Next
                loadedPerson.getFileName += ID & ".htm"
            End If
            ' Full details: every note, event and attribute of the person, children from
            ' tbl_family rows where the person is a parent, and spouses from tbl_spouses.
            If bolLimitData And Not loadedPerson.Alive Or Not bolLimitData Then
                'NOTES
                For Each ROW In dtc("tbl_notes").Select("individualrecordid = " & ID)
                    tbl_note = selPersonNote(ROW)
                    loadedPerson._Notes.Add(tbl_note)
                Next
                tbl_note = Nothing

                'EVENTS
                For Each ROW In dtc("tbl_events").Select("individualrecordid = " & ID)
                    tbl_event = selPersonEvent(ROW)
                    loadedPerson._Events.Add(tbl_event)
                Next
                tbl_event = Nothing

                'ATTRIBUTES
                For Each ROW In dtc("tbl_attributes").Select("individualrecordid = " & ID)
                    tbl_attribute = selPersonAttribute(ROW)
                    loadedPerson._Attributes.Add(tbl_attribute)
                Next
                tbl_attribute = Nothing

                For Each ROW In dtc("tbl_family").Select("ParentID=" & ID)
                    loadedPerson._Children.Add(ROW("childid"))
                Next
                For Each ROW In dtc("tbl_spouses").Select("individualRecordID=" & ID)
                    loadedPerson._Spouses.Add(ROW("spouseID"))
                Next

            Else
                'NOTES
                For Each ROW In dtc("tbl_notes").Select("individualrecordid = " & ID & " and alive = " & True)
                    ' Limited branch for a living person: only note, event and attribute rows
                    ' whose alive column is True are loaded, because the filter reads "alive =
                    ' True". Those tables therefore need an alive column. Children and spouses are
                    ' loaded as in the full branch.
                    tbl_note = selPersonNote(ROW)
                    loadedPerson._Notes.Add(tbl_note)
                Next
                tbl_note = Nothing

                'EVENTS
                For Each ROW In dtc("tbl_events").Select("individualrecordid = " & ID & " and alive = " & True)
                    tbl_event = selPersonEvent(ROW)
                    loadedPerson._Events.Add(tbl_event)
                Next
                tbl_event = Nothing

                'ATTRIBUTES
                For Each ROW In dtc("tbl_attributes").Select("individualrecordid = " & ID & " and alive = " & True)
                    tbl_attribute = selPersonAttribute(ROW)
                    loadedPerson._Attributes.Add(tbl_attribute)
                Next
                tbl_attribute = Nothing

                For Each ROW In dtc("tbl_family").Select("ParentID=" & ID)
                    loadedPerson._Children.Add(ROW("childid"))
                Next
                For Each ROW In dtc("tbl_spouses").Select("individualRecordID=" & ID)
                    loadedPerson._Spouses.Add(ROW("spouseID"))
                Next

            End If
            ' Text copy of the age, as the page and tree output read it.
            loadedPerson.getAge = loadedPerson.Age.ToString

            loadedPerson.getGenderClass = IIf(loadedPerson.Sex = "Male", "men", "women")

            'get the RecordID of the parents
            For Each ROW In dtc("tbl_family").Select("childID=" & ID)
                ' _Parents collects every parent link of any type, while _FatherID and _MotherID
                ' are taken only from Birth links marked HUSB or WIFE.
                loadedPerson._Parents.Add(ROW("ParentId"))
                'fatherid
                If ROW("ParentDescription") = "HUSB" And ROW("ChildLinkType") = "Birth" Then
                    loadedPerson._FatherID = ROW("ParentId")
                ElseIf ROW("ParentDescription") = "WIFE" And ROW("ChildLinkType") = "Birth" Then
                    loadedPerson._MotherID = ROW("ParentID")
                End If
            Next

            ' Table-of-contents rows are collected while the person pages are written, so that
            ' createIndices can later read them all from dtIndex2.
            If frmWebsite.chkTableOfContents.Checked Then
                ' An empty Fullname makes Chars(0) throw; the Catch logs it, and the function
                ' returns Nothing instead of the person.
                Me.index_person = UCase(loadedPerson.Fullname.Chars(0).ToString)

                index_place = ""
                If loadedPerson.Address.Length > 0 Then
                    Me.index_place = UCase(loadedPerson.Address.Chars(0).ToString)
                End If

                ' The sort name follows the chosen order and joins only non-empty parts with
                ' single spaces. GivenName "John" and Surname "Smith" give " John Smith" when
                ' sorting by first name and " Smith John" otherwise, and Trim removes the leading
                ' space when the row is added.
                If frmWebsite.optSortByFirstName.Checked Then
                    n = IIf(loadedPerson.NamePrefix.Length > 0, loadedPerson.NamePrefix.ToString, "") & _
                        IIf(loadedPerson.GivenNamePrefix.Length > 0, " " & loadedPerson.GivenNamePrefix.ToString, "") & _
                        IIf(loadedPerson.GivenName.Length > 0, " " & loadedPerson.GivenName.ToString, "") & _
                        IIf(loadedPerson.SurnamePrefix.Length > 0, " " & loadedPerson.SurnamePrefix.ToString, "") & _
                        IIf(loadedPerson.Surname.Length > 0, " " & loadedPerson.Surname.ToString, "") & _
                        IIf(loadedPerson.NameSuffix.Length > 0, " " & loadedPerson.NameSuffix.ToString, "")
                Else
                    n = IIf(loadedPerson.SurnamePrefix.Length > 0, loadedPerson.SurnamePrefix.ToString, "") & _
                        IIf(loadedPerson.Surname.Length > 0, " " & loadedPerson.Surname.ToString, "") & _
                        IIf(loadedPerson.NameSuffix.Length > 0, " " & loadedPerson.NameSuffix.ToString, "") & _
                        IIf(loadedPerson.NamePrefix.Length > 0, " " & loadedPerson.NamePrefix.ToString, "") & _
                        IIf(loadedPerson.GivenNamePrefix.Length > 0, " " & loadedPerson.GivenNamePrefix.ToString, "") & _
                        IIf(loadedPerson.GivenName.Length > 0, " " & loadedPerson.GivenName.ToString, "")
                End If
                ' IndiCol1 is reset for each person, so the duplicate check below merges only this
                ' person's rows; createIndices resets it again for its own use.
                IndiCol1 = New VB.Collection

                ' One dtIndex2 row per distinct event address of the person, each with its own
                ' place letter. A DBNull address turns into an empty string for the duplicate
                ' check, so all of the person's address-less events share one row with an empty
                ' place letter.
                For Each drEvt As DataRow In dtc("tbl_events").Select("IndividualRecordID=" & ID)
                    index_place = ""
                    If Not IsDBNull(drEvt("Address")) AndAlso drEvt("Address").ToString.Length > 0 Then
                        index_place = UCase(drEvt("Address").ToString.Chars(0).ToString)
                    End If

                    If Not CheckIndividualRec1(drEvt("Address").ToString) Then
                        dtIndex2.Rows.Add(index_person, index_place, loadedPerson.getFileName, Trim(n), loadedPerson.birtDate, loadedPerson.deatDate, drEvt("Address"), ID)
                        IndiCol1.Add(drEvt("Address"))
                    End If
                Next
                'no address
                If dtc("tbl_events").Select("IndividualRecordID=" & ID).Length <= 0 Then
                    ' A person without any event still gets one row, with empty place and place
                    ' letter and the ID as the duplicate key. Such a person appears in the person
                    ' index but not in the place index, which skips empty place letters.
                    index_place = ""
                    If Not CheckIndividualRec1(ID) Then
                        dtIndex2.Rows.Add(index_person, index_place, loadedPerson.getFileName, Trim(n), loadedPerson.birtDate, loadedPerson.deatDate, "", ID)
                        IndiCol1.Add(ID)
                    End If

                End If


            End If
            ' Cleared so the letters of this person cannot carry over to the next call.
            index_person = String.Empty
            index_place = String.Empty
            Return loadedPerson
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the HTML-escaped full name. With showDetail it appends the birth place as "
    ''' [place]", then " ( symbol date ) " for the birth and death dates, each date only when
    ''' present and when its tag is checked in the event list.
    ''' </summary>
    Public Function getName(ByVal x As businessInfo.Parent, Optional ByVal showDetail As Boolean = False) As String
        Try
            Dim ret As String

            ret = HtmlText(x.Fullname)
            If showDetail Then
                If x.Address.Length > 0 Then ret &= " [" & HtmlText(x.Address) & "]"
                If x.birtDate.Length > 0 And chkBirth = True Then ret &= " ( " & getSymbol("BIRT") & " " & HtmlText(x.birtDate) & " ) "
                If x.deatDate.Length > 0 And chkDeath = True Then ret &= " ( " & getSymbol("DEAT") & " " & HtmlText(x.deatDate) & " ) "
            End If
            Return ret
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Escapes &amp;, &lt;, &gt; and double quotes for HTML text and attribute values. The &amp; is
    ''' replaced first, so the entities added by the later replacements are not escaped a second
    ''' time. Nothing and DBNull give an empty string.
    ''' </summary>
    Private Shared Function HtmlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
        Return value.ToString().Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function

    ''' <summary>
    ''' Returns the translated tag of a divorce event in brackets, or an empty string. The family is
    ''' the FamilyRecordID of the last tbl_spouses row whose spouseID is the given ID, or 0 if there
    ''' is none; if that family has several such events, the last one is shown. Needs dtc from an
    ''' earlier getPerson call, and overwrites the shared ROW field.
    ''' </summary>
    Private Function getFamDivEvent(ByVal ID As Integer) As String
        Dim famRecID As Integer
        Dim ret As String = String.Empty
        famRecID = 0
        If IsNothing(dtFamEvent) Then
            dtFamEvent = businessDB.tblFamilyEvents.selMarriageEvent("divorse").Tables(0)

        End If
        Dim r1 As DataRow
        For Each ROW In dtc("tbl_spouses").Select("spouseID=" & ID)
            famRecID = ROW("FamilyRecordID")
        Next
        For Each r1 In dtFamEvent.Select("FamilyRecordID=" & famRecID)
            ret = "(" & language.d(lang, langType.app, r1("Tag")) & ")"
        Next

        Return ret
    End Function
    ''' <summary>
    ''' Tells whether a person belongs to this export. createPerson links relatives that do and
    ''' prints plain names for the rest, since only exported people get pages. If the query fails it
    ''' logs the error and returns False.
    ''' </summary>
    Public Function isIndexed(ByVal individualRecordId As Integer) As Boolean
        Try
            If dtIndex.Select("individualRecordId=" & individualRecordId).Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Adds the person, optionally the spouses, then recurses through every tbl_family row where
    ''' the person is a child, whatever the link type. Each row gets the current page and position
    ''' before pageOrganize advances them, so positions follow this depth-first visiting order, with
    ''' the starting person first.
    ''' </summary>
    Public Sub getAllAncestors(ByVal IndividualRecordID As Integer, Optional ByVal bolSpouse As Boolean = False)

        Try
            dtIndex.Rows.Add(IndividualRecordID, intPage, intPosition)
            pageOrganize()

            Dim drSpouse, drFather As DataRow

            If bolSpouse Then
                For Each drSpouse In dsall.Tables("tbl_spouses").Select("individualRecordID=" & IndividualRecordID)
                    dtIndex.Rows.Add(drSpouse("spouseID"), intPage, intPosition)
                    pageOrganize()
                Next
            End If

            For Each drFather In dsall.Tables("tbl_family").Select("childID=" & IndividualRecordID)
                getAllAncestors(drFather("ParentID"), bolSpouse)
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the person and walks down through tbl_family rows where the person is a parent. With
    ''' bolSpouse each spouse is added, and with bolParents also each spouse's parents. When
    ''' bolLimitData is set, both depend on the tbl_spouses row's Alive column being True; without
    ''' limiting they are added unconditionally. frmWebsiteDialog_Load sets bolLimitData before
    ''' calling this.
    ''' </summary>
    Public Sub getAllDescendants(ByVal IndividualRecordID As Integer, Optional ByVal bolSpouse As Boolean = False, _
        Optional ByVal bolParents As Boolean = False)

        Try
            dtIndex.Rows.Add(IndividualRecordID, intPage, intPosition)
            pageOrganize()

            Dim drSpouse, drFather, drChild As DataRow
            If bolSpouse Then
                For Each drSpouse In dsall.Tables("tbl_spouses").Select("individualRecordID=" & IndividualRecordID)
                    If bolLimitData And drSpouse("Alive") = True Then
                        dtIndex.Rows.Add(drSpouse("spouseID"), intPage, intPosition)
                        pageOrganize()
                    ElseIf Not bolLimitData Then
                        dtIndex.Rows.Add(drSpouse("spouseID"), intPage, intPosition)
                        pageOrganize()
                    End If
                    If bolParents Then
                        For Each drFather In dsall.Tables("tbl_family").Select("childID=" & drSpouse("spouseID"))
                            If bolLimitData And drSpouse("Alive") = True Then
                                dtIndex.Rows.Add(drFather("ParentID"), intPage, intPosition)
                                pageOrganize()
                            ElseIf Not bolLimitData Then
                                dtIndex.Rows.Add(drFather("ParentID"), intPage, intPosition)
                                pageOrganize()
                            End If

                        Next
                    End If
                Next
            End If

            For Each drChild In dsall.Tables("tbl_family").Select("parentID=" & IndividualRecordID)
                getAllDescendants(drChild("ChildID"), bolSpouse, bolParents)
            Next


        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    'getfamily
    Public Sub getFamily(ByVal individualRecordID As Integer)
        ' Exports one family level with no recursion: the person, each spouse from tbl_spouses and
        ' each child from tbl_family, in that order.
        Try
            Dim dr, dr2 As DataRow
            dtIndex.Rows.Add(individualRecordID, intPage, intPosition)
            pageOrganize()

            For Each dr In dsall.Tables("tbl_spouses").Select("individualRecordID=" & individualRecordID)
                dtIndex.Rows.Add(dr("spouseID"), intPage, intPosition)
                pageOrganize()

            Next
            For Each dr2 In dsall.Tables("tbl_family").Select("parentID=" & individualRecordID)
                dtIndex.Rows.Add(dr2("ChildID"), intPage, intPosition)
                pageOrganize()
            Next


        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Queues every tbl_person row in table order, so pages and positions follow that order.
    ''' </summary>
    Public Sub getALLRecords()
        Try
            Dim dr As DataRow
            For Each dr In dsall.Tables("tbl_person").Rows
                dtIndex.Rows.Add(dr("individualRecordId"), intPage, intPosition)
                pageOrganize()
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    'persons per page
    Dim intPPP, intPage, intPosition As Integer
    ''' <summary>
    ''' Advances the page and position for the next dtIndex row; rows are added with the current
    ''' values first. With 3 persons per page, the rows get (1,1), (1,2), (1,3), (2,1) and so on.
    ''' With intPPP 0 the position keeps rising and the page stays 1, and the Load handler later
    ''' sets intPPP to the total so createPerson closes that single page after the last position.
    ''' </summary>
    Public Sub pageOrganize()
        If intPPP = 0 Then
            intPosition += 1
        Else
            If intPPP = intPosition Then
                intPage += 1
                intPosition = 1
            Else
                intPosition += 1
            End If
        End If
    End Sub
    'Header.htm
    Public Sub createHeader()
        Try
            ' Writes header.htm for the top frame: the site name, the person letter links, and the
            ' place letter links when any exist. These links are built by createIndices, so
            ' createIndices must run first. The text collects in strHeader through addHeader, and
            ' initialize empties strHeader.
            addHeader("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN""><html><head>" & _
                "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">" & _
                "<title>Header</title>" & _
                "<link href=""../scripts/style.css"" rel=""stylesheet"" type=""text/css"">" & _
                "</head>" & _
                "<body>" & _
                "<table width=""100%"" height=""100"" border=""0"" cellpadding=""0"" cellspacing=""0"" bgcolor=""#292829"">" & _
                "  <tr>" & _
                "    <td bgcolor=""#292829"">")
            'website name
            addHeader("<div align=""center""><p class=""title"">", frmWebsite.txtWebsiteName.Text, "</p>")
            ' Person letter links fill the first row of the index table; the place row is added
            ' only when createIndices found places.
            addHeader("<table class=""index"" align=""center"" cellpadding=""1"" cellspacing=""0"" >" & _
                    "<TR>" & _
                        "<td class=""index"">")
            addHeader(strHeaderPersonIndex)
            addHeader("</td></TR>")
            If strHeaderPlaceIndex.Length > 0 Then
                addHeader("<TR>" & _
                        "<td class=""index"">")
                addHeader(strHeaderPlaceIndex)
                addHeader("</td></TR>")
            End If
            addHeader("</table>")

            addHeader("</p></div>")
            addHeader("</td>" & _
                    "<td width=""100""><img src=""../images/ralnoria.gif"" width=""100"" height=""30""></td>" & _
                    "  </tr>" & _
                    "</table>" & _
                    "</body>" & _
                    "</html>")

            ' Written to the header subfolder of the export path, next to the index pages its
            ' links open in the index frame.
            frmWebsite.createFile(strHeader, "header.htm", frmWebsite.strPath & "\header")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the three pieces and a line break to strHeader; addPlaceIndex and addPersonIndex do
    ''' the same for their own buffers.
    ''' </summary>
    Public Sub addHeader(ByVal a As String, Optional ByVal b As String = "", Optional ByVal c As String = "")
        strHeader &= a & b & c & Environment.NewLine
    End Sub

    'place index
    Public Sub addPlaceIndex(ByVal a As String, Optional ByVal b As String = "", Optional ByVal c As String = "")
        strPlaceIndex &= a & b & c & Environment.NewLine
    End Sub
    'person index
    Public Sub addPersonIndex(ByVal a As String, Optional ByVal b As String = "", Optional ByVal c As String = "")
        strPersonIndex &= a & b & c & Environment.NewLine
    End Sub

    ''' <summary>
    ''' Cached translations used for the index page headings and the family tree title.
    ''' </summary>
    Private index_of_Person_lang As String
    Private family_tree_lang As String
    ''' <summary>
    ''' Writes the table-of-contents pages from dtIndex2: person_indexN.htm, one per first letter of
    ''' the name, plus person_all.htm, then place_indexN.htm, one per first letter of a place, plus
    ''' place_all.htm. While writing, it builds strHeaderPersonIndex and strHeaderPlaceIndex, which
    ''' createHeader inserts later.
    ''' </summary>
    Public Sub createIndices()
        Try
            IndiCol1 = New VB.Collection
            'createPersonIndexs
            Dim ctr As Integer = 1
            Dim imax As Integer
            Dim cIndex As String
            imax = 1
            Dim bolPageStarted As Boolean = False
            Dim bolAddress As Boolean = False
            Dim strIndexPage As String
            Dim strLastPlace As String
            Dim drIndex As DataRow
            'Create Table of Content for Person
            If dtIndex2.Rows.Count > 0 Then
                ' cIndex holds the letter of the page being filled. Starting with a value that no
                ' letter equals forces the first row to open a page.
                cIndex = "noindexyet"

                strPersonIndex = ""
                ' Label cell of the header row; letter links are appended as each page is written.
                strHeaderPersonIndex = "<td class=""index"" align=""right""><strong>" & language.d(lang, langType.app, "persons") & " : </strong></td><td>"
                Dim allPerson As String = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine & _
                    "<html>" & Environment.NewLine & _
                    "<head>" & Environment.NewLine & _
                    "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">" & Environment.NewLine & _
                    "<title>" & language.d(lang, langType.app, "all_persons") & "</title>" & Environment.NewLine & _
                    "<link href=""../scripts/style.css"" rel=""stylesheet"" type=""text/css"">" & Environment.NewLine & _
                    "</head>" & Environment.NewLine & _
                    "<body>" & Environment.NewLine & _
                    "<table width=""100%"" height=""100%"" border=""0"" cellpadding=""0"" cellspacing=""0"">" & Environment.NewLine & _
                    "<tr>" & Environment.NewLine & _
                    "<td valign=""top""><div align=""center"">" & Environment.NewLine & _
                    "<table width=""100%""  border=""0"" cellspacing=""0"" cellpadding=""5"">" & Environment.NewLine & _
                    "<tr>" & Environment.NewLine & _
                    "<td valign=""top""><table width=""100%""  border=""0"" align=""center"" cellpadding=""5"" cellspacing=""0"" class=""Events"">" & Environment.NewLine & _
                    "<tr valign=""top"">" & Environment.NewLine & _
                    "<th><strong>" & language.d(lang, langType.app, "all") & " " & language.d(lang, langType.app, "persons") & " " & language.d(lang, langType.app, "index") & "</strong></th>" & Environment.NewLine & _
                    "</tr>" & Environment.NewLine
                Dim _order As String = String.Empty
                If Me.frmWebsite.optSortByFirstName.Checked Then
                    _order = "ASC"
                Else
                    _order = "ASC"
                End If
                ' Rows are sorted by letter and then by full name, ascending in both sort modes.
                For Each drIndex In dtIndex2.Select("", "index ASC, fullname " & _order)
                    ' A person with several places has several dtIndex2 rows. IndiCol1 keeps only
                    ' the first of them met in sort order, so each person appears once in the
                    ' person index.
                    If Not CheckIndividualRec1(drIndex("individualid")) Then
                        ' When the letter changes, the finished page is closed, written as
                        ' person_index<ctr>.htm and linked in the header under cIndex, which still
                        ' holds the old letter, and then a new page is opened. For rows with
                        ' letters A, A, B, the A page becomes person_index1.htm at the first B,
                        ' and the B page is written after the loop as person_index2.htm.
                        If drIndex("index") <> cIndex Then
                            If bolPageStarted = True Then
                                strIndexPage = "person_index" & ctr & ".htm"
                                Me.strPersonIndex &= "</table></td>" & Environment.NewLine & _
                                "</tr>" & Environment.NewLine & _
                                "</table>" & Environment.NewLine & _
                                "</div></td>" & Environment.NewLine & _
                            "</tr>" & Environment.NewLine & _
                            "</table>" & Environment.NewLine & _
                            "</body>" & Environment.NewLine & _
                            "</html>" & Environment.NewLine
                                Me.frmWebsite.createFile(strPersonIndex, strIndexPage, frmWebsite.strPath & "\header")
                                lblStatus.Text = language.d(lang, langType.app, "creating_index") & " - " & strIndexPage
                                ' DoEvents lets the status label repaint and keeps the Cancel
                                ' button responsive during long runs.
                                Application.DoEvents()
                                Me.strHeaderPersonIndex &= " <a href=""" & strIndexPage & """ target=""index"">" & HtmlText(cIndex) & "</a>"
                                ctr += 1
                            End If

                            Me.strPersonIndex = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine & _
                                                "<html>" & Environment.NewLine & _
                                                "<head>" & Environment.NewLine & _
                                                "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">" & Environment.NewLine & _
                                                "<title>Persons's Name - Index of " & HtmlText(drIndex("index")) & "</title>" & Environment.NewLine & _
                                                "<link href=""../scripts/style.css"" rel=""stylesheet"" type=""text/css"">" & Environment.NewLine & _
                                                "</head>" & Environment.NewLine & _
                                                "<body>" & Environment.NewLine & _
                                                "<table width=""100%"" height=""100%"" border=""0"" cellpadding=""0"" cellspacing=""0"">" & Environment.NewLine & _
                                                "<tr>" & Environment.NewLine & _
                                                "<td valign=""top""><div align=""center"">" & Environment.NewLine & _
                                                "<table width=""100%""  border=""0"" cellspacing=""0"" cellpadding=""5"">" & Environment.NewLine & _
                                                "<tr>" & Environment.NewLine & _
                                                "<td valign=""top""><table width=""100%""  border=""0"" align=""center"" cellpadding=""5"" cellspacing=""0"" class=""Events"">" & Environment.NewLine & _
                                                "<tr valign=""top"">" & Environment.NewLine & _
                                                "<th><strong>" & index_of_Person_lang & " " & HtmlText(drIndex("index")) & "</strong></th>" & Environment.NewLine & _
                                                "</tr>" & Environment.NewLine & _
                                                ""
                            bolPageStarted = True
                        End If
                        ' The link text continues with the place and the dates below before the
                        ' anchor is closed, while the all-persons list shows only the name.
                        Me.strPersonIndex += "<tr valign=""top"">" & Environment.NewLine & _
                                            "<td><div ><a href=""../person/" & drIndex("filename") & """ target=""body"">" & _
                                            HtmlText(drIndex("fullname"))

                        allPerson += "<tr valign=""top"">" & Environment.NewLine & _
                                            "<td><div ><a href=""../person/" & drIndex("filename") & """ target=""body"">" & _
                                            HtmlText(drIndex("fullname")) & "</a></div></td>" & Environment.NewLine & _
                                            "</tr> " & Environment.NewLine

                        If Not IsDBNull(drIndex("place")) Then
                            If drIndex("place").length > 0 Then
                                strPersonIndex += " [ " & HtmlText(drIndex("place")) & "]"
                            End If
                        End If

                        ' A date is shown only when it is present and its event tag was checked;
                        ' the text stored in dtIndex2 is reformatted with getCurrentSystemDate.
                        If Not IsDBNull(drIndex("birtDate")) AndAlso (drIndex("birtDate").length > 0 And chkBirth) Then
                            Me.strPersonIndex &= " ( " & getSymbol("BIRT") & HtmlText(DateFormater.getCurrentSystemDate(drIndex("birtDate"))) & " )"
                        End If
                        If Not IsDBNull(drIndex("deatDate")) AndAlso (drIndex("deatDate").length > 0 And chkDeath) Then
                            Me.strPersonIndex &= " ( " & getSymbol("DEAT") & HtmlText(DateFormater.getCurrentSystemDate(drIndex("deatDate"))) & " )"
                        End If

                        Me.strPersonIndex &= "</a></div></td>" & Environment.NewLine & _
                                    "</tr>            " & Environment.NewLine
                        cIndex = drIndex("index")
                        IndiCol1.Add(drIndex("individualid"))
                    End If

                Next
                ' The last page is still open after the loop. It is closed and written here under
                ' the current counter, and its letter is linked in the header below.
                strIndexPage = "person_index" & ctr & ".htm"
                Me.strPersonIndex &= "</table></td>" & Environment.NewLine & _
                                "</tr>" & Environment.NewLine & _
                                "</table>" & Environment.NewLine & _
                                "</div></td>" & Environment.NewLine & _
                            "</tr>" & Environment.NewLine & _
                            "</table>" & Environment.NewLine & _
                            "</body>" & Environment.NewLine & _
                            "</html>" & Environment.NewLine
                Me.frmWebsite.createFile(strPersonIndex, strIndexPage, frmWebsite.strPath & "\header")
                allPerson &= "</table></td>" & Environment.NewLine & _
                                "</tr>" & Environment.NewLine & _
                                "</table>" & Environment.NewLine & _
                                "</div></td>" & Environment.NewLine & _
                            "</tr>" & Environment.NewLine & _
                            "</table>" & Environment.NewLine & _
                            "</body>" & Environment.NewLine & _
                            "</html>" & Environment.NewLine

                Me.frmWebsite.createFile(allPerson, "person_all.htm", frmWebsite.strPath & "\header")
                allPerson = ""

                strPersonIndex = ""
                strHeaderPersonIndex &= " <a href=""" & strIndexPage & """ target=""index"">" & HtmlText(cIndex) & "</a> "
                ' The header row ends with a link to person_all.htm, which is also the page the
                ' frameset first shows in the index frame.
                strHeaderPersonIndex &= " | <a href=""person_all.htm"" target=""index"">" & language.d(lang, langType.app, "all") & " </a></td>"
            End If


            'createPlaceIndexes
            strHeaderPlaceIndex = ""

            ' Rows without a place letter stay out of the place index. If none remain,
            ' strHeaderPlaceIndex stays empty and createHeader leaves out the place row.
            Dim ds() As DataRow = dtIndex2.Select("index_place <> ''", "index_place")
            If ds.Length > 0 Then
                ctr = 1
                cIndex = "noindexyet"
                bolPageStarted = False
                strPlaceIndex = ""
                strHeaderPlaceIndex = "<td class=""index""  align=""right""><strong> " & language.d(lang, langType.app, "places") & " : </strong></td><td>"
                Dim allPlace As String = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine & _
                                            "<html>" & Environment.NewLine & _
                                            "<head>" & Environment.NewLine & _
                                            "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">" & Environment.NewLine & _
                                            "<title>Places Index</title>" & Environment.NewLine & _
                                            "<link href=""../scripts/style.css"" rel=""stylesheet"" type=""text/css"">" & Environment.NewLine & _
                                            "</head>" & Environment.NewLine & _
                                            "<body>" & Environment.NewLine & _
                                            "<table width=""100%"" height=""100%"" border=""0"" cellpadding=""0"" cellspacing=""0"">" & Environment.NewLine & _
                                            "<tr>" & Environment.NewLine & _
                                            "<td valign=""top""><div align=""center"">" & Environment.NewLine & _
                                            "<table width=""100%""  border=""0"" cellspacing=""0"" cellpadding=""5"">" & Environment.NewLine & _
                                            "<tr>" & Environment.NewLine & _
                                            "<td valign=""top""><table width=""100%""  border=""0"" align=""center"" cellpadding=""5"" cellspacing=""0"" class=""Events"">" & Environment.NewLine & _
                                            "<tr valign=""top"">" & Environment.NewLine & _
                                            "<th><strong>" & language.d(lang, langType.app, "all") & " " & language.d(lang, langType.app, "places") & " " & language.d(lang, langType.app, "index") & "</strong></th>" & Environment.NewLine & _
                                            "</tr>" & Environment.NewLine & _
                                            ""


                ' No duplicate check here: a person appears once under each place where they have
                ' an event, sorted by letter, then place, then name.
                For Each drPlace As DataRow In dtIndex2.Select("index_place <> ''", "index_place ASC, place ASC, fullname ASC")
                    ' Paging works as in the person index, with pages named place_index<ctr>.htm;
                    ' ctr and bolPageStarted were reset above.
                    If drPlace("index_place") <> cIndex Then

                        If bolPageStarted = True Then
                            strIndexPage = "place_index" & ctr & ".htm"
                            Me.strPlaceIndex &= "</table></td>" & Environment.NewLine & _
                                            "</tr>" & Environment.NewLine & _
                                        "</table>" & Environment.NewLine & _
                                        "</div></td>" & Environment.NewLine & _
                                    "</tr>" & Environment.NewLine & _
                                "</table>" & Environment.NewLine & _
                                    "</body>" & Environment.NewLine & _
                                "</html>" & Environment.NewLine
                            Me.frmWebsite.createFile(strPlaceIndex, strIndexPage, frmWebsite.strPath & "\header")
                            strPlaceIndex = ""
                            Me.strHeaderPlaceIndex &= " <a href=""" & strIndexPage & """ target=""index"">" & HtmlText(cIndex) & "</a>"
                            lblStatus.Text = language.d(lang, langType.app, "creating_index") & " - " & strIndexPage
                            Application.DoEvents()
                            ctr += 1
                        End If

                        strPlaceIndex = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine & _
                            "<html>" & Environment.NewLine & _
                            "<head>" & Environment.NewLine & _
                            "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">" & Environment.NewLine & _
                            "<title>Persons's Name - Index of " & HtmlText(drPlace("index_place")) & "</title>" & Environment.NewLine & _
                            "<link href=""../scripts/style.css"" rel=""stylesheet"" type=""text/css"">" & Environment.NewLine & _
                            "</head>" & Environment.NewLine & _
                            "<body>" & Environment.NewLine & _
                            "<table width=""100%"" height=""100%"" border=""0"" cellpadding=""0"" cellspacing=""0"">" & Environment.NewLine & _
                            "<tr>" & Environment.NewLine & _
                            "<td valign=""top""><div align=""center"">" & Environment.NewLine & _
                            "<table width=""100%""  border=""0"" cellspacing=""0"" cellpadding=""5"">" & Environment.NewLine & _
                            "<tr>" & Environment.NewLine & _
                            "<td valign=""top""><table width=""100%""  border=""0"" align=""center"" cellpadding=""5"" cellspacing=""0"" class=""Events"">" & Environment.NewLine

                        bolPageStarted = True
                    End If

                    ' A place heading row is written whenever the place differs from the previous
                    ' row's place. A different letter implies a different place, so each letter
                    ' page begins with a heading.
                    If Not IsDBNull(drPlace("place")) Then
                        If drPlace("place") <> strLastPlace Then
                            Me.strPlaceIndex &= "<tr valign=""top"">" & Environment.NewLine & _
                                "<th><strong> " & HtmlText(drPlace("Place")) & "</strong></th>" & Environment.NewLine & _
                                "</tr>" & Environment.NewLine
                            allPlace &= "<tr valign=""top"">" & Environment.NewLine & _
                               "<th><strong> " & HtmlText(drPlace("Place")) & "</strong></th>" & Environment.NewLine & _
                               "</tr>" & Environment.NewLine
                        End If
                    End If
                    Me.strPlaceIndex &= "<tr valign=""top"">" & Environment.NewLine & _
                        "<td><div ><a href=""../person/" & drPlace("filename") & """  target=""body"">" & _
                        HtmlText(drPlace("fullname")) & "</a></div></td>" & Environment.NewLine & _
                    "</tr>            " & Environment.NewLine

                    allPlace &= "<tr valign=""top"">" & Environment.NewLine & _
                        "<td><div ><a href=""../person/" & drPlace("filename") & """  target=""body"">" & _
                        HtmlText(drPlace("fullname")) & "</a></div></td>" & Environment.NewLine & _
                    "</tr>            " & Environment.NewLine

                    cIndex = drPlace("index_place").ToString
                    strLastPlace = drPlace("place").ToString
                Next
                ' Closes and writes the last open place page, as for the person index.
                strIndexPage = "place_index" & ctr & ".htm"
                Me.strPlaceIndex &= "</table></td>" & Environment.NewLine & _
                                "</tr>" & Environment.NewLine & _
                            "</table>" & Environment.NewLine & _
                            "</div></td>" & Environment.NewLine & _
                        "</tr>" & Environment.NewLine & _
                        "</table>" & Environment.NewLine & _
                        "</body>" & Environment.NewLine & _
                        "</html>" & Environment.NewLine

                Me.frmWebsite.createFile(strPlaceIndex, strIndexPage, frmWebsite.strPath & "\header")
                allPlace &= "</table></td>" & Environment.NewLine & _
                                "</tr>" & Environment.NewLine & _
                            "</table>" & Environment.NewLine & _
                            "</div></td>" & Environment.NewLine & _
                        "</tr>" & Environment.NewLine & _
                        "</table>" & Environment.NewLine & _
                        "</body>" & Environment.NewLine & _
                        "</html>" & Environment.NewLine

                Me.frmWebsite.createFile(allPlace, "place_all.htm", frmWebsite.strPath & "\header")

                ' Links the last place letter, then the page that lists every place.
                Me.strHeaderPlaceIndex &= " <a href=""" & strIndexPage & """ target=""index""> " & HtmlText(cIndex) & "</a>"
                Me.strHeaderPlaceIndex &= " | <a href=""place_all.htm"" target=""index"">" & language.d(lang, langType.app, "all") & "</a></td>"

            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Linear search of IndiCol1 that compares each item's text with id. It returns True at the
    ''' first match and False when nothing matches or the collection is empty. btnContinue_Click
    ''' sets IndiCol1 to Nothing, so getPerson and createIndices must create a new collection before
    ''' calling this.
    ''' </summary>
    Private Function CheckIndividualRec1(ByVal id As String) As Boolean
        Dim t As Integer
        For t = 1 To IndiCol1.Count
            If id = IndiCol1(t).ToString Then
                CheckIndividualRec1 = True
                Exit For
            Else
                CheckIndividualRec1 = False
            End If
        Next
    End Function

    'createFrame
    'index.html
    Public Sub createFrame()
        ' Writes index.htm, the frameset: a 100-pixel header frame, a middle row split into a
        ' 150-pixel index frame showing person_all.htm and the body frame, and a 30-pixel footer
        ' frame. The frame names header, index and body are the targets the index pages use for
        ' their links.
        Dim a As String

        With frmWebsite.txtWebsiteName
            a = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Frameset//EN"" ""http://www.w3.org/TR/html4/frameset.dtd"">" & _
                "<html><head>" & _
                "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">"
            a &= "<title>" & .Text & "</title>"
            a &= "</head>" & _
                 "<frameset rows=""100,*, 30"" frameborder=""NO"" border=""0"" framespacing=""0"">" & _
                    "  <frame src=""header/header.htm"" name=""header"" scrolling=""NO"" noresize >" & _
                    "  <frameset cols=""150, *"" frameborder=""NO"" border=""0"" framespacing=""0"">" & _
                    "<frame src=""header/person_all.htm"" name=""index"">" & _
                    "<frame src="""
        End With

        ' First page shown in the body frame: the first person index page when everyone is
        ' exported, the first shared person page when several persons share a page, otherwise the
        ' page of the first ID in dtIndex. For the other export options that first ID is the
        ' selected person.
        If frmWebsite.optAllPerson.Checked Then
            a &= "header/person_index1.htm"
        ElseIf bolMultiple Then
            a &= "person/person1.htm"
        Else
            a &= "person/" & getParent(dtIndex.Rows(0)("individualrecordid")).getFileName
        End If
        a &= """ name=""body"">" & _
            "</frameset>" & _
            "  <frame src=""header/footer.htm"" name=""footer"">" & _
              "</frameset>" & _
               "<noframes><body></body></noframes></html>"

        ' The folder argument is empty, while the header and person pages go to their subfolders.
        frmWebsite.createFile(a, "index.htm", "")
    End Sub

    'person.html
    Public Sub createPerson(ByVal ID As Integer)
        ' Renders one person: name with optional alternate names, age and sex, selected events and
        ' attributes, notes, links to parents, spouses and children, and a four-generation
        ' ancestor tree. With one person per file the page is written at once. With several per
        ' page the HTML stays in strHTML, and the file is written after the page's last position.
        Try
            ' Reset for each person, because these flags also decide the <Br> separators and the
            ' dash placeholders further down.
            bolFather = False
            bolMother = False
            bolSpouse = False
            bolChildren = False
            perPerson = New businessInfo.Person
            ' getPerson also adds the dtIndex2 rows and sets dtc, which getFamDivEvent needs later
            ' in this method.
            perPerson = getPerson(ID)
            strPic = ""
            Dim bolSetLimit As Boolean = False


            ' A new page starts for every person in single mode and for position 1 in multiple
            ' mode; later positions are appended to the page already in strHTML after some
            ' spacing.
            If Not bolMultiple Or bolMultiple And perPerson.PersonalNameID = 1 Then
                strHTML = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine & _
                           "<html>" & Environment.NewLine & _
                           "<head>" & Environment.NewLine & _
                           "<meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">" & Environment.NewLine & _
                           "<title>Person Lists</title>" & Environment.NewLine & _
                           "<link href=""../scripts/style.css"" rel=""stylesheet"" type=""text/css"">" & Environment.NewLine & _
                           "</head>" & Environment.NewLine & _
                           "<body>" & Environment.NewLine & _
                           "<table width=""100%"" height=""100%""  border=""0"" cellpadding=""5"" cellspacing=""0"">" & Environment.NewLine & _
                           "<tr>" & Environment.NewLine & _
                           "<td valign=""top""><div align=""center"">"
            Else
                strHTML &= "<br><br><br>"
            End If
            'anchor of the person on a page with several persons
            If bolMultiple Then
                ' The anchor name is the position on the page, matching the "#position" part of
                ' getFileName in multiple mode, so links from other pages land on this person.
                strHTML &= "<a name=""" & loadedPerson.PersonalNameID & """ id=""" & loadedPerson.PersonalNameID & """></a>"
            End If
            ' The picture path is used as stored when that file exists; otherwise it is looked up
            ' in the images folder of the current family. copyImage returns the file name used
            ' under ../images, and the width setting serves as both width and height.
            If frmWebsite.chkIncludePictures.Checked And perPerson.Picture.Length > 0 Then
                'the person has a picture
                If System.IO.File.Exists(perPerson.Picture.ToString) Then
                    strPic = frmWebsite.copyImage(perPerson.Picture.ToString, CInt(frmWebsite.txtPictureWidth.Text))
                End If

                If Not File.Exists(perPerson.Picture.ToString) Then
                    strPic = frmWebsite.copyImage(WFFamilyPath & familyname & "\images\" & perPerson.Picture.ToString, CInt(frmWebsite.txtPictureWidth.Text))
                End If
            End If
            If strPic.Length > 0 Then
                strHTML &= "<div align=""center""><table border=""1"" cellpadding=5><tr><td><img src=""../images/" & strPic & """ width=" & frmWebsite.txtPictureWidth.Text & " height=" & frmWebsite.txtPictureWidth.Text & "></td></tr></table></div>"
                strPic = String.Empty
            End If
            'fullname + alternate names
            strHTML &= "<TABLE width=95% border=0 cellpadding=""5"" cellspacing=""0"" class=""NameOfPerson"">" & _
                            "<TR>" & _
                                "<TH colspan=""2""> " & _
                                HtmlText(perPerson.Fullname)
            ' Alternate names are shown only when details may be shown. bolFather serves as the
            ' first-name flag, so the first alternate name gets " A.K.A. " and later ones a comma.
            ' It is reset afterwards because the parents loop expects it to start False.
            If Not bolLimitData Or (bolLimitData And Not perPerson.Alive) Then
                If Me.frmWebsite.chkAlternateNames.Checked Then
                    Dim drfather As DataRow
                    For Each drfather In Me.frmWebsite.dsAll.Tables("tbl_alternateNames").Select("individualRecordID=" & ID)
                        If bolFather Then
                            strHTML &= ", " & HtmlText(drfather("fullname").ToString)
                        Else
                            strHTML &= " A.K.A. " & HtmlText(drfather("FullName").ToString)
                            bolFather = True
                        End If
                    Next
                    bolFather = False
                End If
            End If
            strHTML &= "</TH>" & _
                            "</TR> "
            ' Age and sex rows appear under the same detail rule, each only when its checkbox is
            ' on; sex also needs a non-empty value.
            If Not bolLimitData Or (bolLimitData And Not perPerson.Alive) Then
                If frmWebsite.chkAge.Checked Then
                    strHTML &= "<TR>" & _
                            "<TD width=""7%""><div align=""right""><b>" & age_lang & " : </b></div></TD>" & _
                            "<TD width=""93%"">" & perPerson.Age & "</TD>" & _
                        "</TR>"
                End If
                If perPerson.Sex <> "" Then
                    If frmWebsite.chkSex.Checked Then
                        strHTML &= "<TR>" & _
                                "<TD><div align=""right""><strong>" & sex_lang & " :</strong></div></TD>" & _
                                "<TD>" & language.d(lang, langType.app, perPerson.Sex) & "</TD>" & _
                            "</TR>"
                    End If

                End If
            End If
            strHTML &= "</TABLE>" & Environment.NewLine
            If Not bolLimitData Or (bolLimitData And Not perPerson.Alive) Then
                'events
                If arrEvents.Length > 0 Then
                    For Each tbl_event In perPerson._Events
                        ' The angle brackets make the match exact, so tag 2 does not match "<24>".
                        ' Events keep the order in which getPerson loaded them.
                        If InStr(arrEvents, "<" & tbl_event.EventID & ">") Then
                            strEvents &= "<TR> " & _
                              "<TD widTR=20%><B>" & HtmlText(tbl_event.Title) & "</B></TD>" & _
                              "<TD><B>" & HtmlText(tbl_event.EventDate) & "</B></TD>" & _
                              "<TD><B>" & HtmlText(tbl_event.getPlace) & "</B></TD>" & _
                              "<TD><B>" & HtmlText(tbl_event.getEventSource) & "</B></TD></TR>"
                        End If
                    Next

                    ' The events table and its headings are emitted only when at least one
                    ' selected event was found.
                    If strEvents.Length > 0 Then
                        strHTML &= "<br><TABLE width=95% border align=""center"" cellpadding=""5"" cellspacing=""0"" class=""Events"">" & _
                                        "<TR>" & _
                                            "<TH colspan=""4"">" & events_lang & "</TH>" & _
                                        "</TR>" & _
                                        "<TR>" & _
                                            "<TH width=20%><B>&nbsp;</B></TH>" & _
                                            "<TH><B>" & date_lang & "</B></TH>" & _
                                            "<TH><B>" & place_lang & "</B></TH>" & _
                                            "<TH><B>" & source_lang & "</B></TH>" & _
                                        "</TR>"
                        strHTML &= strEvents
                        strHTML &= "</TABLE>" & Environment.NewLine & Environment.NewLine
                    End If
                    strEvents = String.Empty
                End If
                'attributes
                If arrAttributes.Length > 0 Then
                    For Each tbl_attribute In perPerson._Attributes
                        ' Same exact tag match as for events, against the attribute tags checked
                        ' in the attribute list.
                        If InStr(arrAttributes, "<" & tbl_attribute.EventID & ">") Then
                            strAttributes &= "  <TR> " & Environment.NewLine & _
                            "  <TD width=20%><B>" & HtmlText(tbl_attribute.Title) & " :</B></TD> " & Environment.NewLine & _
                            "  <TD>" & HtmlText(tbl_attribute.EventDetailDescription) & "</TD> " & Environment.NewLine & _
                            "  </TR> " & Environment.NewLine
                        End If
                    Next

                    If strAttributes.Length > 0 Then
                        strHTML &= "<br><TABLE width=95% border cellpadding=""5"" cellspacing=""0"" class=""Events""> " & Environment.NewLine & _
                                    "  <TR> " & Environment.NewLine & _
                                    "  <TH colspan=""2"">" & attributes_lang & "</TH> " & Environment.NewLine & _
                                    "  </TR> " & Environment.NewLine
                        strHTML &= strAttributes
                        strHTML &= "</TABLE>" & Environment.NewLine & Environment.NewLine

                    End If
                    strAttributes = String.Empty
                End If
                If frmWebsite.chkNotes.Checked Then
                    For Each tbl_note In perPerson._Notes
                        ' A note is shown when it is not private or when private notes are
                        ' included.
                        If Not tbl_note.isPrivate Or frmWebsite.chkNotesPrivate.Checked Then
                            strNotes &= "<TR>" & _
                                            "<TD>" & HtmlText(tbl_note.SubmitterTextTemp) & "</TD>" & _
                                        "</TR>"
                        End If
                    Next
                    If strNotes.Length > 0 Then
                        strHTML &= "<br><TABLE width=95% border cellpadding=""5"" cellspacing=""0"" class=""Notes"">"
                        strHTML &= strNotes
                        strHTML &= "</TABLE>" & Environment.NewLine & Environment.NewLine
                    End If
                    strNotes = String.Empty
                End If
            End If

            'parents
            For Each intFatherID As Integer In perPerson._Parents

                ' Relatives are loaded through getParent, which overwrites the shared perDummy, so
                ' each relative's HTML is finished before the next load. Parents of any link type
                ' are listed here; only a Sex of Male or Female places them in the father or
                ' mother column, and any other value leaves them out.
                perDummy = getParent(intFatherID)
                If perDummy.Sex = "Male" Then
                    If bolFather Then
                        strFather &= "<Br>"
                    Else
                        bolFather = True
                    End If

                    bolSetLimit = False
                    ' bolSetLimit lets getName show this relative's place and dates unless data
                    ' limiting applies to a living relative.
                    If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                        bolSetLimit = True
                    End If
                    ' Only a relative exported in this run has a page, so only then does the name
                    ' become a link to that page.
                    If isIndexed(intFatherID) Then
                        strFather &= "<A HREF=""" & perDummy.getFileName & """>" & getName(perDummy, bolSetLimit) & "</A>"
                    Else
                        strFather &= getName(perDummy, bolSetLimit)
                    End If
                ElseIf perDummy.Sex = "Female" Then
                    If bolMother Then
                        strMother &= "<Br>"
                    Else
                        bolMother = True
                    End If

                    bolSetLimit = False
                    If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                        bolSetLimit = True
                    End If
                    If isIndexed(intFatherID) Then
                        strMother &= "<A HREF=""" & perDummy.getFileName & """>" & getName(perDummy, bolSetLimit) & "</A>"
                    Else
                        strMother &= getName(perDummy, bolSetLimit)
                    End If
                End If

            Next
            strSpouse = ""
            ' Spouses in the export also get the divorce marker from getFamDivEvent inside the
            ' link; spouses outside the export get the name only.
            For Each intID As Integer In perPerson._Spouses
                perDummy = getParent(intID)

                If bolSpouse Then
                    strSpouse &= "<Br>"
                Else
                    bolSpouse = True
                End If
                bolSetLimit = False
                If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                    bolSetLimit = True
                End If
                If isIndexed(intID) Then
                    strSpouse &= "<A HREF=""" & perDummy.getFileName & """>" & getName(perDummy, bolSetLimit) & getFamDivEvent(intID) & "</A>"
                Else
                    strSpouse &= getName(perDummy, bolSetLimit)
                End If
            Next
            strChildren = ""
            ' Children are listed like spouses, without the divorce marker.
            For Each intID As Integer In perPerson._Children

                perDummy = getParent(intID)


                If bolChildren Then
                    strChildren &= "<Br>"
                Else
                    bolChildren = True
                End If
                bolSetLimit = False
                If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                    bolSetLimit = True
                End If
                If isIndexed(intID) Then
                    strChildren &= "<A HREF=""" & perDummy.getFileName & """>" & getName(perDummy, bolSetLimit) & "</A>"
                Else
                    strChildren &= getName(perDummy, bolSetLimit)
                End If

            Next

            strHTML &= "<br><TABLE width=95% cellpadding=""5"" cellspacing=""0"" class=""Profile"">" & _
                "<TR>" & _
                   "<TD width=50% valign=""top""><Strong>" & father_lang & "</Strong></TD>" & _
                   "<TD valign=""top""><Strong>" & mother_lang & "</Strong></TD>" & _
                "</TR>"
            ' A column with no entries shows " - ", chosen by the flags set in the loops above.
            strHTML &= "<TR>" & _
                            "<TD width=50% valign=""top"">" & IIf(bolFather, strFather, " - ") & "</TD>" & _
                            "<TD valign=""top"">" & IIf(bolMother, strMother, " - ") & "</TD>" & _
                        "</TR>"
            strHTML &= "<TR>" & _
                            "<TD width=50% valign=""top""><Strong>" & marriage_lang & "</Strong></TD>" & _
                            "<TD valign=""top""><Strong>" & children_lang & "</Strong></TD>" & _
                        "</TR>"

            strHTML &= "<TR>" & _
                         "<TD width=50% valign=""top"">" & IIf(bolSpouse, strSpouse, " - ") & "</TD>" & _
                        "<TD valign=""top"">" & IIf(bolChildren, strChildren, " - ") & "</TD>" & _
                   "</TR>"
            strHTML &= "</TABLE>" & Environment.NewLine & Environment.NewLine
            ' Cleared so the next person's lists start empty.
            strFather = String.Empty
            strMother = String.Empty
            strSpouse = String.Empty
            strChildren = String.Empty
            strHTML &= "<br>"

            'family tree of the ancestors
            bolSetLimit = False
            If Not bolLimitData Or (bolLimitData And Not perPerson.Alive) Then
                bolSetLimit = True
            End If
            ' The person's own box in the tree. Its first argument is True, while each ancestor
            ' passes whether it is in the export.
            str = perPerson.GetFullInfo(True, chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit)
            ' Every ancestor slot starts as a placeholder box styled men or women with dashes
            ' instead of data, so the tree keeps its shape when an ancestor is unknown; slots with
            ' a known ancestor are replaced below.
            strF = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""men"">" & _
                        "<TR>" & _
                            "<TD><FONT SIZE=1><B></B><BR>-<BR>-</FONT></TD>" & _
                        "</TR>" & _
                    "</TABLE>"
            strFF = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""men"">" & _
                    "<TR>" & _
                        "<TD><FONT SIZE=1><B></B><BR>-<BR>-</FONT></TD>" & _
                    "</TR>" & _
                "</TABLE>"
            strFM = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""women"">" & _
                "<TR>" & _
                    "<TD><FONT SIZE=1><B></B><BR>-<BR>-</FONT></TD>" & _
                "</TR>" & _
            "</TABLE>"

            strFFF = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""men"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"
            strFFM = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""women"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"
            strFMF = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""men"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"
            strFMM = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""women"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"

            strM = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""women"">" & _
                "<TR>" & _
                    "<TD><FONT SIZE=1><B></B><BR>-<BR>-</FONT></TD>" & _
                "</TR>" & _
            "</TABLE>"

            strMF = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""men"">" & _
                "<TR>" & _
                    "<TD><FONT SIZE=1><B></B><BR>-<BR>-</FONT></TD>" & _
                "</TR>" & _
            "</TABLE>"

            strMM = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""women"">" & _
                "<TR>" & _
                    "<TD><FONT SIZE=1><B></B><BR>-<BR>-</FONT></TD>" & _
                "</TR>" & _
            "</TABLE>"

            strMFF = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""men"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"
            strMFM = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""women"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"
            strMMF = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""men"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"
            strMMM = "<TABLE width=""100%"" border cellpadding=""5"" cellspacing=""0"" class=""women"">" & _
            "<TR>" & _
            "<TD><FONT SIZE=1>-<BR>-</FONT></TD>" & _
            "</TR>" & _
            "</TABLE>"
            ' Walks up to the great-grandparents through the _FatherID and _MotherID of each
            ' loaded Parent, where 0 means unknown and keeps the placeholder. Say intF is 10 and
            ' its Parent has _FatherID 20 and _MotherID 0: strF and strFF are filled, while strFM
            ' and its two parent slots stay placeholders.
            intF = perPerson._FatherID
            If intF > 0 Then 'has a father
                perDummy = getParent(intF)
                Dim bolSetLimit1 As Boolean = False
                If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                    bolSetLimit1 = True
                End If
                strF = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)

                intFF = perDummy._FatherID
                intFM = perDummy._MotherID
                If intFF > 0 Then
                    perDummy = getParent(intFF)
                    bolSetLimit1 = False
                    If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                        bolSetLimit1 = True
                    End If
                    strFF = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    intFFF = perDummy._FatherID
                    intFFM = perDummy._MotherID
                    If intFFF > 0 Then
                        perDummy = getParent(intFFF)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strFFF = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                    If intFFM > 0 Then
                        perDummy = getParent(intFFM)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strFFM = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                End If
                If intFM > 0 Then
                    perDummy = getParent(intFM)
                    bolSetLimit1 = False
                    If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                        bolSetLimit1 = True
                    End If
                    strFM = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    intFMF = perDummy._FatherID
                    intFMM = perDummy._MotherID
                    If intFMF > 0 Then
                        perDummy = getParent(intFMF)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strFMF = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                    If intFMM > 0 Then
                        perDummy = getParent(intFMM)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strFMM = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                End If
            End If
            ' The mother's side repeats the same steps for the M slots.
            intM = perPerson._MotherID
            If intM > 0 Then 'has a mother
                perDummy = getParent(intM)
                Dim bolSetLimit1 As Boolean = False
                If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                    bolSetLimit1 = True
                End If
                strM = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                intMF = perDummy._FatherID
                intMM = perDummy._MotherID
                If intMF > 0 Then
                    perDummy = getParent(intMF)
                    bolSetLimit1 = False
                    If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                        bolSetLimit1 = True
                    End If
                    strMF = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    intMFF = perDummy._FatherID
                    intMFM = perDummy._MotherID
                    If intMFF > 0 Then
                        perDummy = getParent(intMFF)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strMFF = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                    If intMFM > 0 Then
                        perDummy = getParent(intMFM)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strMFM = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                End If
                If intMM > 0 Then
                    perDummy = getParent(intMM)
                    bolSetLimit1 = False
                    If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                        bolSetLimit1 = True
                    End If
                    strMM = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    intMMF = perDummy._FatherID
                    intMMM = perDummy._MotherID
                    If intMMF > 0 Then
                        perDummy = getParent(intMMF)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strMMF = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                    If intMMM > 0 Then
                        perDummy = getParent(intMMM)
                        bolSetLimit1 = False
                        If Not bolLimitData Or (bolLimitData And Not perDummy.Alive) Then
                            bolSetLimit1 = True
                        End If
                        strMMM = perDummy.GetFullInfo(isIndexed(perDummy.IndividualRecordID), chkBirth, chkDeath, birthSyMbol, deathSymbol, bolSetLimit1)
                    End If
                End If
            End If
            ' The tree is a four-column table: the person, the two parents, the four grandparents
            ' and the eight great-grandparents. The runs of <BR> tags space out the boxes in each
            ' column.
            strHTML &= "<table width=""95%""  border=""0"" cellpadding=""5"" cellspacing=""0"" " & _
                        "class=""tree_td""><tr><th class=""tree_th"">" & family_tree_lang.ToUpper & "</th></tr><tr><td>" & _
                        "<TABLE width=100% border=""0"" cellpadding=""5"" cellspacing=""0"" class=""tree"">" & _
                            "<TR><th width=""25%"">" & str & "</th>" & _
                            "<th width=""25%"">" & strF & "<BR><BR><BR><BR><BR><BR><BR><BR><BR><BR><BR><BR>" & strM & "</th>" & _
                            "<Th width=""25%"">" & strFF & "<BR><br><BR>" & strFM & "<BR><BR><BR><BR><BR>" & strMF & "<BR><br><BR>" & strMM & "</th>" & _
                            "<th width=""25%""> " & _
                            strFFF & strFFM & "<BR>" & strFMF & strFMM & "<BR>" & strMFF & strMFM & "<BR>" & strMMF & strMMM & _
                            "</th></TR>" & _
                        "</TABLE>" & _
                        "</td></tr></table>" & Environment.NewLine & Environment.NewLine
            ' Cleared so that no box of this person's tree can appear in the next person's tree.
            str = String.Empty
            strF = String.Empty
            strFF = String.Empty
            strFM = String.Empty
            strFFF = String.Empty
            strFFM = String.Empty
            strFMF = String.Empty
            strFMM = String.Empty
            strM = String.Empty
            strMF = String.Empty
            strMM = String.Empty
            strMFF = String.Empty
            strMFM = String.Empty
            strMMF = String.Empty
            strMMM = String.Empty


            If bolMultiple Then
                ' In multiple mode the page is written when this person fills the last position
                ' (intPPP) or is the last one exported. getRecords updates lblImpIndividual only
                ' after this call, so it still counts the persons finished before this one.
                ' pagenum counts written pages from 1, giving person1.htm, person2.htm and so on.
                If perPerson.PersonalNameID = intPPP Or Val(Me.lblImpIndividual.Text) + 1 = Val(Me.lblTotalIndividual.Text) Then
                    strHTML &= "</div></td></tr></table></body></html>"
                    Me.frmWebsite.createFile(strHTML, "person" & pagenum & ".htm", frmWebsite.strPath & "\person")
                    pagenum += 1
                End If

            Else
                strHTML &= "</div></td></tr></table></body></html>"
                ' Single mode writes the page under the same name that getParent builds for links.
                Me.frmWebsite.createFile(strHTML, perPerson.getFileName, frmWebsite.strPath & "\person")
                strHTML = String.Empty
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Prepares the export when the dialog opens: translated texts, fresh index tables, the
    ''' persons-per-page setting, and dtIndex filled by the chosen export option. The options that
    ''' need a selected person exit early when nothing is selected, which leaves the rest of this
    ''' setup undone.
    ''' </summary>
    Public Sub frmWebsiteDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            langSettings()
            Dim IndiList As GlacialComponents.Controls.GlacialList = Me.frmWebsite.lstIndividual

            initialize()
            dsall = frmWebsite.dsAll

            'print panels of inviduals multiple persons in 1 page
            'intPPP=0 print all in 1 page
            'intPPP=1 1 person in 1 page
            intPPP = CInt(frmWebsite.txtNumberofPersons.Text)
            ' intPPP comes from the persons-per-page box. 0 means everyone on one page, 1 means
            ' one file per person, and a larger number means several per page, so only 0 and
            ' values above 1 turn on bolMultiple. Non-numeric text makes CInt throw, and the Catch
            ' then skips the rest of the setup after logging.
            If intPPP > 1 Or intPPP = 0 Then
                bolMultiple = True
            End If
            intPage = 1
            intPosition = 1

            ' Set before dtIndex is filled, because getAllDescendants reads it.
            bolLimitData = frmWebsite.chkLimitData.Checked
            lblStatus.Text = language.d(lang, langType.app, "counting_records")
            Application.DoEvents()
            If frmWebsite.optAllPerson.Checked Then
                getALLRecords()
            ElseIf frmWebsite.optAncOfPerson.Checked Then

                If IndiList.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                getAllAncestors(CInt(IndiList.Items.SelectedItems(0).tag), False)
            ElseIf frmWebsite.optAncAndDes.Checked Then

                If IndiList.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                getAllAncestors(CInt(IndiList.Items.SelectedItems(0).tag), False)
                getAllDescendants(CInt(IndiList.Items.SelectedItems(0).tag), False, False)
            ElseIf frmWebsite.optDesSpouse.Checked Then

                If IndiList.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                getAllDescendants(CInt(IndiList.Items.SelectedItems(0).tag), True, False)
            ElseIf frmWebsite.optDesSpouseParents.Checked Then

                If IndiList.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                getAllDescendants(CInt(IndiList.Items.SelectedItems(0).tag), True, True)

            ElseIf frmWebsite.optFamily.Checked Then

                If IndiList.SelectedItems.Count = 0 Then
                    Exit Sub
                End If
                getFamily(CInt(IndiList.Items.SelectedItems(0).tag))
            End If

            ' The total drives the progress labels and the last-person check in createPerson.
            intTotalRecords = dtIndex.Rows.Count

            If bolMultiple Then
                ' With everyone on one page, the total becomes the page size, so the single page
                ' closes after its last position.
                If intPPP = 0 Then
                    intPPP = intTotalRecords
                End If
            End If

            lblTotalIndividual.Text = intTotalRecords.ToString
            lblImpIndividual.Text = "0"
            lblStatus.Text = language.d(lang, langType.app, "export_individuals_to_HTML")
            btnContinue.Text = language.d(lang, langType.app, "continue")
            btnCancel.Text = language.d(lang, langType.app, "cancel")
            btnContinue.Enabled = True
            btnContinue.Focus()
            btnCancel.Enabled = True
            bolStop = False

            ' Event symbols for getSymbol, which supplies the birth and death markers in names,
            ' index entries and the tree.
            Symbols = New VB.Collection
            Symbols = businessDB.tblEvents.getSymbols
            birthSyMbol = getSymbol("BIRT")
            deathSymbol = getSymbol("DEAT")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the text buffers and recreates dtIndex with ID, page and position. With a table of
    ''' contents it also recreates dtIndex2, whose columns match the order in which getPerson adds
    ''' values: letter, place letter, file name, sort name, birth date, death date, place, ID.
    ''' </summary>
    Public Sub initialize()
        Try
            strSQL = ""
            strPath = ""
            frmWebsite.strCSS = ""
            strHeader = ""
            strFrame = ""
            frmWebsite.strFooter = ""
            strPlaceIndex = ""
            strPersonIndex = ""
            strIndividual = ""
            arrEvents = ""
            arrAttributes = ""
            strEvents = ""
            strAttributes = ""
            strNotes = ""
            dtIndex = New DataTable
            dtIndex.Columns.Add("individualrecordid", GetType(Integer))
            dtIndex.Columns.Add("intPage", GetType(Integer))
            dtIndex.Columns.Add("intPosition", GetType(Integer))
            If frmWebsite.chkTableOfContents.Checked Then
                dtIndex2 = New DataTable
                dtIndex2.Columns.Add("index", GetType(String))
                dtIndex2.Columns.Add("index_place", GetType(String))
                dtIndex2.Columns.Add("filename", GetType(String))
                dtIndex2.Columns.Add("fullname", GetType(String))
                dtIndex2.Columns.Add("birtDate", GetType(String))
                dtIndex2.Columns.Add("deatDate", GetType(String))
                dtIndex2.Columns.Add("place", GetType(String))
                dtIndex2.Columns.Add("individualID", GetType(String))
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' bolMultiple is set by the Load handler when persons share pages; bolLimitData mirrors the
    ''' limit-data checkbox and hides details of living persons.
    ''' </summary>
    Private bolMultiple As Boolean
    Private bolLimitData As Boolean
    ''' <summary>
    ''' Builds arrEvents and arrAttributes from the checked items of frmWebsite's event and
    ''' attribute lists, each tag wrapped as "&lt;tag&gt;"; checked tags 24 and 30 give
    ''' "&lt;24&gt;&lt;30&gt;". Tags 24 and 26 also turn on chkBirth and chkDeath. Both strings are
    ''' only appended to, so initialize must have emptied them first.
    ''' </summary>
    Public Sub getEventsAndAttributes()
        Dim i As Short

        chkBirth = False
        chkDeath = False
        For i = 0 To frmWebsite.lstEvents.Items.Count - 1
            If frmWebsite.lstEvents.Items(i).Checked = True Then
                arrEvents &= "<" & frmWebsite.lstEvents.Items(i).Tag & ">"
                If frmWebsite.lstEvents.Items(i).Tag = 24 Then
                    chkBirth = True

                ElseIf frmWebsite.lstEvents.Items(i).Tag = 26 Then
                    chkDeath = True
                End If
            End If
        Next
        'selected attributes
        For i = 0 To frmWebsite.lstAttributes.Items.Count - 1
            If frmWebsite.lstAttributes.Items(i).Checked = True Then
                arrAttributes &= "<" & frmWebsite.lstAttributes.Items(i).Tag & ">"
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates the person pages in dtIndex order and updates the counter after each one. DoEvents
    ''' lets Cancel set bolStop, which ends the loop after the current person.
    ''' </summary>
    Public Sub getRecords()
        Try
            Dim ctr As Integer = 0
            Dim dr As DataRow
            getEventsAndAttributes()
            For Each dr In dtIndex.Rows
                createPerson(CInt(dr("individualrecordid")))
                ctr += 1
                lblImpIndividual.Text = CStr(ctr)
                Application.DoEvents()
                If bolStop Then
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the export in order: stylesheet, logo image, person pages, then, only with a table of
    ''' contents, index pages, header, frameset and footer. The person pages come first because
    ''' getPerson fills dtIndex2. createIndices must precede createHeader, which inserts the links
    ''' it builds.
    ''' </summary>
    Public Sub doBusiness()
        Try
            lblStatus.Text = language.d(lang, langType.app, "copying_logo")
            Application.DoEvents()


            lblStatus.Text = language.d(lang, langType.app, "creating_css")
            Application.DoEvents()
            Me.frmWebsite.createCss()

            Me.frmWebsite.copyImage(WFAppPath & "\images\ralnoria.gif", 0)
            lblStatus.Text = language.d(lang, langType.app, "export_individuals_to_HTML")
            Application.DoEvents()
            getRecords()

            If frmWebsite.chkTableOfContents.Checked Then

                lblStatus.Text = language.d(lang, langType.app, "creating_index")
                Application.DoEvents()
                createIndices()
                lblStatus.Text = language.d(lang, langType.app, "creating_header")
                Application.DoEvents()
                createHeader()
                lblStatus.Text = language.d(lang, langType.app, "creating_frame")
                Application.DoEvents()
                createFrame()
                lblStatus.Text = language.d(lang, langType.app, "creating_footer")
                Application.DoEvents()
                Me.frmWebsite.createFooter()
            End If

            ' A stopped run is reported and the flag cleared. In both cases the buttons then
            ' switch to open folder and close.
            If bolStop = True Then
                btnContinue.Enabled = True
                lblStatus.Text = language.d(lang, langType.app, "process_stopped") & "."
                bolStop = False
            Else

                lblStatus.Text = language.d(lang, langType.app, "build_website_successfull") & "."
                btnContinue.Enabled = True
                btnContinue.Text = language.d(lang, langType.app, "open_folder")
                btnCancel.Text = language.d(lang, langType.app, "close")

            End If
            btnContinue.Text = language.d(lang, langType.app, "open_folder")
            btnCancel.Text = language.d(lang, langType.app, "close")

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolStop before closing, so a running getRecords loop exits at its next check.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        bolStop = True
        Me.Close()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Duplicate-check list shared by getPerson and createIndices, each of which replaces it before
    ''' use.
    ''' </summary>
    Dim IndiCol1 As VB.Collection
    Dim Symbols As VB.Collection
    Dim birthSyMbol, deathSymbol As String
    ''' <summary>
    ''' While its text is the translated "continue", the button runs the export; after doBusiness
    ''' relabels it, the same button opens the output folder. pagenum restarts at 1 and IndiCol1 is
    ''' cleared on every click.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        IndiCol1 = Nothing
        pagenum = 1
        If btnContinue.Text = language.d(lang, langType.app, "continue") Then

            btnContinue.Enabled = False
            Application.DoEvents()
            doBusiness()
        Else
            Try
                If Directory.Exists(frmWebsite.strPath) Then
                    ' Opens the folder with the desktop's default handler through xdg-open, with
                    ' the path quoted so spaces survive.
                    System.Diagnostics.Process.Start("xdg-open", """" & frmWebsite.strPath & """")
                End If
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Translated labels cached by langSettings for the person pages.
    ''' </summary>
    Private persons_lang, age_lang, sex_lang, events_lang, date_lang, place_lang, source_lang, birth_lang, christening_lang, death_lang, father_lang, mother_lang, marriage_lang, children_lang As String
    Private attributes_lang As String
    ''' <summary>
    ''' Loads the language and family settings into the shared lang and glbfamily values, translates
    ''' the dialog and caches the labels used in the pages. The wait cursor is restored in Finally
    ''' even when a lookup fails.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            grpToBeImported.Text = language.d(lang, langType.app, "to_be_exported")
            grpImporting.Text = language.d(lang, langType.app, "exported")
            lblIndividual.Text = language.d(lang, langType.app, "individuals")
            lblIndividual2.Text = lblIndividual.Text

            lblStatus.Text = language.d(lang, langType.app, "export_individuals_to_HTML")
            Me.Text = language.d(lang, langType.app, "build_website")
            btnContinue.Text = language.d(lang, langType.app, "continue")
            btnCancel.Text = language.d(lang, langType.app, "cancel")

            persons_lang = language.d(lang, langType.app, "person")
            index_of_Person_lang = language.d(lang, langType.app, "index_of_person")
            age_lang = language.d(lang, langType.app, "age")
            sex_lang = language.d(lang, langType.app, "sex")
            events_lang = language.d(lang, langType.app, "events")
            attributes_lang = language.d(lang, langType.app, "attributes")
            date_lang = language.d(lang, langType.app, "date")
            place_lang = language.d(lang, langType.app, "place")
            source_lang = language.d(lang, langType.app, "source")
            father_lang = language.d(lang, langType.app, "father")
            mother_lang = language.d(lang, langType.app, "mother")
            marriage_lang = language.d(lang, langType.app, "marr")
            children_lang = language.d(lang, langType.app, "children")
            family_tree_lang = language.d(lang, langType.app, "family_tree").ToUpper
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Returns the symbol of the first event in Symbols with the given tag, or Nothing when none
    ''' matches, which concatenates as an empty string. Symbols must already have been loaded by the
    ''' Load handler.
    ''' </summary>
    Private Function getSymbol(ByVal tag As String) As String
        For Each _x As businessInfo.tblEvents In Symbols
            If _x.Tag = tag Then
                Return _x.Symbol
            End If
        Next
    End Function
    ''' <summary>
    ''' Number of the next shared person page to write; btnContinue_Click resets it to 1.
    ''' </summary>
    Dim pagenum As Integer
End Class

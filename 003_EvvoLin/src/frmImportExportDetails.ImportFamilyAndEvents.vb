' Imports one GEDCOM family record and its event sub-structures into the database, reading lines
' from the shared reader sr. ImportFamily creates the family row, then dispatches on each tag: it
' links spouses and children, and for family events it creates tbl_FamilyEvents and
' tbl_EventDetails rows and hands the rest of the event to ImportEventDetails. ImportEventDetails
' consumes the event's subordinate lines, fills in the detail row and resolves its EventID through
' the EventLookup cache, which EventAdd keeps current. Form fields such as stPGType, stPG_Type,
' boPGBlank, stPGDate and iLine carry results between them. Each reader returns the first line it
' did not consume, and the caller must continue from that string.
Imports EvvoLin.WinFamily
Imports System.Data.OleDb
Imports System.IO
Imports EvvoLin.DB.EventBusiness

Partial Public Class frmImportExportDetails
    Inherits System.Windows.Forms.Form

#Region " Event Lookup Function "

    ''' <summary>
    ''' This function looks up evenwhen importing to determine if that event is in the database.
    ''' </summary>
    Private Function EventLookup(ByVal eventname As String) As Integer
        ' The tag-to-ID cache is built lazily, on the first lookup only, from tbl_Events. The two
        ' lists stay parallel, so the same index in each refers to the same row.
        If EventListName Is Nothing Then
            EventListName = New List(Of String)
            EventListId = New List(Of Integer)
            ' Column 0 is EventID and column 1 is Tag, which is why the loop below reads Item(1)
            ' into the name list and Item(0) into the ID list.
            Dim dtEvents As DataTable = OleDbProvider.ExecuteDataTable("SELECT EventID, Tag FROM tbl_Events")
            For Each row As DataRow In dtEvents.Rows
                EventListName.Add(row.Item(1).ToString)
                EventListId.Add(CInt(row.Item(0)))
            Next
        End If
        ' IndexOf gives the first match, so if two rows share a tag, the lower-positioned row's
        ' EventID is returned.
        If EventListName.Contains(eventname) Then
            Return EventListId(EventListName.IndexOf(eventname))
        End If
        ' An unknown tag yields 0, and ImportEventDetails then writes that 0 as the detail row's
        ' EventID.
        Return 0
    End Function

    ''' <summary>
    ''' Keeps the cache in step after a new tbl_Events row is inserted. If the cache has not been
    ''' built yet, nothing is added, because the first EventLookup will read the new row from the
    ''' table anyway.
    ''' </summary>
    Private Function EventAdd(ByVal eventname As String, ByVal id As Integer)
        If Not EventListName Is Nothing Then
            EventListName.Add(eventname)
            EventListId.Add(id)
        End If
    End Function

#End Region


#Region " UCDM "
    ''' <summary>
    ''' This function imports the individual records of the GEDCOM file
    ''' </summary>
    ''' <param name="stRecord">Holds record information</param>
    ''' <param name="stFamilyRecordID">Holds the gedcom family record id</param>
    Private Function ImportFamily(ByVal stRecord As String, Optional ByVal stFamilyRecordID As String = "")
        Dim iHusbID As Integer, iWifeID As Integer, iChildID As Integer, iSourceID As Integer
        Dim iFamRecID As Integer, iEventID As Integer, iEventDetailID As Integer
        Dim iOrdChild As Short, boOutcome As Boolean
        Dim stClosingTag As String
        Dim stEvent As String
        Try
            ' The family row is created first so that its ID can own every event, citation, note
            ' and picture imported below.
            iFamRecID = businessDB.tblFamilyRecords.add(False)

            ' Moves past the "0 @F1@ FAM" header to the first subordinate line; iLine tracks the
            ' position for the failure log.
            stRecord = sr.ReadLine : iLine = iLine + 1

            ' The loop ends when a line starts with level 0, i.e. the next top-level record, which
            ' is then returned to the caller unconsumed.
            Do Until Mid(stRecord, 1, 1) = 0
                stClosingTag = GetGedcomTags(stRecord)

                If stClosingTag = Tags.HUSB.ToString Then     'pointer to Husb vertex
                    iHusbID = GetIndividualRecordID(GetID(stRecord))
                    ImportEditSTFL(Tags.HUSB.ToString, stFamilyRecordID, iFamRecID, iHusbID)
                    businessDB.tblIndividualRecords.updateConnection(iHusbID, True)
                ElseIf stClosingTag = Tags.WIFE.ToString Then 'pointer to Wife vertex
                    iWifeID = GetIndividualRecordID(GetID(stRecord))
                    ImportEditSTFL(Tags.WIFE.ToString, stFamilyRecordID, iFamRecID, iWifeID)
                    businessDB.tblIndividualRecords.updateConnection(iWifeID, True)

                ElseIf stClosingTag = Tags.CHIL.ToString Then 'pointer to Child vertex
                    iChildID = GetIndividualRecordID(GetID(stRecord))
                    ' Children are numbered in file order starting at 1, so the third CHIL line
                    ' gets order 3.
                    iOrdChild = iOrdChild + 1
                    ImportEditCTFL(iFamRecID, iChildID, stFamilyRecordID, iOrdChild)
                    businessDB.tblIndividualRecords.updateConnection(iChildID, True)


                ElseIf stClosingTag = Tags.DIV.ToString OrElse stClosingTag = Tags.MARR.ToString OrElse stClosingTag = Tags._DIV.ToString Then  'event tags
                    ' An empty detail row is inserted up front so that its ID can be stored in the
                    ' family event row before the event's details are read.
                    iEventDetailID = InsertNoData("tbl_EventDetails", "EventDetailDesc", "")
                    stEvent = GetGedcomTags(stRecord)

                    ' The underscore variant is stored under the standard DIV tag so that both
                    ' spellings go through the same TYPE mapping below.
                    If stEvent = Tags._DIV.ToString Then
                        stEvent = Tags.DIV.ToString
                    End If

                    stSQL = "INSERT INTO tbl_FamilyEvents(EventDescription, FamilyRecordID, EventDetailID) "
                    stSQL = stSQL & "VALUES('" & stEvent & "', " & iFamRecID & ", " & iEventDetailID & ")"
                    ' The value returned for this insert is used as the family event ID, which
                    ' later updates and deletes address.
                    iEventID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
                    ' Cleared so that a date or address from the previous event cannot carry over;
                    ' ImportEventDetails sets stPGDate again when the event has a DATE line.
                    stPGDate = "" : stPGAddress = ""

                    ' The level passed is the text before the first space, so "1 MARR" passes "1",
                    ' and ImportEventDetails stops at the next line whose level is "1" or lower.
                    stRecord = ImportEventDetails(stRecord, iEventID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), iEventDetailID, OwnerType.FamEve, stEvent, "isFamily")

                    ' Parsed as (value = "") = False, so this branch runs when _TYPE is non-empty;
                    ' _TYPE then takes precedence over any TYPE value.
                    If stPG_Type.ToString.Trim = "" = False Then 'If us _TYPE exists then update event description and _TYPE
                        UpdateEventDescription(stPG_Type.ToString.Trim, iEventID)
                        UpdateEventID(stPG_Type.ToString.Trim, iEventDetailID, False)
                    ElseIf IsNumeric(stPGType) Then  'If TYPE is numeric then update the vertex with it's corresponding value
                        ' A numeric TYPE from 0 to 5 on MARR selects a relationship kind. For
                        ' example, TYPE 2 renames the event to FRND and sets stEvent, so
                        ' UpdateFamEvent below receives FRND.
                        If stEvent = Tags.MARR.ToString And (Val(stPGType) >= 0 And Val(stPGType) <= 5) Then
                            Select Case Val(stPGType)
                                Case 0
                                    ' boPGBlank is still True only when the event carried no date,
                                    ' place, address, note, cause, source or object. A bare MARR
                                    ' with TYPE 0 is therefore removed entirely.
                                    If boPGBlank Then
                                        businessDB.tblFamilyEvents.delete(iEventID)
                                        businessDB.tblEventDetails.delete(iEventDetailID)
                                    Else
                                        UpdateEventDetailDesc(Tags.MARR.ToString, iEventDetailID)
                                    End If
                                Case 1
                                    UpdateEventDescription(Tags.LVIN.ToString, iEventID)
                                    UpdateEventID(Tags.LVIN.ToString, iEventDetailID, True)
                                    stEvent = Tags.LVIN.ToString
                                Case 2
                                    UpdateEventDescription(Tags.FRND.ToString, iEventID)
                                    UpdateEventID(Tags.FRND.ToString, iEventDetailID, True)
                                    stEvent = Tags.FRND.ToString
                                Case 3
                                    UpdateEventDescription(Tags.OTRM.ToString, iEventID)
                                    UpdateEventID(Tags.OTRM.ToString, iEventDetailID, True)
                                    stEvent = Tags.OTRM.ToString
                                Case 4
                                    UpdateEventDescription(Tags.UNKM.ToString, iEventID)
                                    UpdateEventID(Tags.UNKM.ToString, iEventDetailID, True)
                                    stEvent = Tags.UNKM.ToString
                                Case 5
                                    UpdateEventDescription(Tags.REGP.ToString, iEventID)
                                    UpdateEventID(Tags.REGP.ToString, iEventDetailID, True)
                                    stEvent = Tags.REGP.ToString
                            End Select
                        ElseIf stEvent = Tags.DIV.ToString And (Val(stPGType) >= 0 And Val(stPGType) <= 7) Then
                            Select Case Val(stPGType)
                                Case 0
                                    UpdateEventDetailDesc(Tags.DIV.ToString, iEventDetailID)
                                Case 1
                                    UpdateEventDescription(Tags.CANC.ToString, iEventID)
                                    UpdateEventID(Tags.CANC.ToString, iEventDetailID, True)
                                    stEvent = Tags.CANC.ToString
                                Case 2
                                    UpdateEventDescription(Tags.ONPD.ToString, iEventID)
                                    UpdateEventID(Tags.ONPD.ToString, iEventDetailID, True)
                                    stEvent = Tags.ONPD.ToString
                                Case 3
                                    UpdateEventDescription(Tags.DIV.ToString, iEventID)
                                    UpdateEventID(Tags.DIV.ToString, iEventDetailID, True)
                                    stEvent = Tags.DIV.ToString
                                Case 4
                                    UpdateEventDescription(Tags.SEPD.ToString, iEventID)
                                    UpdateEventID(Tags.SEPD.ToString, iEventDetailID, True)
                                    stEvent = Tags.SEPD.ToString
                                Case 5
                                    UpdateEventDescription(Tags.OTRD.ToString, iEventID)
                                    UpdateEventID(Tags.OTRD.ToString, iEventDetailID, True)
                                    stEvent = Tags.OTRD.ToString
                                Case 6
                                    UpdateEventDescription(Tags.UNKD.ToString, iEventID)
                                    UpdateEventID(Tags.UNKD.ToString, iEventDetailID, True)
                                    stEvent = Tags.UNKD.ToString
                                Case 7
                                    UpdateEventDescription(Tags.ENDD.ToString, iEventID)
                                    UpdateEventID(Tags.ENDD.ToString, iEventDetailID, True)
                                    stEvent = Tags.ENDD.ToString
                            End Select
                        End If
                    End If

                    If stEvent = Tags.MARR.ToString And (Val(stPGType) >= 0 And Val(stPGType) <= 5) Then
                        If stPG_Type.ToString.Trim = "" And IsNumeric(stPGType) And Val(stPGType) = 0 And boPGBlank Then 'just skip this record so it won't update fam table
                        Else
                            UpdateFamEvent(stEvent, iEventDetailID, stPGDate, stPGAddress, iFamRecID)
                        End If
                    Else
                        UpdateFamEvent(stEvent, iEventDetailID, stPGDate, stPGAddress, iFamRecID)
                    End If

                    ' ImportEventDetails already returned the next unread line, so the read at the
                    ' end of the loop must be skipped.
                    boOutcome = True

                ElseIf stClosingTag = Tags.ANUL.ToString OrElse stClosingTag = Tags.CENS.ToString _
                  OrElse stClosingTag = Tags.DIVF.ToString OrElse stClosingTag = Tags.ENGA.ToString _
                  OrElse stClosingTag = Tags.MARB.ToString OrElse stClosingTag = Tags.MARC.ToString _
                  OrElse stClosingTag = Tags.MARL.ToString OrElse stClosingTag = Tags.MARS.ToString _
                  OrElse stClosingTag = Tags.EVEN.ToString Then
                    iEventDetailID = InsertNoData("tbl_EventDetails", "EventDetailDesc", "")
                    stEvent = GetGedcomTags(stRecord)

                    stSQL = "INSERT INTO tbl_FamilyEvents(EventDescription, FamilyRecordID, EventDetailID) "
                    stSQL = stSQL & "VALUES('" & stEvent & "', " & iFamRecID & ", " & iEventDetailID & ")"
                    iEventID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
                    stPGDate = "" : stPGAddress = ""

                    stRecord = ImportEventDetails(stRecord, iEventID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), iEventDetailID, OwnerType.FamEve, stEvent, "isFamily")

                    ' These events keep their GEDCOM tag unless a _TYPE value overrides the
                    ' description; TYPE values are not mapped here.
                    If stPG_Type.ToString.Trim = "" = False Then 'if _TYPE data exists
                        UpdateEventDescription(stPG_Type.ToString.Trim, iEventID) 'update event description
                    End If

                    ' Generic EVEN events are recorded only in tbl_FamilyEvents and are not passed
                    ' on to UpdateFamEvent.
                    If stEvent <> Tags.EVEN.ToString Then
                        UpdateFamEvent(stEvent, iEventDetailID, stPGDate, stPGAddress, iFamRecID)     'update table fam events
                    End If
                    boOutcome = True

                ElseIf stClosingTag = Tags.SOUR.ToString Then
                    ' The citation's pointer is resolved to a source record ID before the citation
                    ' is attached to the family record.
                    iSourceID = GetSourceRecordID(GetID(stRecord))
                    stRecord = ImportSourceCitation(stRecord, iFamRecID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), iSourceID, OwnerType.FamRec)
                    boOutcome = True

                ElseIf stClosingTag = Tags.OBJE.ToString Then 'MultimediaRecordLink
                    stRecord = ImportMultimediaRecord(stRecord, iFamRecID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.FamRec)
                    boOutcome = True

                ElseIf stClosingTag = Tags.NOTE.ToString OrElse _
                    stClosingTag = Tags.NOTP.ToString Then 'NoteStructure
                    stRecord = ImportNotes(stRecord, iFamRecID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.FamRec)
                    boOutcome = True

                ElseIf stClosingTag = Tags._NO1.ToString OrElse stClosingTag = Tags._NO2.ToString _
                     OrElse stClosingTag = Tags._NO3.ToString Then 'NoteStructure
                    ' A value containing "@" is a pointer to a shared note, so only the link is
                    ' saved. No lines are read ahead, so boOutcome stays False and the next line
                    ' is read.
                    If InStr(stRecord, "@") <> 0 Then   'if there is a note
                        stOwnerIDRef = GetID(stRecord)
                        SaveSharedNote(stOwnerIDRef, iFamRecID, OwnerType.FamRec)
                        boOutcome = False
                    Else
                        stRecord = ImportNotes(stRecord, iFamRecID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.FamRec)
                        boOutcome = True
                    End If

                ElseIf stClosingTag = Tags._PICT.ToString Then
                    ' boOutcome is left False here, so the loop reads the next line after the
                    ' picture is handled.
                    ImportPICT(stRecord, iFamRecID, OwnerType.FamRec)
                Else                                     'if it's anything else, ignore it
                    ' Unrecognised tags are skipped together with their subordinate lines;
                    ' SkipData returns the first line after them.
                    stRecord = SkipData(stRecord, Mid$(stRecord, 1, InStr(stRecord, " ") - 1))
                    boOutcome = True
                End If

                ' Sub-importers return the line that ended their own loop, already read. Reading
                ' again would drop that line, so a fresh read happens only when nothing was
                ' consumed ahead.
                If boOutcome = False Then
                    stRecord = sr.ReadLine : iLine = iLine + 1
                Else
                    boOutcome = False
                End If
            Loop


            ' The spouse IDs are written once, after all lines are processed. A family with no
            ' HUSB or WIFE line keeps 0 for that column.
            OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_FamilyRecords SET HusbID=" & iHusbID & ",WifeID=" & iWifeID & " WHERE FamilyRecordID=" & iFamRecID)

            ' The returned line is the next level-0 record. If an exception is logged instead, the
            ' function falls through and returns Nothing.
            Return stRecord

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
#End Region

#Region " Import Event Details "
    ''' <summary>
    ''' This function imports the detail information from an event
    ''' </summary>
    ''' <param name="stRecord">Holds record information</param>
    ''' <param name="iID">Holds Record ID of individual then passes FamilyEventID to function</param>
    ''' <param name="stLevel">Holds record's level</param>
    ''' <param name="iEventDetailsID">The EventDetailsID from teh EventDetails table we need to add details to</param>
    Private Function ImportEventDetails(ByVal stRecord As String, ByVal iID As Integer, _
                                        ByVal stLevel As String, ByVal iEventDetailsID As Integer, _
                                        ByVal OwnType As OwnerType, _
                                        Optional ByVal stEventTag As String = "", Optional ByVal stEventOwner As String = "isIndividual") As String
        Dim iPlaceID As Integer, iAddrID As Integer, iSourceID As Integer, iEventID As Integer
        Dim boOutcome As Boolean
        Dim stClosingTag As String   'record's closing tag
        Dim stPGNoneDesc As String, stPGCause As String   'placeholder none description, placeholder cause
        Dim stPGEventDate As String  'placeholder event date
        Dim stDescription As String
        Dim ds As New DataSet

        ' These fields are reset for every event because ImportFamily reads stPGType, stPG_Type
        ' and boPGBlank after this call. boPGBlank becomes False only when real content is seen.
        stPGNoneDesc = ""
        stPGEventDate = ""    'sets this equal to blank until a value is found in the ged file
        stPGType = ""         'sets this equal to blank until a value is found in the ged file
        stPG_Type = ""        'sets this equal to blank until a value is found in the ged file
        boPGBlank = True

        ' The remainder of the opening line is kept as a possible description, e.g. "1 EVEN
        ' British Isles" gives "British Isles". Then the first subordinate line is read.
        If stEventTag <> "" Then
            ' InStr finds the tag and adding its length points just past it: in "1 MARR Y", MARR
            ' starts at 3, so 3 + 4 = 7 and Mid from 7 trims to "Y".
            iPos = InStr(stRecord, stEventTag) + Len(stEventTag)
            stDescription = Trim(Mid(stRecord, iPos))
            stRecord = sr.ReadLine : iLine = iLine + 1
        End If

        Try
            ' Levels are compared as strings: with stLevel "1", a line "2 DATE ..." continues the
            ' loop, while "1 NOTE" or "0 @I1@ INDI" ends it.
            Do Until Mid(stRecord, 1, InStr(stRecord, " ") - 1) <= stLevel 'if the 0 indicates the next record of the gedcom file 
                ' When the file is marked as ANSEL, each line is converted with AV.ToAnsi before
                ' its tag is read.
                If boGedAnsel Then
                    AV.ToAnselConversion = False
                    If boGedAnsel = True Then
                        stRecord = AV.ToAnsi(stRecord)
                    End If
                End If
                timelogf("x2 " & stRecord)
                stClosingTag = GetGedcomTags(stRecord)

                If stClosingTag = "DATE" Then
                    ' For "2 DATE 1 JAN 1900", DATE starts at 3, so 3 + 4 = 7 and the trimmed
                    ' remainder is "1 JAN 1900". It is also copied to stPGDate for ImportFamily.
                    iPos = InStr(stRecord, "DATE") + 4
                    stPGEventDate = Trim(Mid(stRecord, iPos))
                    stPGDate = stPGEventDate
                    boPGBlank = False   '->UCDM
                ElseIf stClosingTag = Tags.PLAC.ToString Then
                    stRecord = ImportPlace(stRecord, Mid$(stRecord, 1, InStr(stRecord, " ") - 1))
                    ' ImportPlace leaves its result in the form field iAddrID. The local iAddrID
                    ' shadows that field, so Me. is needed to read it.
                    iPlaceID = Me.iAddrID
                    boOutcome = True
                    boPGBlank = False   '->UCDM
                ElseIf stClosingTag = Tags.ADDR.ToString Then
                    stRecord = ImportAddress(stRecord, Mid$(stRecord, 1, InStr(stRecord, " ") - 1))
                    iAddrID = Me.iAddrID
                    boOutcome = True
                    boPGBlank = False   '->UCDM
                ElseIf stClosingTag = Tags.TYPE.ToString Then
                    ' TYPE is four characters, so adding 4 skips past it. The value only fills the
                    ' description and stPGType and does not clear boPGBlank.
                    iPos = InStr(stRecord, Tags.TYPE.ToString) + 4
                    stPGNoneDesc = Trim(Mid(stRecord, iPos))
                    stPGType = stPGNoneDesc
                ElseIf stClosingTag = Tags.NOTE.ToString OrElse stClosingTag = Tags.NOTP.ToString Then
                    stRecord = ImportNotes(stRecord, iID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), OwnType)
                    boOutcome = True
                    boPGBlank = False   '->UCDM
                ElseIf stClosingTag = Tags._NO1.ToString OrElse stClosingTag = Tags._NO2.ToString OrElse stClosingTag = Tags._NO3.ToString Then
                    If InStr(stRecord, "@") <> 0 Then
                        stOwnerIDRef = GetID(stRecord)
                        SaveSharedNote(stOwnerIDRef, iID, OwnType)
                        boOutcome = False
                    Else
                        stRecord = ImportNotes(stRecord, iID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), OwnType)
                        boOutcome = True
                    End If
                    boPGBlank = False   '->UCDM

                ElseIf stClosingTag = Tags._TYPE.ToString Then
                    ' _TYPE is five characters, hence + 5. Like TYPE, it does not count as content
                    ' for boPGBlank.
                    iPos = InStr(stRecord, Tags._TYPE.ToString) + 5
                    stPG_Type = Trim(Mid(stRecord, iPos))

                ElseIf stClosingTag = Tags.CAUS.ToString Then
                    iPos = InStr(stRecord, Tags.CAUS.ToString) + 4
                    stPGCause = Mid(stRecord, CInt(iPos))
                    boPGBlank = False   '->UCDM
                ElseIf stClosingTag = Tags.SOUR.ToString Then
                    iSourceID = GetSourceRecordID(GetID(stRecord))
                    stRecord = ImportSourceCitation(stRecord, iID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), iSourceID, OwnType)
                    boOutcome = True
                    boPGBlank = False   '->UCDM
                ElseIf stClosingTag = Tags.OBJE.ToString Then
                    stRecord = ImportMultimediaRecord(stRecord, iID, Mid$(stRecord, 1, InStr(stRecord, " ") - 1), OwnType)
                    boOutcome = True
                    boPGBlank = False   '->UCDM
                Else
                    ' Lines with any other tag are written to the failure log with their line
                    ' number and otherwise ignored.
                    sw.WriteLine("Failed to import: " & stRecord & " on line number " & iLine)
                End If
                If boOutcome = False Then
                    stRecord = sr.ReadLine : iLine = iLine + 1
                Else
                    boOutcome = False
                End If
            Loop
            timelogf("x5")
            Dim ep() As OleDbParameter
            ' EVEN and IDNO events are matched by description, tag and owner flag, so two custom
            ' events sharing a tag but with different descriptions get separate tbl_Events rows.
            ' Other tags resolve by tag alone through EventLookup.
            If stEventTag = Tags.EVEN.ToString Or stEventTag = Tags.IDNO.ToString Then  'fixing a bug when the event description is the same as another event. (1/2)
                ' check whether a event already exists and if not add it.
                ReDim ep(0)
                ep(0) = New OleDbParameter("@Description", stPGNoneDesc)
                ds = OleDbProvider.ExecuteDataset("SELECT EventID FROM tbl_Events WHERE Description=@Description AND Tag='" & stEventTag & "' AND " & stEventOwner & "=True", ep)
                ' Not is bitwise on Count - 1, so the result is zero (false) only when Count is 0.
                ' With one row, Not 0 is -1 (true), and that row's EventID is reused.
                If Not ds.Tables(0).Rows.Count - 1 Then
                    iEventID = CInt(ds.Tables(0).Rows(0).Item("EventID"))
                Else
                    stSQL = "INSERT INTO tbl_events([Description],tag," & stEventOwner & ")"
                    stSQL &= " VALUES(@Desc,'" & stEventTag & "', True)"
                    ep(0) = New OleDbParameter("@Desc", stPGNoneDesc)
                    iEventID = OleDbProvider.ExecuteOleDbCommand(stSQL, ep, True)
                    ' The cache is keyed by tag, so this new ID is appended under stEventTag.
                    EventAdd(stEventTag, iEventID)
                End If
            ElseIf stEventTag <> "" Then  'fixing a bug when the event description is the same as another event (2/2)
                timelogf("x6")
                iEventID = EventLookup(stEventTag)
            End If

            'For Gedcoms like British Isles 1.0.ged that have a description written on the 0 level line "0 @E1@B EVEN British Isles"
            timelogf("x7")
            ' The opening-line text is used only when no TYPE line gave a description.
            If stEventTag <> "" And stPGNoneDesc = "" And stDescription <> "" Then
                stPGNoneDesc = stDescription
            End If

            ' The numeric IDs are concatenated into the SQL, while the three text values are bound
            ' as parameters.
            stSQL = " UPDATE tbl_EventDetails SET " & _
                    " EventDetailDesc=@EventDetailDesc," & _
                    " EventDate=@EventDate," & _
                    " CauseOfEvent=@CauseOfEvent," & _
                    " PlaceID=" & iPlaceID & _
                    ", AddressID=" & iAddrID & ", EventID=" & iEventID & _
                    " WHERE EventDetailID=" & iEventDetailsID
            ' OleDb binds parameters by position, so this array must follow the order of the
            ' placeholders in the UPDATE statement.
            Dim updParams(2) As OleDbParameter
            updParams(0) = New OleDbParameter("@EventDetailDesc", stPGNoneDesc)
            updParams(1) = New OleDbParameter("@EventDate", stPGEventDate)
            updParams(2) = New OleDbParameter("@CauseOfEvent", Trim(stPGCause))
            timelogf("updateEventDetail")
            OleDbProvider.ExecuteOleDbCommand(stSQL, updParams, False)
            timelogf("updateEventDetail(done)")
            ' The returned line is the one that ended the loop, and the caller continues from it.
            Return stRecord

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' The dataset is disposed whether the update succeeds or an exception is logged.
            ds.Dispose()
        End Try
    End Function
#End Region


End Class

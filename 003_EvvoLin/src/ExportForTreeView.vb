' Writes the genealogy database out as a GEDCOM text file named wintree.ged in WFStorePath. Every
' line has a level, an optional @id@ pointer, a tag and a value. BuildTree opens the file and
' writes, in order, the header, the undeleted individuals, the undeleted families, the source
' records those records cite, and a closing 0 TRLR line. Each Export…Tree function queries its own
' table, formats the rows with TaggingTree or ParseChar, calls narrower exporters one level
' deeper, and returns a string for its caller to append. Source citations met along the way are
' queued in the shared dtSource table, so the source records have to be written last; most
' exporters log an exception and return an empty string, which drops only that branch of output.
Imports EvvoLin.VrNet
Imports WFTools
Imports System.IO
Imports System.Text
Public Class ExportForTreeView
    ''' <summary>
    ''' Full path of the output file, set at the start of BuildTree.
    ''' </summary>
    Dim stFile As String
    Dim stTitle As String
    Dim stText As String
    Dim stExportCompleted As String
    Dim stOperationCancelled As String
    Dim stExportOnProcess As String
    Dim stWantToContinue As String
    Dim stSelectIndividual As String
    Dim wOutput As StreamWriter
    Dim fsOutput As FileStream
    ''' <summary>
    ''' Distinct SourceRecordIDs cited anywhere in the export. BuildTree creates it,
    ''' ExportSourceCitationTree adds to it after checking LookSource, and ExportSourceRecordTree
    ''' reads it; any exporter that cites sources needs the table BuildTree sets up.
    ''' </summary>
    Dim dtSource As DataTable
    ''' <summary>
    ''' Scratch row used only while an ID is being added to dtSource.
    ''' </summary>
    Dim dtrInSource As DataRow
    Dim IndiCol As Collection
    ''' <summary>
    ''' The order of the sections matters: the individual and family exports fill dtSource, so
    ''' ExportSourceRecordTree must run after both. Apart from the header's first line, every line
    ''' is introduced by its own leading line break, so the file begins with "0 HEAD" and each later
    ''' line follows on its own line.
    ''' </summary>
    Public Sub BuildTree()
        IndiCol = New Collection

        ' A fresh table on each run, so a second export starts with no queued sources.
        dtSource = New DataTable
        dtSource.Columns.Add("SourceRecordID", Type.GetType("System.Int32"))
        Try
            stFile = WFStorePath & "\wintree.ged"
            ' Truncate empties an existing file and OpenOrCreate makes a new one, so nothing from
            ' an earlier, longer export remains past the new end.
            If System.IO.File.Exists(stFile) Then fsOutput = New FileStream(stFile, FileMode.Truncate) Else fsOutput = New FileStream(stFile, FileMode.OpenOrCreate)
            ErrorLog.DoWrite = False
            ' On .NET Framework, Encoding.Default is the system's ANSI code page, and the writer
            ' encodes all exported text with it.
            wOutput = New StreamWriter(fsOutput, System.Text.Encoding.Default)
            Dim stEncoding As String = "ASCII"
            ' Called with the output path and the encoding name before ExportHeaderTree reads
            ' tbl_Header.
            businessDB.tblHeader.updateFilename(stFile, stEncoding)
            ErrorLog.LogStringForce("Start")

            wOutput.Write(ExportHeaderTree("SELECT * FROM tbl_Header"))
            ErrorLog.LogStringForce("ExportHeaderTree done")
            ' The level is passed as the Integer 0 and converts implicitly to the String "0".
            ' Deeper levels are derived in each exporter as Val(stLevel) + 1.
            wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0", 0))
            ErrorLog.LogStringForce("ExportIndividualTree done")
            wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0", 0))
            ErrorLog.LogStringForce("ExportFamilyTree done")
            ' Writes the source records queued in dtSource by the two calls above, so this call
            ' has to come after them.
            wOutput.Write(ExportSourceRecordTree(0))
            ErrorLog.LogStringForce("ExportSourceRecordTree done")
            wOutput.Write(vbCrLf)
            ' An empty value makes Tagging return just "0 TRLR". The line break before it comes
            ' from the write above.
            wOutput.Write(Tagging("0", Tags.TRLR.ToString, ""))
            ErrorLog.DoWrite = True
            ' Close flushes the buffered text and also closes fsOutput. After a failure the Catch
            ' switches the log back on and the Finally closes the file.
            wOutput.Close()
        Catch ex As Exception
            ErrorLog.DoWrite = True
            ErrorLog.Log(ex)
        Finally
            If wOutput IsNot Nothing Then wOutput.Close()
        End Try

    End Sub
    Public Function Tagging(stLevel As String, stTag As String, stValue As String, Optional boEnter As Boolean = False, Optional boPointer As Boolean = False, Optional boRef As Boolean = False) As String
        'return tagging without line breaks like this one 0 HEAD
        If stValue <> "" Then
            If Not boRef Then
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag & IIf(boPointer, " @" & Trim(stValue) & "@", " " & Trim(stValue))
            Else
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue)) & " " & stTag
            End If
        Else
            'just tag
            Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag
        End If
    End Function
    ''' <summary>
    ''' Gives the same output as Tagging for the same arguments, and the exporters below use this
    ''' one. Callers often pass a Double such as Val("1") + 1, or a raw DataRow value; both convert
    ''' implicitly to String, so 2.0 arrives as "2".
    ''' </summary>
    Public Function TaggingTree(stLevel As String, stTag As String, stValue As String, Optional boEnter As Boolean = False, Optional boPointer As Boolean = False, Optional boRef As Boolean = False) As String
        'return tagging without line breaks like this one 0 HEAD
        If stValue <> "" Then
            If Not boRef Then
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag & IIf(boPointer, " @" & Trim(stValue) & "@", " " & Trim(stValue))
            Else
                Return IIf(boEnter, vbCrLf, "") & stLevel & " " & IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue)) & " " & stTag
            End If
        Else
            'just tag
            Return IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag
        End If
    End Function
    ''' <summary>
    ''' Builds the HEAD record from the first row of the query. Each sub-line is written only when
    ''' its column is not blank, and VERS is written at level 2 whether or not a SOUR line came
    ''' before it.
    ''' </summary>
    Public Function ExportHeaderTree(strSQL As String) As String

        Dim dataSetGEDFile As New DataSet
        Dim strRecord As New StringBuilder
        Try
            dataSetGEDFile = OleDbProvider.ExecuteDataset(strSQL, False)
            With dataSetGEDFile
                ' Not on an Integer is bitwise. With 1 row, Not 0 is -1 (True); with 0 rows, Not
                ' -1 is 0 (False); with 3 rows, Not 2 is -3 (True). So the block runs for any
                ' non-empty result and reads row 0. With no rows the function reaches its end
                ' without a Return and yields Nothing, which StreamWriter.Write treats as nothing
                ' to write.
                If Not (.Tables(0).Rows.Count - 1) Then
                    strRecord.Append(TaggingTree("0", Tags.HEAD.ToString, "", False))
                    If .Tables(0).Rows(0).Item("HeaderSourceID").ToString.Trim <> "" Then strRecord.Append(TaggingTree(1, Tags.SOUR.ToString, .Tables(0).Rows(0).Item("HeaderSourceID"), True))
                    If .Tables(0).Rows(0).Item("SourceVersion").ToString.Trim <> "" Then strRecord.Append(TaggingTree(2, Tags.VERS.ToString, .Tables(0).Rows(0).Item("SourceVersion"), True))
                    If .Tables(0).Rows(0).Item("RecvSystemName").ToString.Trim <> "" Then strRecord.Append(TaggingTree(1, Tags.DEST.ToString, .Tables(0).Rows(0).Item("RecvSystemName"), True))
                    If .Tables(0).Rows(0).Item("TransmissionDate").ToString.Trim <> "" Then strRecord.Append(TaggingTree(1, "DATE", .Tables(0).Rows(0).Item("TransmissionDate"), True))
                    If .Tables(0).Rows(0).Item("FileName").ToString.Trim <> "" Then strRecord.Append(TaggingTree(1, Tags.FILE.ToString, .Tables(0).Rows(0).Item("FileName"), True))
                    If .Tables(0).Rows(0).Item("CharacterSet").ToString.Trim <> "" Then strRecord.Append(TaggingTree(1, "CHAR", .Tables(0).Rows(0).Item("CharacterSet"), True))
                    Return strRecord.ToString
                End If
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            dataSetGEDFile.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Writes one 0 INDI record for each row of strSQL, with its sub-records one level deeper. With
    ''' stLevel "0", Val(stLevel) + 1 makes every sub-record start at level 1.
    ''' </summary>
    Private Function ExportIndividualTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim dsEvent As DataSet
        Dim strRecord As New StringBuilder
        Dim idLists As New ColOfId

        ErrorLog.LogStringForce("ExportIndividualTree Begin")
        ' Each list holds the IndividualRecordIDs that have at least one undeleted row in that
        ' table, and each is loaded once. A per-individual query then runs only when the ID is in
        ' the list, which saves a round trip for every empty section. These loads run before the
        ' Try, so an exception here goes up to BuildTree's Catch instead of producing an empty
        ' string.
        Dim availableNameInd = idLists.glisttbl("tbl_PersonalName")
        Dim availableEvents = idLists.glisttbl("tbl_IndividualEvents")
        Dim availableAttrib = idLists.glisttbl("tbl_IndividualAttributes")
        Dim availableFamilyLink = idLists.glisttbl("tbl_ChildToFamilyLink")
        Dim availableSpouseLink = idLists.glisttbl("tbl_SpouseToFamilyLink")
        ' The citation and multimedia lists are filtered by the same owner types that the queries
        ' below use: IndRec for citations and None for the individual's own file.
        Dim availableSources = idLists.glist("SELECT OwnerID FROM tbl_SourceCitation WHERE Del=0 and OwnerType = '" & OwnerType.IndRec.ToString & "'")
        Dim availableMultimedia = idLists.glist("SELECT OwnerID FROM tbl_MultimediaLinks WHERE Del=0 and OwnerType = '" & OwnerType.None.ToString & "'")
        ' This list has no filter on owner type or Del. An ID that only matches another owner's
        ' note costs one ExportNoteTree call, which applies OwnerType.IndRec itself.
        Dim availableNotes = idLists.glist("SELECT OwnerID FROM tbl_Notes")
        ErrorLog.LogStringForce("ExportIndividualTree Load done")

        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)

            For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' DoEvents lets the window handle its messages between rows of a long export.
                ' Every row loop below makes the same call.
                System.Windows.Forms.Application.DoEvents()
                Dim id As Int32 = ds.Tables(0).Rows(intRow)("IndividualRecordID")

                '0 INDI
                strRecord.Append(vbCrLf)
                ' With both boPointer and boRef set, ID 12 gives "0 @12@ INDI".
                strRecord.Append(TaggingTree(stLevel, Tags.INDI.ToString, ds.Tables(0).Rows(intRow).Item("IndividualRecordID"), False, True, True))

                If availableNameInd.Contains(id) Then
                    ' Names are ordered by isDefault. Each name row becomes a NAME line at level 1
                    ' with its parts at level 2.
                    strRecord.Append(ExportPersonalNameTree("SELECT * FROM tbl_PersonalName WHERE Del=0 AND IndividualRecordID=" & id.ToString & " ORDER BY isDefault", Val(stLevel) + 1)) '1 NAME
                End If

                '1 SEX M/F/U
                If ds.Tables(0).Rows(intRow).Item("Sex").ToString.Trim <> "" Then
                    ' UCase makes the match ignore case, so "male" gives M and "Female" gives F.
                    ' Any other text, such as "U", is written as stored.
                    If UCase(ds.Tables(0).Rows(intRow).Item("Sex")) = "MALE" Then
                        strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "M", True))
                    ElseIf UCase(ds.Tables(0).Rows(intRow).Item("Sex")) = "FEMALE" Then
                        strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "F", True))
                    Else
                        strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, ds.Tables(0).Rows(intRow).Item("Sex"), True))
                    End If
                End If

                '1 BIRT/DEAT/etc
                If availableEvents.Contains(id) Then
                    ' Each event is written at level 1 with its DATE, PLAC and similar lines at
                    ' level 2.
                    strRecord.Append(ExportIndividualEventsTree("SELECT * FROM tbl_IndividualEvents WHERE Del=0 AND IndividualRecordID=" & id.ToString, Val(stLevel) + 1))
                End If

                '1 OCC/...
                If availableAttrib.Contains(id) Then
                    strRecord.Append(ExportIndividualAttributesTree("SELECT * FROM tbl_IndividualAttributes WHERE Del=0 AND IndividualRecordID=" & id.ToString, Val(stLevel) + 1))
                End If
                '1 FAMC
                If availableFamilyLink.Contains(id) Then
                    ' Ordered by isFamilyDefault and then LineNo, so the FAMC lines come out in
                    ' that order.
                    strRecord.Append(ExportChildToFamilyLinkTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & id.ToString & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                End If

                '1 FAMS
                If availableSpouseLink.Contains(id) Then
                    ' Top 1 limits this to a single FAMS line, the undeleted link with the lowest
                    ' LineNo.
                    strRecord.Append(ExportSpouseToFamilyLinkTree("SELECT Top 1 * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND IndividualRecordID=" & id.ToString & " ORDER BY LineNo", Val(stLevel) + 1))
                End If

                '1 SOUR 
                If availableSources.Contains(id) Then
                    strRecord.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.IndRec.ToString & "' AND OwnerID=" & id.ToString, Val(stLevel) + 1))
                End If
                '1 OBJE
                If availableMultimedia.Contains(id) Then
                    ' The individual's own ID is passed with OwnerType.None, the only owner type
                    ' for which ExportMultiMediaLinkTree writes a path.
                    strRecord.Append(ExportMultiMediaLinkTree(OwnerType.None, ds.Tables(0).Rows(intRow).Item("IndividualRecordID"), Val(stLevel) + 1))
                End If
                'NOTE
                If availableNotes.Contains(id) Then
                    ' The owner type is IndRec here, while the multimedia call above uses None.
                    strRecord.Append(ExportNoteTree(OwnerType.IndRec, ds.Tables(0).Rows(intRow).Item("IndividualRecordID"), Val(stLevel) + 1))
                End If
                'REFN
                If ds.Tables(0).Rows(intRow).Item("Refn").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.REFN.ToString, ds.Tables(0).Rows(intRow).Item("Refn"), True, False))

            Next
            ErrorLog.LogStringForce("ExportIndividualTree End")
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Writes one NAME line per row at stLevel, with NPFX, NICK, SPFX and NSFX one level deeper.
    ''' Each sub-line is checked only against its own column, so it is written even when Fullname is
    ''' blank.
    ''' </summary>
    Private Function ExportPersonalNameTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, True)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If ds.Tables(0).Rows(intRow).Item("Fullname").ToString.Trim <> "" Then strRecord.Append(TaggingTree(stLevel, Tags.NAME.ToString, ds.Tables(0).Rows(intRow).Item("Fullname"), True))
                If ds.Tables(0).Rows(intRow).Item("NamePrefix").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.NPFX.ToString, ds.Tables(0).Rows(intRow).Item("NamePrefix"), True))
                If ds.Tables(0).Rows(intRow).Item("Nickname").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.NICK.ToString, ds.Tables(0).Rows(intRow).Item("Nickname"), True))
                If ds.Tables(0).Rows(intRow).Item("SurnamePrefix").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.SPFX.ToString, ds.Tables(0).Rows(intRow).Item("SurnamePrefix"), True))
                If ds.Tables(0).Rows(intRow).Item("NameSuffix").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.NSFX.ToString, ds.Tables(0).Rows(intRow).Item("NameSuffix"), True))

            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' The stored EventDescription becomes the tag itself, e.g. "BIRT" gives "1 BIRT". A row with a
    ''' blank description is skipped together with its details. The details go one level deeper, and
    ''' the IndividualEventID is passed as the owner of their citations and notes.
    ''' </summary>
    Private Function ExportIndividualEventsTree(strSQL As String, stLevel As String) As String
        '1 BIRT, DEAT, RESI...
        '2 DATE...
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, True)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If ds.Tables(0).Rows(intRow).Item("EventDescription").ToString.Trim <> "" Then
                    strRecord.Append(TaggingTree(stLevel, ds.Tables(0).Rows(intRow).Item("EventDescription"), "", True))
                    strRecord.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & ds.Tables(0).Rows(intRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.IndEve, ds.Tables(0).Rows(intRow).Item("IndividualEventID"), False))
                End If

            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Writes TYPE, DATE, PLAC, CAUS, SOUR and NOTE lines at stLevel for the detail rows of strSQL.
    ''' Citations and notes are looked up by OwnType and OwnID, the event or attribute that owns the
    ''' detail, not by the detail's own ID.
    ''' </summary>
    Private Function ExportEventsDetailsTree(strSQL As String, stLevel As String, OwnType As OwnerType, OwnID As Integer, Optional boAttr As Boolean = False) As String
        '2/3 DATE...
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                ' Attributes skip TYPE because ExportIndividualAttributesTree has already written
                ' EventDetailDesc as the value on the attribute line.
                If Not boAttr Then
                    If ds.Tables(0).Rows(intRow).Item("EventDetailDesc").ToString.Trim <> "" Then strRecord.Append(TaggingTree(stLevel, Tags.TYPE.ToString, ds.Tables(0).Rows(intRow).Item("EventDetailDesc"), True))
                End If
                If ds.Tables(0).Rows(intRow).Item("EventDate").ToString.Trim <> "" Then strRecord.Append(TaggingTree(stLevel, "DATE", ds.Tables(0).Rows(intRow).Item("EventDate"), True))
                ' Val turns an empty PlaceID, including one read from DBNull, into 0, so no place
                ' query runs. The place is written at stLevel, next to DATE rather than below it.
                If Val(ds.Tables(0).Rows(intRow).Item("PlaceID").ToString) <> 0 Then strRecord.Append(ExportPlaceTree("SELECT * FROM tbl_Places WHERE Del=0 AND PlaceID=" & ds.Tables(0).Rows(intRow).Item("PlaceID"), stLevel))
                If ds.Tables(0).Rows(intRow).Item("CauseOfEvent").ToString.Trim <> "" Then strRecord.Append(TaggingTree(stLevel, Tags.CAUS.ToString, ds.Tables(0).Rows(intRow).Item("CauseOfEvent"), True))
                ' This sits inside the row loop, so each detail row repeats the owner's citations
                ' and notes.
                strRecord.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnType.ToString & "' AND OwnerID=" & OwnID, stLevel))

                strRecord.Append(ExportNoteTree(OwnType, OwnID, stLevel))

            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Writes PLAC from PlaceName. The place's SubmitterTextTemp becomes a NOTE one level below
    ''' PLAC, and the CRLF is added here because ParseChar's output has no leading line break.
    ''' </summary>
    Private Function ExportPlaceTree(strSQL As String, stLevel As String) As String
        'places in GED
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If ds.Tables(0).Rows(intRow).Item("PlaceName").ToString.Trim <> "" Then strRecord.Append(TaggingTree(stLevel, Tags.PLAC.ToString, ds.Tables(0).Rows(intRow).Item("PlaceName"), True))
                If ds.Tables(0).Rows(intRow).Item("SubmitterTextTemp").ToString.Trim <> "" Then strRecord.Append(vbCrLf & ParseChar(ds.Tables(0).Rows(intRow).Item("SubmitterTextTemp").ToString, Tags.NOTE.ToString, Val(stLevel) + 1))
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Export the notes of an owner to the tree GED
    ''' </summary>
    ''' <returns>notes</returns>
    Public Function ExportNoteTree(NoteOwnerType As OwnerType, NoteOwnerID As Integer, stLevel As String) As String
        ' Each non-blank note, after trimming, becomes a NOTE line at stLevel with CONT and CONC
        ' continuations from ParseChar. Blank notes produce nothing.
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = businessDB.tblNotes.NotesSel(NoteOwnerType, NoteOwnerID, False)
            For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Trim(ds.Tables(0).Rows(intRow).Item("SubmitterTextTemp").ToString) <> "" Then
                    strRecord.Append(vbCrLf & ParseChar(Trim(ds.Tables(0).Rows(intRow).Item("SubmitterTextTemp").ToString), Tags.NOTE.ToString, stLevel))
                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        End Try
    End Function
    Public Function ExportSourceCitationTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, True)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                strRecord.Append(TaggingTree(stLevel, Tags.SOUR.ToString, ds.Tables(0).Rows(intRow).Item("SourceRecordID"), True, True))
                ' The String from ToString is compared numerically with 0 because typing is loose
                ' here. An ID of 0 has already had its SOUR line written above but is not queued.
                ' LookSource keeps duplicates out of dtSource, so a source cited many times is
                ' written only once at the end.
                If ds.Tables(0).Rows(intRow).Item("SourceRecordID").ToString <> 0 Then
                    If Not LookSource(ds.Tables(0).Rows(intRow).Item("SourceRecordID")) Then
                        dtrInSource = dtSource.NewRow
                        dtrInSource("SourceRecordID") = ds.Tables(0).Rows(intRow).Item("SourceRecordID").ToString
                        dtSource.Rows.Add(dtrInSource)
                    End If
                End If
                If ds.Tables(0).Rows(intRow).Item("Page").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.PAGE.ToString, ds.Tables(0).Rows(intRow).Item("Page"), True))

                ' ROLE is written only under an EVEN line, two levels below the SOUR line.
                If ds.Tables(0).Rows(intRow).Item("EventType").ToString.Trim <> "" Then
                    strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.EVEN.ToString, ds.Tables(0).Rows(intRow).Item("EventType"), True))
                    If ds.Tables(0).Rows(intRow).Item("EventRole").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 2, Tags.ROLE.ToString, ds.Tables(0).Rows(intRow).Item("EventRole"), True))
                End If
                ' DATA is written when either the date or the text is present, and each of them
                ' appears under it only when it is not blank.
                If ds.Tables(0).Rows(intRow).Item("DataDate").ToString.Trim <> "" Or ds.Tables(0).Rows(intRow).Item("DataText").ToString.Trim <> "" Then
                    strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.DATA.ToString, "", True))
                    If ds.Tables(0).Rows(intRow).Item("DataDate").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 2, "DATE", ds.Tables(0).Rows(intRow).Item("DataDate"), True))
                    If ds.Tables(0).Rows(intRow).Item("DataText").ToString.Trim <> "" Then strRecord.Append(vbCrLf & ParseChar(ds.Tables(0).Rows(intRow).Item("DataText"), Tags.TEXT.ToString, Val(stLevel) + 2))
                End If

                If ds.Tables(0).Rows(intRow).Item("Quay").ToString <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.QUAY.ToString, ds.Tables(0).Rows(intRow).Item("Quay"), True))
                ' The notes belong to the citation row (SouCit with SourceCitationID), not to the
                ' source record.
                strRecord.Append(ExportNoteTree(OwnerType.SouCit, ds.Tables(0).Rows(intRow).Item("SourceCitationID"), Val(stLevel) + 1))

            Next
            Return strRecord.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Only an individual's entry, passed with OwnerType.None, gets a path: the Filename of the
    ''' individual with this ID. A family has no stored filename, so it gets no OBJE.
    ''' </summary>
    Private Function ExportMultiMediaLinkTree(MultiMediaLinkOwnerType As OwnerType, MultiMediaLinkOwnerID As Integer, stLevel As String) As String
        Dim stSQL, strPath As String

        Dim strRecord As New StringBuilder
        Try
            ' The query reads tbl_IndividualRecords by this ID whatever the owner type is. For any
            ' other owner type, the type check below discards the result.
            stSQL = "SELECT Filename FROM tbl_IndividualRecords WHERE IndividualRecordID = " & MultiMediaLinkOwnerID
            Dim obj = OleDbProvider.ExecuteOleDbScalar(stSQL)
            If MultiMediaLinkOwnerType = OwnerType.None AndAlso Not IsDBNull(obj) Then
                strPath = obj.ToString
                ' A Filename that is not an existing path is treated as relative and appended to
                ' the directory that getMultimediaDirectory returns for its extension. The
                ' combined path is written without checking that it exists, and FileInfo.ToString
                ' returns it as it was given.
                If Not System.IO.File.Exists(strPath) Then
                    Dim fi = New System.IO.FileInfo(getMultimediaDirectory(System.IO.Path.GetExtension(strPath), appSettings.f("family")) & strPath)
                    strPath = fi.ToString
                End If

            End If
            ' When Filename is DBNull, or the entry is a family's, strPath stays Nothing, which VB
            ' compares equal to "", so no OBJE is written.
            If strPath <> "" Then
                strRecord.Append(TaggingTree(stLevel, Tags.OBJE.ToString, "", True))
                strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.FILE.ToString, strPath, True))
            End If
            ExportMultiMediaLinkTree = strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            ExportMultiMediaLinkTree = ""
        End Try
    End Function
    Public Function ExportFamilyTree(strSQL As String, stLevel As String, Optional iChildID As Integer = 0, Optional iSpouseID As Integer = 0) As String
        '0 FAM
        '1 MARR, ENGA...
        '1 HUSB/WIFE/CHIL
        '1 SOUR
        'Export only once, when exporting individual records = 0/iChildID = 0
        'But export whenever INDI is child or spouse when export single records iChildID<>0
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
            ' For each family: a line break, "0 @7@ FAM" for ID 7, then events, partners,
            ' children, citations, multimedia and notes, all at stLevel + 1.
            For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                strRecord.Append(vbCrLf) 'empty line
                '0 FAM 
                strRecord.Append(TaggingTree(stLevel, Tags.FAM.ToString, ds.Tables(0).Rows(intRow).Item("FamilyRecordID"), False, True, True))

                '1 MARR, ENGA...
                'take out events of census and ONPD Begin
                strRecord.Append(ExportFamilyEventsTree("SELECT * FROM tbl_FamilyEvents WHERE Del=0 AND EventDescription<>'0' AND EventDescription<>'ONPD' AND FamilyRecordID=" & ds.Tables(0).Rows(intRow).Item("FamilyRecordID"), Val(stLevel) + 1))
                ' When iSpouseID is set, only that individual's partner link is written. BuildTree
                ' passes 0, so all partners are written, ordered by their Description tag.
                If iSpouseID = 0 Then
                    strRecord.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & ds.Tables(0).Rows(intRow).Item("FamilyRecordID") & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1)) '2 HUSB/WIFE/noTag
                Else
                    strRecord.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & ds.Tables(0).Rows(intRow).Item("FamilyRecordID") & " AND IndividualRecordID=" & iSpouseID & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1)) '2 HUSB/WIFE/noTag
                End If
                ' iChildID narrows the CHIL lines the same way. With 0, every linked child is
                ' listed in isFamilyDefault and LineNo order.
                If iChildID = 0 Then
                    strRecord.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & ds.Tables(0).Rows(intRow).Item("FamilyRecordID") & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1)) '2 CHIL/noTag
                Else
                    strRecord.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & ds.Tables(0).Rows(intRow).Item("FamilyRecordID") & " AND IndividualRecordID=" & iChildID & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1)) '2 CHIL/noTag
                End If

                '1 SOUR 
                strRecord.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.FamRec.ToString & "' AND OwnerID=" & ds.Tables(0).Rows(intRow).Item("FamilyRecordID"), Val(stLevel) + 1))
                '1 OBJE
                strRecord.Append(ExportMultiMediaLinkTree(OwnerType.FamRec, ds.Tables(0).Rows(intRow).Item("FamilyRecordID"), Val(stLevel) + 1))
                'NOTE
                strRecord.Append(ExportNoteTree(OwnerType.FamRec, ds.Tables(0).Rows(intRow).Item("FamilyRecordID"), Val(stLevel) + 1))

            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Same tag mapping and detail export as ExportFamilyEventsTree, line for line. A change to the
    ''' mapping in one needs the same change in the other for the two outputs to stay alike.
    ''' </summary>
    Public Function ExportFamilyEventsTreeAncestor(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Dim stTag As String
        stTag = ""
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                stTag = ds.Tables(0).Rows(intRow).Item("EventDescription").ToString.Trim
                If stTag <> "" Then
                    Select Case stTag
                        Case Tags.LVIN.ToString, Tags.FRND.ToString, Tags.OTRM.ToString, Tags.UNKM.ToString, Tags.REGP.ToString '"financial settlement",unmarried partners regsitered in civil union
                            strRecord.Append(TaggingTree(stLevel, Tags.MARR.ToString, "", True))
                        Case Tags.CANC.ToString, Tags.SEPD.ToString, Tags.OTRD.ToString, Tags.UNKD.ToString, Tags.ENDD.ToString 'divorce filed
                            strRecord.Append(TaggingTree(stLevel, Tags.DIV.ToString, "", True))
                        Case Else
                            strRecord.Append(TaggingTree(stLevel, stTag, "", True)) 'Feb11 SPLIT
                    End Select
                    strRecord.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & ds.Tables(0).Rows(intRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.FamEve, ds.Tables(0).Rows(intRow).Item("FamilyEventID"), False))
                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Maps stored family-event codes to tags. LVIN, FRND, OTRM, UNKM and REGP are written as MARR;
    ''' CANC, SEPD, OTRD, UNKD and ENDD are written as DIV; any other code, e.g. ENGA, is written
    ''' unchanged as the tag. The details follow one level deeper, with the FamilyEventID as owner
    ''' of their citations and notes.
    ''' </summary>
    Public Function ExportFamilyEventsTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Dim stTag As String
        stTag = ""
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                stTag = ds.Tables(0).Rows(intRow).Item("EventDescription").ToString.Trim
                ' A blank code skips both the event and its details.
                If stTag <> "" Then
                    Select Case stTag
                        Case Tags.LVIN.ToString, Tags.FRND.ToString, Tags.OTRM.ToString, Tags.UNKM.ToString, Tags.REGP.ToString '"financial settlement",unmarried partners regsitered in civil union
                            strRecord.Append(TaggingTree(stLevel, Tags.MARR.ToString, "", True))
                        Case Tags.CANC.ToString, Tags.SEPD.ToString, Tags.OTRD.ToString, Tags.UNKD.ToString, Tags.ENDD.ToString 'divorce filed
                            strRecord.Append(TaggingTree(stLevel, Tags.DIV.ToString, "", True))
                        Case Else
                            strRecord.Append(TaggingTree(stLevel, stTag, "", True)) 'Feb11 SPLIT
                    End Select
                    strRecord.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & ds.Tables(0).Rows(intRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.FamEve, ds.Tables(0).Rows(intRow).Item("FamilyEventID"), False))

                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    Public Function ExportParentsTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(ds.Tables(0).Rows(intRow).Item("IndividualRecordID").ToString) <> 0 Then
                    strRecord.Append(TaggingTree(stLevel, ds.Tables(0).Rows(intRow).Item("Description").ToString, ds.Tables(0).Rows(intRow).Item("IndividualRecordID"), True, True))
                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    Public Function ExportChildTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(ds.Tables(0).Rows(intRow).Item("IndividualRecordID").ToString) <> 0 Then
                    strRecord.Append(TaggingTree(stLevel, Tags.CHIL.ToString, ds.Tables(0).Rows(intRow).Item("IndividualRecordID"), True, True))
                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Each attribute row becomes one line whose tag is AttrDescription and whose value is the
    ''' EventDetailDesc of its detail, e.g. "1 OCCU Farmer". The details follow with boAttr True, so
    ''' TYPE is not written a second time.
    ''' </summary>
    Private Function ExportIndividualAttributesTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim dsAdv As New DataSet
        Dim strRecord As New StringBuilder
        Dim stInfo As String
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, True)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                ' This lookup has no Del filter, unlike the detail query passed to
                ' ExportEventsDetailsTree below.
                dsAdv = OleDbProvider.ExecuteDataset("SELECT EventDetailDesc FROM tbl_EventDetails WHERE EventDetailID=" & ds.Tables(0).Rows(intRow).Item("EventDetailID"), False)
                ' The same bitwise Not test as in ExportHeaderTree: it is true for any non-empty
                ' result, and row 0 is used. With no row, the attribute line carries only its tag.
                If Not (dsAdv.Tables(0).Rows.Count - 1) Then
                    stInfo = dsAdv.Tables(0).Rows(0).Item("EventDetailDesc").ToString
                Else
                    stInfo = ""
                End If
                strRecord.Append(TaggingTree(stLevel, ds.Tables(0).Rows(intRow).Item("AttrDescription"), stInfo, True))
                strRecord.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & ds.Tables(0).Rows(intRow).Item("EventDetailID"), Val(stLevel) + 1, OwnerType.IndAtt, ds.Tables(0).Rows(intRow).Item("IndividualAttributeID"), True))

            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
            dsAdv.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Writes one FAMC pointer per link, in the order set by the caller's ORDER BY. Zero or blank
    ''' family IDs are skipped.
    ''' </summary>
    Private Function ExportChildToFamilyLinkTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, True)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(ds.Tables(0).Rows(intRow).Item("FamilyRecordID").ToString) <> 0 Then
                    strRecord.Append(TaggingTree(stLevel, Tags.FAMC.ToString, ds.Tables(0).Rows(intRow).Item("FamilyRecordID"), True, True))
                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Writes one FAMS pointer per row. The caller's Top 1 keeps this to at most one line.
    ''' </summary>
    Private Function ExportSpouseToFamilyLinkTree(strSQL As String, stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, True)
            For intRow As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Val(ds.Tables(0).Rows(intRow).Item("FamilyRecordID").ToString) <> 0 Then
                    strRecord.Append(TaggingTree(stLevel, Tags.FAMS.ToString, ds.Tables(0).Rows(intRow).Item("FamilyRecordID"), True, True))
                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Writes one 0 SOUR record for each ID queued in dtSource, in the order the IDs were first
    ''' cited. An ID with no matching row is skipped by the same bitwise Not test used in
    ''' ExportHeaderTree. The For bound is read once at the start, and nothing inside the loop adds
    ''' to dtSource.
    ''' </summary>
    Private Function ExportSourceRecordTree(stLevel As String) As String
        Dim ds As New DataSet
        Dim strRecord As New StringBuilder
        Try
            For intRow As Integer = 0 To dtSource.Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                ds = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_SourceRecords WHERE SourceRecordID=" & dtSource.Rows(intRow).Item("SourceRecordID"), False)
                If Not (ds.Tables(0).Rows.Count - 1) Then
                    strRecord.Append(vbCrLf)
                    '0 SOUR
                    strRecord.Append(TaggingTree(stLevel, Tags.SOUR.ToString, ds.Tables(0).Rows(0).Item("SourceRecordID"), False, True, True))
                    '1 DATA
                    If ds.Tables(0).Rows(0).Item("DataEvent").ToString.Trim <> "" Or ds.Tables(0).Rows(0).Item("DataAgency").ToString.Trim <> "" Then
                        ' DATA is written when either DataEvent or DataAgency is present. EVEN and
                        ' AGNC go at stLevel + 2, and the event's DATE and PLAC go at stLevel + 3.
                        strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.DATA.ToString, "", True))
                        '2 EVEN
                        If ds.Tables(0).Rows(0).Item("DataEvent").ToString.Trim <> "" Then
                            strRecord.Append(TaggingTree(Val(stLevel) + 2, Tags.EVEN.ToString, ds.Tables(0).Rows(0).Item("DataEvent"), True))
                            If ds.Tables(0).Rows(0).Item("DataEventDate").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 3, "DATE", ds.Tables(0).Rows(0).Item("DataEventDate"), True))
                            If ds.Tables(0).Rows(0).Item("DataEventPlace").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 3, Tags.PLAC.ToString, ds.Tables(0).Rows(0).Item("DataEventPlace"), True))
                        End If
                        '2 AGNC
                        If ds.Tables(0).Rows(0).Item("DataAgency").ToString.Trim <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 2, Tags.AGNC.ToString, ds.Tables(0).Rows(0).Item("DataAgency"), True))
                    End If

                    'Rest of 1 
                    '1 AUTH
                    If ds.Tables(0).Rows(0).Item("SourceOriginator").ToString.Trim <> "" Then strRecord.Append(vbCrLf & ParseChar(ds.Tables(0).Rows(0).Item("SourceOriginator"), Tags.AUTH.ToString, Val(stLevel) + 1))
                    '1 TITL
                    If ds.Tables(0).Rows(0).Item("Title").ToString.Trim <> "" Then strRecord.Append(vbCrLf & ParseChar(ds.Tables(0).Rows(0).Item("Title"), Tags.TITL.ToString, Val(stLevel) + 1))
                    '1 ABBR
                    If ds.Tables(0).Rows(0).Item("Abbr").ToString <> "" Then strRecord.Append(TaggingTree(Val(stLevel) + 1, Tags.ABBR.ToString, ds.Tables(0).Rows(0).Item("Abbr"), True))
                    '1 PUBL
                    If ds.Tables(0).Rows(0).Item("PublicationFacts").ToString.Trim <> "" Then strRecord.Append(vbCrLf & ParseChar(ds.Tables(0).Rows(0).Item("PublicationFacts"), Tags.PUBL.ToString, Val(stLevel) + 1))
                    '1 TEXT
                    If ds.Tables(0).Rows(0).Item("Text").ToString.Trim <> "" Then
                        ' TEXT goes through ParseChar, like AUTH, TITL and PUBL above, so long or
                        ' multi-line values are split into CONC and CONT lines. ABBR is written as
                        ' a single TaggingTree line.
                        strRecord.Append(vbCrLf & ParseChar(ds.Tables(0).Rows(0).Item("Text"), Tags.TEXT.ToString, Val(stLevel) + 1))
                    End If
                    '1 NOTE
                    strRecord.Append(ExportNoteTree(OwnerType.SouRec, ds.Tables(0).Rows(0).Item("SourceRecordID"), Val(stLevel) + 1))

                End If
            Next
            Return strRecord.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        Finally
            ds.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Builds "level tag text" and splits it into continuation lines at level + 1. Under 250
    ''' characters, each CRLF in the text starts a CONT line: level "1", tag NOTE and text "a" CRLF
    ''' "b" give "1 NOTE a", CRLF, "2 CONT b". A longer line is cut every 250 characters, counting
    ''' the level and tag prefix, and each cut starts a CONC line; e.g. a 600-character line gives
    ''' 250 characters, then "2 CONC " with 250 more, then "2 CONC " with the last 100. The result
    ''' has no leading line break, so callers put a vbCrLf before it.
    ''' </summary>
    Public Function ParseChar(stWord As String, stTag As String, stLevel As String) As String
        Dim stOutput As String
        Dim stTmp As String
        Dim boTwo As Boolean = False

        stTmp = stLevel.Trim & " " & stTag.Trim & " " & stWord.Trim
        If Len(stTmp) < 250 Then
            ' & binds more loosely than +, so Val(stLevel) + 1 & " CONT " is the sum followed by
            ' the text, e.g. "2 CONT ". On this short path, a lone CR or LF is left as it is.
            Return Replace(stTmp, vbCrLf, vbCrLf & Val(stLevel) + 1 & " CONT ")
        Else
            stOutput = Mid(stTmp, 1, 250)
            stTmp = Mid(stTmp, 251)
            Do While Len(stTmp) > 250
                ' A chunk that begins with CRLF gets no CONC marker, because that CRLF becomes a
                ' CONT marker below and already starts a new line.
                If Mid(stTmp, 1, 2) = vbCrLf Then
                    stOutput = stOutput & Mid(stTmp, 1, 250)
                Else
                    stOutput = stOutput & Val(stLevel) + 1 & " CONC " & Mid(stTmp, 1, 250)
                End If
                stTmp = Mid(stTmp, 251)
            Loop
            If Len(stTmp) <> 0 Then
                If Mid(stTmp, 1, 2) = vbCrLf Then
                    stOutput = stOutput & stTmp
                Else
                    stOutput = stOutput & Val(stLevel) + 1 & " CONC " & stTmp
                End If
            End If
            ' CRLFs become CONT markers and any lone CR or LF becomes a space, all before any
            ' marker gets its line break. Doing it in this order keeps the breaks added below from
            ' being turned into spaces.
            stOutput = Replace(stOutput, vbCrLf, Val(stLevel) + 1 & " CONT ")
            stOutput = Replace(stOutput, vbLf, " ")
            stOutput = Replace(stOutput, vbCr, " ")

            ' Only now does each CONC and CONT marker get a CRLF in front, so every continuation
            ' starts its own line. A word cut at a chunk boundary is rejoined by CONC without a
            ' space.
            stOutput = Replace(stOutput, Val(stLevel) + 1 & " CONC ", vbCrLf & Val(stLevel) + 1 & " CONC ")
            stOutput = Replace(stOutput, Val(stLevel) + 1 & " CONT ", vbCrLf & Val(stLevel) + 1 & " CONT ")
            Return stOutput
        End If
    End Function
    ''' <summary>
    ''' Returns True when dtSource already holds this ID. The Select filter, e.g.
    ''' "SourceRecordID=5", is matched against the Int32 column, and the loop only checks whether
    ''' any row came back.
    ''' </summary>
    Private Function LookSource(iID As Integer) As Boolean
        Dim boResult As Boolean = False
        Dim drResult() As DataRow
        drResult = dtSource.Select("SourceRecordID=" & iID)
        For i As Integer = 0 To drResult.Length - 1
            boResult = True
            Exit For
        Next
        Return boResult
    End Function

    ''' <summary>
    ''' Loads the ID lists that ExportIndividualTree uses for its membership checks before it
    ''' exports each individual.
    ''' </summary>
    Private Class ColOfId
        Public Function glisttbl(tbl As String) As List(Of Int32)
            ' tbl is inserted into the query as a table name, so every table passed here needs
            ' IndividualRecordID and Del columns.
            Return glist("Select IndividualRecordID from " & tbl & " where Del=0")
        End Function
        Public Function glist(sql As String) As List(Of Int32)
            Dim list = New List(Of Int32)
            ' Only the first column of each row is read, with GetInt32, so the query's first
            ' column must be a non-null Int32. Duplicates are kept, and Contains on the returned
            ' list scans it from the start.
            Dim dr = OleDbProvider.ExecuteOleDbDataReader(sql)
            While dr.Read
                list.Add(dr.GetInt32(0))
            End While
            dr.Close()
            Return list
        End Function
    End Class
End Class

' Reads GEDCOM source records, source citations, note-type sources and multimedia links from the
' shared reader sr and writes them to the database through OleDb commands and the businessDB
' tables. Each importer receives a current line, consumes the lines beneath it, and returns the
' first line it did not consume, so the caller can carry on dispatching from there; iLine is
' advanced alongside every ReadLine. Nested structures are handed to GetContinuation, ImportNotes,
' ImportMultimediaRecord or SkipData. These read ahead themselves, so the loops set boContinuation
' to skip their own next read. ImportSourceRecord sends categorised records to the place or note
' importers before anything is stored.
Imports EvvoLin.businessDB
Imports System.IO

Partial Public Class frmImportExportDetails
    Inherits System.Windows.Forms.Form

#Region "Source Record Import"

    ''' <summary>
    ''' Inserts an empty citation row first so that its ID can own the notes and media met while
    ''' parsing. Once the citation's deeper lines are consumed, it fills that row with one UPDATE
    ''' and returns the first line whose level text is not greater than stLevel.
    ''' </summary>
    Private Function ImportSourceCitation(ByVal stRecord As String, ByVal iID As Int32, ByVal stLevel As String, ByVal iSourceID As Int32, ByVal OwnType As OwnerType) As String
        Dim boContinuation As Boolean
        Dim iQuality As Int32
        Dim stDataText As String
        Dim iDataID As Int32
        Dim stDataDate As String
        Dim stRole As String
        Dim stPage As String
        Dim stEventType As String

        Try

            ' The new row's ID is needed before any field is known, because ImportNotes,
            ' ImportMultimediaRecord and SaveSharedNote attach their records to it during the
            ' loop.
            iDataID = InsertNoData("tbl_SourceCitation", "Datatext", "")
            Do
                ' Each line read while boGedAnsel is set is converted from ANSEL before its tag is
                ' examined.
                If boGedAnsel Then stRecord = AV.ToAnsi(stRecord)
                Select Case GetGedcomTags(stRecord)
                    Case Tags.PAGE.ToString
                        ' InStr gives the 1-based start of the tag, and +4 skips the four-letter
                        ' tag. For "2 PAGE p. 12", InStr is 3 and iPos is 7, so Mid returns " p.
                        ' 12"; the leading space is removed by Trim$ when the parameter is built.
                        iPos = ((InStr(stRecord, Tags.PAGE.ToString)) + 4)
                        stPage = Mid(stRecord, iPos)
                    Case Tags.EVEN.ToString
                        iPos = ((InStr(stRecord, Tags.EVEN.ToString)) + 4)
                        stEventType = Mid(stRecord, iPos)
                    Case "DATE"
                        iPos = ((InStr(stRecord, "DATE")) + 4)
                        stDataDate = Mid(stRecord, iPos)
                    Case Tags.TEXT.ToString
                        ' GetContinuation gathers this line and its continuation lines into
                        ' stContinuation and returns the next unread line, so boContinuation stops
                        ' the loop from reading again and losing that line.
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.TEXT.ToString)
                        boContinuation = True
                        stDataText = stContinuation
                    Case Tags.NOTE.ToString, Tags.NOTP.ToString
                        ' The level passed on is the text before the first space, so the note
                        ' importer stops at the next line of this level or lower.
                        stRecord = ImportNotes(stRecord, iDataID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.SouCit)
                        boContinuation = True
                    Case Tags.OBJE.ToString
                        stRecord = ImportMultimediaRecord(stRecord, iDataID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.SouCit)
                        boContinuation = True
                    Case Tags._NO1.ToString, Tags._NO2.ToString, Tags._NO3.ToString
                        'See if note link already imported
                        If InStr(stRecord, "@") Then
                            stOwnerIDRef = GetID(stRecord)
                            Call SaveSharedNote(stOwnerIDRef, iDataID, OwnerType.SouCit)
                            boContinuation = False
                        Else
                            stRecord = ImportNotes(stRecord, iDataID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.SouCit)
                            boContinuation = True
                        End If
                    Case Tags.QUAY.ToString
                        iPos = ((InStr(stRecord, Tags.QUAY.ToString)) + 4)
                        ' The QUAY value is converted to an integer by implicit conversion and
                        ' later concatenated straight into the SQL text.
                        iQuality = Mid(stRecord, iPos)
                    Case Tags.ROLE.ToString
                        iPos = ((InStr(stRecord, Tags.ROLE.ToString)) + 4)
                        stRole = Mid(stRecord, iPos)
                    ' DATA and SOUR lines carry nothing stored here. Reading simply moves on to
                    ' their subordinate lines, such as DATE and TEXT, which the cases above
                    ' capture.
                    Case Tags.DATA.ToString
                        boContinuation = False
                    Case Tags.SOUR.ToString
                        boContinuation = False
                    Case Else
                        ' Unrecognised tags are passed to SkipData together with their whole
                        ' subtree, and it returns the next line at the same level or above.
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boContinuation = True

                End Select

                ' A fresh line is read only when no handler has already read ahead; otherwise the
                ' flag is cleared for the next pass. The loop condition then compares level texts,
                ' so a line at the citation's own level or higher ends the citation.
                If Not boContinuation Then
                    stRecord = sr.ReadLine
                    iLine = iLine + 1
                Else
                    boContinuation = False
                End If

            Loop While (Mid(stRecord, 1, InStr(stRecord, " ") - 1)) > stLevel

            ' Numeric values and the OwnerType enum name are concatenated into the statement,
            ' while the free-text fields go through parameters.
            stSQL = "UPDATE tbl_SourceCitation SET Page=@Page,EventType=@EventType,EventRole=@EventRole,DataDate=@DataDate,DataText=@DataText,Quay=" & iQuality & _
            ",OwnerID=" & iID & ",OwnerType='" & OwnType.ToString & "',SourceRecordID=" & iSourceID & " WHERE SourceCitationID=" & iDataID

            Dim sqlParams() As OleDb.OleDbParameter
            sqlParams = New OleDb.OleDbParameter(4) {}
            sqlParams(0) = New OleDb.OleDbParameter("@Page", Trim$(stPage))
            sqlParams(1) = New OleDb.OleDbParameter("@EventType", Trim$(stEventType))
            sqlParams(2) = New OleDb.OleDbParameter("@EventRole", Trim$(stRole))
            sqlParams(3) = New OleDb.OleDbParameter("@DataDate", Trim$(stDataDate))
            ' When the citation has no TEXT of its own, the value of stText is stored instead;
            ' this method never assigns stText.
            sqlParams(4) = New OleDb.OleDbParameter("@DataText", IIf(Trim$(stDataText) <> "", stDataText, stText))
            ' OleDb binds parameters by position, so the array order must match the order of the
            ' placeholders in stSQL.
            Call OleDbProvider.ExecuteOleDbCommand(stSQL, sqlParams, False)

            Return stRecord

        Catch MyException As Exception
            Call ErrorLog.Log(MyException)
            Return stRecord
        End Try

    End Function

    ''' <summary>
    ''' stRecord is the level-0 header holding the source's cross-reference. An optional _CAT line
    ''' directly after the header selects a category: 1 is imported as a place and 3 as a note. Any
    ''' other non-zero value is stored in the Category column of the source row.
    ''' </summary>
    Private Function ImportSourceRecord(ByVal stRecord As String, Optional ByVal stSourceRecordID As String = "")
        Dim iType As Int16
        Dim boCategory As Boolean
        Dim boContinuation As Boolean
        Dim stText As String
        Dim stChangeDate As String
        Dim stPublFacts As String
        Dim stAuth As String
        Dim stAbbr As String
        Dim stTitle As String
        Dim stEventPlace As String
        Dim stEventDate As String
        Dim stEvent As String
        Dim sqlParams() As OleDb.OleDbParameter
        Dim stAgency As String
        Dim stGEID As String

        Try
            ' The header is kept because the database ID is looked up from its cross-reference
            ' only after the category check.
            stGEID = stRecord
            stRecord = sr.ReadLine
            iLine = iLine + 1
            If GetGedcomTags(stRecord) = Tags._CAT.ToString Then
                iPos = ((InStr(stRecord, Tags._CAT.ToString)) + 4)
                ' Val yields 0 for a non-numeric value, and iType stays 0 when there is no _CAT
                ' line, so both cases fall through to a normal source import.
                iType = Val(Trim$(Mid(stRecord, iPos)))
                boCategory = True
            End If
            If iType = 1 Then
                ' These branches return before the source ID lookup, so category 1 and 3 records
                ' never reach tbl_SourceRecords.
                ImportSourceRecord = ImportPlaceSource(stRecord)
                Exit Function
            ElseIf iType = 3 Then
                ImportSourceRecord = ImportNoteSource(stRecord, stSourceRecordID)
                Exit Function
            End If

            Dim iID As Int32 = GetSourceRecordID(GetID(stGEID))

            ' Once a _CAT line has been consumed the next line must be read. Without one, the
            ' current line is already the first subordinate line.
            If boCategory Then
                stRecord = sr.ReadLine
                iLine = iLine + 1
            End If

            ' The loop runs until the next level-0 line, which begins a new top-level record and
            ' is returned to the caller.
            While Mid(stRecord, 1, 1) <> 0
                If boGedAnsel Then
                    AV.ToAnselConversion = False
                    If boGedAnsel Then
                        stRecord = AV.ToAnsi(stRecord)
                    End If
                End If
                Select Case GetGedcomTags(stRecord)
                    Case Tags.TITL.ToString
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.TITL.ToString)
                        boContinuation = True
                        stTitle = stContinuation
                    Case Tags.CHAN.ToString
                        stPGDate = ""
                        stRecord = ImportChangeDate(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        stChangeDate = stPGDate
                        boContinuation = True
                    Case Tags.TEXT.ToString
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.TEXT.ToString)
                        boContinuation = True
                        stText = stContinuation
                    Case "DATE"
                        iPos = ((InStr(stRecord, "DATE")) + 4)
                        stEventDate = Mid(stRecord, iPos)
                    Case Tags.EVEN.ToString
                        iPos = ((InStr(stRecord, Tags.EVEN.ToString)) + 4)
                        stEvent = Mid(stRecord, iPos)
                    Case Tags.PLAC.ToString
                        iPos = ((InStr(stRecord, Tags.PLAC.ToString)) + 4)
                        stEventPlace = Mid(stRecord, iPos)
                    Case Tags.AGNC.ToString
                        iPos = ((InStr(stRecord, Tags.AGNC.ToString)) + 4)
                        stAgency = Mid(stRecord, iPos)
                    Case Tags.AUTH.ToString
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.AUTH.ToString)
                        boContinuation = True
                        stAuth = stContinuation
                    Case Tags.ABBR.ToString
                        iPos = ((InStr(stRecord, Tags.ABBR.ToString)) + 4)
                        stAbbr = Mid(stRecord, iPos)
                    Case Tags.PUBL.ToString
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.PUBL.ToString)
                        boContinuation = True
                        stPublFacts = stContinuation
                    Case Tags.OBJE.ToString
                        stRecord = ImportMultimediaRecord(stRecord, iID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.SouRec)
                        boContinuation = True
                    Case Tags.NOTE.ToString, Tags.NOTP.ToString
                        ' Only NOTE lines at level 1 are imported as notes on the source record; a
                        ' NOTE at level 2, for example under DATA, is skipped along with its
                        ' subtree.
                        If Mid(stRecord, 1, 1) = 2 Then
                            stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                            boContinuation = True
                        Else
                            stRecord = ImportNotes(stRecord, iID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.SouRec)
                            boContinuation = True
                        End If
                    Case Tags._NO1.ToString, Tags._NO2.ToString, Tags._NO3.ToString
                        'See if note link already imported
                        If InStr(stRecord, "@") Then
                            stOwnerIDRef = GetID(stRecord)
                            Call SaveSharedNote(stOwnerIDRef, iID, OwnerType.SouRec)
                            boContinuation = False
                        Else
                            stRecord = ImportNotes(stRecord, iID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.SouRec)
                            boContinuation = True
                        End If
                    ' DATA has no value of its own. Its EVEN, DATE, PLAC and AGNC children are
                    ' captured by the cases above into the DataEvent fields.
                    Case Tags.DATA.ToString
                        boContinuation = False
                    Case Else

                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boContinuation = True
                End Select

                If Not boContinuation Then
                    stRecord = sr.ReadLine
                    iLine = iLine + 1
                Else
                    boContinuation = False
                End If


            End While

            ' Every text field is written, so a field missing from the file replaces any earlier
            ' value with an empty string.
            stSQL = "UPDATE tbl_SourceRecords SET DataEvent=@DataEvent,DataEventDate=@DataEventDate,DataEventPlace=@DataEventPlace,DataAgency=@DataAgency,SourceOriginator=@SourceOriginator,[Title]=@Title,[Abbr]=@Abbr,PublicationFacts=@PublicationFacts,"

            ' Category is added only when a _CAT line was found, so a record without one leaves
            ' the stored Category as it was.
            If iType <> 0 Then
                stSQL = stSQL & "Category=" & iType & ","
            End If

            stSQL = stSQL & "[Text]=@Text,[Timestamp]=@Timestamp WHERE SourceRecordID=" & iID
            ' The ten parameters follow the placeholder order in stSQL, and [Text] and [Timestamp]
            ' come last after the optional Category clause.
            sqlParams = New OleDb.OleDbParameter(9) {}
            sqlParams(0) = New OleDb.OleDbParameter("@DataEvent", Trim$(stEvent))
            sqlParams(1) = New OleDb.OleDbParameter("@DataEventDate", Trim$(stEventDate))
            sqlParams(2) = New OleDb.OleDbParameter("@DataEventPlace", Trim$(stEventPlace))
            sqlParams(3) = New OleDb.OleDbParameter("@DataAgency", Trim$(stAgency))
            sqlParams(4) = New OleDb.OleDbParameter("@SourceOriginator", Trim$(stAuth))
            sqlParams(5) = New OleDb.OleDbParameter("@Title", Trim$(stTitle))
            sqlParams(6) = New OleDb.OleDbParameter("@Abbr", Trim$(stAbbr))
            sqlParams(7) = New OleDb.OleDbParameter("@PublicationFacts", Trim$(stPublFacts))
            sqlParams(8) = New OleDb.OleDbParameter("@Text", Trim$(stText))
            sqlParams(9) = New OleDb.OleDbParameter("@Timestamp", Trim$(stChangeDate))
            Call OleDbProvider.ExecuteOleDbCommand(stSQL, sqlParams, False)

            Return stRecord

        Catch MyException As Exception
            Call ErrorLog.Log(MyException)
            Return stRecord
        End Try

    End Function

    ''' <summary>
    ''' A category-3 source is stored as a row in tbl_Notes, not as a source. Its title and text are
    ''' joined, kept as plain text in SubmitterTextTemp and as RTF in SubmitterText, and linked
    ''' through OwnerIDRef from the caller's optional argument.
    ''' </summary>
    Private Function ImportNoteSource(ByVal stRecord As String, Optional ByVal stOwnerIDRef As String = "") As String
        Dim stText As String
        Dim boContinuation As Boolean
        Dim rtfImport As New RichTextBox
        Dim stChangeDate As String
        Dim sqlParams() As OleDb.OleDbParameter
        Dim stTextTemp As String
        Dim stTitle As String

        Try

            ' The line passed in is not examined; reading starts from the next line.
            stRecord = sr.ReadLine
            iLine = iLine + 1

            While Mid(stRecord, 1, 1) <> 0
                Select Case GetGedcomTags(stRecord)
                    Case Tags.TITL.ToString
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.TITL.ToString)
                        boContinuation = True
                        stTitle = stContinuation
                    Case Tags.CHAN.ToString
                        stPGDate = ""
                        stRecord = ImportChangeDate(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        stChangeDate = stPGDate
                        boContinuation = True
                    Case Tags.TEXT.ToString
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.TEXT.ToString)
                        boContinuation = True
                        stText = stContinuation
                    Case Else
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boContinuation = True
                End Select

                If Not boContinuation Then
                    stRecord = sr.ReadLine
                    iLine = iLine + 1
                Else
                    boContinuation = False
                End If
            End While

            ' Title and text are joined by a line break and trimmed; a title "Census" with no text
            ' gives just "Census".
            stTextTemp = Trim$(stTitle & vbCrLf & stText)
            ' Inserting the text into the empty, unshown RichTextBox lets its Rtf property return
            ' the same text in RTF form.
            rtfImport.SelectedText = stTextTemp

            stSQL = "INSERT INTO tbl_Notes(SubmitterTextTemp,SubmitterText,OwnerIDRef)"
            stSQL = stSQL & " VALUES(@SubmitterTextTemp,@SubmitterText,@OwnerIDRef)"
            sqlParams = New OleDb.OleDbParameter(2) {}
            sqlParams(0) = New OleDb.OleDbParameter("@SubmitterTextTemp", Trim$(stTextTemp))
            sqlParams(1) = New OleDb.OleDbParameter("@SubmitterText", IIf(IsNothing(rtfImport.Rtf) = True, "", rtfImport.Rtf))
            sqlParams(2) = New OleDb.OleDbParameter("@OwnerIDRef", Trim$(stOwnerIDRef))
            Call OleDbProvider.ExecuteOleDbCommand(stSQL, sqlParams, False)

            Return stRecord

        Catch MyException As Exception
            Call ErrorLog.Log(MyException)
            Return stRecord
        Finally
            ' The temporary control is disposed on both the success and the error path.
            rtfImport.Dispose()
        End Try

    End Function

#End Region

#Region "Media Record Import"

    ''' <summary>
    ''' Gathers FORM, TITL, FILE, NOTE and _ISLINK values into one tblMultimediaLinks object. It
    ''' then finds or creates the multimedia record keyed by the file path and adds a link row tying
    ''' that record to the owner given by iID and OwnType.
    ''' </summary>
    Private Function ImportMultimediaRecord(ByVal stRecord As String, ByVal iID As Int32, ByVal stLevel As String, ByVal OwnType As OwnerType) As String
        Dim boContinuation As Boolean
        Dim mmR As New businessInfo.tblMultimediaLinks
        Dim mmRID As Int32

        Try

            Do

                ' The first pass sees the OBJE line itself, which hits the OBJE case and just
                ' moves to the next line.
                Select Case GetGedcomTags(stRecord)
                    Case Tags.FORM.ToString
                        iPos = ((InStr(stRecord, Tags.FORM.ToString)) + 4)
                        mmR.Format = Trim$(Mid(stRecord, iPos))
                    Case Tags.TITL.ToString
                        iPos = ((InStr(stRecord, Tags.TITL.ToString)) + 4)
                        mmR.Title = Trim$(Mid(stRecord, iPos))
                    Case Tags.FILE.ToString
                        iPos = ((InStr(stRecord, Tags.FILE.ToString)) + 4)
                        mmR.File = Trim$(Mid(stRecord, iPos))
                    Case Tags.NOTE.ToString
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.NOTE.ToString)
                        boContinuation = True
                        mmR.MultimediaDesc = stContinuation
                    Case Tags._ISLINK.ToString
                        ' _ISLINK is seven characters long, hence the offset of 7 in place of 4.
                        iPos = ((InStr(stRecord, Tags._ISLINK.ToString)) + 7)
                        mmR.isLink = Trim$(Mid(stRecord, iPos))
                    Case Tags.OBJE.ToString
                        'Continuation record within multimedia record level
                        boContinuation = False
                    Case Else
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boContinuation = True
                End Select

                If Not boContinuation Then
                    stRecord = sr.ReadLine
                    iLine = iLine + 1
                Else
                    boContinuation = False
                End If

            Loop While (Mid(stRecord, 1, InStr(stRecord, " ") - 1)) > stLevel

            ' This overrides any _ISLINK value parsed above, so every imported item is stored as a
            ' link.
            mmR.isLink = True 'All multimedia imports are denoted as links
            ' sel returns 0 when no multimedia record exists for this file path, so two OBJE
            ' entries with the same FILE share one record.
            mmRID = businessDB.tblMultimediaRecords.sel(mmR.File.ToString)
            If mmRID = 0 Then
                'Add Multimedia Details record only if a new record
                mmRID = businessDB.tblMultimediaRecords.add(mmR)
            Else
                ' For a file already known, its existing record is edited with the values just
                ' parsed.
                businessDB.tblMultimediaRecords.edit(mmR)
            End If

            'Save Multimedia Link record
            mmR.OwnerID = iID
            ' The same object is reused as the link row, given the owner and the record ID only
            ' after the record itself has been saved.
            mmR.OwnerType = OwnType.ToString
            mmR.MultimediaRecordID = mmRID
            businessDB.tblMultimediaLinks.add(mmR)

            Return stRecord

        Catch MyException As Exception
            Call ErrorLog.Log(MyException)
        End Try

    End Function

#End Region

End Class

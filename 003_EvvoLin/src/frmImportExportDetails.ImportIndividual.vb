' Imports one GEDCOM individual record into the database by reading its subordinate lines from the
' shared reader sr until the next level-0 line. A placeholder individual row is inserted first, so
' its ID can own every event, attribute, name, note, family link, source citation and media row
' created while lines are dispatched by tag to helper importers. Helpers that consume a tag's
' deeper lines return the next unread line, and the boRelative flag then stops the loop from
' reading again. Dates and address IDs that helpers leave in shared fields such as stPGDate and
' iAddrID are picked up right after each call. Sex, living status, age, address, reference, file
' name, change timestamp and deleted flag are gathered on the way and written back to the
' placeholder row in one final update.
Imports System.Data.OleDb
Imports EvvoLin.OleDbProvider
Partial Public Class frmImportExportDetails
    Inherits System.Windows.Forms.Form


#Region " Gedcom Storage Subroutines "

    ''' <summary>
    ''' The incoming stRecord is not parsed, because it is replaced at once by the next line read.
    ''' The function returns the level-0 line that ended the record so the caller can dispatch it,
    ''' or Nothing when an exception was logged. stIndividualRecordID is stored as
    ''' IndividualRecordIDRef.
    ''' </summary>
    Private Function ImportIndividual(ByVal stRecord As String, Optional ByVal stIndividualRecordID As String = "")

        Dim iAttrID, iEventDetailID, iIndiEventID As Integer
        Dim stNoteText, stBirthDate, stDeathDate As String
        Dim stSexVal, stChangeDate, stRefn, stFilename, stPhone As String
        Dim stDesc, stOF As String
        Dim params() As OleDbParameter
        ' True when a helper has already read ahead, so stRecord holds the next unprocessed line;
        ' it is reset after each pass.
        Dim boRelative As Boolean = False
        ' Starts True; only DEAT, BURI and CREM clear it.
        Dim boLiving As Boolean = True
        ' Zero in iDeathDetailID or iResiAddrID means no death, burial or address has been seen
        ' yet, and CAUS and PHON test them as booleans; iAge stays 0 unless both dates parse.
        Dim iSourceID, iAge, iDeathDetailID, iResiAddrID As Integer
        Dim boSearchCriteria As Boolean
        Try
            timelogf("start")

            ' The row is created empty so that its ID exists before any child row needs it; its
            ' own columns are filled by the update after the loop.
            iIndiEventID = InsertNoData("tbl_IndividualRecords", "IndividualRecordIDRef", "")


            timelogf("readline")
            stRecord = sr.ReadLine
            iLine = iLine + 1
            boSearchCriteria = False
            ' A line at level 0 starts the next record, so the loop stops there and leaves that
            ' line unconsumed for the caller.
            Do Until Mid(stRecord, 1, 1) = 0
                timelogf("line:" & stRecord)
                ' When boGedAnsel is set, each line goes through AV.ToAnsi before its tag is read,
                ' with ToAnselConversion cleared first, so all parsing below sees the converted
                ' text.
                If boGedAnsel = True Then
                    AV.ToAnselConversion = False
                    If boGedAnsel = True Then
                        stRecord = AV.ToAnsi(stRecord)
                    End If

                End If
                ' Each branch either handles one line and leaves boRelative False, or passes a
                ' helper the level prefix, e.g. "1" from "1 BIRT" (text before the first space),
                ' and takes back the first line that helper did not consume.
                Select Case GetGedcomTags(stRecord)
                    ' _ISDELETED only sets a flag, which is written as DEL "1" at the end.
                    Case Tags._ISDELETED.ToString
                        boSearchCriteria = True
                    Case Tags.NAME.ToString
                        stRecord = ImportPersonalName(stRecord, iIndiEventID, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boRelative = True

                    Case Tags.SEX.ToString
                        ' Example "1 SEX F": InStr gives 3, iPos is 6, Mid yields " F", trimmed to
                        ' "F". Any other value becomes Undetermined, and with no SEX line the Sex
                        ' column gets an empty string.
                        iPos = InStr(stRecord, Tags.SEX.ToString) + 3
                        If UCase(Trim(Mid(stRecord, iPos))) = "M" Or UCase(Trim(Mid(stRecord, iPos))) = "MALE" Then
                            stSexVal = "Male"
                        ElseIf UCase(Trim(Mid(stRecord, iPos))) = "F" Or UCase(Trim(Mid(stRecord, iPos))) = "FEMALE" Then
                            stSexVal = "Female"
                        Else
                            stSexVal = "Undetermined"
                        End If
                    Case Tags.BIRT.ToString, Tags.CHR.ToString, Tags.DEAT.ToString, Tags.BURI.ToString
                        ' An empty event detail row and an event row linking it to the individual
                        ' are made before ImportEventDetails runs, so it has both IDs to fill in.
                        iEventDetailID = InsertNoData("tbl_EventDetails", "EventDetailDesc", "")
                        stDesc = GetGedcomTags(stRecord)

                        stSQL = "INSERT INTO tbl_IndividualEvents(EventDescription, IndividualRecordID, EventDetailID) "
                        stSQL = stSQL & "VALUES('" & stDesc & "', " & CStr(iIndiEventID) & ", " & CStr(iEventDetailID) & ")"
                        timelogf("insert individualevent")
                        iAttrID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
                        timelogf("insert done")
                        ' ImportEventDetails leaves this event's date and address in these shared
                        ' fields; clearing them first keeps an earlier event's values from being
                        ' taken for this one.
                        stPGDate = ""
                        stPGAddress = ""
                        stRecord = ImportEventDetails(stRecord, iAttrID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), iEventDetailID, OwnerType.IndEve, stDesc, "isIndividual")
                        timelogf("ImportEventDetails(done)")
                        ' DEAT always sets the death date and detail, while BURI sets them only
                        ' when no date is held yet, so DEAT wins in either order: BURI dated 1950
                        ' followed by DEAT dated 1949 ends with 1949.
                        If stDesc = Tags.DEAT.ToString Or stDesc = Tags.BURI.ToString Then
                            boLiving = False
                            If stDesc = Tags.DEAT.ToString Then
                                stDeathDate = stPGDate
                                iDeathDetailID = iEventDetailID
                            ElseIf stDeathDate = "" And stDesc = Tags.BURI.ToString Then
                                stDeathDate = stPGDate
                                iDeathDetailID = iEventDetailID
                            End If

                        ElseIf stDesc = Tags.BIRT.ToString Then
                            stBirthDate = stPGDate
                        End If
                        UpdateIndiEvent(stDesc, iEventDetailID, stPGDate, stPGAddress, iIndiEventID)


                        boRelative = True
                    ' NATI and OCCU go to the attributes table rather than events, and
                    ' UpdateIndiEvent gets no date or address for them.
                    Case Tags.NATI.ToString, Tags.OCCU.ToString
                        iEventDetailID = InsertNoData("tbl_EventDetails", "EventDetailDesc", "")
                        stDesc = GetGedcomTags(stRecord)
                        stSQL = "INSERT INTO tbl_IndividualAttributes(AttrDescription, EventDetailID, IndividualRecordID) "
                        stSQL = stSQL & "VALUES('" & stDesc & "', " & CStr(iEventDetailID) & ", " & CStr(iIndiEventID) & ")"
                        iAttrID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
                        stRecord = ImportEventDetails(stRecord, iAttrID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), iEventDetailID, OwnerType.IndAtt, stDesc, "isIndividual")
                        UpdateIndiEvent(stDesc, iEventDetailID, iIndiEventID)
                        boRelative = True

                    Case Tags.CHAN.ToString
                        stPGDate = ""
                        ' ImportChangeDate leaves the date in stPGDate, which is kept as the
                        ' record's timestamp.
                        stRecord = ImportChangeDate(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        stChangeDate = stPGDate
                        boRelative = True
                    Case "NAMR"
                        ' The NAMR value is stored as both full name and given name. OleDb binds
                        ' parameters by position, so their order must match the placeholders. Only
                        ' this line is consumed.
                        ReDim params(1)
                        iPos = InStr(stRecord, "NAMR") + 4
                        stNoteText = Trim(Mid(stRecord, iPos))
                        params(0) = New OleDbParameter("@Fullname", stNoteText)
                        params(1) = New OleDbParameter("@GivenName", stNoteText)
                        OleDbProvider.ExecuteOleDbCommand("INSERT INTO tbl_PersonalName(IndividualRecordID,Fullname,GivenName)" _
                                    & " VALUES(" & CStr(iIndiEventID) & ",@Fullname,@GivenName)", params, False)
                    Case Tags.NOTE.ToString, Tags.NOTP.ToString
                        stRecord = ImportNotes(stRecord, iIndiEventID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.IndRec)
                        boRelative = True


                    Case Tags.FAMS.ToString
                        stRecord = ImportSpouseToFamilyLink(stRecord, iIndiEventID, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boRelative = True

                    Case Tags.FAMC.ToString
                        stRecord = ImportChildToFamilyLink(stRecord, iIndiEventID, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boRelative = True

                    Case Tags.REFN.ToString
                        ' Example "1 REFN 42": REFN starts at 3, so iPos is 7 and Mid yields "
                        ' 42", trimmed in the final update. A later REFN replaces an earlier one.
                        iPos = InStr(stRecord, Tags.REFN.ToString) + 4
                        stRefn = Mid(stRecord, iPos)
                    Case Tags._NO1.ToString, Tags._NO2.ToString, Tags._NO3.ToString
                        ' A value containing "@" is a pointer to a shared note, which is linked by
                        ' its ID without consuming more lines; otherwise the note text and its
                        ' continuation lines are imported inline.
                        If InStr(stRecord, "@") Then
                            stOwnerIDRef = GetID(stRecord)
                            SaveSharedNote(stOwnerIDRef, iIndiEventID, OwnerType.IndRec)
                            boRelative = False
                        Else
                            stRecord = ImportNotes(stRecord, iIndiEventID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.IndRec)
                            boRelative = True
                        End If


                    Case Tags.SOUR.ToString
                        ' The cited source's database ID is looked up from the pointer before the
                        ' citation and its deeper lines are imported.
                        iSourceID = GetSourceRecordID(GetID(stRecord))
                        stRecord = ImportSourceCitation(stRecord, iIndiEventID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), iSourceID, OwnerType.IndRec)
                        boRelative = True

                    Case Tags.ADDR.ToString
                        ' ADDR is stored as a RESI attribute. ImportAddressAddResi leaves the new
                        ' address ID in iAddrID, which is kept for later PHON lines and the final
                        ' AddressID column; a later ADDR replaces it.
                        iEventDetailID = InsertNoData("tbl_EventDetails", "EventDetailDesc", "")
                        stDesc = "RESI"
                        stSQL = "INSERT INTO tbl_IndividualAttributes(AttrDescription, EventDetailID, IndividualRecordID) "
                        stSQL = stSQL & "VALUES('" & stDesc & "', " & CStr(iEventDetailID) & ", " & CStr(iIndiEventID) & ")"
                        iAttrID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
                        stRecord = ImportAddressAddResi(stRecord, iAttrID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), iEventDetailID, OwnerType.IndAtt, "RESI", "isAttribute")
                        iResiAddrID = iAddrID
                        boRelative = True
                    Case Tags.PHON.ToString
                        iPos = InStr(stRecord, Tags.PHON.ToString) + 4
                        stPhone = Mid(stRecord, iPos)
                        ' The phone goes onto the address only when an ADDR came earlier in this
                        ' record; a PHON before any ADDR is saved as a note on the individual
                        ' instead.
                        If iResiAddrID Then
                            ReDim params(0)
                            stSQL = "UPDATE tbl_Addresses SET Phone=@Phone WHERE AddressID=" & CStr(iResiAddrID)
                            params(0) = New OleDbParameter("@Phone", Trim(stPhone))
                            OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
                        Else
                            ' The RichTextBox turns the plain "PHON number" text into RTF for
                            ' SubmitterText, while SubmitterTextTemp keeps the plain text.
                            Dim RTB As New RichTextBox
                            Dim stNote As String
                            stNote = "PHON " & Trim(stPhone)
                            RTB.SelectedText = stNote
                            stSQL = "INSERT INTO tbl_Notes(SubmitterText,SubmitterTextTemp,OwnerType,OwnerID) "
                            stSQL = stSQL & "VALUES(@SubmitterText, @SubmitterTextTemp, 'IndRec'," & CStr(iIndiEventID) & ")"
                            ReDim params(1)
                            params(0) = New OleDbParameter("@SubmitterText", RTB.Rtf)
                            RTB.Dispose()
                            params(1) = New OleDbParameter("@SubmitterTextTemp", stNote)
                            OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
                        End If

                    Case Tags.CAUS.ToString
                        ' The cause is written to the death or burial detail chosen above, so a
                        ' CAUS line that comes before any DEAT or BURI is dropped.
                        If iDeathDetailID Then
                            iPos = InStr(stRecord, Tags.CAUS.ToString) + 4
                            stOF = Mid(stRecord, iPos)
                            stSQL = "UPDATE tbl_EventDetails SET CauseOfEvent=@CauseOfEvent WHERE EventDetailID=" & CStr(iDeathDetailID)
                            ReDim params(0)
                            params(0) = New OleDbParameter("@CauseOfEvent", Trim(stOF))
                            OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
                        End If
                    Case Tags.OBJE.ToString
                        stRecord = ImportMultimediaRecord(stRecord, iIndiEventID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), OwnerType.IndRec)
                        boRelative = True
                    Case Tags._FILENAME.ToString
                        ' 9 is the length of "_FILENAME", so the value starts just after the tag;
                        ' it is trimmed when written to Filename.
                        iPos = InStr(stRecord, Tags._FILENAME.ToString) + 9
                        stFilename = Mid(stRecord, iPos)
                    Case Tags._PICT.ToString
                        ' ImportPICT returns no line, so boRelative stays False and the loop reads
                        ' on.
                        ImportPICT(stRecord, iIndiEventID, OwnerType.IndRec)

                    Case Tags.CREM.ToString, Tags.ADOP.ToString, Tags.BAPM.ToString, Tags.BARM.ToString, _
                        Tags.BASM.ToString, Tags.BLES.ToString, Tags.CHRA.ToString, Tags.CONF.ToString, Tags.FCOM.ToString, _
                        Tags.ORDN.ToString, Tags.NATU.ToString, Tags.EMIG.ToString, Tags.IMMI.ToString, Tags.CENS.ToString, _
                        Tags.PROB.ToString, Tags.WILL.ToString, Tags.GRAD.ToString, Tags.RETI.ToString, Tags.EVEN.ToString

                        ' Same pattern as BIRT and DEAT, but here only CREM changes living status,
                        ' and none of these events supplies a birth or death date for the age.
                        iEventDetailID = InsertNoData("tbl_EventDetails", "EventDetailDesc", "")
                        stDesc = GetGedcomTags(stRecord)
                        If stDesc = Tags.CREM.ToString Then
                            boLiving = False
                        End If
                        stSQL = "INSERT INTO tbl_IndividualEvents(EventDescription, IndividualRecordID, EventDetailID) "
                        stSQL = stSQL & "VALUES('" & stDesc & "', " & CStr(iIndiEventID) & ", " & CStr(iEventDetailID) & ")"
                        iAttrID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
                        stPGDate = ""
                        stPGAddress = ""
                        stRecord = ImportEventDetails(stRecord, iAttrID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), iEventDetailID, OwnerType.IndEve, stDesc, "isIndividual")
                        ' EVEN and FCOM events are imported but are not passed to UpdateIndiEvent.
                        If stDesc <> Tags.EVEN.ToString And stDesc <> Tags.FCOM.ToString Then
                            UpdateIndiEvent(stDesc, iEventDetailID, iIndiEventID)
                        End If

                        boRelative = True
                    Case Tags.CAST.ToString, Tags.DSCR.ToString, Tags.EDUC.ToString, Tags.IDNO.ToString, _
                    Tags.NCHI.ToString, Tags.NMR.ToString, Tags.TITL.ToString, Tags.PROP.ToString, _
                    Tags.RELI.ToString, Tags.RESI.ToString, Tags.SSN.ToString
                        ' Unlike NATI and OCCU, these attribute tags are passed to
                        ' ImportEventDetails as "isAttribute".
                        iEventDetailID = InsertNoData("tbl_EventDetails", "EventDetailDesc", "")
                        stDesc = GetGedcomTags(stRecord)
                        stSQL = "INSERT INTO tbl_IndividualAttributes(AttrDescription, EventDetailID, IndividualRecordID) "
                        stSQL = stSQL & "VALUES('" & stDesc & "', " & CStr(iEventDetailID) & ", " & CStr(iIndiEventID) & ")"
                        iAttrID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
                        stRecord = ImportEventDetails(stRecord, iAttrID, Mid(stRecord, 1, InStr(stRecord, " ") - 1), iEventDetailID, OwnerType.IndAtt, stDesc, "isAttribute")
                        UpdateIndiEvent(stDesc, iEventDetailID, iIndiEventID)

                        boRelative = True
                    Case Else
                        ' Unknown tags are skipped together with their deeper lines, and SkipData
                        ' returns the next line to dispatch.
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boRelative = True
                End Select
                timelogf("next line")
                ' A new line is read only when no helper has already supplied one.
                If boRelative = False Then
                    stRecord = sr.ReadLine
                    iLine = iLine + 1
                Else
                    boRelative = False
                End If
            Loop


            If IsDate(stBirthDate) And IsDate(stDeathDate) Then
                ' DateDiff by year counts calendar-year boundaries, not birthdays, so one year is
                ' taken off when the birthday had not yet come in the year of death. If either date
                ' does not parse, Age stays 0.
                iAge = DateDiff(DateInterval.Year, DateValue(stBirthDate), DateValue(stDeathDate))
                ' Example: birth 15 Jun 1900 and death 1 Mar 1950 give a DateDiff of 50; 1 Mar
                ' 1950 is before 15 Jun 1950, so Age becomes 49.
                If DateValue(stDeathDate) < DateAdd(DateInterval.Year, iAge, DateValue(stBirthDate)) Then iAge = iAge - 1
            End If


            ' Sex is only ever Male, Female, Undetermined or empty. Alive is written as the text
            ' of the Boolean. AddressID and Age are 0 when no ADDR was seen or no age was
            ' computed. The five parameters below must keep the order of their placeholders.
            stSQL = "UPDATE tbl_IndividualRecords SET Sex='" & stSexVal & "',IndividualRecordIDRef=@IndividualRecordIDRef, Alive=" & boLiving & ",AddressID=" & iResiAddrID & ",Age=" & iAge & _
                    ",Refn=@Refn,Filename=@Filename, [Timestamp]=@Timestamp, DEL=@Deleted WHERE IndividualRecordID=" & CStr(iIndiEventID)
            ReDim params(4)

            ' If() turns a Nothing ID into an empty string.
            params(0) = New OleDbParameter("@IndividualRecordIDRef", If(stIndividualRecordID, ""))
            ' Trim returns an empty string for Nothing, so a missing REFN, _FILENAME or CHAN is
            ' stored as an empty string.
            params(1) = New OleDbParameter("@Refn", Trim(stRefn))
            params(2) = New OleDbParameter("@Filename", Trim(stFilename))
            params(3) = New OleDbParameter("@Timestamp", Trim(stChangeDate))
            If boSearchCriteria Then
                params(4) = New OleDbParameter("@Deleted", "1")
            Else
                params(4) = New OleDbParameter("@Deleted", "0")
            End If
            OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)

            Return stRecord
        Catch ex As Exception
            ' After logging, control falls to the end of the function, which then returns Nothing
            ' instead of a line.
            ErrorLog.Log(ex)
        End Try

    End Function

#End Region


End Class

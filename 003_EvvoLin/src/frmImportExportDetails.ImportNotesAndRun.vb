' Imports a GEDCOM file into an OleDb database from a confirmation dialog, and also holds the
' note, link and event update helpers the import uses. btnYes_Click opens the file in the chosen
' encoding and reads it line by line. Each level-0 record goes to the individual, family or source
' importer. Each importer returns the next line it has not consumed, so the shared reader sr, the
' line counter iLine and the SQL buffer stSQL carry state between calls. The trailer record
' finishes the import by fixing event types, writing unconnected-item reports and offering the log
' file. Cancel works by setting boCancel, which the read loop checks on every pass.
Option Strict Off
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports RTBExVB.RichTextBoxEx
Partial Public Class frmImportExportDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gathers every NOTE, NOTP, _NO1, _NO2 and _NO3 line below the owner's level into one
    ''' RichTextBox and inserts a single tbl_Notes row. Tags it does not know are skipped through
    ''' SkipData. Each SelectedText assignment inserts at the caret, so several note tags add up in
    ''' rtb.Rtf, while strRTFTEMP keeps only the last continuation text. One NOTP anywhere marks the
    ''' whole row private. It returns the first line past the note block; after a logged exception
    ''' it returns Nothing.
    ''' </summary>
    Private Function ImportNotes(ByVal stRecord As String, ByVal iID As Integer, ByVal stLevel As String, ByVal OwnType As OwnerType) As String
        Dim boRet As Boolean
        Dim strRTFTEMP As String
        Dim rtb As New RichTextBox
        Dim TagNote As String
        Dim boPrivateNote As Boolean = False
        Try

            Do
                TagNote = GetGedcomTags(stRecord)
                Select Case TagNote
                    Case Tags.NOTE.ToString, Tags.NOTP.ToString, Tags._NO1.ToString, Tags._NO2.ToString, Tags._NO3.ToString
                        If TagNote = Tags.NOTP.ToString Then boPrivateNote = True
                        stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), TagNote)
                        boRet = True
                        rtb.SelectedText = stContinuation
                        strRTFTEMP = stContinuation
                    Case Else
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boRet = True
                End Select
                If Not boRet Then
                    stRecord = sr.ReadLine()
                    iLine = iLine + 1
                Else
                    boRet = False
                End If
            Loop Until Mid(stRecord, 1, InStr(stRecord, " ") - 1) <= stLevel
            stSQL = "INSERT INTO tbl_Notes(SubmitterText,SubmitterTextTemp,OwnerID,OwnerType, PrivateNote) "
            stSQL &= "VALUES(@SubmitterText, @SubmitterTextTemp, " & iID & ", '" & OwnType.ToString & "', " & boPrivateNote.ToString & ")"
            Dim olepars(1) As OleDbParameter
            olepars(0) = New OleDbParameter("@SubmitterText", rtb.Rtf)
            olepars(1) = New OleDbParameter("@SubmitterTextTemp", strRTFTEMP)
            OleDbProvider.ExecuteOleDbCommand(stSQL, olepars, False)
            Return stRecord
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            rtb.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Reads an edited note block and writes it into an existing tbl_Notes row. The row keys on
    ''' NoteID, not owner. The last NOTE, NOTP or _CAT seen sets boSource, which picks the Submitter
    ''' or Private column pair. With none of them seen, boSource stays False and the private columns
    ''' are written.
    ''' </summary>
    Private Function EditImportNotes(ByVal stRecord As String, ByVal stLevel As String, ByVal iID As Integer) As String
        Dim boSource, boRet As Boolean
        Dim strRTFTEMP As String
        Dim rtb As New RichTextBox
        Dim TagNote As String
        Try

            Do
                ' Each line is converted from ANSEL here because the main loop only converts lines
                ' it reads itself.
                If boGedAnsel Then
                    AV.ToAnselConversion = False
                    If boGedAnsel Then stRecord = AV.ToAnsi(stRecord)
                End If
                TagNote = GetGedcomTags(stRecord)
                If TagNote = Tags.NOTE.ToString Then
                    stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.NOTE.ToString)
                    boSource = True
                    boRet = True
                    rtb.SelectedText = stContinuation
                    strRTFTEMP = stContinuation
                ElseIf TagNote = Tags.NOTP.ToString Then
                    stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.NOTP.ToString)
                    boSource = False
                    boRet = True
                    rtb.SelectedText = stContinuation
                    strRTFTEMP = stContinuation
                ElseIf (TagNote = Tags._CAT.ToString) Then
                    ' InStr gives the 1-based start of "_CAT", so adding 4 lands just past the
                    ' tag. For "2 _CAT 1": InStr is 3, iPos is 7, Mid gives " 1", and Val(Trim)
                    ' gives 1, so the submitter columns are chosen.
                    iPos = InStr(stRecord, Tags._CAT.ToString) + 4
                    ' Values other than 1 or 2 leave boSource unchanged. This branch does not set
                    ' boRet, so the next line is read from sr at the bottom of the loop.
                    Select Case Val(Trim(Mid(stRecord, iPos)))
                        Case 1
                            boSource = True
                        Case 2
                            boSource = False
                    End Select
                Else
                    stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                    boRet = True
                End If
                If Not boRet Then
                    stRecord = sr.ReadLine
                    iLine = iLine + 1
                Else
                    boRet = False
                End If
            Loop Until Mid(stRecord, 1, InStr(stRecord, " ") - 1) <= stLevel
            ' The same two parameters feed either column pair, so only the column names in the SQL
            ' text change with boSource.
            stSQL = "UPDATE tbl_Notes SET " & CStr(IIf(boSource, "SubmitterText=@SubmitterText,", "PrivateText=@SubmitterText,")) & CStr(IIf(boSource, "SubmitterTextTemp=@SubmitterTextTemp", "PrivateTextTemp=@SubmitterTextTemp")) & " WHERE NoteID=" & iID
            Dim olepars(1) As OleDbParameter
            olepars(0) = New OleDbParameter("@SubmitterText", rtb.Rtf)
            olepars(1) = New OleDbParameter("@SubmitterTextTemp", strRTFTEMP)
            OleDbProvider.ExecuteOleDbCommand(stSQL, olepars, False)
            Return stRecord
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            rtb.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Counts the non-deleted child-to-family links of one individual. Callers can use a zero
    ''' result to tell that no family claims the person as a child.
    ''' </summary>
    Private Function countChildFamilyLink(ByVal IndividualRecordID As Integer) As Integer
        Return CType(OleDbProvider.ExecuteOleDbScalar("SELECT Count(*) as recCount from tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & IndividualRecordID), Integer)
    End Function
    Private Sub UpdateEventDescription(ByVal stEventDescription As String, ByVal iFamilyEventID As Integer)
        Try
            Dim olepars(0) As OleDbParameter
            olepars(0) = New OleDbParameter("@EventDescription", stEventDescription)
            OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_FamilyEvents SET EventDescription=@EventDescription WHERE FamilyEventID=" & iFamilyEventID, olepars, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a row with one text field and returns the new key from ExecuteAddOleDbCommand.
    ''' Single quotes are doubled so that the value stays inside its SQL literal. On a logged
    ''' exception the function returns 0.
    ''' </summary>
    Private Function InsertNoData(ByVal stTable As String, ByVal stFieldName As String, Optional ByVal stValue As String = "") As Integer
        Try
            InsertNoData = OleDbProvider.ExecuteAddOleDbCommand("INSERT INTO " & stTable & " (" & stFieldName & ") VALUES('" & Replace(stValue, "'", "''") & "')", True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    ''' <summary>
    ''' Points the spouse-link rows written with a textual family reference at the numeric family ID
    ''' once that family exists. Rows match on both the individual and the reference, so other
    ''' spouses' links keep their values.
    ''' </summary>
    Private Sub ImportEditSTFL(ByVal stDescription As String, ByVal stFamilyRecordIDRef As String, ByVal iFamilyRecordID As Integer, ByVal iIndividualRecordID As Integer)
        stSQL = "UPDATE tbl_SpouseToFamilyLink SET Description='" & Replace(stDescription, "'", "''") & "',FamilyRecordID=" & iFamilyRecordID &
                " WHERE IndividualRecordID=" & iIndividualRecordID & " AND FamilyRecordIDRef='" & Replace(stFamilyRecordIDRef, "'", "''") & "'"
        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same update for child links, with LineNo also stored. The overload below leaves LineNo
    ''' unchanged.
    ''' </summary>
    Private Sub ImportEditCTFL(ByVal iFamilyRecordID As Integer, ByVal iIndividualRecordID As Integer, ByVal stFamilyRecordIDRef As String, ByVal iLineNo As Short)
        stSQL = "UPDATE tbl_ChildToFamilyLink SET FamilyRecordID=" & iFamilyRecordID & ", LineNo=" & iLineNo & " WHERE IndividualRecordID=" & iIndividualRecordID & " AND FamilyRecordIDRef='" & Replace(stFamilyRecordIDRef, "'", "''") & "'"
        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub ImportEditCTFL(ByVal iFamilyRecordID As Integer, ByVal iIndividualRecordID As Integer, ByVal stFamilyRecordIDRef As String)
        stSQL = "UPDATE tbl_ChildToFamilyLink SET FamilyRecordID=" & iFamilyRecordID & " WHERE IndividualRecordID=" & iIndividualRecordID & " AND FamilyRecordIDRef='" & Replace(stFamilyRecordIDRef, "'", "''") & "'"
        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the non-deleted event type with the given GEDCOM tag and stores its EventID on the
    ''' event detail. Only the first match is used. With no match the detail is left alone. By
    ''' default the description is also cleared.
    ''' </summary>
    Private Sub UpdateEventID(ByVal stTag As String, ByVal iEventDetailID As Integer, Optional ByVal boNullEventDesc As Boolean = True)
        Dim ds As New DataSet
        Try
            ds = OleDbProvider.ExecuteDataset("SELECT EventID FROM tbl_Events WHERE Del=0 AND Tag = '" & Replace(stTag, "'", "''") & "'", False)
            If ds.Tables(0).Rows.Count <> 0 Then
                If boNullEventDesc Then
                    OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails SET EventDetailDesc='', EventID=" & ds.Tables(0).Rows(0)("EventID") & " WHERE EventDetailID=" & iEventDetailID)
                Else
                    OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails SET EventID=" & ds.Tables(0).Rows(0)("EventID") & " WHERE EventDetailID=" & iEventDetailID)
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub
    Private Sub UpdateEventDetailDesc(ByVal stTag As String, ByVal iEventDetailID As Integer)
        Try
            OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails SET EventDetailDesc='' WHERE EventDetailID=" & iEventDetailID)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Attaches a shared note record to an owner. The first row found decides the path. A note with
    ''' OwnerID 0 is not yet owned, so every non-deleted row with that reference is given this
    ''' owner. An owned note has its text copied into a new row, which then gets the owner, so each
    ''' owner has its own copy.
    ''' </summary>
    Private Sub SaveSharedNote(ByVal stOwnerIDRef As String, ByVal iOwnerID As Integer, ByVal OwnType As OwnerType)
        Dim ds As New DataSet
        Dim iNoteID As Integer
        Try
            ds = OleDbProvider.ExecuteDataset("SELECT OwnerID FROM tbl_Notes WHERE OwnerIDRef='" & Replace(stOwnerIDRef, "'", "''") & "'", False)
            If ds.Tables(0).Rows.Count <> 0 Then
                If ds.Tables(0).Rows(0)("OwnerID") = 0 Then
                    stSQL = "UPDATE tbl_Notes SET OwnerID=" & iOwnerID & ",OwnerType='" & OwnType.ToString & "' WHERE del = 0 AND OwnerIDRef='" & Replace(stOwnerIDRef, "'", "''") & "'"
                    OleDbProvider.ExecuteOleDbCommand(stSQL)
                Else
                    stSQL = "INSERT INTO tbl_Notes SELECT SubmitterText,SubmitterTextTemp,ImportLogs FROM tbl_Notes WHERE del = 0 AND OwnerIDRef='" & Replace(stOwnerIDRef, "'", "''") & "'"
                    ' The key returned for the copied row is the only thing that lets the next
                    ' UPDATE touch the copy and not the original.
                    iNoteID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, False)
                    stSQL = "UPDATE tbl_Notes SET OwnerID=" & iOwnerID & ",OwnerType='" & OwnType.ToString & "' WHERE del = 0 AND NoteID=" & iNoteID
                    OleDbProvider.ExecuteOleDbCommand(stSQL)
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Stamps entries with minute, second and millisecond only, so their order in timelog is clear
    ''' only within one hour.
    ''' </summary>
    Private Sub timelogf(ByVal name As String)
        timelog.AppendLine(String.Format("{0}.{1}.{2} : {3}", DateTime.Now.Minute, DateTime.Now.Second, DateTime.Now.Millisecond, name))
    End Sub
    ''' <summary>
    ''' Runs the whole import. The reader is built once, and sr stays open across every Import*
    ''' call, since each of them reads ahead through the same reader.
    ''' </summary>
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Dim boRet As Boolean = False
        timelog = New StringBuilder()
        Dim stID As String, stCurrentLine As String = Nothing
        Dim brRead As StreamReader
        Try
            'this is to avoid FK errors while importing data to GED table.
            OleDbProvider.disposeConnection()
            boYesClicked = True
            sw = File.CreateText(stImportLogPath)
            ' The ANSEL flag is checked first and wins over the others. ANSEL files are read one
            ' byte to one character (Latin-1) and then converted line by line through AV.
            If boGedAnsel Then
                sr = New StreamReader(stFile, System.Text.Encoding.GetEncoding(28591))
            Else
                If boGetUTF8 Then
                    sr = New StreamReader(stFile, System.Text.Encoding.UTF8)
                Else
                    If Not boGedUnicode Then
                        sr = New StreamReader(stFile, System.Text.Encoding.Default)
                    Else
                        sr = New StreamReader(stFile, System.Text.Encoding.Unicode)
                    End If
                End If
            End If
            ' The first line is read before the loop, and the ANSEL conversion inside the loop
            ' needs the AV table filled by AV.fill first.
            stCurrentLine = sr.ReadLine
            iLine = iLine + 1
            If strfolder <> "" Then frmImportExport.ChangeFamilyDefault(strfolder)
            btnYes.Enabled = False
            frmImportExport.boPrevFamily = False
            AV.fill()
            Do While Not stCurrentLine Is Nothing
                ' DoEvents lets a Cancel click run btnNo_Click, which sets boCancel. Exit Sub
                ' still runs the Finally block, so the streams and connection get closed.
                Application.DoEvents()
                'Check in case cancel button has been pressed.
                If boCancel Then Exit Sub
                'has to be unicode file agree b4 conversion
                If boGedAnsel Then
                    AV.ToAnselConversion = False
                    stCurrentLine = AV.ToAnsi(stCurrentLine)
                End If

                ' Only lines with a numeric level and more than one character are examined, and
                ' only level 0 starts a record. Lines at deeper levels outside a record are passed
                ' over.
                If IsNumeric(Mid(stCurrentLine, 1, 1)) And stCurrentLine.Length > 1 Then
                    If CDbl(Mid(stCurrentLine, 1, 1)) = 0 Then
                        timelogf(stCurrentLine)
                        ' InStr returns a position, and any nonzero value counts as True here.
                        ' INDI is tested first, then FAM, SOUR and TRLR, so the first tag found in
                        ' the header line decides the importer.
                        If InStr(stCurrentLine, Tags.INDI.ToString) Then
                            stID = GetID(stCurrentLine)
                            lblImpIndividual.Text = Val(lblImpIndividual.Text) + 1
                            timelogf("import " & stID)
                            ' The importer consumes the whole record and returns the next unread
                            ' line. Setting boRet makes the bottom of the loop skip ReadLine, so
                            ' that line is not lost.
                            stCurrentLine = ImportIndividual(stCurrentLine, stID)
                            timelogf("done indi" & stID)
                            boRet = True
                        ElseIf InStr(stCurrentLine, Tags.FAM.ToString) Then
                            stID = GetID(stCurrentLine)
                            lblImpFamily.Text = Val(lblImpFamily.Text) + 1
                            stCurrentLine = ImportFamily(stCurrentLine, stID)
                            boRet = True
                        ElseIf InStr(stCurrentLine, Tags.SOUR.ToString) Then
                            stID = GetID(stCurrentLine)
                            lblImpSource.Text = Val(lblImpSource.Text) + 1
                            stCurrentLine = ImportSourceRecord(stCurrentLine, stID)
                            boRet = True
                        ElseIf InStr(stCurrentLine, Tags.TRLR.ToString) Then
                            ' Copies each event type's Description into EventType on its details
                            ' once all records are in. Details keep an EventID but no type name of
                            ' their own.
                            stSQL = "UPDATE tbl_EventDetails INNER JOIN tbl_events ON tbl_EventDetails.EventID=tbl_events.EventID SET tbl_EventDetails.EventType = tbl_events.Description WHERE tbl_EventDetails.Del=0 AND tbl_events.Del=0"
                            OleDbProvider.ExecuteOleDbCommand(stSQL)
                            'look for unconnected event, source, notes, individual
                            ListOfUnconnected()
                            ListOfUnusedNotes()
                            ' The writer is closed first so that everything logged is flushed and
                            ' the file can be read back. An empty log means no problems were
                            ' recorded.
                            sw.Close()
                            brRead = New StreamReader(stImportLogPath, System.Text.Encoding.Default)
                            stCurrentLine = brRead.ReadToEnd
                            brRead.Close()
                            If stCurrentLine.Trim = "" Then
                                MsgBox(language.d(lang, langType.err, "succesffully_imported", False), MsgBoxStyle.Information)
                            Else
                                If MsgBox(language.d(lang, langType.err, "succesffully_imported_logfile", False) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                                    'open log file in notepad
                                    Dim npProcess As New Process()
                                    If Not Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\logs") Then Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\logs")
                                    File.Copy(stImportLogPath, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\logs\ImportLog.txt", True)
                                    ' The log is copied to a fixed name under Documents\logs,
                                    ' overwriting any earlier copy, before it is opened.
                                    System.Diagnostics.Process.Start("xdg-open", """" & Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\logs\ImportLog.txt""")
                                End If
                            End If
                            ' Closing the form here does not end the loop. The next ReadLine
                            ' normally returns Nothing after the trailer, which stops it.
                            boRet = False
                            Me.Close()
                        Else
                            boRet = False
                        End If
                    End If
                End If
                If Not boRet Then
                    stCurrentLine = sr.ReadLine
                    iLine = iLine + 1
                Else
                    boRet = False
                End If
            Loop
            ' The counters are compared as numbers with the totals shown before the import (a counter
            ' that never counted is empty), so any difference reports the last line reached.
            If (Not Val(lblImpIndividual.Text) = Val(lblTotalIndividual.Text)) Or (Not Val(lblImpFamily.Text) = Val(lblTotalFamily.Text)) Or (Not Val(lblImpSource.Text) = Val(lbltTotalSources.Text)) Then
                MessageBox.Show(String.Format("Error details: Last line number: {0} last line text : {1}", iLine, stCurrentLine))
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
            MessageBox.Show(String.Format("Error details: Last line number: {0} last line text : {1}", iLine, stCurrentLine))
        Finally
            ' Every path, success, cancel or exception, ends by releasing the file handles and the
            ' database connection and disposing the form.
            If sw IsNot Nothing Then sw.Close()
            If sr IsNot Nothing Then sr.Close()
            OleDbProvider.disposeConnection()
            Me.Close()
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Cancel has two meanings. Before Continue is pressed, the family folder prepared for this
    ''' import is deleted. During the import, boCancel is set and the running loop stops at its next
    ''' pass.
    ''' </summary>
    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Try
            Me.Close()
            Application.DoEvents()
            If strfolder <> "" Then
                If Not boYesClicked Then
                    If Directory.Exists(Globals.WFFamilyPath & strfolder) Then
                        Directory.Delete(Globals.WFFamilyPath & strfolder, True)
                    End If
                Else
                    boCancel = True
                End If
            End If
            frmImportExport.boPrevFamily = True
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub frmImportExportDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
    End Sub
    ''' <summary>
    ''' Loads the language and family settings and localizes every caption. The second label of each
    ''' pair copies the first, so both group boxes show the same wording. The two success messages
    ''' are kept in fields for later use.
    ''' </summary>
    Private Sub langSettings()
        Try
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            'Finally, all Form Settings
            Me.Text = language.d(lang, langType.app, "details", False) '"Details"
            grpToBeImported.Text = language.d(lang, langType.app, "to_be_imported", False) '"To be imported:"
            grpImporting.Text = language.d(lang, langType.app, "importing", False) '"Importing"
            lblIndividual.Text = language.d(lang, langType.app, "individual", False) '"Individual"
            lblIndividual2.Text = lblIndividual.Text
            lblFamilies.Text = language.d(lang, langType.app, "families", False) '"Families"
            lblFamilies2.Text = lblFamilies.Text
            lblSource.Text = language.d(lang, langType.app, "sources", False) '"Source"
            lblSource2.Text = lblSource.Text
            btnYes.Text = language.d(lang, langType.app, "continue", False) '"Continue"
            btnNo.Text = language.d(lang, langType.app, "cancel", False) '"Cancel"
            stSuccesffullyImported = language.d(lang, langType.err, "succesffully_imported", False) '"Importing of reference file(s) successfully completed"
            stSuccesffullyImportedLogfile = language.d(lang, langType.err, "succesffully_imported_logfile", False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class

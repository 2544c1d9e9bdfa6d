' Partial-class helpers for importing GEDCOM text into OleDb tables. They read lines from the
' form's shared reader sr, count them in iLine and convert them with AV.ToAnsi when boGedAnsel is
' set. Each Import and continuation function consumes one record together with its deeper-level
' lines and returns the first line that lies outside it, so the caller carries on from that line.
' Results go to personal-name, child/spouse family-link, source-record and event tables. Two
' lazily filled ID lists decide each default flag, and two report methods write lists to the
' writer sw.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports GraphLibrary
Imports System.Data.DataRow
Imports System.DirectoryServices
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Globalization.CultureInfo

Partial Public Class frmImportExportDetails
    Inherits System.Windows.Forms.Form

    '
    'generate streach from place record
    '
    ' 0 PLAC Campbelltown, Bankstown, Sydney, New South Wales, Australia
    ' 1 FORM City, Locality, State, Country
    ' or
    ' 0 @P1@ PLAC
    ' 1 FORM Place, Parish, Country
    Private Function GetPlaceContinuation(ByVal stRecord As String, ByVal stLevel As String, ByVal headTag As String) As String

        ' Walks the place record and its deeper lines, building the text in the shared field
        ' stContinuation, and returns the first line at or above stLevel (or a NOTE line) for the
        ' caller to handle next.
        Try
            stContinuation = ""
            While True
                Select Case GetGedcomTags(stRecord)
                    Case Tags.CONC.ToString
                        ' "CONC" plus its space is five characters. For "2 CONC abc", InStr gives
                        ' 3, so Mid starts at 8 and "abc" is appended with no separator.
                        iPos = InStr(stRecord, Tags.CONC.ToString) + 5
                        stContinuation &= Mid(stRecord, iPos)
                    Case Tags.CONT.ToString
                        iPos = InStr(stRecord, Tags.CONT.ToString) + 5
                        ' CONT starts a new line of text, so a CR/LF goes in before the appended
                        ' part.
                        stContinuation &= vbCrLf & Mid(stRecord, iPos)
                    Case Tags.NOTE.ToString
                        ' Leaves without reading on, so the NOTE line itself is returned and the
                        ' caller can process it.
                        Exit While
                    Case Else
                        ' Any other tag restarts stContinuation instead of appending to it. For
                        ' headTag "PLAC" and "0 PLAC Sydney", iPos = 3 + 4 + 1 = 7, giving
                        ' "Sydney".
                        iPos = InStr(stRecord, headTag) + Len(headTag) + 1
                        stContinuation = Mid(stRecord, iPos)
                End Select
                ' Every line read advances the shared line counter, so a later error message can
                ' point to the right line.
                stRecord = sr.ReadLine
                iLine += 1
                If boGedAnsel Then stRecord = AV.ToAnsi(stRecord)
                ' The level is the text before the first space, compared with stLevel as a string.
                ' A line at the same or a higher level ends the record.
                If Mid(stRecord, 1, InStr(stRecord, " ") - 1) <= stLevel Then
                    Exit While
                End If
            End While
            Return stRecord
        Catch ex As Exception
            ' After logging, the function returns Nothing.
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Get SourceRecordID for SourceRecordIDRef, create a row if tehre is not valid reference
    ''' </summary>
    ''' <param name="stID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSourceRecordID(ByVal stID As String) As Integer
        Dim ds_SourceRecordID As New DataSet
        Try
            ' Cleared first so that a newly created row or a failed lookup leaves stText empty and
            ' not holding the previous source's text.
            stText = ""
            ' Doubling single quotes keeps an apostrophe in the reference inside the SQL string
            ' literal.
            ds_SourceRecordID = OleDbProvider.ExecuteDataset("SELECT SourceRecordID, [Text] FROM tbl_SourceRecords WHERE SourceRecordIDRef='" & Replace(stID, "'", "''") & "'", False)
            ' When nothing matches, a placeholder row with a blank title is inserted and the
            ' result of ExecuteAddOleDbCommand is returned directly. stText stays empty in that
            ' case.
            If ds_SourceRecordID.Tables(0).Rows.Count = 0 Then
                ' create a soure record, id is blank
                Return OleDbProvider.ExecuteAddOleDbCommand("INSERT INTO tbl_SourceRecords([Title],SourceRecordIDRef) VALUES('','" & Replace(stID, "'", "''") & "')", True)
            End If
            ' When the reference matches more than one row, only the first row supplies stText and
            ' the ID.
            stText = ds_SourceRecordID.Tables(0).Rows(0).Item("Text").ToString
            Return CType(ds_SourceRecordID.Tables(0).Rows(0).Item("SourceRecordID"), Integer)
        Catch ex As Exception
            ' On error the log entry is written and the Integer default 0 is returned.
            ErrorLog.Log(ex)
        Finally
            ds_SourceRecordID.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Get SourceRecordID for SourceRecordIDRef, return 0 if tehre is no valid reference
    ''' </summary>
    ''' <param name="stID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSourceID(ByVal stID As String) As Integer
        Dim ds_SourceRecordID As New DataSet
        Try
            ' Same lookup as GetSourceRecordID, but it never creates a row and does not touch
            ' stText. A missing reference or an error both give 0.
            ds_SourceRecordID = OleDbProvider.ExecuteDataset("SELECT SourceRecordID FROM tbl_SourceRecords WHERE SourceRecordIDRef='" & Replace(stID, "'", "''") & "'", False)
            If ds_SourceRecordID.Tables(0).Rows.Count = 0 Then
                Return 0
            End If
            Return CType(ds_SourceRecordID.Tables(0).Rows(0).Item("SourceRecordID"), Integer)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds_SourceRecordID.Dispose()
        End Try
    End Function


    Private Sub UpdateIndiEvent(ByVal stTag As String, ByVal iID As Integer, ByVal stDate As String, ByVal stAddress As String, ByVal iIndividualRecordID As Integer)
        Try
            ' Column names are built from stTag. With stTag "BIRT" it sets BIRTID, BIRTDATE and
            ' BIRTADDR, so the table must have all three columns for that tag.
            stSQL = "UPDATE tbl_IndividualRecords SET " & stTag & "ID=" & iID & "," & stTag & "DATE=@TagDate," & stTag & "ADDR=@TagAddr WHERE IndividualRecordID =" & iIndividualRecordID
            ' OleDb binds parameters by position, so this array must list the date before the
            ' address, as in the SQL.
            Dim param(1) As OleDb.OleDbParameter
            param(0) = New OleDb.OleDbParameter("@TagDate", stDate)
            param(1) = New OleDb.OleDbParameter("@TagAddr", stAddress)
            OleDbProvider.ExecuteOleDbCommand(stSQL, param, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub UpdateIndiEvent(ByVal stTag As String, ByVal iID As Integer, ByVal iIndividualRecordID As Integer)
        Try
            ' Sets only the tag's ID column and leaves any stored date and address unchanged.
            OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_IndividualRecords SET " & stTag & "ID=" & iID & " WHERE IndividualRecordID =" & iIndividualRecordID)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub UpdateFamEvent(ByVal stTag As String, ByVal iID As Integer, ByVal stDate As String, ByVal stAddress As String, ByVal iFamilyRecordID As Integer)
        Try
            ' Same as the five-argument UpdateIndiEvent, but it targets tbl_FamilyRecords by
            ' FamilyRecordID.
            stSQL = "UPDATE tbl_FamilyRecords SET " & stTag & "ID=" & iID & "," & stTag & "DATE=@TagDate," & stTag & "ADDR=@TagAddr WHERE FamilyRecordID =" & iFamilyRecordID
            Dim param(1) As OleDb.OleDbParameter
            param(0) = New OleDb.OleDbParameter("@TagDate", stDate)
            param(1) = New OleDb.OleDbParameter("@TagAddr", stAddress)
            OleDbProvider.ExecuteOleDbCommand(stSQL, param, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub ListOfUnconnected()
        Dim ds_IndividualRecords As New DataSet
        Try
            ds_IndividualRecords = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", False)
            Dim iRow As Int16
            ' A nonzero row count converts to True. With no rows nothing is written, not even the
            ' heading.
            If ds_IndividualRecords.Tables(0).Rows.Count Then
                sw.WriteLine()
                sw.WriteLine()
                sw.WriteLine("List of unconnected person")
                sw.WriteLine()
                For iRow = 0 To ds_IndividualRecords.Tables(0).Rows.Count - 1
                    ' Each row is written as given name and surname, indented five spaces.
                    sw.WriteLine("     " & ds_IndividualRecords.Tables(0).Rows(iRow)("Givenname") & " " & ds_IndividualRecords.Tables(0).Rows(iRow)("Surname"))
                Next
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds_IndividualRecords.Dispose()
        End Try
    End Sub

    Private Sub ListOfUnusedNotes()
        Dim ds_UnusedNotes As New DataSet
        Try
            ds_UnusedNotes = businessDB.tblNotes.UnusedNotes()
            If ds_UnusedNotes.Tables(0).Rows.Count Then
                sw.WriteLine()
                sw.WriteLine()
                sw.WriteLine("List of unused notes")
                sw.WriteLine()
                For iRow As Int16 = 0 To ds_UnusedNotes.Tables(0).Rows.Count - 1
                    ' Each note text is followed by a blank line to separate multi-line notes.
                    sw.WriteLine("     " & ds_UnusedNotes.Tables(0).Rows(iRow)("SubmitterTextTemp"))
                    sw.WriteLine()
                Next
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds_UnusedNotes.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Lookup in tbl_PersonalName for individual, return false if ther is none and true and it needs to be corrected doing an Update
    ''' </summary>
    ''' <param name="iID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PersonesNameExist(ByVal iID As Integer) As Boolean
        ' cache
        If PersonesName Is Nothing Then
            ' The list is filled once from the table. After that it is kept up to date only by the
            ' IDs this function adds, so rows inserted by other means are not seen.
            PersonesName = New List(Of Integer)
            Dim dt As DataTable = OleDbProvider.ExecuteDataTable("SELECT IndividualRecordID FROM tbl_PersonalName")
            For Each dr As DataRow In dt.Rows
                PersonesName.Add(CInt(dr(0)))
            Next
        End If
        ' For example, the first call for ID 42 with no stored name returns False. Every later
        ' call for 42 returns True.
        If PersonesName.Contains(iID) Then
            Return True
        End If
        ' Recording the ID here makes the first name imported for a person the only default one.
        PersonesName.Add(iID)
        Return False
    End Function

    ''' <summary>
    ''' Add names into a table
    ''' </summary>
    ''' <param name="stFields"></param>
    ''' <param name="iParamCnt"></param>
    ''' <param name="stData"></param>
    ''' <param name="iID"></param>
    ''' <remarks></remarks>
    Private Sub AddName(ByVal stFields As String, ByVal iParamCnt As Int16, ByVal stData() As String, ByVal iID As Integer)
        timelogf("addname")
        Try
            ' One parameter per value. iParamCnt must equal the number of columns in stFields
            ' after the leading ID column, or the INSERT will not line up.
            Dim param((iParamCnt - 1)) As OleDb.OleDbParameter
            Dim stValues As String
            For iCnt As Int16 = 0 To iParamCnt - 1
                ' stValues starts as Nothing, which &= treats as an empty string.
                stValues &= ",@Field" & iCnt
                param(iCnt) = New OleDb.OleDbParameter("@Field" & iCnt, stData(iCnt))
            Next
            timelogf("count")
            ' The first name stored for an individual becomes the default; later names are
            ' inserted with isDefault False.
            Dim isDefault As Boolean = Not PersonesNameExist(iID)
            timelogf("insert")
            ' iID is placed first in VALUES, so stFields must start with the ID column. The
            ' Boolean is concatenated as the text True or False.
            OleDbProvider.ExecuteOleDbCommand("INSERT INTO tbl_PersonalName(" & stFields & ",isDefault)VALUES(" & iID & stValues & "," & isDefault & ")", param, False)
            timelogf("insert done")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does a child record already exists in the ChildToFamilyLink table
    ''' </summary>
    ''' <param name="iID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChildFamilyLinkExist(ByVal iID As Integer) As Boolean
        'return false if there is none and true and it need to be corrected with an Update

        If ChildFamilyLinks Is Nothing Then
            ' Same lazy cache as PersonesNameExist, keyed on child IDs in tbl_ChildToFamilyLink.
            ChildFamilyLinks = New List(Of Integer)
            Dim dt As DataTable = OleDbProvider.ExecuteDataTable("SELECT IndividualRecordID FROM tbl_ChildToFamilyLink")
            For Each dr As DataRow In dt.Rows
                ChildFamilyLinks.Add(CInt(dr(0)))
            Next
        End If
        If ChildFamilyLinks.Contains(iID) Then
            Return True
        End If
        ' Marking the ID here makes only the first family link for a child the default family.
        ChildFamilyLinks.Add(iID)
        Return False
    End Function

    ''' <summary>
    ''' Import individuals and families that are linked with children/spousefamilylink table
    ''' </summary>
    ''' <param name="stRecord"></param>
    ''' <param name="iIndividualRecordID"></param>
    ''' <param name="stLevel"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ImportChildToFamilyLink(ByVal stRecord As String, ByVal iIndividualRecordID As Integer, ByVal stLevel As String) As String
        Dim boFirstRecord As Boolean
        Dim stPedigree, stFamilyID As String
        Try
            ' The first pass handles the FAMC line passed in. For "1 FAMC …", "2 PEDI adopted", "1
            ' SEX M" with stLevel "1", the loop reads PEDI, then stops at SEX and returns it.
            Do
                Select Case GetGedcomTags(stRecord)
                    Case Tags.FAMC.ToString
                        stFamilyID = GetID(stRecord)
                    Case Tags.PEDI.ToString

                        ' "PEDI" is four characters. The space left at the start is removed by
                        ' Trim.
                        iPos = InStr(stRecord, Tags.PEDI.ToString) + 4
                        stPedigree = Trim(Mid(stRecord, iPos))

                    Case Else
                        ' An unknown tag has its whole subtree skipped. The flag stops the next
                        ' ReadLine, so the line SkipData returns is examined next and not lost.
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boFirstRecord = True
                End Select
                If Not boFirstRecord Then
                    stRecord = sr.ReadLine
                    iLine += 1
                Else
                    boFirstRecord = False
                End If
            Loop While Mid(stRecord, 1, InStr(stRecord, " ") - 1) > stLevel
            ' With no PEDI line the link is stored as "Birth". Otherwise the value is
            ' proper-cased, so "adopted" becomes "Adopted".
            If stPedigree = "" Then
                stPedigree = "Birth"
            Else
                stPedigree = StrConv(stPedigree, VbStrConv.ProperCase)
            End If
            timelogf("countChildFamilyLink")
            ' True only when this is the first link recorded for the child.
            Dim isDefaultParent As Boolean = Not ChildFamilyLinkExist(iIndividualRecordID)
            timelogf("countChildFamilyLink(done)")
            stSQL = "INSERT INTO tbl_ChildToFamilyLink(FamilyRecordIDRef, LinkageType, isFamilyDefault, IndividualRecordID) "
            ' Family ID and pedigree are quoted as text with single quotes doubled. The individual
            ' ID and the flag are concatenated unquoted.
            stSQL &= "VALUES('" & Replace(stFamilyID, "'", "''") & "', '" & Replace(stPedigree, "'", "''") & "', " & isDefaultParent & "," & iIndividualRecordID & ")"
            OleDbProvider.ExecuteOleDbCommand(stSQL)
            Return stRecord
        Catch ex As Exception
            ' On error nothing is inserted and Nothing is returned to the caller.
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' import families that are linked with a spouse familylink table
    ''' </summary>
    ''' <param name="stRecord"></param>
    ''' <param name="iIndividualRecordID"></param>
    ''' <param name="stLevel"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ImportSpouseToFamilyLink(ByVal stRecord As String, ByVal iIndividualRecordID As Integer, ByVal stLevel As String) As String
        Dim boFirstRecord As Boolean
        Try
            Dim iCnt As Int16
            Dim stFamilyID As String
            Do
                ' Only the FAMS family reference is kept. Any other substructure is skipped as in
                ' ImportChildToFamilyLink.
                Select Case GetGedcomTags(stRecord)
                    Case Tags.FAMS.ToString
                        stFamilyID = GetID(stRecord)
                    Case Else
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boFirstRecord = True
                End Select
                If Not boFirstRecord Then
                    stRecord = sr.ReadLine
                    iLine += 1
                Else
                    boFirstRecord = False
                End If
            Loop While Mid(stRecord, 1, InStr(stRecord, " ") - 1) > stLevel
            timelogf("tblSpouseToFamilyLink")
            ' Finds the highest line number among the person's rows that are not marked deleted.
            Dim iMaxLineNo As Object = OleDbProvider.ExecuteOleDbScalar(" SELECT MAX(LineNo) AS MaxLineNo FROM tbl_SpouseToFamilyLink WHERE Del=0 AND IndividualRecordID=" & iIndividualRecordID.ToString)
            If IsDBNull(iMaxLineNo) Then
                iCnt = 1
            Else
                iCnt = iMaxLineNo + 1
            End If
            timelogf("tblSpouseToFamilyLink(done)")
            stSQL = "INSERT INTO tbl_SpouseToFamilyLink(IndividualRecordID, LineNo, FamilyRecordIDRef) "
            stSQL &= "VALUES(" & iIndividualRecordID & ", " & iCnt & ", '" & Replace(stFamilyID, "'", "''") & "')"
            OleDbProvider.ExecuteOleDbCommand(stSQL)
            timelogf("insert(done)")
            Return stRecord
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Import personnal name
    ''' </summary>
    ''' <param name="stRecord"></param>
    ''' <param name="iIndividualRecordID"></param>
    ''' <param name="stLevel"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ImportPersonalName(ByVal stRecord As String, ByVal iIndividualRecordID As Integer, ByVal stLevel As String) As String
        Dim boFirstRecord As Boolean
        Dim iCnt, iGiven, iSurname As Int16
        ' Eight value slots, indexes 0 to 7. A ninth value raises an exception, which is logged,
        ' and the name is not inserted.
        Dim stData() As String = New String(7) {}
        ' Starts with the ID column because AddName always puts the individual ID first in VALUES.
        Dim stDBFields As String = "IndividualRecordID"
        Try
            Do
                If boGedAnsel Then
                    ' The line passed in and every line read inside this loop are converted here.
                    AV.ToAnselConversion = False
                    If boGedAnsel Then stRecord = AV.ToAnsi(stRecord)
                End If
                Dim stDBField As String = ""

                Dim stSurname As String
                Select Case GetGedcomTags(stRecord)
                    Case Tags.NAME.ToString
                        ' For "1 NAME John /Smith/", Fullname gets "John /Smith/". The offset
                        ' lands on the space after NAME, and Trim drops it.
                        iPos = InStr(stRecord, Tags.NAME.ToString) + 4
                        stDBField = "Fullname"
                        stData(iCnt) = Trim(Mid(stRecord, iPos))
                        iCnt += 1
                        stSurname = Trim(Mid(stRecord, iPos))
                        ' Without a slash the whole name is stored as GivenName and no Surname
                        ' column is added.
                        iPos = InStr(stSurname, "/")
                        If iPos = 0 Then
                            stDBField &= ",GivenName"
                            stData(iCnt) = stSurname
                            iGiven = iCnt
                            iCnt += 1
                        Else
                            stDBField &= ",GivenName"
                            ' The text before the first slash is the given name, "John" in the
                            ' example.
                            stData(iCnt) = Trim(Mid(stSurname, 1, iPos - 1))
                            iGiven = iCnt
                            iCnt += 1
                            stSurname = Trim(Mid(stSurname, iPos))
                            stDBField &= ",Surname"
                            ' The surname lies between the slashes: "/Smith/" gives iEnd 7 and
                            ' Mid(…, 2, 5) = "Smith".
                            Dim iEnd As Integer = InStr(2, stSurname, "/")
                            ' Without a closing slash the surname runs to the end, so "/Smith"
                            ' still gives "Smith".
                            If iEnd = 0 Then iEnd = Len(stSurname) + 1
                            stData(iCnt) = Trim(Mid(stSurname, 2, iEnd - 2))
                            iSurname = iCnt
                            iCnt += 1
                        End If

                    Case Tags.NPFX.ToString
                        iPos = InStr(stRecord, Tags.NPFX.ToString) + 4
                        stData(iCnt) = Trim(Mid(stRecord, iPos))
                        iCnt += 1
                        stDBField = "NamePrefix"
                    Case Tags.GIVN.ToString
                        iPos = InStr(stRecord, Tags.GIVN.ToString) + 4
                        ' When NAME already supplied a given name, GIVN overwrites that slot and
                        ' adds no new column, so no column appears twice.
                        If iGiven Then
                            stData(iGiven) = Trim(Mid(stRecord, iPos))
                            stDBField = ""
                        Else
                            stData(iCnt) = Trim(Mid(stRecord, iPos))
                            iCnt += 1
                            stDBField = "GivenName"
                        End If

                    Case Tags.NICK.ToString
                        iPos = InStr(stRecord, Tags.NICK.ToString) + 4
                        stData(iCnt) = Trim(Mid(stRecord, iPos))
                        iCnt += 1
                        stDBField = "Nickname"
                    Case Tags.SPFX.ToString
                        iPos = InStr(stRecord, Tags.SPFX.ToString) + 4
                        stData(iCnt) = Trim(Mid(stRecord, iPos))
                        iCnt += 1
                        stDBField = "SurnamePrefix"
                    Case Tags.SURN.ToString
                        iPos = InStr(stRecord, Tags.SURN.ToString) + 4
                        ' Same overwrite rule as GIVN, using the surname slot taken from NAME.
                        If iSurname Then
                            stData(iSurname) = Trim(Mid(stRecord, iPos))
                            stDBField = ""
                        Else
                            stData(iCnt) = Trim(Mid(stRecord, iPos))
                            iCnt += 1
                            stDBField = "Surname"
                        End If
                    Case Tags.NSFX.ToString
                        iPos = InStr(stRecord, Tags.NSFX.ToString) + 4
                        stData(iCnt) = Trim(Mid(stRecord, iPos))
                        iCnt += 1
                        stDBField = "NameSuffix"
                    Case Tags._GNPFX.ToString
                        ' "_GNPFX" is six characters, one more than the other tags. Trim removes
                        ' the space that follows it.
                        iPos = InStr(stRecord, Tags._GNPFX.ToString) + 6
                        stData(iCnt) = Trim(Mid(stRecord, iPos))
                        iCnt += 1
                        stDBField = "GivenNamePrefix"

                    Case Else
                        stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                        boFirstRecord = True
                End Select
                If Not boFirstRecord Then
                    stRecord = sr.ReadLine
                    iLine += 1
                Else
                    boFirstRecord = False
                End If
                ' Each column name is added only when its value was added to stData, keeping
                ' columns and @FieldN parameters in the same order.
                If stDBField <> "" Then
                    stDBFields &= "," & stDBField
                End If
                ' A level-2 SOUR line is rewritten to level 1. When stLevel is "1" this ends the
                ' name loop, and the caller receives the source line.
                stRecord = Replace(stRecord, "2 SOUR", "1 SOUR")
            Loop While Mid(stRecord, 1, InStr(stRecord, " ") - 1) > stLevel
            ' iCnt holds the number of filled slots and matches the columns added after
            ' IndividualRecordID.
            AddName(stDBFields, iCnt, stData, iIndividualRecordID)
            Return stRecord
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    ''' <summary>
    ''' extension for address , add residence to eventdetail
    ''' </summary>
    ''' <param name="stRecord"></param>
    ''' <param name="iID"></param>
    ''' <param name="stLevel"></param>
    ''' <param name="iEventDetailsID"></param>
    ''' <param name="OwnType"></param>
    ''' <param name="stEventTag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ImportAddressAddResi(ByVal stRecord As String, ByVal iID As Integer, ByVal stLevel As String, ByVal iEventDetailsID As Integer, ByVal OwnType As OwnerType, ByVal stEventTag As String, Optional ByVal stEventOwner As String = "isIndividual") As String
        Try
            ' The address subtree is read at this line's level. The resulting ID is then taken
            ' from the form field iAddrID.
            stRecord = ImportAddress(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
            Dim iAddrID As Integer = Me.iAddrID

            ' The event detail is turned into a residence event, whatever event it held before.
            Dim iEventID As Integer = EventLookup("RESI")
            '
            ' Update the Eventdetail with default values, maybe all values are blank
            '
            stSQL = " UPDATE tbl_EventDetails SET " _
                        & " EventDetailDesc=@EventDetailDesc, EventDate=@EventDate, CauseOfEvent=@CauseOfEvent, PlaceID=0, " _
                        & "AddressID=" & iAddrID & ", EventID=" & iEventID _
                        & " WHERE EventDetailID=" & iEventDetailsID

            ' Description, date and cause are reset to empty strings and the place is cleared.
            ' They are bound in the order they appear in the SQL.
            Dim param As System.Data.OleDb.OleDbParameter() = New System.Data.OleDb.OleDbParameter(2) {}
            param(0) = New OleDb.OleDbParameter("@EventDetailDesc", "")
            param(1) = New OleDb.OleDbParameter("@EventDate", "")
            param(2) = New OleDb.OleDbParameter("@CauseOfEvent", "")
            ' Only the UPDATE is caught here. The outer Try has just an empty Finally, so errors
            ' from ImportAddress or EventLookup reach the caller.
            Try
                OleDbProvider.ExecuteOleDbCommand(stSQL, param, False)
                Return stRecord
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        Finally
        End Try
    End Function

End Class

' Reads and writes rows of the tbl_Notes table through OleDbProvider, logging any exception
' through ErrorLog instead of letting it propagate. An instance is built for one note category,
' and its constructor maps that category to the column names that add, add1, edit and Notes_Sel
' splice into their SQL. The shared methods work on fixed columns and ignore category: lookups by
' id or owner, a soft delete, owner-wide and search queries, and editNote/addNote for the
' private-flag form of a note. Every method assigns the shared strSQL field before running it.
Imports EvvoLin.DefaultValue
Imports EvvoLin.businessInfo
Imports System.Data.OleDb
Namespace businessDB
    Public Class tblNotes
        ''' <summary>
        ''' Shared by every instance and every static method; each method reassigns it before
        ''' executing, so no value is expected to survive between calls.
        ''' </summary>
        Private Shared strSQL As String

        ''' <summary>
        ''' Column name for the main value. _value2 is the second text column and stays empty for
        ''' the three shared categories, which write only one column.
        ''' </summary>
        Dim _NotesCategory As NotesCategory = EvvoLin.NotesCategory.public_notes
        Dim _value1 As String = String.Empty
        Dim _value2 As String = String.Empty

        ''' <summary>
        ''' Picks the columns for the category. Public and private notes each have a text column
        ''' plus a Temp companion. Shared notes use one source-id column. Import logs pair
        ''' ImportLogs with SubmitterTextTemp.
        ''' </summary>
        Sub New(ByVal NotesCategory As NotesCategory)
            _NotesCategory = NotesCategory
            Select Case NotesCategory
                Case EvvoLin.NotesCategory.public_notes
                    _value1 = "SubmitterText"
                    _value2 = "SubmitterTextTemp"
                Case EvvoLin.NotesCategory.private_notes
                    _value1 = "PrivateText"
                    _value2 = "PrivateTextTemp"
                Case EvvoLin.NotesCategory.shared1_notes
                    _value1 = "Shared1SourceID"
                Case EvvoLin.NotesCategory.shared2_notes
                    _value1 = "Shared2SourceID"
                Case EvvoLin.NotesCategory.shared3_notes
                    _value1 = "Shared3SourceID"
                Case EvvoLin.NotesCategory.import_log_notes
                    _value1 = "ImportLogs"
                    _value2 = "SubmitterTextTemp"
            End Select
        End Sub

        ''' <summary>
        ''' Inserts a note for e's owner into the category's columns and returns
        ''' ExecuteOleDbCommand's result. If an exception is logged, the function ends without a
        ''' Return and so yields 0, the Integer default.
        ''' </summary>
        Public Function add(ByVal e As businessInfo.tblNotes) As Integer
            Dim params() As OleDbParameter
            Try
                Select Case _NotesCategory
                    Case EvvoLin.NotesCategory.public_notes, EvvoLin.NotesCategory.private_notes
                        ' Placeholders are named after the column (e.g. @PrivateText). The params
                        ' array is filled in the same order as the placeholders appear, since
                        ' OleDb binds parameters by position.
                        strSQL = "INSERT INTO tbl_Notes(" & _value1 & ", " & _value2 & ", OwnerID, OwnerType) "
                        strSQL += "VALUES(@" & _value1 & ", @" & _value2 & ", @OwnerID, @OwnerType)"
                        ReDim params(3)
                        params(0) = New OleDbParameter("@" & _value1, e.SubmitterText)
                        ' The Temp text is trimmed and bare LF line breaks become CRLF, so "a" LF
                        ' "b " is stored as "a" CR LF "b". Blank or whitespace-only text is stored
                        ' as a single space instead.
                        If e.SubmitterTextTemp.Trim = "" Then
                            params(1) = New OleDbParameter("@" & _value2, " ")
                        Else
                            params(1) = New OleDbParameter("@" & _value2, Replace(e.SubmitterTextTemp.Trim, vbLf, vbCrLf))
                        End If
                        params(2) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(3) = New OleDbParameter("@OwnerType", e.OwnerType)
                    Case EvvoLin.NotesCategory.shared1_notes, EvvoLin.NotesCategory.shared2_notes, EvvoLin.NotesCategory.shared3_notes
                        strSQL = "INSERT INTO tbl_Notes(" & _value1 & ", OwnerID, OwnerType) "
                        strSQL += "VALUES(@" & _value1 & ", @OwnerID, @OwnerType)"
                        ReDim params(2)
                        ' For shared categories the stored value is e.SharedSourceID, put in
                        ' whichever Shared1/2/3 column the constructor chose.
                        params(0) = New OleDbParameter("@" & _value1, e.SharedSourceID)
                        params(1) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(2) = New OleDbParameter("@OwnerType", e.OwnerType)
                    ' Reached only by import_log_notes, which writes e.SubmitterTextTemp as-is (no
                    ' trim or line-break change) into ImportLogs.
                    Case Else
                        strSQL = "INSERT INTO tbl_Notes(" & _value1 & ", OwnerID, OwnerType) "
                        strSQL += "VALUES(@" & _value1 & ", @@OwnerID, @OwnerType)"
                        ReDim params(2)
                        params(0) = New OleDbParameter("@" & _value1, e.SubmitterTextTemp)
                        params(1) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(2) = New OleDbParameter("@OwnerType", e.OwnerType)
                End Select

                Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function
        ''' <summary>
        ''' Builds the same statements and parameters as add, per category, and returns
        ''' ExecuteOleDbCommand's result, or 0 after a logged exception.
        ''' </summary>
        Public Function add1(ByVal e As businessInfo.tblNotes) As Integer
            Dim params() As OleDbParameter
            Try
                Select Case _NotesCategory
                    Case EvvoLin.NotesCategory.public_notes, EvvoLin.NotesCategory.private_notes
                        strSQL = "INSERT INTO tbl_Notes(" & _value1 & ", " & _value2 & ", OwnerID, OwnerType) "
                        strSQL += "VALUES(@" & _value1 & ", @" & _value2 & ", @OwnerID, @OwnerType)"
                        ReDim params(3)
                        params(0) = New OleDbParameter("@" & _value1, e.SubmitterText)
                        If e.SubmitterTextTemp.Trim = "" Then
                            params(1) = New OleDbParameter("@" & _value2, " ")
                        Else
                            params(1) = New OleDbParameter("@" & _value2, Replace(e.SubmitterTextTemp.Trim, vbLf, vbCrLf))
                        End If
                        params(2) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(3) = New OleDbParameter("@OwnerType", e.OwnerType)
                    Case EvvoLin.NotesCategory.shared1_notes, EvvoLin.NotesCategory.shared2_notes, EvvoLin.NotesCategory.shared3_notes
                        strSQL = "INSERT INTO tbl_Notes(" & _value1 & ", OwnerID, OwnerType) "
                        strSQL += "VALUES(@" & _value1 & ", @OwnerID, @OwnerType)"
                        ReDim params(2)
                        params(0) = New OleDbParameter("@" & _value1, e.SharedSourceID)
                        params(1) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(2) = New OleDbParameter("@OwnerType", e.OwnerType)
                    Case Else
                        strSQL = "INSERT INTO tbl_Notes(" & _value1 & ", OwnerID, OwnerType) "
                        strSQL += "VALUES(@" & _value1 & ", @@OwnerID, @OwnerType)"
                        ReDim params(2)
                        params(0) = New OleDbParameter("@" & _value1, e.SubmitterTextTemp)
                        params(1) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(2) = New OleDbParameter("@OwnerType", e.OwnerType)
                End Select
                Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Overwrites the category's columns and the owner of the row whose NoteID is e.NoteID.
        ''' Text handling matches add.
        ''' </summary>
        Public Sub edit(ByVal e As businessInfo.tblNotes)
            Dim params() As OleDbParameter
            Try
                Select Case _NotesCategory
                    Case EvvoLin.NotesCategory.public_notes, EvvoLin.NotesCategory.private_notes
                        strSQL = "UPDATE tbl_Notes SET " & _value1 & " = @" & _value1 & ", " & _value2 & " = @" & _value2 & ", OwnerID=@OwnerID,OwnerType=@OwnerType WHERE NoteID=@NoteID"
                        ReDim params(4)
                        params(0) = New OleDbParameter("@" & _value1, e.SubmitterText)
                        If e.SubmitterTextTemp.Trim = "" Then
                            params(1) = New OleDbParameter("@" & _value2, " ")
                        Else
                            params(1) = New OleDbParameter("@" & _value2, Replace(e.SubmitterTextTemp.Trim, vbLf, vbCrLf))
                        End If
                        params(2) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(3) = New OleDbParameter("@OwnerType", e.OwnerType)
                        ' NoteID comes last because its placeholder sits last, in the WHERE
                        ' clause, after the SET list.
                        params(4) = New OleDbParameter("@NoteID", e.NoteID)

                    Case EvvoLin.NotesCategory.shared1_notes, EvvoLin.NotesCategory.shared2_notes, EvvoLin.NotesCategory.shared3_notes
                        strSQL = "UPDATE tbl_Notes SET " & _value1 & " = @" & _value1 & ", OwnerID=@OwnerID,OwnerType=@OwnerType WHERE NoteID=@NoteID"
                        ReDim params(3)
                        params(0) = New OleDbParameter("@" & _value1, e.SharedSourceID)
                        params(1) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(2) = New OleDbParameter("@OwnerType", e.OwnerType)
                        params(3) = New OleDbParameter("@NoteID", e.NoteID)

                    Case Else
                        strSQL = "UPDATE tbl_Notes SET " & _value1 & " = @" & _value1 & ", OwnerID=@OwnerID,OwnerType=@OwnerType WHERE NoteID=@NoteID"
                        ReDim params(3)
                        params(0) = New OleDbParameter("@" & _value1, e.SubmitterTextTemp)
                        params(1) = New OleDbParameter("@OwnerID", e.OwnerID)
                        params(2) = New OleDbParameter("@OwnerType", e.OwnerType)
                        params(3) = New OleDbParameter("@NoteID", e.NoteID)
                End Select

                OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Soft delete: sets the del flag rather than removing the row. Every read in this class
        ''' filters on Del=0, so the note disappears from all of them.
        ''' </summary>
        Public Shared Sub delete(ByVal NoteID As Integer)
            strSQL = "UPDATE tbl_Notes SET del=1 WHERE NoteID=" & NoteID
            Try
                OleDbProvider.ExecuteOleDbCommand(strSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Loads only SubmitterText, OwnerID and OwnerType of one live note. If no row matches, an
        ''' empty tblNotes comes back. After a logged exception the function returns Nothing.
        ''' </summary>
        Public Shared Function sel(ByVal NoteID As Integer) As businessInfo.tblNotes
            strSQL = "SELECT * FROM tbl_Notes WHERE Del=0 AND NoteID=" & NoteID
            Dim reader As OleDbDataReader
            Try
                Dim _item As New businessInfo.tblNotes
                reader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                If reader.Read Then
                    ' NULL text becomes "" so callers can use string methods without a null check.
                    _item.SubmitterText = IIf(IsDBNull(reader("SubmitterText")), "", reader("SubmitterText"))
                    _item.OwnerID = reader("OwnerID")
                    _item.OwnerType =
                     reader("OwnerType")
                End If
                Return _item
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
        End Function

        ''' <summary>
        ''' Returns the first live note for this owner whose SubmitterTextTemp is non-empty. In SQL,
        ''' &lt;&gt;'' is also false for NULL, so NULL rows are skipped too.
        ''' </summary>
        Public Shared Function sel(ByVal OwnerType As DefaultValue.OwnerType, ByVal OwnerID As Integer) As businessInfo.tblNotes
            strSQL = "SELECT * FROM tbl_Notes WHERE Del=0 AND OwnerType='" & OwnerType.ToString & "' AND OwnerID=" & OwnerID & " AND (SubmitterTextTemp<>'' )"
            Dim reader As OleDbDataReader
            Dim _item As New businessInfo.tblNotes
            Try
                reader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                If reader.Read Then
                    _item.SubmitterText = IIf(IsDBNull(reader("SubmitterText")), "", reader("SubmitterText"))
                    _item.SubmitterTextTemp = IIf(IsDBNull(reader("SubmitterTextTemp")), "", reader("SubmitterTextTemp"))
                    _item.ImportLogs = IIf(IsDBNull(reader("ImportLogs")), "", reader("ImportLogs"))
                    _item.OwnerID = reader("OwnerID")
                    _item.OwnerType =
                     reader("OwnerType")
                End If

            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            ' Returned after the Try, so the caller always gets an object: empty when no row
            ' matched, and holding whatever was set before a logged exception.
            Return _item
        End Function

        ''' <summary>
        ''' Reads the owner's first live note for this instance's category into one tblNotes.
        ''' </summary>
        Public Function Notes_Sel(ByVal OwnerType As DefaultValue.OwnerType, ByVal OwnerID As Integer) As businessInfo.tblNotes

            Select Case _NotesCategory
                Case EvvoLin.NotesCategory.public_notes, EvvoLin.NotesCategory.private_notes, EvvoLin.NotesCategory.import_log_notes
                    ' The category columns are aliased to SubmitterText/SubmitterTextTemp, so one
                    ' reader path serves public, private and import-log notes. For import logs
                    ' this reads ImportLogs as SubmitterText.
                    strSQL = " SELECT NoteID, " & _value1 & " as SubmitterText, " & _value2 & " as SubmitterTextTemp FROM tbl_Notes " & _
                       " WHERE Del=0 AND OwnerType='" & OwnerType.ToString & "' " & _
                       " AND OwnerID=" & OwnerID

                Case EvvoLin.NotesCategory.shared1_notes, EvvoLin.NotesCategory.shared2_notes, EvvoLin.NotesCategory.shared3_notes
                    ' The RIGHT JOIN keeps every matching note row even when its source id matches
                    ' no tbl_SourceRecords row. In that case the source columns come back NULL.
                    strSQL = " SELECT tbl_Notes.NoteID, " & _value1 & " as SharedSourceID, tbl_SourceRecords.SourceRecordID, tbl_SourceRecords.Title, tbl_SourceRecords.Text " & _
                        " FROM tbl_SourceRecords RIGHT JOIN tbl_Notes ON tbl_SourceRecords.SourceRecordID = tbl_Notes." & _value1 & _
                        " WHERE tbl_Notes.Del=0 AND tbl_Notes.OwnerType = '" & OwnerType.ToString & "' " & _
                       " AND tbl_Notes.OwnerID = " & OwnerID

            End Select

            Dim readr As OleDbDataReader
            Dim _item As New businessInfo.tblNotes
            Try
                readr = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                If readr.Read Then
                    _item.NoteID = readr("NoteID")
                    Select Case _NotesCategory
                        Case EvvoLin.NotesCategory.public_notes, EvvoLin.NotesCategory.private_notes, EvvoLin.NotesCategory.import_log_notes
                            _item.SubmitterText = IIf(IsDBNull(readr("SubmitterText")), "", readr("SubmitterText"))
                            If _NotesCategory = EvvoLin.NotesCategory.import_log_notes Then
                                ' Import logs never expose the Temp column; a single space is set
                                ' in its place, the same placeholder add/edit store for blank
                                ' text.
                                _item.SubmitterTextTemp = " "
                            Else
                                _item.SubmitterTextTemp = IIf(IsDBNull(readr("SubmitterTextTemp")), "", readr("SubmitterTextTemp"))
                            End If

                        Case EvvoLin.NotesCategory.shared1_notes, EvvoLin.NotesCategory.shared2_notes, EvvoLin.NotesCategory.shared3_notes
                            _item.SharedSourceID = IIf(IsDBNull(readr("SharedSourceID")), "", readr("SharedSourceID"))
                            _item.Title = IIf(IsDBNull(readr("Title")), "", readr("Title"))
                            _item.Text = IIf(IsDBNull(readr("Text")), "", readr("Text"))
                            ' NULL source fields from an unmatched join become "" or 0, so for
                            ' example a dangling source id yields Title "", Text "",
                            ' SourceRecordID 0.
                            _item.SourceRecordID = IIf(IsDBNull(readr("SourceRecordID")), 0, readr("SourceRecordID"))

                    End Select
                End If
                Return _item
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                If readr IsNot Nothing Then readr.Close()
                ' Clearing the local in Finally does not change the result: Return has already
                ' captured the reference. A logged exception leaves no Return executed, so Nothing
                ' comes back.
                _item = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns a DataSet with a single CountNum column holding the number of live notes across
        ''' all owners.
        ''' </summary>
        Public Shared Function Notes_Sel() As DataSet
            strSQL = "Select Count(NoteID) as CountNum from tbl_Notes Where Del=0"
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Searches notes owned by individual records, one row per note together with the person's
        ''' default name as "Surname, GivenName". The note text comes back as Description.
        ''' </summary>
        Public Shared Function IndiNotesSel(ByVal Ownertype As OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", _
                                            Optional ByVal stSearch2 As String = "") As DataSet
            strSQL = "SELECT IR.IndividualRecordID, N.SubmitterTexttemp AS Description, PN.PersonalNameID ," & _
                "PN.Surname + ', ' + PN.GivenName AS Fullname FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON " & _
                "IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN tbl_Notes AS N ON IR.IndividualRecordID=N.OwnerID WHERE " & _
                "(IR.Del=0 AND PN.Del=0 AND N.Del=0) AND PN.isDefault = True AND Ownertype = '" & Ownertype.ToString & "' "
            Dim params() As OleDbParameter
            ' With no criteria only stSearch1 is used. It is wrapped in % on both sides, so an
            ' empty stSearch1 matches every non-NULL SubmitterTextTemp.
            If stCriteria = "" Then
                ReDim params(0)
                params(0) = New OleDbParameter("@Text1", stSearch1)
                strSQL &= "AND N.SubmitterTextTemp LIKE '%' + @Text1  + '%' "
            Else
                stCriteria = stCriteria.Trim.ToUpperInvariant
                ' Only AND or OR may be spliced into the SQL. Input is trimmed and upper-cased
                ' first, so " or " becomes OR, while "xor" or "NOT" falls back to AND.
                If stCriteria <> "AND" AndAlso stCriteria <> "OR" Then stCriteria = "AND"
                ReDim params(1)
                params(0) = New OleDbParameter("@Text1", stSearch1)
                params(1) = New OleDbParameter("@Text2", stSearch2)
                strSQL &= "AND (N.SubmitterTextTemp LIKE '%' + @Text1  + '%' "
                strSQL &= stCriteria & " N.SubmitterTextTemp LIKE '%' + @Text2  + '%') "
            End If
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, params)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Same search as IndiNotesSel but for notes owned by family records. Each spouse linked to
        ''' the family through tbl_SpouseToFamilyLink yields a row with that spouse's default name,
        ''' so a family note can appear once per spouse.
        ''' </summary>
        Public Shared Function FamNotesSel(ByVal Ownertype As OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", _
                                           Optional ByVal stSearch2 As String = "") As DataSet
            strSQL = "SELECT IR.IndividualRecordID, N.SubmitterTextTemp AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS " & _
                "Fullname FROM ((tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) " & _
                "INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON " & _
                "IR.IndividualRecordID=STFL.IndividualRecordID) INNER JOIN tbl_Notes AS N ON FR.FamilyRecordID=N.OwnerID WHERE (IR.Del=0 AND PN.Del=0 AND FR.Del=0 " & _
                "AND STFL.Del=0 AND N.Del=0) AND PN.isDefault = True AND Ownertype = '" & Ownertype.ToString & "' "
            Dim params() As OleDbParameter
            If stCriteria = "" Then
                ReDim params(0)
                params(0) = New OleDbParameter("@Text1", stSearch1)
                strSQL &= "AND N.SubmitterTextTemp LIKE '%' + @Text1  + '%' "
            Else
                stCriteria = stCriteria.Trim.ToUpperInvariant
                If stCriteria <> "AND" AndAlso stCriteria <> "OR" Then stCriteria = "AND"
                ReDim params(1)
                params(0) = New OleDbParameter("@Text1", stSearch1)
                params(1) = New OleDbParameter("@Text2", stSearch2)
                strSQL &= "AND (N.SubmitterTextTemp LIKE '%' + @Text1  + '%' "
                strSQL &= stCriteria & " N.SubmitterTextTemp LIKE '%' + @Text2  + '%') "
            End If
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, params)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function
        ''' <summary>
        ''' Lists SourceRecordID and Title of the live source records whose Category is 3.
        ''' </summary>
        Public Shared Function SharedNotes_Sel() As DataSet
            strSQL = " SELECT SourceRecordID, Title FROM tbl_SourceRecords WHERE tbl_SourceRecords.Del = 0 and Category = 3 "

            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function
        ''' <summary>
        ''' Returns only the NoteID of each live note for this owner, with no filter on text.
        ''' </summary>
        Public Shared Function NoteIDSel(ByVal OwnerType As DefaultValue.OwnerType, ByVal OwnerID As Integer) As DataSet
            strSQL = "SELECT NoteID FROM tbl_Notes WHERE Del=0 AND OwnerType='" & OwnerType.ToString & "' AND OwnerID=" & OwnerID

            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Formats a title over an underline of '=' matching its length, then the note. For
        ''' example, title "Ab" and note "x" give "Ab", "==", "x" on three lines.
        ''' </summary>
        Public Shared Function getSharedNotes(ByVal title As String, ByVal Note As String) As String
            Return title & vbNewLine & "".PadLeft(title.Length, "="c) & vbNewLine & Note
        End Function
        ''' <summary>
        ''' Returns all live notes of one owner. Unless isExport is True, rows with empty or NULL
        ''' SubmitterTextTemp are left out, so an export also includes the blank notes.
        ''' </summary>
        Public Shared Function NotesSel(ByVal OwnerType As DefaultValue.OwnerType, ByVal OwnerID As Integer, Optional ByVal isExport As Boolean = False) As DataSet
            strSQL = "SELECT * FROM tbl_Notes WHERE Del=0 AND OwnerType='" & OwnerType.ToString & "' AND OwnerID=" & OwnerID
            If Not isExport Then strSQL &= " AND (SubmitterTextTemp<>'' )"
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function
        ''' <summary>
        ''' Live notes whose OwnerID is 0, that is, rows attached to no owner record.
        ''' </summary>
        Public Shared Function UnusedNotes() As DataSet
            strSQL = "SELECT * FROM tbl_Notes WHERE Del=0 AND OwnerID=0"
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function
        ''' <summary>
        ''' Category-independent update of both text columns and the PrivateNote flag for e.NoteID.
        ''' It leaves OwnerID and OwnerType untouched, unlike edit.
        ''' </summary>
        Public Shared Sub editNote(ByVal e As businessInfo.tblNotes)
            strSQL = "UPDATE tbl_Notes SET SubmitterText=@SubmitterText,SubmitterTextTemp=@SubmitterTextTemp, PrivateNote=@PrivateNote WHERE NoteID=@NoteID"
            Try
                Dim params(3) As OleDbParameter
                params(0) = New OleDbParameter("@SubmitterText", e.SubmitterText)
                params(1) = New OleDbParameter("@SubmitterTextTemp", e.SubmitterTextTemp)
                params(2) = New OleDbParameter("@PrivateNote", e.isPrivate)
                params(3) = New OleDbParameter("@NoteID", e.NoteID)
                OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Category-independent insert that stores the text as given, with no trimming or
        ''' line-break change. It returns ExecuteOleDbCommand's result, or 0 after a logged
        ''' exception.
        ''' </summary>
        Public Shared Function addNote(ByVal e As businessInfo.tblNotes) As Integer
            strSQL = "INSERT INTO tbl_Notes(SubmitterText, SubmitterTextTemp, OwnerID, OwnerType, PrivateNote )"
            strSQL &= "VALUES(@SubmitterText, @SubmitterTextTemp, @OwnerID, @OwnerType, @PrivateNote)"
            Try
                Dim params(4) As OleDbParameter
                params(0) = New OleDbParameter("@SubmitterText", e.SubmitterText)
                params(1) = New OleDbParameter("@SubmitterTextTemp", e.SubmitterTextTemp)
                params(2) = New OleDbParameter("@OwnerID", e.OwnerID)
                params(3) = New OleDbParameter("@OwnerType", e.OwnerType)
                ' The placeholder is spelled @PrivateNote in the SQL; positional binding makes the
                ' case difference irrelevant.
                params(4) = New OleDbParameter("@Privatenote", e.isPrivate)
                Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function
        ''' <summary>
        ''' Returns False when no row exists for id. Otherwise the result is True for any stored
        ''' value whose text is not exactly "False", including NULL, whose ToString is "". After a
        ''' logged exception the Boolean default False is returned.
        ''' </summary>
        Public Shared Function isPrivateNote(ByVal id As Integer) As Boolean
            Dim db As New DataSet()
            Try
                strSQL = "SELECT PrivateNote FROM tbl_Notes WHERE NoteID=" & id
                db = OleDbProvider.ExecuteDataset(strSQL, False)

                If db.Tables(0).Rows.Count <> 0 Then
                    If db.Tables(0).Rows(0).Item("PrivateNote").ToString = "False" Then
                        Return False
                    Else
                        Return True
                    End If
                Else
                    Return False
                End If

            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                ' Disposes whichever DataSet db last referred to: the one ExecuteDataset returned,
                ' or the initial empty one if that call threw.
                db.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Returns the raw SubmitterText of note id, or "" when no row has that id. A logged
        ''' exception yields Nothing.
        ''' </summary>
        Public Shared Function GetRTF(ByVal id As Integer) As String
            Dim db As New DataSet()
            Try
                strSQL = "SELECT SubmitterText FROM tbl_Notes WHERE NoteID=" & id
                db = OleDbProvider.ExecuteDataset(strSQL, False)

                If db.Tables(0).Rows.Count <> 0 Then
                    Return db.Tables(0).Rows(0).Item("SubmitterText")
                Else
                    Return ""
                End If

            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                db.Dispose()
            End Try
        End Function
    End Class
End Namespace

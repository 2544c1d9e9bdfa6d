' Reads and writes source-citation rows in tbl_SourceCitation through the OleDbProvider helpers,
' with each method working alone against the database. Inserts and updates bind their values as
' parameters, while deletion only sets the del flag. The ID- and owner-based reads filter out
' flagged rows on both the citation and its joined source record. Every method first rebuilds the
' shared strSQL text and then runs it. Exceptions from execution are passed to ErrorLog.Log, so a
' failed Function returns its type's default: 0 for add, Nothing for the others.
Namespace businessDB
Public Class tblSourceCitation
	''' <summary>
	''' Shared statement buffer that each method overwrites at its start, so it only ever holds the
	''' most recent statement built.
	''' </summary>
	Private Shared strSQL As String
    ''' <summary>
    ''' Returns whatever ExecuteOleDbCommand yields with True as its third argument; on an exception
    ''' the error is logged and the Integer default 0 comes back.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblSourceCitation) As Integer
        strSQL = "INSERT INTO tbl_SourceCitation(Page, EventType, EventRole, DataDate, DataText, Quay, OwnerID, OwnerType, SourceRecordID, DateFormat) "
        strSQL &= "VALUES(@Page, @EventType, @EventRole, @DataDate, @DataText, @Quay, @OwnerID, @OwnerType, @SourceRecordID, @DateFormat)"
        Try
            ' Ten slots (0 to 9). OLE DB binds parameters by position, not by name, so this array
            ' must follow the order of the placeholders in the VALUES list.
            Dim param(9) As OleDb.OleDbParameter
            param(0) = New OleDb.OleDbParameter("@Page", e.Page)
            param(1) = New OleDb.OleDbParameter("@EventType", e.EventType)
            param(2) = New OleDb.OleDbParameter("@EventRole", e.EventRole)
            param(3) = New OleDb.OleDbParameter("@DataDate", e.DataDate)
            param(4) = New OleDb.OleDbParameter("@DataText", e.DataText)
            param(5) = New OleDb.OleDbParameter("@Quay", e.Quay)
            param(6) = New OleDb.OleDbParameter("@OwnerID", e.OwnerID)
            ' OwnerType is stored as its enum name text, the same form the owner queries below
            ' compare against with OwnerType.ToString.
            param(7) = New OleDb.OleDbParameter("@OwnerType", e.OwnerType.ToString)
            param(8) = New OleDb.OleDbParameter("@SourceRecordID", e.SourceRecordID)
            param(9) = New OleDb.OleDbParameter("@DateFormat", e.DateFormat)
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, param, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Sub edit(ByVal e As businessInfo.tblSourceCitation)
        strSQL = "UPDATE tbl_SourceCitation SET Page=@Page,EventType=@EventType,EventRole=@EventRole,DataDate=@DataDate,DataText=@DataText,Quay=@Quay,OwnerID=@OwnerID,OwnerType=@OwnerType,SourceRecordID=@SourceRecordID, DateFormat=@DateFormat WHERE SourceCitationID=@SourceCitationID"
        Try
            ' Eleven slots: the ten SET values in statement order, then the key last, because
            ' @SourceCitationID is the final placeholder in the WHERE clause.
            Dim param(10) As OleDb.OleDbParameter
            param(0) = New OleDb.OleDbParameter("@Page", e.Page)
            param(1) = New OleDb.OleDbParameter("@EventType", e.EventType)
            param(2) = New OleDb.OleDbParameter("@EventRole", e.EventRole)
            param(3) = New OleDb.OleDbParameter("@DataDate", e.DataDate)
            param(4) = New OleDb.OleDbParameter("@DataText", e.DataText)
            param(5) = New OleDb.OleDbParameter("@Quay", e.Quay)
            param(6) = New OleDb.OleDbParameter("@OwnerID", e.OwnerID)
            param(7) = New OleDb.OleDbParameter("@OwnerType", e.OwnerType.ToString)
            param(8) = New OleDb.OleDbParameter("@SourceRecordID", e.SourceRecordID)
            param(9) = New OleDb.OleDbParameter("@DateFormat", e.DateFormat)

            param(10) = New OleDb.OleDbParameter("@SourceCitationID", e.SourceCitationID)
            ' The command result is discarded, and any failure only reaches the log, so callers
            ' cannot tell whether a row was changed.
            OleDbProvider.ExecuteOleDbCommand(strSQL, param, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Sub delete(ByVal SourceCitationID As Integer)
        ' Soft delete: the row stays in the table, but the ID- and owner-based reads below skip
        ' it. Concatenating the Integer can only add digits to the text.
        strSQL = "UPDATE tbl_SourceCitation SET del=1 WHERE SourceCitationID=" & SourceCitationID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' If no live row matches, the new object is returned with only its default values. On an
    ''' exception it returns Nothing. SourceCitationID and the owner fields are not filled from the
    ''' row.
    ''' </summary>
    Public Shared Function sel(ByVal SourceCitationID As Integer) As businessInfo.tblSourceCitation
        ' The inner join plus both Del = 0 tests mean that a citation whose source record is
        ' flagged deleted is treated as not found. The IIf turns a null dateformat into '' so the
        ' CStr below cannot meet DBNull.
        strSQL = " SELECT SourceCitationID, tbl_SourceCitation.SourceRecordID, tbl_SourceRecords.[title],  Page, tbl_SourceCitation.EventType, tbl_SourceCitation.EventRole,  " & _
                " tbl_SourceCitation.DataDate, IIf(dateformat Is Not Null, dateformat,'') as dateformat, tbl_SourceCitation.DataText, Quay " & _
                " FROM (tbl_SourceCitation INNER JOIN tbl_SourceRecords ON " & _
                " tbl_SourceCitation.SourceRecordID = tbl_SourceRecords.SourceRecordID) " & _
                " WHERE tbl_SourceCitation.Del = 0 AND tbl_SourceRecords.Del = 0 AND " & _
                " SourceCitationID = " & SourceCitationID

        Dim tempObj As New businessInfo.tblSourceCitation
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try
            dr = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If dr.Read = True Then
                tempObj.SourceRecordID = CInt(dr("SourceRecordID"))
                tempObj.Title = CStr(dr("title"))
                tempObj.Page = CStr(dr("Page"))
                ' Only EventType and DataDate are guarded against DBNull. A null Page, EventRole,
                ' DataText, title or Quay makes its conversion throw, which is logged and yields
                ' Nothing.
                tempObj.EventType = CStr(IIf(IsDBNull(dr("EventType")), "", dr("EventType")))
                tempObj.EventRole = CStr(dr("EventRole"))
                tempObj.DataDate = CStr(IIf(IsDBNull(dr("DataDate")), "", dr("DataDate")))
                tempObj.DateFormat = CStr(dr("DateFormat"))
                tempObj.DataText = CStr(dr("DataText"))
                tempObj.Quay = CInt(dr("Quay"))

            End If
            Return tempObj
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If dr IsNot Nothing Then dr.Close()
            ' Clearing the local runs after the Return value has already been taken, so the caller
            ' still receives the object.
            tempObj = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists an owner's live citations together with fields from their live source records. The
    ''' owner is matched by ID and by the OwnerType name text.
    ''' </summary>
    Public Shared Function sel(ByVal OwnerID As Integer, ByVal OwnerType As OwnerType) As DataSet
        strSQL = " SELECT SourceCitationID, tbl_SourceCitation.SourceRecordID, DataAgency, SourceOriginator, [Title] " & _
                " FROM (tbl_SourceCitation INNER JOIN tbl_SourceRecords ON tbl_SourceCitation.SourceRecordID = tbl_SourceRecords.SourceRecordID) " & _
                " WHERE tbl_SourceCitation.Del = 0 AND tbl_SourceRecords.Del = 0 AND " & _
                " tbl_SourceCitation.OwnerID = " & OwnerID & " AND OwnerType = '" & OwnerType.ToString & "' "
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' No join here, so a live citation whose source record is flagged deleted is still listed,
    ''' unlike the overload above.
    ''' </summary>
    Public Shared Function SourceCitIDsel(ByVal OwnerType As OwnerType, ByVal OwnerID As Integer) As DataSet
        strSQL = "SELECT SourceCitationID FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.ToString & "' AND OwnerID=" & OwnerID
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Lists individuals whose citations' EventType contains the search text, each shown with their
    ''' default personal name. In Jet SQL, + propagates Null, so a missing Surname or GivenName
    ''' makes Fullname null.
    ''' </summary>
    Public Shared Function IndiSourceSel(ByVal Ownertype As EvvoLin.OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
        strSQL = "SELECT DISTINCT IR.IndividualRecordID, SC.EventType AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname " & _
                "FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN tbl_SourceCitation AS SC ON IR.IndividualRecordID=SC.OwnerID " & _
                "WHERE (IR.Del=0 AND PN.Del=0 AND SC.Del=0) AND PN.isDefault = True AND Ownertype = '" & Ownertype.ToString & "' "

        Dim param() As OleDb.OleDbParameter
        ' With no criteria there is one LIKE term. An empty stSearch1 gives '%' + '' + '%', which
        ' matches every non-null EventType.
        If stCriteria = "" Then
            ReDim param(0)
            param(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            strSQL &= "AND SC.EventType LIKE '%' + @EventType1  + '%' "
        Else
            ReDim param(1)
            param(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            param(1) = New OleDb.OleDbParameter("@EventType2", stSearch2)
            strSQL &= "AND (SC.EventType LIKE '%' + @EventType1  + '%' "
            ' With stCriteria " or ", stSearch1 "birth" and stSearch2 "death", the result is "AND
            ' (SC.EventType LIKE …@EventType1… OR SC.EventType LIKE …@EventType2…)". This runs
            ' before the Try, so a bad criteria exception reaches the caller unlogged.
            strSQL &= LogicalOperator(stCriteria) & " SC.EventType LIKE '%' + @EventType2  + '%') "
        End If

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, param)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function

    ''' <summary>
    ''' Same search, but over citations owned by family records. Each family is reached through its
    ''' spouse links, so one family citation yields a row for each linked spouse with a default
    ''' name.
    ''' </summary>
    Public Shared Function FamSourceSel(ByVal Ownertype As EvvoLin.OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
        strSQL = "SELECT DISTINCT IR.IndividualRecordID, SC.EventType AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname " & _
                "FROM ((tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID) INNER JOIN tbl_SourceCitation AS SC ON FR.FamilyRecordID=SC.OwnerID " & _
                "WHERE (IR.Del=0 AND PN.Del=0 AND FR.Del=0 AND STFL.Del=0 AND SC.Del=0) AND PN.isDefault = True AND Ownertype = '" & Ownertype.ToString & "' "

        Dim param() As OleDb.OleDbParameter
        If stCriteria = "" Then
            ReDim param(0)
            param(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            strSQL &= "AND SC.EventType LIKE '%' + @EventType1  + '%' "
        Else
            ReDim param(1)
            param(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            param(1) = New OleDb.OleDbParameter("@EventType2", stSearch2)
            strSQL &= "AND (SC.EventType LIKE '%' + @EventType1  + '%' "
            strSQL &= LogicalOperator(stCriteria) & " SC.EventType LIKE '%' + @EventType2  + '%') "
        End If

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, param)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function

    ''' <summary>
    ''' Only AND or OR, in any case and with surrounding spaces, can reach the SQL text. Any other
    ''' value, including an empty string, throws ArgumentException.
    ''' </summary>
    Private Shared Function LogicalOperator(ByVal stCriteria As String) As String
        Select Case stCriteria.Trim().ToUpperInvariant()
            Case "AND"
                Return "AND"
            Case "OR"
                Return "OR"
        End Select
        Throw New ArgumentException("Criteria must be AND or OR.", "stCriteria")
    End Function
End Class
End Namespace

' Reads and writes rows of tbl_EventDetails, each a dated and placed occurrence of an event type
' from tbl_Events, and searches those occurrences for individuals and for families. All SQL goes
' through the shared OleDbProvider helper. add and edit each build one of two column sets, chosen
' by isfromfamilyInfoEvent. delete only flags a row with del=1, and sel, IndiEventSel and
' FamEventSel all filter on Del=0, so those rows disappear from every read here. Each method
' writes its SQL into the one shared strSQL field before executing it, and exceptions go to
' ErrorLog.Log instead of being rethrown.
Namespace businessDB
Public Class tblEventDetails
    ''' <summary>
    ''' Holds the SQL text of the current call. Every method here that runs SQL assigns it fresh
    ''' before executing, so no statement depends on text left over from an earlier call.
    ''' </summary>
    Private Shared strSQL As String

    ''' <summary>
    ''' Inserts one event detail. With isfromfamilyInfoEvent the shorter column set is written, and
    ''' EventType, AddressID and EventDetailDesc are left to the table's defaults. On an exception
    ''' the error is logged and the function ends without a Return, so the caller receives 0.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblEventDetails, Optional ByVal isfromfamilyInfoEvent As Boolean = False) As Integer
        Try
            Dim params() As OleDb.OleDbParameter
            If isfromfamilyInfoEvent Then
                strSQL = "INSERT INTO tbl_EventDetails(EventDate, CauseOfEvent, PlaceID, EventID, DateFormat) "
                strSQL += "VALUES(@EventDate, @CauseOfEvent, @PlaceID, @EventID, @DateFormat)"
                ' OleDb binds parameters by position, not by name, so this array must follow the
                ' order of the placeholders in the VALUES list. An upper bound of 4 gives five
                ' slots for the five placeholders.
                params = New OleDb.OleDbParameter(4) {}
                params(0) = New OleDb.OleDbParameter("@EventDate", e.EventDate)
                params(1) = New OleDb.OleDbParameter("@CauseOfEvent", e.CauseOfEvent)
                params(2) = New OleDb.OleDbParameter("@PlaceID", e.PlaceID)
                params(3) = New OleDb.OleDbParameter("@EventID", e.EventID)
                params(4) = New OleDb.OleDbParameter("@DateFormat", e.DateFormat)
            Else
                strSQL = "INSERT INTO tbl_EventDetails(EventType, EventDate, CauseOfEvent, PlaceID, AddressID, EventID, DateFormat, EventDetailDesc) "
                strSQL += "VALUES(@EventType, @EventDate, @CauseOfEvent, @PlaceID, @AddressID, @EventID, @DateFormat, @EventDetailDesc)"
                params = New OleDb.OleDbParameter(7) {}
                params(0) = New OleDb.OleDbParameter("@EventType", e.EventType)
                params(1) = New OleDb.OleDbParameter("@EventDate", e.EventDate)
                params(2) = New OleDb.OleDbParameter("@CauseOfEvent", e.CauseOfEvent)
                params(3) = New OleDb.OleDbParameter("@PlaceID", e.PlaceID)
                params(4) = New OleDb.OleDbParameter("@AddressID", e.AddressId)
                params(5) = New OleDb.OleDbParameter("@EventID", e.EventID)
                params(6) = New OleDb.OleDbParameter("@DateFormat", e.DateFormat)
                params(7) = New OleDb.OleDbParameter("@EventDetailDesc", e.EventDetailDesc)
            End If
            ' The third argument is True here and False in edit. add hands back whatever the
            ' provider returns for this call.
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Updates the row identified by e.EventDetailID, using the same two column sets as add. A
    ''' family-event update therefore never touches EventType, AddressID or EventDetailDesc. Errors
    ''' are logged and not rethrown.
    ''' </summary>
    Public Shared Sub edit(ByVal e As businessInfo.tblEventDetails, Optional ByVal isfromfamilyInfoEvent As Boolean = False)
        Try
            Dim params() As OleDb.OleDbParameter
            If isfromfamilyInfoEvent Then
                strSQL = " UPDATE tbl_EventDetails SET " & _
                                " EventDate=@EventDate, CauseOfEvent=@CauseOfEvent," & _
                                " PlaceID=@PlaceID, EventID=@EventID, " & _
                                " DateFormat=@DateFormat " & _
                         " WHERE EventDetailID=@EventDetailID "

                ' Six slots. EventDetailID goes last because its WHERE placeholder follows every
                ' SET placeholder in the text, and binding is positional.
                params = New OleDb.OleDbParameter(5) {}
                params(0) = New OleDb.OleDbParameter("@EventDate", e.EventDate)
                params(1) = New OleDb.OleDbParameter("@CauseOfEvent", e.CauseOfEvent)
                params(2) = New OleDb.OleDbParameter("@PlaceID", e.PlaceID)
                params(3) = New OleDb.OleDbParameter("@EventID", e.EventID)
                params(4) = New OleDb.OleDbParameter("@DateFormat", e.DateFormat)
                params(5) = New OleDb.OleDbParameter("@EventDetailID", e.EventDetailID)
            Else
                strSQL = " UPDATE tbl_EventDetails SET " & _
                                " EventType=@EventType, EventDate=@EventDate, CauseOfEvent=@CauseOfEvent," & _
                                " PlaceID=@PlaceID, AddressID=@AddressID, " & _
                                " EventID=@EventID, " & _
                                " DateFormat=@DateFormat, " & _
                                " EventDetailDesc=@EventDetailDesc " & _
                         " WHERE EventDetailID=@EventDetailID"

                ' Nine slots: eight SET values in the text's placeholder order, then the WHERE
                ' key.
                params = New OleDb.OleDbParameter(8) {}
                params(0) = New OleDb.OleDbParameter("@EventType", e.EventType)
                params(1) = New OleDb.OleDbParameter("@EventDate", e.EventDate)
                params(2) = New OleDb.OleDbParameter("@CauseOfEvent", e.CauseOfEvent)
                params(3) = New OleDb.OleDbParameter("@PlaceID", e.PlaceID)
                params(4) = New OleDb.OleDbParameter("@AddresssID", e.AddressId)
                params(5) = New OleDb.OleDbParameter("@EventID", e.EventID)
                params(6) = New OleDb.OleDbParameter("@DateFormat", e.DateFormat)
                params(7) = New OleDb.OleDbParameter("@EventDetailDesc", e.EventDetailDesc)
                params(8) = New OleDb.OleDbParameter("@EventDetailID", e.EventDetailID)
            End If
            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Soft delete. The row stays in the table with del set to 1, and each select in this class
    ''' skips it through its Del=0 filter.
    ''' </summary>
    Public Shared Sub delete(ByVal EventDetailID As Integer)
        ' The ID is an Integer, so concatenating it into the SQL can only add digits.
        strSQL = "UPDATE tbl_EventDetails SET del=1 WHERE EventDetailID=" & EventDetailID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new object even when no row matches, so a missing or deleted ID gives default
    ''' field values instead of Nothing. Nothing comes back only after a logged exception.
    ''' </summary>
    Public Shared Function sel(ByVal EventDetailID As Integer) As businessInfo.tblEventDetails
        strSQL = "SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & EventDetailID
        Dim objReader As OleDb.OleDbDataReader
        Try
            Dim e As New businessInfo.tblEventDetails

            objReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If objReader.Read Then
                ' Only EventType is checked for DBNull and mapped to an empty string. The next
                ' four columns are copied as read, and DateFormat, AddressID and EventDetailDesc
                ' are not loaded at all.
                e.EventType = IIf(IsDBNull(objReader("EventType")), "", objReader("EventType"))
                e.EventDate = objReader("EventDate")
                e.CauseOfEvent = objReader("CauseOfEvent")
                e.PlaceID = objReader("PlaceID")
                e.EventID = objReader("EventID")
            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' objReader is still Nothing if ExecuteOleDbDataReader threw, hence the check before
            ' closing.
            If objReader IsNot Nothing Then objReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists individuals whose events match one or two EventType search terms. The join runs from
    ''' tbl_Events to tbl_EventDetails, then through the tbl_IndividualEvents link to the individual
    ''' and their personal name. It keeps only rows where every table's Del is 0 and the name is the
    ''' default one. DISTINCT collapses repeats of the same person, description and name.
    ''' </summary>
    Public Shared Function IndiEventSel(Optional ByVal stCriteria As String = "", Optional stSearch1 As String = "", _
                                                Optional ByVal stSearch2 As String = "") As DataSet
        strSQL = "SELECT DISTINCT IR.IndividualRecordID, E.Description + ' ' + ED.EventType AS Description, PN.PersonalNameID , PN.Surname + ', ' + PN.GivenName AS Fullname" & _
                 " FROM tbl_Events AS E INNER JOIN ((tbl_IndividualRecords AS IR INNER JOIN (tbl_EventDetails AS ED" & _
                 " INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID=IE.EventDetailID)" & _
                 " ON IR.IndividualRecordID=IE.IndividualRecordID) INNER JOIN tbl_PersonalName AS PN" & _
                 " ON IR.IndividualRecordID=PN.IndividualRecordID) ON E.EventID=ED.EventID" & _
                 " WHERE (E.Del=0 AND IR.Del=0 AND ED.Del=0 AND IE.Del=0 AND PN.Del=0) AND PN.isdefault=True " & _
            " "
        Dim objData As DataSet
        Dim params() As OleDb.OleDbParameter
        ' With no stCriteria, only stSearch1 is used. Otherwise stCriteria sits between two LIKE
        ' tests: stCriteria "OR" yields (ED.EventType LIKE '%' + @EventType1 + '%' OR ED.EventType
        ' LIKE '%' + @EventType2 + '%'). An empty search term becomes '%%', which matches any
        ' non-null EventType.
        If stCriteria = "" Then
            params = New OleDb.OleDbParameter(0) {}
            params(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            strSQL &= "AND (ED.EventType LIKE '%' + @EventType1  + '%')"
        Else
            params = New OleDb.OleDbParameter(1) {}
            params(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            params(1) = New OleDb.OleDbParameter("@EventType2", stSearch2)
            strSQL &= "AND (ED.EventType LIKE '%' + @EventType1  + '%' "
            strSQL &= stCriteria & " ED.EventType LIKE '%' + @EventType2  + '%')"
        End If
        Try
            objData = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        ' objData stays Nothing when the query throws, so callers get Nothing after a logged
        ' error.
        Return objData
    End Function

    ''' <summary>
    ''' Same search as IndiEventSel, but over family events. Each matching tbl_FamilyEvents row
    ''' leads to its family record, then through tbl_SpouseToFamilyLink to each linked spouse and
    ''' that spouse's default name. One family event can therefore produce one row per spouse.
    ''' </summary>
    Public Shared Function FamEventSel(Optional ByVal stCriteria As String = "", Optional stSearch1 As String = "", _
                                            Optional ByVal stSearch2 As String = "") As DataSet
        strSQL = "SELECT DISTINCT IR.IndividualRecordID, E.Description + ' ' + ED.EventType AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname" & _
                 " FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID)" & _
                 " INNER JOIN ((tbl_FamilyRecords AS FR INNER JOIN ((tbl_Events AS E" & _
                 " INNER JOIN tbl_EventDetails AS ED ON E.EventID=ED.EventID)" & _
                 " INNER JOIN tbl_FamilyEvents AS FE ON ED.EventDetailID=FE.EventDetailID)" & _
                 " ON FR.FamilyRecordID=FE.FamilyRecordID) INNER JOIN tbl_SpouseToFamilyLink AS STFL" & _
                 " ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID" & _
                 " WHERE (IR.Del=0 AND PN.Del=0 AND FR.Del=0 AND E.Del=0 AND ED.Del=0 AND FE.Del=0 AND STFL.Del=0) AND PN.isDefault=True "
        Dim objData As DataSet
        Dim params() As OleDb.OleDbParameter
        ' The stCriteria handling matches IndiEventSel. Both parameters are positional and must
        ' stay in the order @EventType1, @EventType2.
        If stCriteria = "" Then
            params = New OleDb.OleDbParameter(0) {}
            params(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            strSQL &= "AND (ED.EventType LIKE '%' + @EventType1  + '%')"
        Else
            params = New OleDb.OleDbParameter(1) {}
            params(0) = New OleDb.OleDbParameter("@EventType1", stSearch1)
            params(1) = New OleDb.OleDbParameter("@EventType2", stSearch2)
            strSQL &= "AND (ED.EventType LIKE '%' + @EventType1  + '%' "
            strSQL &= stCriteria & " ED.EventType LIKE '%' + @EventType2  + '%')"
        End If
        Try
            objData = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return objData
    End Function

End Class
End Namespace

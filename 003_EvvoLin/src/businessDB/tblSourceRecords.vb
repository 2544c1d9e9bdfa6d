' Data access for the tbl_SourceRecords table, over OLE DB through the shared OleDbProvider
' helper. It inserts, updates, soft-deletes and reads source records, mapping them to and from
' businessInfo.tblSourceRecords objects. It also gathers the individuals, events and attributes
' that cite a source through tbl_SourceCitation into one table. All methods are Shared and write
' their SQL into one shared field before running it, so nothing else carries over between calls.
' Failures are passed to BusinessRules.errProvider or ErrorLog.Log rather than rethrown.
Imports EvvoLin.businessInfo
Imports System.Data.OleDb

Namespace businessDB

    Public Class tblSourceRecords
        ''' <summary>
        ''' Holds the SQL text of the current call; every method assigns it before executing, so its
        ''' value only matters within a single call.
        ''' </summary>
        Private Shared strSQL As String


        ''' <summary>
        ''' Inserts one source record and returns whatever ExecuteOleDbCommand gives back when its
        ''' third argument is True. If an exception is caught, the message goes to errProvider and
        ''' the function ends without a Return, so the caller gets 0.
        ''' </summary>
        Public Shared Function add(ByVal e As businessInfo.tblSourceRecords) As Integer
            strSQL = "INSERT INTO tbl_SourceRecords(DataEvent, DataEventDate, DataEventPlace, DataAgency, SourceOriginator, [Title], [Abbr], PublicationFacts, Category, [Text], SourceRecordIDRef) "
            strSQL &= "VALUES(@DataEvent, @DataEventDate, @DataEventPlace, @DataAgency, @SourceOriginator, @Title, @Abbr, @PublicationFacts, @Category, @Text, @SourceRecordIDRef) "

            Try
                ' OLE DB binds parameters by position, not by name, so these eleven entries
                ' (indices 0 to 10) must stay in the same order as the VALUES list above.
                Dim param(10) As OleDbParameter
                param(0) = New OleDbParameter("@DataEvent", e.DataEvent)
                param(1) = New OleDbParameter("@DataEventDate", e.DataEventDate)
                param(2) = New OleDbParameter("@DataEventPlace", e.DataEventPlace)
                param(3) = New OleDbParameter("@DataAgency", e.DataAgency)
                param(4) = New OleDbParameter("@SourceOriginator", e.SourceOriginator)
                param(5) = New OleDbParameter("@Title", e.Title)
                param(6) = New OleDbParameter("@Abbr", e.Abbr)
                param(7) = New OleDbParameter("@PublicationFacts", e.PublicationFacts)
                param(8) = New OleDbParameter("@Category", e.Category)
                param(9) = New OleDbParameter("@Text", e.Text)
                param(10) = New OleDbParameter("@SourceRecordIDRef", e.SourceRecordIDRef)
                Return OleDbProvider.ExecuteOleDbCommand(strSQL, param, True)
            Catch ex As Exception
                BusinessRules.errProvider(ex.Message)
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Overwrites the ten data columns of the row matching e.SourceRecordID; SourceRecordIDRef
        ''' is not touched. Errors are reported through errProvider, as in add.
        ''' </summary>
        Public Shared Sub edit(ByVal e As businessInfo.tblSourceRecords)
            strSQL = "UPDATE tbl_SourceRecords SET DataEvent=@DataEvent,DataEventDate=@DataEventDate,DataEventPlace=@DataEventPlace,DataAgency=@DataAgency,SourceOriginator=@SourceOriginator,[Title]=@Title,[Abbr]=@Abbr,PublicationFacts=@PublicationFacts,Category=@Category,[Text]=@Text WHERE SourceRecordID=@SourceRecordID"

            Try
                Dim param(10) As OleDbParameter
                param(0) = New OleDbParameter("@DataEvent", e.DataEvent)
                param(1) = New OleDbParameter("@DataEventDate", e.DataEventDate)
                param(2) = New OleDbParameter("@DataEventPlace", e.DataEventPlace)
                param(3) = New OleDbParameter("@DataAgency", e.DataAgency)
                param(4) = New OleDbParameter("@SourceOriginator", e.SourceOriginator)
                param(5) = New OleDbParameter("@Title", e.Title)
                param(6) = New OleDbParameter("@Abbr", e.Abbr)
                param(7) = New OleDbParameter("@PublicationFacts", e.PublicationFacts)
                param(8) = New OleDbParameter("@Category", e.Category)
                param(9) = New OleDbParameter("@Text", e.Text)
                ' The key parameter comes last because @SourceRecordID is the last placeholder in
                ' the statement, after the ten SET placeholders.
                param(10) = New OleDbParameter("@SourceRecordID", e.SourceRecordID)
                OleDbProvider.ExecuteOleDbCommand(strSQL, param, False)
            Catch ex As Exception
                BusinessRules.errProvider(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Soft delete: the row stays in the table with del set to 1, and the read queries in this
        ''' class skip it by filtering on Del = 0.
        ''' </summary>
        Public Shared Sub delete(ByVal SourceRecordID As Integer)
            strSQL = "UPDATE tbl_SourceRecords SET del=1 WHERE SourceRecordID=" & SourceRecordID
            Try
                OleDbProvider.ExecuteOleDbCommand(strSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Loads one non-deleted record by ID, with each NULL column turned into an empty string.
        ''' Category and SourceRecordIDRef are not selected, so those properties are left unset. If
        ''' no row matches, an object with no fields filled is returned. After a caught exception
        ''' the function returns Nothing.
        ''' </summary>
        Public Shared Function sel(ByVal SourceRecordID As Integer) As businessInfo.tblSourceRecords
            strSQL = " SELECT SourceRecordID, " _
                     & " DataEvent, DataEventDate, DataEventPlace, DataAgency, " _
                     & " SourceOriginator, [Title], [Abbr], PublicationFacts, [Text] " _
                     & " FROM tbl_SourceRecords " _
                     & " WHERE tbl_SourceRecords.Del = 0 AND SourceRecordID = " & SourceRecordID _
                     & " Order By [Title] "

            Dim re As New businessInfo.tblSourceRecords
            ' Left unassigned so the Finally block can tell whether the reader was ever opened
            ' before closing it.
            Dim dt As OleDbDataReader
            Try
                dt = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                If dt.Read Then
                    re.DataEvent = IIf(IsDBNull(dt("DataEvent")), "", dt("DataEvent"))
                    re.DataEventDate = IIf(IsDBNull(dt("DataEventDate")), "", dt("DataEventDate"))
                    re.DataEventPlace = IIf(IsDBNull(dt("DataEventPlace")), "", dt("DataEventPlace"))
                    re.DataAgency = IIf(IsDBNull(dt("DataAgency")), "", dt("DataAgency"))
                    re.SourceOriginator = IIf(IsDBNull(dt("SourceOriginator")), "", dt("SourceOriginator"))
                    re.Title = IIf(IsDBNull(dt("Title")), "", dt("Title"))
                    re.Abbr = IIf(IsDBNull(dt("Abbr")), "", dt("Abbr"))
                    re.PublicationFacts = IIf(IsDBNull(dt("PublicationFacts")), "", dt("PublicationFacts"))
                    re.Text = IIf(IsDBNull(dt("Text")), "", dt("Text"))
                End If
                ' The returned reference is taken here, before Finally sets re to Nothing, so the
                ' caller still receives the filled object.
                Return re
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                re = Nothing
                If dt IsNot Nothing Then dt.Close()
            End Try
        End Function

        ''' <summary>
        ''' Lists non-deleted records with a non-empty Title and Category 2, sorted by Title in
        ''' descending order, returning only the ID, agency, originator and title columns.
        ''' </summary>
        Public Shared Function sel() As DataSet
            strSQL = " SELECT SourceRecordID, " _
                      & " DataAgency, SourceOriginator, [Title] " _
                      & " FROM tbl_SourceRecords " _
                      & " WHERE len([Title]) > 0 AND tbl_SourceRecords.del = 0 AND [Category] = 2" _
                      & " Order By [Title] Desc"

            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Returns a DataSet whose single row holds the count of non-deleted records in the column
        ''' CountNum.
        ''' </summary>
        Public Shared Function SourceCount() As DataSet
            Try
                strSQL = "Select Distinct Count(SourceRecordID) as CountNum from tbl_SourceRecords Where Del=0"
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Looks up a non-deleted record whose Title and Text both match exactly, and returns its
        ''' SourceRecordID, or 0 when nothing matches.
        ''' </summary>
        Public Shared Function sel(ByVal stTitle As String, ByVal stText As String) As Integer
            strSQL = "SELECT SourceRecordID FROM tbl_SourceRecords WHERE Del=0 AND Title=@Title AND Text=@Text"
            Dim count As String
            Dim dr As OleDbDataReader
            Try
                Dim param(1) As OleDbParameter
                ' count is a String, so 0 is held as "0". A matching ID such as 42 is stored as
                ' "42" and converted back to the Integer 42 on return.
                count = 0
                param(0) = New OleDbParameter("@Title", stTitle)
                param(1) = New OleDbParameter("@Text", stText)
                ' The parameter order, Title and then Text, matches the order of the placeholders
                ' in the WHERE clause.
                dr = OleDbProvider.ExecuteOleDbDataReader(strSQL, param)
                If dr.Read Then
                    count = dr("SourceRecordID")
                End If
                Return count
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                If dr IsNot Nothing Then dr.Close()
            End Try
        End Function

        ''' <summary>
        ''' Builds one query per owner type. Each query finds the individuals linked to a source
        ''' through non-deleted citations and uses only the default personal name. On error it
        ''' returns an empty DataTable, so callers' loops simply add no rows.
        ''' </summary>
        Private Shared Function SourceRecordSel(ByVal SourceRecordID As Integer, ByVal Ownertype As OwnerType, ByVal tableIndex As Integer) As DataTable
            Select Case Ownertype
                Case OwnerType.IndRec
                    ' Citations of type IndRec point straight at an individual, so OwnerID is
                    ' joined to IndividualRecordID.
                    strSQL = " SELECT tbl_PersonalName.IndividualRecordID, tbl_PersonalName.Fullname " _
                        & " FROM tbl_SourceCitation INNER JOIN tbl_PersonalName ON tbl_SourceCitation.OwnerID = tbl_PersonalName.IndividualRecordID " _
                        & " WHERE tbl_SourceCitation.OwnerType = 'IndRec' AND tbl_PersonalName.isDefault = True AND " _
                        & " tbl_SourceCitation.Del = 0 AND tbl_PersonalName.Del = 0 AND tbl_SourceCitation.SourceRecordID = " & SourceRecordID
                Case OwnerType.IndEve
                    ' For IndEve, OwnerID is an IndividualEventID. The joins go from that event to
                    ' its person and, through tbl_EventDetails, to tbl_events, where the
                    ' Description text comes from.
                    strSQL = " SELECT tbl_PersonalName.IndividualRecordID, tbl_PersonalName.Fullname, tbl_SourceCitation.OwnerType, tbl_events.Description " _
                             & " FROM (tbl_EventDetails INNER JOIN ((tbl_IndividualEvents INNER JOIN tbl_PersonalName ON " _
                             & " tbl_IndividualEvents.IndividualRecordID = tbl_PersonalName.IndividualRecordID) INNER JOIN tbl_SourceCitation ON " _
                             & " tbl_IndividualEvents.IndividualEventID = tbl_SourceCitation.OwnerID) ON " _
                             & " tbl_EventDetails.EventDetailID = tbl_IndividualEvents.EventDetailID) INNER JOIN tbl_events ON " _
                             & " tbl_EventDetails.EventID = tbl_events.EventID " _
                             & " WHERE tbl_SourceCitation.OwnerType = 'IndEve' AND tbl_PersonalName.isDefault = True AND " _
                             & " tbl_SourceCitation.Del = 0 AND tbl_PersonalName.Del = 0 AND tbl_EventDetails.Del = 0 AND " _
                             & " tbl_events.Del = 0 AND tbl_IndividualEvents.Del = 0 AND tbl_SourceCitation.SourceRecordID = " & SourceRecordID
                Case OwnerType.IndAtt
                    ' For IndAtt, OwnerID is an IndividualAttributeID. The join path matches
                    ' IndEve but goes through tbl_IndividualAttributes instead.
                    strSQL = " SELECT tbl_PersonalName.IndividualRecordID, tbl_PersonalName.Fullname, tbl_SourceCitation.OwnerType, tbl_events.Description " _
                             & " FROM (((tbl_EventDetails INNER JOIN tbl_events ON tbl_EventDetails.EventID = tbl_events.EventID) INNER JOIN " _
                             & " tbl_IndividualAttributes ON tbl_EventDetails.EventDetailID = tbl_IndividualAttributes.EventDetailID) " _
                             & " INNER JOIN tbl_PersonalName ON tbl_IndividualAttributes.IndividualRecordID = tbl_PersonalName.IndividualRecordID) " _
                             & " INNER JOIN tbl_SourceCitation ON tbl_IndividualAttributes.IndividualAttributeID = tbl_SourceCitation.OwnerID " _
                             & " WHERE tbl_SourceCitation.OwnerType = 'IndAtt' AND tbl_PersonalName.isDefault = True AND " _
                             & " tbl_SourceCitation.Del = 0 AND tbl_PersonalName.Del = 0 AND tbl_EventDetails.Del = 0 AND " _
                             & " tbl_events.Del = 0 AND tbl_IndividualAttributes.Del = 0 AND tbl_SourceCitation.SourceRecordID = " & SourceRecordID
            End Select

            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False).Tables(0)
            Catch ex As Exception
                ErrorLog.Log(ex)
                Return New DataTable()
            End Try
        End Function

        ''' <summary>
        ''' Merges the three owner-type results into one table with the columns ID, FullName and
        ''' Details. Rows come from direct citations first, then events, then attributes, so a
        ''' person cited in several ways appears once per citation.
        ''' </summary>
        Public Shared Function SourceRecordSel(ByVal SourceRecordID As Integer) As DataTable
            Dim dt As New DataTable("SourceCitation")
            dt.Columns.Add("ID", GetType(System.Int32))
            dt.Columns.Add("FullName", GetType(System.String))
            dt.Columns.Add("Details", GetType(System.String))

            For Each dr As DataRow In SourceRecordSel(SourceRecordID, OwnerType.IndRec, 0).Rows
                ' Direct citations carry no event description, so Details gets the fixed text
                ' "Individual Record".
                dt.Rows.Add(dr.Item("IndividualRecordID"), dr.Item("FullName"), "Individual Record")
            Next

            For Each dr As DataRow In SourceRecordSel(SourceRecordID, OwnerType.IndEve, 1).Rows
                dt.Rows.Add(dr.Item("IndividualRecordID"), dr.Item("FullName"), dr.Item("Description"))
            Next

            For Each dr As DataRow In SourceRecordSel(SourceRecordID, OwnerType.IndAtt, 2).Rows
                dt.Rows.Add(dr.Item("IndividualRecordID"), dr.Item("FullName"), dr.Item("Description"))
            Next

            Return dt
        End Function

        ''' <summary>
        ''' Checks tbl_SourceCitation, not tbl_SourceRecords: it returns True when at least one
        ''' non-deleted citation refers to the ID. After a caught exception the function returns
        ''' False.
        ''' </summary>
        Public Shared Function isSourceRecordExists(ByVal SourceRecordID As Integer) As Boolean
            strSQL = " SELECT SourceRecordID FROM tbl_SourceCitation " _
                     & " WHERE tbl_SourceCitation.del = 0 AND tbl_SourceCitation.SourceRecordID = " & SourceRecordID
            Try
                Dim re As Boolean = False
                Dim dt As OleDbDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                ' Only the first row matters, so one successful Read is enough to answer True.
                If dt.Read Then
                    re = True
                End If
                dt.Close()
                Return re
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
            End Try
        End Function
    End Class

End Namespace

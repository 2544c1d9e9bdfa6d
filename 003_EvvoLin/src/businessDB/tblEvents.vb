' Maintains the catalogue of event types in tbl_Events: description, tag, the isFamily,
' isIndividual and isAttribute flags, and a display symbol. It also supplies filtered lists of
' those types. Writes go through parameterised OleDbProvider commands, and delete only sets del=1.
' The fixed-SQL reads all exclude such rows, so a deleted type drops out of them and its
' description becomes free again for isEventDescExists. getEventTag turns a combo box choice into
' a tag, falling back to sel when nothing is selected. Errors are logged and not rethrown, so
' functions return Nothing, 0 or False after a failure.
Namespace businessDB
Public Class tblEvents
    ''' <summary>
    ''' Shared SQL text. Each method that builds its own SQL assigns it before use, and selRpt's
    ''' parameter of the same name hides this field inside that method.
    ''' </summary>
    Private Shared strSQL As String

    ''' <summary>
    ''' Add - Add a record into tblEvents 
    ''' </summary>
    ''' <param name="e">tblEvents class</param>
    ''' <returns>Integer value</returns>
    Public Shared Function add(ByVal e As businessInfo.tblEvents) As Integer
        strSQL = "INSERT INTO tbl_Events(Description, Tag, isFamily, isIndividual, isAttribute) "
        strSQL += "VALUES(@Description, @Tag, @isFamily, @isIndividual, @isAttribute)"
        Try
            ' Five parameters in the order of the VALUES placeholders, since OleDb matches them by
            ' position. On an exception the function ends without a Return and yields 0.
            Dim params(4) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@Description", e.Description)
            params(1) = New OleDb.OleDbParameter("@Tag", e.Tag)
            params(2) = New OleDb.OleDbParameter("@isFamily", e.isFamily)
            params(3) = New OleDb.OleDbParameter("@isIndividual", e.isIndividual)
            params(4) = New OleDb.OleDbParameter("@isAttribute", e.isAttribute)
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Edit - Edit a record in tblEvents
    ''' </summary>
    ''' <param name="e">tblEvents class</param>
    Public Shared Sub edit(ByVal e As businessInfo.tblEvents)
        ' Tag is not in the SET list, so editing a type never changes its tag. The symbol is
        ' changed by the separate overload below.
        strSQL = "UPDATE tbl_Events " & _
                            "SET " & _
                                "Description=@Description," & _
                                "isFamily=@isFamily," & _
                                "isIndividual=@isIndividual," & _
                                "isAttribute=@isAttribute " & _
                         "WHERE " & _
                            "EventID=@EventID"
        Try
            ' @EventID is last because the WHERE placeholder follows the four SET placeholders.
            Dim params(4) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@Description", e.Description)
            params(1) = New OleDb.OleDbParameter("@isFamily", e.isFamily)
            params(2) = New OleDb.OleDbParameter("@isIndividual", e.isIndividual)
            params(3) = New OleDb.OleDbParameter("@isAttribute", e.isAttribute)
            params(4) = New OleDb.OleDbParameter("@EventID", e.EventID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Edit - Edit the symbol of a record in tblEvents
    ''' </summary>
    ''' <param name="EventID">integer value</param>
    ''' <param name="symbol">string value</param>
    Public Shared Sub edit(ByVal EventID As Integer, ByVal symbol As String)
        ' Changes only Symbol and leaves every other column as it is.
        strSQL = "UPDATE tbl_Events " & _
                            "SET " & _
                         "Symbol=@symbol " & _
                         "WHERE EventID=@EventID"
        Try
            ' OleDb binds by position, so the symbol must stay before the ID.
            Dim params(1) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@Symbol", symbol)
            params(1) = New OleDb.OleDbParameter("@EventId", EventID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Delete - Delete a record in tblEvents
    ''' </summary>
    ''' <param name="EventID">Integer Value</param>
    Public Shared Sub delete(ByVal EventID As Integer)
        ' Soft delete. The Integer ID is concatenated directly and can only contribute digits.
        strSQL = "UPDATE tbl_Events SET del=1 WHERE EventID=" & EventID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the caller's SQL as given and returns its DataSet, or Nothing after a logged error. No
    ''' Del filter is added here.
    ''' </summary>
    Public Shared Function selRpt(ByVal strSQL As String) As DataSet
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sel - Get information from tblEvents
    ''' </summary>
    ''' <param name="EventID">Integer Value</param>
    ''' <returns>tblEvents Class</returns>
    Public Shared Function sel(ByVal EventID As Integer) As businessInfo.tblEvents
        ' Returns a filled object when the ID matches a non-deleted row, otherwise a new default
        ' object. EventID is not copied back from the row and Symbol is not loaded.
        strSQL = "SELECT * FROM tbl_Events WHERE Del=0 AND EventID=" & EventID
        Dim objReader As OleDb.OleDbDataReader
        Dim e As New businessInfo.tblEvents
        Try
            objReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If objReader.Read Then
                e.Description = objReader("Description")
                e.Tag = objReader("Tag")
                e.isFamily = objReader("isFamily")
                e.isIndividual = objReader("isIndividual")
                e.isAttribute = objReader("isAttribute")
            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If objReader IsNot Nothing Then objReader.Close()
            ' The Return value is already taken before Finally runs, so clearing the local e does
            ' not clear the object the caller receives.
            e = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sel - Get information from tblEvents
    ''' </summary>
    ''' <param name="Tag">string value</param>
    ''' <returns>tblEvents Class</returns>
    Public Shared Function sel(ByVal Tag As String) As businessInfo.tblEvents
        ' Looks up a type by tag, and with duplicate tags only the first row read is used. If(Tag,
        ' "") turns a Nothing argument into an empty string, so the parameter always has a value.
        strSQL = "SELECT * FROM tbl_Events WHERE Del=0 AND Tag = @Tag "
        Dim objReader As OleDb.OleDbDataReader
        Dim e As New businessInfo.tblEvents
        Try
            Dim params(0) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@Tag", If(Tag, ""))
            objReader = OleDbProvider.ExecuteOleDbDataReader(strSQL, params)
            Dim Symbol As String = String.Empty
            If objReader.Read Then
                e.EventID = objReader("EventID")
                e.Description = objReader("Description")
                ' A DBNull Symbol becomes an empty string. Tag and the three flags are not loaded
                ' by this overload.
                e.Symbol = IIf(IsDBNull(objReader("Symbol")), "", objReader("Symbol"))
            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            objReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' isEventDescExists - Check if another record already has this description
    ''' </summary>
    ''' <param name="EventID">integer value</param>
    ''' <param name="Description">string value</param>
    ''' <returns>Boolean value</returns>
    Public Shared Function isEventDescExists(ByVal EventID As Integer, ByVal Description As String) As Boolean
        strSQL = "SELECT EventID FROM tbl_Events WHERE [Description]=@Description AND Del=False "
        Dim objReader As OleDb.OleDbDataReader
        Try
            Dim params(0) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@Description", Description)
            ' The query has no ORDER BY, so the row read first is whichever the provider returns
            ' first.
            objReader = OleDbProvider.ExecuteOleDbDataReader(strSQL, params)

            Dim isExists As Boolean = False
            If objReader.Read Then
                ' Only the first row with this description is compared. A match on the record's
                ' own EventID is not a clash, so saving an unchanged description passes. Deleted rows
                ' do not count, so a deleted type's description can be added again.
                If objReader("EventID") <> EventID Then
                    isExists = True
                ElseIf objReader("EventID") = EventID Then
                    isExists = False
                End If
            End If
            ' No matching row leaves isExists False, and after a logged exception the function
            ' also returns False.
            Return isExists
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If objReader IsNot Nothing Then objReader.Close()
            objReader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a filter over event types. EventOption decides the EVEN rows: RegisteredTags drops
    ''' them, NotRegisteredTags keeps only them, and ShowAll adds nothing. RESI is then either
    ''' required or excluded, so NotRegisteredTags with onlyResi gives Tag = "EVEN" AND TAG =
    ''' "RESI", an empty result.
    ''' </summary>
    Public Shared Function Events_Sel(Optional ByVal OwnerType As OwnerType = OwnerType.None, _
                                        Optional ByVal EventOption As EventOption = EventOption.ShowAll, _
                                            Optional ByVal onlyResi As Boolean = False) As DataSet
        Dim strTag As String = String.Empty
        strTag = ""
        Select Case EventOption
            Case EventOption.ShowAll
            Case EventOption.RegisteredTags
                strTag = "AND Tag <> ""EVEN"" "
            Case EventOption.NotRegisteredTags
                strTag = "AND Tag = ""EVEN"" "
        End Select

        ' One of these two clauses is appended in every case, so no call returns RESI rows
        ' together with other tags.
        If onlyResi = True Then
            strTag &= "AND TAG = ""RESI"" "
        Else
            strTag &= "AND TAG <> ""RESI"" "
        End If

        ' OwnerType picks which flag must be true. Individual records and events share
        ' isIndividual, and family records and events share isFamily. Concatenating True writes
        ' the text True into the SQL, as in isIndividual = True AND TAG <> "RESI".
        Select Case OwnerType
            Case OwnerType.None
                strSQL = " SELECT EventID, Tag, Description, Symbol, ReportSel  FROM tbl_Events WHERE Del=0 " & strTag
            Case OwnerType.IndRec, OwnerType.IndEve
                strSQL = "SELECT EventID, Tag, Description, Symbol, ReportSel  FROM tbl_Events WHERE Del=0 AND isIndividual = " & True & _
                         " " & strTag
            Case OwnerType.FamRec, OwnerType.FamEve
                strSQL = " SELECT EventID, Tag, Description, Symbol, ReportSel  FROM tbl_Events WHERE Del=0 AND isFamily = " & True & _
                    " " & strTag
            Case OwnerType.IndAtt
                strSQL = " SELECT EventID, Tag, Description, Symbol, ReportSel  FROM tbl_Events WHERE Del=0 AND isAttribute = " & True & _
                    " " & strTag
        End Select

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' ListEvents - Generate a dataset of records of EVENTS
    ''' </summary>
    ''' <returns>DataSet</returns>
    Public Shared Function ListEvents() As DataSet
        ' Returns only ID, description and tag of non-deleted types, ordered by EventID.
        strSQL = "SELECT EventID,Description,Tag FROM tbl_Events WHERE del=0 order by EventID "
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the first event with the given tag for one individual. The RIGHT JOIN to tbl_Places
    ''' keeps details with no place, which give a DBNull Address. IndividualRecordID is concatenated
    ''' as digits, while the tag goes in as the single parameter.
    ''' </summary>
    Public Shared Function Events_Sel(ByVal Tag As String, ByVal IndividualRecordID As Integer) As businessInfo.tblIndividualEvents
        strSQL = " SELECT IndividualEventID, tbl_EventDetails.EventDetailID, tbl_EventDetails.EventDate, " & _
                    " PlaceName AS Address " & _
                    " FROM (tbl_Places RIGHT JOIN (tbl_Events INNER JOIN tbl_EventDetails ON " & _
                    " tbl_Events.EventID = tbl_EventDetails.EventID) ON tbl_Places.PlaceID = tbl_EventDetails.PlaceID) " & _
                    " INNER JOIN tbl_IndividualEvents ON tbl_EventDetails.EventDetailID = tbl_IndividualEvents.EventDetailID " & _
                    " WHERE tbl_IndividualEvents.del = 0 AND tbl_Events.del = 0 AND " & _
                    " tbl_EventDetails.del = 0 AND tbl_IndividualEvents.IndividualRecordID = " & IndividualRecordID & _
                    " AND tbl_Events.Tag = @Tag "

        Dim e As New businessInfo.tblIndividualEvents
        Dim objRdr As OleDb.OleDbDataReader
        Try
            Dim params(0) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@Tag", If(Tag, ""))
            objRdr = OleDbProvider.ExecuteOleDbDataReader(strSQL, params)
            If objRdr.Read Then
                ' DBNull values become 0 or an empty string. EventDetailID is selected but not
                ' copied onto e.
                e.IndividualEventID = IIf(IsDBNull(objRdr("IndividualEventID")), 0, objRdr("IndividualEventID"))
                e.EventDate = IIf(IsDBNull(objRdr("EventDate")), "", objRdr("EventDate"))
                e.Address = IIf(IsDBNull(objRdr("Address")), "", objRdr("Address"))
            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            objRdr.Close()
            ' As in sel, clearing e after the Return is evaluated does not change the returned
            ' object.
            e = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the selected item's col3 value when there is a selection. Otherwise cboEvent.Tag is
    ''' used: zero or less gives an empty string, and a positive value is passed to sel and the
    ''' loaded row's tag is returned.
    ''' </summary>
    Public Shared Function getEventTag(ByVal cboEvent As MTGCComboBox, ByVal EventID As Integer) As String
        Dim eventTag As String = String.Empty
        If cboEvent.SelectedItem Is Nothing Then
            If CShort(cboEvent.Tag) > 0 Then
                Dim c As businessInfo.tblEvents = New businessInfo.tblEvents()
                c = businessDB.tblEvents.sel(cboEvent.Tag)
                eventTag = c.Tag
            End If
        Else
            eventTag = cboEvent.SelectedItem.col3
        End If
        Return eventTag
    End Function

    ''' <summary>
    ''' Returns a Collection of tblEvents objects carrying Tag and Symbol, one per non-deleted row
    ''' with one of the four listed tags. A DBNull symbol leaves Symbol at the object's default.
    ''' </summary>
    Public Shared Function getSymbols() As Collection
        strSQL = "SELECT Tag, Symbol FROM tbl_Events WHERE Del=0 AND tag in ('BIRT','CHR','DEAT','BURI')"
        Dim objReader As OleDb.OleDbDataReader
        Dim SymbolList As Collection = New Collection
        Dim indivEvents As businessInfo.tblEvents
        Try
            objReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            Do While objReader.Read
                indivEvents = New businessInfo.tblEvents
                indivEvents.Tag = objReader("Tag")
                If Not IsDBNull(objReader("Symbol")) Then
                    indivEvents.Symbol = objReader("Symbol")
                End If
                SymbolList.Add(indivEvents)
            Loop
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try

        ' If reading fails midway, the error is logged and the items gathered so far are still
        ' returned.
        Return SymbolList
    End Function
End Class
End Namespace

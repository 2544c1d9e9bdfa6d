' Reads and writes family-level event rows in tbl_FamilyEvents, each pointing to a
' tbl_EventDetails row that links to an event type in tbl_Events and optionally to a place in
' tbl_Places. Every method builds its SQL and hands it to OleDbProvider; failures are logged
' through ErrorLog and functions then return their type's default. Rows are removed by setting Del
' to 1, and every read of tbl_FamilyEvents filters on Del = 0. Event tags fall into a marriage
' group and an annulment/divorce group, which the selectors use to filter queries or fill a combo
' box.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports EvvoLin.businessInfo
Imports MTGCComboBox
Namespace businessDB


Public Class tblFamilyEvents
    Private Shared strSQL As String


    ''' <summary>
    ''' OleDb binds parameters by position rather than by name, so p must list values in the same
    ''' order as the placeholders in VALUES. The Integer returned is whatever ExecuteOleDbCommand
    ''' gives back with its flag set to True, or 0 if the insert throws and is logged.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblFamilyEvents) As Integer
        strSQL = "INSERT INTO tbl_FamilyEvents(EventDescription, FamilyRecordID, EventDetailID) "
        strSQL &= "VALUES(@EventDescription, @FamilyRecordID, @EventDetailID)"

        Try
            Dim p(2) As OleDbParameter
            p(0) = New OleDbParameter("@EventDescription", e.EventDescription)
            p(1) = New OleDbParameter("@FamilyRecordID", e.FamilyRecordID)
            p(2) = New OleDbParameter("@EventDetailID", e.EventDetailID)

            Return OleDbProvider.ExecuteOleDbCommand(strSQL, p, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Sub edit(ByVal e As businessInfo.tblFamilyEvents)
        strSQL = "UPDATE tbl_FamilyEvents SET EventDescription=@EventDescription,FamilyRecordID=@FamilyRecordID,EventDetailID=@EventDetailID WHERE FamilyEventID=@FamilyEventID"
        Try
            ' @FamilyEventID is added last because its placeholder is the last one, in the WHERE
            ' clause; reordering the array would bind values to the wrong columns.
            Dim p(3) As OleDbParameter
            p(0) = New OleDbParameter("@EventDescription", e.EventDescription)
            p(1) = New OleDbParameter("@FamilyRecordID", e.FamilyRecordID)
            p(2) = New OleDbParameter("@EventDetailID", e.EventDetailID)
            p(3) = New OleDbParameter("@FamilyEventID", e.FamilyEventID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Public Shared Sub delete(ByVal FamilyEventID As Integer)
        ' The row stays in the table with Del=1, and the Del = 0 filters in sel, EventDetails_Sel,
        ' Event_Sel and selMarriageEvent then skip it. The id is an Integer, so the concatenated
        ' text is always a number.
        strSQL = "UPDATE tbl_FamilyEvents SET del=1 WHERE FamilyEventID=" & FamilyEventID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub


    Public Shared Function sel(ByVal FamilyEventID As Integer) As businessInfo.tblFamilyEvents
        ' tbl_Places is RIGHT JOINed, so an event detail with no place still yields a row with
        ' null PlaceID and Address. The dateformat IIf turns a null format into an empty string,
        ' which is why DateFormat is read below without a DBNull check.
        strSQL = " SELECT FE.FamilyRecordID, FE.FamilyEventID, FE.EventDetailID, E.EventID, " & _
" E.Description, E.Tag, ED.EventDate, IIf(ED.dateformat Is Not Null,ED.dateformat,'') as dateformat, " & _
" P.PlaceID, P.PlaceName AS Address, " & _
" ED.CauseOfEvent, ED.EventType, ED.EventDetailDesc " & _
" FROM tbl_Places AS P RIGHT JOIN" & _
" (tbl_Events AS E INNER JOIN " & _
" (tbl_EventDetails AS ED INNER JOIN tbl_FamilyEvents AS FE ON ED.EventDetailID=FE.EventDetailID) ON E.EventID=ED.EventID)" & _
" ON P.PlaceID=ED.PlaceID " & _
" WHERE E.Del=0 AND ED.Del=0 AND FE.Del=0 AND FamilyEventID = " & FamilyEventID
        Dim reader As OleDbDataReader
        Dim e As New businessInfo.tblFamilyEvents

        Try
            reader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' When no row matches (an unknown or soft-deleted id), a blank tblFamilyEvents is
            ' returned rather than Nothing. If an exception occurs, Nothing is returned after
            ' logging.
            If reader.Read Then
                e.EventID = reader("EventID")
                e.Description = IIf(IsDBNull(reader("Description")), "", reader("Description"))
                e.EventDescription = IIf(IsDBNull(reader("Tag")), "", reader("Tag"))
                e.Tag = reader("Tag")
                e.EventDate = IIf(IsDBNull(reader("EventDate")), "", reader("EventDate"))
                e.EventDetailDesc = IIf(IsDBNull(reader("EventDetailDesc")), "", reader("EventDetailDesc"))
                e.DateFormat = reader("DateFormat")
                e.CauseOfEvent = IIf(IsDBNull(reader("CauseOfEvent")), "", reader("CauseOfEvent"))
                e.EventType = IIf(IsDBNull(reader("EventType")), "", reader("EventType"))
                ' A missing place, as allowed by the RIGHT JOIN, maps to PlaceID 0 and an empty
                ' Address.
                e.PlaceID = IIf(IsDBNull(reader("PlaceID")), 0, reader("PlaceID"))
                e.Address = IIf(IsDBNull(reader("Address")), "", reader("Address"))

                e.EventDetailID = reader("EventDetailID")
                e.FamilyRecordID = reader("FamilyRecordID")
            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Clearing e here does not affect the caller, because the return value was already
            ' taken when Return e ran. The reader is closed whenever it was opened.
            e = Nothing
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Function


    ''' <summary>
    ''' returns the EventDetails ID
    ''' </summary>
    Public Shared Function EventDetails_Sel(ByVal FamilyEventID As Integer) As Integer
        strSQL = " SELECT EventDetailID FROM tbl_FamilyEvents WHERE Del = 0 AND FamilyEventID = " & FamilyEventID

        Dim reader As OleDb.OleDbDataReader

        Try
            reader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            Dim b As Integer = 0
            ' The result stays 0 when the family event does not exist or is soft-deleted; a failed
            ' query also yields 0, the Integer default.
            If reader.Read Then
                b = reader("EventDetailID")
            End If
            Return b
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Function

    Public Shared Function Event_Sel(ByVal FamilyRecordID As Integer, ByVal MarriageEvent As MarriageEvent) As DataSet
        strSQL = " SELECT FE.FamilyEventID, FE.FamilyRecordID, ED.EventDetailID, E.EventID, E.Description," & _
" ED.EventDate, ED.DateFormat, E.Tag, " & _
" P.PlaceID, P.PlaceName AS Address, FE.Del, " & _
" ED.CauseOfEvent" & _
" FROM tbl_Places  AS P RIGHT JOIN (tbl_Events AS E INNER JOIN (tbl_EventDetails AS ED INNER JOIN tbl_FamilyEvents AS FE ON ED.EventDetailID = FE.EventDetailID) ON E.EventID = ED.EventID) ON P.PlaceID = ED.PlaceID "

        ' Each case appends a WHERE clause for one tag group, always limited to non-deleted
        ' events, details and family-event rows of the given family. For example, marriage_record
        ' with FamilyRecordID 7 keeps only the MARR, LVIN, FRND, OTRM, UNKM and REGP rows of
        ' family 7.
        Select Case MarriageEvent
            Case EvvoLin.MarriageEvent.other_event
                ' The exclusion list is exactly the marriage tags plus the annulment/divorce tags
                ' of the next two cases, so other_event returns every tagged event outside both
                ' groups.
                strSQL &= " WHERE E.Del = 0 AND (ED.Del = 0 AND FE.Del = 0) AND (E.Tag <> 'ANUL'" & _
                          " AND E.Tag <> 'DIV' AND E.Tag <> 'MARR' AND E.Tag <> 'LVIN' AND E.Tag <> 'FRND' AND E.Tag <> 'OTRM' AND E.Tag <> 'UNKM'" & _
                          " AND E.Tag <> 'REGP' AND E.Tag <> 'CANC' AND E.Tag <> 'ONPD' AND E.Tag <> 'SEPD' AND E.Tag <> 'OTRD' AND E.Tag <> 'UNKD' AND E.Tag <> 'ENDD')" & _
                          " AND FE.FamilyRecordID = " & FamilyRecordID
            Case EvvoLin.MarriageEvent.marriage_record
                strSQL &= " WHERE E.Del = 0 AND (ED.Del = 0 AND FE.Del = 0) AND (E.Tag = 'MARR' OR E.Tag = 'LVIN' OR E.Tag = 'FRND' OR E.Tag = 'OTRM' OR E.Tag = 'UNKM' OR E.Tag = 'REGP')" & _
                " AND FE.FamilyRecordID = " & FamilyRecordID
            Case EvvoLin.MarriageEvent.annulment_divorce_record
                strSQL &= " WHERE E.Del = 0 AND (ED.Del = 0 AND FE.Del = 0) AND" & _
                " (E.Tag = 'ANUL' OR E.Tag = 'DIV' OR E.Tag = 'CANC' OR E.Tag = 'ONPD' OR E.Tag = 'SEPD' OR" & _
                " E.Tag = 'OTRD' OR E.Tag = 'UNKD' OR E.Tag = 'ENDD') AND FE.FamilyRecordID = " & FamilyRecordID
            Case EvvoLin.MarriageEvent.all_events
                strSQL &= "  WHERE E.Del = 0 AND (ED.Del = 0 AND FE.Del = 0) AND FE.FamilyRecordID = " & FamilyRecordID
        End Select
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function


    ''' <summary>
    ''' Fills the combo box instead of returning data, and its return value is never set. A blank
    ''' first item with id 0 is added ahead of the event types once the query succeeds.
    ''' </summary>
    Public Shared Function Event_Sel(ByVal obj As MTGCComboBox, ByVal MarriageEvent As MarriageEvent, Optional ByVal inone As Short = 0)
        ' This local strSQL shadows the shared field, so this overload leaves the shared query
        ' text untouched.
        Dim strSQL As String
        Dim myDataSet As New DataSet, myDataRow As DataRow
        Select Case MarriageEvent
            Case EvvoLin.MarriageEvent.marriage
                strSQL = "SELECT EventID, Tag, Description FROM tbl_Events WHERE Del=0 AND tag in ('MARR','LVIN','FRND','OTRM','UNKM','REGP')"
            Case EvvoLin.MarriageEvent.annulment_divorce
                strSQL = " SELECT EventID, Tag, Description FROM tbl_Events WHERE Del=0 AND tag in ('ANUL', 'DIV','CANC','ONPD','SEPD','OTRD','UNKD','ENDD')"
            Case EvvoLin.MarriageEvent.other_event
                ' Requires isFamily and excludes every marriage and every annulment or divorce
                ' tag.
                strSQL = "SELECT EventID, Tag, Description FROM tbl_Events WHERE Del=0 AND isFamily = True AND (NOT tag in ('MARR', 'ANUL', 'DIV', 'CANC', 'ONPD', 'SEPD', 'OTRD', 'UNKD', 'ENDD','LVIN','FRND','OTRM','UNKM','REGP' ))"
            ' Only other_event and all_events require isFamily; the marriage and annulment_divorce
            ' lists rely on the tag set alone.
            Case EvvoLin.MarriageEvent.all_events
                strSQL = "SELECT EventID, Tag, Description FROM tbl_Events WHERE Del=0 AND isFamily = True "
        End Select
        Try
            myDataSet = OleDbProvider.ExecuteDataset(strSQL, False)
            CType(obj, ComboBox).Items.Add(New MTGCComboBoxItem("", 0, 0, ""))
            For Each myDataRow In myDataSet.Tables(0).Rows
                ' Standard tags show a translated label looked up by the lowercased tag, so MARR
                ' is looked up as marr, while EVEN rows show their stored Description. Each item
                ' also carries the EventID and tag.
                If myDataRow("tag") <> "EVEN" Then
                    CType(obj, ComboBox).Items.Add(New MTGCComboBoxItem(language.d(Globals.lang, langType.language, LCase(myDataRow("tag")), False), myDataRow("eventid"), myDataRow("tag"), ""))
                Else
                    CType(obj, ComboBox).Items.Add(New MTGCComboBoxItem(myDataRow("description"), myDataRow("eventid"), myDataRow("tag"), ""))
                End If
            Next myDataRow
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' The dataset is disposed on both the success and the failure path.
            myDataSet.Dispose()
        End Try
    End Function

    Public Shared Function selMarriageEvent(ByVal sType As String) As DataSet
        ' Starg selects marriage tags, All selects the marriage and annulment/divorce tags
        ' together, and any other value, such as Div, falls to the annulment/divorce set. Every
        ' branch leaves out rows with an empty EventDate and soft-deleted events or family events.
        If sType = "Starg" Then
            strSQL = "SELECT tbl_FamilyEvents.FamilyRecordID, tbl_Events.Tag, tbl_Events.Description, " & _
            "tbl_EventDetails.EventDate " & _
            "FROM (tbl_Events INNER JOIN tbl_EventDetails ON " & _
            "tbl_Events.EventID = tbl_EventDetails.EventID) " & _
            "INNER JOIN tbl_FamilyEvents ON " & _
            "tbl_EventDetails.EventDetailID = tbl_FamilyEvents.EventDetailID " & _
            "WHERE (tbl_Events.Tag In ('MARR','LVIN','FRND','OTRM','UNKM','REGP')) " & _
            "AND (tbl_Events.Del=0) and tbl_FamilyEvents.Del=0 AND (tbl_EventDetails.EventDate<>'');"
        ElseIf sType = "All" Then
            strSQL = "SELECT tbl_FamilyEvents.FamilyRecordID, tbl_Events.Tag, tbl_Events.Description, " & _
            "tbl_EventDetails.EventDate " & _
            "FROM (tbl_Events INNER JOIN tbl_EventDetails ON " & _
            "tbl_Events.EventID = tbl_EventDetails.EventID) " & _
            "INNER JOIN tbl_FamilyEvents ON " & _
            "tbl_EventDetails.EventDetailID = tbl_FamilyEvents.EventDetailID " & _
            "WHERE (tbl_Events.Tag In ('MARR','LVIN','FRND','OTRM','UNKM','REGP','ANUL', " & _
            " 'DIV','CANC','ONPD','SEPD','OTRD','UNKD','ENDD')) " & _
            "AND (tbl_Events.Del=0) and tbl_FamilyEvents.Del=0 AND (tbl_EventDetails.EventDate<>'');"

        Else
            strSQL = "SELECT tbl_FamilyEvents.FamilyRecordID, tbl_Events.Tag, tbl_Events.Description, " & _
            "tbl_EventDetails.EventDate " & _
            "FROM (tbl_Events INNER JOIN tbl_EventDetails ON " & _
            "tbl_Events.EventID = tbl_EventDetails.EventID) " & _
            "INNER JOIN tbl_FamilyEvents ON " & _
            "tbl_EventDetails.EventDetailID = tbl_FamilyEvents.EventDetailID " & _
            "WHERE (tbl_Events.Tag In ('ANUL', 'DIV','CANC','ONPD','SEPD','OTRD','UNKD','ENDD')) " & _
            "AND (tbl_Events.Del=0) AND tbl_FamilyEvents.Del=0 AND (tbl_EventDetails.EventDate<>'');"
        End If
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

End Class

End Namespace

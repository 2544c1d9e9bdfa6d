' Reads and writes individual event rows in an Access-style database over OleDb, handing each
' built SQL string to OleDbProvider and recording any exception with ErrorLog.Log instead of
' rethrowing it. add, edit and delete change tbl_IndividualEvents. The sel methods join it to
' tbl_EventDetails, tbl_Events and tbl_Places and return one populated businessInfo object, a
' DataSet or an ID. The statistics queries read birth, death, child and marriage data from the
' individual and family tables. After a failure, callers get the type's default value (Nothing or
' 0), so they must check for it.
Imports System.Data.OleDb

Namespace businessDB
'Event, IndividualRecord
Public Class tblIndividualEvents
    ''' <summary>
    ''' Shared by every method in the class. Each method overwrites it before running a query, so no
    ''' method depends on what a previous call left in it.
    ''' </summary>
    Private Shared strSQL As String

    ''' <summary>
    ''' Inserts one link row from the event object and returns whatever ExecuteOleDbCommand returns.
    ''' If an exception is logged, the function falls through and returns 0.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblIndividualEvents) As Integer
        strSQL = "INSERT INTO tbl_IndividualEvents(EventDescription, IndividualRecordID, ChildToFamilyLinkID, EventDetailID) "
        strSQL &= "VALUES(@EventDescription, @IndividualRecordID, @ChildToFamilyLinkID, @EventDetailID)"
        Try
            ' OleDb matches parameters by position, not by name, so the array order must follow
            ' the order of the placeholders in the VALUES list.
            Dim params(3) As OleDbParameter
            params(0) = New OleDbParameter("@EventDescription", e.EventDescription)
            params(1) = New OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
            params(2) = New OleDbParameter("@ChildToFamilyLinkID", e.ChildToFamilyLinkID)
            params(3) = New OleDbParameter("@EventDetailID", e.EventDetailID)
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function
    Public Shared Sub edit(ByVal e As businessInfo.tblIndividualEvents)
        strSQL = "UPDATE tbl_IndividualEvents SET EventDescription=@EventDescription,IndividualRecordID=@IndividualRecordID,"
        strSQL &= "ChildToFamilyLinkID=@ChildToFamilyLinkID,EventDetailID=@EventDetailID WHERE IndividualEventID=@IndividualEventID"
        Try
            ' The key parameter goes last because @IndividualEventID appears after the SET
            ' placeholders in the statement. Moving it would bind values to the wrong columns.
            Dim params(4) As OleDbParameter
            params(0) = New OleDbParameter("@EventDescription", e.EventDescription)
            params(1) = New OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
            params(2) = New OleDbParameter("@ChildToFamilyLinkID", e.ChildToFamilyLinkID)
            params(3) = New OleDbParameter("@EventDetailID", e.EventDetailID)
            params(4) = New OleDbParameter("@IndividualEventID", e.IndividualEventID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Sub delete(ByVal IndividualEventID As Integer)
        ' A soft delete: the row stays in the table with del=1, and the select queries below
        ' filter it out with Del=0.
        strSQL = "UPDATE tbl_IndividualEvents SET del=1 WHERE IndividualEventID=" & IndividualEventID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads one individual event, together with its event type, detail and place, into a new
    ''' businessInfo.tblIndividualEvents. When no row matches, the object comes back with only its
    ''' default values set. After a logged exception the function returns Nothing.
    ''' </summary>
    Public Shared Function sel(ByVal IndividualEventID As Integer) As businessInfo.tblIndividualEvents
        ' The inner joins require both an event detail and an event for the row. The RIGHT JOIN to
        ' tbl_Places keeps rows whose detail has no place, leaving PlaceID and Address null.
        ' Deleted flags are tested on E, ED and IE but not on P. The SQL IIf turns a null
        ' dateformat into '' before it reaches the reader.
        strSQL = "SELECT IE.IndividualRecordID, IE.IndividualEventID, IE.EventDetailID, E.EventID, E.Description, E.Tag, ED.EventDetailDesc, ED.EventDate, IIf(ED.dateformat Is Not Null,ED.dateformat,'') as dateformat, P.PlaceID, P.PlaceName AS Address, ED.CauseOfEvent, ED.EventType, IE.ChildToFamilyLinkID " _
        & "FROM tbl_Places AS P RIGHT JOIN (tbl_Events AS E INNER JOIN (tbl_EventDetails AS ED INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID=IE.EventDetailID) ON E.EventID=ED.EventID) ON P.PlaceID=ED.PlaceID " _
        & "WHERE E.Del=0 AND ED.Del=0 AND IE.Del=0 AND IE.IndividualEventID=" & IndividualEventID
        Dim obj As New businessInfo.tblIndividualEvents
        Dim oRead As OleDbDataReader

        Try
            oRead = OleDbProvider.ExecuteOleDbDataReader(strSQL)

            If oRead.Read Then
                ' Only CauseOfEvent, EventType, EventDetailDesc, PlaceID and Address are checked for
                ' DBNull. The other columns are assigned as read.
                obj.EventID = oRead.Item("EventID")
                obj.Description = oRead.Item("Description")
                ' The Tag column of the event type fills EventDescription, while Description fills
                ' Description.
                obj.EventDescription = oRead.Item("Tag")
                obj.EventDate = oRead.Item("EventDate")
                obj.DateFormat = oRead.Item("DateFormat")
                obj.CauseOfEvent = IIf(IsDBNull(oRead.Item("CauseOfEvent")), "", oRead.Item("CauseOfEvent"))
                obj.EventType = IIf(IsDBNull(oRead.Item("EventType")), "", oRead.Item("EventType"))
                obj.EventDetailDesc = IIf(IsDBNull(oRead.Item("EventDetailDesc")), "", oRead.Item("EventDetailDesc"))
                ' Example: a detail with no matching place row gives PlaceID 0 and Address ""
                ' instead of DBNull.
                obj.PlaceID = IIf(IsDBNull(oRead.Item("PlaceID")), 0, oRead.Item("PlaceID"))
                obj.Address = IIf(IsDBNull(oRead.Item("Address")), "", oRead.Item("Address"))
                obj.IndividualRecordID = oRead.Item("IndividualRecordID")
                obj.ChildToFamilyLinkID = oRead.Item("ChildToFamilyLinkID")
                obj.EventDetailID = oRead.Item("EventDetailID")
            End If
            ' Return captures the object reference before Finally runs, so setting obj to Nothing
            ' there does not change what the caller receives.
            Return obj
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' The reader is closed on both the success path and the error path. The Nothing check
            ' covers a failure inside ExecuteOleDbDataReader before oRead was assigned.
            If oRead IsNot Nothing Then oRead.Close()
            obj = Nothing
        End Try
    End Function
    Public Shared Function Event_Sel(ByVal IndividualRecordID As Integer) As DataSet

        ' Lists every non-deleted event for one individual, including Tag and EventDetailID, with
        ' the same place-optional join as sel.
        strSQL = "SELECT IE.IndividualEventID, E.Description, ED.EventDate, E.Tag, IE.EventDetailID, PlaceName AS Address, ED.CauseOfEvent FROM tbl_Places AS P RIGHT JOIN (tbl_Events AS E INNER JOIN (tbl_EventDetails AS ED INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID=IE.EventDetailID) ON E.EventID=ED.EventID) ON P.PlaceID=ED.PlaceID WHERE E.Del=0 AND ED.Del=0 AND IE.Del=0 AND IE.IndividualRecordID=" & IndividualRecordID
        Dim ds As DataSet
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        ' Nothing when the query threw, since ds is assigned only on success.
        Return ds
    End Function
    Public Shared Function Event_Sel1(ByVal IndividualRecordID As Integer) As DataSet
        ' Same join and filters as Event_Sel, but returns a narrower column set without Tag or
        ' EventDetailID.
        strSQL = " SELECT IE.IndividualEventID, E.Description, ED.EventDate,  P.PlaceName AS Address,  ED.CauseOfEvent " _
                & " FROM tbl_Places AS P RIGHT JOIN (tbl_Events AS E INNER JOIN (tbl_EventDetails AS ED INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID=IE.EventDetailID) " _
                & " ON E.EventID=ED.EventID) ON P.PlaceID=ED.PlaceID " _
                & " WHERE E.Del=0 AND ED.Del=0 AND IE.Del=0 AND IE.IndividualRecordID=" & IndividualRecordID

        Dim ds As DataSet
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        Return ds
    End Function
    ''' <summary>
    ''' Looks up the EventDetailID linked to a non-deleted individual event. It returns 0 when there
    ''' is no such row, and also 0 after a logged exception, because the Integer default is
    ''' returned.
    ''' </summary>
    Public Shared Function EventDetails_Sel(ByVal IndividualEventID As Integer) As Integer
        strSQL = " SELECT EventDetailID FROM tbl_IndividualEvents WHERE Del = 0 AND IndividualEventID = " & IndividualEventID
        Dim oRead As OleDbDataReader
        Try
            oRead = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            Dim id As Integer = 0
            If oRead.Read() Then
                id = oRead.Item("EventDetailID")
            End If
            Return id
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If oRead IsNot Nothing Then oRead.Close()
        End Try
    End Function
    Public Shared Function MonthOfBirth() As DataSet
        ' Example: a BIRTDATE of 12 Mar 1900 gives BirthMo 3, and text that IsDate rejects gives
        ' 0. No Del filter is applied, so soft-deleted individuals are included.
        strSQL = " SELECT IndividualRecordID, IIf(IsDate(BIRTDATE)=False,0,Month(BIRTDATE)) AS BirthMo " _
                & " FROM tbl_IndividualRecords "

        Dim ds As DataSet
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        Return ds
    End Function

    Public Shared Function MonthOfDeath() As DataSet
        ' Returns the raw DEATDATE, aliased as Death, for every individual with no Del filter. Any
        ' month extraction is left to the caller.
        strSQL = " SELECT IndividualRecordID, DEATDATE AS Death " _
                & " FROM tbl_IndividualRecords "

        Dim ds As DataSet
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        Return ds
    End Function
    ''' <summary>
    ''' Picks one of five statistics queries based on the Reference value, then runs whichever
    ''' string strSQL holds.
    ''' </summary>
    Public Shared Function IndividualEvents_Sel(ByVal Reference As Reference) As DataSet
        Select Case Reference
            Case EvvoLin.Reference.BirthEvent
                ' Birth records only: the Len test skips individuals whose BIRTDATE is empty. Del
                ' = FALSE matches Del = 0 in Access.
                strSQL = " SELECT tbl_IndividualRecords.IndividualRecordID, tbl_IndividualRecords.Sex, tbl_IndividualRecords.BIRTDATE as EventDate" _
                & " FROM tbl_IndividualRecords " _
                & " WHERE Del = FALSE AND Len(BIRTDATE)>0 "
            Case EvvoLin.Reference.BirthDeathEvent
                strSQL = " SELECT IndividualRecordID, Sex, BIRTDATE AS BirthDate, DEATDATE AS DeathDate " _
                & " FROM tbl_IndividualRecords" _
                & " WHERE len(BIRTDATE) > 0 AND len(DEATDATE) > 0 AND del = 0  "
            Case EvvoLin.Reference.FirstChild
                ' qryFirstChild is joined on both FamilyRecordID and LineNo, which narrows
                ' tbl_ChildToFamilyLink to the child rows that qryFirstChild returns. Each of
                ' these rows carries that child's birth date plus both parents' IDs, birth dates
                ' and sexes, and all three birth dates must be non-empty.
                strSQL = " SELECT tbl_IndividualRecords.IndividualRecordID, tbl_FamilyRecords.HUSBID, tbl_IndividualRecords_HUSB.BIRTDATE AS BirthDate_husb, tbl_IndividualRecords_HUSB.Sex AS sex_husb, tbl_FamilyRecords.WIFEID, tbl_IndividualRecords_WIFE.BIRTDATE AS BirthDate_wife, tbl_IndividualRecords_WIFE.Sex AS sex_wife, tbl_IndividualRecords.BIRTDATE AS BirthDate_Child " _
                & " FROM tbl_IndividualRecords AS tbl_IndividualRecords_WIFE INNER JOIN (tbl_IndividualRecords AS tbl_IndividualRecords_HUSB INNER JOIN (tbl_FamilyRecords INNER JOIN (tbl_IndividualRecords INNER JOIN (qryFirstChild INNER JOIN tbl_ChildToFamilyLink ON (qryFirstChild.FamilyRecordID = tbl_ChildToFamilyLink.FamilyRecordID) AND (qryFirstChild.LineNo = tbl_ChildToFamilyLink.LineNo)) ON tbl_IndividualRecords.IndividualRecordID = tbl_ChildToFamilyLink.IndividualRecordID) ON tbl_FamilyRecords.FamilyRecordID = tbl_ChildToFamilyLink.FamilyRecordID) ON tbl_IndividualRecords_HUSB.IndividualRecordID = tbl_FamilyRecords.HUSBID) ON tbl_IndividualRecords_WIFE.IndividualRecordID = tbl_FamilyRecords.WIFEID  " _
                & " WHERE Len([tbl_IndividualRecords].[BIRTDATE]) > 0 AND tbl_IndividualRecords.Del = 0 AND tbl_FamilyRecords.Del = 0 AND Len([tbl_IndividualRecords_HUSB].[BIRTDATE]) > 0 AND Len([tbl_IndividualRecords_wife].[bIRTDATE]) > 0 "
            Case EvvoLin.Reference.LastChild
                ' Identical to the FirstChild query except that qryLastChild selects which child
                ' row each family contributes.
                strSQL = " SELECT tbl_IndividualRecords.IndividualRecordID, tbl_FamilyRecords.HUSBID, tbl_IndividualRecords_HUSB.BIRTDATE AS BirthDate_husb, tbl_IndividualRecords_HUSB.Sex AS sex_husb, tbl_FamilyRecords.WIFEID, tbl_IndividualRecords_WIFE.BIRTDATE AS BirthDate_wife, tbl_IndividualRecords_WIFE.Sex AS sex_wife, tbl_IndividualRecords.BIRTDATE AS BirthDate_Child " _
                & " FROM tbl_IndividualRecords AS tbl_IndividualRecords_WIFE INNER JOIN (tbl_IndividualRecords AS tbl_IndividualRecords_HUSB INNER JOIN (tbl_FamilyRecords INNER JOIN (tbl_IndividualRecords INNER JOIN (qryLastChild INNER JOIN tbl_ChildToFamilyLink ON (qryLastChild.FamilyRecordID = tbl_ChildToFamilyLink.FamilyRecordID) AND (qryLastChild.LineNo = tbl_ChildToFamilyLink.LineNo)) ON tbl_IndividualRecords.IndividualRecordID = tbl_ChildToFamilyLink.IndividualRecordID) ON tbl_FamilyRecords.FamilyRecordID = tbl_ChildToFamilyLink.FamilyRecordID) ON tbl_IndividualRecords_HUSB.IndividualRecordID = tbl_FamilyRecords.HUSBID) ON tbl_IndividualRecords_WIFE.IndividualRecordID = tbl_FamilyRecords.WIFEID  " _
                & " WHERE Len([tbl_IndividualRecords].[BIRTDATE]) > 0 AND tbl_IndividualRecords.Del = 0 AND tbl_FamilyRecords.Del = 0 AND Len([tbl_IndividualRecords_HUSB].[BIRTDATE]) > 0 AND Len([tbl_IndividualRecords_wife].[bIRTDATE]) > 0 "
            Case EvvoLin.Reference.FirstMarriage
                ' Only spouse links with LineNo = 1 are kept, together with the person's birth
                ' date and each of the family's union date columns (MARRDATE, LVINDATE, FRNDDATE,
                ' OTRMDATE, UNKMDATE, REGPDATE). The caller decides which of these dates to use.
                strSQL = " SELECT tbl_SpouseToFamilyLink.IndividualRecordID, tbl_IndividualRecords.Sex, tbl_IndividualRecords.BIRTDATE as BirthDate, tbl_FamilyRecords.FamilyRecordID, tbl_FamilyRecords.MARRDATE, tbl_FamilyRecords.LVINDATE, tbl_FamilyRecords.FRNDDATE, tbl_FamilyRecords.OTRMDATE, tbl_FamilyRecords.UNKMDATE, tbl_FamilyRecords.REGPDATE " _
                & " FROM tbl_IndividualRecords INNER JOIN (tbl_FamilyRecords INNER JOIN tbl_SpouseToFamilyLink ON tbl_FamilyRecords.FamilyRecordID = tbl_SpouseToFamilyLink.FamilyRecordID) ON tbl_IndividualRecords.IndividualRecordID = tbl_SpouseToFamilyLink.IndividualRecordID " _
                & " WHERE tbl_FamilyRecords.Del = 0 AND tbl_SpouseToFamilyLink.Del = 0 AND tbl_IndividualRecords.Del = 0 AND LineNo = 1 AND Len([BIRTDATE]) > 0 "
        End Select
        Dim ds As DataSet
        Try
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        Return ds
    End Function
    Public Shared Function MarriageDurationDeath() As DataSet
        Dim ds As DataSet
        Return ds
    End Function
End Class
End Namespace

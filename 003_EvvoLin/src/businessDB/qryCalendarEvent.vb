' Builds one calendar query that lists each individual's events with their default name, event
' description and tag, date, place and cause. It returns the rows as a DataSet through
' OleDbProvider. On failure the error is logged and Nothing is returned.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic

Namespace businessDB

Public Class qryCalendarEvent
    Private Shared strSQL As String

    Public Shared Function sel() As DataSet
        ' Events and Places are RIGHT JOINed, so a detail with no event type or no place is kept
        ' with nulls. Rows without a default name, or with an empty EventDate, are dropped.
        strSQL = "SELECT IE.IndividualRecordID, PN.GivenName, PN.Surname, " & _
            "E.Description, E.Tag,  " & _
            "ED.EventDate AS EventDate, P.PlaceName AS Place, ED.CauseOfEvent " & _
            "FROM tbl_PersonalName AS PN INNER JOIN " & _
            "(tbl_Places AS P RIGHT JOIN " & _
            "(tbl_Events AS E RIGHT JOIN " & _
            "(tbl_EventDetails AS ED INNER JOIN " & _
            "tbl_IndividualEvents AS IE ON ED.EventDetailID = IE.EventDetailID) " & _
            "ON E.EventID = ED.EventID) ON P.PlaceID = ED.PlaceID) " & _
            "ON PN.IndividualRecordID = IE.IndividualRecordID " & _
            "WHERE PN.isDefault = True and EventDate<>''"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

End Class

End Namespace

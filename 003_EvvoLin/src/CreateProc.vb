' Creates a fixed set of stored procedures through the OLE DB provider, one per kind of individual
' event, each built from the same SELECT template. Only the join column differs between them.
' qryProc drives the whole run, CreateQry builds the statement text in the shared strSQL field,
' and ExecQuery runs it. ExecQuery logs any failure and carries on, so a statement that fails does
' not stop the rest.
Imports System.Data.Odbc
Public Class CreateProc
    Shared strSQL As String
    ''' <summary>
    ''' Runs 28 independent CREATE PROC statements. Errors are logged, not rethrown, so the calls
    ''' after a failed one still run.
    ''' </summary>
    Public Shared Sub qryProc()
        CreateQry("qryBirth", "BIRTID")
        CreateQry("qryChristening", "CHRID")
        CreateQry("qryDeath", "DEATID")
        CreateQry("qryBuried", "BURIID")
        CreateQry("qryCremation", "CREMID")
        CreateQry("qryAdoption", "ADOPID")
        CreateQry("qryBaptism", "BAPMID")
        CreateQry("qryAdultChris", "CHRAID")
        CreateQry("qryConfirmation", "CONFID")
        CreateQry("qryImmigration", "IMMIID")
        CreateQry("qryCensus", "CENSID")
        CreateQry("qryProbate", "PROBID")
        CreateQry("qryWill", "WILLID")
        CreateQry("qryGraduation", "GRADID")
        CreateQry("qryRetirement", "RETIID")
        CreateQry("qryCaste", "CASTID")
        CreateQry("qryPhysical", "DSCRID")
        CreateQry("qryScholastic", "EDUCID")
        CreateQry("qryNationalID", "IDNOID")
        CreateQry("qryNationalTribal", "NATIID")
        CreateQry("qryCountChild", "NCHIID")
        CreateQry("qryCountMar", "NMRID")
        CreateQry("qryOccupation", "OCCUID")
        CreateQry("qryProcession", "PROPID")
        CreateQry("qryReligious", "RELIID")
        CreateQry("qryResidence", "RESIID")
        CreateQry("qrySSS", "SSNID")
        CreateQry("qryNobility", "TITLID")
    End Sub

    Private Shared Sub CreateQry(ByVal qryname As String, ByVal EventID As String)
        ' EventID must name a column of tbl_IndividualRecords, because it is spliced into the
        ' join. For example, "BIRTID" yields "ON IR.BIRTID = ED.EventDetailID". The RIGHT JOIN
        ' keeps event details that have no matching place, with Address then null. Only events
        ' whose ReportSel is True are returned.
        strSQL = "Create PROC " & qryname & " as SELECT IR.IndividualRecordID as IndividualID, E.Description as EventType, " & _
                        "ED.EventDate, P.PlaceName AS Address, ED.EventID " & _
                 "FROM (tbl_Places AS P RIGHT JOIN (tbl_IndividualRecords AS IR INNER JOIN tbl_EventDetails AS ED ON IR." & EventID & "  = ED.EventDetailID) ON P.PlaceID = ED.PlaceID) INNER JOIN tbl_Events AS E ON ED.EventID = E.EventID " & _
                        "WHERE E.ReportSel=True;"
        ExecQuery(strSQL)
        ' Clears the shared field so the next call starts from empty text.
        strSQL = String.Empty
    End Sub

    Private Shared Sub ExecQuery(ByVal strSQL As String)
        Try
            ' Any exception is logged here and goes no further, so callers never see a failure.
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class

Public Class CustomSortListDate
    Implements System.Collections.IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare

    End Function

End Class

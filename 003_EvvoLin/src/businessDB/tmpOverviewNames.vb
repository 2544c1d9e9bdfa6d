Imports System.Data.OleDb

Namespace businessDB
''' <summary>
''' Static helpers for the tmpOverviewNames table. Errors are logged, not thrown.
''' </summary>
Public Class tmpOverviewNames
    ''' <summary>
    ''' Shared by all the methods; each one assigns its own SQL text here before running it, so no
    ''' value carries over between calls.
    ''' </summary>
    Private Shared strSQL As String
    ''' <summary>
    ''' Passes the caller's SQL text unchanged to OleDbProvider and returns the DataSet it produces.
    ''' </summary>
    Public Shared Function sel(ByVal strSQL As String) As DataSet
        Return OleDbProvider.ExecuteDataset(strSQL, False)
    End Function
    ''' <summary>
    ''' IndividualID 0 copies all rows. Any other value copies only matching rows. The single ind
    ''' instance is refilled before each add.
    ''' </summary>
    Public Shared Sub Populate(ByVal dt As DataTable, ByVal IndividualID As Integer, Optional ByVal LevelID As Integer = 0)
        Try
            Dim ds As New DataSet
            ' One instance serves every row; this works because add reads its current values into
            ' new parameters before the next row overwrites them.
            Dim ind As New EvvoLin.ReportInfo.OverviewNames
            If IndividualID = 0 Then
                For Each rw As DataRow In dt.Rows
                    ' DBNull values become 0 or an empty string, so a row with a null GivenName is
                    ' inserted with "" instead.
                    ind.IndividualID = IIf(IsDBNull(rw.Item("IndividualRecordID")), 0, rw.Item("IndividualRecordID"))
                    ind.Givenname = IIf(IsDBNull(rw.Item("GivenName")), "", rw.Item("GivenName"))
                    ind.Surname = IIf(IsDBNull(rw.Item("Surname")), "", rw.Item("Surname"))
                    ' Every row inserted by one call gets the same LevelID, which is 0 unless the
                    ' caller passes one.
                    ind.LevelID = LevelID
                    add(ind)
                Next
            Else
                ' The filter text becomes, for example, "IndividualRecordID=5"; if no rows match,
                ' nothing is inserted.
                For Each rw As DataRow In dt.Select("IndividualRecordID=" & IndividualID)
                    ind.IndividualID = IIf(IsDBNull(rw.Item("IndividualRecordID")), 0, rw.Item("IndividualRecordID"))
                    ind.Givenname = IIf(IsDBNull(rw.Item("GivenName")), "", rw.Item("GivenName"))
                    ind.Surname = IIf(IsDBNull(rw.Item("Surname")), "", rw.Item("Surname"))
                    ind.LevelID = LevelID
                    add(ind)
                Next
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Parameters bind by position, so their order must follow the VALUES list.
    ''' </summary>
    Public Shared Sub add(ByVal e As EvvoLin.ReportInfo.OverviewNames)
        strSQL = "INSERT INTO tmpOverviewNames(IndividualID, GivenName, Surname, LevelID) "
        strSQL += "VALUES(@IndividualID, @GivenName, @Surname, @LevelID)"
        Try
            ' Dim p(3) declares four slots, indexes 0 to 3, one for each placeholder.
            Dim p(3) As OleDbParameter
            p(0) = New OleDbParameter("@IndividualID", e.IndividualID)
            p(1) = New OleDbParameter("@GivenName", e.Givenname)
            p(2) = New OleDbParameter("@Surname", e.Surname)
            p(3) = New OleDbParameter("@LevelID", e.LevelID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Sub truncate()
        ' With no WHERE clause, this removes every row in the table.
        strSQL = "DELETE FROM tmpOverviewNames"
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Removes every row carrying this IndividualID.
    ''' </summary>
    Public Shared Sub del(ByVal ID As Integer)
        ' The ID is placed into the SQL text as a quoted literal, so ID 7 produces where
        ' IndividualID='7'.
        strSQL = "DELETE FROM tmpOverviewNames where IndividualID='" & ID & "'"
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Sub UpdateID(ByVal IndividualID As String, ByVal Givenname As String, ByVal surname As String)
        ' Every row whose given name and surname both match gets the new ID, and no row changes if
        ' none match; the parameters follow the order of the placeholders, with SET before WHERE.
        strSQL = "UPDATE tmpOverviewNames SET IndividualID=@IndividualID where Givenname=@Givenname and Surname=@Surname"
        Try
            Dim p(2) As OleDbParameter
            p(0) = New OleDbParameter("@IndividualID", IndividualID)
            p(1) = New OleDbParameter("@Givenname", Givenname)
            p(2) = New OleDbParameter("@Surname", surname)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub


End Class
End Namespace

' Copies individuals from a DataTable into the tmpIndexReport table and later fills in each row's
' relatives. Populate reads rows, either all of them or only those matching one ID, and passes
' each one to Add. Add inserts name, birth and death dates, and level. Update then writes Father,
' Mother, Spouse and Children for that IndividualID. The truncate method empties the table. Every
' method writes the shared strSQL field just before using it. Errors are logged and swallowed, so
' callers get no exception.
Imports System.Data.OleDb

Namespace businessDB
Public Class tmpIndexReport
    Private Shared strSQL As String
    ''' <summary>
    ''' IndividualID = 0 means "all rows", so a real ID of 0 cannot be picked out. Any other value
    ''' filters with dt.Select; for example 42 becomes "IndividualRecordID=42". Null numeric columns
    ''' become 0 and null text columns become "". FamilyID, Father, Mother and Children are never
    ''' set here, so Add inserts whatever the new object holds for them.
    ''' </summary>
    Public Shared Sub Populate(ByVal dt As DataTable, Optional ByVal IndividualID As Integer = 0, Optional ByVal LevelID As Integer = 0)
        Try
            ' One object is reused for every row. This works because Add copies its properties
            ' into parameters before the next row overwrites them.
            Dim ind As New EvvoLin.ReportInfo.tmpIndexReport
            If IndividualID = 0 Then
                For Each rw As DataRow In dt.Rows
                    ind.IndividualID = IIf(IsDBNull(rw.Item("IndividualRecordID")), 0, rw.Item("IndividualRecordID"))
                    ind.GivenName = IIf(IsDBNull(rw.Item("GivenName")), "", rw.Item("GivenName"))
                    ind.LastName = IIf(IsDBNull(rw.Item("Surname")), "", rw.Item("Surname"))
                    ind.BirthDate = IIf(IsDBNull(rw.Item("BirthDate")), "", rw.Item("BirthDate"))
                    ind.DeathDate = IIf(IsDBNull(rw.Item("DeathDate")), "", rw.Item("DeathDate"))
                    ind.LevelID = LevelID
                    ' Add catches its own errors, so a failed insert does not stop the loop. A
                    ' missing column, however, throws here and ends the whole loop through the
                    ' outer Catch.
                    Add(ind)
                Next
            Else
                For Each rw As DataRow In dt.Select("IndividualRecordID=" & IndividualID)
                    ind.IndividualID = IIf(IsDBNull(rw.Item("IndividualRecordID")), 0, rw.Item("IndividualRecordID"))
                    ind.GivenName = IIf(IsDBNull(rw.Item("GivenName")), "", rw.Item("GivenName"))
                    ind.LastName = IIf(IsDBNull(rw.Item("Surname")), "", rw.Item("Surname"))
                    ind.BirthDate = IIf(IsDBNull(rw.Item("BirthDate")), "", rw.Item("BirthDate"))
                    ind.DeathDate = IIf(IsDBNull(rw.Item("DeathDate")), "", rw.Item("DeathDate"))
                    ind.LevelID = LevelID
                    Add(ind)
                Next
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs any SQL text the caller passes and returns the resulting DataSet.
    ''' </summary>
    Public Shared Function sel(ByVal strSQL As String) As DataSet
        Return OleDbProvider.ExecuteDataset(strSQL, False)
    End Function

    ''' <summary>
    ''' The parameter array follows the placeholder order of the INSERT. OLE DB binds parameters by
    ''' position, so adding or reordering a column means changing both the SQL and the array
    ''' together.
    ''' </summary>
    Public Shared Sub Add(ByVal e As EvvoLin.ReportInfo.tmpIndexReport)
        strSQL = "INSERT INTO tmpIndexReport(FamilyID, IndividualID, GivenName, LastName, BirthDate, DeathDate, Father, Mother, Children, LevelID) "
        strSQL += "VALUES(@FamilyID, @IndividualID, @GivenName, @LastName, @BirthDate, @DeathDate, @Father, @Mother, @Children, @LevelID)"
        Try
            Dim p(9) As OleDbParameter
            p(0) = New OleDbParameter("@FamilyID", e.FamilyID)
            p(1) = New OleDbParameter("@IndividualID", e.IndividualID)
            p(2) = New OleDbParameter("@GivenName", e.GivenName)
            p(3) = New OleDbParameter("@LastName", e.LastName)
            p(4) = New OleDbParameter("@BirthDate", e.BirthDate)
            p(5) = New OleDbParameter("@DeathDate", e.DeathDate)
            p(6) = New OleDbParameter("@Father", e.Father)
            p(7) = New OleDbParameter("@Mother", e.Mother)
            p(8) = New OleDbParameter("@Children", e.Children)
            p(9) = New OleDbParameter("@LevelID", e.LevelID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Matches rows by IndividualID and overwrites Father, Mother, Spouse and Children. Spouse is
    ''' set only here, because Add never inserts it.
    ''' </summary>
    Public Shared Sub Update(ByVal e As ReportInfo.ReportData)
        strSQL = "UPDATE tmpIndexReport " & _
                 "SET Father=@Father," & _
                 "Mother=@Mother," & _
                 "Spouse=@Spouse, " & _
                 "Children=@Children " & _
                 "WHERE IndividualID=@IndividualID"
        Try
            Dim p(4) As OleDbParameter
            p(0) = New OleDbParameter("@Father", e._Father)
            p(1) = New OleDbParameter("@Mother", e._Mother)
            p(2) = New OleDbParameter("@Spouse", e._Spouses)
            p(3) = New OleDbParameter("@Children", e._Children)
            p(4) = New OleDbParameter("@IndividualID", e._IndividualID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every row. Call it before a new Populate run so earlier rows do not mix into the
    ''' report.
    ''' </summary>
    Public Shared Sub truncate()
        strSQL = "DELETE FROM tmpIndexReport"
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class
End Namespace

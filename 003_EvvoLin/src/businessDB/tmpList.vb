' Inserts report list entries into the tmpList table and clears that table. Add binds the fields
' of one List object, and truncate deletes every row.
Imports System.Data.OleDb

Namespace businessDB
Public Class tmpList
    Private Shared strSQL As String
    ''' <summary>
    ''' The Name column is filled from e.Fullname. The eleven parameters follow the placeholder
    ''' order of the SQL, because OLE DB binds them by position. Failures are logged and not
    ''' rethrown.
    ''' </summary>
    Public Shared Sub [add](ByVal e As EvvoLin.ReportInfo.List)
        strSQL = "INSERT INTO tmpList(IndividualID,Name,Sex,Age,Description,ValueField,dDate,Address,LongDescription,switch,LevelID) "
        strSQL += "VALUES(@IndividualID, @Name, @Sex, @Age, @Description, @ValueField, @dDate, @Address, @LongDescription, @switch, @LevelID)"
        Try
            Dim p(10) As OleDbParameter
            p(0) = New OleDbParameter("@IndividualID", e.IndividualID)
            p(1) = New OleDbParameter("@Name", e.Fullname)
            p(2) = New OleDbParameter("@Sex", e.Sex)
            p(3) = New OleDbParameter("@Age", e.Age)
            p(4) = New OleDbParameter("@Description", e.Description)
            p(5) = New OleDbParameter("@ValueField", e.ValueField)
            p(6) = New OleDbParameter("@dDate", e.dDate)
            p(7) = New OleDbParameter("@Address", e.Address)
            p(8) = New OleDbParameter("@LongDescription", e.LongDescription)
            p(9) = New OleDbParameter("@switch", e.switch)
            p(10) = New OleDbParameter("@LevelID", e.LevelID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Removes all rows from tmpList, and logs any error instead of raising it.
    ''' </summary>
    Public Shared Sub truncate()
        strSQL = "DELETE FROM tmpList"
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class
End Namespace

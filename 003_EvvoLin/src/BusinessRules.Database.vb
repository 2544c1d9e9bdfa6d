Imports System.Data.OleDb

Partial Module BusinessRules

    ''' <summary>
    ''' Links the shared table strTable of winconfig.ge7 (in WFFamilyPath) into the family database
    ''' strDatabase, so the family reads and writes it under its own name. The link is a row of the
    ''' family's MSysLinks table; a link of the same name is replaced.
    ''' </summary>
    Public Sub NewFamily(ByVal strDatabase As String, ByVal strTable As String)
        Using OleDbConn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data source =" & strDatabase & ";User ID=admin; Mode=Share Deny None ")
            OleDbConn.Open()
            Using OleDbComm As New OleDbCommand("CREATE TABLE IF NOT EXISTS MSysLinks ([Name] TEXT COLLATE NOCASE PRIMARY KEY, [Database] TEXT COLLATE NOCASE)", OleDbConn)
                OleDbComm.ExecuteNonQuery()
            End Using
            Using OleDbComm As New OleDbCommand("DELETE FROM MSysLinks WHERE [Name]=@Name", OleDbConn)
                OleDbComm.Parameters.Add(New OleDbParameter("@Name", strTable))
                OleDbComm.ExecuteNonQuery()
            End Using
            Using OleDbComm As New OleDbCommand("INSERT INTO MSysLinks([Name], [Database]) VALUES(@Name, @Database)", OleDbConn)
                OleDbComm.Parameters.Add(New OleDbParameter("@Name", strTable))
                OleDbComm.Parameters.Add(New OleDbParameter("@Database", WFFamilyPath & "winconfig.ge7"))
                OleDbComm.ExecuteNonQuery()
            End Using
            OleDbConn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Removes every link to shared tables from the current family database (glbfamily); the
    ''' callers link them again with NewFamily.
    ''' </summary>
    Public Sub DisconnectLinkTables()
        Using OleDbConn As New OleDbConnection(OleDbProvider.OleDbConnString())
            OleDbConn.Open()
            Using OleDbComm As New OleDbCommand("DELETE FROM MSysLinks", OleDbConn)
                OleDbComm.ExecuteNonQuery()
            End Using
            OleDbConn.Close()
        End Using
    End Sub

End Module

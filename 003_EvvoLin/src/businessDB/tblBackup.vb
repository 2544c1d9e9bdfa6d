' Reads and writes rows of the tbl_Backup table through the shared OleDbProvider helper, mapping
' them to and from businessInfo.tblBackup objects. Each method first sets the shared strSQL field
' and then runs it, and failures are logged through ErrorLog.
Namespace businessDB

Public Class tblBackup
    ''' <summary>
    ''' Every method assigns this before executing, so no text carries over between calls.
    ''' </summary>
    Private Shared strSQL As String

    Public Shared Sub Add(ByVal e As EvvoLin.businessInfo.tblBackup)
        strSQL = "INSERT INTO tbl_Backup(Family, isDatabase, isFiles, isPictures, isSounds, DefaultDirectory, [DateTime]) "
        strSQL &= "VALUES(@Family, @isDatabase, @isFiles, @isPictures, @isSounds, @DefaultDirectory, @DateTime)"
        Try
            ' OleDb binds parameters by position rather than name, so p(0) to p(6) must keep the
            ' order of the VALUES list; the upper bound 6 gives seven slots.
            Dim p() As System.Data.OleDb.OleDbParameter = New System.Data.OleDb.OleDbParameter(6) {}

            p(0) = New OleDb.OleDbParameter("@Family", e.Family)
            p(1) = New OleDb.OleDbParameter("@isDatabase", e.isDatabase)
            p(2) = New OleDb.OleDbParameter("@isFiles", e.isFiles)
            p(3) = New OleDb.OleDbParameter("@isPictures", e.isPictures)
            p(4) = New OleDb.OleDbParameter("@isSounds", e.isSounds)
            p(5) = New OleDb.OleDbParameter("@DefaultDirectory", e.DefaultDirectory)
            p(6) = New OleDb.OleDbParameter("@DateTime", e.datetime)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
            ' The error is rethrown after logging, so callers still see the failed insert.
            Throw
        End Try
    End Sub

    Public Shared Function sel() As DataSet
        Dim ds As DataSet
        Try
            strSQL = "Select * from tbl_Backup"
            ds = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ' On failure the error is only logged, and ds is returned as Nothing.
            ErrorLog.Log(ex)
        End Try
        Return ds
    End Function

    Public Shared Function sel_ID(ByVal id As Integer) As EvvoLin.businessInfo.tblBackup
        strSQL = "SELECT * FROM tbl_Backup WHERE ID=" & id & ""
        Dim drBackup As New EvvoLin.businessInfo.tblBackup
        Dim dr As Data.OleDb.OleDbDataReader
        Try
            dr = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' If no row matches, a tblBackup with default field values is returned.
            If dr.Read Then
                drBackup.Family = dr("Family")
                drBackup.isDatabase = dr("isDatabase")
                drBackup.isFiles = dr("isFiles")
                drBackup.isPictures = dr("isPictures")
                drBackup.isSounds = dr("isSounds")
                drBackup.DefaultDirectory = dr("DefaultDirectory")
                drBackup.datetime = dr("datetime")
                drBackup.ID = dr("id")
            End If

            Return drBackup
        Catch ex As Exception
            ' After logging, the function returns Nothing.
            ErrorLog.Log(ex)
        Finally
            If dr IsNot Nothing Then
                dr.Close()
            End If
            ' The object is already returned before Finally runs, so clearing this local does not
            ' affect the caller's copy.
            drBackup = Nothing
        End Try
    End Function

End Class

End Namespace

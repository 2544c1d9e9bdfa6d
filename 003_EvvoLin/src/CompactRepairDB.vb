' Compacts an Access database by copying it to a dated backup in the store folder, deleting the
' original, and having DAO compact the backup back to the original path. If a step after the
' delete fails, the backup is copied back over the original path; the error is logged and False is
' returned.
Imports System.Data.OleDb
Imports System.IO
Imports DAO
Public Class CompactRepairDB

    ''' <summary>
    ''' Returns False when compacting fails: the error is logged and the family file is put back.
    ''' </summary>
    Public Shared Function compactdb(ByVal filename As String) As Boolean
        Dim daoEngine As DAO.DBEngine
        Dim filenamex As String
        filenamex = Path.GetFileNameWithoutExtension(filename)
        Dim copyfile As String
        Dim originalDeleted As Boolean = False
        Try
            OleDbProvider.disposeConnection()
            ' For example, Family.mdb on 5 March gives Family0305.mdb in Globals.WFStorePath.
            copyfile = Globals.WFStorePath & "\" & filenamex & Format(DateTime.Now, "MMdd") & ".mdb"
            If File.Exists(copyfile) Then File.Delete(copyfile)
            File.Copy(filename, copyfile)
            daoEngine = New DAO.DBEngine
            ' The original must be gone because CompactDatabase writes a new file at the
            ' destination.
            File.Delete(filename)
            originalDeleted = True
            daoEngine.CompactDatabase(copyfile, filename, , , ";pwd=DB_PASSWORD_PLACEHOLDER")
            ' Cleared here so that a failure deleting the backup cannot overwrite the freshly
            ' compacted file.
            originalDeleted = False
            File.Delete(copyfile)
            Return True
        Catch ex As Exception
            If originalDeleted Then File.Copy(copyfile, filename, True)
            ErrorLog.Log(ex)
            Return False
        End Try
    End Function

End Class

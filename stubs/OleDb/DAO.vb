' Stand-in for DAO's DBEngine (Microsoft DAO 3.6), CompactDatabase only, over SQLite: the family file is
' an SQLite file, so compacting it writes a vacuumed copy (VACUUM INTO) to the destination.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.DAO

    Public Class DBEngine

        ''' <summary>Writes a compacted copy of srcName to dstName, which must not exist yet (as with Jet).
        ''' The locale, options and password arguments have no meaning for SQLite.</summary>
        Public Sub CompactDatabase(ByVal srcName As String, ByVal dstName As String, Optional ByVal dstLocale As Object = Nothing,
                                   Optional ByVal options As Object = Nothing, Optional ByVal srcLocale As Object = Nothing)
            If Path.DirectorySeparatorChar <> "\"c Then
                srcName = srcName.Replace("\"c, Path.DirectorySeparatorChar)
                dstName = dstName.Replace("\"c, Path.DirectorySeparatorChar)
            End If
            If File.Exists(dstName) Then Throw New IOException("Database '" & dstName & "' already exists.")
            Using conn As New SqliteConnection("Data Source=" & srcName & ";Version=3;FailIfMissing=True")
                conn.Open()
                Using cmd As New SqliteCommand("VACUUM INTO @dst", conn)
                    cmd.Parameters.AddWithValue("@dst", dstName)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace

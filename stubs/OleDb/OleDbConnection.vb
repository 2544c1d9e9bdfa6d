' Stand-in for System.Data.OleDb.OleDbConnection (Jet provider) over SQLite (Mono.Data.Sqlite).
' "Data source" in the Jet connection string names the SQLite file; Provider, User ID, password and Mode
' are not used. Linked tables: a family file lists in its table MSysLinks ([Name], [Database]) the tables
' it links from another file (BusinessRules.NewFamily writes them); every other file named there is
' attached to the connection, so its tables are read and written under their own names, as Jet links are.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly _file As String
        Private _conn As SqliteConnection
        Private _linked As New List(Of String)
        Private _version As Long = -1

        Public Sub New(ByVal connectionString As String)
            For Each part As String In connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso String.Compare(part.Substring(0, eq).Trim, "Data source", True) = 0 Then
                    _file = part.Substring(eq + 1).Trim
                End If
            Next
            If Path.DirectorySeparatorChar <> "\"c AndAlso _file IsNot Nothing Then _file = _file.Replace("\"c, Path.DirectorySeparatorChar)
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                If _conn Is Nothing Then Return ConnectionState.Closed
                Return _conn.State
            End Get
        End Property

        Friend ReadOnly Property Sqlite() As SqliteConnection
            Get
                Return _conn
            End Get
        End Property

        Public Sub Open()
            JetSql.RegisterFunctions()
            If _conn IsNot Nothing Then _conn.Dispose()
            ' Jet does not make a missing file, so neither does this.
            _conn = New SqliteConnection("Data Source=" & _file & ";Version=3;FailIfMissing=True;Synchronous=Off")
            _conn.Open()
            _linked.Clear()
            _version = -1
            CheckLinks()
        End Sub

        ''' <summary>Attaches the files that MSysLinks names, when the file has changed since the last look.</summary>
        Friend Sub CheckLinks()
            Dim version As Long
            Using cmd As New SqliteCommand("PRAGMA data_version", _conn)
                version = Convert.ToInt64(cmd.ExecuteScalar())
            End Using
            If version = _version Then Exit Sub
            _version = version
            Dim files As New List(Of String)
            Using cmd As New SqliteCommand("SELECT DISTINCT [Database] FROM MSysLinks", _conn)
                Try
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        Do While rd.Read()
                            Dim f As String = rd.GetValue(0).ToString
                            If Path.DirectorySeparatorChar <> "\"c Then f = f.Replace("\"c, Path.DirectorySeparatorChar)
                            If File.Exists(f) AndAlso Path.GetFullPath(f) <> Path.GetFullPath(_file) Then files.Add(f)
                        Loop
                    End Using
                Catch ex As SqliteException
                    ' no MSysLinks table: nothing is linked
                End Try
            End Using
            For i As Integer = 0 To _linked.Count - 1
                If _linked(i) IsNot Nothing AndAlso Not files.Contains(_linked(i)) Then
                    Try
                        Using cmd As New SqliteCommand("DETACH DATABASE link" & i, _conn)
                            cmd.ExecuteNonQuery()
                        End Using
                        _linked(i) = Nothing
                    Catch ex As SqliteException
                        ' still in use by an open reader: stays attached
                    End Try
                End If
            Next
            For Each f As String In files
                If _linked.Contains(f) Then Continue For
                Using cmd As New SqliteCommand("ATTACH DATABASE @file AS link" & _linked.Count, _conn)
                    cmd.Parameters.AddWithValue("@file", f)
                    cmd.ExecuteNonQuery()
                End Using
                _linked.Add(f)
            Next
        End Sub

        Public Sub Close()
            If _conn IsNot Nothing Then _conn.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If _conn IsNot Nothing Then _conn.Dispose()
            _conn = Nothing
        End Sub

        ''' <summary>SQLite keeps no pool of OLE DB sessions: nothing to release.</summary>
        Public Shared Sub ReleaseObjectPool()
        End Sub

    End Class

End Namespace

' Stand-in for System.Data.OleDb.OleDbCommand and OleDbParameterCollection (Jet provider) over SQLite:
' the Jet SQL is translated by JetSql and the parameters are bound by position, as OLE DB binds them.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly _sql As String
        Private ReadOnly _conn As OleDbConnection
        Private ReadOnly _params As New OleDbParameterCollection
        Private _cmd As SqliteCommand

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            _sql = cmdText
            _conn = connection
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _params
            End Get
        End Property

        Friend ReadOnly Property Connection() As OleDbConnection
            Get
                Return _conn
            End Get
        End Property

        ''' <summary>The SQLite command for the translated text, with the first values bound to its ? markers.</summary>
        Friend Function Build() As SqliteCommand
            Dim markers As Integer
            Dim text As String = JetSql.Translate(_sql, markers)
            If _conn.State = ConnectionState.Open Then _conn.CheckLinks()
            If _cmd IsNot Nothing Then _cmd.Dispose()
            _cmd = New SqliteCommand(text, _conn.Sqlite)
            For i As Integer = 0 To Math.Min(markers, _params.Count) - 1
                Dim p As New SqliteParameter()
                ' A parameter that is Nothing, or whose Value is Nothing, is bound here as DBNull
                ' and the command runs, unlike the library's OLE DB provider, which fails the
                ' command because no value was given for that parameter.
                p.Value = If(_params(i) Is Nothing OrElse _params(i).Value Is Nothing, DBNull.Value, _params(i).Value)
                _cmd.Parameters.Add(p)
            Next
            Return _cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Build().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader(Optional ByVal behavior As CommandBehavior = CommandBehavior.Default) As OleDbDataReader
            Return New OleDbDataReader(Build().ExecuteReader(behavior))
        End Function

        Public Function ExecuteScalar() As Object
            Return OleDbDataReader.JetValue(Build().ExecuteScalar())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If _cmd IsNot Nothing Then _cmd.Dispose()
            _cmd = Nothing
        End Sub

    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly _list As New List(Of OleDbParameter)

        ''' <summary>Takes an OleDbParameter (the program passes its parameter arrays as Object()).</summary>
        Public Function Add(ByVal value As Object) As Integer
            _list.Add(CType(value, OleDbParameter))
            Return _list.Count - 1
        End Function

        Public Function Add(ByVal value As OleDbParameter) As OleDbParameter
            _list.Add(value)
            Return value
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _list(index)
            End Get
        End Property
    End Class

    Public Class OleDbParameter
        Private ReadOnly _name As String
        Private ReadOnly _value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            _name = name
            _value = value
        End Sub

        ''' <summary>
        ''' Value is read-only in this stub and set only by the constructor, unlike the library's
        ''' OleDbParameter, whose Value can be set after it is made.
        ''' </summary>
        Public ReadOnly Property Value() As Object
            Get
                Return _value
            End Get
        End Property
    End Class

End Namespace

' Stand-in for System.Data.OleDb.OleDbDataReader and OleDbDataAdapter (Jet provider) over SQLite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly _rd As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            _rd = reader
        End Sub

        Public Function Read() As Boolean
            Return _rd.Read()
        End Function

        ''' <summary>The value of the named column (name without case), DBNull when null.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return JetValue(_rd(name))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return JetValue(_rd(ordinal))
            End Get
        End Property

        ''' <summary>Jet has no 64-bit integer: an AutoNumber, a Long and an integer computed (COUNT, @@IDENTITY) are Int32.</summary>
        Friend Shared Function JetValue(ByVal value As Object) As Object
            If TypeOf value Is Long Then Return CInt(value)
            Return value
        End Function

        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(_rd.GetValue(ordinal))
        End Function

        ''' <summary>With CommandBehavior.CloseConnection this closes the connection too.</summary>
        Public Sub Close()
            _rd.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _rd.Dispose()
        End Sub

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private _cmd As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            _cmd = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            _cmd = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        ''' <summary>Runs the command and loads its rows into the named table; a statement with no rows (UPDATE) adds no table.</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Fill = Run(Function(da As SqliteDataAdapter) da.Fill(dataSet, srcTable))
            If dataSet.Tables.Contains(srcTable) Then PlainNames(dataSet.Tables(srcTable))
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Fill = Run(Function(da As SqliteDataAdapter) da.Fill(dataTable))
            PlainNames(dataTable)
        End Function

        ''' <summary>
        ''' SQLite may name a column of a self-join "LineNo:1" where Jet names it "LineNo": the suffix goes
        ''' when no other column has the plain name. Jet types a computed column (names joined with + or
        ''' &amp;) as text even when no row comes back; SQLite then leaves it Object, and merging such a
        ''' table into one with a String column fails. An empty result gets String for its untyped columns.
        ''' SQLite's 64-bit integers (INTEGER keys, COUNT …) become Int32 columns, as Jet types them.
        ''' </summary>
        Private Shared Sub PlainNames(ByVal table As DataTable)
            For Each wide As DataColumn In table.Columns.Cast(Of DataColumn)().Where(Function(c) c.DataType Is GetType(Long)).ToList()
                Dim narrow As DataColumn = table.Columns.Add(Guid.NewGuid.ToString, GetType(Integer))
                For Each r As DataRow In table.Rows
                    r(narrow) = r(wide)
                    If r.RowState = DataRowState.Modified Then r.AcceptChanges()
                Next
                narrow.SetOrdinal(wide.Ordinal)
                table.Columns.Remove(wide)
                narrow.ColumnName = wide.ColumnName
            Next
            For Each c As DataColumn In table.Columns
                Dim i As Integer = c.ColumnName.LastIndexOf(":"c)
                If i > 0 AndAlso IsNumeric(c.ColumnName.Substring(i + 1)) AndAlso Not table.Columns.Contains(c.ColumnName.Substring(0, i)) Then
                    c.ColumnName = c.ColumnName.Substring(0, i)
                End If
                If table.Rows.Count = 0 AndAlso c.DataType Is GetType(Object) Then c.DataType = GetType(String)
            Next
        End Sub

        Private Function Run(ByVal fill As Func(Of SqliteDataAdapter, Integer)) As Integer
            Dim opened As Boolean = False
            If _cmd.Connection.State <> ConnectionState.Open Then
                _cmd.Connection.Open()
                opened = True
            End If
            Try
                Using da As New SqliteDataAdapter(_cmd.Build())
                    Return fill(da)
                End Using
            Finally
                If opened Then _cmd.Connection.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If _cmd IsNot Nothing Then _cmd.Dispose()
        End Sub

    End Class

End Namespace

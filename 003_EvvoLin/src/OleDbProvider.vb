' Runs SQL against a Jet (Access) database through one shared OleDbConnection held in a Shared
' field, so every caller in the process uses the same connection. Each Execute method creates that
' connection from OleDbConnString on first use and reopens it through ExecuteOleDbConnection
' whenever it is found closed, so callers never open it themselves. Query results come back as a
' DataSet, DataTable, data reader, scalar or new-row key. The disposeConnection overloads close
' and release either the shared connection or objects the caller passes in.
Imports System.Data.OleDb
Public Class OleDbProvider
    ''' <summary>
    ''' Shared by every method; Nothing until the first query, and set back to Nothing by
    ''' disposeConnection() or a failed open.
    ''' </summary>
    Private Shared OleDbConn	As OleDbConnection = Nothing
    Private Shared OleDbDr		As OleDbDataReader = Nothing
    ''' <summary>
    ''' With isEvvolin True, the database file sits inside the glbfamily folder and is named after
    ''' that folder. For glbfamily "C:\Data\Smith" the source is "C:\Data\Smith\Smith" followed by
    ''' Extension. Otherwise it points at winconfig.ge7 under WFFamilyPath. Mode=Share Deny None
    ''' lets other processes open the same file at the same time.
    ''' </summary>
    Public Shared Function OleDbConnString(Optional ByVal isEvvolin as boolean = true) As String
        Dim vDbConnstr As String = String.Empty
        If isEvvolin Then
            Dim vDir As Object = New System.IO.DirectoryInfo(glbfamily)
            vDbConnstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data source =" & glbfamily  & "\" & vDir.Name & Extension & ";User ID=admin; Jet OLEDB:Database Password=YOUR_DB_PASSWORD;" & " Mode=Share Deny None "
        Else
            vDbConnstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data source = " & WFFamilyPath & "winconfig.ge7" & ";Mode=Share Deny None"

        End If
        Return vDbConnstr

    End Function
    ''' <summary>
    ''' Opens the shared connection only when it is closed and returns it. On failure it logs the
    ''' error, throws away the closed connection and returns Nothing, so the next call builds a
    ''' fresh one.
    ''' </summary>
    Public Shared Function ExecuteOleDbConnection() As OleDbConnection
        Try
            If OleDbConn Is Nothing Then
                OleDbConn = New OleDbConnection(OleDbConnString)

            End If
            If OleDbConn.State = ConnectionState.Closed Then
                OleDbConn.Open()
				errorLog.LogString("open dbconnection")
            End If
            Return OleDbConn

        Catch ex As Exception
            ErrorLog.LogString(ex.ToString )
            ' Runs at most once, because the body sets OleDbConn to Nothing. A connection that is
            ' already open is kept.
            Do While OleDbConn IsNot Nothing AndAlso OleDbConn.State = ConnectionState.Closed
                OleDbConnection.ReleaseObjectPool()
                OleDbConn.Dispose()
                OleDbConn = Nothing

            Loop

        End Try
    End Function
    ''' <summary>
    ''' Fills a single table named "Table". With incPerformance True, constraint checking,
    ''' notifications and index upkeep are suspended during the load, which speeds up large reads
    ''' but skips key and uniqueness checks.
    ''' </summary>
    Public Shared Function ExecuteDataset(ByVal SQLStatement As String, Optional incPerformance As Boolean = False) As DataSet '26,aug 2019 add increased performance
        ErrorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then
            ErrorLog.LogStringForce("create db connection")
			'06nov2018 must add for sql to work
			OleDbConn = New OleDbConnection(OleDbConnString)
        End If
		
        If OleDbConn.State = ConnectionState.Closed Then
            ExecuteOleDbConnection()
        End If
        Dim OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
        Dim OleDbDa As New OleDbDataAdapter(OleDbComm)
        Dim OleDbDs As New DataSet
        If incPerformance Then		' 26,aug, 2019  increased performance
            OleDbDs.EnforceConstraints = False
            ' The table has to exist before BeginLoadData can be called, so it is added by hand
            ' here rather than being created by Fill.
            OleDbDs.Tables.Add("Table")
            OleDbDs.Tables("Table").BeginLoadData()
            OleDbDa.Fill(OleDbDs.Tables("Table"))
            OleDbDs.Tables("Table").EndLoadData()
        Else
            OleDbDa.Fill(OleDbDs, "Table")
        End If
        Return OleDbDs
    End Function
    ''' <summary>
    ''' Same connection handling as ExecuteDataset, but it returns a bare DataTable with no table
    ''' name.
    ''' </summary>
    Public Shared Function ExecuteDataTable(ByVal SQLStatement As String) As DataTable

        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()

        Dim OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
        Dim OleDbDa As New OleDbDataAdapter(OleDbComm)
        Dim OleDbdt As New DataTable
        OleDbDa.Fill(OleDbdt)
        Return OleDbdt
    End Function
    ''' <summary>
    ''' OLE DB binds parameters by position, not by name, so the order of param must match the order
    ''' of the ? marks in SQLStatement.
    ''' </summary>
    Public Shared Function ExecuteDataset(ByVal SQLStatement As String, ByVal param() As Object) As DataSet
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then
            OleDbConn = New OleDbConnection(OleDbConnString)

        End If
        If OleDbConn.State = ConnectionState.Closed Then
            ExecuteOleDbConnection()
        End If
        Dim OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
        For vParam As Int16 = 0 To param.Length - 1
            OleDbComm.Parameters.Add(param(vParam))
        Next
        Dim OleDbDa As New OleDbDataAdapter(OleDbComm)
        Dim OleDbDs As New DataSet

        OleDbDa.Fill(OleDbDs, "Table")
        Return OleDbDs
    End Function
    'Grid data binding
    Public Shared Function ExecuteOleDbDataReader(ByVal SQLStatement As String) As OleDbDataReader
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()

        Dim OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
        OleDbDR = OleDbComm.ExecuteReader(CommandBehavior.CloseConnection)
        Return OleDbDR
    End Function
    ''' <summary>
    ''' Parameters are bound by position to the ? marks, as in the parameterised ExecuteDataset.
    ''' </summary>
    Public Shared Function ExecuteOleDbDataReader(ByVal SQLStatement As String, ByVal param() As Object) As OleDbDataReader
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()

        Dim OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
        For vParam As Int16 = 0 To param.Length - 1
            OleDbComm.Parameters.Add(param(vParam))
        Next
        OleDbDR = OleDbComm.ExecuteReader(CommandBehavior.CloseConnection)
        Return OleDbDR
    End Function
    Public Shared Sub ExecuteOleDbCommand(ByVal SQLStatement As String)
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()

        Dim OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
        OleDbComm.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Returns 0 unless isAdd is True, in which case it returns the AutoNumber key that IDENTITY
    ''' reads back on the same connection.
    ''' </summary>
    Public Shared Function ExecuteAddOleDbCommand(ByVal SQLStatement As String, Optional ByVal isAdd As Boolean = False) As Integer
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()
        Using OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
            OleDbComm.ExecuteNonQuery()
            Dim OleDbKey As Integer
            If isAdd Then
                ' @@IDENTITY is kept per connection, so this read must happen on OleDbConn right
                ' after the insert, with no other insert in between.
                OleDbKey = IDENTITY(OleDbConn, OleDbComm)
            Else
                OleDbKey = 0
            End If
            Return OleDbKey
        End Using

    End Function
    ''' <summary>
    ''' Combines positional parameters with the optional key read-back of ExecuteAddOleDbCommand.
    ''' </summary>
    Public Shared Function ExecuteOleDbCommand(ByVal SQLStatement As String, ByVal param() As Object, Optional ByVal isAdd As Boolean = False) As Integer
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()

        Using OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
            For vParam As Int16 = 0 To param.Length - 1
                OleDbComm.Parameters.Add(param(vParam))
            Next
            OleDbComm.ExecuteNonQuery()
            Dim OleDbKey As Integer
            If isAdd Then
                OleDbKey = IDENTITY(OleDbConn, OleDbComm)
            Else
                OleDbKey = 0
            End If
            Return OleDbKey
        End Using
    End Function
    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query returns no rows.
    ''' </summary>
    Public Shared Function ExecuteOleDbScalar(ByVal SQLStatement As String) As Object
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()
        Using OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
            Return OleDbComm.ExecuteScalar()
        End Using
    End Function
    Public Shared Function ExecuteOleDbScalar(ByVal SQLStatement As String, ByVal param() As Object) As Object
        errorLog.LogSql(SQLStatement)
        If OleDbConn Is Nothing Then OleDbConn = New OleDbConnection(OleDbConnString)
        If OleDbConn.State = ConnectionState.Closed Then ExecuteOleDbConnection()
        Using OleDbComm As New OleDbCommand(SQLStatement, OleDbConn)
            For vParam As Int16 = 0 To param.Length - 1
                OleDbComm.Parameters.Add(param(vParam))
            Next
            Return OleDbComm.ExecuteScalar()
        End Using
    End Function
    Public Shared Function IDENTITY(ByVal OleDbConn As OleDbConnection, ByRef OleDbComm As OleDbCommand) As Integer
        Try

            Dim SqlString As String = " Select @@IDENTITY as KeyID "
            OleDbComm = New OleDbCommand(SqlString, OleDbConn)
            Return CInt(OleDbComm.ExecuteScalar)
        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try
    End Function

    ''' <summary>
    ''' Besides closing the shared connection, it also disposes main._dtIndividualRecord and clears
    ''' it. After this, the next Execute call creates a new connection from OleDbConnString.
    ''' </summary>
    Public Shared Sub disposeConnection()
		
        If OleDbConn IsNot Nothing Then
            If main._dtIndividualRecord IsNot Nothing Then
                main._dtIndividualRecord.Dispose()
                main._dtIndividualRecord = Nothing
            End If
            If OleDbConn.State = ConnectionState.Open Then OleDbConn.Close()
            OleDbConn.Close()
            OleDbConn.Dispose()
            OleDbConn = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Only acts when the passed connection is open. Any exception is logged instead of being
    ''' thrown.
    ''' </summary>
    Public Shared Sub disposeConnection(ByVal OleDbConn As OleDbConnection)
        Try
            If OleDbConn.State = ConnectionState.Open Then
				

                OleDbConn.Close()
				' ReleaseObjectPool lets the OLE DB pool drop its cached provider objects once no
				' connection is using them.
				OleDbConnection.ReleaseObjectPool()
				OleDbConn.Dispose()
				OleDbConnection.ReleaseObjectPool()
                OleDbConn = Nothing
            End If
        Catch ex As Exception		'27,aug, 2019
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Sub disposeConnection(ByVal OleDbConn As OleDbConnection, ByVal OleDbComm As OleDbCommand)
        Try
            If OleDbConn.State = ConnectionState.Open Then
                OleDbConn.Close()
				OleDbConnection.ReleaseObjectPool()
				OleDbConn.Dispose()
				OleDbConnection.ReleaseObjectPool()

            End If
        Catch ex As Exception		'27,aug, 2019
			ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The command and reader are only disposed or closed when the connection is still open. If the
    ''' connection is already closed, nothing is released.
    ''' </summary>
    Public Shared Sub disposeConnection(ByVal OleDbConn As OleDbConnection, ByVal OleDbComm As OleDbCommand, ByVal OleDbDr As OleDbDataReader)
        Try
            If OleDbConn.State = ConnectionState.Open Then
                OleDbConn.Close()
                OleDbComm.Dispose()
                OleDbDr.Close()
            End If
        Catch ex As Exception		'27,aug, 2019
			ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same open-connection condition as the three-argument overload, and additionally
    ''' disposes the data adapter.
    ''' </summary>
    Public Shared Sub disposeConnection(ByVal OleDbConn As OleDbConnection, ByVal OleDbComm As OleDbCommand, ByVal OleDbDr As OleDbDataReader, ByVal OleDbDa As OleDbDataAdapter)
        Try
            If OleDbConn.State = ConnectionState.Open Then
                OleDbConn.Close()
                OleDbComm.Dispose()
                OleDbDr.Close()
                OleDbDa.Dispose()

            End If
        Catch ex As Exception		'27,aug, 2019
			ErrorLog.Log(ex)
        End Try
    End Sub

End Class

Imports System.IO
Imports Xunit
Imports EvvoLin

''' <summary>
''' The database stand-in (System.Data.OleDb over SQLite) as the program uses it: a family made from the
''' new-family template beside the program, with the shared tables of winconfig.ge7 linked in.
''' </summary>
<Collection("Database")>
Public Class DatabaseTests

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so every test below first opens the family named
    ''' fam.
    ''' </summary>
    Public Sub New()
        TestFamily.Open("fam")
    End Sub

    <Fact>
    Public Sub AddedPersonIsReadBackWithName()
        Dim id As Integer = TestFamily.AddPerson("Anna", "Smith")
        Assert.True(id > 0)
        ' selName gives the name as given name then surname, while the search rows below give
        ' "Surname, Given".
        Assert.Equal("Anna Smith", businessDB.tblPersonalName.selName(id))
    End Sub

    <Fact>
    Public Sub PlusJoinsTextInSearch()
        TestFamily.AddPerson("Anna", "Smith")
        TestFamily.AddPerson("Bert", "Jones")
        ' The lowercase search text still finds Smith, and only Anna's row comes back: Bert Jones
        ' has no part that matches.
        Dim rows As DataRowCollection = businessDB.tblPersonalName.sel("", "smith").Tables(0).Rows
        Assert.Equal(1, rows.Count)
        Assert.Equal("Smith, Anna", rows(0)("Fullname"))
    End Sub

    <Fact>
    Public Sub SharedTableIsReadFromOpenFamily()
        Dim formats As DataTable = businessDB.tblDateFormat.sel().Tables(0)
        Assert.Contains(formats.Rows.Cast(Of DataRow)(), Function(r) r("dateformat").ToString = "dd MMM yyyy")
    End Sub

    <Fact>
    Public Sub UpdateJoinSetsOnlyJoinedRows()
        ' The GEDCOM import's statements: empty event rows, then the event names copied from tbl_Events.
        Dim birt As Integer = OleDbProvider.ExecuteOleDbScalar("SELECT EventID FROM tbl_Events WHERE Tag='BIRT'")
        ' Both rows are left blank and then both get the BIRT id, so the join matches each of
        ' them; only the Del flag set on the second keeps it apart.
        Dim live As Integer = OleDbProvider.ExecuteAddOleDbCommand("INSERT INTO tbl_EventDetails (EventDetailDesc) VALUES('')", True)
        Dim deleted As Integer = OleDbProvider.ExecuteAddOleDbCommand("INSERT INTO tbl_EventDetails (EventDetailDesc) VALUES('')", True)
        OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails SET EventID=" & birt)
        OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails SET Del=True WHERE EventDetailID=" & deleted)

        ' An Access-style UPDATE with an INNER JOIN, copied from the import; the Del=0 filter is
        ' what must leave the deleted row untouched.
        OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails INNER JOIN tbl_events ON tbl_EventDetails.EventID=tbl_events.EventID SET tbl_EventDetails.EventType = tbl_events.Description WHERE tbl_EventDetails.Del=0 AND tbl_events.Del=0")

        Assert.Equal("Birth", OleDbProvider.ExecuteOleDbScalar("SELECT EventType FROM tbl_EventDetails WHERE EventDetailID=" & live))
        ' The deleted row's EventType was never set, so it reads back as DBNull rather than an
        ' empty string.
        Assert.IsType(Of DBNull)(OleDbProvider.ExecuteOleDbScalar("SELECT EventType FROM tbl_EventDetails WHERE EventDetailID=" & deleted))
    End Sub

    <Fact>
    Public Sub BadStatementRaisesErrorToCaller()
        ' The unknown table must reach the caller as an exception, not be swallowed.
        Assert.ThrowsAny(Of Exception)(Sub() OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_Nowhere SET Del=True"))
    End Sub

End Class

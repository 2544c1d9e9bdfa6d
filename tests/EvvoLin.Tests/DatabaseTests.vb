Imports System.IO
Imports Xunit
Imports EvvoLin

''' <summary>
''' The database stand-in (System.Data.OleDb over SQLite) as the program uses it: a family made from the
''' new-family template beside the program, with the shared tables of winconfig.ge7 linked in.
''' </summary>
<Collection("Database")>
Public Class DatabaseTests

    Public Sub New()
        Dim root As String = Path.Combine(Path.GetTempPath(), "evvolin-db-" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Dim beside As String = Path.GetDirectoryName(GetType(Globals).Assembly.Location)
        Directory.CreateDirectory(root & "fam")
        File.Copy(Path.Combine(beside, "winconfig.ge7"), root & "winconfig.ge7")
        File.Copy(Path.Combine(beside, "ralnoria.ge7"), root & "fam" & Path.DirectorySeparatorChar & "fam" & Globals.Extension)
        OleDbProvider.disposeConnection()
        Globals.WFFamilyPath = root
        Globals.glbfamily = root & "fam"
        Dim famFile As String = Globals.glbfamily & Path.DirectorySeparatorChar & "fam" & Globals.Extension
        BusinessRules.DisconnectLinkTables()
        For Each t As String In {"tbl_events", "tbl_dateformat", "tbl_Backup", "tbl_Report", "tbl_ReportType", "tmpPersonalData"}
            BusinessRules.NewFamily(famFile, t)
        Next
    End Sub

    Private Shared Function AddPerson(ByVal given As String, ByVal surname As String) As Integer
        Dim p As New businessInfo.tblIndividualRecords With {.Sex = "Female"}
        Dim id As Integer = businessDB.tblIndividualRecords.add(p)
        businessDB.tblPersonalName.add(New businessInfo.tblPersonalName With {.GivenName = given, .Surname = surname, .IndividualRecordID = id})
        Return id
    End Function

    <Fact>
    Public Sub AddedPersonIsReadBackWithName()
        Dim id As Integer = AddPerson("Anna", "Smith")
        Assert.True(id > 0)
        Assert.Equal("Anna Smith", businessDB.tblPersonalName.selName(id))
    End Sub

    <Fact>
    Public Sub PlusJoinsTextInSearch()
        AddPerson("Anna", "Smith")
        AddPerson("Bert", "Jones")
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
        Dim live As Integer = OleDbProvider.ExecuteAddOleDbCommand("INSERT INTO tbl_EventDetails (EventDetailDesc) VALUES('')", True)
        Dim deleted As Integer = OleDbProvider.ExecuteAddOleDbCommand("INSERT INTO tbl_EventDetails (EventDetailDesc) VALUES('')", True)
        OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails SET EventID=" & birt)
        OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails SET Del=True WHERE EventDetailID=" & deleted)

        OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_EventDetails INNER JOIN tbl_events ON tbl_EventDetails.EventID=tbl_events.EventID SET tbl_EventDetails.EventType = tbl_events.Description WHERE tbl_EventDetails.Del=0 AND tbl_events.Del=0")

        Assert.Equal("Birth", OleDbProvider.ExecuteOleDbScalar("SELECT EventType FROM tbl_EventDetails WHERE EventDetailID=" & live))
        Assert.IsType(Of DBNull)(OleDbProvider.ExecuteOleDbScalar("SELECT EventType FROM tbl_EventDetails WHERE EventDetailID=" & deleted))
    End Sub

    <Fact>
    Public Sub BadStatementRaisesErrorToCaller()
        Assert.ThrowsAny(Of Exception)(Sub() OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_Nowhere SET Del=True"))
    End Sub

End Class

Imports System.IO
Imports Xunit
Imports EvvoLin
Imports GlacialComponents.Controls

''' <summary>
''' BusinessRules as the forms use it: the registry settings, the config files, the soft delete
''' and the list filler.
''' </summary>
<Collection("Database")>
Public Class BusinessRulesTests

    <Fact>
    Public Sub RegistryReadReturnsWhatRegistryWriteStored()
        ' A fresh GUID key, 32 hex digits with no hyphens in the "N" format, guarantees no value
        ' of that name exists yet, so the first read must find nothing.
        Dim key As String = "test_" & Guid.NewGuid.ToString("N")
        ' A value that was never written is expected to come back as Nothing rather than as an
        ' empty string.
        Assert.Null(BusinessRules.RegistryRead("", key))
        BusinessRules.RegistryWrite("", key, "dd MMM yyyy")
        Assert.Equal("dd MMM yyyy", BusinessRules.RegistryRead("", key))
        ' The value is deleted straight from the registry so the run leaves nothing behind; this
        ' assumes an empty first argument stores directly under that current-user subkey.
        Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\RalnoRia\2009", True).DeleteValue(key)
    End Sub

    <Fact>
    Public Sub EditConfigChangesOneKeyAndKeepsTheRest()
        Dim file As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N") & ".config")
        ' ReadXml turns the single validation element into a table with one row and one String
        ' column per child element, which is how the asserts below read each key.
        IO.File.WriteAllText(file, "<?xml version=""1.0"" encoding=""utf-8""?><configuration><validation>" &
                             "<Age>110</Age><Married>90</Married><Person_Age>True</Person_Age></validation></configuration>")
        BusinessRules.EditConfig(file, "Married", "75")

        Dim ds As New DataSet
        ds.ReadXml(file)
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Assert.Equal("75", row("Married"))
        ' Age and Person_Age were not named in the edit, so they must keep their values.
        Assert.Equal("110", row("Age"))
        Assert.Equal("True", row("Person_Age"))
        IO.File.Delete(file)
    End Sub

    ''' <summary>
    ''' Reads the whole table and picks the row with DataTable.Select; an id with no row makes the
    ''' (0) index throw.
    ''' </summary>
    Private Shared Function Column(ByVal name As String, ByVal id As Integer) As Object
        Dim t As DataTable = OleDbProvider.ExecuteDataTable("SELECT * FROM tbl_IndividualRecords")
        Return t.Select("IndividualRecordID = " & id)(0)(name)
    End Function

    <Fact>
    Public Sub IsDeletedSetsTheDelFlagOfThatRowOnly()
        TestFamily.Open("rules")
        Dim id1 As Integer = businessDB.tblIndividualRecords.add(New businessInfo.tblIndividualRecords With {.Sex = "Male"})
        Dim id2 As Integer = businessDB.tblIndividualRecords.add(New businessInfo.tblIndividualRecords With {.Sex = "Female"})

        ' The delete is soft: the row stays and only its Del flag is set, which the two asserts
        ' check for both rows.
        Assert.True(BusinessRules.isDeleted("tbl_IndividualRecords", "IndividualRecordID", id1, False))

        Assert.True(CBool(Column("Del", id1)))
        Assert.False(CBool(Column("Del", id2)))
    End Sub

    <Fact>
    Public Sub IsDeletedOfAnEventClearsItOnTheIndividualRecord()
        TestFamily.Open("rules")
        Dim id As Integer = businessDB.tblIndividualRecords.add(New businessInfo.tblIndividualRecords With {.Sex = "Male"})
        businessDB.tblIndividualRecords.update_Event_Attribute(id, 42, "BIRT", "1 JAN 1900", "Leeds", "")

        ' The test expects the BIRT event just stored to have IndividualEventID 1; deleting it
        ' must also reset the event's ID and date columns on the owning individual record.
        Assert.True(BusinessRules.isDeleted("tbl_IndividualEvents", "IndividualEventID", 1, False, "BIRT", id))

        Assert.Equal(0, CInt(Column("BIRTID", id)))
        Assert.Equal("", Column("BIRTDATE", id).ToString)
    End Sub

    ' FRMoptions lists the events with isTranslated: registered tags show their name in the
    ' user's language, EVEN events their own description.
    <Fact>
    Public Sub PopulateGlacialListTranslatesTheDescriptionOfRegisteredTags()
        ' The language table has one row, and its column named after the tag holds the translated
        ' name.
        main.dsLangApp = New DataSet
        main.dsLangApp.Tables.Add("app").Columns.Add("birt")
        main.dsLangApp.Tables(0).Rows.Add("Geburt")
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("events")
        t.Columns.Add("EventID", GetType(Integer))
        t.Columns.Add("Tag")
        t.Columns.Add("Description")
        t.Rows.Add(1, "BIRT", "Birth")
        t.Rows.Add(2, "EVEN", "Emigrated twice")

        Dim lst As New GlacialList
        BusinessRules.populateGlacialList(lst, New String() {"Tag", "Description"}, "EventID", ds, True, True)

        ' SubItems(1) is the Description column, so the BIRT row must show the translation instead
        ' of "Birth".
        Assert.Equal("Geburt", lst.Items(0).SubItems(1).Text)
        Assert.Equal("Emigrated twice", lst.Items(1).SubItems(1).Text)
        ' Each item's Tag holds the value of the EventID column named in the call.
        Assert.Equal(2, CInt(lst.Items(1).Tag))
    End Sub

End Class

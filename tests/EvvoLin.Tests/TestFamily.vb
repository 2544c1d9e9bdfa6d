Imports System.IO
Imports EvvoLin

''' <summary>
''' What Sub Main sets up before the licence check (the store and config folders, the shared
''' winconfig.ge7, the English texts), then a new family made as frmMain.CreateNewFamily makes
''' one: the template ralnoria.ge7 copied into a folder of the family's name, with the shared
''' tables linked. Each call makes it all afresh under a folder of its own.
''' </summary>
Module TestFamily

    Public Function Open(ByVal name As String) As String
        ' What the last test left to the finalizer (SQLite statements, forms and their fonts) is
        ' finalized now, while this thread waits, not later beside its calls.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        OleDbProvider.disposeConnection()
        Dim root As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Globals.WFAppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Globals.WFStorePath = root & "/store"
        Globals.WFConfigPath = Globals.WFStorePath & "/config"
        Directory.CreateDirectory(Globals.WFConfigPath)
        For Each config As String In Directory.GetFiles(Globals.WFAppPath & "/configdef")
            File.Copy(config, Globals.WFConfigPath & "/" & Path.GetFileName(config))
        Next
        Globals.WFFamilyPath = root & "/family/"
        Directory.CreateDirectory(Globals.WFFamilyPath)
        File.Copy(Globals.WFAppPath & "/winconfig.ge7", Globals.WFFamilyPath & "winconfig.ge7")
        main._DateFormat = "dd MMM yyyy"
        BusinessRules.RegistryWrite("", "dateformat", main._DateFormat)
        BusinessRules.RegistryWrite("", "language", "english")
        Globals.lang = "english"
        main.CreateLanguageTable("app")
        main.CreateLanguageTable("err")

        Globals.familyname = name
        Globals.glbfamily = Globals.WFFamilyPath & name
        For Each folder As String In {"", "/images", "/multimedia", "/files"}
            Directory.CreateDirectory(Globals.glbfamily & folder)
        Next
        Dim familyFile As String = Globals.glbfamily & "/" & name & Globals.Extension
        File.Copy(Globals.WFAppPath & "/ralnoria.ge7", familyFile)
        BusinessRules.DisconnectLinkTables()
        For Each table As String In {"tbl_events", "tbl_dateformat", "tbl_Backup", "tbl_Report", "tbl_ReportType", "tmpPersonalData"}
            BusinessRules.NewFamily(familyFile, table)
        Next
        BusinessRules.EditConfig(Globals.WFConfigPath & "/appsettings.config", "family", Globals.glbfamily)
        Return familyFile
    End Function

    ''' <summary>A person with one name, stored as the person screen stores one.</summary>
    Public Function AddPerson(ByVal given As String, ByVal surname As String, Optional ByVal sex As String = "Female", Optional ByVal addressID As Integer = 0) As Integer
        Dim person As New businessInfo.tblIndividualRecords With {.GivenName = given, .Surname = surname, .Sex = sex, .AddressID = addressID}
        person.IndividualRecordID = businessDB.tblIndividualRecords.add(person)
        businessDB.tblPersonalName.add(person)
        Return person.IndividualRecordID
    End Function

End Module

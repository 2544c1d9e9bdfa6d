Imports System.IO
Imports Xunit
Imports EvvoLin

''' <summary>
''' The address book, the statistics tables, the ANSEL converter and the import of the earlier
''' version's families.
''' </summary>
<Collection("Database")>
Public Class ClassesTests

    Private Shared Sub SetDeath(ByVal id As Integer, ByVal age As Integer, ByVal deathDate As String)
        ' The program's OleDbParameter (the stand-in compiled into it) shares its name with System.Data's, so it is made by name.
        Dim parameterType As Type = GetType(OleDbProvider).Assembly.GetType("System.Data.OleDb.OleDbParameter")
        Dim p As Array = Array.CreateInstance(parameterType, 3)
        p(0) = Activator.CreateInstance(parameterType, "@Age", age)
        p(1) = Activator.CreateInstance(parameterType, "@DEATDATE", deathDate)
        p(2) = Activator.CreateInstance(parameterType, "@ID", id)
        OleDbProvider.ExecuteOleDbCommand("UPDATE tbl_IndividualRecords SET Age=@Age, DEATDATE=@DEATDATE WHERE IndividualRecordID=@ID", p)
    End Sub

    <Fact>
    Public Sub AddedAddressIsFoundByIndiAddSel()
        TestFamily.Open("Addresses")
        Dim a As New businessInfo.tblAddresses With {.Address = "12 High St", .City = "Leeds", .Country = "England"}
        Dim addressID As Integer = businessDB.tblAddresses.add(a)
        Assert.True(addressID > 0)
        TestFamily.AddPerson("John", "Smith", "Male", addressID)
        TestFamily.AddPerson("Mary", "Smith")

        Dim rows As DataRowCollection = businessDB.tblAddresses.IndiAddSel("", "Leeds", "").Tables(0).Rows
        Assert.Equal(1, rows.Count)
        Assert.Equal("Smith, John", rows(0)("Fullname"))
        Assert.Equal("12 High St, Leeds, England", rows(0)("Description"))
        Assert.Equal(0, businessDB.tblAddresses.IndiAddSel("AND", "Leeds", "York").Tables(0).Rows.Count)
    End Sub

    ''' <summary>
    ''' Age of death for the descendants of a father: he (70) and his daughter (40) are counted in
    ''' their five-year bands, a stranger (50) is not.
    ''' </summary>
    <Fact>
    Public Sub AgeOfDeathOfDescendantsCountsOnlyTheFamily()
        TestFamily.Open("Statistics")
        Dim father As Integer = TestFamily.AddPerson("John", "Smith", "Male")
        Dim daughter As Integer = TestFamily.AddPerson("Ann", "Smith")
        Dim stranger As Integer = TestFamily.AddPerson("Tom", "Smith", "Male")
        SetDeath(father, 70, "05 MAR 1970")
        SetDeath(daughter, 40, "01 JUN 1960")
        SetDeath(stranger, 50, "01 JAN 1980")
        Dim family As Integer = businessDB.tblFamilyRecords.add()
        businessDB.tblSpouseToFamilyLink.AddParent(father, Tags.HUSB, family)
        businessDB.tblChildToFamilyLink.AddChild(daughter, family)

        Dim dt As DataTable = Includes.populate(Options.Graph_AgeOfDeath, Include.Descendant, father, False)
        Assert.Equal(1, CInt(dt.Rows(0)("M14")))
        Assert.Equal(1, CInt(dt.Rows(0)("F8")))
        Assert.Equal(0, CInt(dt.Rows(0)("M10")))
    End Sub

    ''' <summary>
    ''' Duration of marriage counts each of a person's marriages with its own dates: his first
    ''' marriage (1950, divorced 1960) is counted at ten years, his second (1970, not ended) not.
    ''' </summary>
    <Fact>
    Public Sub DurationOfMarriageCountsEachMarriageWithItsOwnDates()
        TestFamily.Open("Statistics")
        Dim john As Integer = TestFamily.AddPerson("John", "Smith", "Male")
        MainWindow.Exec("INSERT INTO tbl_FamilyRecords (HUSBID, MARRDATE, DIVDATE) VALUES (@h, @m, @d)", john, "01 JUN 1950", "01 JUN 1960")
        MainWindow.Exec("INSERT INTO tbl_FamilyRecords (HUSBID, MARRDATE) VALUES (@h, @m)", john, "01 JUN 1970")

        Dim dt As DataTable = Includes.populate(Options.Graph_DurationOfMarriage, Include.Descendant, john, False)
        Assert.Equal(1, CInt(dt.Rows(0)("2")))
    End Sub

    ''' <summary>
    ''' Age at first marriage is counted in whole years: born 20 Dec 1990 and married 10 Jan 2015,
    ''' he is 24, in the band 20-24.
    ''' </summary>
    <Fact>
    Public Sub AgeAtFirstMarriageCountsWholeYears()
        TestFamily.Open("Statistics")
        Dim tom As Integer = TestFamily.AddPerson("Tom", "Hill", "Male")
        Dim ann As Integer = TestFamily.AddPerson("Ann", "Hill")
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET BIRTDATE = @d WHERE IndividualRecordID = @id", "20 DEC 1990", tom)
        Dim family As Integer = MainWindow.Exec("INSERT INTO tbl_FamilyRecords (HUSBID, WIFEID, MARRDATE) VALUES (@h, @w, @d)", tom, ann, "10 JAN 2015")
        businessDB.tblSpouseToFamilyLink.AddParent(tom, Tags.HUSB, family)
        businessDB.tblSpouseToFamilyLink.AddParent(ann, Tags.WIFE, family)

        Dim dt As DataTable = Includes.populate(Options.Graph_AgeAtFirstMarriage, Include.Descendant, tom, False)
        Assert.Equal(1, CInt(dt.Rows(0)("M4")))
        Assert.Equal(0, CInt(dt.Rows(0)("M5")))
    End Sub

    ''' <summary>A marriage with a date but no place gives its date and an empty place for the charts.</summary>
    <Fact>
    Public Sub MarriageWithoutPlaceGivesItsDate()
        TestFamily.Open("Statistics")
        Dim family As Integer = MainWindow.Exec("INSERT INTO tbl_FamilyRecords (MARRDATE) VALUES (@d)", "10 JUN 1970")

        Dim info As MarrDetailsInfo = MarrDetails.getMarrDetails(businessDB.tblFamilyRecords.MarriageDetails().Tables(0), CStr(family))
        Assert.Equal("10 JUN 1970", info.MARRDATE)
        Assert.Equal("", info.MARRADDR)
    End Sub

    ''' <summary>
    ''' ANSEL writes the mark before its letter (E2 acute, E8 umlaut); A2 is the letter Ø.
    ''' </summary>
    <Fact>
    Public Sub AnselTextConvertsBothWays()
        Dim ansel As String = "Ren" & ChrW(&HE2) & "e M" & ChrW(&HE8) & "uller " & ChrW(&HA2) & "ster"
        Dim text As String = "Ren" & ChrW(&HE9) & " M" & ChrW(&HFC) & "ller " & ChrW(&HD8) & "ster"
        Dim av As New AnsiConverter
        av.fill()
        av.ToAnselConversion = False
        Assert.Equal(text, av.ToAnsi(ansel))
        ' The import converts a line again in each routine it passes through.
        Assert.Equal(text, av.ToAnsi(av.ToAnsi(ansel)))
        av.ToAnselConversion = True
        Assert.Equal(ansel, av.ToAnsi(text))
    End Sub

    ''' <summary>
    ''' A family folder of the earlier version (Smith\Smith.ge7 with its images) is copied in; a
    ''' folder without its database is no family, and a family already there is left as it is.
    ''' </summary>
    <Fact>
    Public Sub UpgWFBringsInTheEarlierFamilies()
        Dim root As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Dim old As String = Path.Combine(root, "wf7")
        Dim current As String = Path.Combine(root, "family")
        Directory.CreateDirectory(Path.Combine(old, "Smith", "images"))
        File.WriteAllText(Path.Combine(old, "Smith", "Smith.ge7"), "smith")
        File.WriteAllText(Path.Combine(old, "Smith", "images", "a.jpg"), "photo")
        Directory.CreateDirectory(Path.Combine(old, "backup"))
        Directory.CreateDirectory(Path.Combine(old, "Jones"))
        File.WriteAllText(Path.Combine(old, "Jones", "Jones.ge7"), "old jones")
        Directory.CreateDirectory(Path.Combine(current, "Jones"))
        File.WriteAllText(Path.Combine(current, "Jones", "Jones.ge7"), "new jones")

        Dim upg As New WFTools.UpgWF
        upg.familypath = current
        upg.wf7familypath = old
        upg.version7aviable = True
        upg.exeupdate()

        Assert.Equal("smith", File.ReadAllText(Path.Combine(current, "Smith", "Smith.ge7")))
        Assert.True(File.Exists(Path.Combine(current, "Smith", "images", "a.jpg")))
        Assert.False(Directory.Exists(Path.Combine(current, "backup")))
        Assert.Equal("new jones", File.ReadAllText(Path.Combine(current, "Jones", "Jones.ge7")))
        Directory.Delete(root, True)
    End Sub

End Class

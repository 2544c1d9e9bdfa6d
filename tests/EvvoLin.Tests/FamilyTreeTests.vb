Imports System.IO
Imports Xunit

''' <summary>View > Family Tree: the whole family as GEDCOM for the external tree viewer.</summary>
Public Class FamilyTreeTests

    <Fact>
    Public Sub FamilyTreeWritesTheFamilyAsGedcom()
        TestFamily.Open("Tree")
        TestFamily.AddPerson("Ada", "Lovell")
        TestFamily.AddPerson("Carl", "Berg", "Male")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuView2", "mnuFamilyTree3")
            Dim names As String() = File.ReadAllLines(Globals.WFStorePath & "/wintree.ged").Select(Function(l) l.Trim()).Where(Function(l) l.StartsWith("1 NAME ")).ToArray()
            Assert.Equal({"1 NAME Ada /Lovell/", "1 NAME Carl /Berg/"}, names.OrderBy(Function(n) n))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The tree view export, and View > Family Tree, of a family of more than 32767 people write each of them.</summary>
    <Fact>
    Public Sub TreeViewExportOfMoreThan32767PeopleWritesEachOfThem()
        TestFamily.Open("TreeLarge")
        TestFamily.AddPerson("Ada", "Lovell")
        MainWindow.Exec("INSERT INTO tbl_IndividualRecords (Sex) WITH d(x) AS (VALUES (0), (1), (2), (3), (4), (5), (6), (7), (8), (9)) SELECT 'Male' FROM d AS a, d AS b, d AS c, d AS e, d AS g LIMIT 32768")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim export As New ExportForTreeView()
            export.BuildTree()
            Assert.Equal(32769, File.ReadAllLines(Globals.WFStorePath & "/wintree.ged").Count(Function(l) l.Trim().EndsWith("@ INDI")))
            File.Delete(Globals.WFStorePath & "/wintree.ged")
            MainWindow.Click(f, "mnuView2", "mnuFamilyTree3")
            Assert.Equal(32769, File.ReadAllLines(Globals.WFStorePath & "/wintree.ged").Count(Function(l) l.Trim().EndsWith("@ INDI")))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The tree view export gives a family no person's picture: a family whose ID is that of a
    ''' person with a stored picture gets no OBJE line.
    ''' </summary>
    <Fact>
    Public Sub TreeViewFamilyGetsNoPersonsPicture()
        TestFamily.Open("TreeObje")
        Dim person As Integer = TestFamily.AddPerson("John", "Miller", "Male")
        Dim family As Integer = businessDB.tblFamilyRecords.addfam(New businessInfo.tblFamilyRecords With {.HUSBID = person})
        While person < family
            person = TestFamily.AddPerson("Mary", "Baker")
        End While
        businessDB.tblIndividualRecords.edit(family, "john.png")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim text As String = New ExportForTreeView().ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0", 0)
            Assert.Contains("0 @" & family & "@ FAM", text)
            Assert.DoesNotContain("OBJE", text)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A tree view export that fails once the file is open (an event row without its person)
    ''' closes the file and switches the error log back on, so the next export writes the file.
    ''' </summary>
    <Fact>
    Public Sub TreeViewExportThatFailsClosesItsFile()
        TestFamily.Open("TreeFail")
        TestFamily.AddPerson("Ada", "Lovell")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Exec("INSERT INTO tbl_IndividualEvents (EventDescription, IndividualRecordID) VALUES (@description, NULL)", "BIRT")
            Dim export As New ExportForTreeView()
            export.BuildTree()
            Assert.True(ErrorLog.DoWrite)
            MainWindow.Exec("DELETE FROM tbl_IndividualEvents WHERE IndividualRecordID IS NULL")
            export.BuildTree()
            Assert.Contains("1 NAME Ada /Lovell/", File.ReadAllText(Globals.WFStorePath & "/wintree.ged"))
        Finally
            ErrorLog.DoWrite = True
            MainWindow.Close(f)
        End Try
    End Sub

End Class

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

End Class

Imports System.IO
Imports Xunit

''' <summary>
''' The File menu's family jobs: a family is a folder holding a .ge7 file of its name.
''' </summary>
Public Class FamilyFilesTests

    ''' <summary>Answers a folder dialog with the folder given, an input box with the text given, and a question with Yes.</summary>
    Private Shared Function Answer(ByVal f As frmMain, ByVal folder As String, ByVal typed As String) As Func(Of Form, Boolean)
        Return Function(box)
                   If MainWindow.AllControls(box).OfType(Of TreeView)().Any() Then
                       f.FBrowser.SelectedPath = folder
                       box.DialogResult = DialogResult.OK
                       Return True
                   ElseIf MainWindow.AllControls(box).OfType(Of TextBox)().Any() Then
                       MainWindow.AllControls(box).OfType(Of TextBox)().First().Text = typed
                       Return MainWindow.ClickButton(box, "OK")
                   End If
                   Return MainWindow.ClickButton(box, "Yes")
               End Function
    End Function

    ''' <summary>File > New makes the family folder and file and says so; a name that exists gives the error box only.</summary>
    <Fact>
    Public Sub NewFamilyMakesItsFileAndRefusesANameThatExists()
        TestFamily.Open("First")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Answer(f, Nothing, "Second")
            MainWindow.Click(f, "mnuFile", "mnuNew")
            Assert.True(File.Exists(Globals.WFFamilyPath & "Second/Second.ge7"))
            Assert.Equal("Second", Globals.familyname)
            Assert.Contains(MainWindow.Seen, Function(s) s.Contains("New family"))

            MainWindow.Seen.Clear()
            MainWindow.Click(f, "mnuFile", "mnuNew")
            Assert.Contains(MainWindow.Seen, Function(s) s.Contains("exists"))
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.Contains("New family"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A family folder made by TestFamily.Open with one person in it; the connection to it is released.</summary>
    Private Shared Function FamilyWith(ByVal name As String, ByVal given As String) As String
        TestFamily.Open(name)
        TestFamily.AddPerson(given, "Lovell")
        OleDbProvider.disposeConnection()
        Return Globals.glbfamily
    End Function

    ''' <summary>File > Open > a family of the family folder switches the window to that family's file.</summary>
    <Fact>
    Public Sub OpenSwitchesToTheChosenFamily()
        Dim other As String = FamilyWith("Other", "Ada")
        TestFamily.Open("Home")
        Directory.CreateDirectory(Globals.WFFamilyPath & "Other")
        File.Copy(other & "/Other.ge7", Globals.WFFamilyPath & "Other/Other.ge7")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim open As ToolStripMenuItem = f.Controls.OfType(Of MenuStrip)().Single().Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = "mnuFile").DropDownItems.Find("mnuOpen", True).OfType(Of ToolStripMenuItem)().Single()
            open.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Other").PerformClick()
            Assert.Equal("Other", f.rbddfamily.Text)
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Ada"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>File > Open DB from other location opens a family folder elsewhere; a folder without its database is refused.</summary>
    <Fact>
    Public Sub OpenFromAnotherFolderOpensItsFamilyAndRefusesAFolderWithoutOne()
        Dim away As String = FamilyWith("Away", "Ada")
        TestFamily.Open("Home")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Answer(f, Globals.WFStorePath, Nothing)
            MainWindow.Click(f, "mnuFile", "mnuOpenDB2")
            Assert.Contains(MainWindow.Seen, Function(s) s.Contains("No family database"))

            MainWindow.Respond = Answer(f, away, Nothing)
            MainWindow.Click(f, "mnuFile", "mnuOpenDB2")
            Assert.Equal("Away", f.rbddfamily.Text)
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Ada"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>File > Save As copies the family to a new folder and name; a person added afterwards is stored in the copy.</summary>
    <Fact>
    Public Sub SaveAsStoresNewPeopleInTheCopy()
        TestFamily.Open("Original")
        TestFamily.AddPerson("Ada", "Lovell")
        Dim target As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(target)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Answer(f, target, "Copy")
            MainWindow.Click(f, "mnuFile", "mnuSaveAs2")
            Assert.True(File.Exists(target & "/Copy/Copy.ge7"), String.Join(" ; ", MainWindow.Seen) & " " & String.Join(",", Directory.GetFileSystemEntries(target)))
            Assert.Equal("Copy", f.rbddfamily.Text)

            TestFamily.AddPerson("Carl", "Berg", "Male")
            OleDbProvider.disposeConnection()
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Carl"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Ada"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>File > Save As into another folder keeping the family's name copies it there and works on the copy.</summary>
    <Fact>
    Public Sub SaveAsUnderTheSameNameWorksOnTheCopy()
        TestFamily.Open("Original")
        TestFamily.AddPerson("Ada", "Lovell")
        Dim target As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(target)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Answer(f, target, "Original")
            MainWindow.Click(f, "mnuFile", "mnuSaveAs2")
            Assert.Equal(target & "\Original", Globals.glbfamily)
            Assert.Equal("Original", f.rbddfamily.Text)

            TestFamily.AddPerson("Carl", "Berg", "Male")
            OleDbProvider.disposeConnection()
            Assert.True(File.Exists(target & "/Original/Original.ge7"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Carl"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Ada"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>File > Save As into the family's own folder under its own name keeps the family as it is.</summary>
    <Fact>
    Public Sub SaveAsOntoTheFamilyItselfKeepsIt()
        Dim familyFile As String = TestFamily.Open("Original")
        TestFamily.AddPerson("Ada", "Lovell")
        File.WriteAllText(Globals.glbfamily & "/files/letter.txt", "Dear Ada")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Answer(f, Globals.WFFamilyPath.TrimEnd("/"c), "Original")
            MainWindow.Click(f, "mnuFile", "mnuSaveAs2")
            Assert.True(File.Exists(familyFile))
            Assert.Equal("Dear Ada", File.ReadAllText(Globals.glbfamily & "/files/letter.txt"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Ada"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>File > Save As of a family holding a file that cannot be read shows the error and stays on the family.</summary>
    <Fact>
    Public Sub SaveAsThatCannotCopyAFileStaysOnTheFamily()
        TestFamily.Open("Original")
        Dim target As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(target)
        Dim f As frmMain = MainWindow.Open()
        ' a letter held open by another program, which lets nothing else read it meanwhile
        Using letter As New FileStream(Globals.glbfamily & "/files/letter.txt", FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            Try
                MainWindow.Respond = Answer(f, target, "Copy")
                MainWindow.Click(f, "mnuFile", "mnuSaveAs2")
                Assert.Contains(MainWindow.Seen, Function(s) s.Contains("Sharing violation"))
                Assert.Equal(Globals.WFFamilyPath & "Original", Globals.glbfamily)
                Assert.Equal(Cursors.Default, f.Cursor)
            Finally
                MainWindow.Close(f)
            End Try
        End Using
    End Sub

End Class

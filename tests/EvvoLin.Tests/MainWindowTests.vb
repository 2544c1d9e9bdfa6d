Imports Xunit

''' <summary>
''' The main window behind the licence check, made as Sub Main makes it (splash, person cache,
''' New), on a family of the test's making, and driven through its menus.
''' </summary>
Public Class MainWindowTests

    ''' <summary>Data > Individual records opens the person screen listing the family's people.</summary>
    <Fact>
    Public Sub MainWindowOpensOnTheFamilyAndListsItsPeople()
        TestFamily.Open("Window")
        TestFamily.AddPerson("Ada", "Lovell")
        TestFamily.AddPerson("Carl", "Berg", "Male")
        Dim f As frmMain = MainWindow.Open()
        Try
            Assert.Equal("Window", f.rbddfamily.Text)
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")

            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            Dim rows As List(Of String) = MainWindow.Rows(MainWindow.Find(Of GlacialComponents.Controls.GlacialList)(person, "lstSearch"))
            Assert.Contains(rows, Function(n) n.Contains("Lovell"))
            Assert.Contains(rows, Function(n) n.Contains("Berg"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The Save Record button, clicked on a new person with a name, stores that person; Help >
    ''' About opens frmAbout.
    ''' </summary>
    <Fact>
    Public Sub SaveRecordStoresANewPersonAndAboutOpensFrmAbout()
        TestFamily.Open("Joined")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            MainWindow.ToolItem(person, "btnAddNew").PerformClick()
            person.txtIndFName.Text = "Edith"
            person.txtIndSurname.Text = "Stone"
            person.cboInd_Sex.SelectedIndex = 1
            MainWindow.Find(Of Button)(person, "btnSave").PerformClick()
            Assert.True(businessDB.tblPersonalName.found("Edith", "Stone"))

            MainWindow.Click(f, "mnuHelp2", "mnuAboutWinFamily2")
            Assert.Contains(MainWindow.Seen, Function(s) s.StartsWith("frmAbout"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given", "Edith"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

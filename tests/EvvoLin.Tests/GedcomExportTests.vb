Imports System.IO
Imports Xunit

''' <summary>
''' File > Import/Export (GEDCOM): the window's Export button, behind the licence check, on a
''' family of the test's making, answered through the save dialog and the export dialog.
''' </summary>
Public Class GedcomExportTests

    ''' <summary>The export of all persons as ANSEL writes each person, each family and the trailer.</summary>
    <Fact>
    Public Sub ExportWritesThePeopleFamiliesAndTrailer()
        Dim ids As Dictionary(Of String, Integer) = MakeFamily("GedcomAll")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim text As String = Export(f, Sub(w) Return)
            Assert.Contains("1 CHAR ANSEL", text)
            For Each name As String In ids.Keys
                Assert.Contains("0 @" & ids(name) & "@ INDI", text)
                Assert.Contains(name, text)
            Next
            Assert.Equal(3, text.Split({"@ FAM"}, StringSplitOptions.None).Length - 1)
            Assert.Equal(4, text.Split({"1 FAMC @"}, StringSplitOptions.None).Length - 1)
            Assert.EndsWith("0 TRLR", text)
            Assert.Contains(MainWindow.Seen, Function(s) s.Contains("The export is complete."))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The options the export rests on: a person scope with nothing selected says "Select
    ''' individual." and writes nothing; Robert's ancestors as ASCII hold Robert and his parents
    ''' with their family, not his children, in the ANSI character set, and John's note but not his
    ''' private one.
    ''' </summary>
    <Fact>
    Public Sub ExportFollowsTheWindowsScopeAndCharacterSet()
        Dim ids As Dictionary(Of String, Integer) = MakeFamily("GedcomAnc")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim nothingSelected As String = Export(f, Sub(w) w.optAncOfPerson.Checked = True)
            Assert.Null(nothingSelected)
            Assert.Contains(MainWindow.Seen, Function(s) s.Contains("Select individual."))

            Dim text As String = Export(f, Sub(w)
                                               w.optAncOfPerson.Checked = True
                                               w.optAscii.Checked = True
                                               w.lstIndividual.Items.Cast(Of GlacialComponents.Controls.GLItem)().First(Function(i) i.SubItems(0).Text = CStr(ids("Robert"))).Selected = True
                                           End Sub)
            Assert.Contains("1 CHAR ANSI", text)
            Assert.Contains("1 NOTE John worked as a carpenter.", text)
            Assert.DoesNotContain("owed", text)
            For Each name As String In {"Robert", "John", "Mary"}
                Assert.Contains("0 @" & ids(name) & "@ INDI", text)
            Next
            Assert.DoesNotContain("0 @" & ids("Thomas") & "@ INDI", text)
            Assert.Equal(1, text.Split({"@ FAM"}, StringSplitOptions.None).Length - 1)
            Assert.EndsWith("0 TRLR", text)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A place note of two lines, on the place of Robert's birth, goes out as a NOTE line under the
    ''' place and a CONT line below it, not as a bare second line.
    ''' </summary>
    <Fact>
    Public Sub PlaceNoteOfTwoLinesGoesOutWithAContinuationLine()
        Dim ids As Dictionary(Of String, Integer) = MakeFamily("GedcomPlaceNote")
        Dim place As Integer = businessDB.tblPlaces.add(New businessInfo.tblPlaces With {.PlaceName = "Oslo", .SubmitterTextTemp = "Old town" & vbCrLf & "by the harbour"})
        Dim detail As Integer = businessDB.tblEventDetails.add(New businessInfo.tblEventDetails With {.EventID = MainWindow.Scalar("SELECT EventID FROM tbl_Events WHERE Tag = 'BIRT'"), .EventDate = "12 MAR 1870", .PlaceID = place})
        businessDB.tblIndividualEvents.add(New businessInfo.tblIndividualEvents With {.EventDescription = "BIRT", .IndividualRecordID = ids("Robert"), .EventDetailID = detail})
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim text As String = Export(f, Sub(w) Return)
            Assert.Contains("2 PLAC Oslo" & vbCrLf & "3 NOTE Old town" & vbCrLf & "4 CONT by the harbour" & vbCrLf, text)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Robert's ancestors when his parents are cousins: John's father Paul and Mary's mother Rose
    ''' are children of Old, so Old and his family are reached through both lines and are still
    ''' written once.
    ''' </summary>
    <Fact>
    Public Sub AncestorReachedThroughTwoLinesIsWrittenOnce()
        Dim ids As Dictionary(Of String, Integer) = MakeFamily("GedcomCousins")
        For Each person As String() In {({"Paul", "Miller", "Male"}), ({"Rose", "Miller", "Female"}), ({"Old", "Miller", "Male"})}
            ids(person(0)) = TestFamily.AddPerson(person(0), person(1), person(2))
        Next
        Family(ids("Paul"), 0, ids("John"))
        Family(0, ids("Rose"), ids("Mary"))
        Family(ids("Old"), 0, ids("Paul"), ids("Rose"))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim text As String = Export(f, Sub(w)
                                               w.optAncOfPerson.Checked = True
                                               w.lstIndividual.Items.Cast(Of GlacialComponents.Controls.GLItem)().First(Function(i) i.SubItems(0).Text = CStr(ids("Robert"))).Selected = True
                                           End Sub)
            For Each name As String In {"Robert", "John", "Mary", "Paul", "Rose", "Old"}
                Assert.Equal(1, text.Split({"0 @" & ids(name) & "@ INDI"}, StringSplitOptions.None).Length - 1)
            Next
            Assert.Equal(4, text.Split({"@ FAM"}, StringSplitOptions.None).Length - 1)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' John's descendants with their spouses: Mary, the mother of both his children, is written
    ''' once, not once for each child.
    ''' </summary>
    <Fact>
    Public Sub SpouseWithTwoChildrenIsWrittenOnce()
        Dim ids As Dictionary(Of String, Integer) = MakeFamily("GedcomSpouse")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim text As String = Export(f, Sub(w)
                                               w.optDesSpouse.Checked = True
                                               w.lstIndividual.Items.Cast(Of GlacialComponents.Controls.GLItem)().First(Function(i) i.SubItems(0).Text = CStr(ids("John"))).Selected = True
                                           End Sub)
            Assert.Equal(1, text.Split({"0 @" & ids("Mary") & "@ INDI"}, StringSplitOptions.None).Length - 1)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Opens File > Import/Export, sets its options, clicks Export and answers the save dialog with
    ''' a new file and the export dialog with its Continue button; the file's text, or Nothing.
    ''' </summary>
    Private Function Export(ByVal f As frmMain, ByVal options As Action(Of frmImportExport)) As String
        MainWindow.Click(f, "mnuFile", "mnuGedcom")
        Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
        options(window)
        Dim file As String = Path.Combine(Globals.glbfamily, Guid.NewGuid.ToString("N") & ".ged")
        MainWindow.Respond = Function(box)
                                 ' Continue is clicked from the message loop, so the box that ends the export is answered too.
                                 If TypeOf box Is frmExportWaitingTree Then
                                     box.BeginInvoke(New Action(AddressOf MainWindow.Find(Of Button)(box, "Button1").PerformClick))
                                     Return True
                                 End If
                                 Dim name As ComboBox = MainWindow.AllControls(box).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                 If name Is Nothing Then Return False
                                 name.Text = file
                                 Return MainWindow.ClickButton(box, "Save")
                             End Function
        MainWindow.Find(Of Button)(window, "btnExport").PerformClick()
        MainWindow.Find(Of Button)(window, "btnClose").PerformClick()
        Application.DoEvents()
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
    End Function

    ''' <summary>
    ''' A demo-like family: John and Mary with their children Robert and Alice; Robert's children
    ''' Thomas and Helen; Robert's second marriage to Emma, without children; a note and a private
    ''' note on John.
    ''' </summary>
    Private Function MakeFamily(ByVal name As String) As Dictionary(Of String, Integer)
        TestFamily.Open(name)
        Dim ids As New Dictionary(Of String, Integer)
        For Each person As String() In {({"John", "Miller", "Male"}), ({"Mary", "Baker", "Female"}), ({"Robert", "Miller", "Male"}),
                                       ({"Alice", "Miller", "Female"}), ({"Thomas", "Miller", "Male"}), ({"Helen", "Miller", "Female"}), ({"Emma", "Stone", "Female"})}
            ids(person(0)) = TestFamily.AddPerson(person(0), person(1), person(2))
        Next
        Family(ids("John"), ids("Mary"), ids("Robert"), ids("Alice"))
        Family(ids("Robert"), 0, ids("Thomas"), ids("Helen"))
        Family(ids("Robert"), ids("Emma"))
        For Each note As String In {"John worked as a carpenter.", "John owed the baker money."}
            businessDB.tblNotes.addNote(New businessInfo.tblNotes With {.SubmitterText = note, .SubmitterTextTemp = note, .OwnerID = ids("John"), .OwnerType = OwnerType.IndRec.ToString, .isPrivate = note.Contains("owed")})
        Next
        Return ids
    End Function

    Private Sub Family(ByVal husband As Integer, ByVal wife As Integer, ByVal ParamArray children() As Integer)
        Dim id As Integer = businessDB.tblFamilyRecords.addfam(New businessInfo.tblFamilyRecords With {.HUSBID = husband, .WIFEID = wife})
        For Each spouse As Integer In {husband, wife}.Where(Function(s) s <> 0)
            businessDB.tblSpouseToFamilyLink.add(New businessInfo.tblSpouseToFamilyLink With {.IndividualRecordID = spouse, .FamilyRecordID = id, .Description = If(spouse = husband, "HUSB", "WIFE"), .LineNo = id})
        Next
        For i As Integer = 0 To children.Length - 1
            businessDB.tblChildToFamilyLink.add(New businessInfo.tblChildToFamilyLink With {.IndividualRecordID = children(i), .FamilyRecordID = id, .LinkageType = "Birth", .LineNo = i + 1})
        Next
    End Sub

End Class

Imports System.Drawing
Imports System.IO
Imports Xunit

''' <summary>
''' Reports > Printouts (frmReports): each report chosen by its radio button and shown with
''' btnShowPrintOuts, on a small family made here; the assertions read the rows the report viewer
''' shows.
''' </summary>
Public Class PrintoutTests


    ''' <summary>
    ''' Carl Adams (born 1948) and Mary Baker (born 5 May 1950) married on 10 Jun 1970; their son
    ''' Tom Adams was born in 1975. Returns the IDs Carl, Mary, Tom, the family.
    ''' </summary>
    Private Shared Function MakeFamily(Optional ByVal name As String = "Printouts") As Integer()
        TestFamily.Open(name)
        Dim carl As Integer = TestFamily.AddPerson("Carl", "Adams", "Male")
        Dim mary As Integer = TestFamily.AddPerson("Mary", "Baker")
        Dim tom As Integer = TestFamily.AddPerson("Tom", "Adams", "Male")
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET BIRTDATE = @d WHERE IndividualRecordID = @id", "01 Mar 1948", carl)
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET BIRTDATE = @d WHERE IndividualRecordID = @id", "05 May 1950", mary)
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET BIRTDATE = @d WHERE IndividualRecordID = @id", "02 Feb 1975", tom)
        Dim family As Integer = MainWindow.Exec("INSERT INTO tbl_FamilyRecords (HUSBID, WIFEID, MARRDATE) VALUES (@h, @w, @d)", carl, mary, "10 Jun 1970")
        MainWindow.Exec("INSERT INTO tbl_SpouseToFamilyLink (IndividualRecordID, FamilyRecordID, Description, [LineNo]) VALUES (@i, @f, 'HUSB', 1)", carl, family)
        MainWindow.Exec("INSERT INTO tbl_SpouseToFamilyLink (IndividualRecordID, FamilyRecordID, Description, [LineNo]) VALUES (@i, @f, 'WIFE', 1)", mary, family)
        MainWindow.Exec("INSERT INTO tbl_ChildToFamilyLink (IndividualRecordID, FamilyRecordID, LinkageType, [LineNo], isFamilyDefault) VALUES (@i, @f, 'Birth', 1, 1)", tom, family)
        main.loadIndividualRecord()
        Return {carl, mary, tom, family}
    End Function

    ''' <summary>Reports > Printouts: the report window the menu opens.</summary>
    Private Shared Function OpenPrintouts(ByVal f As frmMain) As frmReports
        MainWindow.Click(f, "mnuReports2", "MnuPrintouts")
        Return MainWindow.Child(Of frmReports)(f)
    End Function

    ''' <summary>
    ''' Picks the report's radio, then the scope (cmbPerson index) and the person in the list, and
    ''' returns the rows the viewer shows after btnShowPrintOuts.
    ''' </summary>
    Private Shared Function Show(ByVal reports As frmReports, ByVal radio As RadioButton, ByVal scope As Integer, Optional ByVal person As Integer = 0) As List(Of String)
        radio.Checked = True
        reports.cmbPerson.SelectedIndex = scope
        reports.lstIndividual.Items.ClearSelection()
        For i As Integer = 0 To reports.lstIndividual.Items.Count - 1
            If CInt(reports.lstIndividual.Items(i).Tag) = person Then reports.lstIndividual.Items(i).Selected = True
        Next
        ' The preview is left to ReportRows, which reads and closes it.
        MainWindow.Respond = Function(box) TypeOf box Is frmReportPreview
        Return MainWindow.ReportRows(Sub() MainWindow.ToolItem(reports, "btnShowPrintOuts").PerformClick())
    End Function

    ''' <summary>The title (the Lang parameter) the report viewer shows for a job; the preview is closed after reading.</summary>
    Private Shared Function ReportTitle(ByVal job As Action) As String
        Dim title As String = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each preview As frmReportPreview In Application.OpenForms.OfType(Of frmReportPreview)().Where(Function(p) p.Visible).ToList()
                                       title = MainWindow.AllControls(preview).OfType(Of TextBox)().First().Text
                                       preview.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            job()
        Finally
            timer.Stop()
        End Try
        Return title
    End Function

    ''' <summary>A JPEG picture in the family's images folder, stored as a multimedia record of an owner.</summary>
    Private Shared Sub AddPicture(ByVal file As String, ByVal ownerID As Integer, ByVal ownerType As String)
        Using picture As New Bitmap(8, 8)
            picture.Save(Path.Combine(Globals.glbfamily, "images", file), Imaging.ImageFormat.Jpeg)
        End Using
        Dim record As Integer = MainWindow.Exec("INSERT INTO tbl_MultimediaRecords (Format, Title, File, MultimediaDesc, isLink) VALUES ('jpg', @t, @f, @d, 0)", file, file, file)
        MainWindow.Exec("INSERT INTO tbl_MultimediaLinks (OwnerID, OwnerType, MultimediaRecordID) VALUES (@o, @t, @r)", ownerID, ownerType, record)
    End Sub

    ''' <summary>
    ''' Index of persons, list of person data, person data sheets, filled worksheet and
    ''' blank worksheet: each lists the chosen persons with what the family holds of them.
    ''' </summary>
    <Fact>
    Public Sub PersonReportsListTheChosenPersons()
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            Dim index As List(Of String) = Show(reports, reports.rdbIndex, 1)
            Assert.Equal({"1|Carl|Adams|01 MAR 1948", "2|Mary|Baker|05 MAY 1950", "3|Tom|Adams|02 FEB 1975"}, index.Select(Function(r) String.Join("|", r.Split("|"c).Take(4))).OrderBy(Function(r) r))

            Dim list As List(Of String) = Show(reports, reports.rdbList, 0, ids(0))
            Assert.Equal(3, list.Count)
            Assert.Contains(list, Function(r) r.Contains("|Partners|Mary Baker (2)|"))
            Assert.Contains(list, Function(r) r.Contains("|Child|Tom Adams (3)|"))
            Dim sheets As List(Of String) = Show(reports, reports.rdbPersonal, 1)
            Assert.Equal(9, sheets.Count)
            Assert.Contains(sheets, Function(r) r.StartsWith("3|Tom|Adams|") AndAlso r.Contains("|Mother|Mary Baker (2)|"))

            Dim worksheet As List(Of String) = Show(reports, reports.rdbWorksheet, 0, ids(1))
            Assert.Equal("2|Baker, Mary|Female", String.Join("|", worksheet.Single().Split("|"c).Take(3)))
            reports.rdbWorksheetBlank.Checked = True
            Assert.Contains("Blank worksheets", ReportTitle(Sub() MainWindow.ToolItem(reports, "btnShowPrintOuts").PerformClick()))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The sort chosen on the Page setup tab is saved and orders the index of persons by given name.</summary>
    <Fact>
    Public Sub PageSetupSortOrdersTheReport()
        MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            reports.rdbIndex.Checked = True
            reports.TabControlPerson.SelectedTab = reports.tabPage
            MainWindow.Find(Of RadioButton)(reports.pnlPage, "rdbFirstname").Checked = True
            Dim index As List(Of String) = Show(reports, reports.rdbIndex, 1)
            Assert.Equal({"Carl", "Mary", "Tom"}, index.Select(Function(r) r.Split("|"c)(1)))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Each place once, numbered, with the IDs of the persons living there.</summary>
    <Fact>
    Public Sub PlacesListNumbersEachPlaceWithItsPersons()
        Dim ids() As Integer = MakeFamily()
        Dim boston As Integer = MainWindow.Exec("INSERT INTO tbl_Places (PlaceName) VALUES (@p)", "Boston")
        Dim leeds As Integer = MainWindow.Exec("INSERT INTO tbl_Places (PlaceName) VALUES (@p)", "Leeds")
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET AddressID = @a WHERE IndividualRecordID IN (@c, @m)", boston, ids(0), ids(1))
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET AddressID = @a WHERE IndividualRecordID = @t", leeds, ids(2))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            Assert.Equal({"1|" & ids(0) & "   " & ids(1) & "|Boston", "2|" & ids(2) & "|Leeds"}, Show(reports, reports.rdbPlace, 1))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The overview of all names keeps to the saved name range (B to B), and lists all names when All is saved.</summary>
    <Fact>
    Public Sub OverviewOfNamesKeepsToItsRange()
        MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            reports.rdbOverview.Checked = True
            reports.TabControlPerson.SelectedTab = reports.tabPersonalDetail
            Dim panel As Control = reports.pnlPersonalDetail
            MainWindow.Find(Of RadioButton)(panel, "rdbFrom").Checked = True
            MainWindow.Find(Of TextBox)(panel, "txtStart").Text = "B"
            MainWindow.Find(Of TextBox)(panel, "txtEnd").Text = "B"
            MainWindow.Find(Of Button)(panel, "btnSave").PerformClick()
            Assert.Contains("MessageBoxForm: Config saved.", MainWindow.Seen)
            Assert.Equal({"2|Mary|Baker|1"}, Show(reports, reports.rdbOverview, 1))

            MainWindow.Find(Of RadioButton)(panel, "rdbAll").Checked = True
            MainWindow.Find(Of Button)(panel, "btnSave").PerformClick()
            Assert.Equal(3, Show(reports, reports.rdbOverview, 1).Count)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The overview of all names keeps the last person in surname order, one without a given name.</summary>
    <Fact>
    Public Sub OverviewOfNamesKeepsTheLastPersonWithoutGivenName()
        MakeFamily()
        Dim young As Integer = TestFamily.AddPerson("", "Young")
        main.loadIndividualRecord()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            Dim names As List(Of String) = Show(reports, reports.rdbOverview, 1)
            Assert.Equal(4, names.Count)
            Assert.Equal(young & "||Young|4", names.Last())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Descendant chart, family group sheet and fix book of Carl: his wife and son are
    ''' shown with him.
    ''' </summary>
    <Fact>
    Public Sub FamilyReportsShowSpouseAndChild()
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            Dim chart As List(Of String) = Show(reports, reports.rdbDescendant, 0, ids(0))
            Assert.Equal({"1|*Carl Adams", "3|**Tom Adams"}, chart.Select(Function(r) String.Join("|", r.Split("|"c).Take(2))))

            Dim group As List(Of String) = Show(reports, reports.rdbFamily, 0, ids(0))
            Assert.Equal({"1|Carl|Adams|Individual", "2|Mary|Baker|Spouse", "3|Tom|Adams|Child"}, group.Where(Function(r) Not r.StartsWith("0|")).Select(Function(r) String.Join("|", r.Split("|"c).Where(Function(c, i) i < 3 OrElse i = 5))))

            Dim book As String = Show(reports, reports.rdbFix, 0, ids(0)).Single()
            Assert.StartsWith("1|Carl|Adams|", book)
            Assert.Contains("Mary Baker #2", book)
            Assert.Contains("Tom Adams #3", book)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Missing data for all persons, then for one person under that person's own title.</summary>
    <Fact>
    Public Sub MissingDataOfOnePersonHasItsOwnTitle()
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            Dim all As List(Of String) = Show(reports, reports.rdbMissing, 1)
            Assert.Equal({"1|Carl Adams", "2|Mary Baker", "3|Tom Adams"}, all.Select(Function(r) String.Join("|", r.Split("|"c).Take(2))).OrderBy(Function(r) r))
            reports.cmbPerson.SelectedIndex = 0
            reports.lstIndividual.Items.Cast(Of GlacialComponents.Controls.GLItem)().Single(Function(i) CInt(i.Tag) = ids(1)).Selected = True
            Assert.Contains("Missing data (Mary Baker)", ReportTitle(Sub() MainWindow.ToolItem(reports, "btnShowPrintOuts").PerformClick()))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Shared data and the page setup's option panel: places in detail by default; Notes and Overview
    ''' chosen on the panel are saved and give the shared notes with ID and title only.
    ''' </summary>
    <Fact>
    Public Sub SharedDataListsPlacesAndSharedNotes()
        Dim ids() As Integer = MakeFamily()
        Dim address As Integer = MainWindow.Exec("INSERT INTO tbl_Addresses (Address, City) VALUES (@a, @c)", "1 Main St", "Boston")
        Dim source As Integer = MainWindow.Exec("INSERT INTO tbl_SourceRecords (Title, Text) VALUES (@t, @x)", "Parish register", "Baptisms 1948")
        MainWindow.Exec("INSERT INTO tbl_Notes (Shared1SourceID, OwnerID, OwnerType) VALUES (@s, @o, 'IndRec')", source, ids(0))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            Assert.Equal({address & "|1 Main St, Boston, |"}, Show(reports, reports.rdbShared, 1))

            reports.TabControlPerson.SelectedTab = reports.tabPersonalDetail
            MainWindow.Find(Of RadioButton)(reports.pnlPersonalDetail, "rdbNotes").Checked = True
            MainWindow.Find(Of RadioButton)(reports.pnlPersonalDetail, "rdbOverview").Checked = True
            Assert.Equal(1L, CLng(MainWindow.Scalar("SELECT COUNT(*) FROM tbl_ReportType WHERE Category = @c AND ReportDescription = @d AND ReportSel = 1", "SharedData", "Overview")))
            Assert.Equal({source & "|Parish register"}, Show(reports, reports.rdbShared, 1))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Picture mosaic of Carl: his two pictures and the wedding picture of his family, each
    ''' once, in the thumbnail layout (one row of five slots) and two to a page (two rows).
    ''' </summary>
    <Fact>
    Public Sub PictureMosaicShowsEachPictureOnceInEachLayout()
        Dim ids() As Integer = MakeFamily()
        AddPicture("carl1.jpg", ids(0), "IndRec")
        AddPicture("carl2.jpg", ids(0), "IndRec")
        AddPicture("wedding.jpg", ids(3), "FamRec")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            ' The viewer shows each slot's name and description (no picture column): the names are every other cell.
            Dim names As Func(Of List(Of String), String()) = Function(rows) rows.SelectMany(Function(r) r.Split("|"c).Where(Function(c, i) i Mod 2 = 0 AndAlso c <> "")).ToArray()
            Dim thumbnails As List(Of String) = Show(reports, reports.rdbRefMosaic, 0, ids(0))
            Assert.Equal(1, thumbnails.Count)
            Assert.Equal({"Carl Adams", "Carl Adams", "Carl Adams /  Mary Baker"}, names(thumbnails))

            reports.TabControlPerson.SelectedTab = reports.tabPersonalDetail
            MainWindow.Find(Of RadioButton)(reports.pnlPersonalDetail, "rdb2Image").Checked = True
            Dim pairs As List(Of String) = Show(reports, reports.rdbRefMosaic, 0, ids(0))
            Assert.Equal(2, pairs.Count)
            Assert.Equal(3, names(pairs).Length)
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.Contains("DBNull"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A note of a person with no partner is listed under the notes label, not as a child.</summary>
    <Fact>
    Public Sub PersonListLabelsANoteAsANote()
        Dim ids() As Integer = MakeFamily()
        MainWindow.Exec("INSERT INTO tbl_Notes (SubmitterText, SubmitterTextTemp, OwnerID, OwnerType) VALUES (@r, @t, @o, 'IndRec')", "Farmer", "Farmer", ids(2))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim reports As frmReports = OpenPrintouts(f)
            Dim note As String = Show(reports, reports.rdbList, 0, ids(2)).Single(Function(r) r.Contains("Farmer"))
            Assert.Contains("|Notes|", note)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Tools > Validation Rules: "not married before 22" reports Mary, married at 20,
    ''' and "not married after 21" reports Carl, married at 22; the ages are those at marriage.
    ''' </summary>
    <Fact>
    Public Sub ValidationMeasuresTheAgeAtMarriage()
        MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim asked As Boolean = False
            MainWindow.Respond = Function(box)
                                     If TypeOf box Is frmReportPreview Then Return True
                                     Dim rules As frmValidation = TryCast(box, frmValidation)
                                     If rules Is Nothing OrElse asked Then Return rules IsNot Nothing
                                     asked = True
                                     For Each check As CheckBox In MainWindow.AllControls(rules).OfType(Of CheckBox)()
                                         check.Checked = check Is rules.chkPersonNotMarried OrElse check Is rules.chkPersonMarried
                                     Next
                                     rules.txtPersonNotMarried.Text = "22"
                                     rules.txtPersonMarried.Text = "21"
                                     ' Clicked from the dialog's own loop, so that the message box OK opens is answered too.
                                     rules.BeginInvoke(New Action(AddressOf rules.btnOk.PerformClick))
                                     Return True
                                 End Function
            Dim rows As List(Of String) = MainWindow.ReportRows(Sub() MainWindow.Click(f, "mnuTools2", "mnuValidationRules"))
            Assert.Equal(2, rows.Count)
            Assert.Contains(rows, Function(r) r.Contains("Baker, Mary") AndAlso r.EndsWith(":   20"))
            Assert.Contains(rows, Function(r) r.Contains("Adams, Carl") AndAlso r.EndsWith(":   22"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' "no children before 200" reports Carl, a father of two, once, and not Mary, whose
    ''' record is deleted.
    ''' </summary>
    <Fact>
    Public Sub ValidationReportsAParentOnceAndNoDeletedPerson()
        Dim ids() As Integer = MakeFamily()
        Dim ann As Integer = TestFamily.AddPerson("Ann", "Adams")
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET BIRTDATE = @d WHERE IndividualRecordID = @id", "03 Mar 1977", ann)
        MainWindow.Exec("INSERT INTO tbl_ChildToFamilyLink (IndividualRecordID, FamilyRecordID, LinkageType, [LineNo], isFamilyDefault) VALUES (@i, @f, 'Birth', 2, 1)", ann, ids(3))
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET Del = 1 WHERE IndividualRecordID = @id", ids(1))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim asked As Boolean = False
            MainWindow.Respond = Function(box)
                                     If TypeOf box Is frmReportPreview Then Return True
                                     Dim rules As frmValidation = TryCast(box, frmValidation)
                                     If rules Is Nothing OrElse asked Then Return rules IsNot Nothing
                                     asked = True
                                     For Each check As CheckBox In MainWindow.AllControls(rules).OfType(Of CheckBox)()
                                         check.Checked = check Is rules.chkPersonNotHaveChildrenB4
                                     Next
                                     rules.txtPersonNotHaveChildrenB4.Text = "200"
                                     rules.BeginInvoke(New Action(AddressOf rules.btnOk.PerformClick))
                                     Return True
                                 End Function
            Dim rows As List(Of String) = MainWindow.ReportRows(Sub() MainWindow.Click(f, "mnuTools2", "mnuValidationRules"))
            Assert.Equal(1, rows.Count)
            Assert.Contains("Adams, Carl", rows(0))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

Imports GlacialComponents.Controls

''' <summary>
''' The person jobs (Data > Individual records and its toolbar, Tools > Swap names, Data > Search,
''' Data > Common ancestors), each started where its user starts it, on a family the test makes.
''' </summary>
Public Class PeopleTests

    ''' <summary>Parents Hans and Greta Roth with children Anna and Bernd: {hans, greta, anna, bernd}.</summary>
    Private Shared Function MakeFamily() As Integer()
        ' The returned array's order is what the tests index by: ids(0) is Hans, ids(1) Greta,
        ' ids(2) Anna and ids(3) Bernd. Hans and Bernd get a third argument of "Male", while Greta
        ' and Anna are added without one.
        Dim hans As Integer = TestFamily.AddPerson("Hans", "Roth", "Male")
        Dim greta As Integer = TestFamily.AddPerson("Greta", "Roth")
        Dim anna As Integer = TestFamily.AddPerson("Anna", "Roth")
        Dim bernd As Integer = TestFamily.AddPerson("Bernd", "Roth", "Male")
        ' A single family record links all four people: Hans as HUSB, Greta as WIFE, and Anna and
        ' Bernd as children. This gives both children the same father and mother, which the Print
        ' and common-ancestor tests rely on.
        Dim family As Integer = businessDB.tblFamilyRecords.add()
        businessDB.tblSpouseToFamilyLink.AddParent(hans, Tags.HUSB, family)
        businessDB.tblSpouseToFamilyLink.AddParent(greta, Tags.WIFE, family)
        businessDB.tblChildToFamilyLink.AddChild(anna, family)
        businessDB.tblChildToFamilyLink.AddChild(bernd, family)
        Return {hans, greta, anna, bernd}
    End Function

    ''' <summary>Selects the row of a GlacialList whose tag is the id.</summary>
    Private Shared Sub SelectRow(ByVal list As GlacialList, ByVal id As Integer)
        ' Clearing first makes the selection exactly the matching rows. The common-ancestor tests
        ' reuse the same lists for several searches, and without this a row chosen for an earlier
        ' pair would stay selected.
        list.Items.ClearSelection()
        For Each item As GLItem In list.Items
            ' Each row's Tag holds a person id. If no row carries the id, the list ends with
            ' nothing selected.
            If CInt(item.Tag) = id Then item.Selected = True
        Next
    End Sub


    ''' <summary>Data > Individual records, then a double-click on the person's row of the register.</summary>
    Private Shared Function OpenPerson(ByVal f As frmMain, ByVal id As Integer) As frmIndividualRec
        MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
        Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
        ' An id of 0 only opens the screen and picks no one.
        ' NewPersonNeedsANameAndAsksOnADuplicate uses this before clicking Add new.
        If id <> 0 Then
            ' The register is found by control name. Its row is selected and a double-click is
            ' raised on it, so the screen loads that person the way a user's double-click does.
            Dim register As GlacialList = MainWindow.Find(Of GlacialList)(person, "lstSearch")
            SelectRow(register, id)
            MainWindow.Raise(register, "OnDoubleClick", EventArgs.Empty)
        End If
        Return person
    End Function

    ''' <summary>A person's edited surname is saved by Save Record over the old one.</summary>
    <Fact>
    Public Sub EditedSurnameIsSaved()
        ' Each test opens a family under its own name before MakeFamily adds people through
        ' businessDB.
        TestFamily.Open("Edit")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, ids(2))
            ' This first confirms that the double-click loaded Anna, so the save below is known to
            ' act on her record.
            Assert.Equal("Anna", person.txtIndFName.Text)
            person.txtIndSurname.Text = "Weiss"
            MainWindow.Find(Of Button)(person, "btnSave").PerformClick()
            Assert.Equal("Weiss", MainWindow.Scalar("SELECT Surname FROM tbl_PersonalName WHERE IndividualRecordID = @id", ids(2)))
            ' A count of one shows that Save Record rewrote her existing name row instead of
            ' adding a second one.
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE IndividualRecordID = @id", ids(2)))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Delete, answered Yes, marks the person deleted and takes them off the register.</summary>
    <Fact>
    Public Sub DeletedPersonLeavesTheRegister()
        TestFamily.Open("Delete")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, ids(3))
            ' Respond is set before the click, so the confirmation box that Delete shows is
            ' answered with its Yes button.
            MainWindow.Respond = Function(box) MainWindow.ClickButton(box, "Yes")
            MainWindow.ToolItem(person, "btnDelete").PerformClick()
            ' Deletion sets the Del flag on both the record and its name instead of removing rows.
            ' That is why both rows can still be read here.
            Assert.True(CBool(MainWindow.Scalar("SELECT Del FROM tbl_IndividualRecords WHERE IndividualRecordID = @id", ids(3))))
            Assert.True(CBool(MainWindow.Scalar("SELECT Del FROM tbl_PersonalName WHERE IndividualRecordID = @id", ids(3))))
            ' The register is read after the delete. Bernd's row must be gone while Anna's
            ' remains, which shows the list was reloaded and not simply emptied.
            Dim rows As List(Of String) = MainWindow.Rows(MainWindow.Find(Of GlacialList)(person, "lstSearch"))
            Assert.DoesNotContain(rows, Function(r) r.Contains("Bernd"))
            Assert.Contains(rows, Function(r) r.Contains("Anna"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The person's Family button opens the family view on that person's family.</summary>
    <Fact>
    Public Sub FamilyButtonOpensThePersonsFamily()
        TestFamily.Open("Family")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, ids(2))
            ' Anna is a child in MakeFamily's family, so the family view opened from her record
            ' should name her in txtIndividual.
            MainWindow.ToolItem(person, "btnFamily").PerformClick()
            Dim family As frmFamilies = MainWindow.Child(Of frmFamilies)(f)
            Assert.Equal("Anna Roth", MainWindow.Find(Of TextBox)(family, "txtIndividual").Text)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The person's Print button shows the person's data sheet in the report viewer.</summary>
    <Fact>
    Public Sub PrintButtonShowsThePersonsDataSheet()
        TestFamily.Open("Print")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, ids(3))
            ' Respond claims only the report preview by returning True for it. Any other box gets
            ' False and is left to MainWindow.
            MainWindow.Respond = Function(box) TypeOf box Is frmReportPreview
            Dim shown As List(Of String) = MainWindow.ReportRows(Sub() MainWindow.ToolItem(person, "btnPrint").PerformClick())
            ' Each expected row starts with Bernd's id, given name and surname, and contains a
            ' parent with that parent's id. For ids {1,2,3,4}, a matching row begins
            ' "4|Bernd|Roth|" and holds "|Father|Hans Roth (1)|".
            Assert.Contains(shown, Function(r) r.StartsWith(ids(3) & "|Bernd|Roth|") AndAlso r.Contains("|Father|Hans Roth (" & ids(0) & ")|"))
            Assert.Contains(shown, Function(r) r.StartsWith(ids(3) & "|Bernd|Roth|") AndAlso r.Contains("|Mother|Greta Roth (" & ids(1) & ")|"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Tools > Swap names swaps the given name and surname of the checked name.</summary>
    <Fact>
    Public Sub SwapNamesSwapsTheCheckedName()
        TestFamily.Open("Swap")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuTools2", "mnuSwap")
            Dim swap As frmSwapFLName = MainWindow.Child(Of frmSwapFLName)(f)
            Dim names As GlacialList = MainWindow.Find(Of GlacialList)(swap, "lstIndividual")
            ' Single fails the test unless exactly one row shows Greta in its third column. The
            ' first column's checkbox marks that name as the one to swap.
            names.Items.Cast(Of GLItem)().Single(Function(i) i.SubItems(2).Text = "Greta").SubItems(0).Checked = True
            MainWindow.ToolItem(swap, "btnSwapGivenNameSurname").PerformClick()
            Assert.Equal("Roth", MainWindow.Scalar("SELECT GivenName FROM tbl_PersonalName WHERE IndividualRecordID = @id", ids(1)))
            Assert.Equal("Greta", MainWindow.Scalar("SELECT Surname FROM tbl_PersonalName WHERE IndividualRecordID = @id", ids(1)))
            ' Hans's given name is checked as well, so a swap applied to every row, instead of
            ' only the checked one, would fail here.
            Assert.Equal("Hans", MainWindow.Scalar("SELECT GivenName FROM tbl_PersonalName WHERE IndividualRecordID = @id", ids(0)))
            ' The list on the swap screen must also show the swapped order, surname column first,
            ' without being reopened.
            Assert.Contains(MainWindow.Rows(names), Function(r) r.Contains("|Roth|Greta|"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Search for a given name in names lists that person.</summary>
    <Fact>
    Public Sub SearchListsThePersonNamed()
        TestFamily.Open("Search")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim found As List(Of String) = Nothing
            ' frmSearch is modal, so clicking the menu does not return until the dialog closes.
            ' Use runs the lambda inside the dialog's loop, and the rows are copied into found
            ' before the dialog closes.
            ModalDialog.Use(Of frmSearch)(Sub() MainWindow.Click(f, "mnuData2", "mnuSearch2"),
                                          Sub(search)
                                              search.cboSearchFor1.Text = "Bernd"
                                              search.chkNames.Checked = True
                                              search.btnSearch.PerformClick()
                                              found = MainWindow.Rows(search.lstIndividual)
                                          End Sub)
            ' Exactly one row is expected: Bernd's id, then "Names:Individual", an empty field,
            ' and "Roth, Bernd".
            Assert.Equal({ids(3) & "|Names:Individual||Roth, Bernd"}, found.ToArray())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Search in dates does not list a birth that was deleted from the person screen.</summary>
    <Fact>
    Public Sub SearchInDatesSkipsADeletedEvent()
        TestFamily.Open("DeletedEvent")
        Dim ids() As Integer = MakeFamily()
        ' Both children get a birth detail dated 12 MAR 1870. A search for 1870 would therefore
        ' list both if the deletion below were not honoured.
        Dim birth As Integer = MainWindow.Scalar("SELECT EventID FROM tbl_Events WHERE Tag = 'BIRT'")
        Dim events As New List(Of Integer)
        For Each id As Integer In {ids(2), ids(3)}
            Dim detail As Integer = businessDB.tblEventDetails.add(New businessInfo.tblEventDetails With {.EventID = birth, .EventDate = "12 MAR 1870"})
            events.Add(businessDB.tblIndividualEvents.add(New businessInfo.tblIndividualEvents With {.EventDescription = "BIRT", .IndividualRecordID = id, .EventDetailID = detail}))
        Next
        ' Only Bernd's birth, events(1), is marked deleted through BusinessRules.isDeleted. This
        ' call passes the table, key column, row id, tag and owner, and happens before the window
        ' opens.
        BusinessRules.isDeleted("tbl_IndividualEvents", "IndividualEventID", events(1), False, "BIRT", ids(3))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim found As List(Of String) = Nothing
            ModalDialog.Use(Of frmSearch)(Sub() MainWindow.Click(f, "mnuData2", "mnuSearch2"),
                                          Sub(search)
                                              search.cboSearchFor1.Text = "1870"
                                              search.chkDates.Checked = True
                                              search.btnSearch.PerformClick()
                                              found = MainWindow.Rows(search.lstIndividual)
                                          End Sub)
            ' Only Anna's row, whose birth was left in place, should remain.
            Assert.Single(found)
            Assert.StartsWith(ids(2) & "|", found(0))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A person without an address, opened through Data > Search while a person with one is
    ''' shown, is saved without the address of the person shown before.
    ''' </summary>
    <Fact>
    Public Sub PersonOpenedFromSearchDoesNotTakeTheAddressShownBefore()
        TestFamily.Open("SearchAddress")
        ' Exec's return value is used as the new address's id and is given to Ada.
        Dim address As Integer = MainWindow.Exec("INSERT INTO tbl_Addresses (Address, City) VALUES (@a, @c)", "1 Main St", "Boston")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell", addressID:=address)
        Dim ben As Integer = TestFamily.AddPerson("Ben", "Hart", "Male")
        Dim f As frmMain = MainWindow.Open()
        Try
            ' Ada is shown first so the person screen already holds an address when Ben is loaded
            ' over it.
            Dim person As frmIndividualRec = OpenPerson(f, ada)
            ModalDialog.Use(Of frmSearch)(Sub() MainWindow.Click(f, "mnuData2", "mnuSearch2"),
                                          Sub(search)
                                              search.cboSearchFor1.Text = "Ben"
                                              search.chkNames.Checked = True
                                              search.btnSearch.PerformClick()
                                              ' The first result row is chosen and Show data loads
                                              ' that person into the person screen that is already
                                              ' open. The given-name check after the dialog closes
                                              ' confirms this.
                                              search.lstIndividual.Items(0).Selected = True
                                              search.btnShowData.PerformClick()
                                          End Sub)
            Assert.Equal("Ben", person.txtIndFName.Text)
            person.txtIndSurname.Text = "Harte"
            MainWindow.Find(Of Button)(person, "btnSave").PerformClick()
            Assert.Equal("Harte", MainWindow.Scalar("SELECT Surname FROM tbl_PersonalName WHERE IndividualRecordID = @id", ben))
            ' An AddressID of 0 means Ben was saved without an address. Ada's address id here
            ' would mean the previous person's address was carried over.
            Assert.Equal(0, CInt(MainWindow.Scalar("SELECT AddressID FROM tbl_IndividualRecords WHERE IndividualRecordID = @id", ben)))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Common ancestors: two siblings' common ancestor is their father, shown with the line
    ''' down to each; searches after it in the same window find again.
    ''' </summary>
    <Fact>
    Public Sub CommonAncestorOfTwoSiblingsIsTheirParent()
        TestFamily.Open("Ancestor")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuCommonAncestors")
            Dim search As frmCommonAncestor = MainWindow.Child(Of frmCommonAncestor)(f)
            ' Each triple is {first person, second person, expected ancestor} as indexes into ids.
            ' Anna with Bernd, and Bernd with Anna, give Hans (0). Greta with Bernd gives Greta
            ' herself (1), so a parent paired with a child counts as the common ancestor.
            For Each pair In {({2, 3, 0}), ({1, 3, 1}), ({3, 2, 0})}
                SelectRow(search.lstIndividual1, ids(pair(0)))
                SelectRow(search.lstIndividual2, ids(pair(1)))
                search.btnSearch.PerformClick()
                ' An expected index of 0 means Hans, and any other index means Greta.
                Dim who As String = If(pair(2) = 0, "Hans", "Greta")
                Assert.Equal(who & " Roth (" & ids(pair(2)) & ")", search.cboCommonAnc.Text)
            Next
            ' These lists reflect only the last pair, Bernd then Anna. Each holds just its child,
            ' one step below the father, with nothing left over from the earlier searches.
            Assert.Equal({"Bernd Roth (" & ids(3) & ")"}, search.lstSearch1.Items.Cast(Of String)().ToArray())
            Assert.Equal({"Anna Roth (" & ids(2) & ")"}, search.lstSearch2.Items.Cast(Of String)().ToArray())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Common ancestors in a family file whose family records are numbered past 32767: two
    ''' siblings' common ancestor is still their father.
    ''' </summary>
    <Fact>
    Public Sub CommonAncestorIsFoundPastFamilyRecord32767()
        TestFamily.Open("LargeAncestor")
        ' A row numbered 40000 is inserted first, so the family record MakeFamily adds comes after
        ' it, past 32767, the largest Int16.
        MainWindow.Exec("INSERT INTO tbl_FamilyRecords (FamilyRecordID) VALUES (40000)")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuCommonAncestors")
            Dim search As frmCommonAncestor = MainWindow.Child(Of frmCommonAncestor)(f)
            SelectRow(search.lstIndividual1, ids(2))
            SelectRow(search.lstIndividual2, ids(3))
            search.btnSearch.PerformClick()
            Assert.Equal("Hans Roth (" & ids(0) & ")", search.cboCommonAnc.Text)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Save Record on a new person without any name stores nothing; a name the
    ''' family already has opens frmDuplicateRecord, whose Cancel stores nothing and whose "add this
    ''' name" stores a second person.
    ''' </summary>
    <Fact>
    Public Sub NewPersonNeedsANameAndAsksOnADuplicate()
        TestFamily.Open("Rules")
        Dim ids() As Integer = MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            ' An id of 0 opens the screen without loading anyone, so Add new starts from an empty
            ' record.
            Dim person As frmIndividualRec = OpenPerson(f, 0)
            Dim save As Button = MainWindow.Find(Of Button)(person, "btnSave")
            ' count re-reads the non-deleted people on every call. MakeFamily leaves four.
            Dim count = Function() CInt(MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualRecords WHERE Del = 0"))
            MainWindow.ToolItem(person, "btnAddNew").PerformClick()
            ' Saving with no name typed must store nothing, so the count stays at 4.
            save.PerformClick()
            Assert.Equal(4, count())

            ' The Respond lambda captures answer, so reassigning it later changes how the next
            ' duplicate box is answered.
            Dim answer As String = "Cancel"
            MainWindow.Respond = Function(box)
                                     Dim duplicate As frmDuplicateRecord = TryCast(box, frmDuplicateRecord)
                                     ' Boxes other than frmDuplicateRecord return False and are
                                     ' left to MainWindow's default handling.
                                     If duplicate Is Nothing Then Return False
                                     ' For OK, the add-new option is ticked first, so pressing OK
                                     ' adds a person instead of taking another choice.
                                     If answer = "OK" Then duplicate.optAddNew.Checked = True
                                     Return MainWindow.ClickButton(box, answer)
                                 End Function
            person.txtIndFName.Text = "Anna"
            person.txtIndSurname.Text = "Roth"
            ' Anna Roth already exists, so this save shows frmDuplicateRecord. Cancel leaves the
            ' count at 4.
            save.PerformClick()
            Assert.Equal(4, count())
            answer = "OK"
            ' The same name is saved again, now answered OK with add new. The count becomes 5, and
            ' two live names have the given name Anna.
            save.PerformClick()
            Assert.Equal(5, count())
            Assert.Equal(2, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @g AND Del = 0", "Anna"))
            ' Seen records each box shown, starting with its type name. Two duplicate boxes means
            ' each of the two named saves asked once.
            Assert.Equal(2, MainWindow.Seen.Where(Function(s) s.StartsWith("frmDuplicateRecord")).Count())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Common ancestors: the same person twice asks for another; two people with no shared
    ''' forebear, or the two parents, give no ancestor; two siblings searched after these still find
    ''' their father; the window closed opens again.
    ''' </summary>
    <Fact>
    Public Sub CommonAncestorNeedsTwoRelatedPeople()
        TestFamily.Open("NoAncestor")
        Dim ids() As Integer = MakeFamily()
        Dim stranger As Integer = TestFamily.AddPerson("Olaf", "Berg", "Male")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuCommonAncestors")
            Dim search As frmCommonAncestor = MainWindow.Child(Of frmCommonAncestor)(f)
            ' The pairs are Anna with herself, Anna with the stranger Olaf, and the two parents
            ' Hans and Greta. None of these pairs has a common ancestor.
            For Each pair In {({ids(2), ids(2)}), ({ids(2), stranger}), ({ids(0), ids(1)})}
                ' Seen is cleared for each pair, so the message check sees only the box from that
                ' search.
                MainWindow.Seen.Clear()
                SelectRow(search.lstIndividual1, pair(0))
                SelectRow(search.lstIndividual2, pair(1))
                search.btnSearch.PerformClick()
                Assert.Equal("", search.cboCommonAnc.Text)
                ' The same id twice expects "Select different record.", and the other two pairs
                ' expect "No common ancestor.". The combo stays empty in all three cases.
                Assert.Contains(If(pair(0) = pair(1), "MessageBoxForm: Select different record.", "MessageBoxForm: No common ancestor."), MainWindow.Seen)
            Next
            ' A successful search after three failed ones shows that the failures leave nothing
            ' behind that blocks a later find.
            SelectRow(search.lstIndividual1, ids(2))
            SelectRow(search.lstIndividual2, ids(3))
            search.btnSearch.PerformClick()
            Assert.Equal("Hans Roth (" & ids(0) & ")", search.cboCommonAnc.Text)

            ' The window is closed and DoEvents lets the close finish. Reopening it must then give
            ' a new frmCommonAncestor, not the closed one.
            MainWindow.ToolItem(search, "btnmnuClose").PerformClick()
            Application.DoEvents()
            MainWindow.Click(f, "mnuData2", "mnuCommonAncestors")
            Assert.NotSame(search, MainWindow.Child(Of frmCommonAncestor)(f))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Search with no text, or with nothing to search in, says so and lists nothing.</summary>
    <Fact>
    Public Sub SearchNeedsTextAndAPlaceToSearch()
        TestFamily.Open("NoSearch")
        MakeFamily()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim found As New List(Of String)
            ModalDialog.Use(Of frmSearch)(Sub() MainWindow.Click(f, "mnuData2", "mnuSearch2"),
                                          Sub(search)
                                              ' In the first search a place to search is ticked,
                                              ' but no text is given.
                                              search.chkNames.Checked = True
                                              search.btnSearch.PerformClick()
                                              found.AddRange(MainWindow.Rows(search.lstIndividual))
                                              search.cboSearchFor1.Text = "Roth"
                                              ' In the second search text is given, but every
                                              ' checkbox in grpSearchIn is cleared.
                                              For Each place As CheckBox In search.grpSearchIn.Controls.OfType(Of CheckBox)()
                                                  place.Checked = False
                                              Next
                                              search.btnSearch.PerformClick()
                                              found.AddRange(MainWindow.Rows(search.lstIndividual))
                                          End Sub)
            ' Neither search lists a row, and each shows its own message.
            Assert.Empty(found)
            Assert.Contains("MessageBoxForm: Complete all info.", MainWindow.Seen)
            Assert.Contains("MessageBoxForm: Select search in.", MainWindow.Seen)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

''' <summary>
''' Works a modal dialog that a job opens: the work runs in the dialog's own message loop (so
''' MainWindow's answerer deals with the boxes it shows: answer, when given, else closed), then
''' the dialog is closed.
''' </summary>
Friend Module ModalDialog

    ''' <summary>
    ''' open must show a T modally. work then runs on that dialog, and answer, when given, deals
    ''' with any other box shown meanwhile.
    ''' </summary>
    Public Sub Use(Of T As Form)(ByVal open As Action, ByVal work As Action(Of T), Optional ByVal answer As Func(Of Form, Boolean) = Nothing)
        Dim started As Boolean = False
        Dim failure As Exception = Nothing
        ' Respond is asked about each box shown while open runs. This includes T itself and the
        ' boxes that work opens.
        MainWindow.Respond = Function(box)
                                 Dim dialog As T = TryCast(box, T)
                                 ' A box that is not a T goes to answer. With no answer the result
                                 ' is False, leaving the box to MainWindow.
                                 If dialog Is Nothing Then Return answer IsNot Nothing AndAlso answer(box)
                                 ' started lets the work be queued once only, even if Respond is
                                 ' asked about the dialog again.
                                 If Not started Then
                                     started = True
                                     ' BeginInvoke posts the work to the dialog's message loop, so
                                     ' it runs once the modal loop is pumping. Boxes it opens then
                                     ' reach Respond while the dialog is still up.
                                     dialog.BeginInvoke(New Action(Sub()
                                                                       Try
                                                                           work(dialog)
                                                                       Catch ex As Exception
                                                                           ' The exception is stored instead of being let out
                                                                           ' of the posted callback. It is rethrown once open
                                                                           ' has returned, and the dialog is closed either way.
                                                                           failure = ex
                                                                       End Try
                                                                       ' Closing the dialog ends its modal loop, so open
                                                                       ' can return.
                                                                       dialog.Close()
                                                                   End Sub))
                                 End If
                                 ' True tells MainWindow that the dialog has been handled here.
                                 Return True
                             End Function
        Try
            open()
        Finally
            ' Respond is reset even if open throws, so the next call does not inherit this
            ' answerer.
            MainWindow.Respond = Nothing
        End Try
        ' The stored exception becomes the inner exception, wrapped with the dialog type's name.
        If failure IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, failure)
        ' If no T was ever shown, started is still False and the test fails with this message.
        Assert.True(started, GetType(T).Name & " was not shown")
    End Sub

End Module

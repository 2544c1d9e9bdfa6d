Imports System.Reflection
Imports GlacialComponents.Controls

''' <summary>
''' The family view (Data > Family Records) behind the licence check, on a family of the test's
''' making: one test a job.
''' </summary>
Public Class FamilyViewTests

    ''' <summary>Data > Family Records on a person shows the parents, grandparents, partner and children.</summary>
    <Fact>
    Public Sub TheFamilyViewShowsThePersonsRelatives()
        TestFamily.Open("View")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim carl As Integer = TestFamily.AddPerson("Carl", "Berg", "Male")
        Dim john As Integer = TestFamily.AddPerson("John", "Lovell", "Male")
        Dim hugh As Integer = TestFamily.AddPerson("Hugh", "Lovell", "Male")
        Couple(carl, ada, TestFamily.AddPerson("Tom", "Berg", "Male"))
        Couple(john, TestFamily.AddPerson("Mary", "Hope"), ada)
        Couple(hugh, TestFamily.AddPerson("Joan", "Lovell"), john)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            Assert.Equal("John Lovell", family.txtF.Text)
            Assert.Equal("Mary Hope", family.txtM.Text)
            Assert.Equal("Hugh Lovell", family.txtFF.Text)
            Assert.Equal("Joan Lovell", family.txtFM.Text)
            Assert.Contains(MainWindow.Rows(family.lstPartner), Function(r) r.Contains("Carl Berg"))
            Assert.Contains(MainWindow.Rows(family.lstChildren), Function(r) r.Contains("Tom Berg"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A person dragged from the register onto the partner list becomes the person's partner; a second drop of the same person is refused.</summary>
    <Fact>
    Public Sub APersonDroppedOnThePartnerListIsLinkedAsPartner()
        TestFamily.Open("Drop")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim carl As Integer = TestFamily.AddPerson("Carl", "Berg", "Male")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            Drop(family, family.lstPartner, carl)
            Assert.Contains(MainWindow.Rows(family.lstPartner), Function(r) r.Contains("Carl Berg"))
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SpouseToFamilyLink a INNER JOIN tbl_SpouseToFamilyLink b ON a.FamilyRecordID = b.FamilyRecordID WHERE a.IndividualRecordID = @ada AND b.IndividualRecordID = @carl AND a.Description = 'WIFE' AND b.Description = 'HUSB'", ada, carl))

            Drop(family, family.lstPartner, carl)
            Assert.Equal(2L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SpouseToFamilyLink WHERE Del = 0"))
            Assert.Contains("MessageBoxForm: This already exists.", MainWindow.Seen)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A partner added with the family view's Add button and saved on the person screen is linked to the person.</summary>
    <Fact>
    Public Sub APartnerAddedFromTheFamilyViewIsLinkedToThePerson()
        TestFamily.Open("AddRelative")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            MainWindow.Find(Of Button)(family, "btnAdPartner").PerformClick()
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            Assert.True(person.cbaddtofamily.Checked)
            person.txtIndFName.Text = "Edward"
            person.txtIndSurname.Text = "Stone"
            person.cboInd_Sex.SelectedIndex = 0
            MainWindow.Find(Of Button)(person, "btnSave").PerformClick()
            Assert.False(f.AddPartner)

            ' The person screen's Family button shows Edward's family view with Ada as his partner
            ' (the screen still counts the saved record as changed: its question is answered No).
            MainWindow.Respond = Function(box) MainWindow.ClickButton(box, "No")
            MainWindow.ToolItem(person, "btnFamily").PerformClick()
            family = MainWindow.Child(Of frmFamilies)(f)
            Assert.Contains(MainWindow.Rows(family.lstPartner), Function(r) r.Contains("Ada Lovell"))
            Assert.Equal("WIFE", MainWindow.Scalar("SELECT Description FROM tbl_SpouseToFamilyLink WHERE IndividualRecordID = @ada", ada))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Add Individual after an Add partner left unsaved (the family view opened again from the
    ''' menu) adds a person of no family: the earlier add's flag is not reused.
    ''' </summary>
    <Fact>
    Public Sub AddIndividualAfterAnUnsavedAddPartnerLinksNobody()
        TestFamily.Open("AddPlain")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Find(Of Button)(FamilyView(f, ada), "btnAdPartner").PerformClick()
            MainWindow.Click(f, "mnuData2", "mnuFamily")
            MainWindow.Find(Of Button)(MainWindow.Child(Of frmFamilies)(f), "btnAddIndividual").PerformClick()
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            person.txtIndFName.Text = "Edward"
            person.txtIndSurname.Text = "Stone"
            person.cboInd_Sex.SelectedIndex = 0
            MainWindow.Find(Of Button)(person, "btnSave").PerformClick()
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = 'Edward'"))
            Assert.Equal(0L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SpouseToFamilyLink"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The family view's other add flags: a child of a person with a partner is linked to the couple picked in the
    ''' partner chooser (frmPartnersAdd), as Adopted; a child of a person whose family has one parent
    ''' joins that family, offered as "(1) ?"; a father joins the family of the person's mother.
    ''' </summary>
    <Fact>
    Public Sub AChildAndAFatherAddedFromTheFamilyViewAreLinked()
        TestFamily.Open("AddChild")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim couple0 As Integer = Couple(TestFamily.AddPerson("Carl", "Berg", "Male"), ada)
        Dim parents As Integer = Couple(0, TestFamily.AddPerson("Mary", "Hope"), ada)
        Dim robert As Integer = TestFamily.AddPerson("Robert", "Miller", "Male")
        Dim alone As Integer = Couple(robert, 0, TestFamily.AddPerson("Thomas", "Miller", "Male"), TestFamily.AddPerson("Helen", "Miller"))
        Dim pick As String = "Carl"
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Function(box)
                                     Dim chooser As frmPartnersAdd = TryCast(box, frmPartnersAdd)
                                     If chooser Is Nothing Then Return MainWindow.ClickButton(box, "No")
                                     chooser.cboPartners.SelectedItem = chooser.cboPartners.Items.Cast(Of Object)().FirstOrDefault(Function(i) CStr(i.col1).Contains(pick))
                                     chooser.cboLinkageType.SelectedIndex = 1
                                     chooser.btnOk.PerformClick()
                                     Return True
                                 End Function
            AddRelative(f, ada, "btnAdChildren", "Tom", "Berg", 0)
            Dim tom As Integer = CInt(MainWindow.Scalar("SELECT IndividualRecordID FROM tbl_PersonalName WHERE GivenName = 'Tom'"))
            Assert.Contains(MainWindow.Seen, Function(s) s.StartsWith("frmPartnersAdd"))
            Assert.Equal("Adopted", MainWindow.Scalar("SELECT LinkageType FROM tbl_ChildToFamilyLink WHERE IndividualRecordID = @tom AND FamilyRecordID = @f", tom, couple0))

            pick = ") ?"
            AddRelative(f, robert, "btnAdChildren", "Peter", "Miller", 0)
            Assert.Equal(3L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_ChildToFamilyLink WHERE FamilyRecordID = @f AND Del = 0", alone))

            AddRelative(f, ada, "btnAddF", "John", "Lovell", 0)
            Dim john As Integer = CInt(MainWindow.Scalar("SELECT IndividualRecordID FROM tbl_PersonalName WHERE GivenName = 'John'"))
            Assert.Equal("HUSB", MainWindow.Scalar("SELECT Description FROM tbl_SpouseToFamilyLink WHERE IndividualRecordID = @john AND FamilyRecordID = @f", john, parents))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The partner's Edit button opens the person screen on the partner.</summary>
    <Fact>
    Public Sub EditPartnerOpensThePersonScreenOnThePartner()
        TestFamily.Open("EditRelative")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Couple(TestFamily.AddPerson("Carl", "Berg", "Male"), ada)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            family.lstPartner.Items(0).Selected = True
            family.btnEditPartner.PerformClick()
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            Assert.Equal("Carl", person.txtIndFName.Text)
            Assert.Equal("Berg", person.txtIndSurname.Text)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Disconnect on a partner, answered Yes, unlinks the couple and removes their childless family.</summary>
    <Fact>
    Public Sub DisconnectPartnerUnlinksTheCouple()
        TestFamily.Open("Disconnect")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim couple0 As Integer = Couple(TestFamily.AddPerson("Carl", "Berg", "Male"), ada)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            family.lstPartner.Items(0).Selected = True
            MainWindow.Respond = Function(box) MainWindow.ClickButton(box, "Yes")
            family.btnDisPartner.PerformClick()
            Assert.Empty(MainWindow.Rows(family.lstPartner))
            Assert.Equal(0L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SpouseToFamilyLink WHERE Del = 0"))
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_FamilyRecords WHERE FamilyRecordID = @f AND Del = 1", couple0))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Parents link on the father's box changes the person's link to the parents to Adopted.</summary>
    <Fact>
    Public Sub ParentsLinkChangesTheLinkageType()
        TestFamily.Open("ParentsLink")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim parents As Integer = Couple(TestFamily.AddPerson("John", "Lovell", "Male"), TestFamily.AddPerson("Mary", "Hope"), ada)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            Raise(family.txtF, "OnGotFocus", EventArgs.Empty)
            MainWindow.Respond = Function(box)
                                     Dim link As frmParentsLink = TryCast(box, frmParentsLink)
                                     If link Is Nothing Then Return False
                                     link.cboLinkageType.SelectedIndex = 1
                                     link.btnOk.PerformClick()
                                     Return True
                                 End Function
            MainWindow.ToolItem(family, "btnParentsLink").PerformClick()
            Assert.Contains(MainWindow.Seen, Function(s) s.StartsWith("frmParentsLink"))
            Assert.Equal("Adopted", MainWindow.Scalar("SELECT LinkageType FROM tbl_ChildToFamilyLink WHERE IndividualRecordID = @ada AND FamilyRecordID = @f", ada, parents))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Parents link on the father's box, with his wife picked as mother, moves the person to the
    ''' couple's family; the father's family with her brother keeps its record and its father.
    ''' </summary>
    <Fact>
    Public Sub ParentsLinkToAnotherCoupleKeepsTheOldFamilyOfTheSiblings()
        TestFamily.Open("ParentsLinkMove")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim john As Integer = TestFamily.AddPerson("John", "Lovell", "Male")
        Dim tom As Integer = TestFamily.AddPerson("Tom", "Lovell", "Male")
        Dim old As Integer = Couple(john, 0, ada, tom)
        Dim couple0 As Integer = Couple(john, TestFamily.AddPerson("Mary", "Hope"))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            Raise(family.txtF, "OnGotFocus", EventArgs.Empty)
            MainWindow.Respond = Function(box)
                                     Dim link As frmParentsLink = TryCast(box, frmParentsLink)
                                     If link Is Nothing Then Return False
                                     link.cboMother.SelectedItem = link.cboMother.Items.Cast(Of Object)().First(Function(i) CStr(i.col1).Contains("Mary"))
                                     link.btnOk.PerformClick()
                                     Return True
                                 End Function
            MainWindow.ToolItem(family, "btnParentsLink").PerformClick()
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_ChildToFamilyLink WHERE IndividualRecordID = @ada AND FamilyRecordID = @f AND Del = 0", ada, couple0))
            Assert.Equal(0L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_FamilyRecords WHERE FamilyRecordID = @f AND Del <> 0", old))
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SpouseToFamilyLink WHERE IndividualRecordID = @john AND FamilyRecordID = @f AND Del = 0", john, old))
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_ChildToFamilyLink WHERE IndividualRecordID = @tom AND FamilyRecordID = @f AND Del = 0", tom, old))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Parents link's Remove, answered Yes, on the person's family with her father alone unlinks
    ''' her from it; that family, with her brother, keeps its record and its father.
    ''' </summary>
    <Fact>
    Public Sub ParentsLinkRemoveKeepsTheOneParentFamilyOfTheSiblings()
        TestFamily.Open("ParentsLinkRemove")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim john As Integer = TestFamily.AddPerson("John", "Lovell", "Male")
        Dim tom As Integer = TestFamily.AddPerson("Tom", "Lovell", "Male")
        Couple(TestFamily.AddPerson("Carl", "Berg", "Male"), TestFamily.AddPerson("Mary", "Hope"), ada)
        Dim old As Integer = Couple(john, 0, ada, tom)
        Dim picked, removed As Boolean
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            Raise(family.txtF, "OnGotFocus", EventArgs.Empty)
            ' Remove is clicked after the answer returns, so its question comes to a later answer;
            ' once it is done, the dialog is closed.
            MainWindow.Respond = Function(box)
                                     Dim link As frmParentsLink = TryCast(box, frmParentsLink)
                                     If link Is Nothing Then Return MainWindow.ClickButton(box, "Yes")
                                     If removed Then
                                         link.btnClose.PerformClick()
                                     ElseIf Not picked Then
                                         picked = True
                                         link.lstParents.Items.Cast(Of GLItem)().Single(Function(i) CInt(i.Tag) = old).Selected = True
                                         Raise(link.lstParents, "OnDoubleClick", EventArgs.Empty)
                                         link.BeginInvoke(Sub()
                                                              link.btnRemove.PerformClick()
                                                              removed = True
                                                          End Sub)
                                     End If
                                     Return True
                                 End Function
            MainWindow.ToolItem(family, "btnParentsLink").PerformClick()
            Assert.Equal(0L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_ChildToFamilyLink WHERE IndividualRecordID = @ada AND FamilyRecordID = @f AND Del = 0", ada, old))
            Assert.Equal(0L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_FamilyRecords WHERE FamilyRecordID = @f AND Del <> 0", old))
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SpouseToFamilyLink WHERE IndividualRecordID = @john AND FamilyRecordID = @f AND Del = 0", john, old))
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_ChildToFamilyLink WHERE IndividualRecordID = @tom AND FamilyRecordID = @f AND Del = 0", tom, old))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>"Move One Step Up" on the second partner makes that partner the first.</summary>
    <Fact>
    Public Sub MoveUpMakesTheSecondPartnerTheFirst()
        TestFamily.Open("Reorder")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Couple(TestFamily.AddPerson("Carl", "Berg", "Male"), ada)
        Dim dan As Integer = TestFamily.AddPerson("Dan", "Moor", "Male")
        Dim second As Integer = Couple(dan, ada)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            Raise(family.lstPartner, "OnGotFocus", EventArgs.Empty)
            family.lstPartner.Items.Cast(Of GLItem)().Single(Function(i) CInt(i.Tag) = dan).Selected = True
            family.lstPartner.ContextMenu.MenuItems.Cast(Of MenuItem)().Single(Function(m) m Is family.mnuUp).PerformClick()
            Assert.Equal(1, CInt(MainWindow.Scalar("SELECT LineNo FROM tbl_SpouseToFamilyLink WHERE IndividualRecordID = @ada AND FamilyRecordID = @f", ada, second)))
            Assert.Contains("Dan Moor", MainWindow.Rows(family.lstPartner)(0))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The family information tab lists the person's partner for the marriage details.</summary>
    <Fact>
    Public Sub FamilyInformationTabListsThePartner()
        TestFamily.Open("FamilyInfo")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Couple(TestFamily.AddPerson("Carl", "Berg", "Male"), ada)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            family.tabFamilies.SelectedIndex = 1
            Dim partners As IEnumerable(Of String) = family.frmFamilyInfo.cboPartners.Items.Cast(Of Object)().Select(Function(i) CStr(i.col1))
            Assert.Contains("Carl Berg", partners)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The family view's Printout shows the person's family group in the report viewer.</summary>
    <Fact>
    Public Sub PrintoutShowsTheFamilyGroup()
        TestFamily.Open("Printout")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Couple(TestFamily.AddPerson("Carl", "Berg", "Male"), ada, TestFamily.AddPerson("Tom", "Berg", "Male"))
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim family As frmFamilies = FamilyView(f, ada)
            ' The preview is left to ReportRows, which reads it and closes it.
            MainWindow.Respond = Function(box) TypeOf box Is frmReportPreview
            Dim rows As List(Of String) = MainWindow.ReportRows(Sub() MainWindow.ToolItem(family, "btnPrintout").PerformClick())
            Assert.Contains(rows, Function(r) r.Contains("Ada") AndAlso r.Contains("Lovell"))
            Assert.Contains(rows, Function(r) r.Contains("Carl") AndAlso r.Contains("Berg"))
            Assert.Contains(rows, Function(r) r.Contains("Tom"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A couple linked as the family view links one (a family record, each partner by AddParent; no husband or wife for 0), with its children.</summary>
    Private Function Couple(ByVal husband As Integer, ByVal wife As Integer, ParamArray children() As Integer) As Integer
        Dim family As Integer = businessDB.tblFamilyRecords.add(False)
        If husband <> 0 Then businessDB.tblSpouseToFamilyLink.AddParent(husband, EvvoLin.Tags.HUSB, family)
        If wife <> 0 Then businessDB.tblSpouseToFamilyLink.AddParent(wife, EvvoLin.Tags.WIFE, family)
        For Each child As Integer In children
            businessDB.tblChildToFamilyLink.AddChild(child, family)
            businessDB.tblFamilyRecords.updateDefault(True, family, child)
        Next
        Return family
    End Function

    ''' <summary>The family view's Add button for a relative of the person, then the new person's name and sex (its index) on the person screen, and Save Record.</summary>
    Private Sub AddRelative(ByVal f As frmMain, ByVal id As Integer, ByVal button As String, ByVal given As String, ByVal surname As String, ByVal sex As Integer)
        MainWindow.Find(Of Button)(FamilyView(f, id), button).PerformClick()
        Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
        person.txtIndFName.Text = given
        person.txtIndSurname.Text = surname
        person.cboInd_Sex.SelectedIndex = sex
        MainWindow.Find(Of Button)(person, "btnSave").PerformClick()
    End Sub

    ''' <summary>Data > Family Records, then a double-click on the person in the register, as its user picks one.</summary>
    Private Function FamilyView(ByVal f As frmMain, ByVal id As Integer) As frmFamilies
        MainWindow.Click(f, "mnuData2", "mnuFamily")
        Dim family As frmFamilies = MainWindow.Child(Of frmFamilies)(f)
        Dim register As GlacialList = family.lstIndividual
        register.Items.Cast(Of GLItem)().Single(Function(i) CInt(i.Tag) = id).Selected = True
        Raise(register, "OnDoubleClick", EventArgs.Empty)
        Return family
    End Function

    ''' <summary>
    ''' A person dropped from the register: a drag from lstIndividual marks the drop as coming from
    ''' the register (boOnFamilyView) and carries the person's id as text.
    ''' </summary>
    Private Sub Drop(ByVal family As frmFamilies, ByVal target As Control, ByVal id As Integer)
        GetType(frmFamilies).GetField("boOnFamilyView", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(family, True)
        Raise(target, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.Text, CStr(id)), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On… method.</summary>
    Private Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
        Application.DoEvents()
    End Sub

End Class

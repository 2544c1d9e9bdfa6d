Imports System.Reflection
Imports GlacialComponents.Controls
Imports Xunit

''' <summary>
''' The person screen's names, attributes and residences, and Data > Compare, behind the licence
''' check on a family of the test's making.
''' </summary>
Public Class PeopleEditTests

    ''' <summary>
    ''' An attribute stored with a place and then edited keeps its place; a residence whose
    ''' address is added through its own Add address panel is stored with that address.
    ''' </summary>
    <Fact>
    Public Sub AttributeEditedKeepsItsPlaceAndResidenceKeepsItsAddress()
        TestFamily.Open("Attributes")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim place As Integer = businessDB.tblPlaces.add(New businessInfo.tblPlaces With {.PlaceName = "Oslo"})
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            ClickLink(person.lnkInd_AddAttributes)
            Dim attribute As frmAttributes = person.frmAttributes
            attribute.cboEvent.SelectedIndex = ItemIndex(attribute.cboEvent, "Occupation")
            attribute.radcboAddress.SelectedIndex = ItemIndex(attribute.radcboAddress, "Oslo")
            attribute.txtDesc.Text = "Weaver"
            attribute.btnSave.PerformClick()
            Dim detail As Object = MainWindow.Scalar("SELECT EventDetailID FROM tbl_IndividualAttributes WHERE IndividualRecordID = @id AND AttrDescription = 'OCCU'", id)
            Assert.Equal(place, MainWindow.Scalar("SELECT PlaceID FROM tbl_EventDetails WHERE EventDetailID = @id", detail))

            Pick(person.lstIndAttributes, "Occupation")
            Raise(person.lnkInd_EditAttributes, "OnClick", EventArgs.Empty)
            person.frmAttributes.txtDesc.Text = "Spinner"
            person.frmAttributes.btnSave.PerformClick()
            Assert.Equal("Spinner", MainWindow.Scalar("SELECT EventDetailDesc FROM tbl_EventDetails WHERE EventDetailID = @id", detail))
            Assert.Equal(place, MainWindow.Scalar("SELECT PlaceID FROM tbl_EventDetails WHERE EventDetailID = @id", detail))

            ClickLink(person.lnkInd_AddResi)
            Dim residence As frmAttributes = person.frmAttributes
            residence.btnAddress.PerformClick()
            residence.frmAddAddress.txtAddress.Text = "Storgata 1"
            residence.frmAddAddress.btnSave.PerformClick()
            residence.btnSave.PerformClick()
            Dim address As Object = MainWindow.Scalar("SELECT AddressID FROM tbl_Addresses WHERE Address = @a", "Storgata 1")
            Assert.NotNull(address)
            Assert.Equal(address, MainWindow.Scalar("SELECT d.AddressID FROM tbl_IndividualAttributes a INNER JOIN tbl_EventDetails d ON a.EventDetailID = d.EventDetailID WHERE a.IndividualRecordID = @id AND a.AttrDescription = 'RESI'", id))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A name added through Add name and made the default with Set default is stored as the
    ''' default, and the person list's row shows it in its given name and surname columns.
    ''' </summary>
    <Fact>
    Public Sub AddedNameSetAsDefaultShowsInThePersonList()
        TestFamily.Open("Names")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            ClickLink(person.lnkInd_AddNames)
            person.frmPersonalName.txtNames_GivenName.Text = "Augusta"
            person.frmPersonalName.txtNames_Surname.Text = "Byron"
            person.frmPersonalName.btnSave.PerformClick()
            Pick(person.lstIndNames, "Byron")
            ClickLink(person.lnkSet_Default)

            Assert.Equal("Byron", MainWindow.Scalar("SELECT Surname FROM tbl_PersonalName WHERE IndividualRecordID = @id AND isDefault <> 0 AND Del = 0", id))
            Dim row As String = MainWindow.Rows(person.lstSearch).Single(Function(r) r.Split("|"c)(1) = id.ToString)
            Assert.Equal({id.ToString, "Augusta", "Byron"}, row.Split("|"c).Skip(1).Take(3).ToArray())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A name added with a suffix keeps the suffix as its suffix and no name prefix.</summary>
    <Fact>
    Public Sub AddedNameKeepsItsSuffixOutOfThePrefix()
        TestFamily.Open("NameSuffix")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            ClickLink(person.lnkInd_AddNames)
            person.frmPersonalName.txtNames_GivenName.Text = "Ralph"
            person.frmPersonalName.txtNames_Surname.Text = "Milbanke"
            person.frmPersonalName.txtNames_NameSuffix.Text = "Jr."
            person.frmPersonalName.btnSave.PerformClick()

            Assert.Equal("Jr.|", MainWindow.Scalar("SELECT NameSuffix || '|' || IFNULL(NamePrefix, '') FROM tbl_PersonalName WHERE Surname = @surname", "Milbanke"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The person screen's Name Suffix box shows the stored suffix, and Save Record stores its text
    ''' as the suffix and keeps the stored name prefix.
    ''' </summary>
    <Fact>
    Public Sub SavedPersonKeepsSuffixAndPrefixApart()
        TestFamily.Open("PersonSuffix")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        MainWindow.Exec("UPDATE tbl_PersonalName SET NamePrefix = @p, NameSuffix = @s WHERE IndividualRecordID = @id", "Dr.", "Jr.", id)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            Assert.Equal("Jr.", person.txtIndNamePrefix.Text)
            person.txtIndNamePrefix.Text = "Sr."
            person.btnSave.PerformClick()

            Assert.Equal("Dr.|Sr.", MainWindow.Scalar("SELECT NamePrefix || '|' || NameSuffix FROM tbl_PersonalName WHERE IndividualRecordID = @id", id))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' An address added through the person screen's address panel stays chosen, so Save Record
    ''' stores it with the person.
    ''' </summary>
    <Fact>
    Public Sub AddressAddedOnThePersonScreenIsStoredWithThePerson()
        TestFamily.Open("PersonAddress")
        businessDB.tblAddresses.add(New businessInfo.tblAddresses With {.Address = "Akersgata 2"})
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            Raise(person.btnAddress, "OnClick", EventArgs.Empty)
            person.frmAddAddress.txtAddress.Text = "Storgata 1"
            person.frmAddAddress.btnSave.PerformClick()
            person.btnSave.PerformClick()

            Dim address As Object = MainWindow.Scalar("SELECT AddressID FROM tbl_Addresses WHERE Address = @a", "Storgata 1")
            Assert.Equal(address, MainWindow.Scalar("SELECT AddressID FROM tbl_IndividualRecords WHERE IndividualRecordID = @id", id))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Compare loads two people without notes (no error box), and Merge, answered Yes,
    ''' copies the source's ticked alternate name to the destination.
    ''' </summary>
    <Fact>
    Public Sub MergeCopiesTheTickedNameToTheDestination()
        TestFamily.Open("Merge")
        Dim source As Integer = TestFamily.AddPerson("Ada", "Lovell")
        businessDB.tblPersonalName.add(New businessInfo.tblPersonalName With {.IndividualRecordID = source, .GivenName = "Ada", .Surname = "King"})
        Dim destination As Integer = TestFamily.AddPerson("Augusta", "Byron")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuCompare2")
            Dim compare As frmCompare = f.frmCompare
            compare.optAllPerson.Checked = True
            Pick(compare.lstSearch, "Lovell")
            LoadPersonItem(compare, "mnuOnSource").PerformClick()
            Pick(compare.lstSearch, "Byron")
            LoadPersonItem(compare, "mnuOnDestination").PerformClick()
            Assert.Empty(MainWindow.Seen.Where(Function(s) s.StartsWith("MessageBoxForm") AndAlso Not s.Contains("connect")))

            compare.lstSIndNames.Items(0).SubItems(0).Checked = True
            MainWindow.Respond = Function(box) MainWindow.ClickButton(box, "Yes")
            MainWindow.ToolItem(compare, "btnMerge").PerformClick()
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE IndividualRecordID = @id AND Surname = 'King' AND Del = 0", destination))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Delete, answered Yes, on a person whose record the family file refuses to change (as a
    ''' record locked elsewhere) leaves the person with the names.
    ''' </summary>
    <Fact>
    Public Sub RefusedPersonDeleteKeepsTheNames()
        TestFamily.Open("DeleteRefused")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        MainWindow.Exec("CREATE TRIGGER locked BEFORE UPDATE OF Del ON tbl_IndividualRecords BEGIN SELECT RAISE(ABORT, 'locked'); END")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            MainWindow.Respond = Function(box) MainWindow.ClickButton(box, "Yes")
            MainWindow.ToolItem(person, "btnDelete").PerformClick()
            Assert.False(CBool(MainWindow.Scalar("SELECT Del FROM tbl_IndividualRecords WHERE IndividualRecordID = @id", id)))
            Assert.Equal(1L, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE IndividualRecordID = @id AND Del = 0", id))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Individual records, then a double-click on the person's row of the list.</summary>
    Private Function OpenPerson(ByVal f As frmMain, ByVal id As Integer) As frmIndividualRec
        MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
        Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
        For i As Integer = 0 To person.lstSearch.Items.Count - 1
            person.lstSearch.Items(i).Selected = CInt(person.lstSearch.Items(i).Tag) = id
        Next
        Raise(person.lstSearch, "OnDoubleClick", EventArgs.Empty)
        Return person
    End Function

    ''' <summary>An item of Compare's Load person drop-down (Mono's Find does not look into drop-downs).</summary>
    Private Function LoadPersonItem(ByVal compare As frmCompare, ByVal name As String) As ToolStripItem
        Return CType(MainWindow.ToolItem(compare, "mnuLoadPerson"), ToolStripDropDownButton).DropDownItems(name)
    End Function

    ''' <summary>Selects the one row of a list whose cells hold the text.</summary>
    Private Sub Pick(ByVal list As GlacialList, ByVal text As String)
        Dim rows As List(Of String) = MainWindow.Rows(list)
        For i As Integer = 0 To list.Items.Count - 1
            list.Items(i).Selected = rows(i).Contains(text)
        Next
    End Sub

    Private Function ItemIndex(ByVal box As ComboBox, ByVal text As String) As Integer
        Dim i As Integer = box.FindStringExact(text)
        Assert.True(i >= 0, text & " is not offered")
        Return i
    End Function

    ''' <summary>A click on a link label: its LinkClicked, as the mouse raises it.</summary>
    Private Sub ClickLink(ByVal link As LinkLabel)
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    End Sub

    ''' <summary>Raises a control's event through its protected On… method, as Windows Forms does on input.</summary>
    Private Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Application.DoEvents()
    End Sub

End Class

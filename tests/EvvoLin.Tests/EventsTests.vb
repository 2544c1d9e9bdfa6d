Imports GlacialComponents.Controls

''' <summary>
''' The event jobs: the event and attribute type lists of the Data menu (frmEvent), and a
''' person's events (the person screen's events link, frmIndividualEvent).
''' </summary>
Public Class EventsTests

    ''' <summary>Opens Data > Individual records on the person's row of the register.</summary>
    Private Shared Function OpenPerson(ByVal f As frmMain, ByVal id As Integer) As frmIndividualRec
        MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
        Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
        Dim register As GlacialList = MainWindow.Find(Of GlacialList)(person, "lstSearch")
        For Each item As GLItem In register.Items
            item.Selected = CInt(item.Tag) = id
        Next
        MainWindow.Raise(register, "OnDoubleClick", EventArgs.Empty)
        Return person
    End Function


    ''' <summary>
    ''' Opens an event type list from the Data menu, adds a type named there with Add and Save, and
    ''' returns the rows the list then shows.
    ''' </summary>
    Private Shared Function AddEventType(ByVal f As frmMain, ByVal item As String, ByVal name As String) As List(Of String)
        Dim rows As List(Of String) = Nothing
        ModalDialog.Use(Of frmEvent)(Sub() MainWindow.Click(f, "mnuData2", item),
                                     Sub(types)
                                         types.btnAdd.PerformClick()
                                         types.txtEvent.Text = name
                                         types.btnSave.PerformClick()
                                         rows = MainWindow.Rows(types.lstEvent)
                                     End Sub)
        Return rows
    End Function

    ''' <summary>The flags of the event type of that description: individual, family, attribute.</summary>
    Private Shared Function Kind(ByVal name As String) As String
        Return CStr(MainWindow.Scalar("SELECT Tag || ' ' || CAST(isIndividual AS INTEGER) || CAST(isFamily AS INTEGER) || CAST(isAttribute AS INTEGER) FROM tbl_Events WHERE Description = @d", name))
    End Function

    ''' <summary>Data > Individual event definition: a new type is an individual EVEN.</summary>
    <Fact>
    Public Sub IndividualEventTypeIsAdded()
        TestFamily.Open("IndType")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim rows As List(Of String) = AddEventType(f, "mnuIndividualEvent", "Apprenticeship")
            Assert.Contains("EVEN|Apprenticeship|", rows)
            Assert.Equal("EVEN 100", Kind("Apprenticeship"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Family event definition: a new type is a family EVEN.</summary>
    <Fact>
    Public Sub FamilyEventTypeIsAdded()
        TestFamily.Open("FamType")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim rows As List(Of String) = AddEventType(f, "mnuFamilyEvent", "Engagement party")
            Assert.Contains("EVEN|Engagement party|", rows)
            Assert.Equal("EVEN 010", Kind("Engagement party"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Individual attribute definition: a new type is an attribute EVEN.</summary>
    <Fact>
    Public Sub AttributeTypeIsAdded()
        TestFamily.Open("AttrType")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim rows As List(Of String) = AddEventType(f, "mnuIndividualAttribute", "Shoe size")
            Assert.Contains("EVEN|Shoe size|", rows)
            Assert.Equal("EVEN 001", Kind("Shoe size"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A person's events: the add link, an event type, a date, Save.</summary>
    <Fact>
    Public Sub PersonEventIsSavedWithItsDate()
        TestFamily.Open("PersonEvent")
        Dim id As Integer = TestFamily.AddPerson("Anna", "Roth")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            Dim link As LinkLabel = MainWindow.Find(Of LinkLabel)(person, "lnkInd_AddEvents")
            MainWindow.Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
            Dim events As frmIndividualEvent = person.frmIndividualEvent
            For i As Integer = 0 To events.cboEvent.Items.Count - 1
                If events.cboEvent.Items(i).col3 = "GRAD" Then events.cboEvent.SelectedIndex = i
            Next
            events.txtDate.Text = "12 Mar 1921"
            events.txtDesc.Text = "Teachers' college"
            events.btnSave.PerformClick()
            Assert.Equal("GRAD", MainWindow.Scalar("SELECT EventDescription FROM tbl_IndividualEvents WHERE IndividualRecordID = @id", id))
            Assert.Equal("12 MAR 1921|Teachers' college", MainWindow.Scalar("SELECT d.EventDate || '|' || d.EventDetailDesc FROM tbl_IndividualEvents e INNER JOIN tbl_EventDetails d ON e.EventDetailID = d.EventDetailID WHERE e.IndividualRecordID = @id", id))
            Assert.Contains(MainWindow.Rows(person.lstIndEvents), Function(r) r.StartsWith("Graduation|12 MAR 1921|"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A type added under a description the list has already is refused with a message.</summary>
    <Fact>
    Public Sub EventTypeIsNotAddedTwice()
        TestFamily.Open("TypeTwice")
        Dim f As frmMain = MainWindow.Open()
        Try
            AddEventType(f, "mnuIndividualEvent", "Apprenticeship")
            AddEventType(f, "mnuIndividualEvent", "Apprenticeship")
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Events WHERE Description = @d", "Apprenticeship"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' An event type with no description is not saved; an edit to the description another type has
    ''' is refused with a message.
    ''' </summary>
    <Fact>
    Public Sub EventTypeNeedsADescriptionOfItsOwn()
        TestFamily.Open("TypeRules")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim count As Integer = CInt(MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Events"))
            ModalDialog.Use(Of frmEvent)(Sub() MainWindow.Click(f, "mnuData2", "mnuIndividualEvent"),
                                         Sub(types)
                                             types.btnAdd.PerformClick()
                                             types.btnSave.PerformClick()
                                             types.btnCancel.PerformClick()
                                             For Each name As String In {"Apprenticeship", "Journeyman"}
                                                 types.btnAdd.PerformClick()
                                                 types.txtEvent.Text = name
                                                 types.btnSave.PerformClick()
                                             Next
                                             For Each item As GLItem In types.lstEvent.Items
                                                 item.Selected = item.SubItems(1).Text = "Journeyman"
                                             Next
                                             MainWindow.Raise(types.lstEvent, "OnClick", EventArgs.Empty)
                                             types.btnEdit.PerformClick()
                                             types.txtEvent.Text = "Apprenticeship"
                                             types.btnSave.PerformClick()
                                         End Sub)
            Assert.Equal(count + 2, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Events"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Events WHERE Description = @d", "Journeyman"))
            Assert.Contains(MainWindow.Seen, Function(s) s.StartsWith("MessageBoxForm: " & language.d("english", langType.err, "duplicate_event_description", False)))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A person's event is not saved without an event type, nor with a date that does not exist
    ''' (marked on the date box); an approximate date is taken.
    ''' </summary>
    <Fact>
    Public Sub PersonEventNeedsATypeAndARealDate()
        TestFamily.Open("EventRules")
        Dim id As Integer = TestFamily.AddPerson("Anna", "Roth")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = OpenPerson(f, id)
            Dim link As LinkLabel = MainWindow.Find(Of LinkLabel)(person, "lnkInd_AddEvents")
            MainWindow.Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
            Dim events As frmIndividualEvent = person.frmIndividualEvent
            Dim count = Function() CInt(MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualEvents WHERE IndividualRecordID = @id", id))
            events.txtDate.Text = "12 Mar 1921"
            events.btnSave.PerformClick()
            Assert.Equal(0, count())

            For i As Integer = 0 To events.cboEvent.Items.Count - 1
                If events.cboEvent.Items(i).col3 = "GRAD" Then events.cboEvent.SelectedIndex = i
            Next
            events.txtDate.Text = "31 Feb 1921"
            events.btnSave.PerformClick()
            Assert.Equal(0, count())
            Assert.NotEqual("", events.errProvider.GetError(events.txtDate))

            events.txtDate.Text = "ABT 1921"
            events.btnSave.PerformClick()
            Assert.Equal(1, count())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

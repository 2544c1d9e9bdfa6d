Imports Xunit
Imports EvvoLin

''' <summary>
''' The address book and the place list (Data > Addresses, Data > Places), and adding a place or
''' an address on the spot from an event or a source.
''' </summary>
<Collection("Database")>
Public Class PlacesTests

    Private Shared ReadOnly started As New List(Of Form)

    ''' <summary>
    ''' Runs a test's steps in a modal dialog of type T from the dialog's own message loop (so the
    ''' message boxes they open are answered too), then closes the dialog.
    ''' </summary>
    Private Shared Function Steps(Of T As Form)(ByVal box As Form, ByVal work As Action(Of T)) As Boolean
        If Not TypeOf box Is T Then Return False
        If Not started.Contains(box) Then
            started.Add(box)
            box.BeginInvoke(Sub()
                                work(CType(box, T))
                                box.Close()
                            End Sub)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Data > Addresses: Save with no address line stores nothing; Add and Save stores the
    ''' address, and Edit changes that same one, which the list then shows.
    ''' </summary>
    <Fact>
    Public Sub AddressBookAddsAndEditsAnAddress()
        TestFamily.Open("Addresses")
        Dim shown As New List(Of String)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Function(box) Steps(Of frmAddress)(box, Sub(book)
                                                                             book.btnAdd.PerformClick()
                                                                             book.txtCity.Text = "Leeds"
                                                                             book.btnSave.PerformClick()
                                                                             book.txtAddress.Text = "12 High St"
                                                                             book.btnSave.PerformClick()
                                                                             book.lstAddress.Items(0).Selected = True
                                                                             book.btnEdit.PerformClick()
                                                                             book.txtCity.Text = "York"
                                                                             book.btnSave.PerformClick()
                                                                             shown.AddRange(MainWindow.Rows(book.lstAddress))
                                                                         End Sub)
            MainWindow.Click(f, "mnuData2", "mnuAddress2")

            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Addresses WHERE del = 0"))
            Assert.Equal("York", MainWindow.Scalar("SELECT City FROM tbl_Addresses WHERE Address = @address", "12 High St"))
            Assert.Contains(shown, Function(r) r.Contains("York"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Places: Add and Save lists the new place; a second place of the same name is refused
    ''' with a message.
    ''' </summary>
    <Fact>
    Public Sub PlaceListAddsAPlaceAndRefusesItsDuplicate()
        TestFamily.Open("Places")
        Dim shown As New List(Of String)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Function(box) Steps(Of frmPlace)(box, Sub(places)
                                                                           For Each name As String In {"Sevilla", "Sevilla"}
                                                                               places.btnAdd.PerformClick()
                                                                               places.txtPlace.Text = name
                                                                               places.btnSave.PerformClick()
                                                                           Next
                                                                           places.btnCancel.PerformClick()
                                                                           shown.AddRange(MainWindow.Rows(places.lstPlace))
                                                                       End Sub)
            MainWindow.Click(f, "mnuData2", "mnuPlaces2")

            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Places WHERE PlaceName = @name AND del = 0", "Sevilla"))
            Assert.Contains(shown, Function(r) r.StartsWith("Sevilla"))
            Assert.Contains(MainWindow.Seen, Function(s) s.EndsWith("This is already there."))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Add event, then the event's place button: the place typed there is stored and set as the
    ''' event's place.
    ''' </summary>
    <Fact>
    Public Sub EventQuickAddsAPlace()
        TestFamily.Open("EventPlace")
        TestFamily.AddPerson("Ada", "Lovell")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            MultimediaTests.OpenFirstPerson(person)
            MultimediaTests.ClickLink(person, "lnkInd_AddEvents")
            Dim ev As frmIndividualEvent = person.frmIndividualEvent
            ev.btnAddress.PerformClick()
            ev.frmAddPlace.txtPlace.Text = "Sevilla"
            ev.frmAddPlace.btnSave.PerformClick()

            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Places WHERE PlaceName = @name AND del = 0", "Sevilla"))
            Assert.Equal("Sevilla", ev.cboAddress.Text)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Master source, Add, then the source's address button: the address typed there is
    ''' stored and offered in the source's address list.
    ''' </summary>
    <Fact>
    Public Sub SourceQuickAddsAnAddress()
        TestFamily.Open("SourceAddress")
        Dim offered As New List(Of String)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Function(box) Steps(Of frmMasterSource)(box, Sub(sources)
                                                                                  sources.btnAdd.PerformClick()
                                                                                  Dim entry As frmSourceEntry = sources.frmSourceEntry
                                                                                  entry.btnAddress.PerformClick()
                                                                                  entry.frmAddAddress.txtAddress.Text = "1 Church Lane"
                                                                                  entry.frmAddAddress.txtCity.Text = "Leeds"
                                                                                  entry.frmAddAddress.btnSave.PerformClick()
                                                                                  offered.AddRange(entry.cboAddress.Items.Cast(Of Object)().Select(Function(i) i.ToString))
                                                                              End Sub)
            MainWindow.Click(f, "mnuData2", "mnuMasterSouce")

            Assert.Equal("Leeds", MainWindow.Scalar("SELECT City FROM tbl_Addresses WHERE Address = @address AND del = 0", "1 Church Lane"))
            Assert.Contains(offered, Function(a) a.Contains("1 Church Lane"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

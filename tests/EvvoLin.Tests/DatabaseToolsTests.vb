Imports System.IO
Imports Xunit

''' <summary>
''' File > Database (frmDatabase: information, backup, restore, compact, merge) and Tools > Convert
''' date and Tools > Calendar, behind the licence check.
''' </summary>
Public Class DatabaseToolsTests

    ''' <summary>A birth of a person, stored as the event screen stores one (detail row, then the person's event).</summary>
    Friend Shared Sub AddBirth(ByVal personID As Integer, ByVal eventDate As String)
        Dim detail As New businessInfo.tblEventDetails With {.EventDate = eventDate, .EventType = "Birth", .EventID = 1}
        Dim detailID As Integer = businessDB.tblEventDetails.add(detail)
        businessDB.tblIndividualEvents.add(New businessInfo.tblIndividualEvents With {.EventDescription = "BIRT", .IndividualRecordID = personID, .EventDetailID = detailID})
    End Sub

    ''' <summary>
    ''' D7: Tools > Calendar lists the family's events of the picked day and month (any year), in
    ''' the date format of the options, and marks the days that have events.
    ''' </summary>
    <Fact>
    Public Sub CalendarListsABirthOnItsDay()
        TestFamily.Open("Calendar")
        AddBirth(TestFamily.AddPerson("John", "Miller", "Male"), "12 MAR 1870")
        AddBirth(TestFamily.AddPerson("Mary", "Baker"), "21 JUN 1874")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim listed As New List(Of String)
            Dim marked As Date() = Nothing
            MainWindow.Respond = Function(box)
                                     If Not TypeOf box Is frmCalendar Then Return False
                                     Dim calendar As MonthCalendar = MainWindow.Find(Of MonthCalendar)(box, "MonthCalendar1")
                                     marked = calendar.AnnuallyBoldedDates
                                     calendar.SetDate(New Date(2000, 3, 12))
                                     listed.AddRange(MainWindow.Find(Of ListBox)(box, "lstEvents").Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                                     Return False
                                 End Function
            MainWindow.Click(f, "mnuTools2", "mnuCalendar2")
            Assert.Equal({"12 Mar 1870  John Miller  Birth"}, listed)
            Assert.Equal({"03-12", "06-21"}, marked.Select(Function(d) d.ToString("MM-dd")).OrderBy(Function(s) s))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' D6: Tools > Convert date turns Julian day 2451544.5 (midnight) back into 1 Jan 2000 at
    ''' midnight, and 2451545 (noon) into 12:00 (Gregorian to Julian is FormsTests' ConvertDate test).
    ''' </summary>
    <Fact>
    Public Sub ConvertDateGivesTheGregorianDateAndTimeOfAJulianDay()
        TestFamily.Open("Convert")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim shown As New List(Of Date)
            MainWindow.Respond = Function(box)
                                     If Not TypeOf box Is frmConvertDate Then Return False
                                     For Each day As String In {"2451544.5", "2451545"}
                                         box.Controls("txtJulian").Text = day
                                         CType(box.Controls("btnToGregorian"), Button).PerformClick()
                                         shown.Add(CDate(box.Controls("txtGregorian").Text))
                                     Next
                                     Return False
                                 End Function
            MainWindow.Click(f, "mnuTools2", "mnuConvertDate2")
            Assert.Equal({New Date(2000, 1, 1), New Date(2000, 1, 1, 12, 0, 0)}, shown)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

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

    ''' <summary>File > Database: frmDatabase opened from the main menu.</summary>
    Private Shared Function OpenDatabase(ByVal f As frmMain) As frmDatabase
        MainWindow.Click(f, "mnuFile", "mnuDatabase2")
        Return MainWindow.Child(Of frmDatabase)(f)
    End Function

    ''' <summary>Shows a control as its user reaches it: each folded task box above it opened, each tab above it picked.</summary>
    Friend Shared Sub Reveal(ByVal c As Control)
        While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            If TypeOf c Is SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial Then CType(c, SteepValley.Windows.Forms.ThemedControls.XPTaskBoxSpecial).IsExpanded = True
            c = c.Parent
        End While
    End Sub

    ''' <summary>A click on a row of a GlacialList (its private Select, as a mouse click calls it).</summary>
    Private Shared Sub PickRow(ByVal list As GlacialComponents.Controls.GlacialList, ByVal row As Integer)
        list.GetType().GetMethod("Select", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(Integer), GetType(Integer), GetType(Keys)}, Nothing).Invoke(list, New Object() {row, 0, Keys.None})
    End Sub

    ''' <summary>File > Database shows the family's counts and file; Close saves owner and information to dbinfo.txt.</summary>
    <Fact>
    Public Sub DatabaseInformationShowsTheCountsAndCloseSavesTheOwner()
        TestFamily.Open("Info")
        TestFamily.AddPerson("John", "Miller", "Male")
        TestFamily.AddPerson("Mary", "Baker")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim db As frmDatabase = OpenDatabase(f)
            Dim values As List(Of String) = MainWindow.Rows(db.lstDBInfo).Select(Function(r) r.Split("|"c)(1)).ToList()
            Assert.Equal("2", values(0))
            Assert.Contains("Info.ge7", values)
            db.txtOwner.Text = "Ann Miller"
            db.txtInformation.Text = "Miller line"
            MainWindow.ToolItem(db, "btnClose").PerformClick()
            Assert.Equal("Ann Miller|Miller line", File.ReadAllText(Globals.glbfamily & "/dbinfo.txt").Trim)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Backup zips the family file and its files folder into the backup folder and lists
    ''' the backup; Restore of that row brings back a file deleted since.
    ''' </summary>
    <Fact>
    Public Sub BackupZipsTheFamilyAndRestoreBringsItBack()
        TestFamily.Open("Saved" & Guid.NewGuid.ToString("N").Substring(0, 8))
        TestFamily.AddPerson("John", "Miller", "Male")
        File.WriteAllText(Globals.glbfamily & "/files/letter.txt", "Dear John")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim db As frmDatabase = OpenDatabase(f)
            db.chkDatabase.Checked = True
            db.chkFiles.Checked = True
            db.chkPictures.Checked = False
            db.chkSoundsVideo.Checked = False
            Reveal(db.btnBackup)
            db.btnBackup.PerformClick()
            Dim zips As String() = Directory.GetFiles(db.lblpath.Text.Replace("\", "/") & Globals.familyname, "*.zip", IO.SearchOption.AllDirectories)
            Assert.Equal(2, zips.Length)
            Assert.Equal(1, MainWindow.Rows(db.lstrestore).Count)

            File.Delete(Globals.glbfamily & "/files/letter.txt")
            Reveal(db.btnRestore)
            PickRow(db.lstrestore, 0)
            db.btnRestore.PerformClick()
            Assert.Equal("Dear John", File.ReadAllText(Globals.glbfamily & "/files/letter.txt"))
            Directory.Delete(db.lblpath.Text.Replace("\", "/") & Globals.familyname, True)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Compact and repair writes the family file anew without the space of deleted rows, and keeps its people.</summary>
    <Fact>
    Public Sub CompactShrinksTheFamilyFileAndKeepsItsPeople()
        Dim familyFile As String = TestFamily.Open("Compact")
        TestFamily.AddPerson("John", "Miller", "Male")
        For i As Integer = 1 To 300
            businessDB.tblNotes.addNote(New businessInfo.tblNotes With {.SubmitterText = New String("x"c, 1000)})
        Next
        OleDbProvider.ExecuteOleDbCommand("DELETE FROM tbl_Notes", New Object() {})
        Dim before As Long = New FileInfo(familyFile).Length
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim db As frmDatabase = OpenDatabase(f)
            Reveal(db.btnCompact)
            db.btnCompact.PerformClick()
            Assert.True(New FileInfo(familyFile).Length < before)
            Assert.Equal(1L, CLng(MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualRecords")))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Start merge of another family of the list (answered Yes) adds its people to the open family,
    ''' each event of theirs on its own person with its own date, and leaves the open family's events as they were.
    ''' </summary>
    <Fact>
    Public Sub MergeAddsThePeopleOfTheOtherFamily()
        TestFamily.Open("Other")
        AddBirth(TestFamily.AddPerson("Ann", "Other"), "21 JUN 1874")
        AddBirth(TestFamily.AddPerson("Bob", "Other", "Male"), "17 NOV 1897")
        OleDbProvider.disposeConnection()
        Dim other As String = Globals.glbfamily
        TestFamily.Open("Main")
        AddBirth(TestFamily.AddPerson("John", "Miller", "Male"), "12 MAR 1870")
        My.Computer.FileSystem.CopyDirectory(other, Globals.WFFamilyPath & "Other")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim db As frmDatabase = OpenDatabase(f)
            Dim started As Boolean = False
            MainWindow.Respond = Function(box)
                                     If Not TypeOf box Is frmMergeDBDetails Then Return False
                                     If Not started Then box.BeginInvoke(Sub() CType(box, frmMergeDBDetails).btnYes.PerformClick())
                                     started = True
                                     Return True
                                 End Function
            Reveal(db.btnStartMerge)
            PickRow(db.lstDatabaselist, MainWindow.Rows(db.lstDatabaselist).IndexOf("Other"))
            db.btnStartMerge.PerformClick()
            Assert.True(businessDB.tblPersonalName.found("Ann", "Other"))
            Assert.True(businessDB.tblPersonalName.found("John", "Miller"))
            Dim births = From given In {"John", "Ann", "Bob"} Select MainWindow.Scalar("SELECT group_concat(ED.EventDate) FROM (tbl_PersonalName AS PN INNER JOIN tbl_IndividualEvents AS IE ON PN.IndividualRecordID=IE.IndividualRecordID) INNER JOIN tbl_EventDetails AS ED ON IE.EventDetailID=ED.EventDetailID WHERE PN.GivenName=@given", given)
            Assert.Equal(New Object() {"12 MAR 1870", "21 JUN 1874", "17 NOV 1897"}, births)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Start merge of a family one of whose people has an empty address number (a row of an older
    ''' file) fails at adding the people: it shows the error and does not say the merge succeeded.
    ''' </summary>
    <Fact>
    Public Sub MergeThatFailsDoesNotSayItSucceeded()
        TestFamily.Open("Other")
        Dim ann As Integer = TestFamily.AddPerson("Ann", "Other")
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET AddressID = NULL WHERE IndividualRecordID = @id", ann)
        OleDbProvider.disposeConnection()
        Dim other As String = Globals.glbfamily
        TestFamily.Open("Main")
        TestFamily.AddPerson("John", "Miller", "Male")
        My.Computer.FileSystem.CopyDirectory(other, Globals.WFFamilyPath & "Other")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim db As frmDatabase = OpenDatabase(f)
            Dim started As Boolean = False
            MainWindow.Respond = Function(box)
                                     If Not TypeOf box Is frmMergeDBDetails Then Return False
                                     If Not started Then box.BeginInvoke(Sub()
                                                                             CType(box, frmMergeDBDetails).btnYes.PerformClick()
                                                                             CType(box, frmMergeDBDetails).btnNo.PerformClick()
                                                                         End Sub)
                                     started = True
                                     Return True
                                 End Function
            Reveal(db.btnStartMerge)
            PickRow(db.lstDatabaselist, MainWindow.Rows(db.lstDatabaselist).IndexOf("Other"))
            MainWindow.Seen.Clear()
            db.btnStartMerge.PerformClick()
            Assert.Contains(MainWindow.Seen, Function(s) s.StartsWith("MessageBoxForm"))
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.Contains("Successfully merged"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Tools > Calendar lists the family's events of the picked day and month (any year), in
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
    ''' Tools > Convert date turns Julian day 2451544.5 (midnight) back into 1 Jan 2000 at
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

    ''' <summary>
    ''' The update check whose download fails (no server to reach) ends there: the version file of
    ''' an earlier check is not read as the new version.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheckWhoseDownloadFailsDoesNotReadAnOldVersion()
        TestFamily.Open("Update")
        File.WriteAllText(Globals.WFStorePath & "/ver.txt", "9.9.9")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Seen.Clear()
            GetType(frmMain).GetMethod("checkupdate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
            Assert.NotEmpty(MainWindow.Seen)
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.Contains("new version"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The update check whose server offers version 2.0 (two parts, the program has three: 1.0.0)
    ''' says that a new version is out.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheckSeesANewerVersionOfFewerParts()
        TestFamily.Open("UpdateNewer")
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Dim server As New Net.HttpListener
        server.Prefixes.Add("http://*:" & port & "/")
        server.Start()
        server.BeginGetContext(Sub(result)
                                   Dim context As Net.HttpListenerContext = server.EndGetContext(result)
                                   Dim body As Byte() = Text.Encoding.ASCII.GetBytes("2.0")
                                   context.Response.OutputStream.Write(body, 0, body.Length)
                                   context.Response.Close()
                               End Sub, Nothing)
        Dim f As frmMain = MainWindow.Open()
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & port)
        Try
            MainWindow.Seen.Clear()
            GetType(frmMain).GetMethod("checkupdate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, Nothing)
            Assert.Equal({"MessageBoxForm: There is a new version of the program." & vbCrLf & "Ver: 2.0"}, MainWindow.Seen)
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
            server.Close()
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Compare and merge with "include notes", both people having a note and the source's
    ''' note without shared source numbers (a row of an older file): the destination's note takes the source's text.
    ''' </summary>
    <Fact>
    Public Sub CompareMergeCopiesANoteWithoutSharedSourcesOntoTheDestinationsNote()
        TestFamily.Open("CompareNotes")
        Dim source As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim destination As Integer = TestFamily.AddPerson("Augusta", "Byron")
        Dim sourceNote As Integer = businessDB.tblNotes.addNote(New businessInfo.tblNotes With {.SubmitterText = "{\rtf1 Engine notes}", .SubmitterTextTemp = "Engine notes", .OwnerID = source, .OwnerType = "IndRec"})
        businessDB.tblNotes.addNote(New businessInfo.tblNotes With {.SubmitterText = "{\rtf1 Poems}", .SubmitterTextTemp = "Poems", .OwnerID = destination, .OwnerType = "IndRec"})
        MainWindow.Exec("UPDATE tbl_Notes SET Shared1SourceID = NULL, Shared2SourceID = NULL, Shared3SourceID = NULL WHERE NoteID = @id", sourceNote)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuCompare2")
            Dim compare As frmCompare = f.frmCompare
            compare.optAllPerson.Checked = True
            Dim loadPerson As ToolStripDropDownButton = CType(MainWindow.ToolItem(compare, "mnuLoadPerson"), ToolStripDropDownButton)
            For Each side As String() In {({"Lovell", "mnuOnSource"}), ({"Byron", "mnuOnDestination"})}
                Dim rows As List(Of String) = MainWindow.Rows(compare.lstSearch)
                For i As Integer = 0 To rows.Count - 1
                    compare.lstSearch.Items(i).Selected = rows(i).Contains(side(0))
                Next
                loadPerson.DropDownItems(side(1)).PerformClick()
            Next
            compare.chkSNotes.Checked = True
            MainWindow.Respond = Function(box) MainWindow.ClickButton(box, "Yes")
            MainWindow.Seen.Clear()
            MainWindow.ToolItem(compare, "btnMerge").PerformClick()
            Assert.Equal("Engine notes", MainWindow.Scalar("SELECT SubmitterTextTemp FROM tbl_Notes WHERE OwnerID = @id AND Del = 0", destination))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

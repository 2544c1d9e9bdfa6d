Imports System.IO
Imports Xunit
Imports EvvoLin

''' <summary>
''' The GEDCOM window (File > Import/Export): importing a file into the current family or a new
''' one, the import log, and the Tools and File items that bring in or send out families.
''' </summary>
<Collection("Database")>
Public Class GedcomTests

    ''' <summary>Three people, a family with its child, a place and (unless left out) a source, in the given character set.</summary>
    Private Shared Function WriteGedcom(ByVal charset As String, ByVal given As String, ByVal enc As System.Text.Encoding, Optional ByVal trailer As Boolean = True, Optional ByVal source As Boolean = True) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N") & ".ged")
        Dim lines As New List(Of String) From {
            "0 HEAD", "1 SOUR TEST", "1 GEDC", "2 VERS 5.5", "1 CHAR " & charset,
            "0 @I1@ INDI", "1 NAME " & given & " /Ortega/", "1 SEX M", "1 BIRT", "2 DATE 12 MAR 1901", "2 PLAC Sevilla", "1 FAMS @F1@",
            "0 @I2@ INDI", "1 NAME Ana /Ruiz/", "1 SEX F", "1 FAMS @F1@",
            "0 @I3@ INDI", "1 NAME Luis /Ortega/", "1 SEX M", "1 FAMC @F1@",
            "0 @F1@ FAM", "1 HUSB @I1@", "1 WIFE @I2@", "1 CHIL @I3@"}
        If source Then lines.AddRange({"0 @S1@ SOUR", "1 TITL Parish book"})
        If trailer Then lines.Add("0 TRLR")
        IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf, enc)
        Return file
    End Function

    ''' <summary>
    ''' Answers the dialogs of an import as its user would: the file in the open-file dialog (Mono's
    ''' dialog form, with a name box and an Open button), the family's name in the input box, and
    ''' Continue in the details dialog; the message boxes are left to MainWindow.
    ''' </summary>
    Private Shared Function Answer(ByVal box As Form, ByVal ged As String, ByVal family As String) As Boolean
        If TypeOf box Is frmImportExportDetails Then
            ' clicked from the message loop, not inside the answering timer, so the boxes the import opens are answered too
            If box.Tag Is Nothing Then box.Tag = box.BeginInvoke(Sub() MainWindow.ClickButton(box, "Continue"))
            Return True
        ElseIf TypeOf box Is frmInputBox Then
            CType(box, frmInputBox).txtValue.Text = family
            Return MainWindow.ClickButton(box, "OK")
        End If
        Dim name As ComboBox = MainWindow.AllControls(box).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        If box.Text <> "Open" OrElse name Is Nothing Then Return False
        name.Text = ged
        Return MainWindow.ClickButton(box, "Open")
    End Function

    ''' <summary>Whether a window takes input (Mono disables the other windows through XplatUI while a modal dialog runs).</summary>
    Private Shared Function TakesInput(ByVal f As Form) As Boolean
        Dim xplat As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
        Return CBool(xplat.GetMethod("IsEnabled", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(Nothing, {f.Handle}))
    End Function

    ''' <summary>
    ''' Import with "Add to Family" of a file with no source record: the file's people, family and
    ''' child link are written into the open family, the import returns (the success box and no
    ''' error box, then the GEDCOM window lists them) and the window takes input again.
    ''' </summary>
    <Fact>
    Public Sub ImportIntoTheCurrentFamilyReturnsWithThePeople()
        TestFamily.Open("GedAdd")
        TestFamily.AddPerson("Eva", "Held")
        Dim ged As String = WriteGedcom("UTF-8", "José", New System.Text.UTF8Encoding(False), source:=False)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            window.optAddToFamily.Checked = True
            MainWindow.Respond = Function(box) Answer(box, ged, "")
            MainWindow.Find(Of Button)(window, "btnImport").PerformClick()

            Assert.Contains(MainWindow.Seen, Function(s) s.Contains("Successfully imported"))
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.Contains("Error details"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given AND Surname = @surname", "José", "Ortega"))
            Assert.Equal(4, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualRecords WHERE del = 0"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_ChildToFamilyLink"))
            Dim rows As List(Of String) = MainWindow.Rows(window.lstIndividual)
            Assert.Contains(rows, Function(r) r.Contains("Luis"))
            Assert.True(TakesInput(f))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Import with "New Family" of an ANSEL file: the family named in the input box is made and
    ''' opened, the names come in converted, and the import returns to a window that takes input.
    ''' </summary>
    <Fact>
    Public Sub ImportIntoANewFamilyMakesItWithTheConvertedNames()
        TestFamily.Open("GedOld")
        Dim ged As String = WriteGedcom("ANSEL", "Jos" & ChrW(&HE2) & "e", System.Text.Encoding.GetEncoding(28591))
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            window.optNewDB.Checked = True
            MainWindow.Respond = Function(box) Answer(box, ged, "GedNew")
            MainWindow.Find(Of Button)(window, "btnImport").PerformClick()

            Assert.Equal("GedNew", Globals.familyname)
            Assert.True(File.Exists(Globals.WFFamilyPath & "GedNew/GedNew" & Globals.Extension))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given AND Surname = @surname", "Jos" & ChrW(&HE9), "Ortega"))
            Assert.Equal(3, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualRecords WHERE del = 0"))
            Assert.Contains(MainWindow.Rows(window.lstIndividual), Function(r) r.Contains("Luis"))
            Assert.True(TakesInput(f))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Import with "New Family" under the open family's own name shows that its file exists and
    ''' imports nothing, into the open family neither.
    ''' </summary>
    <Fact>
    Public Sub ImportIntoANewFamilyThatExistsImportsNothing()
        TestFamily.Open("GedOld")
        Dim ged As String = WriteGedcom("UTF-8", "José", New System.Text.UTF8Encoding(False))
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            window.optNewDB.Checked = True
            MainWindow.Respond = Function(box) Answer(box, ged, "GedOld")
            MainWindow.Find(Of Button)(window, "btnImport").PerformClick()

            Assert.Contains(MainWindow.Seen, Function(s) s.Contains("exists"))
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.Contains("Successfully imported"))
            Assert.Equal(0, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualRecords"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>File > Import/Export opens the GEDCOM window listing the family's people, ready to export.</summary>
    <Fact>
    Public Sub GedcomWindowListsTheFamilysPeople()
        TestFamily.Open("GedWindow")
        TestFamily.AddPerson("Eva", "Held")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            Assert.Contains(MainWindow.Rows(window.lstIndividual), Function(r) r.Contains("Eva|Held"))
            Assert.True(window.btnExport.Enabled)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Tools > Import logs copies the family's import log to the logs folder in Documents and hands
    ''' that copy to the opener; with no log it says the file is not found.
    ''' </summary>
    <Fact>
    Public Sub ImportLogsOpensACopyOfTheFamilysLog()
        TestFamily.Open("GedLog")
        Dim copy As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "logs", "ImportLog.txt")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuTools2", "mnuImportLogs2")
            Assert.Contains("MessageBoxForm: Import logs.", MainWindow.Seen)

            Dim log As String = Path.Combine(Globals.glbfamily, "ImportLog.txt")
            File.WriteAllText(log, "0 HEAD" & vbLf & "Imported 2 individuals" & vbLf)
            Dim opened As String = MainWindow.Opened(Sub() MainWindow.Click(f, "mnuTools2", "mnuImportLogs2"))
            Assert.Equal(File.ReadAllText(log), File.ReadAllText(copy))
            Assert.Equal(Path.GetFullPath(copy), Path.GetFullPath(opened.Replace("\", "/")))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Tools > Import data (WF7) copies each family of the earlier version's folder (named by the
    ''' setting wf7familypath) into the family folder, and the family list then offers it.
    ''' </summary>
    <Fact>
    Public Sub ImportWF7BringsInTheEarlierFamily()
        TestFamily.Open("GedWF7")
        Dim old As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(old, "Smith", "images"))
        File.Copy(Globals.WFAppPath & "/ralnoria.ge7", Path.Combine(old, "Smith", "Smith" & Globals.Extension))
        File.WriteAllText(Path.Combine(old, "Smith", "images", "a.jpg"), "photo")
        BusinessRules.RegistryWrite("", "familypath", Globals.WFFamilyPath)
        BusinessRules.RegistryWrite("", "wf7familypath", old)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuTools2", "mnu_ImportWF7")

            Assert.True(File.Exists(Globals.WFFamilyPath & "Smith/Smith" & Globals.Extension))
            Assert.True(File.Exists(Globals.WFFamilyPath & "Smith/images/a.jpg"))
            Assert.Contains(f.rbddfamily.Items.Cast(Of Object)(), Function(i) i.Text = "Smith")
        Finally
            MainWindow.Close(f)
            Using settings As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\RalnoRia\2009", True)
                settings.DeleteValue("familypath", False)
                settings.DeleteValue("wf7familypath", False)
            End Using
        End Try
    End Sub

    ''' <summary>
    ''' The first start of the program (no NewInstall setting yet) copies the earlier version's
    ''' families into the family folder before the licence check: the program is started in a
    ''' home of its own, whose settings name an earlier family folder, and stopped once it is in.
    ''' </summary>
    <Fact>
    Public Sub FirstStartBringsInTheEarlierFamilies()
        Dim home As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Dim old As String = Path.Combine(home, "wf7")
        Directory.CreateDirectory(Path.Combine(old, "Smith"))
        File.WriteAllText(Path.Combine(old, "Smith", "Smith.ge7"), "smith")
        ' the setting as the registry of Mono keeps it, in that home
        Dim settings As String = Path.Combine(home, ".mono", "registry", "CurrentUser", "software", "ralnoria", "2009")
        Directory.CreateDirectory(settings)
        File.WriteAllText(Path.Combine(settings, "values.xml"), "<values><value name=""wf7familypath"" type=""string"">" & old & "</value></values>")
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvvoLin.exe") & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = home
        Dim copied As String = Path.Combine(home, "RalnoRia", "family", "Smith", "Smith.ge7")
        Using program As Process = Process.Start(start)
            Try
                For waited As Integer = 1 To 300
                    If File.Exists(copied) OrElse program.HasExited Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Threading.Thread.Sleep(300)
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
        Assert.Equal("smith", File.ReadAllText(copied))
    End Sub

    ''' <summary>File > Send log and db to dev packs the open family's folder into a zip in the store folder.</summary>
    <Fact>
    Public Sub SendLogAndDbPacksTheFamily()
        TestFamily.Open("GedSend")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuSendLogAndDbToDevToolStripMenuItem")

            Dim zip As String = Directory.GetFiles(Globals.WFStorePath, "GedSend_*.zip").Single()
            Dim names As String = System.Text.Encoding.GetEncoding(28591).GetString(File.ReadAllBytes(zip))
            Assert.Contains("GedSend/GedSend" & Globals.Extension, names)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A file with no TRLR line is taken as cut short: the import says so and brings in nothing.</summary>
    <Fact>
    Public Sub ImportRefusesAFileWithoutItsTrailer()
        TestFamily.Open("GedCut")
        Dim ged As String = WriteGedcom("UTF-8", "Jose", New System.Text.UTF8Encoding(False), False)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            window.optAddToFamily.Checked = True
            MainWindow.Respond = Function(box) Answer(box, ged, "")
            MainWindow.Find(Of Button)(window, "btnImport").PerformClick()

            Assert.Contains("MessageBoxForm: Gedcom incomplete.", MainWindow.Seen)
            Assert.Equal(0, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualRecords"))
            Assert.True(TakesInput(f))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Imports the records, between a header and a trailer, with "Add to Family" into the open family.</summary>
    Private Shared Sub ImportIntoTheFamily(ByVal ParamArray records() As String)
        Dim ged As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N") & ".ged")
        File.WriteAllText(ged, String.Join(vbCrLf, {"0 HEAD", "1 SOUR TEST", "1 CHAR UTF-8"}.Concat(records).Concat({"0 TRLR"})) & vbCrLf)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            window.optAddToFamily.Checked = True
            MainWindow.Respond = Function(box) Answer(box, ged, "")
            MainWindow.Find(Of Button)(window, "btnImport").PerformClick()
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A name whose surname lacks its closing slash is stored with that surname, and the age is
    ''' counted in whole years lived (a June birthday not yet reached at a death in March).
    ''' </summary>
    <Fact>
    Public Sub ImportStoresANameWithoutItsClosingSlashAndTheAgeAtDeath()
        TestFamily.Open("GedName")
        ImportIntoTheFamily("0 @I1@ INDI", "1 NAME Rosa /Vega", "1 SEX F", "1 BIRT", "2 DATE 10 JUN 1900", "1 DEAT", "2 DATE 5 MAR 1950")

        Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE GivenName = @given AND Surname = @surname", "Rosa", "Vega"))
        Assert.Equal(49, CInt(MainWindow.Scalar("SELECT Age FROM tbl_IndividualRecords WHERE del = 0")))
    End Sub

    ''' <summary>A blank line after a tag the import skips does not stop it: the person after it comes in too.</summary>
    <Fact>
    Public Sub ImportGoesOnPastABlankLineAfterASkippedTag()
        TestFamily.Open("GedBlank")
        ImportIntoTheFamily("0 @I1@ INDI", "1 NAME Rosa /Vega/", "1 _UID 4F2A", "", "0 @I2@ INDI", "1 NAME Pablo /Vega/")

        Assert.Equal(2, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_PersonalName WHERE Surname = @surname", "Vega"))
        Assert.DoesNotContain(MainWindow.Seen, Function(s) s.Contains("Error details"))
    End Sub

    ''' <summary>
    ''' Import with "New Family" whose name box is cancelled imports nothing, stays in the open
    ''' family and leaves the error log switched on.
    ''' </summary>
    <Fact>
    Public Sub CancelledNewFamilyNameLeavesTheErrorLogOn()
        TestFamily.Open("GedCancel")
        Dim ged As String = WriteGedcom("UTF-8", "José", New System.Text.UTF8Encoding(False))
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            window.optNewDB.Checked = True
            ' the input box is closed unanswered, as its Cancel button leaves it
            MainWindow.Respond = Function(box) Not TypeOf box Is frmInputBox AndAlso Answer(box, ged, "")
            MainWindow.Find(Of Button)(window, "btnImport").PerformClick()

            Assert.Contains(MainWindow.Seen, Function(s) s.StartsWith("frmInputBox"))
            Assert.Equal("GedCancel", Globals.familyname)
            Assert.Equal(0, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_IndividualRecords"))
            Assert.True(ErrorLog.DoWrite)
        Finally
            ErrorLog.DoWrite = True
            MainWindow.Close(f)
        End Try
    End Sub

End Class

Imports System.IO
Imports Xunit
Imports EvvoLin

''' <summary>
''' The GEDCOM window (File > Import/Export): importing a file into the current family or a new
''' one, the import log, and the Tools and File items that bring in or send out families.
''' </summary>
<Collection("Database")>
Public Class GedcomTests

    ''' <summary>Three people, a family with its child, a place and a source, in the given character set.</summary>
    Private Shared Function WriteGedcom(ByVal charset As String, ByVal given As String, ByVal enc As System.Text.Encoding, Optional ByVal trailer As Boolean = True) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N") & ".ged")
        Dim lines As New List(Of String) From {
            "0 HEAD", "1 SOUR TEST", "1 GEDC", "2 VERS 5.5", "1 CHAR " & charset,
            "0 @I1@ INDI", "1 NAME " & given & " /Ortega/", "1 SEX M", "1 BIRT", "2 DATE 12 MAR 1901", "2 PLAC Sevilla", "1 FAMS @F1@",
            "0 @I2@ INDI", "1 NAME Ana /Ruiz/", "1 SEX F", "1 FAMS @F1@",
            "0 @I3@ INDI", "1 NAME Luis /Ortega/", "1 SEX M", "1 FAMC @F1@",
            "0 @F1@ FAM", "1 HUSB @I1@", "1 WIFE @I2@", "1 CHIL @I3@",
            "0 @S1@ SOUR", "1 TITL Parish book"}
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
    ''' Import with "Add to Family": the file's people, family and child link are written into the
    ''' open family, the import returns (the success box, then the GEDCOM window lists them) and the
    ''' window takes input again.
    ''' </summary>
    <Fact>
    Public Sub ImportIntoTheCurrentFamilyReturnsWithThePeople()
        TestFamily.Open("GedAdd")
        TestFamily.AddPerson("Eva", "Held")
        Dim ged As String = WriteGedcom("UTF-8", "José", New System.Text.UTF8Encoding(False))
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuFile", "mnuGedcom")
            Dim window As frmImportExport = MainWindow.Child(Of frmImportExport)(f)
            window.optAddToFamily.Checked = True
            MainWindow.Respond = Function(box) Answer(box, ged, "")
            MainWindow.Find(Of Button)(window, "btnImport").PerformClick()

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

End Class

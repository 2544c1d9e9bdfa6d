Imports System.Reflection
Imports Xunit

''' <summary>
''' The family information panel (the second tab of the family view) on a couple of the test's
''' making, opened from the person screen's Family button, behind the licence check.
''' </summary>
Public Class FamilyInfoTests

    ''' <summary>Add event on the panel, Marriage with a date, Save: the family event is stored and listed.</summary>
    <Fact>
    Public Sub MarriageEventIsStoredThroughTheFamilyInformationPanel()
        Dim family As Integer = Couple("Marriage")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim info As frmFamilyInfo = OpenFamilyInfo(f)
            Raise(info.lnkInd_AddEvents, "OnClick")
            Dim marriage As frmFamilyEvent = info.frmFamilyEvent
            marriage.cboEvent.SelectedIndex = marriage.cboEvent.FindStringExact("Marriage")
            marriage.txtDate.Text = "12 Jun 1920"
            marriage.btnSave.PerformClick()

            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_FamilyEvents e INNER JOIN tbl_EventDetails d ON e.EventDetailID = d.EventDetailID WHERE e.FamilyRecordID = @f AND e.EventDescription = 'MARR' AND d.EventDate = '12 Jun 1920'", family))
            Assert.Contains(MainWindow.Rows(info.lstIndEvents), Function(r) r.Contains("Marriage"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Add source citation on the panel, a master source and a page, no date, Save: the family's citation is stored with its date empty and listed.</summary>
    <Fact>
    Public Sub FamilyCitationIsStoredThroughTheFamilyInformationPanel()
        Dim family As Integer = Couple("Citation")
        Dim source As Integer = businessDB.tblSourceRecords.add(New businessInfo.tblSourceRecords With {.Title = "Parish book"})
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim info As frmFamilyInfo = OpenFamilyInfo(f)
            Raise(info.lnkInd_AddSource, "OnClick")
            Dim citation As frmFamilySourceCitation = info.frmFamilySourceCitation
            citation.cboSource.SelectedIndex = citation.cboSource.FindStringExact("Parish book")
            citation.txtPage.Text = "p. 12"
            citation.btnSave.PerformClick()

            Assert.Equal(source, MainWindow.Scalar("SELECT SourceRecordID FROM tbl_SourceCitation WHERE OwnerID = @f AND OwnerType = 'FamRec' AND Page = 'p. 12' AND DataDate = '' AND Del = 0", family))
            Assert.Contains(MainWindow.Rows(info.lstIndSource), Function(r) r.Contains("Parish book"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Add note on a new family citation with no master source chosen stores no note, since
    ''' the citation it would belong to is not stored.
    ''' </summary>
    <Fact>
    Public Sub NoteOfAnUnsavedFamilyCitationIsNotStored()
        Couple("CitationNote")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim info As frmFamilyInfo = OpenFamilyInfo(f)
            Raise(info.lnkInd_AddSource, "OnClick")
            MainWindow.Respond = Function(box)
                                     Dim editor As frmNotesEditor = TryCast(box, frmNotesEditor)
                                     If editor Is Nothing Then Return False
                                     editor.rtfNote.Text = "Banns read"
                                     MainWindow.ToolItem(editor, "btnClose").PerformClick()
                                     Return True
                                 End Function
            Raise(info.frmFamilySourceCitation.lnkInd_AddNote, "OnClick")

            Assert.Equal(0, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Notes WHERE Del = 0"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Add note on the panel, text typed in the note editor, Close: the family's note is stored and listed.</summary>
    <Fact>
    Public Sub FamilyNoteIsStoredWhenTheNoteEditorCloses()
        Dim family As Integer = Couple("Notes")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim info As frmFamilyInfo = OpenFamilyInfo(f)
            MainWindow.Respond = Function(box)
                                     Dim editor As frmNotesEditor = TryCast(box, frmNotesEditor)
                                     If editor Is Nothing Then Return False
                                     editor.rtfNote.Text = "Married in the parish church"
                                     MainWindow.ToolItem(editor, "btnClose").PerformClick()
                                     Return True
                                 End Function
            Raise(info.lnkInd_AddNote, "OnClick")

            Assert.Equal("Married in the parish church", CStr(MainWindow.Scalar("SELECT SubmitterTextTemp FROM tbl_Notes WHERE OwnerID = @f AND OwnerType = 'FamRec' AND Del = 0", family)).Trim())
            Assert.Contains(MainWindow.Rows(info.lstNote), Function(r) r.Contains("Married in the parish church"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>An ended partnership's date is stored in the family record's END columns, where the family list reads it.</summary>
    <Fact>
    Public Sub EndedPartnershipDateIsStoredOnTheFamilyRecord()
        Dim family As Integer = Couple("Ended")
        businessDB.tblFamilyRecords.update_Event(family, 0, "ENDD", "1 Mar 1950", "", "")
        Dim row As DataRow = businessDB.tblFamilyRecords.Familysel().Tables(0).Select("FamilyRecordID = " & family)(0)
        Assert.Equal("1 Mar 1950", row("ENDDATE"))
    End Sub

    ''' <summary>A new family with a husband and a wife, linked as the family view links them; returns the family's id.</summary>
    Private Function Couple(ByVal name As String) As Integer
        TestFamily.Open(name)
        Dim husband As Integer = TestFamily.AddPerson("Carl", "Berg", "Male")
        Dim wife As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim family As Integer = businessDB.tblFamilyRecords.add()
        businessDB.tblSpouseToFamilyLink.AddParent(husband, Tags.HUSB, family)
        businessDB.tblSpouseToFamilyLink.AddParent(wife, Tags.WIFE, family)
        Return family
    End Function

    ''' <summary>
    ''' Data > Individual records, a double-click on the husband's row, the Family button, then
    ''' the family information tab.
    ''' </summary>
    Private Function OpenFamilyInfo(ByVal f As frmMain) As frmFamilyInfo
        MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
        Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
        For i As Integer = 0 To person.lstSearch.Items.Count - 1
            person.lstSearch.Items(i).Selected = MainWindow.Rows(person.lstSearch)(i).Contains("Berg")
        Next
        Raise(person.lstSearch, "OnDoubleClick")
        MainWindow.ToolItem(person, "btnFamily").PerformClick()
        Dim families As frmFamilies = MainWindow.Child(Of frmFamilies)(f)
        families.tabFamilies.SelectedIndex = 1
        Application.DoEvents()
        Return families.frmFamilyInfo
    End Function

    ''' <summary>Raises a control's event through its protected On… method, as Windows Forms does on a click.</summary>
    Private Sub Raise(ByVal c As Control, ByVal method As String)
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

End Class

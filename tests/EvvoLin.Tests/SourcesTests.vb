Imports GlacialComponents.Controls

''' <summary>
''' The source jobs: the master source list (Data > Master source, frmMasterSource with
''' frmSourceEntry) and a person's source citations (the person screen's source link,
''' frmSourceCitation).
''' </summary>
Public Class SourcesTests

    ''' <summary>A source as the master source list stores one.</summary>
    Private Shared Function AddSource(ByVal title As String) As Integer
        ' Writes the source straight through businessDB, without frmMasterSource. The returned
        ' number is what PersonSourceCitationIsSaved expects to find as the citation's
        ' SourceRecordID.
        Return businessDB.tblSourceRecords.add(New businessInfo.tblSourceRecords With {.Title = title})
    End Function

    ''' <summary>Opens Data > Individual records on the person, then the person's add-source link.</summary>
    Private Shared Function CiteForPerson(ByVal f As frmMain, ByVal id As Integer) As frmIndividualRec
        ' Opens the person screen from the menu. The person screen is then taken as the MDI child
        ' of type frmIndividualRec.
        MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
        Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
        Dim register As GlacialList = MainWindow.Find(Of GlacialList)(person, "lstSearch")
        ' Sets Selected on every row, so that only the row whose Tag equals id stays selected.
        ' Each Tag must convert with CInt.
        For Each item As GLItem In register.Items
            item.Selected = CInt(item.Tag) = id
        Next
        ' The list's protected OnDoubleClick is raised only after the selection is set, so the
        ' double-click acts on the person chosen above.
        MainWindow.Raise(register, "OnDoubleClick", EventArgs.Empty)
        Dim link As LinkLabel = MainWindow.Find(Of LinkLabel)(person, "lnkInd_AddSource")
        ' The click event carries the label's first link, so lnkInd_AddSource must have at least
        ' one link.
        MainWindow.Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
        Return person
    End Function

    ''' <summary>Chooses a source of the citation's source list by its title.</summary>
    Private Shared Sub SelectSource(ByVal cite As frmSourceCitation, ByVal title As String)
        ' The loop does not stop at a match. If titles repeat, the last one is chosen; if none
        ' matches, SelectedIndex stays as it was.
        For i As Integer = 0 To cite.cboSource.Items.Count - 1
            If cite.cboSource.Items(i).col1 = title Then cite.cboSource.SelectedIndex = i
        Next
    End Sub


    ''' <summary>Data > Master source: Add, a title and agency, Save, twice, gives two sources listed.</summary>
    <Fact>
    Public Sub MasterSourceListAddsSources()
        ' Each test opens its own family, so counts such as the 2 below start from an empty source
        ' table.
        TestFamily.Open("Sources")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim rows As List(Of String) = Nothing
            ' The first lambda opens the modal frmMasterSource from the menu. The second runs
            ' while that dialog is shown.
            ModalDialog.Use(Of frmMasterSource)(Sub() MainWindow.Click(f, "mnuData2", "mnuMasterSouce"),
                                                Sub(sources)
                                                    For Each title As String In {"Parish register of Hof", "Census 1900"}
                                                        ' Each pass goes through Add, fill, Save. A second
                                                        ' source only appears if Save returns the form to a
                                                        ' state where Add works again.
                                                        sources.btnAdd.PerformClick()
                                                        sources.frmSourceEntry.txtTitle.Text = title
                                                        sources.frmSourceEntry.txtAgency.Text = "St. Lorenz"
                                                        sources.frmSourceEntry.btnSave.PerformClick()
                                                    Next
                                                    ' The list is read inside the callback, while the
                                                    ' dialog and its list still exist.
                                                    rows = MainWindow.Rows(sources.lstSource)
                                                End Sub)
            ' Rows come back pipe-joined. The empty third column explains the trailing "|".
            Assert.Equal({"Parish register of Hof|St. Lorenz|", "Census 1900|St. Lorenz|"}, rows.ToArray())
            ' The Del = 0 filter counts only sources not marked deleted.
            Assert.Equal(2, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SourceRecords WHERE DataAgency = @agency AND Del = 0", "St. Lorenz"))
        Finally
            ' In Finally, so the main window is closed even when an assertion fails.
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A person's add-source link: a source, a page, Save stores the citation and lists it.</summary>
    <Fact>
    Public Sub PersonSourceCitationIsSaved()
        TestFamily.Open("Citation")
        Dim id As Integer = TestFamily.AddPerson("Anna", "Roth")
        Dim source As Integer = AddSource("Parish register of Hof")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = CiteForPerson(f, id)
            Dim cite As frmSourceCitation = person.frmSourceCitation
            SelectSource(cite, "Parish register of Hof")
            cite.txtPage.Text = "p. 12"
            cite.btnSave.PerformClick()
            Assert.Equal(id & "/IndRec/" & source & "/p. 12", MainWindow.Scalar("SELECT OwnerID || '/' || OwnerType || '/' || SourceRecordID || '/' || Page FROM tbl_SourceCitation"))
            Assert.Contains(MainWindow.Rows(person.lstIndSource), Function(r) r.StartsWith("Parish register of Hof|"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Master source: a source without a title is not saved; deleting a source a citation
    ''' uses asks first and No keeps it; a source nobody cites is deleted once confirmed.
    ''' </summary>
    <Fact>
    Public Sub MasterSourceNeedsATitleAndAsksBeforeDeletingACitedOne()
        TestFamily.Open("SourceRules")
        Dim cited As Integer = AddSource("Parish register of Hof")
        Dim unused As Integer = AddSource("Census 1900")
        ' This citation makes the first source "cited", so deleting it must trigger the question.
        businessDB.tblSourceCitation.add(New businessInfo.tblSourceCitation With {.OwnerID = TestFamily.AddPerson("Anna", "Roth"), .OwnerType = OwnerType.IndRec, .SourceRecordID = cited, .Page = "p. 1"})
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim titleError As String = Nothing
            ' The first delete answers "No". The loop body sets "Yes" after that delete, so the
            ' second delete is confirmed. This is why cited comes before unused below.
            Dim reply As String = "No"
            ModalDialog.Use(Of frmMasterSource)(Sub() MainWindow.Click(f, "mnuData2", "mnuMasterSouce"),
                                                Sub(sources)
                                                    sources.btnAdd.PerformClick()
                                                    sources.frmSourceEntry.txtAgency.Text = "St. Lorenz"
                                                    ' Save with the title left empty. The refusal is
                                                    ' read back from the entry's error provider, not
                                                    ' from a message box.
                                                    sources.frmSourceEntry.btnSave.PerformClick()
                                                    titleError = sources.frmSourceEntry.errProvider.GetError(sources.frmSourceEntry.txtTitle)
                                                    ' The entry panel is swapped back to the list by
                                                    ' hand, so that btnDelete acts on the list's
                                                    ' selection.
                                                    sources.frmSourceEntry.pnlSource.Visible = False
                                                    sources.pnlSourceList.Visible = True
                                                    For Each target As Integer In {cited, unused}
                                                        For Each item As GLItem In sources.lstSource.Items
                                                            item.Selected = CInt(item.Tag) = target
                                                        Next
                                                        sources.btnDelete.PerformClick()
                                                        reply = "Yes"
                                                    Next
                                                End Sub,
                                                Function(box) MainWindow.ClickButton(box, reply))
            Assert.Equal("Source Title required!", titleError)
            ' There is no Del filter here, so 0 means the untitled source was never written, not
            ' merely marked deleted.
            Assert.Equal(0, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SourceRecords WHERE DataAgency = @agency", "St. Lorenz"))
            ' Deletion sets the Del flag. The cited row stays unflagged after "No"; the unused one
            ' is flagged after "Yes".
            Assert.False(CBool(MainWindow.Scalar("SELECT Del FROM tbl_SourceRecords WHERE SourceRecordID = @id", cited)))
            Assert.True(CBool(MainWindow.Scalar("SELECT Del FROM tbl_SourceRecords WHERE SourceRecordID = @id", unused)))
            ' Two boxes are expected, one per delete. Message boxes mentioning "connect" are left
            ' out of the count.
            Assert.Equal(2, MainWindow.Seen.Where(Function(s) s.StartsWith("MessageBoxForm:") AndAlso Not s.Contains("connect")).Count())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A person's citation is not saved without a source, nor with a date that does not exist; with
    ''' a year it is.
    ''' </summary>
    <Fact>
    Public Sub CitationNeedsASourceAndARealDate()
        TestFamily.Open("CitationRules")
        Dim id As Integer = TestFamily.AddPerson("Anna", "Roth")
        AddSource("Parish register of Hof")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim cite As frmSourceCitation = CiteForPerson(f, id).frmSourceCitation
            ' A lambda, so each call runs the query anew after each Save.
            Dim count = Function() CInt(MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SourceCitation WHERE OwnerID = @id", id))
            ' With no source chosen, Save must store nothing, even though a page is given.
            cite.txtPage.Text = "p. 12"
            cite.btnSave.PerformClick()
            Assert.Equal(0, count())
            SelectSource(cite, "Parish register of Hof")
            ' 31 February does not exist. The source is selected now, so the date alone is what
            ' stops this save.
            cite.txtEventDate.Text = "31 Feb 1900"
            cite.btnSave.PerformClick()
            Assert.Equal(0, count())
            ' A bare year is an accepted date; this third Save is the first to store a row.
            cite.txtEventDate.Text = "1900"
            cite.btnSave.PerformClick()
            Assert.Equal(1, count())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Master source: a source saved with the notes box left empty stores no note.</summary>
    <Fact>
    Public Sub MasterSourceWithoutNotesStoresNoNote()
        TestFamily.Open("SourceNotes")
        Dim f As frmMain = MainWindow.Open()
        Try
            ModalDialog.Use(Of frmMasterSource)(Sub() MainWindow.Click(f, "mnuData2", "mnuMasterSouce"),
                                                Sub(sources)
                                                    sources.btnAdd.PerformClick()
                                                    sources.frmSourceEntry.txtTitle.Text = "Census 1900"
                                                    sources.frmSourceEntry.btnSave.PerformClick()
                                                End Sub)
            ' Exactly one source row has the title.
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_SourceRecords WHERE Title = @title", "Census 1900"))
            ' No tbl_Notes row is owned by a source ("SouRec"), so an empty notes box adds no
            ' note.
            Assert.Equal(0, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_Notes WHERE OwnerType = @type", "SouRec"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

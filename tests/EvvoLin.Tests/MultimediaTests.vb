Imports System.IO
Imports System.Reflection
Imports Xunit
Imports EvvoLin

''' <summary>
''' Multimedia of people, events, families and sources: adding, editing (copied or linked), the
''' person's photo, and opening a linked file, each from the person or family screen's own links.
''' </summary>
<Collection("Database")>
Public Class MultimediaTests

    ''' <summary>Clicks a link label as its user does (its Click, or its LinkClicked, event).</summary>
    Friend Shared Sub ClickLink(ByVal parent As Control, ByVal name As String)
        Dim link As LinkLabel = MainWindow.Find(Of LinkLabel)(parent, name)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(link, {EventArgs.Empty})
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(link, {New LinkLabelLinkClickedEventArgs(If(link.Links.Count > 0, link.Links(0), New LinkLabel.Link()))})
        Application.DoEvents()
    End Sub

    ''' <summary>Opens the first person of the person screen's list, as a double-click on it does.</summary>
    Friend Shared Sub OpenFirstPerson(ByVal person As frmIndividualRec)
        Dim list As GlacialComponents.Controls.GlacialList = MainWindow.Find(Of GlacialComponents.Controls.GlacialList)(person, "lstSearch")
        list.Items(0).Selected = True
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>A small file of the test's own, standing for a picture or a document.</summary>
    Private Shared Function TempFile(ByVal extension As String) As String
        Dim name As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N") & extension)
        Using bmp As New Bitmap(4, 4)
            bmp.Save(name, Imaging.ImageFormat.Png)
        End Using
        Return name
    End Function

    ''' <summary>
    ''' Data > Individual records, Add multimedia as a link, then Edit it: the title changes in the
    ''' one record the link points at, and no second record is made.
    ''' </summary>
    <Fact>
    Public Sub EditingALinkedItemKeepsOneRecord()
        TestFamily.Open("Media")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            OpenFirstPerson(person)
            ClickLink(person, "lnkInd_AddMultimedia")
            Dim media As frmMultimedia = person.frmMultimedia
            media.optProvideLink.Checked = True
            media.txtTitle.Text = "Portrait"
            media.txtFileName.Text = picture
            media.btnSave.PerformClick()
            Assert.Equal(1, person.lstMultimedia.Items.Count)

            person.lstMultimedia.Items(0).Selected = True
            ClickLink(person, "lnkInd_EditMultimedia")
            Assert.Equal(picture, person.frmMultimedia.txtFileName.Text)
            person.frmMultimedia.txtTitle.Text = "Portrait, 1850"
            person.frmMultimedia.btnSave.PerformClick()

            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaRecords WHERE del = 0"))
            Assert.Equal("Portrait, 1850", MainWindow.Scalar("SELECT r.Title FROM tbl_MultimediaLinks l INNER JOIN tbl_MultimediaRecords r ON l.MultimediaRecordID = r.MultimediaRecordID WHERE l.del = 0 AND l.OwnerID = @id", id))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaLinks WHERE del = 0"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Change photo, linked to a picture outside the family: the photo is stored by its path and
    ''' shows again when the person is opened anew.
    ''' </summary>
    <Fact>
    Public Sub ALinkedPhotoShowsAgainOnReopeningThePerson()
        TestFamily.Open("Photo")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            OpenFirstPerson(person)
            MainWindow.Respond = Function(box)
                                     Dim photo As frmMultimediaInd = TryCast(box, frmMultimediaInd)
                                     If photo Is Nothing Then Return False
                                     photo.optProvideLink.Checked = True
                                     photo.txtTitle.Text = "Portrait"
                                     photo.txtFileName.Text = picture
                                     photo.btnSave.PerformClick()
                                     Return True
                                 End Function
            ClickLink(person, "lnkChangePhoto")
            Assert.Equal(picture, MainWindow.Scalar("SELECT Filename FROM tbl_IndividualRecords WHERE IndividualRecordID = @id", id))

            person.picPhoto.Image = Nothing
            OpenFirstPerson(person)
            Assert.NotNull(person.picPhoto.Image)
            Assert.Equal(picture, person.picPhoto.Tag.ToString)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Load Multimedia File on a person's linked file hands that file's own path to the opener.
    ''' </summary>
    <Fact>
    Public Sub OpeningALinkedFileHandsOnItsOwnPath()
        TestFamily.Open("Open")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim letter As String = Path.Combine(Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N") & ".txt")
        File.WriteAllText(letter, "Dear Ada")
        Dim item As New businessInfo.tblMultimediaLinks With {.Title = "Letter", .File = letter, .Format = ".txt", .isLink = True, .OwnerID = id, .OwnerType = OwnerType.IndRec.ToString}
        item.MultimediaRecordID = businessDB.tblMultimediaRecords.add(item)
        businessDB.tblMultimediaLinks.add(item)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            OpenFirstPerson(person)
            person.lstMultimedia.Items(0).Selected = True
            Assert.Equal(letter, MainWindow.Opened(Sub() ClickLink(person, "lnkLoadMultimediaFile")))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Add event, then the event's Add multimedia, copying a picture: the file is copied into the
    ''' family's images folder and linked to that event.
    ''' </summary>
    <Fact>
    Public Sub EventMultimediaIsCopiedAndLinkedToTheEvent()
        TestFamily.Open("EventMedia")
        TestFamily.AddPerson("Ada", "Lovell")
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            OpenFirstPerson(person)
            ClickLink(person, "lnkInd_AddEvents")
            person.frmIndividualEvent.cboEvent.SelectedIndex = 0
            ClickLink(person, "lnkAddMultimedia")
            person.frmMultimedia.optCopyFile.Checked = True
            person.frmMultimedia.txtTitle.Text = "Baptism record"
            person.frmMultimedia.txtFileName.Text = picture
            person.frmMultimedia.btnSave.PerformClick()

            Assert.True(File.Exists(Globals.glbfamily & "/images/" & Path.GetFileName(picture)))
            Assert.Equal(Path.GetFileName(picture), MainWindow.Scalar("SELECT r.File FROM tbl_MultimediaLinks l INNER JOIN tbl_MultimediaRecords r ON l.MultimediaRecordID = r.MultimediaRecordID INNER JOIN tbl_IndividualEvents e ON l.OwnerID = e.IndividualEventID WHERE l.del = 0 AND l.OwnerType = @type", "IndEve"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Family on a couple, then the family's Add multimedia, linking a picture, and Edit:
    ''' the family record gets the link, with the picture's own path, and the edit keeps its one record.
    ''' </summary>
    <Fact>
    Public Sub FamilyMultimediaIsLinkedToTheFamily()
        TestFamily.Open("FamilyMedia")
        Dim husband As Integer = TestFamily.AddPerson("John", "Smith", "Male")
        Dim wife As Integer = TestFamily.AddPerson("Mary", "Smith")
        Dim family As Integer = businessDB.tblFamilyRecords.add()
        businessDB.tblSpouseToFamilyLink.AddParent(husband, Tags.HUSB, family)
        businessDB.tblSpouseToFamilyLink.AddParent(wife, Tags.WIFE, family)
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            f._IndividualRecordID = husband
            MainWindow.Click(f, "mnuData2", "mnuFamily")
            Dim families As frmFamilies = MainWindow.Child(Of frmFamilies)(f)
            families.tabFamilies.SelectedIndex = 1
            Dim info As frmFamilyInfo = families.frmFamilyInfo
            info.cboPartners.SelectedIndex = 0
            ClickLink(info.pnlFamilyInfo, "lnkInd_AddMultimedia")
            info.frmFamilyMultimedia.optProvideLink.Checked = True
            info.frmFamilyMultimedia.txtTitle.Text = "Wedding"
            info.frmFamilyMultimedia.txtFileName.Text = picture
            info.frmFamilyMultimedia.btnSave.PerformClick()
            info.lstMultimedia.Items(0).Selected = True
            ClickLink(info.pnlFamilyInfo, "lnkInd_EditMultimedia")
            info.frmFamilyMultimedia.txtTitle.Text = "Wedding, 1850"
            info.frmFamilyMultimedia.btnSave.PerformClick()
            Assert.Equal("Wedding, 1850", MainWindow.Scalar("SELECT Title FROM tbl_MultimediaRecords WHERE del = 0"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaRecords"))

            Assert.Equal(picture, MainWindow.Scalar("SELECT r.File FROM tbl_MultimediaLinks l INNER JOIN tbl_MultimediaRecords r ON l.MultimediaRecordID = r.MultimediaRecordID WHERE l.del = 0 AND l.OwnerType = @type AND l.OwnerID = @id", "FamRec", family))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Data > Master source, Add a source, then its Add multimedia, linking a document, and Edit:
    ''' the source is saved, the linked document is joined to it, and the edit keeps its one record.
    ''' </summary>
    <Fact>
    Public Sub SourceMultimediaIsLinkedToTheSource()
        TestFamily.Open("SourceMedia")
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Function(box)
                                     Dim sources As frmMasterSource = TryCast(box, frmMasterSource)
                                     If sources Is Nothing OrElse sources.Tag IsNot Nothing Then Return False
                                     sources.Tag = "answered"
                                     sources.btnAdd.PerformClick()
                                     sources.frmSourceEntry.txtTitle.Text = "Parish book"
                                     ClickLink(sources.frmSourceEntry.pnlSource, "lnkSource_AddMultimedia")
                                     Dim media As frmMultimediaSource = sources.frmSourceEntry.frmMultimediaSource
                                     media.optProvideLink.Checked = True
                                     media.txtTitle.Text = "Page 12"
                                     media.txtFileName.Text = picture
                                     media.btnSave.PerformClick()
                                     sources.frmSourceEntry.lstMultimedia.Items(0).Selected = True
                                     ClickLink(sources.frmSourceEntry.pnlSource, "lnkSource_EditMultimedia")
                                     sources.frmSourceEntry.frmMultimediaSource.txtTitle.Text = "Page 12, margin"
                                     sources.frmSourceEntry.frmMultimediaSource.btnSave.PerformClick()
                                     Return False
                                 End Function
            MainWindow.Click(f, "mnuData2", "mnuMasterSouce")

            Assert.Equal(picture, MainWindow.Scalar("SELECT r.File FROM tbl_MultimediaLinks l INNER JOIN tbl_MultimediaRecords r ON l.MultimediaRecordID = r.MultimediaRecordID INNER JOIN tbl_SourceRecords s ON l.OwnerID = s.SourceRecordID WHERE l.del = 0 AND l.OwnerType = @type AND s.Title = @title", "SouRec", "Parish book"))
            Assert.Equal("Page 12, margin", MainWindow.Scalar("SELECT Title FROM tbl_MultimediaRecords WHERE del = 0"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaRecords"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The family's Add multimedia, linking the same picture twice: the second save updates the
    ''' family's one link to it rather than adding a second one.
    ''' </summary>
    <Fact>
    Public Sub FamilyMultimediaAddedTwiceKeepsOneLink()
        TestFamily.Open("FamilyMediaTwice")
        Dim husband As Integer = TestFamily.AddPerson("John", "Smith", "Male")
        Dim wife As Integer = TestFamily.AddPerson("Mary", "Smith")
        Dim family As Integer = businessDB.tblFamilyRecords.add()
        businessDB.tblSpouseToFamilyLink.AddParent(husband, Tags.HUSB, family)
        businessDB.tblSpouseToFamilyLink.AddParent(wife, Tags.WIFE, family)
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            f._IndividualRecordID = husband
            MainWindow.Click(f, "mnuData2", "mnuFamily")
            Dim families As frmFamilies = MainWindow.Child(Of frmFamilies)(f)
            families.tabFamilies.SelectedIndex = 1
            Dim info As frmFamilyInfo = families.frmFamilyInfo
            info.cboPartners.SelectedIndex = 0
            For Each title As String In {"Wedding", "Wedding, 1850"}
                ClickLink(info.pnlFamilyInfo, "lnkInd_AddMultimedia")
                info.frmFamilyMultimedia.optProvideLink.Checked = True
                info.frmFamilyMultimedia.txtTitle.Text = title
                info.frmFamilyMultimedia.txtFileName.Text = picture
                info.frmFamilyMultimedia.btnSave.PerformClick()
            Next

            Assert.Equal("Wedding, 1850", MainWindow.Scalar("SELECT Title FROM tbl_MultimediaRecords WHERE del = 0"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaLinks WHERE OwnerType = @type AND OwnerID = @id", "FamRec", family))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A source's Add multimedia, linking the same document twice: the second save updates the
    ''' source's one link to it rather than adding a second one.
    ''' </summary>
    <Fact>
    Public Sub SourceMultimediaAddedTwiceKeepsOneLink()
        TestFamily.Open("SourceMediaTwice")
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Respond = Function(box)
                                     Dim sources As frmMasterSource = TryCast(box, frmMasterSource)
                                     If sources Is Nothing OrElse sources.Tag IsNot Nothing Then Return False
                                     sources.Tag = "answered"
                                     sources.btnAdd.PerformClick()
                                     sources.frmSourceEntry.txtTitle.Text = "Parish book"
                                     For Each title As String In {"Page 12", "Page 12, margin"}
                                         ClickLink(sources.frmSourceEntry.pnlSource, "lnkSource_AddMultimedia")
                                         Dim media As frmMultimediaSource = sources.frmSourceEntry.frmMultimediaSource
                                         media.optProvideLink.Checked = True
                                         media.txtTitle.Text = title
                                         media.txtFileName.Text = picture
                                         media.btnSave.PerformClick()
                                     Next
                                     Return False
                                 End Function
            MainWindow.Click(f, "mnuData2", "mnuMasterSouce")

            Assert.Equal("Page 12, margin", MainWindow.Scalar("SELECT Title FROM tbl_MultimediaRecords WHERE del = 0"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaLinks WHERE OwnerType = @type", "SouRec"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Reports > Printouts, the picture mosaic of a person with a picture: the picture file is read
    ''' for the report and then let go, so it can be opened for writing again.
    ''' </summary>
    <Fact>
    Public Sub APictureReadForAReportIsLetGo()
        TestFamily.Open("MediaReport")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim picture As String = Path.Combine(Globals.glbfamily, "images", "ada.jpg")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(picture, Imaging.ImageFormat.Jpeg)
        End Using
        Dim item As New businessInfo.tblMultimediaLinks With {.Title = "Portrait", .File = "ada.jpg", .Format = ".jpg", .isLink = False, .OwnerID = id, .OwnerType = OwnerType.IndRec.ToString}
        item.MultimediaRecordID = businessDB.tblMultimediaRecords.add(item)
        businessDB.tblMultimediaLinks.add(item)
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuReports2", "MnuPrintouts")
            Dim reports As frmReports = MainWindow.Child(Of frmReports)(f)
            reports.rdbRefMosaic.Checked = True
            reports.cmbPerson.SelectedIndex = 0
            reports.lstIndividual.Items.ClearSelection()
            For i As Integer = 0 To reports.lstIndividual.Items.Count - 1
                If CInt(reports.lstIndividual.Items(i).Tag) = id Then reports.lstIndividual.Items(i).Selected = True
            Next
            MainWindow.Respond = Function(box) TypeOf box Is frmReportPreview
            Dim rows As List(Of String) = MainWindow.ReportRows(Sub() MainWindow.ToolItem(reports, "btnShowPrintOuts").PerformClick())
            Assert.Contains(rows, Function(r) r.Contains("Ada Lovell"))

            Using again As New FileStream(picture, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Assert.True(again.Length > 0)
            End Using
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The picture editor, opened on a family, reads the family's own images folder for its
    ''' thumbnails, so no error about a missing folder is shown.
    ''' </summary>
    <Fact>
    Public Sub PictureEditorReadsTheFamilyImagesFolder()
        TestFamily.Open("PictureEditor")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim shown As Integer = MainWindow.Seen.Count
            Using editor As New frmPictureEditor(0, OwnerType.None)
                editor.Show()
                Application.DoEvents()
            End Using
            Assert.Empty(MainWindow.Seen.Skip(shown))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Person multimedia rules: with no title nothing is saved; a file copied in a second time is
    ''' not copied again, and its one record and link are updated rather than doubled.
    ''' </summary>
    <Fact>
    Public Sub MultimediaNeedsATitleAndKeepsOneRecordPerCopiedFile()
        TestFamily.Open("MediaRules")
        TestFamily.AddPerson("Ada", "Lovell")
        Dim picture As String = TempFile(".png")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
            OpenFirstPerson(person)
            For Each title As String In {"", "Portrait", "Portrait, 1850"}
                If person.frmMultimedia Is Nothing Then ClickLink(person, "lnkInd_AddMultimedia")
                person.frmMultimedia.optCopyFile.Checked = True
                person.frmMultimedia.txtTitle.Text = title
                person.frmMultimedia.txtFileName.Text = picture
                person.frmMultimedia.btnSave.PerformClick()
                If title = "" Then Assert.Equal(0, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaRecords"))
            Next

            Assert.Equal("Portrait, 1850", MainWindow.Scalar("SELECT Title FROM tbl_MultimediaRecords WHERE del = 0"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaRecords"))
            Assert.Equal(1, MainWindow.Scalar("SELECT COUNT(*) FROM tbl_MultimediaLinks"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

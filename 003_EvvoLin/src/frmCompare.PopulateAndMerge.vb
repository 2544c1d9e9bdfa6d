' Fills the individual compare-and-merge form and copies chosen data from one individual onto
' another. Radio options and a name search fill the search list lstSearch; the populate routines
' then fill either the source (S-prefixed, checkbox) pane or the destination (D-prefixed) pane,
' picked by the shared boSource flag. PopulateNames(ID, isDefault) must run before
' PopulatePersonal_Info, because it sets iIndividualRecordID and the name-box Tag that the other
' populate routines read. The merge routines walk the checked source rows and add copies owned by
' the individual held in txtDIndName.Tag. For events and attributes, the overloaded helpers then
' carry multimedia, source citations and notes over to each new record.
#Region "Imports"
Imports System.Data
Imports System.DirectoryServices
Imports GlacialComponents.Controls
Imports EvvoLin.BusinessRules
Imports EvvoLin.businessDB
Imports EvvoLin.businessInfo
#End Region

Partial Public Class frmCompare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes 0 and blank name filters to Individual_Sel, so the list shows every individual rather
    ''' than a filtered set.
    ''' </summary>
    Private Sub optAllPerson_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllPerson.CheckedChanged
        lstFill(businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True))
    End Sub

    ''' <summary>
    ''' Shared filler for lstSearch. It owns the DataSet it is given and disposes it in Finally, so
    ''' callers must not use the set afterwards. Failures are logged, not raised.
    ''' </summary>
    Private Sub lstFill(ByVal ds As DataSet)
        Dim fields(3) As String
        Try
            fields(0) = "IndividualRecordID"
            fields(1) = "GivenName"
            fields(2) = "Surname"
            fields(3) = "PersonalNameID"
            ' IndividualRecordID is the key field, so each list row is tied to its individual's
            ' ID.
            populateGlacialList(lstSearch, fields, "IndividualRecordID", ds, True, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    Private Sub optAllGivenName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllGivenName.CheckedChanged
        lstFill(businessDB.tblIndividualRecords.GetSameGivenName)
        ' Sorting comes after lstFill because lstFill rebuilds the list. A sort applied before the
        ' refill would be lost.
        lstSearch.Columns(1).SortDirection = SortDirection.Ascending
        lstSearch.Columns(1).Sort()
    End Sub

    Private Sub optAllSurname_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllSurname.CheckedChanged
        lstFill(businessDB.tblIndividualRecords.GetSameSurname)
        lstSearch.Columns(2).SortDirection = SortDirection.Ascending
        lstSearch.Columns(2).Sort()
    End Sub

    Private Sub optAllCompleName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllCompleName.CheckedChanged
        lstFill(businessDB.tblIndividualRecords.GetSameCompleName)
        lstSearch.Columns(0).SortDirection = SortDirection.Ascending
        lstSearch.Columns(0).Sort()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' A search runs when at least one box has text. Only when both trimmed boxes are blank is
        ' the user told to enter data.
        If txtName1.Text.Trim = "" And txtName2.Text.Trim = "" Then
            MsgBox(stEnterDataSearch, MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Both trimmed name fragments go to GetSimilarName together; one of them may be an empty
        ' string.
        lstFill(businessDB.tblIndividualRecords.GetSimilarName(txtName1.Text.Trim, txtName2.Text.Trim))
        lstSearch.Columns(0).SortDirection = SortDirection.Ascending
        lstSearch.Columns(0).Sort()
    End Sub

    Private Sub AllNameContains_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllNameContains.CheckedChanged
        ' Both branches clear the boxes, so switching modes never leaves an old search term
        ' behind. The search boxes and button are usable only while this option is checked.
        If AllNameContains.Checked Then
            txtName1.Enabled = True
            txtName1.Text = ""
            txtName2.Enabled = True
            txtName2.Text = ""
            btnSearch.Enabled = True
        Else
            txtName1.Enabled = False
            txtName1.Text = ""
            txtName2.Enabled = False
            txtName2.Text = ""
            btnSearch.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads every section of the current individual into the pane chosen by boSource. It does
    ''' nothing until PopulateNames(ID, isDefault) has set a nonzero iIndividualRecordID.
    ''' </summary>
    Private Sub PopulatePersonal_Info()
        If iIndividualRecordID = 0 Then Exit Sub

        PopulateNames()
        PopulateEvents()
        PopulateAttributes()
        PopulateSourceCitationCompare()
        PopulateMultimediaCompare()
        ' Notes are read through the name box's Tag rather than iIndividualRecordID, so each pane
        ' needs its own notes routine.
        If boSource Then SPopulateNotesCompare() Else DPopulateNotesCompare()
    End Sub

    ''' <summary>
    ''' Loads the header details of the individual found by ID into the source or destination pane.
    ''' An ID of 0 leaves the pane untouched.
    ''' </summary>
    Private Sub PopulateNames(ByVal ID As Integer, ByVal isDefault As Boolean)
        If ID = 0 Then Exit Sub
        Dim tblIndividualRecords As New businessInfo.tblIndividualRecords
        tblIndividualRecords = businessDB.tblPersonalName.sel(ID, True)
        With Me
            If boSource Then
                .txtSIndName.Text = "(" & tblIndividualRecords.IndividualRecordID & ") " & tblIndividualRecords.GivenName & " " & tblIndividualRecords.Surname
                .txtSIndName.Tag = tblIndividualRecords.IndividualRecordID
                .txtSIndSex.Text = tblIndividualRecords.Sex
                .txtSAddress.Text = tblIndividualRecords.Address
                .txtSAddress.Tag = tblIndividualRecords.AddressID
                .txtSReference.Text = tblIndividualRecords.REFN

                ' A Tag of 0 means no individual was loaded. The sex, address and reference merge
                ' boxes are then disabled, and all three are unchecked either way.
                If .txtSIndName.Tag = 0 Then
                    .chkSSex.Enabled = False
                    .chkSAddress.Enabled = False
                    .chkSReference.Enabled = False
                Else
                    .chkSSex.Enabled = True
                    .chkSAddress.Enabled = True
                    .chkSReference.Enabled = True
                End If
                .chkSSex.Checked = False
                .chkSAddress.Checked = False
                .chkSReference.Checked = False

                ' The photo loads only when its file exists on disk. Otherwise the picture box is
                ' cleared, so an earlier individual's photo never stays on screen.
                If IO.File.Exists(tblIndividualRecords.Filename) Then
                    ImageCls.LoadImage(.SPicPhoto, tblIndividualRecords.Filename)
                    .SPicPhoto.Width = 120
                    .SPicPhoto.Height = 104
                Else
                    .SPicPhoto.Image = Nothing
                End If
            Else
                .txtDIndName.Text = "(" & tblIndividualRecords.IndividualRecordID & ") " & tblIndividualRecords.GivenName & " " & tblIndividualRecords.Surname
                .txtDIndName.Tag = tblIndividualRecords.IndividualRecordID
                .txtDIndSex.Text = tblIndividualRecords.Sex
                .txtDAddress.Text = tblIndividualRecords.Address
                .txtDReference.Text = tblIndividualRecords.REFN
                If IO.File.Exists(tblIndividualRecords.Filename) Then
                    ImageCls.LoadImage(.DPicPhoto, tblIndividualRecords.Filename)
                    .DPicPhoto.Width = 115
                    .DPicPhoto.Height = 104
                Else
                    .DPicPhoto.Image = Nothing
                End If
            End If
            ' The ID is taken from the loaded record rather than the argument. Later populate and
            ' notes calls therefore use the record that was actually found.
            iIndividualRecordID = tblIndividualRecords.IndividualRecordID
        End With
    End Sub

    ''' <summary>
    ''' Fills the alternate-names list for iIndividualRecordID, keyed by PersonalNameID. MergeName
    ''' later uses that key through each row's Tag.
    ''' </summary>
    Private Sub PopulateNames()
        Dim ds As New DataSet

        Try
            Dim fields(2) As String
            fields(0) = "Surname"
            fields(1) = "GivenName"
            fields(2) = "Nickname"
            ds = businessDB.tblPersonalName.AlternateName_Sel(iIndividualRecordID, False)
            If boSource Then
                ' The checkbox list adds a leading check column at SubItems(0). Source-pane field
                ' columns therefore sit one index higher than in the destination pane.
                populateGlacialListWithCheckbox(lstSIndNames, fields, "PersonalNameID", ds, True)
            Else
                populateGlacialList(lstDIndNames, fields, "PersonalNameID", ds, True, False)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills the events list, then rewrites each row's date and description for display. Column
    ''' indexes differ by one between panes because of the source checkbox column: the date is
    ''' SubItems(2) in the source and SubItems(1) in the destination.
    ''' </summary>
    Private Sub PopulateEvents()
        Dim ds As New DataSet
        Try
            ds = businessDB.tblIndividualEvents.Event_Sel(iIndividualRecordID)

            Dim fields(5) As String
            fields(0) = "Description"
            fields(1) = "EventDate"
            fields(2) = "Address"
            fields(3) = "CauseOfEvent"
            fields(4) = "Tag"
            fields(5) = "EventDetailID"

            Dim strDate, DbDate As String
            If boSource Then
                populateGlacialListWithCheckbox(lstSIndEvents, fields, "IndividualEventID", ds, True)
                For intRow As Int16 = 0 To lstSIndEvents.Items.Count - 1
                    strDate = lstSIndEvents.Items(intRow).SubItems(2).Text
                    ' Only strings IsDate accepts are reformatted with the app's "dateformat"
                    ' setting. Free-text or partial dates are shown exactly as stored.
                    If IsDate(strDate) Then
                        DbDate = DateFormater.Dateformat(appSettings.f("dateformat").ToString, strDate)
                    Else
                        DbDate = strDate
                    End If
                    lstSIndEvents.Items(intRow).SubItems(2).Text = DbDate
                    ' Rows tagged "EVEN" keep their stored description. Any other tag is
                    ' lowercased and used as a language key, for example "BIRT" becomes "birt",
                    ' and the translated text replaces the description.
                    If lstSIndEvents.Items(intRow).SubItems(5).Text <> "EVEN" Then
                        lstSIndEvents.Items(intRow).SubItems(1).Text = language.d(lang, langType.app, LCase(lstSIndEvents.Items(intRow).SubItems(5).Text), False)
                    End If
                Next
            Else
                populateGlacialList(lstDIndEvents, fields, "IndividualEventID", ds, True, False)
                For intRow As Int16 = 0 To lstDIndEvents.Items.Count - 1
                    strDate = lstDIndEvents.Items(intRow).SubItems(1).Text
                    If IsDate(strDate) Then
                        DbDate = DateFormater.Dateformat(appSettings.f("dateformat").ToString, strDate)
                    Else
                        DbDate = strDate
                    End If
                    lstDIndEvents.Items(intRow).SubItems(1).Text = DbDate
                    If lstDIndEvents.Items(intRow).SubItems(4).Text <> "EVEN" Then
                        lstDIndEvents.Items(intRow).SubItems(0).Text = language.d(lang, langType.app, LCase(lstDIndEvents.Items(intRow).SubItems(4).Text), False)
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills the attributes list and translates descriptions the same way as events. Here the Tag
    ''' column is SubItems(3) in the source pane and SubItems(2) in the destination.
    ''' </summary>
    Private Sub PopulateAttributes()
        Dim ds As New DataSet
        Try
            Dim fields(2) As String
            fields(0) = "Description"
            fields(1) = "EventDetailID"
            fields(2) = "Tag"
            ds = businessDB.tblIndividualAttributes.Attribute_Sel(iIndividualRecordID)
            If boSource Then
                populateGlacialListWithCheckbox(lstSIndAttributes, fields, "IndividualAttributeID", ds, True)
                For intRow As Int16 = 0 To lstSIndAttributes.Items.Count - 1
                    If lstSIndAttributes.Items(intRow).SubItems(3).Text <> "EVEN" Then
                        lstSIndAttributes.Items(intRow).SubItems(1).Text = language.d(lang, langType.app, LCase(lstSIndAttributes.Items(intRow).SubItems(3).Text), False)
                    End If
                Next
            Else
                populateGlacialList(lstDIndAttributes, fields, "IndividualAttributeID", ds, True, False)
                For intRow As Int16 = 0 To lstDIndAttributes.Items.Count - 1
                    If lstDIndAttributes.Items(intRow).SubItems(2).Text <> "EVEN" Then
                        lstDIndAttributes.Items(intRow).SubItems(0).Text = language.d(lang, langType.app, LCase(lstDIndAttributes.Items(intRow).SubItems(2).Text), False)
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists the source citations owned by the individual itself (OwnerType.IndRec), keyed by
    ''' SourceCitationID. It exits early when no individual is loaded.
    ''' </summary>
    Private Sub PopulateSourceCitationCompare()
        If iIndividualRecordID = 0 Then Exit Sub
        Dim ds As New DataSet
        Try
            ds = businessDB.tblSourceCitation.sel(iIndividualRecordID, OwnerType.IndRec)

            Dim fields(2) As String
            fields(0) = "Title"
            fields(1) = "DataAgency"
            fields(2) = "SourceOriginator"
            If boSource Then
                populateGlacialListWithCheckbox(lstSIndSource, fields, "SourceCitationID", ds, True)
            Else
                populateGlacialList(lstDIndSource, fields, "SourceCitationID", ds, True, False)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists multimedia linked to the individual, keyed by MultimediaLinkID. Unlike the other
    ''' populate routines, it has no Try block, so an error here reaches the caller.
    ''' </summary>
    Private Sub PopulateMultimediaCompare()
        If iIndividualRecordID = 0 Then Exit Sub
        Dim fields(2) As String
        fields(0) = "title"
        fields(1) = "format"
        fields(2) = "file"
        Dim ds As New DataSet
        ds = businessDB.tblMultimediaLinks.Multimedia_Sel(OwnerType.IndRec, iIndividualRecordID)
        If boSource Then
            populateGlacialListWithCheckbox(lstSMultimedia, fields, "MultimediaLinkID", ds, True)
        Else
            populateGlacialList(lstDMultimedia, fields, "MultimediaLinkID", ds, True, False)
        End If
        ds.Dispose()
        ds = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Shows the source individual's note for the current notes category and stores its NoteID in
    ''' txtSNotes.Tag. It skips when no source individual is loaded.
    ''' </summary>
    Private Sub SPopulateNotesCompare()
        If txtSIndName.Tag = 0 Then Exit Sub
        Dim typNotes As New businessInfo.tblNotes
        Dim tblNotes As New businessDB.tblNotes(_NotesCategory)
        Try
            typNotes = tblNotes.Notes_Sel(OwnerType.IndRec, txtSIndName.Tag)
            txtSNotes.Tag = typNotes.NoteID
            Select Case _NotesCategory
                Case NotesCategory.public_notes, NotesCategory.private_notes
                    ' Public and private notes show SubmitterText as RTF. A Nothing value becomes
                    ' an empty string, so the Rtf assignment never receives Nothing.
                    txtSNotes.Rtf = If(typNotes.SubmitterText, "")
                Case NotesCategory.shared1_notes, NotesCategory.shared2_notes, NotesCategory.shared3_notes
                    ' Shared categories build their text with getSharedNotes only when the note
                    ' has a title. With a blank title, the box keeps whatever it already held.
                    If typNotes.Title.Trim <> "" Then
                        txtSNotes.Text = tblNotes.getSharedNotes(typNotes.Title, typNotes.Text)
                    End If
            End Select
            ' A NoteID of 0 means there is no note to merge, so the notes checkbox is disabled. It
            ' is always unchecked after a load.
            If txtSNotes.Tag = 0 Then
                chkSNotes.Enabled = False
            Else
                chkSNotes.Enabled = True
            End If
            chkSNotes.Checked = False
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            typNotes = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Destination counterpart of SPopulateNotesCompare. It fills the text and NoteID Tag but sets
    ''' no merge checkbox.
    ''' </summary>
    Private Sub DPopulateNotesCompare()
        If txtDIndName.Tag = 0 Then Exit Sub
        Dim typNotes As New businessInfo.tblNotes
        Dim tblNotes As New businessDB.tblNotes(_NotesCategory)
        Try
            typNotes = tblNotes.Notes_Sel(OwnerType.IndRec, txtDIndName.Tag)
            txtDNotes.Tag = typNotes.NoteID
            Select Case _NotesCategory
                Case NotesCategory.public_notes, NotesCategory.private_notes
                    txtDNotes.Rtf = If(typNotes.SubmitterText, "")
                Case NotesCategory.shared1_notes, NotesCategory.shared2_notes, NotesCategory.shared3_notes
                    If typNotes.Title.Trim <> "" Then
                        txtDNotes.Text = tblNotes.getSharedNotes(typNotes.Title, typNotes.Text)
                    End If
            End Select
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            typNotes = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Adds a copy of each checked source alternate name to the destination individual. Each row's
    ''' Tag is the PersonalNameID used to reload the full name record.
    ''' </summary>
    Private Sub MergeName()
        Dim tblPersonalName1 As businessInfo.tblPersonalName
        Dim tblPersonalName2 As New businessInfo.tblPersonalName
        Try
            With Me
                ' iCnt is a form-level counter shared by the merge loops. These loops must
                ' therefore never be nested inside one another.
                For .iCnt = 0 To .lstSIndNames.Items.Count - 1
                    If .lstSIndNames.Items(.iCnt).SubItems(0).Checked = True Then
                        tblPersonalName1 = businessDB.tblPersonalName.sel(.lstSIndNames.Items(.iCnt).Tag)

                        ' One tblPersonalName2 object is reused for every checked row. Every
                        ' copied field is overwritten on each pass, so no value carries over
                        ' between names.
                        With tblPersonalName2
                            .IndividualRecordID = txtDIndName.Tag
                            .NamePrefix = tblPersonalName1.NamePrefix
                            .GivenName = tblPersonalName1.GivenName
                            .GivenNamePrefix = tblPersonalName1.GivenNamePrefix
                            .Nickname = tblPersonalName1.Nickname
                            .SurnamePrefix = tblPersonalName1.SurnamePrefix
                            .Surname = tblPersonalName1.Surname
                            .NameSuffix = tblPersonalName1.NameSuffix
                        End With   'tblPersonalName2
                        businessDB.tblPersonalName.add(tblPersonalName2, False, False)
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each checked source event to the destination individual. It then copies that event's
    ''' multimedia, citations and notes onto the new event, using the row Tag (IndividualEventID) as
    ''' the old owner.
    ''' </summary>
    Private Sub MergeEvents()
        Dim tblIndividualEvents As New businessInfo.tblIndividualEvents
        Dim IndEventID As Integer, newIndEventID As Integer
        Try
            With Me
                For .iCnt = 0 To .lstSIndEvents.Items.Count - 1
                    If .lstSIndEvents.Items(.iCnt).SubItems(0).Checked = True Then
                        ' Birth, christening, death and burial are treated as single events. If
                        ' the destination already has one with the same tag, it is deleted first.
                        ' For example, a checked source BIRT removes the destination's existing
                        ' BIRT event before the new one is added. Other event types are simply
                        ' added alongside.
                        If Me.lstSIndEvents.Items(Me.iCnt).SubItems(5).Text = "BIRT" Or Me.lstSIndEvents.Items(Me.iCnt).SubItems(5).Text = "CHR" Or Me.lstSIndEvents.Items(Me.iCnt).SubItems(5).Text = "DEAT" Or Me.lstSIndEvents.Items(Me.iCnt).SubItems(5).Text = "BURI" Then
                            IndEventID = GetIndividualEventID(CInt(.txtDIndName.Tag), Me.lstSIndEvents.Items(Me.iCnt).SubItems(5).Text.Trim)
                            If IndEventID <> 0 Then businessDB.tblIndividualEvents.delete(IndEventID)
                        End If
                        tblIndividualEvents.IndividualRecordID = .txtDIndName.Tag
                        tblIndividualEvents.EventDescription = Me.lstSIndEvents.Items(Me.iCnt).SubItems(5).Text
                        ' SubItems(6) is the source row's EventDetailID column. InsertEventDetails
                        ' returns the ID of a new detail row, so the destination never shares
                        ' detail rows with the source.
                        tblIndividualEvents.EventDetailID = InsertEventDetails(CInt(Me.lstSIndEvents.Items(Me.iCnt).SubItems(6).Text))
                        newIndEventID = businessDB.tblIndividualEvents.add(tblIndividualEvents)

                        ' The child copies need newIndEventID, so they can only run after the
                        ' event is added.
                        MergeMultimedia(.lstSIndEvents.Items(Me.iCnt).Tag, OwnerType.IndEve, newIndEventID)
                        MergeSourceCitation(.lstSIndEvents.Items(Me.iCnt).Tag, OwnerType.IndEve, newIndEventID)
                        MergeNotes(.lstSIndEvents.Items(Me.iCnt).Tag, OwnerType.IndEve, newIndEventID)
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every note owned by iOwnerID of the given owner type. InsertNotes makes each copy,
    ''' and UpdateNotes attaches it to the new owner iID. An owner with no notes yields zero loop
    ''' passes.
    ''' </summary>
    Private Sub MergeNotes(ByVal iOwnerID As Integer, ByVal TagOwnerType As OwnerType, ByVal iID As Integer)
        Dim ds As New DataSet
        Try
            ds = businessDB.tblNotes.NoteIDSel(TagOwnerType, iOwnerID)
            For cnt1 As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                Dim insertedNoteID As Integer = InsertNotes(CInt(ds.Tables(0).Rows(cnt1).Item("NoteID")))
                UpdateNotes(iID, insertedNoteID)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies checked source attributes to the destination individual in the same way as
    ''' MergeEvents. No existing destination attribute is deleted, so duplicates of a type can
    ''' result.
    ''' </summary>
    Private Sub MergeAttributes()
        Dim tmpNewIndividualAttributeID As Integer
        Dim tblIndividualAttributes As New businessInfo.tblIndividualAttributes
        Try
            With Me
                For .iCnt = 0 To .lstSIndAttributes.Items.Count - 1
                    If .lstSIndAttributes.Items(.iCnt).SubItems(0).Checked = True Then

                        tblIndividualAttributes.IndividualRecordID = .txtDIndName.Tag
                        ' SubItems(3) is the attribute's Tag column in the source pane, and it
                        ' becomes the new attribute's description code. SubItems(2) holds the
                        ' EventDetailID that is cloned on the next line.
                        tblIndividualAttributes.AttrDescription = .lstSIndAttributes.Items(.iCnt).SubItems(3).Text
                        tblIndividualAttributes.EventDetailID = InsertEventDetails(CInt(.lstSIndAttributes.Items(.iCnt).SubItems(2).Text))

                        tmpNewIndividualAttributeID = businessDB.tblIndividualAttributes.add(tblIndividualAttributes)

                        MergeMultimedia(.lstSIndAttributes.Items(.iCnt).Tag, OwnerType.IndAtt, tmpNewIndividualAttributeID)
                        MergeSourceCitation(.lstSIndAttributes.Items(.iCnt).Tag, OwnerType.IndAtt, tmpNewIndividualAttributeID)
                        MergeNotes(.lstSIndAttributes.Items(.iCnt).Tag, OwnerType.IndAtt, tmpNewIndividualAttributeID)
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a link from the destination individual to a copy of the multimedia item for each
    ''' checked source row. The owner type is stored as the enum name string "IndRec".
    ''' </summary>
    Private Sub MergeMultimedia()
        Dim tblMultimediaLinks As New businessInfo.tblMultimediaLinks
        Try
            With Me
                For .iCnt = 0 To .lstSMultimedia.Items.Count - 1
                    If .lstSMultimedia.Items(.iCnt).SubItems(0).Checked = True Then
                        tblMultimediaLinks.OwnerID = CInt(.txtDIndName.Tag)
                        tblMultimediaLinks.OwnerType = OwnerType.IndRec.ToString
                        tblMultimediaLinks.MultimediaRecordID = InsertMultimediaRecords(CInt(.lstSMultimedia.Items(.iCnt).Tag))
                        businessDB.tblMultimediaLinks.add(tblMultimediaLinks)
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies all multimedia of one old owner onto a new owner of the same owner type. Each record
    ''' is duplicated through InsertMultimediaRecords and then linked to iID. The link object is
    ''' reused, and every field is reset on each pass.
    ''' </summary>
    Private Sub MergeMultimedia(ByVal iOwnerID As Integer, ByVal TagOwnerType As OwnerType, ByVal iID As Integer)
        Dim tblMultimediaLinks As New businessInfo.tblMultimediaLinks
        Dim ds As New DataSet
        Try
            ds = businessDB.tblMultimediaLinks.MultimediaRecordID_Sel(TagOwnerType, iOwnerID)
            For dscnt As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                tblMultimediaLinks.OwnerID = iID
                tblMultimediaLinks.OwnerType = TagOwnerType.ToString
                tblMultimediaLinks.MultimediaRecordID = CInt(InsertMultimediaRecords(ds.Tables(0).Rows(dscnt).Item("MultimediaRecordID")))
                businessDB.tblMultimediaLinks.add(tblMultimediaLinks)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies each source citation of the old owner, attaches the copy to iID, and then copies the
    ''' notes on the original citation onto the new one. The notes step needs newSourceCitationID,
    ''' so it must follow the insert.
    ''' </summary>
    Private Sub MergeSourceCitation(ByVal iOwnerID As Integer, ByVal TagOwnerType As OwnerType, ByVal iID As Integer)
        Dim ds As New DataSet
        Dim newSourceCitationID As Int32
        Try
            ds = businessDB.tblSourceCitation.SourceCitIDsel(TagOwnerType, iOwnerID)
            For ds2cnt As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                newSourceCitationID = InsertSourceCitation(CInt(ds.Tables(0).Rows(ds2cnt).Item("SourceCitationID")))
                UpdateSourceCitation(iID, newSourceCitationID)
                ' The original citation ID is reread from the row because MergeNotes has to look
                ' up notes by the old owner, not the new copy.
                MergeNotes(CInt(ds.Tables(0).Rows(ds2cnt).Item("SourceCitationID")), OwnerType.SouCit, newSourceCitationID)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

End Class

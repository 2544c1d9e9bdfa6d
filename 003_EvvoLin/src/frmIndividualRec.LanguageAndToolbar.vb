' Partial code for the individual-record form that sets every caption and message from the chosen
' language, then handles the photo, the default-name and edit-name links, and the Close, Add New
' and Save buttons. Most handlers first call isRequiredFieldIsNull and go on only when it returns
' True. _isChange decides whether Close and Add New must ask before discarding edits, and both can
' route through btnSave_Click to saveCurrentRecord. saveCurrentRecord checks for duplicate names
' before it calls UpdateIndividualRecord, and CloseApp clears the matching fields on frmMain.
Imports WFTools
Imports WFTools.businessDB
Imports WFTools.businessDB.tblPersonalName
Imports WFTools.BusinessRules
Imports WFTools.ControlExtension
Imports System.Data.OleDb
Imports System.Data.DataSet
Imports System.IO
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Math
Imports Structures
Imports WfComps

Partial Public Class frmIndividualRec
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills every visible caption, list column header, combo item and stored message string from
    ''' language.d, keyed by lang. Any exception is passed to ErrorLog.Log and the remaining
    ''' assignments are skipped, so later controls keep their designer text.
    ''' </summary>
    Private Sub langSettings()
        Try
            ' lang must be read first because every language.d call below passes it.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            btnAddNew.Text = language.d(lang, langType.app, "add")
            btnDelete.Text = language.d(lang, langType.app, "delete")
            ' The delete links copy btnDelete.Text, so they only get the translated word because
            ' btnDelete is set on the line above; the edit and show links below rely on the same
            ' order.
            lnkInd_DeleteNames.Text = btnDelete.Text
            lnkDeleteEvent.Text = btnDelete.Text
            lnkInd_DeleteEvents.Text = btnDelete.Text
            lnkInd_DeleteSource.Text = btnDelete.Text
            lnkInd_DeleteAttributes.Text = btnDelete.Text
            lnkInd_DeleteMultimedia.Text = btnDelete.Text
            lnkInd_DeleteNote.Text = btnDelete.Text
            lnkInd_DeleteResi.Text = btnDelete.Text
            btnPrint.Text = language.d(lang, langType.app, "print_preview")
            btnClose.Text = language.d(lang, langType.app, "close")
            XpCaptionPane1.CaptionText = language.d(lang, langType.app, "individual_records")
            lnkChangePhoto.Text = language.d(lang, langType.app, "change")
            lnkRemovePhoto.Text = language.d(lang, langType.app, "remove")
            lblPhoto.Text = language.d(lang, langType.app, "photo")
            lblInd_Name.Text = language.d(lang, langType.app, "name") & ":"
            lstIndNames.Columns("colGivenName").Text = language.d(lang, langType.app, "given_name")
            ' The search list's first-name header reuses the given-name header, which must already
            ' be set.
            lstSearch.Columns("colFirstName").Text = lstIndNames.Columns("colGivenName").Text
            lblInd_GivenName.Text = lstIndNames.Columns("colGivenName").Text & ":"
            tbrIndResi.HeaderText = language.d(lang, langType.app, "address")
            lnkInd_AddResi.Text = btnAddNew.Text
            lstIndResi.Columns("colDate").Text = language.d(lang, langType.app, "date")
            lstIndResi.Columns("colPlace").Text = language.d(lang, langType.app, "place")
            lstIndResi.Columns("colAddr").Text = tbrIndResi.HeaderText
            ' The two address-line headers are the address header with "1" or "2" appended.
            lstIndResi.Columns("colAddr1").Text = tbrIndResi.HeaderText & "1"
            lstIndResi.Columns("colAddr2").Text = tbrIndResi.HeaderText & "2"
            lstIndResi.Columns("colCity").Text = language.d(lang, langType.app, "city")
            lstIndResi.Columns("colState").Text = language.d(lang, langType.app, "state")
            lstIndResi.Columns("colPostCode").Text = language.d(lang, langType.app, "postal_code")
            lstIndResi.Columns("colCountry").Text = language.d(lang, langType.app, "country")
            lstIndResi.Columns("colPhone").Text = language.d(lang, langType.app, "phone")
            cbaddtofamily.Text = language.d(lang, langType.app, "add_to_family")
            laddtofamily.Text = language.d(lang, langType.app, "add_to_family_desc")
            lstSearch.Columns("colSurname").Text = language.d(lang, langType.app, "surname")
            lblInd_Surname.Text = lstSearch.Columns("colSurname").Text & ":"
            lblInd_NickName.Text = language.d(lang, langType.app, "nick_name") & ":"
            lstIndNames.Columns("colNickname").Text = lblInd_NickName.Text
            chkAlive.Text = language.d(lang, langType.app, "alive")
            lblInd_GivenNamePrefix.Text = language.d(lang, langType.app, "given_name_prefix") & ":"
            lblInd_SurnamePrefix.Text = language.d(lang, langType.app, "surname_prefix") & ":"
            lblInd_NameSuffix.Text = language.d(lang, langType.app, "name_suffix") & ":"
            lblInd_sex.Text = language.d(lang, langType.app, "sex") & ":"

            lblReference.Text = language.d(lang, langType.app, "reference")
            lblAddress.Text = language.d(lang, langType.app, "address") & ":"
            btnAddress.Text = language.d(lang, langType.app, "add_address") & "..."

            btnSave.Text = language.d(lang, langType.app, "save_record")
            btnFamily.Text = language.d(lang, langType.app, "family")

            lstEvent.Columns("colDescription").Text = language.d(lang, langType.app, "events")
            lstIndEvents.Columns("colDescription").Text = lstEvent.Columns("colDescription").Text
            lstEvent.Columns("colDate").Text = language.d(lang, langType.app, "date")
            lstIndEvents.Columns("colDate").Text = lstEvent.Columns("colDate").Text
            lstEvent.Columns("colPlace").Text = language.d(lang, langType.app, "place")
            lstIndEvents.Columns("colPlace").Text = lstEvent.Columns("colPlace").Text

            lnkInd_EditNames.Text = language.d(lang, langType.app, "edit")
            lnkEditEvent.Text = lnkInd_EditNames.Text
            lnkInd_EditEvents.Text = lnkInd_EditNames.Text

            lnkInd_EditSource.Text = lnkInd_EditNames.Text

            lnkInd_EditAttributes.Text = lnkInd_EditNames.Text

            lnkInd_EditMultimedia.Text = lnkInd_EditNames.Text

            lnkInd_EditNote.Text = lnkInd_EditNames.Text

            lnkInd_EditResi.Text = lnkInd_EditNames.Text

            lstIndNames.Columns("colLastName").Text = language.d(lang, langType.app, "last_name")
            tbrIndEvents.HeaderText = language.d(lang, langType.app, "events_facts")
            lnkSet_Default.Text = language.d(lang, langType.app, "set_as_default") & "..."
            lnkInd_AddNames.Text = language.d(lang, langType.app, "add_names")
            lstIndEvents.Columns("colCauseOfEvent").Text = language.d(lang, langType.app, "cause_of_event")
            lnkInd_AddEvents.Text = language.d(lang, langType.app, "add_event")
            tbrIndAttributes.HeaderText = language.d(lang, langType.app, "attributes")
            lstIndAttributes.Columns("colDescription").Text = tbrIndAttributes.HeaderText
            lstIndAttributes.Columns("colDate").Text = language.d(lang, langType.app, "date")
            lstIndAttributes.Columns("colPlace").Text = language.d(lang, langType.app, "place")
            lnkInd_AddAttributes.Text = language.d(lang, langType.app, "add_attributes")
            tbrIndSource.HeaderText = language.d(lang, langType.app, "source_citation")
            lnkManageMasterSource.Text = language.d(lang, langType.app, "manage_master")
            lnkInd_AddSource.Text = language.d(lang, langType.app, "add_source_citation")
            lstIndSource.Columns("Column3").Text = language.d(lang, langType.app, "title")
            lstMultimedia.Columns("colTitle").Text = lstIndSource.Columns("Column3").Text
            lstIndSource.Columns("Column1").Text = language.d(lang, langType.app, "agency")
            lstIndSource.Columns("Column2").Text = language.d(lang, langType.app, "source_originator")
            tbrIndMultimedia.HeaderText = language.d(lang, langType.app, "multimedia")
            lnkLoadMultimediaFile.Text = language.d(lang, langType.app, "load_multimedia_file")
            lnkInd_AddMultimedia.Text = language.d(lang, langType.app, "add_multimedia")
            lstMultimedia.Columns("colType").Text = language.d(lang, langType.app, "type")
            lstMultimedia.Columns("colFilename").Text = language.d(lang, langType.app, "filename")
            tbrIndNotes.HeaderText = language.d(lang, langType.app, "notes")
            XpCaptionPane2.CaptionText = language.d(lang, langType.app, "search")
            grpOptions.Text = language.d(lang, langType.app, "options")
            optAllPerson.Text = language.d(lang, langType.app, "all_persons")
            optAllMen.Text = language.d(lang, langType.app, "all_men")
            optAllWomen.Text = language.d(lang, langType.app, "all_women")
            optUnConnected.Text = language.d(lang, langType.app, "unconnected_person")
            lblSearchFor.Text = language.d(lang, langType.app, "search_for")
            lstSearch.Columns("colID").Text = language.d(lang, langType.app, "id")
            tbrIndNames.HeaderText = language.d(lang, langType.app, "alternate_names")
            lnkInd_AddNote.Text = language.d(lang, langType.app, "add_note")
            lstSearch.Columns("colBirthDate").Text = language.d(lang, langType.app, "birth_date")
            lstSearch.Columns("colDeathDate").Text = language.d(lang, langType.app, "death_date")
            XpCaptionPane3.CaptionText = language.d(lang, langType.app, "add_address")
            XpCaptionPane3.Text = language.d(lang, langType.app, "add_address")
            stName = language.d(lang, langType.app, "name")
            lstNote.Columns("colNote").Text = language.d(lang, langType.app, "note")

            '**** Error
            stErrorLoadingMultimedia = language.d(lang, langType.err, "error_loading_multimedia")
            stSelectOnList = language.d(lang, langType.err, "select_on_list")
            stDeleteCurrentRecord = language.d(lang, langType.err, "delete_current_record")
            stAreYouSure = language.d(lang, langType.err, "are_you_sure")
            stDelete = language.d(lang, langType.err, "delete")
            stCurrentRecord = language.d(lang, langType.err, "current_record")
            stExitCurrentModule = language.d(lang, langType.err, "exit_current_module")
            stAlreadyExist = language.d(lang, langType.err, "already_exist") 'already exist!
            stRemoveCurrentPhoto = language.d(lang, langType.err, "remove_current_photo")
            stRemovePhoto = language.d(lang, langType.err, "remove_photo")
            stSaveCurrentRecord = language.d(lang, langType.err, "save_current_record")
            ' The search options are rebuilt from the search column headers, so index 0 is ID, 1
            ' is first name and 2 is surname, and they follow any language change.
            cboSearchFor.Items.Clear()
            cboSearchFor.Items.Add(lstSearch.Columns("colID").Text)
            cboSearchFor.Items.Add(lstSearch.Columns("colFirstName").Text)
            cboSearchFor.Items.Add(lstSearch.Columns("colSurname").Text)

            lnkShow.Text = language.d(lang, langType.app, "show")
            lnkInd_ShowNames.Text = lnkShow.Text
            lnkInd_ShowEvent.Text = lnkShow.Text
            lnkInd_ShowAttributes.Text = lnkShow.Text
            lnkInd_ShowMultimedia.Text = lnkShow.Text
            lnkInd_ShowSource.Text = lnkShow.Text
            lnkInd_ShowNote.Text = lnkShow.Text
            lnkInd_ShowResi.Text = lnkShow.Text

            ' Items are inserted at fixed positions, so index 0 is male, 1 female and 2
            ' undetermined whatever the language.
            cboInd_Sex.Items.Clear()
            cboInd_Sex.Items.Insert(0, language.d(lang, langType.app, "male"))
            cboInd_Sex.Items.Insert(1, language.d(lang, langType.app, "female"))
            cboInd_Sex.Items.Insert(2, language.d(lang, langType.app, "undetermined"))

            ' A new record starts with the sex set to the undetermined item.
            cboInd_Sex.SelectedIndex = 2
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the multimedia dialog for the photo, turning a file path held in picPhoto.Tag into a
    ''' MultimediaLinkID first.
    ''' </summary>
    Private Sub picPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPhoto.Click
        Try
            If isRequiredFieldIsNull() = False Then Exit Sub
            If IsNothing(Me.picPhoto.Tag) = False Then
                Dim ds As DataSet = New DataSet
                ds = businessDB.tblMultimediaLinks.Multimedia_Sel(OwnerType.None, _IndividualRecordID)
                Dim fil As New System.IO.FileInfo(picPhoto.Tag)
                ' The filter keeps rows whose file column ends with the file name, and quotes are
                ' doubled for the filter syntax; a file named a'b.jpg gives "file like
                ' '%a''b.jpg'". If several rows match, the last one's ID stays in Tag.
                For Each row As DataRow In ds.Tables(0).Select("file like '%" + fil.Name.Replace("'", "''") + "'")
                    Me.picPhoto.Tag = row("MultimediaLinkID")
                Next
                ds.Dispose() : ds = Nothing
            End If
            Dim fIm As New frmMultimediaInd(_IndividualRecordID, CInt(picPhoto.Tag))
            ' The dialog is given a reference back to this form and is shown modally.
            fIm.frmIndividualRec = Me : fIm.ShowDialog()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the chosen image, saves its path on the current individual record, and enables the
    ''' remove link only when the file exists on disk.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        Dim file_name As String = Me.OpenFileDialog1.FileName
        ImageCls.LoadImage(picPhoto, file_name)
        businessDB.tblIndividualRecords.edit(_IndividualRecordID, file_name)
        lnkRemovePhoto.Enabled = IO.File.Exists(file_name)
    End Sub

    ''' <summary>
    ''' Makes the selected alternate name the person's default, then refreshes the name list and the
    ''' matching search row.
    ''' </summary>
    Private Sub lnkSet_Default_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSet_Default.LinkClicked
        If isRequiredFieldIsNull() = False Then Exit Sub
        If lstIndNames.Items.Count <= 0 Then Exit Sub
        ' With no selection, SelectedItems.Item(0) throws; the catch asks the user to pick from
        ' the list and leaves the handler.
        Try : _PersonalNameID = lstIndNames.SelectedItems.Item(0).tag : Catch ex As Exception : BusinessRules.infoProvider(stSelectOnList & " " & tbrIndNames.HeaderText) : Exit Sub : End Try
        businessDB.tblPersonalName.setDefaultName(_IndividualRecordID, _PersonalNameID)
        PopulateNames(_IndividualRecordID, True)
        ' Updates the previously selected search row in place so it shows the new default name
        ' without a reload. Sub-item order is 0 name ID, 1 person ID, 2 given name, 3 surname.
        If _LastSelectedIndex IsNot Nothing Then
            Me.lstSearch.Items(_LastSelectedIndex).SubItems(0).Text = _PersonalNameID
            Me.lstSearch.Items(_LastSelectedIndex).SubItems(3).Text = txtIndSurname.Text
            Me.lstSearch.Items(_LastSelectedIndex).SubItems(2).Text = txtIndFName.Text
            lstSearch.Refresh()
        End If
        ' The stored search index is cleared so a later call cannot overwrite that row again.
        _LastSelectedIndex = Nothing
        PopulateNames()
    End Sub

    ''' <summary>
    ''' Serves both the edit and show name links; the sender's name decides whether showNames is
    ''' called in edit mode.
    ''' </summary>
    Private Sub lnkInd_EditNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_EditNames.Click, lnkInd_ShowNames.Click
        If isRequiredFieldIsNull() = False Then Exit Sub
        If lstIndNames.Items.Count <= 0 Then Exit Sub
        Try : _PersonalNameID = lstIndNames.SelectedItems.Item(0).tag : Catch ex As Exception : BusinessRules.infoProvider(stSelectOnList & " " & tbrIndNames.HeaderText) : Exit Sub : End Try
        ' The caption becomes the form caption plus " >> ", the translated word for name and the
        ' trimmed name in brackets.
        hidePanel() : Me.changeCurrentCaption(Me.XpCaptionPane1.CaptionText & " >> " & stName & " ( " & cboInd_Name.Text.Trim & ")")
        If sender.name = "lnkInd_EditNames" Then showNames(True) Else showNames()
    End Sub

    ''' <summary>
    ''' Closes the form, asking first when there are unsaved edits.
    ''' </summary>
    Private Sub btnClose_Activate(sender As Object, e As EventArgs) Handles btnClose.Click
        ' And binds tighter than Or, so this is (surname blank And given name empty) Or sex blank.
        ' With given name "Ann" and a sex chosen it is False, so the edit check runs; a blank sex
        ' always closes at once.
        If txtIndSurname.Text.Trim = "" And txtIndFName.Text = "" Or cboInd_Sex.Text.Trim = "" Then
            CloseApp()
        Else
            If _isChange Then
                Dim result As System.Windows.Forms.DialogResult
                ' Yes saves then closes, No drops the change flag then closes, and Cancel keeps
                ' the form open.
                result = MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                Select Case result
                    Case Windows.Forms.DialogResult.Yes
                        btnSave_Click(sender, e)
                    Case Windows.Forms.DialogResult.No
                        _isChange = False
                    Case Windows.Forms.DialogResult.Cancel
                        Exit Sub
                End Select
            End If
            CloseApp()
        End If

    End Sub

    ''' <summary>
    ''' Closes this form, then disposes the form held by frmMain, clears that reference, resets
    ''' frmMain's record ID to 0 and calls ClearAddRelationeFamily.
    ''' </summary>
    Private Sub CloseApp()
        Me.Close()
        If Me.frmMain.frmIndividualRec IsNot Nothing Then
            frmMain.frmIndividualRec.Dispose() : frmMain.frmIndividualRec = Nothing : frmMain._IndividualRecordID = 0
            frmMain.ClearAddRelationeFamily()
        End If
    End Sub

    ''' <summary>
    ''' Clears the form for a new person, first offering to save unsaved edits; the wait cursor is
    ''' reset on each exit path.
    ''' </summary>
    Private Sub btnAddNew_Activate(sender As Object, e As EventArgs) Handles btnAddNew.Click
        Me.Cursor = Cursors.WaitCursor
        If _isChange Then
            ' Same grouping as in btnClose: a form with no names, or with no sex, is cleared
            ' without asking.
            If txtIndSurname.Text.Trim = "" And txtIndFName.Text = "" Or cboInd_Sex.Text.Trim = "" Then
                EnableDisableControls(False) : clearPersonal_Info()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim result As System.Windows.Forms.DialogResult
            result = MessageBox.Show(stSaveCurrentRecord, "", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            Select Case result
                Case Windows.Forms.DialogResult.Yes
                    ' Yes saves only when given name, surname and sex are all non-blank after
                    ' trimming; otherwise the form is cleared without saving.
                    If txtIndFName.Text.Trim <> "" And txtIndSurname.Text.Trim <> "" And cboInd_Sex.Text.Trim <> "" Then btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No
                    _isChange = False
                Case Windows.Forms.DialogResult.Cancel
                    Me.Cursor = Cursors.Default
                    Exit Sub
            End Select
        End If
        ' The photo is cleared and its Tag reset to 0 together with the personal fields.
        EnableDisableControls(False) : clearPersonal_Info() : Me.picPhoto.Image = Nothing : Me.picPhoto.Tag = 0
        txtIndFName.Focus() : Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves without closing, since exitModule keeps its default of False.
    ''' </summary>
    Public Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveCurrentRecord()
    End Sub

    ''' <summary>
    ''' Saves the record unless the required-field check fails or a duplicate name is found; when
    ''' exitModule is True the form is closed afterwards.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional exitModule As Boolean = False)
        If isRequiredFieldIsNull() = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' A new record (ID 0) is checked with found on given name and surname; an existing record
        ' (ID above 0) is checked with sel, which also receives the given-name box's Tag. A
        ' negative ID skips both checks.
        If _IndividualRecordID = 0 Then
            If businessDB.tblPersonalName.found(txtIndFName.Text, txtIndSurname.Text) Then
                ' On a duplicate, frmDuplicateRecord is shown modally with a reference to this
                ' form, and nothing is saved here.
                Dim dsr As New frmDuplicateRecord(True, txtIndSurname.Text, txtIndFName.Text) : dsr.frmIndividualRec = Me : dsr.ShowDialog() : Exit Sub
            End If
        ElseIf _IndividualRecordID > 0 Then
            If businessDB.tblPersonalName.sel(txtIndFName.Tag, txtIndFName.Text, txtIndSurname.Text) = True Then
                Dim dsr As New frmDuplicateRecord(True, txtIndSurname.Text, txtIndFName.Text) : dsr.frmIndividualRec = Me : dsr.ShowDialog() : Exit Sub
            End If
        End If

        ' Runs only after both duplicate checks have passed.
        UpdateIndividualRecord()

        If exitModule Then Close()
    End Sub

End Class

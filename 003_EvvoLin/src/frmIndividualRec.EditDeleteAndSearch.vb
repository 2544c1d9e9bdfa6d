' Handles the edit, delete, search and navigation events of the individual-record form, routing
' each through shared form fields and helper methods. Double-clicking a search result offers to
' save pending edits, then loads the chosen person and sets _IndividualRecordID, which the edit,
' delete, photo, print and family actions then use. Edit and delete links read the selected row's
' Tag as a record ID, show a select-on-list prompt when nothing is selected, and repopulate the
' matching list only after a successful delete. Text and selection handlers set _isChange and
' _isChangeFullName, which the search double-click reads before switching records. Search handlers
' store the option and text in fields, then rebuild lstSearch.
Partial Public Class frmIndividualRec
    Inherits System.Windows.Forms.Form

    Private Sub lstSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSearch.DoubleClick
        Cursor = Cursors.WaitCursor
        Try
            ' SelectedItems(0) throws when nothing is selected, and the Catch treats that like a
            ' row whose Tag is missing or zero: the cursor is restored and the current record
            ' stays loaded.
            If lstSearch.SelectedItems(0).tag Is Nothing Or lstSearch.SelectedItems(0).tag = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The save prompt appears only when surname, given name or sex holds text; Yes saves, No
        ' drops the pending-change flag, and Cancel keeps the current record shown.
        If _isChange Then
            If txtIndSurname.Text.Trim <> "" Or txtIndFName.Text <> "" Or cboInd_Sex.Text.Trim <> "" Then
                Select Case MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    Case Windows.Forms.DialogResult.Yes
                        saveCurrentRecord(False)
                    Case Windows.Forms.DialogResult.No
                        _isChange = False
                    Case Windows.Forms.DialogResult.Cancel
                        Cursor = Cursors.Default
                        Exit Sub
                End Select
            End If
        End If

        ' The record ID comes from the row Tag, while _PersonalNameID is taken from the first
        ' column's text of the last-selected row.
        _IndividualRecordID = CInt(lstSearch.SelectedItems(0).tag)
        _LastSelectedIndex = lstSearch.LastSelectedIndex
        _PersonalNameID = lstSearch.Items.Item(_LastSelectedIndex).SubItems(0).Text
        ' The address selection and ID are cleared so the previous person's address is not kept
        ' for the newly loaded one.
        RadcboAddress.Text = String.Empty
        _AddressID = 0

        PopulateNames(_IndividualRecordID, True)
        populatePersonal_Info()

        ' A surname or given-name edit made on the previous record triggers a full reload through
        ' PopulateAllRecords.
        If _isChangeFullName Then
            PopulateAllRecords()
        End If

        ' Both flags are reset after loading, since filling the name fields raises the TextChanged
        ' handlers below, which set them again.
        _isChangeFullName = False

        _isChange = False

        ' Validation markers from the previous record are cleared.
        ErrProvider.SetError(txtIndFName, Nothing)
        ErrProvider.SetError(txtIndSurname, Nothing)
        ErrProvider.SetError(cboInd_Sex, Nothing)

        ' Save stays disabled until a later edit.
        btnSave.Enabled = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shared by the Edit and Show links and by a double-click on lstIndSource; the sender's name
    ''' picks the mode.
    ''' </summary>
    Private Sub lnkInd_EditSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_EditSource.Click, lnkInd_ShowSource.Click
        Dim intSelectedSource As Integer = 0

        ' An empty list exits silently; a list with no selection throws inside the Try and shows
        ' the prompt instead.
        If lstIndSource.Items.Count <= 0 Then Exit Sub

        Try
            intSelectedSource = lstIndSource.SelectedItems(0).tag
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndSource.HeaderText)
            Exit Sub
        End Try

        ' The caption gains a breadcrumb such as "Current >> Sources ( name)", built from the pane
        ' text, the header and the chosen name.
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & tbrIndSource.HeaderText & " ( " & cboInd_Name.Text.Trim & ")")

        _SourceOwner = SourceOwner.PersonalSource

        ' Only the Edit link opens the citation in editable mode; a double-click passes
        ' lstIndSource as sender, whose name matches neither link, so it takes the show branch.
        If sender.name = "lnkInd_EditSource" Then
            showSourceCitation(_IndividualRecordID, OwnerType.IndRec, intSelectedSource, 0, True, True)
        Else
            showSourceCitation(_IndividualRecordID, OwnerType.IndRec, intSelectedSource, 0, False, True)
        End If
    End Sub

    Private Sub lnkInd_EditEvents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_EditEvents.Click, lnkInd_ShowEvent.Click
        ' _Tag is cleared first so a failed selection leaves it empty rather than holding a value
        ' from an earlier row.
        _Tag = String.Empty
        If lstIndEvents.Items.Count <= 0 Then Exit Sub

        Try
            _IndividualEventID = CInt(lstIndEvents.SelectedItems(0).tag)
            _Tag = lstIndEvents.Items.Item(lstIndEvents.LastSelectedIndex).SubItems(4).Text
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndEvents.HeaderText)
            Exit Sub
        End Try

        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & lstEvent.Columns("colDescription").Text & " ( " & cboInd_Name.Text.Trim & ")")

        ' Only the Show link opens the event read-only; the Edit link and a double-click forwarded
        ' from lstIndEvents both reach the editable branch.
        If sender.name = "lnkInd_ShowEvent" Then
            showEvents(_IndividualEventID, _IndividualRecordID, False)
        Else
            showEvents(_IndividualEventID, _IndividualRecordID, True)
        End If
    End Sub

    Private Sub lnkInd_EditAttributes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_EditAttributes.Click, lnkInd_ShowAttributes.Click
        ' There is no empty-list check here; an empty list throws on SelectedItems(0) and ends in
        ' the prompt.
        Try
            _IndividualAttributeID = CInt(lstIndAttributes.SelectedItems(0).tag)
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndAttributes.HeaderText)
            Exit Sub
        End Try

        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & tbrIndAttributes.HeaderText & " ( " & cboInd_Name.Text.Trim & ")")

        ' Only the Edit link opens the attribute for editing; a double-click forwarded from
        ' lstIndAttributes takes the show branch.
        If sender.name = "lnkInd_EditAttributes" Then
            showAtrribute(_IndividualAttributeID, _IndividualRecordID, True, False)
        Else
            showAtrribute(_IndividualAttributeID, _IndividualRecordID, False, False)
        End If
    End Sub

    Private Sub lnkInd_DeleteNames_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteNames.LinkClicked
        If lstIndNames.Items.Count <= 0 Then Exit Sub

        Try
            _PersonalNameID = CInt(lstIndNames.SelectedItems(0).tag)
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndNames.HeaderText)
            Exit Sub
        End Try

        ' The names list is rebuilt only when isDeleted returns True; non-event deletes pass an
        ' empty tag and a zero record ID.
        If BusinessRules.isDeleted("tbl_PersonalName", "PersonalNameID", _PersonalNameID, True, "", 0) Then
            PopulateNames()
            _PersonalNameID = Nothing
        End If

    End Sub

    Private Sub lnkInd_DeleteEvents_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteEvents.LinkClicked
        If lstIndEvents.Items.Count <= 0 Then Exit Sub

        Try
            _IndividualEventID = CInt(lstIndEvents.SelectedItems(0).tag)
            _Tag = lstIndEvents.Items.Item(lstIndEvents.LastSelectedIndex).SubItems(4).Text
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndEvents.HeaderText)
            Exit Sub
        End Try

        ' _Tag is set above from the fifth column of the chosen event row, as in
        ' lnkInd_EditEvents_Click.
        If BusinessRules.isDeleted("tbl_IndividualEvents", "IndividualEventID", _IndividualEventID, True, _Tag, _IndividualRecordID) Then
            ' Only on a True result are the events list refreshed and the remembered event ID
            ' cleared.
            PopulateEvents()
            _IndividualEventID = Nothing
        End If
    End Sub

    Private Sub lnkInd_DeleteAttributes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteAttributes.LinkClicked
        If lstIndAttributes.Items.Count <= 0 Then Exit Sub

        Try
            _IndividualAttributeID = CInt(lstIndAttributes.SelectedItems(0).tag)
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndAttributes.HeaderText)
            Exit Sub
        End Try

        If BusinessRules.isDeleted("tbl_IndividualAttributes", "IndividualAttributeID", _IndividualAttributeID, True, "", 0) Then
            PopulateAttributes()
            _IndividualAttributeID = Nothing
        End If
    End Sub

    Private Sub lnkInd_DeleteSource_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteSource.LinkClicked
        Dim intSourceCitationID As Integer = 0

        If lstIndSource.Items.Count <= 0 Then Exit Sub

        Try
            intSourceCitationID = lstIndSource.SelectedItems(0).tag
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndSource.HeaderText)
            Exit Sub
        End Try

        If BusinessRules.isDeleted("tbl_SourceCitation", "SourceCitationID", intSourceCitationID, True, "", 0) Then
            ' After a delete, the citation list is rebuilt for this record with the
            ' individual-record owner type.
            BusinessRules.PopulateSourceCitation(lstIndSource, _IndividualRecordID, OwnerType.IndRec)
            intSourceCitationID = 0
        End If
    End Sub

    Private Sub lnkInd_DeleteMultimedia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteMultimedia.LinkClicked
        If lstMultimedia.Items.Count <= 0 Then Exit Sub

        Try
            _MultimediaLinkID = CInt(lstMultimedia.SelectedItems(0).tag)
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndMultimedia.HeaderText)
            Exit Sub
        End Try

        ' Multimedia links follow the same pattern: delete by link ID, then refresh lstMultimedia.
        If BusinessRules.isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", _MultimediaLinkID, True, "", 0) Then
            PopulateMultimedia()
            _MultimediaLinkID = Nothing
        End If
    End Sub

    Private Sub lstEvent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEvent.DoubleClick
        ' And binds tighter than Or, so this exits when both names are empty or when sex is empty;
        ' e.g. surname "Lee", given name "", sex "" exits because sex is empty.
        If txtIndSurname.Text.Trim = "" And txtIndFName.Text = "" Or cboInd_Sex.Text.Trim = "" Then Exit Sub

        ' The clicked event is processed first, then the edit handler runs for it.
        lstEvent_Click(sender, e)
        lnkEditEvent_Click(sender, e)
    End Sub

    Private Sub btnFamily_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFamily.Click

        Cursor = Cursors.WaitCursor

        ' The current record ID is placed on frmMain before its family-record handler runs.
        frmMain._IndividualRecordID = _IndividualRecordID
        frmMain.mnuFamilyRecord_Activate(sender, e)

        Cursor = Cursors.Default
    End Sub

    'Resolves those first and last name that are not needed to be saved if text is not important
    Private Sub txtIndFName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInd_Sex.SelectedValueChanged, txtIndNamePrefix.TextChanged, txtIndSurnamePrefix.TextChanged, txtIndFNamePrefix.TextChanged, txtIndNickName.TextChanged, txtRefN.TextChanged, chkAlive.Click, RadcboAddress.SelectedIndexChanged
        ' Any edit to these fields marks the record changed; controls are enabled only under the
        ' same name-and-sex test used in lstEvent_DoubleClick.
        _isChange = True
        If txtIndSurname.Text.Trim = "" And txtIndFName.Text = "" Or cboInd_Sex.Text.Trim = "" Then
            EnableDisableControls(False)
        Else
            EnableDisableControls(True)
        End If
    End Sub

    Private Sub FullName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIndFName.TextChanged, txtIndSurname.TextChanged
        ' Name edits also set _isChangeFullName, which lstSearch_DoubleClick uses to decide on a
        ' full reload.
        _isChangeFullName = True
        _isChange = True
        If txtIndSurname.Text.Trim = "" And txtIndFName.Text = "" Or cboInd_Sex.Text.Trim = "" Then
            EnableDisableControls(False)
        Else
            EnableDisableControls(True)
        End If
    End Sub

#Region " Master Source "

    Private Sub lnkManageMasterSource_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkManageMasterSource.LinkClicked
        Cursor = Cursors.WaitCursor

        ' The master-source form opens modally for the individual-record owner type.
        frmMasterSource = New frmMasterSource(OwnerType.IndRec)
        frmMasterSource.ShowDialog()

        'Reset cursor
        Cursor = Cursors.Default
    End Sub

#End Region

    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
        Try
            If lstMultimedia.Items.Count = 0 Then
                MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
                Exit Sub
            End If

            If lstMultimedia.SelectedItems.Count = 0 Then
                MsgBox(stSelectOnList & " " & tbrIndMultimedia.Text, MsgBoxStyle.Information)
                Exit Sub
            End If

            ' The file opens through xdg-open; both branches wrap the path in double quotes so
            ' spaces stay in one argument.
            Dim _Process As New System.Diagnostics.Process()
            ' A value with a backslash or slash is used as a full path. Otherwise it is appended directly
            ' to the returned directory, which must therefore end with a separator.
            If InStr(Replace(lstMultimedia.SelectedItems(0).subitems(2).text, "/", "\"), "\") <> 0 Then
                _Process.Start("xdg-open", """" & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            Else
                ' The directory comes from the second column and the "family" application setting,
                ' and the file name from the third column.
                _Process.Start("xdg-open", """" & BusinessRules.getMultimediaDirectory(lstMultimedia.SelectedItems(0).subitems(1).text, appSettings.f("family")) & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            End If
        Catch ex As Exception
            ' Any failure is written to the error log without a message to the user.
            ErrorLog.Log(ex)
        End Try

    End Sub

    Private Sub lstIndEvents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndEvents.DoubleClick
        If lstIndEvents.Items.Count <= 0 Then Exit Sub

        lnkInd_EditEvents_Click(sender, e)
    End Sub

    Private Sub lstIndNames_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndNames.DoubleClick
        If sender.Items.Count <= 0 Then Exit Sub

        lnkInd_EditNames_Click(sender, e)
    End Sub

    Private Sub lstIndAttributes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndAttributes.DoubleClick
        If sender.Items.count <= 0 Then Exit Sub

        lnkInd_EditAttributes_Click(sender, e)
    End Sub

    Private Sub lstIndSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndSource.DoubleClick
        If sender.items.count <= 0 Then Exit Sub

        lnkInd_EditSource_Click(sender, e)
    End Sub

    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
        If sender.items.count <= 0 Then Exit Sub

        ' A multimedia double-click is forwarded to lnkInd_AddMultimedia_Click rather than to an
        ' edit handler.
        lnkInd_AddMultimedia_Click(sender, e)
    End Sub

    Private Sub frmIndividualRec_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Dispose is queued with BeginInvoke so it runs after the Closing event returns rather
        ' than inside it.
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

#Region " Search By "

    Private Sub txtSearchString_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchString.TextChanged, _
                                                                                                optAllPerson.Click, _
                                                                                                optAllMen.Click, _
                                                                                                optAllWomen.Click, _
                                                                                                optUnConnected.Click
        ' Pending window messages are processed before the criteria are read.
        Application.DoEvents()
        ' The search column and text are stored in form fields; populateIndividualRecord receives
        ' only the list and two flags.
        _SearchFor = cboSearchFor.SelectedIndex

        _SearchString = txtSearchString.Text
        ' The list is rebuilt on every keystroke and on every option click.
        BusinessRules.populateIndividualRecord(lstSearch, False, True)
    End Sub

    Private Sub optAllMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllPerson.CheckedChanged, _
                                                                                                    optAllMen.CheckedChanged, _
                                                                                                    optAllWomen.CheckedChanged, _
                                                                                                    optUnConnected.CheckedChanged
        ' The checked option becomes _SearchOption; if none is checked, the previous value is
        ' kept.
        If optAllMen.Checked Then
            _SearchOption = SearchOption.AllMen
        ElseIf optAllPerson.Checked Then
            _SearchOption = SearchOption.AllPerson
        ElseIf optAllWomen.Checked Then
            _SearchOption = SearchOption.AllWomen
        ElseIf optUnConnected.Checked Then
            _SearchOption = SearchOption.UnconnectedPerson
        End If
    End Sub

#End Region

    Private Sub NotesCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Friend Sub lnkShared1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The dialog opens only when isRequiredFieldIsNull returns True.
        If Not isRequiredFieldIsNull() Then Exit Sub

        Dim frmSharedNotes As New frmSharedNotes(OwnerType.IndRec)
        ' The dialog gets a reference back to this form.
        frmSharedNotes.frmIndividualRec = Me
        frmSharedNotes.ShowDialog()

        Cursor = Cursors.Default
    End Sub

    Private Sub btnPrint_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' An ID of 0 means no record is loaded, so there is nothing to report on.
        If _IndividualRecordID = 0 Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Dim frmPreview As New frmReports
        frmPreview.GenerateIndividualReport(_IndividualRecordID)


        Cursor = Cursors.Default
    End Sub

#Region " Photo "

    Private Sub lnkChangePhoto_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkChangePhoto.LinkClicked
        If Not isRequiredFieldIsNull() Then Exit Sub

        ' A Tag other than "0" holds a file path; its file name is matched against this person's
        ' multimedia links to find the link ID.
        If picPhoto.Tag.ToString <> "0" Then
            Dim ds As New DataSet
            ds = businessDB.tblMultimediaLinks.Multimedia_Sel(OwnerType.None, _IndividualRecordID)

            Dim fi As New System.IO.FileInfo(picPhoto.Tag)
            Dim dR As DataRow
            'Fix the multimediaLinkID for changing photo
            For Each dR In ds.Tables(0).Select("file like '%" & fi.Name.Replace("'", "''") & "%'")
                picPhoto.Tag = dR("MultimediaLinkID")
            Next
            ' A path that no link row matches leaves no link ID, so the photo is added anew.
            If Not IsNumeric(picPhoto.Tag) Then picPhoto.Tag = 0
            ds.Dispose()
            ds = Nothing
        End If

        ' Link ID 0 opens the photo dialog for a new photo; a found ID opens it for that link.
        Dim frmMulPhoto As New frmMultimediaInd(_IndividualRecordID, CInt(picPhoto.Tag))
        frmMulPhoto.frmIndividualRec = Me
        frmMulPhoto.ShowDialog()
    End Sub

#End Region

#Region " Address "

    Private Sub btnAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddress.Click
        frmAddAddress = New frmAddAddress(OwnerType.IndRec)
        frmAddAddress.frmIndividualRec = Me
        ' The address form is not shown itself; its entry panel is moved into this form's
        ' pnlAddressEntry and displayed.
        pnlAddressEntry.Controls.Add(frmAddAddress.pnlAddressEntry)
        pnlAddress.Visible = True
    End Sub

#End Region

    Private Sub Enter_eVents(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInd_Sex.Enter, txtIndSurnamePrefix.Enter, txtIndFNamePrefix.Enter, txtIndNickName.Enter, txtIndSurname.Enter, lblInd_GivenName.Enter, lstEvent.Enter, txtRefN.Enter, RadcboAddress.Enter
        ' Entering any of these fields hides the address panel and drops the address form
        ' reference.
        pnlAddress.Visible = False
        frmAddAddress = Nothing
    End Sub

    Private Sub lnkRemovePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkRemovePhoto.Click
        If MessageBox.Show(stRemoveCurrentPhoto, stRemovePhoto, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then

            ' An empty photo value is stored for the record, and the link is disabled.
            businessDB.tblIndividualRecords.edit(_IndividualRecordID, "")
            lnkRemovePhoto.Enabled = False

            picPhoto.Image = Nothing
            ' Tag is reset to 0 so the next Change Photo skips the lookup and adds a new photo.
            picPhoto.Tag = 0
        End If
    End Sub

End Class

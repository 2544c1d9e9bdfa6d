' Handles the individual record form's events list, notes list, residence list, search list and
' whole-record deletion. Selecting a list item stores its Tag as an ID in a form field, and the
' edit, show and delete links then act on that ID. Edit and show links share one handler each, and
' the sender's name decides whether the item opens editable or read-only. Handlers that add or
' select items first run isRequiredFieldIsNull and save pending changes through
' UpdateIndividualRecord when _isChange is set. Deletes go through BusinessRules.isDeleted, and
' the affected list is refilled only when that call returns True.
Imports SteepValley.Windows.Forms.ThemedControls
Partial Public Class frmIndividualRec : Inherits System.Windows.Forms.Form


#Region " Variables "
#End Region

#Region " Controls "
#End Region

    ''' <summary>
    ''' Only "lnkShow" opens the event read-only; any other sender opens it editable. All three
    ''' links are disabled afterwards, so the user must click an event again before the next edit,
    ''' show or delete.
    ''' </summary>
    Private Sub lnkEditEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkEditEvent.Click, lnkShow.Click
        Cursor = Windows.Forms.Cursors.WaitCursor
        ' The caption gains a breadcrumb step, e.g. "Current >> Description ( Name)", built from
        ' the column header text and the trimmed name.
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & lstEvent.Columns("colDescription").Text & " ( " & cboInd_Name.Text.Trim & ")")
        If sender.name = "lnkShow" Then
            showEvents(_IndividualEventID, _IndividualRecordID, False)
        Else
            showEvents(_IndividualEventID, _IndividualRecordID, True)
        End If
        lnkDeleteEvent.Enabled = False
        lnkEditEvent.Enabled = False
        lnkShow.Enabled = False
        Cursor = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The handler continues only when isRequiredFieldIsNull returns True, and it saves unsaved
    ''' edits before the selection changes. _IndividualEventID is cleared before the tag is read. An
    ''' item without a tag therefore leaves it Nothing. With no selection, SelectedItems(0) throws
    ''' and the handler exits quietly. In both cases the links are left as they were.
    ''' </summary>
    Private Sub lstEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEvent.Click
        If Not isRequiredFieldIsNull() Then Exit Sub
        Try
            If _isChange Then UpdateIndividualRecord()
            _IndividualEventID = Nothing
            If lstEvent.SelectedItems(0).tag Is Nothing Then Exit Sub
        Catch eX As Exception
            Exit Sub
        End Try
        ' The item's tag holds the event ID, and its text is kept in _Tag for the delete call.
        _IndividualEventID = lstEvent.SelectedItems(0).tag
        _Tag = lstEvent.Items.SelectedItems(0).text
        lnkDeleteEvent.Enabled = True
        lnkEditEvent.Enabled = True
        lnkShow.Enabled = True
    End Sub

    Private Sub lnkDeleteEvent_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkDeleteEvent.Click
        ' Unlike record deletion, this passes True along with the event's text and the owning
        ' record ID. On success the cached record table is dropped and the events list is
        ' refilled.
        If BusinessRules.isDeleted("tbl_IndividualEvents", "IndividualEventID", _IndividualEventID, True, _Tag, _IndividualRecordID) Then
            _dtIndividualRecord = Nothing
            populateDefaultEvents()
            PopulateAllRecords()
            lnkDeleteEvent.Enabled = False
            lnkEditEvent.Enabled = False
            lnkShow.Enabled = False
        End If
    End Sub

    Private Sub option_mouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        'change cursor when mouse hover at the option so that it does not flicker
        sender.Cursor = Cursors.Default
    End Sub

#Region " Delete Record"
    ''' <summary>
    ''' A record ID of 0 means no record is loaded, so nothing is deleted. The confirmation defaults
    ''' to No (Button2).
    ''' </summary>
    Private Sub btnDelete_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim i As Integer
        Try
            If _IndividualRecordID = 0 Then Exit Sub
            If MessageBox.Show(stDeleteCurrentRecord & vbCrLf & stAreYouSure, _
                        stDelete, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) _
                        = Windows.Forms.DialogResult.Yes Then
                ' The names are removed only once the record delete has succeeded, and the result
                ' of the name delete is ignored. Only the result of the record delete decides
                ' whether the form is updated.
                If BusinessRules.isDeleted("tbl_IndividualRecords", "IndividualRecordID", _IndividualRecordID, False, "", 0) Then
                    BusinessRules.isDeleted("tbl_PersonalName", "IndividualRecordID", _IndividualRecordID, False, "", 0)
                    ' Only the first row whose ID matches is removed.
                    For i = 0 To _dtIndividualRecord.Rows.Count - 1
                        If _dtIndividualRecord.Rows(i)("IndividualRecordID") = _IndividualRecordID Then
                            _dtIndividualRecord.Rows(i).Delete()
                            ' AcceptChanges after Delete removes the row from Rows at once, so the
                            ' loop must stop here. Continuing would index rows that have shifted
                            ' down.
                            _dtIndividualRecord.AcceptChanges()
                            lstSearch.Items.Clear()
                            PopulateAllRecords()
                            _isChange = False
                            Exit For
                        End If
                    Next
                    ' _isChange is cleared even when no cached row matched.
                    _isChange = False
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            ' This is reached only after a confirmed, successful delete, and it resets the form to
            ' a blank new record.
            btnAddNew_Activate(sender, e)
        Catch eX As Exception
            ErrorLog.Log(eX)
        End Try
    End Sub
#End Region

#Region "tbrNote"
    ''' <summary>
    ''' An empty list exits silently. With items but no selection, SelectedItems(0) throws and the
    ''' user is asked to pick a note. After a successful delete the notes list is reloaded for the
    ''' current record.
    ''' </summary>
    Private Sub lnkInd_DeleteNote_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteNote.LinkClicked
        ' Assigning Nothing to an Integer gives 0.
        Dim _NoteID As Integer = Nothing
        If lstNote.Items.Count <= 0 Then Exit Sub
        Try
            _NoteID = lstNote.SelectedItems(0).tag
        Catch eX As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndNotes.HeaderText)
            Exit Sub
        End Try
        If Not BusinessRules.isDeleted("tbl_Notes", "NoteID", _NoteID, True, "", 0) Then Exit Sub
        BusinessRules.PopulateNotes(lstNote, _IndividualRecordID, OwnerType.IndRec)
        _NoteID = Nothing
    End Sub

    ''' <summary>
    ''' The RTF content and the private flag are loaded before the editor opens. If there is no
    ''' selection or either lookup fails, the user gets the same "select on list" prompt. With no
    ''' Finally block, each exit path must restore the cursor itself.
    ''' </summary>
    Private Sub lnkInd_EditNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_EditNote.Click, lnkInd_ShowNote.Click
        Cursor = Windows.Forms.Cursors.WaitCursor

        Dim _NoteID As Integer = Nothing
        Dim private_note As Boolean
        Dim frm As frmNotesEditor
        If lstNote.Items.Count <= 0 Then Cursor = Windows.Forms.Cursors.Default : Exit Sub
        Dim content As String
        Try
            _NoteID = lstNote.SelectedItems(0).tag
            content = businessDB.tblNotes.GetRTF(_NoteID)
            private_note = businessDB.tblNotes.isPrivateNote(_NoteID)
        Catch eX As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndNotes.HeaderText)
            Cursor = Windows.Forms.Cursors.Default
            Exit Sub
        End Try
        ' The two constructor calls differ only in the seventh argument: True for the edit link,
        ' False for the show link.
        If sender.name = "lnkInd_EditNote" Then
            frm = New frmNotesEditor(OwnerType.IndRec, content, _
                                    False, _IndividualRecordID, _
                                    NotesCategory.public_notes, _NoteID, True, _
                                            private_note)
        Else
            frm = New frmNotesEditor(OwnerType.IndRec, content, _
                                    False, _IndividualRecordID, _
                                    NotesCategory.public_notes, _NoteID, False, _
                                     private_note)
        End If
        ' The editor receives a reference back to this form before it is shown modally.
        frm.frmIndividualRec = Me
        frm.ShowDialog()
        Cursor = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' A new note starts with empty content and note ID 0. The Finally block restores the cursor
    ''' even when the required-field check exits early.
    ''' </summary>
    Private Sub lnkInd_AddNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_AddNote.Click
        Dim frm As frmNotesEditor
        Try
            Cursor = Windows.Forms.Cursors.WaitCursor
            If Not isRequiredFieldIsNull() Then Exit Sub
            If _isChange Then UpdateIndividualRecord()
            frm = New frmNotesEditor(OwnerType.IndRec, "", False, _
                                    _IndividualRecordID, _
                                    NotesCategory.public_notes, 0, True, False)

            frm.frmIndividualRec = Me
            frm.ShowDialog()
        Catch eX As Exception
            ErrorLog.Log(eX)
        Finally
            Cursor = Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Because sender here is lstNote, its name is not "lnkInd_EditNote". The edit handler
    ''' therefore takes its Else branch, and a double-click opens the note read-only.
    ''' </summary>
    Private Sub lstNote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNote.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkInd_EditNote_Click(sender, e)
    End Sub
#End Region

#Region " Search List "
    Private Sub txtIndFName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
                                       txtIndSurname.KeyPress, cboInd_Sex.KeyPress, RadcboAddress.KeyPress
        ' The Enter key has character code 13. Marking the key handled stops it from reaching the
        ' control before the save runs.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            btnSave_Click(sender, e)

        End If
    End Sub

    Private Sub lstSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSearch.Click

    End Sub
    ''' <summary>
    ''' Clicking column header 0, 1 or 2 selects the search-for option at the same index. Other
    ''' columns, and a negative index, leave the combo unchanged.
    ''' </summary>
    Private Sub lstSearch_ColumnClickedEvent(ByVal source As Object, ByVal e As GlacialComponents.Controls.GLClickEventArgs) Handles lstSearch.ColumnClickedEvent
        Try
            If e.ColumnIndex > -1 AndAlso e.ColumnIndex < 3 Then
                cboSearchFor.SelectedIndex = e.ColumnIndex
            End If
        Finally

        End Try

    End Sub

    Private Sub lstSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstSearch.KeyPress
    End Sub
    Private Sub lstSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSearch.KeyDown

    End Sub

    Private Sub lstSearch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSearch.KeyUp

    End Sub
    ''' <summary>
    ''' Enter with at least one result selects the first result and opens it as if it were
    ''' double-clicked. With no results the key is ignored.
    ''' </summary>
    Private Sub txtSearchString_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchString.KeyPress
        If e.KeyChar = Chr(13) AndAlso lstSearch.Items.Count > 0 Then
            lstSearch.Items(0).Selected = True
            lstSearch_DoubleClick(lstSearch, System.EventArgs.Empty)
        End If
    End Sub
#End Region

#Region " tbrIndiResi "
    ''' <summary>
    ''' As with events, the sender name picks editable (True) or read-only (False) for the third
    ''' argument. Every call from this form passes True as the fourth argument.
    ''' </summary>
    Private Sub lnkInd_EditResi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles lnkInd_EditResi.Click, lnkInd_ShowResi.Click
        Try
            _IndividualAttributeID = lstIndResi.SelectedItems(0).tag
        Catch eX As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndResi.HeaderText)
            Exit Sub
        End Try

        ' The caption uses the residence panel's header text as the breadcrumb step.
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & tbrIndResi.HeaderText & " ( " & cboInd_Name.Text.Trim & ")")
        If sender.name = "lnkInd_EditResi" Then
            showAtrribute(_IndividualAttributeID, _IndividualRecordID, True, True)
        Else
            showAtrribute(_IndividualAttributeID, _IndividualRecordID, False, True)
        End If
    End Sub

    Private Sub lnkInd_AddResi_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_AddResi.LinkClicked
        If Not isRequiredFieldIsNull() Then Exit Sub

        If _isChange Then UpdateIndividualRecord()
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & tbrIndResi.HeaderText & " ( " & cboInd_Name.Text.Trim & ")")

        ' Passing Nothing as the attribute ID opens the residence editor for a new entry on the
        ' current record.
        showAtrribute(Nothing, _IndividualRecordID, True, True)
    End Sub

    Private Sub lnkInd_DeleteResi_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteResi.LinkClicked
        ' The handler follows the same pattern as note deletion. An empty list exits silently, and
        ' a missing selection prompts the user.
        If lstIndResi.Items.Count <= 0 Then Exit Sub
        Try
            _IndividualAttributeID = lstIndResi.SelectedItems(0).tag
        Catch eX As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrIndResi.HeaderText)
            Exit Sub
        End Try

        ' The ID is cleared only after a successful delete and refresh. On failure it keeps the
        ' selected item's ID.
        If BusinessRules.isDeleted("tbl_IndividualAttributes", "IndividualAttributeID", _IndividualAttributeID, True, "", 0) Then
            PopulateResi()
            _IndividualAttributeID = Nothing
        End If
    End Sub

    Private Sub lstIndResi_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstIndResi.DoubleClick
        If lstIndResi.Items.Count <= 0 Then Exit Sub
        ' The sender is lstIndResi, not the edit link, so a double-click opens the residence
        ' read-only.
        lnkInd_EditResi_Click(sender, e)
    End Sub
#End Region

End Class

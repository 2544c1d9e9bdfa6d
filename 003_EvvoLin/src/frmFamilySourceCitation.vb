' Edits one source citation attached to a family or a family event, shown as a panel of the family
' information window held in frmFamilyInfo. The constructor fills the source list and, for an
' existing citation, loads its fields, notes and multimedia links; edits mark the form dirty
' through one shared change handler. Saving checks the source choice, writes the citation through
' UpdateRecord (insert when the ID is 0, otherwise edit) and then returns to whichever family or
' event view the parent's _SourceOwner names. Note and multimedia actions save the citation first
' where they need its ID, open modal dialogs and reload their lists afterwards.
Option Explicit On
Public Class frmFamilySourceCitation
    ''' <summary>
    ''' Must be set by the caller before any save or cancel, because backToMasterSource and
    ''' UpdateRecord read its _SourceOwner; the constructor does not set it.
    ''' </summary>
    Public frmFamilyInfo As frmFamilyInfo
    Public frmMasterSource As frmMasterSource = Nothing
    Public frmMultimediaSource As frmMultimediaSource = Nothing
    ''' <summary>
    ''' ID of the family or event record the citation belongs to; it is stored as the citation's
    ''' OwnerID and passed back when returning to the parent view.
    ''' </summary>
    Private _OwnerID As Integer
    Private _OwnerType As OwnerType
    Private _FamilyRecordID As Integer
    ''' <summary>
    ''' Fallback source ID that UpdateRecord uses when nothing is selected in cboSource; it is
    ''' overwritten from the database when an existing citation is loaded.
    ''' </summary>
    Private _SourceRecordID As Integer
    ''' <summary>
    ''' Zero means the citation has not been stored yet; UpdateRecord replaces it with the new ID
    ''' after the first insert, so later saves edit that row.
    ''' </summary>
    Private _SourceCitationID As Integer
    ''' <summary>
    ''' Becomes True only after the constructor has filled the source list; the date format handler
    ''' returns early until then.
    ''' </summary>
    Private _isRunning As Boolean = False
    ''' <summary>
    ''' Read once when the form is created; every date this form shows or stores is formatted and
    ''' reversed with this pattern.
    ''' </summary>
    Private _DateFormat As String = appSettings.f("dateformat").ToString
    Private _NotesCategory As NotesCategory = NotesCategory.public_notes

    Private stCurrentRecord As String
    Private stErrorLoadingMultimedia As String
    Private stExitCurrentModule As String
    Private stSelectOnList As String

    ''' <summary>
    ''' Passed back to the parent's showEvents, so the event view reopens with the same editability
    ''' it had.
    ''' </summary>
    Private _isEditableParentWindow As Boolean = False
    ''' <summary>
    ''' Set by UpdateRecord when the database call throws, so saveCurrentRecord keeps the form open
    ''' instead of leaving.
    ''' </summary>
    Private _isUpdateFailed As Boolean = False

    ''' <summary>
    ''' Order matters: captions are set first, then the fields are cleared, then the source list is
    ''' filled before any stored values are copied in. A positive SourceRecordID preloads that
    ''' source's description and text. A positive SourceCitationID then loads the citation itself,
    ''' whose title overwrites the combo text, plus its notes and multimedia links. The two lists
    ''' are keyed by different owner types for the same citation ID.
    ''' </summary>
    Sub New(ByVal OwnerID As Integer, ByVal OwnerType As OwnerType, ByVal FamilyRecordID As Integer, ByVal SourceCitationID As Integer, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean, ByVal isEditableParentWindow As Boolean)

        InitializeComponent()
        langSettings()
        _OwnerID = OwnerID
        _OwnerType = OwnerType
        _FamilyRecordID = FamilyRecordID
        _SourceCitationID = SourceCitationID
        _SourceRecordID = SourceRecordID
        _isEditableParentWindow = isEditableParentWindow
        clearSourceCitation()
        BusinessRules.PopulateSources(cboSource)
        _isRunning = True
        If SourceRecordID > 0 Then
            PopulateSource(SourceRecordID)
        End If
        If SourceCitationID > 0 Then
            PopulateSouceCitation()
            BusinessRules.PopulateNotes(lstNote, SourceCitationID, OwnerType.FamSource)
            BusinessRules.populateMultimedia(lstMultimedia, SourceCitationID, OwnerType.SouCit)
        End If

        ' Filling the controls fires the shared TextChanged handler, so the dirty flag is reset
        ' here to make a freshly opened record count as unchanged.
        _isChange = False
        ' Locks or unlocks the controls of Panel4 according to isEditable.
        BusinessRules.lockObject(Panel4, isEditable)
    End Sub

    Private Sub showSource()
        Me.Cursor = Cursors.WaitCursor
        Me.frmMasterSource = New frmMasterSource(OwnerType.FamSource)
        Me.frmMasterSource.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns the parent window to the view this citation was opened from, chosen by its
    ''' _SourceOwner. Family and FamilySource both reopen the family information; FamilySource also
    ''' reloads the parent's citation list for the family record, so a new or edited citation
    ''' appears. Events and EventSource both reopen the event view for the same owner and family,
    ''' with a caption such as marriage information &gt;&gt; event (name). Any other value leaves
    ''' the parent as it is.
    ''' </summary>
    Private Sub backToMasterSource()
        With Me.frmFamilyInfo
            Select Case ._SourceOwner
                Case SourceOwner.Family
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, language.d(lang, langType.app, "marriage_information", False))
                    .showFamilyInfo()
                Case SourceOwner.FamilySource
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, language.d(lang, langType.app, "marriage_information", False))
                    .showFamilyInfo()
                    BusinessRules.PopulateSourceCitation(Me.frmFamilyInfo.lstIndSource, _OwnerID, OwnerType.FamRec)
                Case SourceOwner.Events
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, language.d(lang, langType.app, "marriage_information", False) & " >> " & language.d(lang, langType.app, "event", False) & " (" & Me.frmFamilyInfo._currentName.Trim & ")")
                    .showEvents(_OwnerID, _FamilyRecordID, _isEditableParentWindow)
                Case SourceOwner.EventSource
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, language.d(lang, langType.app, "marriage_information", False) & " >> " & language.d(lang, langType.app, "event", False) & " (" & Me.frmFamilyInfo._currentName.Trim & ")")
                    .showEvents(_OwnerID, _FamilyRecordID, _isEditableParentWindow)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Shows the description and text of the given source record; a failed lookup is only logged
    ''' and leaves the fields as they were.
    ''' </summary>
    Private Sub PopulateSource(ByVal SourceRecordID As Integer)
        Dim tblSourceRecords As New businessInfo.tblSourceRecords
        Try
            tblSourceRecords = businessDB.tblSourceRecords.sel(SourceRecordID)
            cboSource.Text = tblSourceRecords.Description
            txtTextfromSource.Text = tblSourceRecords.Text
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            tblSourceRecords = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Loads the stored citation into the controls. It also takes the citation's SourceRecordID, so
    ''' a save without a new combo selection keeps the same source.
    ''' </summary>
    Private Sub PopulateSouceCitation()
        Dim tblSourceCitation As New businessInfo.tblSourceCitation
        With Me
            Try
                tblSourceCitation = businessDB.tblSourceCitation.sel(_SourceCitationID)
                ._SourceRecordID = tblSourceCitation.SourceRecordID
                .cboSource.Text = tblSourceCitation.Title
                .txtPage.Text = tblSourceCitation.Page
                .txtEventType.Text = tblSourceCitation.EventType
                .txtEventRole.Text = tblSourceCitation.EventRole
                ' A stored date that parses is shown again in the user's format; anything else,
                ' such as free text, is shown unchanged.
                If IsDate(tblSourceCitation.DataDate) Then
                    .txtEventDate.Text = DateFormater.Dateformat(_DateFormat, CDate(tblSourceCitation.DataDate))
                Else
                    .txtEventDate.Text = tblSourceCitation.DataDate
                End If
                .txtTextfromSource.Text = tblSourceCitation.DataText
                ' Quay maps to the four certainty options: 0 selects opt1 (unreliable evidence),
                ' up to 3 for opt4 (direct and primary); any other value leaves the options as
                ' they are.
                Select Case tblSourceCitation.Quay
                    Case 0
                        .opt1.Checked = True
                    Case 1
                        .opt2.Checked = True
                    Case 2
                        .opt3.Checked = True
                    Case 3
                        .opt4.Checked = True
                End Select
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                tblSourceCitation = Nothing
            End Try
        End With
    End Sub

    Private Sub PopulateTextFromSource(ByVal SourceRecordID As Integer)


    End Sub

    ''' <summary>
    ''' Opens the multimedia dialog modally for one link owned by the given record. The check on
    ''' frmMultimediaSource stops a second dialog from opening while one is open. Clearing the field
    ''' after ShowDialog returns lets the next call build a new one.
    ''' </summary>
    Public Sub showMultimedia(ByVal MultimediaLinkID As Integer, ByVal OwnerType As OwnerType, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean)
        Me.Cursor = Cursors.WaitCursor
        If Me.frmMultimediaSource Is Nothing Then
            Me.frmMultimediaSource = New frmMultimediaSource(MultimediaLinkID, OwnerType, SourceRecordID, isEditable)
            Me.frmMultimediaSource.pnlMultimedia.Visible = True
            Me.frmMultimediaSource.pnlMultimedia.Dock = DockStyle.Fill
            Me.frmMultimediaSource.ShowDialog()
            Me.frmMultimediaSource = Nothing
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True when the form may be saved, that is, when a source is picked from the list;
    ''' typed combo text alone is not enough. The date check only sets or clears the date's error
    ''' icon and does not affect the result.
    ''' </summary>
    Private Function isRequiredFieldIsNull() As Boolean
        With Me
            .errProvider.SetError(.cboSource, Nothing)
            BusinessRules.errProviderDate(Me.txtEventDate, Me.errProvider, _DateFormat)
            If .cboSource.SelectedItem Is Nothing Then
                Me.errProvider.SetIconAlignment(.cboSource, ErrorIconAlignment.MiddleLeft)
                Me.errProvider.SetError(.cboSource, "Source Event required!")
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' Empties the text fields and the source error; the certainty options keep their state.
    ''' </summary>
    Private Sub clearSourceCitation()
        With Me
            .errProvider.SetError(.cboSource, Nothing)
            .cboSource.Text = String.Empty
            .txtPage.Text = String.Empty
            .txtEventType.Text = String.Empty
            .txtEventRole.Text = String.Empty
            .txtEventDate.Text = String.Empty
            .txtTextfromSource.Text = String.Empty
        End With
    End Sub

    ''' <summary>
    ''' Enables or disables every LinkLabel directly inside the notes toolbar; other controls are
    ''' left alone.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal bool As Boolean)
        Dim ctrl As Control
        For Each ctrl In Me.tbrNotes.Controls
            If TypeOf ctrl Is LinkLabel Then ctrl.Enabled = bool
        Next
    End Sub

    'This function insert data in DB
    Private Sub UpdateRecord()
        ' The date is turned back from the display format into its stored form. Text that is not a
        ' date is stored as typed, so free-form dates are kept.
        Dim passDate As String = DateFormater.DateformatReverse(_DateFormat, txtEventDate.Text)
        Dim GregorianDate As String
        If IsDate(passDate) Then
            GregorianDate = passDate
        Else
            GregorianDate = txtEventDate.Text
        End If

        ' Builds the citation row from the controls and writes it. Errors are logged here rather
        ' than thrown, so callers check _isUpdateFailed afterwards.
        Dim tblSourceCitation As New businessInfo.tblSourceCitation
        Dim tblNotes As New businessInfo.tblNotes
        _isUpdateFailed = False

        With Me
            Try
                tblSourceCitation.SourceCitationID = ._SourceCitationID
                ' The selected item's col2 holds the source ID; with no selection, the ID from the
                ' constructor or the loaded citation is kept.
                If .cboSource.SelectedItem IsNot Nothing Then
                    tblSourceCitation.SourceRecordID = CInt(.cboSource.SelectedItem.col2)
                Else
                    tblSourceCitation.SourceRecordID = ._SourceRecordID
                End If

                tblSourceCitation.Page = .txtPage.Text
                tblSourceCitation.EventType = .txtEventType.Text
                tblSourceCitation.EventRole = .txtEventRole.Text
                tblSourceCitation.DataDate = GregorianDate
                tblSourceCitation.DateFormat = _DateFormat
                tblSourceCitation.DataText = .txtTextfromSource.Text
                tblSourceCitation.OwnerID = ._OwnerID

                ' The owner type follows the parent's _SourceOwner: Family and FamilySource store
                ' the citation against the family record (FamRec), while Events and EventSource
                ' store it against a family event (FamEve).
                With Me.frmFamilyInfo
                    Select Case ._SourceOwner
                        Case SourceOwner.Family
                            tblSourceCitation.OwnerType = OwnerType.FamRec
                        Case SourceOwner.FamilySource
                            tblSourceCitation.OwnerType = OwnerType.FamRec
                        Case SourceOwner.Events
                            tblSourceCitation.OwnerType = OwnerType.FamEve
                        Case SourceOwner.EventSource
                            tblSourceCitation.OwnerType = OwnerType.FamEve
                    End Select
                End With

                ' Example: with opt3 checked, Quay becomes 2. If no option is checked, Quay keeps
                ' whatever value a new tblSourceCitation starts with.
                If .opt1.Checked = True Then
                    tblSourceCitation.Quay = 0
                ElseIf .opt2.Checked = True Then
                    tblSourceCitation.Quay = 1
                ElseIf .opt3.Checked = True Then
                    tblSourceCitation.Quay = 2
                ElseIf .opt4.Checked = True Then
                    tblSourceCitation.Quay = 3
                End If

                ' The first save inserts the row and keeps the returned ID; later saves update the
                ' same row.
                If _SourceCitationID = 0 Then
                    _SourceCitationID = businessDB.tblSourceCitation.add(tblSourceCitation)
                Else
                    businessDB.tblSourceCitation.edit(tblSourceCitation)
                End If

            Catch ex As Exception
                ErrorLog.Log(ex)
                _isUpdateFailed = True
            Finally
                tblSourceCitation = Nothing
                tblNotes = Nothing
            End Try
        End With
    End Sub

    ''' <summary>
    ''' With unsaved changes the user chooses. Yes runs the normal save, which returns to the parent
    ''' only if the check and the write succeed. No discards the edits and returns. Cancel stays on
    ''' the form. With no changes the form simply returns.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If _isChange Then
            Select Case MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                Case Windows.Forms.DialogResult.Yes
                    btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No
                    backToMasterSource()
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        Else
            backToMasterSource()
        End If
    End Sub

    ''' <summary>
    ''' Checks the source choice, writes the citation and, when exitModule is True, returns to the
    ''' parent view. The dirty flag is cleared only after a successful write, so a failed save still
    ''' prompts on cancel. Callers that need the citation ID without leaving, such as adding a note,
    ''' pass False.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = True)
        Dim passDate As String
        If Not isRequiredFieldIsNull() Then Exit Sub
        passDate = DateFormater.parsedate(_DateFormat, txtEventDate.Text)
        UpdateRecord()
        If _isUpdateFailed Then Exit Sub
        _isChange = False
        If exitModule Then backToMasterSource()

    End Sub

    Public Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveCurrentRecord(True)
    End Sub
    
    Private Sub cboSource_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource.SelectedIndexChanged
        If cboSource.SelectedItem IsNot Nothing Then
            PopulateTextFromSource(CInt(cboSource.SelectedItem.col2))
        End If
    End Sub

    ''' <summary>
    ''' Disables the note links when the date fails its check or no source text is entered, and
    ''' enables them otherwise. Or evaluates both sides, so the date's error icon is refreshed even
    ''' when the source is blank.
    ''' </summary>
    Private Sub txtEventDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEventDate.Leave
        If Not BusinessRules.errProviderDate(CType(sender, TextBox), Me.errProvider, _DateFormat) Or cboSource.Text.Trim = "" Then
            EnableDisableControls(False)
        Else
            EnableDisableControls(True)
        End If
    End Sub
   
    ''' <summary>
    ''' Shows a date again in the current format; text that does not reverse to a date is left as
    ''' typed.
    ''' </summary>
    Private Sub cboDateFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim GregorianDate As String
        If Not _isRunning Then Exit Sub

        Try
            GregorianDate = DateFormater.DateformatReverse(_DateFormat, txtEventDate.Text)
            If IsDate(GregorianDate) Then
                txtEventDate.Text = DateFormater.Dateformat(_DateFormat, CDate(GregorianDate))
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Shared dirty-flag handler for the combo, every text box and the four certainty options; any
    ''' edit makes cancel ask before leaving.
    ''' </summary>
    Private Sub cboSource_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource.TextChanged, opt1.CheckedChanged, opt2.CheckedChanged, opt3.CheckedChanged, opt4.CheckedChanged, txtEventType.TextChanged, txtPage.TextChanged, txtEventDate.TextChanged, txtEventRole.TextChanged, txtTextfromSource.TextChanged
        _isChange = True
    End Sub
    ''' <summary>
    ''' Opens the shared notes dialog only when a source is selected and the date is either empty or
    ''' parses; the dialog gets this form as its back-reference.
    ''' </summary>
    Friend Sub lnkShared1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim passDate As String
        If Not isRequiredFieldIsNull() Then Exit Sub
        passDate = DateFormater.parsedate(_DateFormat, txtEventDate.Text)
        If txtEventDate.Text.Trim <> "" AndAlso Not IsDate(passDate) Then Exit Sub
        Dim frmSharedNotes As New frmSharedNotes(OwnerType.FamSource)
        frmSharedNotes.frmFamilySourceCitation = Me
        frmSharedNotes.ShowDialog()
    End Sub
    ''' <summary>
    ''' Loads the language and family settings into the shared lang and glbfamily values, then sets
    ''' every caption and message string from the language tables. It runs first in the constructor
    ''' because later loading code builds captions from lang. Any failure is logged, and the
    ''' remaining captions keep their previous text.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            lblSource.Text = language.d(lang, langType.app, "source", False) & ":"
            lblPage.Text = language.d(lang, langType.app, "package", False) & ":"
            lblEventType.Text = language.d(lang, langType.app, "event_type", False) & ":"
            lblEventRole.Text = language.d(lang, langType.app, "event_role", False) & ":"
            lblDate.Text = language.d(lang, langType.app, "date", False) & ":"
            lblCertainty.Text = language.d(lang, langType.app, "certainty_assessment", False)
            opt1.Text = language.d(lang, langType.app, "unreliable_evidence", False)
            opt2.Text = language.d(lang, langType.app, "questionable_reliability", False)
            opt3.Text = language.d(lang, langType.app, "secondary_evidence", False)
            opt4.Text = language.d(lang, langType.app, "direct_and_primary", False)
            btnSave.Text = language.d(lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)
            tbrTextFromSource.HeaderText = language.d(lang, langType.app, "text_from_source", False)
            tbrNotes.HeaderText = language.d(lang, langType.app, "notes", False)
            lnkShowNote.Text = language.d(lang, langType.app, "show", False)
            lnkInd_AddNote.Text = language.d(lang, langType.app, "add_note", False)
            lnkInd_EditNote.Text = language.d(lang, langType.app, "edit", False)
            lnkInd_DeleteNote.Text = language.d(lang, langType.app, "delete", False)
            stSelectOnList = language.d(lang, langType.err, "select_on_list", False)
            lstNote.Columns.Item("colNote").Text = language.d(lang, langType.app, "note", False)

            stCurrentRecord = language.d(lang, langType.err, "current_record", False)
            stExitCurrentModule = language.d(lang, langType.err, "exit_current_module", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Saves the citation without leaving, so a new note has an ID to attach to. If the citation is
    ''' still unsaved because the check or the write failed, no editor opens.
    ''' </summary>
    Private Sub lnkInd_AddNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_AddNote.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            saveCurrentRecord(False)
            If _SourceCitationID = 0 Then Exit Sub
            Dim frmNotesEditor As New frmNotesEditor(OwnerType.FamSource, "", False, _SourceCitationID, NotesCategory.public_notes, 0, True, False)
            frmNotesEditor.frmFamilySourceCitation = Me
            frmNotesEditor.ShowDialog()
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Serves both the edit and show links. Each list item's tag holds its NoteID. When the list
    ''' has items but none is selected, SelectedItems(0) throws, and the user is asked to pick a
    ''' note instead.
    ''' </summary>
    Private Sub lnkInd_EditNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_EditNote.Click, lnkShowNote.Click
        Me.Cursor = Cursors.WaitCursor
        Dim NoteID As Integer = 0
        If Me.lstNote.Items.Count <= 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim strRTF As String
        Try
            NoteID = CInt(Me.lstNote.SelectedItems(0).tag)
            strRTF = businessDB.tblNotes.GetRTF(NoteID)
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim frmNotesEditor As New frmNotesEditor(OwnerType.FamSource, strRTF, False, _SourceCitationID, NotesCategory.public_notes, NoteID, True, False)
        frmNotesEditor.frmFamilySourceCitation = Me
        frmNotesEditor.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reads the selected note's ID the same way as editing, then deletes it through isDeleted,
    ''' which can return False; the list is reloaded only after a deletion.
    ''' </summary>
    Private Sub lnkInd_DeleteNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_DeleteNote.Click
        Dim NoteID As Integer = 0
        If Me.lstNote.Items.Count <= 0 Then Exit Sub
        Try
            NoteID = CInt(Me.lstNote.SelectedItems(0).tag)
        Catch ex As Exception
            BusinessRules.infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Exit Sub
        End Try
        If Not BusinessRules.isDeleted("tbl_Notes", "NoteID", NoteID, True, "", 0) Then Exit Sub
        BusinessRules.PopulateNotes(lstNote, _SourceCitationID, OwnerType.FamSource)
        NoteID = 0
    End Sub

    ''' <summary>
    ''' A double-click opens the selected note in the editor, as the edit link does.
    ''' </summary>
    Private Sub lstNote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNote.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkInd_EditNote_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter in the date field saves and closes the form instead of adding a character.
    ''' </summary>
    Private Sub txtEventDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEventDate.KeyPress
        If Asc(e.KeyChar) = CType(Keys.Enter, Integer) Then
            e.Handled = True
            btnSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Opens the selected multimedia file with xdg-open, quoting the path so names with spaces stay
    ''' one argument.
    ''' </summary>
    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
        Try
            If Me.lstMultimedia.Items.Count = 0 Then
                MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
                Exit Sub
            End If
            If Me.lstMultimedia.SelectedItems.Count = 0 Then
                MsgBox(stSelectOnList & " " & tbrMultimedia.Text, MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim proc As New System.Diagnostics.Process()
            ' Subitem 2 is the Filename column. A value containing "\" or "/" is opened as a full path.
            ' Otherwise it is joined to the multimedia folder worked out from the Type column
            ' (subitem 1) and the family setting.
            If InStr(Replace(CStr(Me.lstMultimedia.SelectedItems(0).subitems(2).text), "/", "\"), "\") Then
                ' Example: a Filename of C:/pics/a.jpg reads as C:\pics\a.jpg for the test,
                ' contains a backslash and is opened exactly as stored; a.jpg alone is appended to
                ' the folder from getMultimediaDirectory.
                proc.Start("xdg-open", """" & Me.lstMultimedia.SelectedItems(0).subitems(2).text & """")
            Else
                proc.Start("xdg-open", """" & BusinessRules.getMultimediaDirectory(CStr(Me.lstMultimedia.SelectedItems(0).subitems(1).text), appSettings.f("family")) & Me.lstMultimedia.SelectedItems(0).subitems(2).text & """")
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the selected multimedia link without editing. This link's own name never matches the
    ''' add or edit names, so no save happens and the dialog opens read-only. A missing selection or
    ''' a zero tag stops with a prompt; an empty list stops silently.
    ''' </summary>
    Private Sub lnkShowMultimedia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowMultimedia.LinkClicked
        Dim MultimediaID As Integer
        Dim isEditable As Boolean = False
        If Not isRequiredFieldIsNull() Then Exit Sub
        If sender.name = "lnkSource_AddMultimedia" Or sender.name = "lnkSource_EditMultimedia" Then
            UpdateRecord()
            isEditable = True
        End If

        MultimediaID = 0
        If Not sender.name = "lnkSource_AddMultimedia" Then
            Try
                If Me.lstMultimedia.SelectedItems(0).tag Is Nothing Or Me.lstMultimedia.SelectedItems(0).tag = 0 Then
                    BusinessRules.infoProvider(language.d(lang, langType.err, "select_multimedia", False))
                    Exit Sub
                End If
            Catch ex As Exception
                If Me.lstMultimedia.Items.Count > 0 Then
                    BusinessRules.infoProvider(language.d(lang, langType.err, "select_multimedia", False))
                End If
                Exit Sub
            End Try
            MultimediaID = CInt(Me.lstMultimedia.SelectedItems(0).tag)
        End If
        showMultimedia(MultimediaID, OwnerType.SouCit, _SourceCitationID, isEditable)

    End Sub
    ''' <summary>
    ''' Handles both the add and edit links and, through double-click, the list itself. Add and edit
    ''' first write the citation so a new one has an ID, then open the dialog as editable. Add
    ''' passes link ID 0; the other callers need a selected item with a nonzero tag. The list is
    ''' reloaded after the dialog closes, so added or changed links appear.
    ''' </summary>
    Private Sub lnkSource_AddMultimedia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSource_AddMultimedia.Click, lnkSource_EditMultimedia.Click
        Dim MultimediaID As Integer
        Dim isEditable As Boolean = False
        If Not isRequiredFieldIsNull() Then Exit Sub
        If sender.name = "lnkSource_AddMultimedia" Or sender.name = "lnkSource_EditMultimedia" Then
            UpdateRecord()
            isEditable = True
        End If

        MultimediaID = 0
        If Not sender.name = "lnkSource_AddMultimedia" Then
            Try
                If Me.lstMultimedia.SelectedItems(0).tag Is Nothing Or Me.lstMultimedia.SelectedItems(0).tag = 0 Then
                    BusinessRules.infoProvider(language.d(lang, langType.err, "select_multimedia", False))
                    Exit Sub
                End If
            Catch ex As Exception
                If Me.lstMultimedia.Items.Count > 0 Then
                    BusinessRules.infoProvider(language.d(lang, langType.err, "select_multimedia", False))
                End If
                Exit Sub
            End Try
            MultimediaID = CInt(Me.lstMultimedia.SelectedItems(0).tag)
        End If
        showMultimedia(MultimediaID, OwnerType.SouCit, _SourceCitationID, isEditable)
        BusinessRules.populateMultimedia(lstMultimedia, _SourceCitationID, OwnerType.SouCit)
    End Sub

    ''' <summary>
    ''' Deletes the selected multimedia link through isDeleted and reloads the list only when a
    ''' deletion happened.
    ''' </summary>
    Private Sub lnkSource_DeleteMultimedia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSource_DeleteMultimedia.LinkClicked
        Dim MultimediaID As Integer
        If Me.lstMultimedia.Items.Count <= 0 Then Exit Sub
        Try
            MultimediaID = CInt(Me.lstMultimedia.SelectedItems(0).tag)
        Catch ex As Exception
            BusinessRules.infoProvider(language.d(lang, langType.err, "select_multimedia", False))
            Exit Sub
        End Try
        If Not BusinessRules.isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", MultimediaID, True, "", 0) Then Exit Sub
        BusinessRules.populateMultimedia(lstMultimedia, _SourceCitationID, OwnerType.SouCit)
        MultimediaID = 0
    End Sub

    ''' <summary>
    ''' A double-click goes through the add/edit handler with the list as sender. The list's name
    ''' matches neither link, so the selected item opens read-only, and the list reloads afterwards.
    ''' </summary>
    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkSource_AddMultimedia_Click(sender, e)
    End Sub

End Class

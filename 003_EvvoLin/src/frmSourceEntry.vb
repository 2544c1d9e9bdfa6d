' Edits one source record whose panel is shown inside a master form, along with that record's
' multimedia links and notes. populateSourceEntry clears the controls, sets the record ID and
' loads the record, its multimedia, its notes and a list built from SourceRecordSel. Text edits
' set the shared change flag and enable the multimedia and notes links only while a title is
' present. Saving goes through saveCurrentRecord, which checks the title, writes through
' UpdateRecord, refreshes the master's list and shows the list panel again. Multimedia and address
' entry borrow panels from child forms and host them here or in the master, so frmMasterSource
' must be set before cancel, save or multimedia runs.
Imports EvvoLin.businessDB
Imports EvvoLin.businessInfo
Imports System.Drawing
Imports GlacialComponents.Controls

Public Class frmSourceEntry
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Back-references to related forms. frmMasterSource is used without a Nothing check in
    ''' showSourceMaster, saveCurrentRecord and showMultimedia, so the creating code must assign it.
    ''' </summary>
    Public frmIndividualRec As frmIndividualRec
    Public frmAddAddress As frmAddAddress = Nothing
    Public frmMasterSource As frmMasterSource = Nothing
    Public frmFamilyInfo As frmFamilyInfo = Nothing
    Public frmMultimediaSource As frmMultimediaSource = Nothing
    ''' <summary>
    ''' Key of the record being edited: zero means not yet stored, and UpdateRecord replaces it with
    ''' the new ID after the first add.
    ''' </summary>
    Dim _SourceRecordID As Integer
    Dim _OwnerType As OwnerType
    Dim _EventID As Integer
    ''' <summary>
    ''' Place text from the last loaded record, used by UpdateRecord when no address is picked in
    ''' the combo.
    ''' </summary>
    Private _DataEventPlace As String = String.Empty
    Private _Tag As String
    ''' <summary>
    ''' Localized message texts; they stay Nothing until langSettings fills them.
    ''' </summary>
    Dim stErrorLoadingMultimedia As String
    Dim stSelectOnList As String
    Dim stCurrentRecord As String
    Dim stExitCurrentModule As String
    Dim stAlteration As String
    Dim stSource As String
    ''' <summary>
    ''' Category used both to load and to save notes; this form never changes it.
    ''' </summary>
    Private _NotesCategory As NotesCategory = NotesCategory.public_notes

    Public Sub New(ByVal SourceRecordID As Integer, ByVal OwnerType As OwnerType)
        InitializeComponent()
        _SourceRecordID = SourceRecordID
        _OwnerType = OwnerType
        populateAddress(cboAddress)
        clearSource()
        ' Multimedia and notes are loaded only for a positive ID; zero leaves the cleared, empty
        ' controls.
        If SourceRecordID > 0 Then
            PopulateSource()
            populateMultimedia(lstMultimedia, SourceRecordID, EvvoLin.OwnerType.SouRec)
            PopulateNotes(txtNotes, SourceRecordID, EvvoLin.OwnerType.SouRec, _NotesCategory)
        End If
        ' Reset after filling because the control assignments above raise TextChanged, which sets
        ' the flag.
        _isChange = False
        langSettings()
    End Sub

#Region "Control Buttons"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' With unsaved edits the user chooses: Yes saves, No discards and returns to the list,
        ' Cancel keeps the form open unchanged.
        If _isChange Then
            Select Case MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                Case DialogResult.Yes
                    ' This goes through the save button's own logic, so an existing record asks a
                    ' second confirmation, and declining it leaves the form open.
                    btnSave_Click(sender, e)
                Case DialogResult.No
                    _isChange = False
                    showSourceMaster()
                Case DialogResult.Cancel
                    Exit Sub
            End Select
        Else
            showSourceMaster()
        End If
    End Sub
    ''' <summary>
    ''' Hands the view back to the master: the source list is shown and this entry panel is hidden.
    ''' The panel is reached through the master's frmSourceEntry field, not through Me.
    ''' </summary>
    Sub showSourceMaster()
        With frmMasterSource
            .btnClose.Enabled = True
            .frmSourceEntry.pnlSource.Visible = False
            .pnlSourceList.Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Despite its name, returns True when the title is filled and False when it is blank or only
    ''' spaces, showing an error icon in that case.
    ''' </summary>
    Private Function isRequiredFieldIsNull() As Boolean
        With Me
            ' The old error is cleared first so that a corrected title loses its icon.
            .errProvider.SetError(.txtTitle, Nothing)
            If .txtTitle.Text.Trim = "" Then
                .errProvider.SetIconAlignment(.txtTitle, ErrorIconAlignment.MiddleLeft)
                .errProvider.SetError(.txtTitle, "Source Title required!")
                isRequiredFieldIsNull = False
                Exit Function
            End If
            isRequiredFieldIsNull = True
        End With
    End Function

    ''' <summary>
    ''' Copies the controls into a record and stores it: ID zero adds it and keeps the returned ID,
    ''' so the notes saved below and later multimedia links attach to the new record; otherwise the
    ''' record is edited.
    ''' </summary>
    Private Sub UpdateRecord()
        With Me
            Dim r As New businessInfo.tblSourceRecords
            Dim rn As New businessInfo.tblNotes
            Try
                ' Only a picked list item supplies the place, via its col1. Otherwise the place
                ' from the last load is written again.
                If .cboAddress.SelectedItem IsNot Nothing Then
                    r.DataEventPlace = .cboAddress.SelectedItem.col1
                Else
                    r.DataEventPlace = _DataEventPlace
                End If
                r.SourceRecordID = _SourceRecordID
                r.DataEventDate = .txtDataEventDate.Text
                r.DataAgency = .txtAgency.Text
                r.SourceOriginator = .txtSourceOriginator.Text
                r.Title = .txtTitle.Text
                r.Abbr = .txtAbbreviation.Text
                r.PublicationFacts = .txtPublicationFacts.Text
                r.Text = .txtText.Text
                If _SourceRecordID = 0 Then
                    _SourceRecordID = businessDB.tblSourceRecords.add(r)
                Else
                    businessDB.tblSourceRecords.edit(r)
                End If
                ' Notes are written when there is text or when Tag already holds a note ID, so
                ' emptying an existing note still saves it. Example: Tag 0 with blank text skips
                ' this block entirely.
                If txtNotes.Text.Trim <> "" OrElse CInt(txtNotes.Tag) <> 0 Then
                    rn.NoteID = CInt(txtNotes.Tag)
                    rn.OwnerID = _SourceRecordID
                    rn.OwnerType = OwnerType.SouRec.ToString
                    rn.SubmitterText = txtNotes.Rtf
                    rn.SubmitterTextTemp = txtNotes.Text
                    Dim rb As New businessDB.tblNotes(_NotesCategory)
                    If rn.NoteID = 0 Then
                        ' The new note ID is kept in Tag so that the next save edits this note
                        ' instead of adding another.
                        txtNotes.Tag = rb.add(rn)
                    Else
                        rb.edit(rn)
                    End If
                End If
            Catch Ex As Exception
                ' The error is only reported, so saveCurrentRecord still refreshes the list and
                ' clears the change flag afterwards.
                BusinessRules.errProvider(Ex.Message)
            Finally
                r = Nothing
            End Try
        End With
    End Sub

    'clear all fields of the source entry
    Sub clearSource()
        With Me
            .errProvider.SetError(.txtTitle, Nothing)
            .txtTitle.Text = String.Empty
            .cboAddress.Text = String.Empty
            .txtDataEventDate.Text = String.Empty
            .txtAgency.Text = String.Empty
            .txtSourceOriginator.Text = String.Empty
            .txtText.Text = String.Empty
            .txtAbbreviation.Text = String.Empty
            .txtPublicationFacts.Text = String.Empty
            .txtNotes.Text = String.Empty
            .lstMultimedia.Items.Clear()
            ' Zeroing the ID makes the next UpdateRecord add a new record unless the caller sets
            ' an ID afterwards, as populateSourceEntry does.
            _SourceRecordID = 0
        End With
    End Sub

    'enable or disable multimedia and notes depending on the the record
    Private Sub EnableDisableControls(ByVal bool As Boolean)
        ' Only LinkLabels inside the multimedia and notes task boxes are toggled; other child
        ' controls keep their state.
        Dim ctrl, ctrl_ As Control
        For Each ctrl In tbrMultimedia.Controls
            If TypeOf ctrl Is LinkLabel Then
                ctrl.Enabled = bool
            End If
        Next

        For Each ctrl_ In tbrNotes.Controls
            If TypeOf ctrl_ Is LinkLabel Then
                ctrl_.Enabled = bool
            End If
        Next

    End Sub

    Private Sub PopulateSource()
        With Me
            Dim r As New businessInfo.tblSourceRecords
            Try
                r = businessDB.tblSourceRecords.sel(_SourceRecordID)
                ' Kept so that UpdateRecord can write the place back when the combo has no
                ' selected item.
                ._DataEventPlace = r.DataEventPlace
                ' SelectedText writes into the combo's edit text and does not select a list item.
                ' That is why UpdateRecord relies on _DataEventPlace.
                .cboAddress.SelectedText = DirectCast(r.DataEventPlace, String)
                ' The stored date is passed through DateFormater before display.
                .txtDataEventDate.Text = DateFormater.getCurrentSystemDate(r.DataEventDate)
                .txtAgency.Text = r.DataAgency
                .txtSourceOriginator.Text = r.SourceOriginator
                .txtTitle.Text = r.Title
                .txtAbbreviation.Text = r.Abbr
                .txtPublicationFacts.Text = r.PublicationFacts
                .txtText.Text = r.Text
            Catch myError As Exception
                BusinessRules.errProvider(myError.Message)
                ' On failure the method leaves before the flag reset below, so fields already
                ' filled keep the flag their TextChanged set.
                Exit Sub
            Finally
                r = Nothing
            End Try
            ' Cleared because the field assignments above each raised TextChanged.
            _isChange = False
        End With
    End Sub

    Public Sub populateSourceEntry(ByVal SourceRecordID As Integer, ByVal isEditable As Boolean)
        lockObject(Panel5, isEditable)
        ' The rich text boxes sit outside Panel5, so lockObject does not cover them. Both
        ' cases are applied here.
        If isEditable = False Then
            txtPublicationFacts.ReadOnly = True
            txtText.ReadOnly = True
        Else
            txtPublicationFacts.ReadOnly = False
            txtText.ReadOnly = False
        End If
        clearSource()
        ' Must come after clearSource, which zeroes the ID.
        _SourceRecordID = SourceRecordID
        PopulateSource()
        populateMultimedia(lstMultimedia, _SourceRecordID, OwnerType.SouRec)
        PopulateNotes(txtNotes, _SourceRecordID, OwnerType.SouRec, _NotesCategory)
        ' Column names for the list, with "ID" given as the key column to populateGlacialList.
        Dim colName() As String = {"ID", "FullName", "Details"}
        Dim ds As New DataSet
        ' The table from SourceRecordSel is wrapped in a DataSet because populateGlacialList takes
        ' one.
        ds.Tables.Add(businessDB.tblSourceRecords.SourceRecordSel(SourceRecordID))
        populateGlacialList(lstSourceUser, colName, "ID", ds, True, False)
        ds.Dispose()
        ds = Nothing
    End Sub

#End Region

#Region "Select Address"

    ''' <summary>
    ''' Shared by the add, edit and show links and by a double-click on the list. Only add and edit
    ''' open the multimedia form as editable.
    ''' </summary>
    Private Sub lnkSource_AddMultimedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSource_AddMultimedia.Click, lnkSource_EditMultimedia.Click, lnkShowMultimedia.Click
        ' Nothing proceeds without a title, because add and edit save the record first.
        If Not isRequiredFieldIsNull() Then Exit Sub
        Dim MultimediaLinkID As Integer
        Dim isEditable As Boolean = False
        ' sender.name is read late-bound. From a double-click the sender is lstMultimedia, which
        ' matches neither name, so the record is not saved and the multimedia opens read-only.
        If sender.name = "lnkSource_AddMultimedia" Or sender.name = "lnkSource_EditMultimedia" Then
            UpdateRecord()
            isEditable = True
        End If

        MultimediaLinkID = 0
        If Not sender.name = "lnkSource_AddMultimedia" Then
            Try
                ' Edit and show need a selected item with a nonzero tag. With no selection,
                ' SelectedItems(0) throws and the Catch below handles it.
                If lstMultimedia.SelectedItems(0).tag Is Nothing Or lstMultimedia.SelectedItems(0).tag = 0 Then
                    infoProvider(d(lang, langType.err, "select_multimedia", False))
                    Exit Sub
                End If
            Catch ex As Exception
                ' The message is shown only when the list has items. An empty list exits silently.
                If lstMultimedia.Items.Count > 0 Then
                    infoProvider(d(lang, langType.err, "select_multimedia", False))
                End If
                Exit Sub
            End Try
            MultimediaLinkID = lstMultimedia.SelectedItems(0).tag
        End If
        ' For add, MultimediaLinkID stays 0.
        showMultimedia(MultimediaLinkID, OwnerType.SouRec, _SourceRecordID, isEditable)
    End Sub

    ''' <summary>
    ''' Hides both the source list and this entry panel, and puts the multimedia form's panel into
    ''' the master's pnlSourceMaster, filling it.
    ''' </summary>
    Sub showMultimedia(ByVal MultimediaLinkID As Integer, ByVal OwnerType As OwnerType, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean)
        Me.Cursor = Cursors.WaitCursor
        With frmMasterSource
            .pnlSourceList.Visible = False
            .frmSourceEntry.pnlSource.Visible = False
            ' The child is built only while this field is Nothing, so the arguments take effect
            ' only on that creation.
            If frmMultimediaSource Is Nothing Then
                frmMultimediaSource = New frmMultimediaSource(MultimediaLinkID, OwnerType, SourceRecordID, isEditable)
                frmMultimediaSource.frmSourceEntry = Me
                frmMultimediaSource.frmMasterSource = frmMasterSource
                frmMultimediaSource.pnlMultimedia.Visible = True
                frmMultimediaSource.pnlMultimedia.Dock = DockStyle.Fill
                .pnlSourceMaster.Controls.Add(frmMultimediaSource.pnlMultimedia)
            End If
        End With
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A blank title disables the links and stops with nothing saved and the change flag kept.
    ''' Otherwise the record is saved, then the form closes when exitModule is True or returns to
    ''' the list.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = False)
        If Not isRequiredFieldIsNull() Then
            EnableDisableControls(False)
            Exit Sub
        Else
            EnableDisableControls(True)
        End If

        UpdateRecord()
        ' Refreshes the master's list so that a new or retitled source appears there.
        frmMasterSource.PopulateSources()
        _isChange = False
        If exitModule Then
            Me.Close()
        Else
            showSourceMaster()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only existing records ask for confirmation, with No as the default button. A new record
        ' is saved without a prompt.
        If _SourceRecordID > 0 Then
            If MessageBox.Show(stAlteration, stSource, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
        End If
        saveCurrentRecord()
    End Sub

    Private Sub cboSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Any field edit marks the form changed. This also fires during programmatic fills, which is
    ''' why loaders reset the flag afterwards.
    ''' </summary>
    Private Sub cboSource_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtPublicationFacts.TextChanged, _
    txtText.TextChanged, _
    txtTitle.TextChanged, _
    txtSourceOriginator.TextChanged, _
    txtAgency.TextChanged, _
    txtDataEventDate.TextChanged, _
    txtAbbreviation.TextChanged, _
    cboAddress.TextChanged
        _isChange = True
        ' Links are enabled only while the title is non-blank. As a side effect the title's error
        ' icon is shown or cleared on every keystroke.
        EnableDisableControls(isRequiredFieldIsNull)
    End Sub

    Private Sub lnkSource_AddMultimedia_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Moving focus to any listed field or button closes the address panel and disposes the address
    ''' child.
    ''' </summary>
    Private Sub cboSource_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Enter, txtAgency.Enter, txtAbbreviation.Enter, txtSourceOriginator.Enter, txtTitle.Enter, _
        txtDataEventDate.Enter, cboAddress.Enter, txtText.Enter, txtPublicationFacts.Enter, btnSave.Enter, btnAddress.Enter
        Me.pnlAddress.Visible = False
        releaseAddressEntry()
    End Sub

    Private Sub releaseAddressEntry()
        ' frmAddAddress drops its own reference after a save, so every panel left in the
        ' container is disposed, not only the current form's.
        While pnlAddressEntry.Controls.Count > 0
            ' Disposing a control removes it from the collection, so index 0 moves to the next
            ' control until the count reaches zero.
            pnlAddressEntry.Controls(0).Dispose()
        End While
        If frmAddAddress IsNot Nothing Then frmAddAddress.Dispose()
        frmAddAddress = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Toggles the address panel: opening it builds a new address form each time and hosts its
    ''' panel here, while closing it disposes that form.
    ''' </summary>
    Private Sub btnAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddress.Click
        If Not pnlAddress.Visible = True Then
            pnlAddress.Visible = True
            frmAddAddress = New frmAddAddress(OwnerType.SouRec)
            ' The child gets this form as a back-reference before its panel is added.
            frmAddAddress.frmSourceEntry = Me
            pnlAddressEntry.Controls.Add(frmAddAddress.pnlAddressEntry)
            pnlAddressEntry.Visible = True
        Else
            pnlAddress.Visible = False
            releaseAddressEntry()
        End If
    End Sub

#Region "edit notes"
    Private Sub lnkEditNotes_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEditNotes.LinkClicked

        ' The editor is seeded with the current notes as RTF and shown modally. It is disposed as
        ' soon as it closes.
        Dim frmNotesEditor As New frmNotesEditor(OwnerType.SouRec, txtNotes.Rtf, False, 0, NotesCategory.public_notes, 0, True, False)
        ' Assigned before ShowDialog because the call blocks until the editor closes.
        frmNotesEditor.frmSourceEntry = Me
        frmNotesEditor.ShowDialog()
        frmNotesEditor.Dispose()
    End Sub
#End Region

#Region "edit multimedia"
    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
        Try
            ' An empty list and a missing selection get separate messages. The second one names
            ' the multimedia box.
            If lstMultimedia.Items.Count = 0 Then
                MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
                Exit Sub
            End If
            If lstMultimedia.SelectedItems.Count = 0 Then
                MsgBox(stSelectOnList & " " & tbrMultimedia.Text, MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim p As New Process
            'subitems(2) = filename
            If InStr(Replace(lstMultimedia.SelectedItems(0).subitems(2).text, "/", "\"), "\") Then
                ' The path is wrapped in quotes so that spaces reach xdg-open as one argument.
                p.Start("xdg-open", """" & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            Else

                p.Start("xdg-open", """" & getMultimediaDirectory(lstMultimedia.SelectedItems(0).subitems(1).text, appSettings.f("family")) & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            End If
        Catch ex As Exception
            ' Failures, such as xdg-open not being found, are logged only; the user sees no
            ' message.
            ErrorLog.Log(ex)
        End Try
    End Sub

#End Region

    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
        ' A double-click on an empty list does nothing. Otherwise it takes the read-only show path
        ' of the shared handler.
        If sender.items.count <= 0 Then Exit Sub
        lnkSource_AddMultimedia_Click(sender, e)
    End Sub

    Private Sub lnkSource_DeleteMultimedia_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSource_DeleteMultimedia.LinkClicked
        Dim MultimediaLinkID As Integer
        If lstMultimedia.Items.Count <= 0 Then Exit Sub
        Try
            ' With no selection, SelectedItems(0) throws, and the Catch turns that into a prompt
            ' to select.
            MultimediaLinkID = lstMultimedia.SelectedItems(0).tag
        Catch myExc As Exception
            infoProvider(d(lang, langType.err, "select_multimedia", False))
            Exit Sub
        End Try
        ' The list is reloaded only when isDeleted returns True.
        If isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", MultimediaLinkID, True, "", 0) Then
            populateMultimedia(lstMultimedia, _SourceRecordID, OwnerType.SouRec)
            MultimediaLinkID = 0
        End If

    End Sub

#Region "set language"
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Language and family are written to shared globals that d and other code read, so
            ' they are set before any lookup.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            lstMultimedia.Columns.Item("colTitle").Text = d(lang, langType.app, "title", False)
            ' The title label reuses the localized column header text with a colon appended.
            lblTitle.Text = lstMultimedia.Columns.Item("colTitle").Text & ":"
            lblAddress.Text = d(lang, langType.app, "address", False) & ":"
            lblEventDate.Text = d(lang, langType.app, "date_period", False) & ":"
            lblAgency.Text = d(lang, langType.app, "agency", False) & ":"
            lblSourceOriginator.Text = d(lang, langType.app, "source_originator", False) & ":"
            lblAbbreviation.Text = d(lang, langType.app, "abbreviation", False) & ":"
            btnSave.Text = d(lang, langType.app, "save_record", False)
            btnCancel.Text = d(lang, langType.app, "cancel", False)
            tbrPublicationFacts.HeaderText = d(lang, langType.app, "publication_facts", False)
            tbrTextFromSource.HeaderText = d(lang, langType.app, "text_from_mainsource", False)
            tbrMultimedia.HeaderText = d(lang, langType.app, "multimedia", False)
            tbrNotes.HeaderText = d(lang, langType.app, "notes", False)
            lnkLoadMultimediaFile.Text = d(lang, langType.app, "load_multimedia_file", False)
            lnkSource_AddMultimedia.Text = d(lang, langType.app, "add_multimedia", False)
            lnkSource_EditMultimedia.Text = d(lang, langType.app, "edit", False)
            lnkSource_DeleteMultimedia.Text = d(lang, langType.app, "delete", False)
            lstMultimedia.Columns.Item("colType").Text = d(lang, langType.app, "type", False)
            lstMultimedia.Columns.Item("colFilename").Text = d(lang, langType.app, "filename", False)
            tbrNotes.Text = d(lang, langType.app, "notes", False)
            lnkEditNotes.Text = d(lang, langType.app, "edit_notes", False)
            XpTaskBoxSpecial1.HeaderText = d(lang, langType.app, "list_of_individual", False)
            lstSourceUser.Columns.Item("ColID").Text = d(lang, langType.app, "id", False)
            lstSourceUser.Columns.Item("colFullname").Text = d(lang, langType.app, "fullname", False)
            lstSourceUser.Columns.Item("colDetails").Text = d(lang, langType.app, "details", False)
            btnAddress.Text = d(lang, langType.app, "add_address", False) & "..."

            ' Message texts are kept in fields for later message boxes. If a lookup above throws,
            ' these stay Nothing.
            stErrorLoadingMultimedia = d(lang, langType.err, "error_loading_multimedia", False)
            stSelectOnList = d(lang, langType.err, "select_on_list", False)
            stCurrentRecord = d(lang, langType.err, "current_record", False)
            stExitCurrentModule = d(lang, langType.err, "exit_current_module", False)
            stAlteration = d(lang, langType.err, "alteration", False)
            stSource = d(lang, langType.err, "source", False)
            lnkShowMultimedia.Text = d(lang, langType.app, "show", False)

        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Left empty: all setup runs in the constructor.
    ''' </summary>
    Private Sub frmSourceEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class

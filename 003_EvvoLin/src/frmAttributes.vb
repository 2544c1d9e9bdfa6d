''' <summary>
''' A person's attribute (occupation, nationality ...) or, with isResi, a residence. It is the twin
''' of frmIndividualEvent: the row goes to tbl_IndividualAttributes with its details in
''' tbl_EventDetails, and only pnlAttribute is shown, inside frmIndividualRec's view port. For a
''' residence radcboAddress lists addresses, otherwise places.
''' </summary>
Public Class frmAttributes
    ''' <summary>
    ''' Assigned by the caller after construction; Save, Cancel and every link handler use it
    ''' without a null check, so it must be set before the user can act.
    ''' </summary>
    Public frmIndividualRec As frmIndividualRec
    ''' <summary>
    ''' These hold the entry form whose panel is borrowed into pnlAddressEntry; both are reset to
    ''' Nothing whenever the add panel closes.
    ''' </summary>
    Public frmAddPlace As frmAddPlace = Nothing
    Public frmAddAddress As frmAddAddress = Nothing

    ''' <summary>
    ''' The person's IndividualRecordID; when a stored attribute is opened it is replaced by the
    ''' person the row belongs to.
    ''' </summary>
    Private _OwnerID As Integer
    Private _OwnerType As OwnerType = OwnerType.IndAtt
    Private _isResi As Boolean = False

    ''' <summary>
    ''' Set by updateEventDetails and written into the attribute row by updateIndividualAttributes,
    ''' so those two must run in that order.
    ''' </summary>
    Private _EventDetailID As Integer
    Private _IndividualAttributeID As Integer

    ''' <summary>
    ''' Event of the stored attribute; used when cboEvent has no selection, both for the saved
    ''' EventID and to pass the required-field check.
    ''' </summary>
    Private _EventID As Integer = 0
    ''' <summary>
    ''' Tag written to AttrDescription: taken from the stored row, then from col3 of the chosen
    ''' cboEvent item on each save.
    ''' </summary>
    Private _EventTag As String = String.Empty

    ''' <summary>
    ''' Read once when the form is built; every date shown in or parsed from txtDate uses this
    ''' format.
    ''' </summary>
    Private _DateFormat As String = appSettings.f("dateformat")

    Private stSelectOnList, stErrorLoadingMultimedia, stCurrentRecord, stExitCurrentModule As String
    ''' <summary>
    ''' Only used for the captions sent back to frmIndividualRec; langSettings reads Globals.lang
    ''' instead, refreshed from the same setting.
    ''' </summary>
    Private lang As String = appSettings.f("language")

    Public Sub New(Optional ByVal IndividualAttributeID As Integer = 0, Optional ByVal IndividualRecordID As Integer = 0, Optional ByVal OwnerType As OwnerType = OwnerType.IndAtt, Optional ByVal isEditable As Boolean = True, Optional ByVal isResi As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _OwnerID = IndividualRecordID
        _OwnerType = OwnerType
        ' Zero means a new attribute; otherwise the stored one is edited.
        _IndividualAttributeID = IndividualAttributeID

        ' A stored residence stays a residence, also when a caller reopens it without isResi.
        Dim _tblAttribute As New businessInfo.tblIndividualAttributes
        ' The stored row is read only for an existing ID; it serves both the residence test below
        ' and PopulateAttribute.
        If IndividualAttributeID > 0 Then _tblAttribute = businessDB.tblIndividualAttributes.sel(IndividualAttributeID)
        _isResi = isResi OrElse (_tblAttribute IsNot Nothing AndAlso _tblAttribute.AttrDescription = Tags.RESI.ToString)

        ' _isResi is final at this point, and langSettings, PopulateEvents and the combo fill all
        ' branch on it, so they must come after it.
        langSettings()
        PopulateEvents()
        If _isResi Then
            PopulateAddressTCb(radcboAddress)
        Else
            PopulatePlace(radcboAddress)
        End If

        If IndividualAttributeID > 0 Then
            ' The stored values go in only after both combos are filled, since PopulateAttribute
            ' selects items in them by value.
            PopulateAttribute(_tblAttribute)
            PopulateSourceCitation(lstSource, IndividualAttributeID, OwnerType.IndAtt)
            populateMultimedia(lstMultimedia, IndividualAttributeID, OwnerType.IndAtt)
            PopulateNotes(lstNote, IndividualAttributeID, OwnerType.IndAtt)
        End If

        ' Filling the fields raised TextChanged, which sets _isChange; resetting it here keeps
        ' Cancel from asking to save an untouched record.
        main._isChange = False
        If Not (isEditable) Then
            ' As in frmIndividualEvent, only Panel3's direct children are locked and Cancel stays
            ' enabled.
            For Each _control As Object In Panel3.Controls
                If TypeOf _control Is TextBox Then
                    _control.readonly = True
                ElseIf TypeOf _control Is Button Or TypeOf _control Is ComboBox Then
                    If _control.Name <> "btnCancel" Then
                        _control.Enabled = False
                    End If
                End If
            Next
        End If
    End Sub
    Private Sub PopulateEvents()
        ' A residence offers only RESI, and the other attributes everything but RESI.
        Dim _ds As DataSet = businessDB.tblEvents.Events_Sel(OwnerType.IndAtt, EventOption.ShowAll, _isResi)
        For Each dr As DataRow In _ds.Tables(0).Rows
            ' The tag is the key of the translated name; for EVEN the row's own Description is
            ' shown instead of a translation.
            Dim _dtDescription As String = dr("tag")
            If _dtDescription.ToUpper.Trim <> "EVEN" Then
                _dtDescription = language.d(Globals.lang, langType.app, _dtDescription)
            Else
                _dtDescription = dr("Description")
            End If
            ' Columns as in frmIndividualEvent: col1 the shown text, col2 the event ID, col3 the tag.
            cboEvent.Items.Add(New MTGCComboBoxItem(_dtDescription, dr("eventid"), dr("tag"), ""))
        Next
        ' A residence has just the one choice, so it is preselected and locked, and btnEvent,
        ' which defines new events, is disabled too.
        If _isResi AndAlso cboEvent.Items.Count > 0 Then
            cboEvent.SelectedIndex = 0
            cboEvent.Enabled = False
            btnEvent.Enabled = False
        End If
    End Sub
    Private Sub PopulateAttribute(ByVal _tblAttribute As businessInfo.tblIndividualAttributes)
        Try
            With Me
                ' A zero IndividualRecordID is taken as no stored row.
                If _tblAttribute.IndividualRecordID = 0 Then Exit Sub

                ._OwnerID = _tblAttribute.IndividualRecordID
                ._EventID = _tblAttribute.EventID
                ._EventTag = _tblAttribute.AttrDescription
                ' The loop does not stop at a match, so with duplicate event IDs the last item
                ' wins; with no match the selection is left empty and _EventID is the fallback.
                For i As Integer = 0 To .cboEvent.Items.Count - 1
                    If .cboEvent.Items(i).col2 = _tblAttribute.EventID Then .cboEvent.SelectedIndex = i
                Next

                ' A stored value that parses as a date is shown in the user's format; anything
                ' else, such as a qualified or partial date, is shown upper-cased as stored.
                If IsDate(_tblAttribute.EventDate) Then
                    .txtDate.Text = DateFormater.Dateformat(_DateFormat, CDate(_tblAttribute.EventDate))
                Else
                    .txtDate.Text = _tblAttribute.EventDate.ToUpper
                End If
                .txtDesc.Text = _tblAttribute.EventDetailDesc

                ' sel returns the place in PlaceID and the street address in Address2Id.
                If _isResi Then
                    .radcboAddress.SelectedValue = _tblAttribute.Address2Id
                Else
                    .radcboAddress.SelectedValue = _tblAttribute.PlaceID
                End If
            End With
        Catch ex As Exception
            ' An error shows its message through errProvider and leaves the form open with
            ' whatever was filled so far.
            BusinessRules.errProvider(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only LinkLabels that are direct children of the three toolbars are switched; txtDate_Leave
    ''' drives this from the date check.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal [bool] As Boolean)
        Dim _control As Control
        For Each _control In tbrSource.Controls
            If TypeOf _control Is LinkLabel Then _control.Enabled = [bool]
        Next
        For Each _control In tbrMultimedia.Controls
            If TypeOf _control Is LinkLabel Then _control.Enabled = [bool]
        Next
        For Each _control In tbrNotes.Controls
            If TypeOf _control Is LinkLabel Then _control.Enabled = [bool]
        Next
    End Sub
    Private Sub updateEventDetails()
        Dim _tblEventDetail As New businessInfo.tblEventDetails
        Try
            With Me
                _tblEventDetail.EventDetailDesc = .txtDesc.Text
                ' A blank date leaves EventDate at the object's default; otherwise the text is
                ' converted from the display format by DateformatReverse.
                If .txtDate.Text.Trim <> "" Then _tblEventDetail.EventDate = DateFormater.DateformatReverse(_DateFormat, .txtDate.Text)
                _tblEventDetail.DateFormat = _DateFormat

                ' Without a selection only the stored EventID is carried over; EventType stays
                ' unset and _EventTag keeps its earlier value.
                If .cboEvent.SelectedItem Is Nothing Then
                    _tblEventDetail.EventID = ._EventID
                Else
                    _tblEventDetail.EventID = .cboEvent.SelectedItem.col2
                    _tblEventDetail.EventType = .cboEvent.SelectedItem.col1
                    ._EventTag = .cboEvent.SelectedItem.col3
                End If

                ' A residence keeps its address in AddressID, an attribute its place in PlaceID.
                If Not .radcboAddress.SelectedItem Is Nothing Then
                    If ._isResi Then
                        _tblEventDetail.AddressId = .radcboAddress.SelectedValue
                    Else
                        _tblEventDetail.PlaceID = .radcboAddress.SelectedValue
                    End If
                End If

                ' A new attribute first creates its detail row to obtain the ID.
                If ._IndividualAttributeID = 0 Then
                    ' add returns the new EventDetailID, which updateIndividualAttributes then
                    ' links to the new attribute row.
                    ._EventDetailID = businessDB.tblEventDetails.add(_tblEventDetail)
                Else
                    ' For a stored attribute the detail ID is looked up from the attribute row,
                    ' and edit rewrites that detail row with the current fields.
                    ._EventDetailID = businessDB.tblIndividualAttributes.EventDetails_Sel(._IndividualAttributeID)
                    _tblEventDetail.EventDetailID = ._EventDetailID
                    businessDB.tblEventDetails.edit(_tblEventDetail)
                End If

                ' Copies the description onto the individual record for this attribute tag.
                businessDB.tblIndividualRecords.update_Event_Attribute(._OwnerID, ._EventDetailID, ._EventTag, _tblEventDetail.EventDate, .radcboAddress.Text, .txtDesc.Text)
            End With
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' On the first call add returns the new ID into _IndividualAttributeID, so a later save, such
    ''' as Save after adding a source, edits that row instead of inserting a second one.
    ''' </summary>
    Private Sub updateIndividualAttributes()
        Dim _tblAttribute As New businessInfo.tblIndividualAttributes
        Try
            _tblAttribute.IndividualAttributeID = _IndividualAttributeID
            _tblAttribute.IndividualRecordID = _OwnerID
            _tblAttribute.EventDetailID = _EventDetailID
            _tblAttribute.AttrDescription = _EventTag
            If _IndividualAttributeID = 0 Then
                _IndividualAttributeID = businessDB.tblIndividualAttributes.add(_tblAttribute)
            Else
                businessDB.tblIndividualAttributes.edit(_tblAttribute)
            End If
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' As in frmIndividualEvent, True when the input is acceptable.
    ''' </summary>
    Private Function isRequiredFieldIsNull() As Boolean
        ' Clears the icon left by an earlier failed check, so a fixed choice no longer shows an
        ' error.
        errProvider.SetError(cboEvent, Nothing)
        ' An existing attribute passes even with nothing selected, because its stored _EventID is
        ' nonzero.
        If cboEvent.SelectedItem Is Nothing And _EventID = 0 Then
            errProvider.SetIconAlignment(cboEvent, ErrorIconAlignment.MiddleLeft)
            errProvider.SetError(cboEvent, stSelectOnList)
            Return False
        End If
        ' A blank date is accepted; any other date must pass the same check as an event's.
        If txtDate.Text.Trim <> "" AndAlso Not errProviderDate(txtDate, errProvider, _DateFormat) Then Return False
        Return True
    End Function
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = True)
        ' On a failed check the error icon stays up and nothing is written.
        If Not isRequiredFieldIsNull() Then Exit Sub

        ' updateEventDetails sets _EventDetailID, which updateIndividualAttributes writes.
        updateEventDetails()
        updateIndividualAttributes()

        ' Cleared after saving so a following Cancel leaves without asking.
        main._isChange = False

        ' With exitModule False the record is saved and this screen stays open.
        If Not (exitModule) Then Exit Sub
        ' Nothing else returns to the person's record on save.
        backToIndividualRec()
    End Sub
    Public Sub btnSave_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnSave.Click
        ' Also called by the Yes answer in btnCancel_Click and by Enter in txtDesc, so all three
        ' save paths run the same checks.
        saveCurrentRecord()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Yes saves, No leaves without saving, Cancel stays on the screen.
        If main._isChange Then
            ' Choosing Yes saves through btnSave_Click; if the check fails there the screen stays
            ' open with the error shown.
            Select Case MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                Case Windows.Forms.DialogResult.Yes
                    btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No
                    backToIndividualRec()
            End Select
        Else
            backToIndividualRec()
        End If
    End Sub
    ''' <summary>
    ''' The list refreshed on the person's record matches the kind of row edited: residences or
    ''' other attributes.
    ''' </summary>
    Private Sub backToIndividualRec()
        With frmIndividualRec
            .changeCurrentCaption(language.d(lang, langType.app, "individual_records"))
            If _isResi Then
                .PopulateResi()
            Else
                .PopulateAttributes()
            End If
            .showPersonalInfo()
        End With
    End Sub
    ''' <summary>
    ''' Also reached from a double-click on lstSource; then sender.name is lstSource, so the Else
    ''' branch runs and the edit flag is False, opening the citation read-only.
    ''' </summary>
    Private Sub lnkAddSource_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles lnkAddSource.Click, _
            lnkEditSource.Click, lnkShowSource.Click
        ' Sources, multimedia and new notes belong to _IndividualAttributeID, so the attribute is
        ' saved first.
        If Not isRequiredFieldIsNull() Then Exit Sub
        updateEventDetails()
        updateIndividualAttributes()

        With frmIndividualRec
            ._SourceOwner = SourceOwner.Attribute
            If sender.name = "lnkAddSource" Then
                ' Citation ID 0 asks frmIndividualRec for a new citation, opened editable.
                .showSourceCitation(_IndividualAttributeID, OwnerType.IndAtt, 0, 0, True, txtDate.Enabled)
            Else
                Dim _SourceCitationID As Integer = 0
                ' Edit and Show with an empty list do nothing; the attribute was still saved
                ' above.
                If lstSource.Items.Count <= 0 Then Exit Sub
                Try
                    ' SelectedItems(0) throws when no row is selected, and the catch turns that
                    ' into a hint to pick one.
                    _SourceCitationID = lstSource.SelectedItems(0).tag
                Catch ex As Exception
                    infoProvider(stSelectOnList & " " & tbrSource.HeaderText)
                    Exit Sub
                End Try
                .showSourceCitation(_IndividualAttributeID, OwnerType.IndAtt, _SourceCitationID, 0, sender.name = "lnkEditSource", txtDate.Enabled)
            End If
            ' The caption shows the path attributes >> source citation with the person's name in
            ' brackets.
            .changeCurrentCaption(language.d(lang, langType.app, "individual_records") & " >> " & language.d(lang, langType.app, "attributes") _
                & " >> " & language.d(lang, langType.app, "source_citation") & " (" & frmIndividualRec.cboInd_Name.Text.Trim & ")")
        End With
    End Sub
    ''' <summary>
    ''' As with sources, a double-click on lstMultimedia arrives here and opens the item read-only.
    ''' </summary>
    Private Sub lnkAddMultimedia_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lnkAddMultimedia.Click, _
        lnkEditMultimedia.Click, lnkShowMultimedia.Click
        If Not isRequiredFieldIsNull() Then Exit Sub
        updateEventDetails()
        updateIndividualAttributes()

        With frmIndividualRec
            ._MultimediaOwner = MultimediaOwner.Attribute
            If sender.name = "lnkAddMultimedia" Then
                ' Multimedia ID 0 asks for a new item, linked to this attribute and person.
                .showMultimedia(0, OwnerType.IndAtt, _OwnerID, _IndividualAttributeID, 0, 0, 0, True, txtDate.Enabled)
            Else
                If lstMultimedia.Items.Count <= 0 Then Exit Sub
                Dim _MultimediaID As Integer = 0
                Try
                    _MultimediaID = lstMultimedia.SelectedItems(0).tag
                Catch ex As Exception
                    infoProvider(stSelectOnList & " " & tbrMultimedia.HeaderText)
                    Exit Sub
                End Try
                .showMultimedia(_MultimediaID, OwnerType.IndAtt, _OwnerID, _IndividualAttributeID, 0, 0, 0, sender.name = "lnkEditMultimedia", txtDate.Enabled)
            End If
            .changeCurrentCaption(language.d(lang, langType.app, "individual_records") & " >> " & language.d(lang, langType.app, "attributes") _
                & " >> " & language.d(lang, langType.app, "multimedia") & " (" & frmIndividualRec.cboInd_Name.Text.Trim & ")")
        End With
    End Sub
    Private Sub txtDate_TextChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles radcboAddress.TextChanged, txtDate.TextChanged, txtDesc.TextChanged
        ' Only these three controls mark the record changed; cboEvent is not among them, so
        ' choosing another event alone does not raise the Cancel prompt.
        main._isChange = True
    End Sub
    Private Sub lnkDeleteSource_LinkClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeleteSource.LinkClicked
        Dim _SourceCitationID As Integer = 0
        If lstSource.Items.Count <= 0 Then Exit Sub
        Try
            _SourceCitationID = lstSource.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrSource.HeaderText)
            Exit Sub
        End Try
        ' The list is reloaded only when isDeleted returns True.
        If Not isDeleted("tbl_SourceCitation", "SourceCitationID", _SourceCitationID) Then Exit Sub
        PopulateSourceCitation(lstSource, _IndividualAttributeID, OwnerType.IndAtt)
    End Sub
    Private Sub lnkDeleteMultimedia_LinkClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeleteMultimedia.LinkClicked
        Dim _multimediaLinkID As Integer = 0
        If lstMultimedia.Items.Count <= 0 Then Exit Sub
        Try
            ' The tag is read as a MultimediaLinkID, so the row passed to isDeleted is the link in
            ' tbl_MultimediaLinks, not the multimedia item.
            _multimediaLinkID = lstMultimedia.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrMultimedia.HeaderText)
            Exit Sub
        End Try
        If Not isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", _multimediaLinkID) Then Exit Sub
        populateMultimedia(lstMultimedia, _IndividualAttributeID, OwnerType.IndAtt)
    End Sub
    Private Sub btnAddress_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnAddress.Click
        ' The button toggles the add panel, which opens at the fixed position 17, 26 inside the
        ' form.
        If Not (pnlAddress.Visible) Then
            pnlAddress.Left = 17
            pnlAddress.Top = 26
            pnlAddress.Visible = True
            ' The entry panel of frmAddAddress (residence) or frmAddPlace (attribute) is moved in.
            pnlAddressEntry.Controls.Clear()
            If _isResi Then
                ' Each opening builds a fresh entry form; closing only drops the reference.
                frmAddAddress = New frmAddAddress(OwnerType.IndAtt)
                frmAddAddress.frmAttributes = Me
                pnlAddressEntry.Controls.Add(frmAddAddress.pnlAddressEntry)
            Else
                frmAddPlace = New frmAddPlace(OwnerType.IndAtt)
                frmAddPlace.frmAttributes = Me
                pnlAddressEntry.Controls.Add(frmAddPlace.pnlAddressEntry)
            End If
            pnlAddressEntry.Visible = True
        Else
            pnlAddress.Visible = False
            frmAddPlace = Nothing
            frmAddAddress = Nothing
        End If
    End Sub
    Private Sub btnEvent_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnEvent.Click
        ' Modal: this form waits until frmEvent closes.
        Dim _frmEvent As New frmEvent(OwnerType.IndAtt)
        _frmEvent.frmAttributes = Me
        _frmEvent.ShowDialog()
    End Sub
    Private Sub txtDate_Leave(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtDate.Leave
        Try
            ' A text IsDate accepts is rewritten in _DateFormat; text it rejects, such as a
            ' partial date, is left as typed and only checked.
            If IsDate(txtDate.Text.Trim) Then
                txtDate.Text = DateFormater.Dateformat(_DateFormat, CDate(txtDate.Text.Trim))
            End If
            ' The links are enabled only while the date is valid or blank.
            EnableDisableControls(txtDate.Text.Trim = "" OrElse errProviderDate(txtDate, errProvider, _DateFormat))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub cboEvent_Enter(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cboEvent.Enter, txtDate.Enter, _
        txtDesc.Enter, radcboAddress.Enter, btnSave.Enter, _
        btnCancel.Enter, btnAddress.Enter, btnEvent.Enter
        ' Entering any main field closes the add-place or add-address panel.
        pnlAddress.Visible = False
        frmAddPlace = Nothing
        frmAddAddress = Nothing
    End Sub
    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
        Try
            ' An empty list and a list with nothing selected get different messages.
            If lstMultimedia.Items.Count = 0 Then
                MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
                Exit Sub
            End If
            If lstMultimedia.SelectedItems.Count = 0 Then
                MsgBox(stSelectOnList & " " & tbrMultimedia.Text, MsgBoxStyle.Information)
                Exit Sub
            End If
            ' A name with a backslash is a full path; otherwise the family's folder for its type.
            If InStr(lstMultimedia.SelectedItems(0).subitems(2).text, "\") Then
                ' The path is wrapped in quotes so a name with spaces reaches xdg-open as one
                ' argument.
                Process.Start("xdg-open", """" & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            Else
                ' The folder returned for the type and the current family is joined directly to
                ' the file name.
                Process.Start("xdg-open", """" & getMultimediaDirectory(lstMultimedia.SelectedItems(0).subitems(1).text, appSettings.f("family")) & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub lstSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSource.DoubleClick
        ' A double-click on an empty list is ignored.
        If sender.items.count <= 0 Then Exit Sub
        lnkAddSource_Click(sender, e)
    End Sub
    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkAddMultimedia_Click(sender, e)
    End Sub
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor

            ' Refreshed from the setting each time, so a language chosen elsewhere applies when
            ' this form is next built.
            Globals.lang = appSettings.f("language")
            ' The labels follow _isResi, which the constructor sets before calling this.
            If _isResi Then
                lblEvent.Text = language.d(Globals.lang, langType.app, "resi") & ":"
                lblAddress.Text = language.d(Globals.lang, langType.app, "address") & ":"
                btnAddress.Text = language.d(Globals.lang, langType.app, "add_address") & "..."
            Else
                lblEvent.Text = language.d(Globals.lang, langType.app, "attributes") & ":"
                lblAddress.Text = language.d(Globals.lang, langType.app, "place") & ":"
                btnAddress.Text = language.d(Globals.lang, langType.app, "add_place") & "..."
            End If
            lblDate.Text = language.d(Globals.lang, langType.app, "date") & ":"
            lblDescription.Text = language.d(Globals.lang, langType.app, "description") & ":"
            btnSave.Text = language.d(Globals.lang, langType.app, "save_record")
            btnCancel.Text = language.d(Globals.lang, langType.app, "cancel")
            ' The caption of the add panel repeats the button text, add address or add place.
            XpCaptionPane2.CaptionText = btnAddress.Text
            tbrSource.HeaderText = language.d(Globals.lang, langType.app, "source_citation")
            lnkAddSource.Text = language.d(Globals.lang, langType.app, "add_source_citation")
            lnkEditSource.Text = language.d(Globals.lang, langType.app, "edit")
            ' The Edit, Delete and Show texts are shared by the source, multimedia and note
            ' toolbars.
            lnkEditMultimedia.Text = lnkEditSource.Text
            lnkInd_EditNote.Text = lnkEditSource.Text
            lnkDeleteSource.Text = language.d(Globals.lang, langType.app, "delete")
            lnkDeleteMultimedia.Text = lnkDeleteSource.Text
            lnkInd_DeleteNote.Text = lnkDeleteSource.Text
            lnkShowSource.Text = language.d(Globals.lang, langType.app, "show")
            lnkShowMultimedia.Text = lnkShowSource.Text
            lnkInd_ShowNote.Text = lnkShowSource.Text
            lstMultimedia.Columns("colTitle").Text = language.d(Globals.lang, langType.app, "title")
            lstSource.Columns("Column7").Text = lstMultimedia.Columns("colTitle").Text
            lstSource.Columns("Column5").Text = language.d(Globals.lang, langType.app, "agency")
            lstSource.Columns("Column6").Text = language.d(Globals.lang, langType.app, "source_originator")
            tbrMultimedia.HeaderText = language.d(Globals.lang, langType.app, "multimedia")
            lnkAddMultimedia.Text = language.d(Globals.lang, langType.app, "add_multimedia")
            lnkLoadMultimediaFile.Text = language.d(Globals.lang, langType.app, "load_multimedia_file")
            lstMultimedia.Columns("colType").Text = language.d(Globals.lang, langType.app, "type")
            lstMultimedia.Columns("colFilename").Text = language.d(Globals.lang, langType.app, "filename")
            tbrNotes.HeaderText = language.d(Globals.lang, langType.app, "notes")
            lstNote.Columns("colNote").Text = language.d(Globals.lang, langType.app, "note")
            lnkInd_AddNote.Text = language.d(Globals.lang, langType.app, "add_note")
            ' These messages are kept in fields for the validation, selection and Cancel prompts
            ' used later.
            stErrorLoadingMultimedia = language.d(Globals.lang, langType.err, "error_loading_multimedia")
            stSelectOnList = language.d(Globals.lang, langType.err, "select_on_list")
            stCurrentRecord = language.d(Globals.lang, langType.err, "current_record")
            stExitCurrentModule = language.d(Globals.lang, langType.err, "exit_current_module")
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Restores the cursor even when a lookup fails.
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub lnkInd_DeleteNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_DeleteNote.Click
        Dim _NoteID As Integer = 0
        If lstNote.Items.Count <= 0 Then Exit Sub
        Try
            ' No selection throws here and becomes a hint instead.
            _NoteID = lstNote.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Exit Sub
        End Try
        ' The note list is reloaded only when isDeleted returns True.
        If Not isDeleted("tbl_Notes", "NoteID", _NoteID) Then Exit Sub
        PopulateNotes(lstNote, _IndividualAttributeID, OwnerType.IndAtt)
    End Sub
    Private Sub lnkInd_EditNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_EditNote.Click, lnkInd_ShowNote.Click
        Dim _NoteID As Integer = 0
        If lstNote.Items.Count <= 0 Then Exit Sub
        Dim _rtf As String
        Try
            _NoteID = lstNote.SelectedItems(0).tag
            ' A failure while reading the note text is reported the same way as a missing
            ' selection.
            _rtf = businessDB.tblNotes.GetRTF(_NoteID)
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Exit Sub
        End Try
        ' Edit opens the note editable; Show and a double-click open it read-only.
        Dim _frmNotesEditor As New frmNotesEditor(OwnerType.IndAtt, _rtf, False, _IndividualAttributeID, NotesCategory.public_notes, _NoteID, sender.name = "lnkInd_EditNote")
        ' The editor gets a reference to this form through frmIndividualAttributes.
        _frmNotesEditor.frmIndividualAttributes = Me
        _frmNotesEditor.ShowDialog()
    End Sub
    Private Sub lnkInd_AddNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_AddNote.Click
        Try
            ' A new note needs the attribute saved first so it has an owner ID.
            If Not isRequiredFieldIsNull() Then Exit Sub
            updateEventDetails()
            updateIndividualAttributes()
            ' Note ID 0 and an empty text start a new public note owned by the saved attribute,
            ' opened editable.
            Dim _frmNotesEditor As New frmNotesEditor(OwnerType.IndAtt, "", False, _IndividualAttributeID, NotesCategory.public_notes, 0, True)
            _frmNotesEditor.frmIndividualAttributes = Me
            _frmNotesEditor.ShowDialog()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub lstNote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNote.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        ' Here sender is lstNote, whose name is not lnkInd_EditNote, so the note opens read-only.
        lnkInd_EditNote_Click(sender, e)
    End Sub
    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        ' Enter in the description saves the record instead of adding a new line.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            ' The key event is passed on as the click's EventArgs, so the save runs the same
            ' validation as the Save button.
            btnSave_Click(sender, e)
        End If
    End Sub

End Class

' Loads and edits one family record's events, source citations, multimedia and notes on the family
' form. populateFamily_Info clears the two event entry groups and then fills each list for the
' current family record, expanding a list's pane only when it has rows. The link handlers share
' one pattern: validate with isRequiredFieldIsNull, save pending edits when main._isChange is set,
' read the selected row's Tag as a record ID, then open an editor or delete the row and reload its
' list. Choosing a partner in cboPartners sets _IndividualRecordID and _FamilyRecordID and
' triggers a full reload. Focus handlers on the two event groups set _isMarriageEvent and iSel to
' mark which group is active.
Imports EvvoLin.businessDB
Imports SteepValley.Windows.Forms.ThemedControls
Partial Public Class frmFamilyInfo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills lstIndEvents with every event of the current family record, keyed by FamilyEventID,
    ''' then rewrites each row's description and date text in place.
    ''' </summary>
    Public Sub populateEvents()
        Dim ds As New DataSet
        Dim col() As String
        Dim liEvents As Short
        Try
            ds = tblFamilyEvents.Event_Sel(_familyrecordid, MarriageEvent.all_events)
            col = New String() {"Description", "EventDate", "Address", "CauseOfEvent", "Tag"}
            populateGlacialList(lstIndEvents, col, "FamilyEventID", ds, True)
            For liEvents = 0 To lstIndEvents.Items.Count - 1
                ' SubItems(4) is the Tag column, the fifth entry in col. Rows tagged "EVEN" or with
                ' an empty tag keep their stored description; any other tag is replaced with the
                ' localized text looked up by the lowercased tag.
                If lstIndEvents.Items(liEvents).SubItems(4).Text <> "" AndAlso lstIndEvents.Items(liEvents).SubItems(4).Text.ToUpper <> "EVEN" Then
                    lstIndEvents.Items(liEvents).SubItems(0).Text = d(lang, langType.app, LCase(lstIndEvents.Items(liEvents).SubItems(4).Text))
                End If
                ' Converts the stored date text in column 1 through
                ' DateFormater.getCurrentSystemDate.
                lstIndEvents.Items(liEvents).SubItems(1).Text = DateFormater.getCurrentSystemDate(lstIndEvents.Items(liEvents).SubItems(1).Text)
            Next
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the list can be left partly filled or partly
            ' rewritten.
            log(ex)
        Finally
            ' If Event_Sel throws, ds still holds the DataSet created at declaration, so this
            ' Dispose always has an object to act on.
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Copies the fields of the events of one MarriageEvent type into the given controls. Each row
    ''' overwrites the same controls, so when several rows come back the last row's values are the
    ''' ones left showing. The row's Tag and Description are also stored in _Tag and _Description.
    ''' </summary>
    Public Function populateEvents( _
                            ByVal cboEvent As MTGCComboBox, _
                            ByVal txtDate As TextBox, _
                            ByVal txtCauseofEvent As TextBox, _
                            ByVal cboAddress As MTGCComboBox, _
                            ByVal txtFamilyEventID As TextBox, _
                            ByVal FamilyRecordID As Integer, _
                            ByVal MarriageEvent As MarriageEvent)

        Dim ds As New DataSet
        Dim r As DataRow
        Dim iPlaceID As Integer

        Try
            ds = tblFamilyEvents.Event_Sel(FamilyRecordID, MarriageEvent)
            For Each r In ds.Tables(0).Rows

                ' The FamilyEventID goes in the text box's Text and the EventDetailID in its Tag,
                ' so one control carries both keys.
                txtFamilyEventID.Text = r("FamilyEventID")
                txtFamilyEventID.Tag = r("EventDetailID")
                _Tag = r.Item("Tag")

                ' Tag handling matches the list version: an empty or "EVEN" tag shows the stored
                ' description, and any other tag shows the localized text for the lowercased tag.
                If _Tag <> "" Then
                    If _Tag.ToUpper <> "EVEN" Then
                        cboEvent.SelectedText = d(lang, langType.app, LCase(_Tag))
                    Else
                        cboEvent.SelectedText = r.Item("Description".Trim)
                    End If
                Else
                    cboEvent.SelectedText = r.Item("Description".Trim)
                End If

                _Description = r.Item("Description".Trim)
                ' cboEvent.Tag keeps the EventID, separate from the displayed text.
                cboEvent.Tag = r("EventID")

                txtDate.Text = DateFormater.getCurrentSystemDate(r.Item("EventDate"))
                ' The configured date format is kept in txtDate.Tag next to the converted date.
                txtDate.Tag = appSettings.f("dateformat")

                ' A null cause becomes an empty string; a null PlaceID becomes 0.
                txtCauseofEvent.Text = IIf(IsDBNull(r("CauseOfEvent")), "", r("CauseOfEvent"))

                iPlaceID = IIf(IsDBNull(r("PlaceID")), 0, r("PlaceID"))
                ' get cbo address to place info
                cboAddress.Tag = iPlaceID
                ' The address text is set only for a positive PlaceID; with PlaceID 0 only the Tag
                ' changes and the combo keeps its current text.
                If iPlaceID > 0 Then
                    cboAddress.SelectedText = r.Item("Address".Trim)
                End If

            Next
        Catch ex As Exception
            log(ex)
        Finally
            ds.Dispose()
            ds = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the whole family view. If the family record ID is 0 it returns right after clearing
    ''' the entry controls, and the four lists keep their previous contents.
    ''' </summary>
    Public Sub populateFamily_Info()

        clearComponents()

        If _familyrecordid = 0 Then Exit Sub

        populateEvents()

        ' Collapses the events pane when the list is empty and expands it otherwise. The same rule
        ' repeats below for sources, multimedia and notes.
        If lstIndEvents.Items.Count = 0 Then
            If tbrIndEvents.IsExpanded Then
                tbrIndEvents.IsExpanded = False
            End If
        Else
            If tbrIndEvents.IsExpanded = False Then
                tbrIndEvents.IsExpanded = True
            End If
        End If

        populateSourceCitation(lstIndSource, _familyrecordid, OwnerType.FamRec)
        If lstIndSource.Items.Count = 0 Then
            If tbrIndSource.IsExpanded Then
                tbrIndSource.IsExpanded = False
            End If
        Else
            If tbrIndSource.IsExpanded = False Then
                tbrIndSource.IsExpanded = True
            End If
        End If

        businessRules.populateMultimedia(lstMultimedia, _familyrecordid, OwnerType.FamRec)
        If lstMultimedia.Items.Count = 0 Then
            If tbrIndMultimedia.IsExpanded Then
                tbrIndMultimedia.IsExpanded = False
            End If
        Else
            If tbrIndMultimedia.IsExpanded = False Then
                tbrIndMultimedia.IsExpanded = True
            End If
        End If

        ' Visual Basic identifiers are case-insensitive, so _FamilyRecordID here is the same field
        ' as _familyrecordid above.
        businessRules.populateNotes(lstNote, _FamilyRecordID, OwnerType.FamRec)
        If lstNote.Items.Count = 0 Then
            If tbrIndNotes.IsExpanded Then
                tbrIndNotes.IsExpanded = False
            End If
        Else
            If tbrIndNotes.IsExpanded = False Then
                tbrIndNotes.IsExpanded = True
            End If
        End If


    End Sub


    ''' <summary>
    ''' Reloads only the multimedia list for this family record, with title, format and file columns
    ''' keyed by MultimediaLinkID. It has no Try block, so a load error propagates to the caller.
    ''' </summary>
    Public Sub PopulateMultimedia()
        Dim col() As String

        col = New String() {"title", "format", "file"}
        Dim ds As New DataSet
        ds = tblMultimediaLinks.Multimedia_Sel(OwnerType.FamRec, _FamilyRecordID)
        PopulateGlacialList(lstMultimedia, col, "MultimediaLinkID", ds, True)
        ds.Dispose()
        ds = Nothing
    End Sub

    ''' <summary>
    ''' Returns True when the form passes validation and False otherwise, despite its name. Every
    ''' caller exits on False.
    ''' </summary>
    Private Function isRequiredFieldIsNull() As Boolean
        ' The first event's date is checked only when cboMarriage1 has a selection above index 0.
        ' The second event's date is checked whenever its text is non-blank, and it gets no error
        ' icon setup here.
        If cboMarriage1.SelectedIndex > 0 Then
            ' errProviderDate checks the text box against _DateFormat.
            If Not errProviderDate(txtDate1, errProvider, _DateFormat) Then
                errProvider.SetIconAlignment(txtDate1, ErrorIconAlignment.MiddleLeft)
                errProvider.SetError(txtDate1, d(lang, langType.app, "invalid_date"))
                errProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
                Return False
            End If
        End If

        If txtDate2.Text.Trim <> "" Then
            If Not errProviderDate(txtDate2, errProvider, _DateFormat) Then
                Return False
            End If
        End If

        ' Clears any earlier partner error first, so a corrected field does not keep its icon from
        ' a previous check.
        errProvider.SetError(cboPartners, Nothing)
        ' A blank partner sets an error icon on the right of the combo and also shows an info
        ' message with the localized "is required" text.
        If cboPartners.Text.Trim = "" Then
            errProvider.SetError(cboPartners, lblPartners.Text + " is required!")
            errProvider.SetIconAlignment(cboPartners, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
            infoProvider(lblPartners.Text + " " + d(lang, langType.err, "is_required"))
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Serves both the edit and show links. The sender's name decides whether showEvents is called
    ''' with True (edit) or False (show).
    ''' </summary>
    Private Sub lnkInd_EditEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    lnkInd_EditEvents.Click, lnkInd_ShowEvents.Click

        If lstIndEvents.Items.Count <= 0 Then Exit Sub
        If Not isRequiredFieldIsNull() Then Exit Sub

        ' Pending form changes are saved through btnSave_Click before the event editor opens.
        If main._isChange = True Then btnSave_Click(sender, e)

        Try
            ' SelectedItems(0) throws when no row is selected. The Catch turns that into a prompt
            ' to select a row in the events list.
            _FamilyEventID = lstIndEvents.SelectedItems(0).tag
            ' The tag text is read from the row at LastSelectedIndex, column 4.
            _Tag = lstIndEvents.Items(lstIndEvents.LastSelectedIndex).SubItems(4).Text
        Catch ex As Exception
            infoProvider(stSelectOnList + " " + tbrIndEvents.HeaderText)
            Exit Sub
        End Try

        IndiFamClass.changeCurrentCaption(XpCaptionPane1, stMarriageInformation + " >> " + lblEvent.Text + " (" + _currentName + ")")
        _Tag = String.Empty

        If sender.name = "lnkInd_EditEvents" Then
            showEvents(_FamilyEventID, _FamilyRecordID, True)
        Else
            showEvents(_FamilyEventID, _FamilyRecordID, False)
        End If

    End Sub


    ''' <summary>
    ''' Deletes the selected event. The list is reloaded and _FamilyEventID is reset only when
    ''' isDeleted returns True; otherwise both stay as they were.
    ''' </summary>
    Private Sub lnkInd_DeleteEvents_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteEvents.LinkClicked
        If lstIndEvents.Items.Count <= 0 Then Exit Sub
        Try
            _FamilyEventID = lstIndEvents.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList + " " + tbrIndEvents.HeaderText)
            Exit Sub
        End Try

        If Not isDeleted("tbl_FamilyEvents", "FamilyEventID", _FamilyEventID, True) Then Exit Sub
        populateEvents()
        _FamilyEventID = 0
    End Sub

    ''' <summary>
    ''' Opens the multimedia editor with ID 0 for a new item. The item is linked to this family
    ''' record and to the current _FamilyEventID.
    ''' </summary>
    Private Sub lnkInd_AddMultimedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    lnkInd_AddMultimedia.Click

        If Not isRequiredFieldIsNull() Then Exit Sub

        If main._isChange = True Then btnSave_Click(sender, e)

        IndiFamClass.changeCurrentCaption(XpCaptionPane1, stMarriageInformation + " >> " + tbrIndMultimedia.HeaderText + " (" + _currentName + ")")

        ' The owner fields are set before the editor opens, marking the family record as the
        ' owner.
        _MultimediaOwner = MultimediaOwner.Family
        _OwnerType = OwnerType.FamRec

        If sender.name = "lnkInd_AddMultimedia" Then
            showMultimedia(0, OwnerType.FamRec, _FamilyRecordID, _FamilyEventID, 0, 0, True, True)
        Else

            ' When another sender reaches this handler, a selected row whose Tag is Nothing or 0
            ' is refused with a prompt.
            If lstMultimedia.SelectedItems(0).tag Is Nothing Or lstMultimedia.SelectedItems(0).tag = 0 Then
                infoProvider(stSelectOnList + " " + tbrIndMultimedia.HeaderText)
                Exit Sub
            End If

            showMultimedia(lstMultimedia.SelectedItems(0).tag, OwnerType.FamRec, _FamilyRecordID, _FamilyEventID, 0, 0, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Serves both the edit and show links. The selected row's Tag becomes iID, and the seventh
    ''' argument to showMultimedia is True for edit and False for show.
    ''' </summary>
    Private Sub lnkInd_EditMultimedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    lnkInd_EditMultimedia.Click, lnkInd_ShowMultimedia.Click

        If Not isRequiredFieldIsNull() Then Exit Sub

        If main._isChange = True Then btnSave_Click(sender, e)

        _MultimediaOwner = MultimediaOwner.Family
        _OwnerType = OwnerType.FamRec

        Dim iID As Integer

        If sender.name = "lnkInd_AddMultimedia" Then
            showMultimedia(0, OwnerType.FamRec, _FamilyRecordID, _FamilyEventID, 0, 0, True, True)
        Else
            iID = 0

            ' An empty list exits silently. With rows but no selection, the Catch below shows a
            ' prompt instead.
            If lstMultimedia.Items.Count <= 0 Then Exit Sub
            Try
                iID = lstMultimedia.SelectedItems(0).tag
            Catch ex As Exception
                infoProvider(stSelectOnList + " " + tbrIndMultimedia.HeaderText)
                Exit Sub
            End Try

            If sender.name = "lnkInd_EditMultimedia" Then
                showMultimedia(iID, OwnerType.FamRec, _FamilyRecordID, _FamilyEventID, 0, 0, True, True)
            Else
                showMultimedia(iID, OwnerType.FamRec, _FamilyRecordID, _FamilyEventID, 0, 0, False, True)
            End If
        End If
        ' The caption is set after showMultimedia returns here, whereas the add handler sets it
        ' before opening the editor.
        IndiFamClass.changeCurrentCaption(XpCaptionPane1, stMarriageInformation + " >> " + tbrIndMultimedia.HeaderText + " (" + _currentName + ")")

    End Sub


    ''' <summary>
    ''' Deletes the selected multimedia link and reloads the list through PopulateMultimedia only
    ''' when isDeleted confirms the delete.
    ''' </summary>
    Private Sub lnkInd_DeleteMultimedia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteMultimedia.LinkClicked
        If lstMultimedia.Items.Count <= 0 Then Exit Sub
        Try
            _MultimediaLinkID = lstMultimedia.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList + " " + tbrIndMultimedia.HeaderText)
            Exit Sub
        End Try

        If Not isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", _MultimediaLinkID, True) Then Exit Sub
        PopulateMultimedia()
        _MultimediaLinkID = 0
    End Sub

    ''' <summary>
    ''' Validation and the pending save both run before the empty-list check, so they happen even
    ''' when there is no source to open.
    ''' </summary>
    Private Sub lnkInd_EditSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    lnkInd_EditSource.Click, lnkInd_ShowSource.Click

        If Not isRequiredFieldIsNull() Then Exit Sub

        If main._isChange = True Then btnSave_Click(sender, e)

        Dim iID As Integer = 0
        If lstIndSource.Items.Count <= 0 Then Exit Sub
        ' _SourceOwner is set before the selection is read, so it changes even when the user is
        ' then asked to pick a row.
        _SourceOwner = SourceOwner.FamilySource
        Try
            iID = lstIndSource.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList + " " + tbrIndSource.HeaderText)
            Exit Sub
        End Try
        IndiFamClass.changeCurrentCaption(XpCaptionPane1, stMarriageInformation + " >> " + tbrIndSource.HeaderText + " (" + _currentName + ")")

        ' The fifth argument to showSourceCitation is True for the edit link and False for the
        ' show link.
        If sender.name = "lnkInd_EditSource" Then
            showSourceCitation(_FamilyRecordID, OwnerType.FamRec, iID, 0, True, True)
        Else
            showSourceCitation(_FamilyRecordID, OwnerType.FamRec, iID, 0, False, True)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected source citation. The ID lives only in a local variable, unlike the
    ''' event and multimedia deletes, which use form fields.
    ''' </summary>
    Private Sub lnkInd_DeleteSource_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteSource.LinkClicked
        Dim iID As Integer = 0
        If lstIndSource.Items.Count <= 0 Then Exit Sub
        Try
            iID = lstIndSource.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList + " " + tbrIndSource.HeaderText)
            Exit Sub
        End Try

        If Not isDeleted("tbl_SourceCitation", "SourceCitationID", iID, True) Then Exit Sub

        populateSourceCitation(lstIndSource, _FamilyRecordID, OwnerType.FamRec)
        iID = 0
    End Sub


    ''' <summary>
    ''' The selected partner item exposes col2 as the individual record ID and col3 as the family
    ''' record ID. The reload runs even when nothing is selected, and then it uses the IDs already
    ''' held.
    ''' </summary>
    Private Sub cboPartners_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPartners.SelectedIndexChanged
        If cboPartners.SelectedItem IsNot Nothing Then
            _IndividualRecordID = cboPartners.SelectedItem.col2
            _FamilyRecordID = cboPartners.SelectedItem.col3
        End If
        populateFamily_Info()
    End Sub

    ''' <summary>
    ''' Toggles the address panel. Opening creates a frmAddPlace, gives it a back-reference to this
    ''' form, and moves its pnlAddressEntry into this form's pnlAddressEntry, docked to fill.
    ''' Closing disposes that borrowed panel and the frmAddPlace.
    ''' </summary>
    Private Sub lnkAddressMgmt_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddressMgmt.LinkClicked
        If pnlAddress.Visible = False Then
            pnlAddress.Visible = True
            pnlAddress.Left = 63
            pnlAddress.Top = 6
            frmAddPlace = New frmAddPlace(OwnerType.FamRec, False)
            frmAddPlace.pnlAddressEntry.Visible = True
            frmAddPlace.frmFamilyInfo = Me
            frmAddPlace.pnlAddressEntry.Dock = System.Windows.Forms.DockStyle.Fill
            pnlAddressEntry.Controls.Add(frmAddPlace.pnlAddressEntry)
            pnlAddressEntry.Visible = True
        Else
            pnlAddress.Visible = False
            If frmAddPlace IsNot Nothing Then
                frmAddPlace.pnlAddressEntry.Dispose()
                frmAddPlace.Dispose()
            End If
            frmAddPlace = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Entering the partner combo hides the address panel and drops the frmAddPlace reference. The
    ''' next click on lnkAddressMgmt then takes the open branch and builds a new one.
    ''' </summary>
    Private Sub cboPartners_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPartners.Enter
        pnlAddress.Visible = False
        frmAddPlace = Nothing
    End Sub


    Private Sub cboMarriage1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    cboMarriage1.Enter, cboAddress1.Enter, txtDate1.Enter, txtCauseOfEvent1.Enter

        pnlAddress.Visible = False
        frmAddPlace = Nothing
    End Sub

    ''' <summary>
    ''' Any control of the first event group receiving focus marks that group as active:
    ''' _isMarriageEvent becomes True and iSel becomes 1. All four controls are shown in white on
    ''' steel blue, and these handlers never restore the colours.
    ''' </summary>
    Private Sub cboMarriage1_gotfocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cboMarriage1.GotFocus, cboAddress1.GotFocus, txtDate1.GotFocus, txtCauseOfEvent1.GotFocus

        _isMarriageEvent = True

        cboMarriage1.BackColor = System.Drawing.Color.SteelBlue
        txtDate1.BackColor = System.Drawing.Color.SteelBlue
        txtCauseOfEvent1.BackColor = System.Drawing.Color.SteelBlue
        cboAddress1.BackColor = System.Drawing.Color.SteelBlue

        cboMarriage1.ForeColor = System.Drawing.Color.White
        txtDate1.ForeColor = System.Drawing.Color.White
        txtCauseOfEvent1.ForeColor = System.Drawing.Color.White
        cboAddress1.ForeColor = System.Drawing.Color.White

        pnlAddress.Visible = False
        frmAddPlace = Nothing
        iSel = 1
    End Sub

    Private Sub cboMarriage2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    cboMarriage2.Enter, cboAddress2.Enter, txtDate2.Enter, txtCauseOfEvent2.Enter

        pnlAddress.Visible = False
        frmAddPlace = Nothing
    End Sub

    ''' <summary>
    ''' The second event group mirrors the first: _isMarriageEvent becomes False and iSel becomes 2.
    ''' </summary>
    Private Sub cboMarriage2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboMarriage2.GotFocus, cboAddress2.GotFocus, txtDate2.GotFocus, txtCauseOfEvent2.GotFocus
        _isMarriageEvent = False

        cboMarriage2.BackColor = System.Drawing.Color.SteelBlue
        txtDate2.BackColor = System.Drawing.Color.SteelBlue
        txtCauseOfEvent2.BackColor = System.Drawing.Color.SteelBlue
        cboAddress2.BackColor = System.Drawing.Color.SteelBlue

        cboMarriage2.ForeColor = System.Drawing.Color.White
        txtDate2.ForeColor = System.Drawing.Color.White
        txtCauseOfEvent2.ForeColor = System.Drawing.Color.White
        cboAddress2.ForeColor = System.Drawing.Color.White

        pnlAddress.Visible = False
        frmAddPlace = Nothing
        iSel = 2
    End Sub


    ''' <summary>
    ''' Resets both event entry groups. ID text and tags become 0, and date tags and all text fields
    ''' become empty. SelectedText is also cleared, but only on cboMarriage1.
    ''' </summary>
    Private Sub clearComponents()
        With Me
            .errProvider.SetError(.cboPartners, Nothing)
            .txtFamilyEventID1.Text = 0
            .txtFamilyEventID1.Tag = 0

            .txtFamilyEventID2.Text = 0
            .txtFamilyEventID2.Tag = 0

            .cboMarriage1.Tag = 0
            .cboMarriage1.Text = String.Empty
            .cboMarriage1.SelectedText = String.Empty
            .cboMarriage2.Tag = 0
            .cboMarriage2.Text = String.Empty
            .txtDate1.Text = String.Empty
            .txtDate1.Tag = String.Empty
            .txtDate2.Text = String.Empty
            .txtDate2.Tag = String.Empty
            .txtCauseOfEvent1.Text = String.Empty
            .txtCauseOfEvent2.Text = String.Empty
            .cboAddress1.Text = String.Empty
            .cboAddress2.Text = String.Empty


        End With
    End Sub


    ''' <summary>
    ''' Opens the master source dialog modally with a wait cursor. The Finally block restores the
    ''' cursor and disposes the dialog even when it throws.
    ''' </summary>
    Private Sub lnkManageMasterSource_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkManageMasterSource.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Try
            frmMasterSource = New frmMasterSource(OwnerType.FamRec)
            frmMasterSource.ShowDialog()
        Finally
            Me.Cursor = Cursors.Default
            If frmMasterSource IsNot Nothing Then frmMasterSource.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the marriage panel and the four list panes together; with no argument they
    ''' are all shown.
    ''' </summary>
    Public Sub MarriageInfo_Visibility(Optional ByVal isVisible As Boolean = True)
        pnlMarriageInfo.Visible = isVisible
        tbrIndEvents.Visible = isVisible
        tbrIndSource.Visible = isVisible
        tbrIndMultimedia.Visible = isVisible
        tbrIndNotes.Visible = isVisible
    End Sub


End Class

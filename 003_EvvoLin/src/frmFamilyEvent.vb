' Edits one family event. The constructor fills the event and place lists, can pin the event type
' from a tag, and, for an existing family event ID, loads its fields and its source citation,
' multimedia and notes lists. Saving runs a fixed chain: isRequiredFieldIsNull validates,
' updateEventDetails writes the event-detail row and the family record's event fields, and
' updateFamilyEvents writes the family-event row that points at that detail. The same chain runs
' before the source, multimedia and add-note editors open, so they receive a stored
' _FamilyEventID. Private ID fields carry state between these steps, and backToFamilyRec refreshes
' the parent frmFamilyInfo.
Imports GlacialComponents.Controls
Imports WinFamily.WFEnumerations
Imports WinFamily.Global_Constants
Public Class frmFamilyEvent
    ''' <summary>
    ''' Must be assigned by the caller: backToFamilyRec and the source and multimedia handlers use
    ''' it without a Nothing check.
    ''' </summary>
    Public frmFamilyInfo As frmFamilyInfo
    ''' <summary>
    ''' Non-Nothing only while the embedded place panel is open; btnAddress_Click creates it and
    ''' releaseAddPlace disposes it.
    ''' </summary>
    Public frmAddPlace As frmAddPlace = Nothing

    ''' <summary>
    ''' Family record ID, taken from the constructor or overwritten by PopulateEvents; it becomes
    ''' FamilyRecordID and the target of update_Event.
    ''' </summary>
    Private _OwnerID As Integer
    ''' <summary>
    ''' This default is replaced in the constructor by the OwnerType argument, whose own default is
    ''' None.
    ''' </summary>
    Private _OwnerType As OwnerType = OwnerType.FamEve
    ''' <summary>
    ''' Written only by updateEventDetails (a new row ID or the one looked up for this family event)
    ''' and read by updateFamilyEvents, so the two must run in that order.
    ''' </summary>
    Private _EventDetailID As Integer
    ''' <summary>
    ''' Zero means no family-event row exists yet; updateFamilyEvents then adds one and stores its
    ''' ID, so later saves become edits.
    ''' </summary>
    Private _FamilyEventID As Integer
    ''' <summary>
    ''' Together with _Description, used when cboEvent has only text and no SelectedItem; a nonzero
    ''' value also satisfies the required-event check.
    ''' </summary>
    Private _EventID As Integer = 0
    ''' <summary>
    ''' Passed to update_Event and checked by backToFamilyRec to decide whether the parent's family
    ''' info is repopulated.
    ''' </summary>
    Private _EventTag As String = String.Empty
    Private _AddressID As Integer = 0
    ''' <summary>
    ''' Guards cboDateFormat_SelectedIndexChanged until the constructor has filled the lists.
    ''' </summary>
    Private _isRunning As Boolean = False
    ''' <summary>
    ''' Set by updateEventDetails; every caller of the save chain tests it and skips
    ''' updateFamilyEvents after a failed detail write.
    ''' </summary>
    Private _detailSaveFailed As Boolean = False
    ''' <summary>
    ''' Read once when the form is created; used both to display dates and to convert them back
    ''' before storing.
    ''' </summary>
    Private _DateFormat As String = appSettings.f("dateformat").ToString
    Private _Description As String = String.Empty
    Private _NotesCategory As NotesCategory = NotesCategory.public_notes
    Public _SharedSourceID As Integer
    Private lang As String = appSettings.f("language")

    ''' <summary>
    ''' These message strings are filled by langSettings, which the constructor calls before any
    ''' handler can show them.
    ''' </summary>
    Private stErrorLoadingMultimedia As String
    Private stSelectOnList As String
    Private stCurrentRecord As String
    Private stExitCurrentModule As String
    ''' <summary>
    ''' Setup order matters: InitializeComponent creates the controls that langSettings labels, and
    ''' the lists are filled before a tag or stored record sets their text.
    ''' </summary>
    Sub New(Optional ByVal FamilyEventID As Integer = 0, Optional ByVal OwnerID As Integer = 0, Optional ByVal OwnerType As OwnerType = OwnerType.None, Optional ByVal _Tag As String = "", Optional ByVal isEditable As Boolean = True)

        InitializeComponent()
        langSettings()
        _OwnerID = OwnerID
        _OwnerType = OwnerType
        _FamilyEventID = FamilyEventID
        clearIndividualEvent()
        ' Fills the event combo; SelectedItem entries expose col1, col2 and col3, which the save
        ' methods read.
        businessDB.tblFamilyEvents.Event_Sel(cboEvent, MarriageEvent.all_events, 0)
        PopulatePlace(cboAddress)
        _isRunning = True
        _EventTag = _Tag
        ' A non-blank tag fixes the event type: the event row is looked up, its description and ID
        ' are kept as fallbacks, and the combo is locked.
        If Not _Tag.Trim = "" Then
            Dim [EVENT] As New businessInfo.tblEvents
            [EVENT] = businessDB.tblEvents.sel(_Tag)
            cboEvent.Text = [EVENT].Description
            _Description = [EVENT].Description
            _EventID = [EVENT].EventID
            cboEvent.Enabled = False
        End If
        ' Loading an existing event overwrites _OwnerID with the stored FamilyRecordID, so for
        ' existing events the OwnerID argument is replaced.
        If FamilyEventID > 0 Then
            PopulateEvents(FamilyEventID)
            PopulateSourceCitation(lstSource, FamilyEventID, OwnerType.FamEve)
            populateMultimedia(lstMultimedia, FamilyEventID, OwnerType.FamEve)
            PopulateNotes(lstNote, FamilyEventID, OwnerType.FamEve)
        End If
        ' Setting control text above fires cboEvent_TextChanged, so the dirty flag is cleared only
        ' after all loading is done.
        _isChange = False
        lockObject(Panel3, isEditable)
    End Sub

    ''' <summary>
    ''' Copies one stored family event into the fields and controls. On error the message goes to
    ''' errProvider and the controls stay partly filled.
    ''' </summary>
    Private Sub PopulateEvents(ByVal FamilyEventID As Integer)
        Dim FamEvent As New businessInfo.tblFamilyEvents
        Try
            FamEvent = businessDB.tblFamilyEvents.sel(FamilyEventID)
            With Me
                .cboEvent.Enabled = False
                ._OwnerID = FamEvent.FamilyRecordID
                ._EventID = FamEvent.EventID
                ._AddressID = FamEvent.PlaceID
                ._EventTag = FamEvent.Tag
                ._Description = FamEvent.Description
                ' For tag EVEN the stored description is shown; any other tag is passed as the key
                ' to language.d for the combo text.
                If Not FamEvent.Tag = "EVEN" Then
                    .cboEvent.Text = language.d(Globals.lang, langType.app, FamEvent.Tag, False)
                Else
                    .cboEvent.Text = FamEvent.Description
                End If

                ' A value IsDate accepts is reformatted with _DateFormat. Other non-blank text
                ' gets the english texts for the keys BEF, AFT, ABT, BET and AND swapped for the
                ' current language's, then is uppercased. Blank or Nothing is shown unchanged.
                If IsDate(FamEvent.EventDate) Then
                    .txtDate.Text = DateFormater.Dateformat(_DateFormat, FamEvent.EventDate)
                Else
                    If Not IsNothing(FamEvent.EventDate) AndAlso Not FamEvent.EventDate.ToString.Trim = String.Empty Then
                        'para sa approximated date
                        FamEvent.EventDate = Replace(FamEvent.EventDate.ToString.Trim, language.d("english", langType.app, "BEF", True), language.d(Globals.lang, langType.app, "BEF", False))
                        FamEvent.EventDate = Replace(FamEvent.EventDate.ToString.Trim, language.d("english", langType.app, "AFT", True), language.d(Globals.lang, langType.app, "AFT", False))
                        FamEvent.EventDate = Replace(FamEvent.EventDate.ToString.Trim, language.d("english", langType.app, "ABT", True), language.d(Globals.lang, langType.app, "ABT", False))
                        FamEvent.EventDate = Replace(FamEvent.EventDate.ToString.Trim, language.d("english", langType.app, "BET", True), language.d(Globals.lang, langType.app, "BET", False))
                        FamEvent.EventDate = Replace(FamEvent.EventDate.ToString.Trim, language.d("english", langType.app, "AND", True), language.d(Globals.lang, langType.app, "AND", False))
                        .txtDate.Text = FamEvent.EventDate.ToUpper
                    Else
                        .txtDate.Text = FamEvent.EventDate
                    End If
                End If
                .txtCauseofEvent.Text = FamEvent.CauseOfEvent
                .txtDesc.Text = FamEvent.EventDetailDesc
                .cboAddress.Text = FamEvent.Address
            End With
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        Finally
            FamEvent = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Clears the error marker and four inputs; txtCauseofEvent is not cleared here.
    ''' </summary>
    Private Sub clearIndividualEvent()
        With Me
            .errProvider.SetError(.cboEvent, Nothing)
            .cboEvent.Text = String.Empty
            .txtDate.Text = String.Empty
            .txtDesc.Text = String.Empty
            .cboAddress.Text = String.Empty
        End With
    End Sub
    ''' <summary>
    ''' Only LinkLabels in the three toolbars change; other controls in them keep their state.
    ''' txtDate_LostFocus uses this to block sub-record links while the date is invalid.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal bool As Boolean)
        Dim o As Control
        For Each o In tbrSource.Controls
            If TypeOf o Is LinkLabel Then
                o.Enabled = bool
            End If
        Next
        For Each o In tbrMultimedia.Controls
            If TypeOf o Is LinkLabel Then
                o.Enabled = bool
            End If
        Next
        For Each o In tbrNotes.Controls
            If TypeOf o Is LinkLabel Then
                o.Enabled = bool
            End If
        Next
    End Sub
    ''' <summary>
    ''' Converts the displayed date back through DateformatReverse and stores the result whether or
    ''' not it parses, so approximate date text is saved as returned.
    ''' </summary>
    Private Sub updateEventDetails()
        Dim dateOpen As String = DateFormater.DateformatReverse(_DateFormat, txtDate.Text)
        Dim EventDate As String
        If IsDate(dateOpen) Then
            EventDate = dateOpen
        Else
            EventDate = dateOpen
        End If

        Dim EventDetail As New businessInfo.tblEventDetails
        Try
            ' Reset first so a failure from an earlier call does not block this save.
            _detailSaveFailed = False
            With Me
                EventDetail.EventDetailDesc = .txtDesc.Text
                EventDetail.EventDate = EventDate
                EventDetail.DateFormat = _DateFormat
                EventDetail.CauseOfEvent = .txtCauseofEvent.Text
                ' Without a selection the event ID and type come from _EventID and _Description,
                ' which the constructor or PopulateEvents set.
                If .cboEvent.SelectedItem Is Nothing Then
                    EventDetail.EventID = ._EventID
                    EventDetail.EventType = ._Description
                Else
                    EventDetail.EventID = CType(.cboEvent.SelectedItem.col2, Integer)
                    EventDetail.EventType = CType(.cboEvent.SelectedItem.col1, String)
                End If
                ' Typed place text that matches no list item leaves SelectedItem Nothing, so the
                ' previous _AddressID (0 for a new event) is stored, while update_Event below
                ' still gets the raw cboAddress.Text.
                If Me.cboAddress.SelectedItem Is Nothing Then
                    EventDetail.PlaceID = ._AddressID
                Else
                    EventDetail.PlaceID = CType(.cboAddress.SelectedItem.col2, Integer)
                End If
                ' A new event adds a detail row and keeps its returned ID; an existing one looks
                ' up its detail ID from the family event and edits that row in place.
                If ._FamilyEventID = 0 Then
                    ._EventDetailID = businessDB.tblEventDetails.add(EventDetail, False)
                Else
                    ._EventDetailID = businessDB.tblFamilyEvents.EventDetails_Sel(._FamilyEventID)
                    EventDetail.EventDetailID = ._EventDetailID
                    businessDB.tblEventDetails.edit(EventDetail, False)
                End If
                'update the family record dynamic fields
                businessDB.tblFamilyRecords.update_Event(._OwnerID, ._EventDetailID, _EventTag, EventDetail.EventDate, cboAddress.Text, txtDesc.Text)
            End With
        Catch ex As Exception
            ' Marks the failure so the caller stops before writing a family-event row that points
            ' at a missing detail.
            _detailSaveFailed = True
            BusinessRules.errProvider(ex.Message)
        Finally
            EventDetail = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Links the family record to the detail row written just before. Errors are reported but set
    ''' no flag, so callers carry on with the current _FamilyEventID.
    ''' </summary>
    Private Sub updateFamilyEvents()
        Dim FamEvent As New businessInfo.tblFamilyEvents
        Dim note As New businessInfo.tblNotes
        Try
            With Me
                FamEvent.FamilyEventID = ._FamilyEventID
                FamEvent.FamilyRecordID = ._OwnerID
                FamEvent.EventDetailID = ._EventDetailID
                ' Without a combo selection the stored description falls back to _EventTag; with
                ' one it comes from col3 of the selected item.
                If Me.cboEvent.SelectedItem Is Nothing Then
                    FamEvent.EventDescription = _EventTag
                Else
                    FamEvent.EventDescription = CType(.cboEvent.SelectedItem.col3, String)
                End If
                ' Storing the returned ID here is what lets the source, multimedia and note
                ' editors opened afterwards attach to this event.
                If ._FamilyEventID = 0 Then
                    ._FamilyEventID = businessDB.tblFamilyEvents.add(FamEvent)
                Else : businessDB.tblFamilyEvents.edit(FamEvent)
                End If
            End With
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        Finally
            FamEvent = Nothing
            note = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when the input may be saved and False otherwise, marking cboEvent when no event
    ''' is chosen. Example: event chosen and date "1900" passes errProviderDate, fails
    ''' isApproxDateValid and parsedate, then IsNumeric accepts it. A blank date returns True once
    ''' the event check passes.
    ''' </summary>
    Private Function isRequiredFieldIsNull() As Boolean
        errProvider.SetError(cboEvent, Nothing)
        If cboEvent.SelectedItem Is Nothing And _EventID = 0 Then
            errProvider.SetError(cboEvent, stSelectOnList & " " & lblEvent.Text.TrimEnd(":"c))
            errProvider.SetIconAlignment(cboEvent, ErrorIconAlignment.MiddleLeft)
            Return False
        End If
        ' Any date rejected by errProviderDate stops here before the looser checks below.
        If Not errProviderDate(txtDate, errProvider, _DateFormat) Then
            Return False
        End If
        If Not txtDate.Text.Trim = "" Then
            If Not cboEvent.SelectedItem Is Nothing Or _EventID > 0 Then
                'mag check ng hindi Good date/Bad Date
                If DateFormater.isApproxDateValid(txtDate.Text) Then Return True
                Dim DateOpen As String = DateFormater.parsedate(_DateFormat, txtDate.Text)

                If IsDate(DateOpen) Then
                    Return True
                Else
                    If IsNumeric(txtDate.Text) Then Return True
                    Return False
                End If
            Else
                Return False
            End If
        ElseIf txtDate.Text.Trim = "" Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' Validation, detail write and family-event write must run in this order; exitModule False
    ''' keeps the form open after saving.
    ''' </summary>
    Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = True)
        If Not isRequiredFieldIsNull() Then Exit Sub
        updateEventDetails()
        If _detailSaveFailed Then Exit Sub
        updateFamilyEvents()
        ' Cleared even if updateFamilyEvents reported an error, since that method sets no failure
        ' flag.
        _isChange = False
        If Not exitModule Then Exit Sub
        backToFamilyRec()
    End Sub
    ''' <summary>
    ''' Resets the parent's caption and reloads its event list; for tags ANUL, DIV and MARR the
    ''' parent's family info is reloaded as well.
    ''' </summary>
    Private Sub backToFamilyRec()
        With Me.frmFamilyInfo
            IndiFamClass.changeCurrentCaption(.XpCaptionPane1, language.d(Globals.lang, langType.app, "marriage_information", False))
            .showFamilyInfo()
            .populateEvents()
            If _EventTag = "ANUL" Or _EventTag = "DIV" Or _EventTag = "MARR" Then
                .populateFamily_Info()
            End If
        End With
    End Sub
    Public Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveCurrentRecord()
    End Sub

    ''' <summary>
    ''' Asks only when something changed and txtDate is enabled. Yes runs the save, which stays on
    ''' this form if validation fails; No drops the changes and returns; Cancel stays.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If _isChange And txtDate.Enabled Then
            Dim dRes As DialogResult = MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Asterisk)
            Select Case dRes
                Case Windows.Forms.DialogResult.Yes
                    btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No
                    _isChange = False
                    backToFamilyRec()
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        Else
            backToFamilyRec()
        End If
    End Sub

    ''' <summary>
    ''' Shared by three links and by lstSource double-click. The record is saved first so a new
    ''' event has an ID to attach citations to. The sender's name picks the mode: lnkAddSource adds,
    ''' lnkEditSource edits the selected item, and any other sender, the list included, opens it
    ''' read-only.
    ''' </summary>
    Private Sub lnkAddSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAddSource.Click, lnkEditSource.Click, lnkShowSource.Click
        If Not isRequiredFieldIsNull() Then Exit Sub
        updateEventDetails()
        If _detailSaveFailed Then Exit Sub
        updateFamilyEvents()
        With Me.frmFamilyInfo
            ._SourceOwner = SourceOwner.EventSource
            If sender.name = "lnkAddSource" Then
                .showSourceCitation(_FamilyEventID, OwnerType.FamEve, 0, 0, True, txtDate.Enabled)
            Else
                Dim SelItem As Integer = 0
                ' An empty list returns before touching the selection.
                If lstSource.Items.Count <= 0 Then Exit Sub
                Try
                    ' SelectedItems(0) throws when nothing is selected; the catch turns that into
                    ' a prompt to pick an item.
                    SelItem = lstSource.SelectedItems(0).tag
                Catch ex As Exception
                    infoProvider(stSelectOnList & " " & tbrSource.HeaderText)
                    Exit Sub
                End Try
                If sender.name = "lnkEditSource" Then
                    .showSourceCitation(_FamilyEventID, OwnerType.FamEve, SelItem, 0, True, txtDate.Enabled)
                Else
                    .showSourceCitation(_FamilyEventID, OwnerType.FamEve, SelItem, 0, False, txtDate.Enabled)
                End If

            End If
            IndiFamClass.changeCurrentCaption(.XpCaptionPane1, language.d(Globals.lang, langType.app, "marriage_information", False) & " >> " & language.d(Globals.lang, langType.app, "events", False) & " >> " & language.d(Globals.lang, langType.app, "source_citation", False) & " (" & Me.frmFamilyInfo._currentName.Trim & ")")
        End With
    End Sub

    ''' <summary>
    ''' Same save-then-open pattern as the source links, but the multimedia editor also receives
    ''' _OwnerID alongside the family event ID.
    ''' </summary>
    Private Sub lnkAddMultimedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkAddMultimedia.Click, lnkEditMultimedia.Click, lnkShowMultimedia.Click
        If Not isRequiredFieldIsNull() Then Exit Sub
        updateEventDetails()
        If _detailSaveFailed Then Exit Sub
        updateFamilyEvents()
        With Me.frmFamilyInfo
            ._MultimediaOwner = MultimediaOwner.Events
            If sender.name = "lnkAddMultimedia" Then
                .showMultimedia(0, OwnerType.FamEve, _OwnerID, _FamilyEventID, 0, 0, True, txtDate.Enabled)
            Else
                Dim SelItem As Integer = 0
                If lstMultimedia.Items.Count <= 0 Then Exit Sub
                Try
                    SelItem = lstMultimedia.SelectedItems(0).tag
                Catch ex As Exception
                    infoProvider(stSelectOnList & " " & tbrMultimedia.HeaderText)
                    Exit Sub
                End Try
                If sender.name = "lnkEditMultimedia" Then
                    .showMultimedia(SelItem, OwnerType.FamEve, _OwnerID, _FamilyEventID, 0, 0, True, txtDate.Enabled)
                Else
                    .showMultimedia(SelItem, OwnerType.FamEve, _OwnerID, _FamilyEventID, 0, 0, False, txtDate.Enabled)
                End If
            End If
            IndiFamClass.changeCurrentCaption(.XpCaptionPane1, language.d(Globals.lang, langType.app, "marriage_information", False) & " >> " & language.d(Globals.lang, langType.app, "events", False) & " >> " & language.d(Globals.lang, langType.app, "multimedia", False) & " (" & Me.frmFamilyInfo._currentName.Trim & ")")
        End With
    End Sub

    ''' <summary>
    ''' Any edit in the five input controls marks the record dirty for the prompt in
    ''' btnCancel_Click.
    ''' </summary>
    Private Sub cboEvent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEvent.TextChanged, txtCauseofEvent.TextChanged, txtDate.TextChanged, txtDesc.TextChanged, cboAddress.TextChanged
        _isChange = True
    End Sub

    ''' <summary>
    ''' Removes the selected citation by its tag ID and reloads the list only when isDeleted reports
    ''' True.
    ''' </summary>
    Private Sub lnkDeleteSource_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeleteSource.LinkClicked
        If Me.lstSource.Items.Count <= 0 Then Exit Sub
        Dim SelItem As Integer
        Try
            SelItem = lstSource.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrSource.HeaderText)
            Exit Sub
        End Try

        If Not isDeleted("tbl_SourceCitation", "SourceCitationID", SelItem, True, "", 0) Then Exit Sub
        PopulateSourceCitation(lstSource, _FamilyEventID, OwnerType.FamEve)
        SelItem = 0
    End Sub

    ''' <summary>
    ''' Removes the selected multimedia link by its tag ID and reloads the list only when isDeleted
    ''' reports True.
    ''' </summary>
    Private Sub lnkDeleteMultimedia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeleteMultimedia.LinkClicked
        If Me.lstMultimedia.Items.Count <= 0 Then Exit Sub
        Dim SelItem As Integer
        Try
            SelItem = lstMultimedia.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrMultimedia.HeaderText)
            Exit Sub
        End Try
        If Not isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", SelItem, True, "", 0) Then Exit Sub
        populateMultimedia(lstMultimedia, _FamilyEventID, OwnerType.FamEve)
        SelItem = 0
    End Sub

    ''' <summary>
    ''' Toggles the inline place editor. Opening builds a new frmAddPlace, gives it a reference back
    ''' to this form and moves its entry panel into pnlAddressEntry; closing hides the panel and
    ''' frees it.
    ''' </summary>
    Private Sub btnAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddress.Click
        If pnlAddress.Visible = False Then
            pnlAddress.Visible = True
            pnlAddress.Left = 63
            pnlAddress.Top = 6
            Me.frmAddPlace = New frmAddPlace(OwnerType.FamEve, False)
            Me.frmAddPlace.frmFamilyEvent = Me
            pnlAddressEntry.Controls.Add(Me.frmAddPlace.pnlAddressEntry)
            pnlAddressEntry.Visible = True
        Else
            pnlAddress.Visible = False
            releaseAddPlace()
        End If
    End Sub

    ''' <summary>
    ''' The hosted panel is disposed on its own because, once added to pnlAddressEntry, it belongs
    ''' to this form's control tree rather than frmAddPlace's.
    ''' </summary>
    Private Sub releaseAddPlace()
        If Me.frmAddPlace Is Nothing Then Exit Sub
        Me.frmAddPlace.pnlAddressEntry.Dispose()
        Me.frmAddPlace.Dispose()
        Me.frmAddPlace = Nothing
    End Sub

    ''' <summary>
    ''' Rewrites txtDate in _DateFormat when the reversed text parses as a date; text that does not
    ''' parse is left as typed.
    ''' </summary>
    Private Sub cboDateFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _isRunning Then Exit Sub
        Try
            Dim dateOpen As String = DateFormater.DateformatReverse(_DateFormat, txtDate.Text)
            If IsDate(dateOpen) Then
                txtDate.Text = DateFormater.Dateformat(_DateFormat, dateOpen)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Entering any main input or button closes the place panel and frees its frmAddPlace.
    ''' </summary>
    Private Sub cboEvent_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddress.Enter, txtDesc.Enter, txtDate.Enter, btnSave.Enter, btnCancel.Enter, btnCancel.Enter, cboEvent.Enter, txtCauseofEvent.Enter, cboAddress.Enter
        pnlAddress.Visible = False
        releaseAddPlace()
    End Sub

    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
        Try
            ' Both checks run before SelectedItems(0) is read, so an empty list or missing
            ' selection shows a message instead of throwing.
            If lstMultimedia.Items.Count = 0 Then
                MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
                Exit Sub
            End If
            If lstMultimedia.SelectedItems.Count = 0 Then
                MsgBox(stSelectOnList & " " & tbrMultimedia.Text, MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim p As New Process
            ' A filename containing a backslash or slash is opened as a full path. Otherwise it is joined
            ' to the multimedia folder for its type (column 1) and the current family. Columns are
            ' title 0, type 1, filename 2.
            If InStr(Replace(lstMultimedia.SelectedItems(0).subitems(2).text, "/", "\"), "\") Then
                ' The path is wrapped in double quotes so a file name with spaces reaches xdg-open
                ' as one argument.
                p.Start("xdg-open", """" & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            Else
                p.Start("xdg-open", """" & getMultimediaDirectory(lstMultimedia.SelectedItems(0).subitems(1).text, appSettings.f("family")) & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The list itself is the sender, so lnkAddSource_Click takes its read-only branch for the
    ''' selected item.
    ''' </summary>
    Private Sub lstSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSource.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkAddSource_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The list is the sender, so lnkAddMultimedia_Click opens the selected item read-only.
    ''' </summary>
    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkAddMultimedia_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Only validates before opening the shared-notes dialog modally; nothing is saved first.
    ''' </summary>
    Friend Sub lnkShared1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not isRequiredFieldIsNull() Then Exit Sub
        Dim fr As New frmSharedNotes(OwnerType.FamEve)
        fr.frmFamilyEvent = Me
        fr.ShowDialog()
    End Sub

    ''' <summary>
    ''' Globals.lang and Globals.glbfamily are set from appSettings before any text lookup. The
    ''' edit, delete and show texts are looked up once and copied to the other toolbars. On error
    ''' the remaining labels keep their designer text, and the cursor is restored in Finally.
    ''' </summary>
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")

            lblEvent.Text = language.d(Globals.lang, langType.app, "event", False) & ":"
            lblDate.Text = language.d(Globals.lang, langType.app, "date", False) & ":"
            lblCause.Text = language.d(Globals.lang, langType.app, "cause_of_event", False) & ":"
            lblDescription.Text = language.d(Globals.lang, langType.app, "description", False) & ":"
            lblAddress.Text = language.d(Globals.lang, langType.app, "place", False) & ":"
            btnSave.Text = language.d(Globals.lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(Globals.lang, langType.app, "cancel", False)
            btnAddress.Text = language.d(Globals.lang, langType.app, "add_place", False) & "..."
            XpCaptionPane2.CaptionText = btnAddress.Text

            'tbrSource
            tbrSource.HeaderText = language.d(Globals.lang, langType.app, "source_citation", False)
            lnkAddSource.Text = language.d(Globals.lang, langType.app, "add_source_citation", False)
            lnkEditSource.Text = language.d(Globals.lang, langType.app, "edit", False)
            lnkEditMultimedia.Text = lnkEditSource.Text
            lnkInd_EditNote.Text = lnkEditSource.Text
            lnkDeleteSource.Text = language.d(Globals.lang, langType.app, "delete", False)
            lnkDeleteMultimedia.Text = lnkDeleteSource.Text
            lnkInd_DeleteNote.Text = lnkDeleteSource.Text

            lstMultimedia.Columns("colTitle").Text = language.d(Globals.lang, langType.app, "title", False)
            lstSource.Columns("Column7").Text = lstMultimedia.Columns("colTitle").Text
            lstSource.Columns("Column5").Text = language.d(Globals.lang, langType.app, "agency", False)
            lstSource.Columns("Column6").Text = language.d(Globals.lang, langType.app, "source_originator", False)

            'tbrMultimedia
            tbrMultimedia.HeaderText = language.d(Globals.lang, langType.app, "multimedia", False)
            lnkAddMultimedia.Text = language.d(Globals.lang, langType.app, "add_multimedia", False)
            lnkLoadMultimediaFile.Text = language.d(Globals.lang, langType.app, "load_multimedia_file", False)
            lstMultimedia.Columns("colType").Text = language.d(Globals.lang, langType.app, "type", False)
            lstMultimedia.Columns("colFilename").Text = language.d(Globals.lang, langType.app, "filename", False)

            'tbrNotes
            tbrNotes.HeaderText = language.d(Globals.lang, langType.app, "notes", False)
            lstNote.Columns("colNote").Text = language.d(Globals.lang, langType.app, "note", False)
            lnkInd_AddNote.Text = language.d(Globals.lang, langType.app, "add_note", False)

            stErrorLoadingMultimedia = language.d(Globals.lang, langType.err, "error_loading_multimedia", False)
            stSelectOnList = language.d(Globals.lang, langType.err, "select_on_list", False)
            stCurrentRecord = language.d(Globals.lang, langType.err, "current_record", False)
            stExitCurrentModule = language.d(Globals.lang, langType.err, "exit_current_module", False)
            lnkShowSource.Text = language.d(Globals.lang, langType.app, "show", False)
            lnkShowMultimedia.Text = lnkShowSource.Text
            lnkInd_ShowNote.Text = lnkShowSource.Text
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Saves first so the note editor gets a real _FamilyEventID; note ID 0 opens a new note. Exit
    ''' Sub inside the Try still runs Finally, so the cursor is reset.
    ''' </summary>
    Private Sub lnkInd_AddNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_AddNote.Click
        Try
            Cursor = Cursors.WaitCursor
            If Not isRequiredFieldIsNull() Then Exit Sub
            updateEventDetails()
            If _detailSaveFailed Then Exit Sub
            updateFamilyEvents()
            Dim fr As New frmNotesEditor(OwnerType.FamEve, "", False, _FamilyEventID, NotesCategory.public_notes, 0, True, False)
            fr.frmFamilyEvent = Me
            fr.ShowDialog()
            fr.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Edit and show open the editor with the same arguments. GetRTF sits inside the Try, so its
    ''' failure also shows the select-item prompt. With no Finally, the cursor is reset by hand on
    ''' every exit.
    ''' </summary>
    Private Sub lnkInd_EditNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_EditNote.Click, lnkInd_ShowNote.Click
        Cursor = Cursors.WaitCursor
        Dim SelItem As Integer = 0
        If Me.lstNote.Items.Count <= 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        Dim noteText As String
        Try
            SelItem = lstNote.SelectedItems(0).tag
            noteText = businessDB.tblNotes.GetRTF(SelItem)
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim fr As New frmNotesEditor(OwnerType.FamEve, noteText, False, _FamilyEventID, NotesCategory.public_notes, SelItem, True, False)
        fr.frmFamilyEvent = Me
        fr.ShowDialog()
        fr.Dispose()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the selected note by its tag ID and reloads the list only when isDeleted reports
    ''' True.
    ''' </summary>
    Private Sub lnkInd_DeleteNote_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_DeleteNote.LinkClicked
        Dim SelItem As Integer = 0
        If Me.lstNote.Items.Count <= 0 Then Exit Sub
        Try
            SelItem = lstNote.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Exit Sub
        End Try
        If Not isDeleted("tbl_Notes", "NoteID", SelItem, True, "", 0) Then Exit Sub
        PopulateNotes(lstNote, _FamilyEventID, OwnerType.FamEve)
        SelItem = 0
    End Sub

    ''' <summary>
    ''' Double-clicking a note opens it through the edit handler.
    ''' </summary>
    Private Sub lstNote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNote.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkInd_EditNote_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A date IsDate accepts is rewritten in _DateFormat; then the toolbar links are enabled only
    ''' if errProviderDate passes.
    ''' </summary>
    Private Sub txtDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.LostFocus
        If IsDate(txtDate.Text.Trim) Then
            txtDate.Text = DateFormater.Dateformat(_DateFormat, txtDate.Text.Trim)
        End If
        EnableDisableControls(BusinessRules.errProviderDate(txtDate, errProvider, _DateFormat))
    End Sub

    ''' <summary>
    ''' Enter in these inputs is consumed and triggers the same save and return as the Save button.
    ''' </summary>
    Private Sub cboAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDate.KeyPress, txtCauseofEvent.KeyPress, cboAddress.KeyPress, txtDesc.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            btnSave_Click(sender, e)
        End If
    End Sub
End Class

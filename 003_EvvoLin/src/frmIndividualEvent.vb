''' <summary>
''' Edits one event of an individual: the constructor fills the event and place lists, can lock the
''' event type to a fixed tag, and when editing loads the stored event with its source citations,
''' multimedia and notes. Saving runs in a fixed order: isRequiredFieldIsNull validates,
''' updateEventDetails writes the detail row and sets _EventDetailID, then updateIndividualEvents
''' writes the link row and updates main._dtIndividualRecord. The source, multimedia and note links
''' run the same order first, so a new event has a stored ID before children attach to it. The
''' fields _OwnerID, _EventID, _EventTag and _IndividualEventID are shared by the constructor and
''' every save path, which read and overwrite them. main._isChange tracks unsaved edits for the
''' cancel prompt, and frmIndividualRec supplies the person's key dates and receives control when
''' the form is left.
''' </summary>
Public Class frmIndividualEvent
    ''' <summary>
    ''' Parent record form; it is not assigned in this class, yet isDefaultEventDateValid reads the
    ''' person's birth, christening, death and burial dates from it and the save and cancel paths
    ''' call it to switch views, so it must be set before those run.
    ''' </summary>
    Public frmIndividualRec As frmIndividualRec
    ''' <summary>
    ''' Place-entry form whose panel is embedded while pnlAddress is open; it is Nothing otherwise,
    ''' and releaseAddPlace depends on that to know whether there is anything to release.
    ''' </summary>
    Public frmAddPlace As frmAddPlace = Nothing

    Private _OwnerID As Integer
    ''' <summary>
    ''' The constructor always overwrites this default with its own parameter, whose default is
    ''' OwnerType.None.
    ''' </summary>
    Private _OwnerType As OwnerType = OwnerType.IndEve

    ''' <summary>
    ''' Set by updateEventDetails to the added or existing detail row; it is reset to zero when that
    ''' write throws, and every save path checks for zero to stop before updateIndividualEvents.
    ''' </summary>
    Private _EventDetailID As Integer
    ''' <summary>
    ''' Zero means the event is new; updateIndividualEvents replaces it with the ID of the added
    ''' row, so a second save from the same form edits that row instead of adding another.
    ''' </summary>
    Private _IndividualEventID As Integer

    ''' <summary>
    ''' Non-zero when the event type is fixed by a tag or loaded from storage; isRequiredFieldIsNull
    ''' accepts it in place of a combo selection.
    ''' </summary>
    Private _EventID As Integer = 0
    ''' <summary>
    ''' Tag of the event being edited; it is left out of the combo list, selects which date-order
    ''' rules apply, and is stored as the description when the combo has no selection.
    ''' </summary>
    Private _EventTag As String = String.Empty
    Private _AddressID As Integer = 0

    Private _isRunning As Boolean = False

    ''' <summary>
    ''' Read once when the form is built; used both to format dates for display and, through
    ''' DateformatReverse, to parse what the user typed.
    ''' </summary>
    Private _DateFormat As String = appSettings.f("dateformat").ToString
    ''' <summary>
    ''' Localized name of a fixed event type, stored as EventType when the combo has no selected
    ''' item.
    ''' </summary>
    Private _Description As String = String.Empty
    Private _NotesCategory As NotesCategory = NotesCategory.public_notes
    Public _SharedSourceID As Integer = 0

    ''' <summary>
    ''' Localized messages filled by langSettings; the constructor calls it first so these are ready
    ''' before any handler can show them.
    ''' </summary>
    Private stSelectOnList, stErrorLoadingMultimedia, stCurrentRecord, stExitCurrentModule, stWantToContinue As String
    Private lang As String = appSettings.f("language")

    Public Sub New(Optional ByVal IndividualEventID As Integer = 0, Optional ByVal OwnerID As Integer = 0, Optional ByVal OwnerType As OwnerType = OwnerType.None, Optional ByVal _Tag As String = "", Optional ByVal isEditable As Boolean = True)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs before anything else so labels and the st* messages are set, and so Globals.lang is
        ' current for the lookups made below.
        langSettings()


        ' Add any initialization after the InitializeComponent() call.
        _OwnerID = OwnerID
        _OwnerType = OwnerType

        ' IIF equals to zero, the we are adding a event, otherwise updating...
        _IndividualEventID = IndividualEventID
        ' IndividualEvent objects
        clearIndividualEvent()
        ' Assigned before PopulateEvents, which leaves this tag out of the list so the fixed event
        ' is not offered twice.
        _EventTag = _Tag
        ' if the user clicks in the add link then we populate 
        ' the combobox with all events
        If _IndividualEventID <> 0 Then
            PopulateEvents()
        End If
        ' if the user presses the combo button then we populate for updating/adding
        If _IndividualEventID = 0 Then
            PopulateEvents()
        End If
        PopulatePlace(cboAddress)
        _isRunning = True
        ' STARTS See which tag to follow by the data we are going to select on the edit screen
        If _Tag.Trim() <> "" Then
            Dim _tblevents As New businessInfo.tblEvents
            _tblevents = businessDB.tblEvents.sel(_Tag)

            If _Tag <> "EVEN" Then
                _Description = language.d(Globals.lang, langType.app, LCase(_Tag))
            Else
                _Description = _tblevents.Description
            End If

            cboEvent.Text = _Description
            _EventID = _tblevents.EventID
            cboEvent.Enabled = False
            btnEvent.Enabled = False
        End If

        '
        ' Populating fields for editing
        '
        If IndividualEventID > 0 Then
            PopulateEvents(IndividualEventID)
            PopulateSourceCitation(lstSource, IndividualEventID, OwnerType.IndEve)
            populateMultimedia(lstMultimedia, IndividualEventID, OwnerType.IndEve)
            PopulateNotes(lstNote, IndividualEventID, OwnerType.IndEve)
        End If
        ' when we call this module during searching process, then make it no editable


        main._isChange = False
        ' Read-only mode affects only direct children of Panel3: text boxes become read-only and
        ' buttons and combos are disabled, except btnCancel so the user can still leave.
        If Not (isEditable) Then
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
    ''' <summary>
    ''' Fills cboEvent with the individual-event types except BIRT, CHR, DEAT and BURI, which fall
    ''' into the empty branches, and the form's own _EventTag, compared without case. Each item
    ''' carries the display text in col1, the event ID in col2 and the raw tag in col3;
    ''' updateEventDetails reads col1 and col2 and updateIndividualEvents reads col3.
    ''' </summary>
    Private Sub PopulateEvents()
        Dim _dt As New DataSet
        _dt = businessDB.tblEvents.Events_Sel(OwnerType.IndEve, EventOption.ShowAll)
        Dim dr As DataRow
        For Each dr In _dt.Tables(0).Rows
            If dr("tag") = "BIRT" Then
            ElseIf dr("tag") = "CHR" Then
            ElseIf dr("tag") = "DEAT" Then
            ElseIf dr("tag") = "BURI" Then
            ElseIf dr("tag").ToString.ToUpper <> _EventTag.ToUpper Then
                Dim _dtDescription As String = dr("tag")
                ' The generic EVEN tag is shown as is; every other tag is looked up in the
                ' language table for display.
                If _dtDescription.ToUpper.Trim <> "EVEN" Then
                    _dtDescription = language.d(Globals.lang, langType.app, _dtDescription)
                End If
                cboEvent.Items.Add(New MTGCComboBoxItem(_dtDescription, dr("eventid"), dr("tag"), ""))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads a stored event into the form. A row whose IndividualRecordID is zero is treated as not
    ''' found and leaves every field unchanged; otherwise owner, event and place IDs and the tag are
    ''' replaced by the stored values. Any error is shown through BusinessRules.errProvider and not
    ''' rethrown.
    ''' </summary>
    Private Sub PopulateEvents(ByVal IndividualEventID As Integer)
        Dim _tblIndividualEvents As New businessInfo.tblIndividualEvents
        Try
            _tblIndividualEvents = businessDB.tblIndividualEvents.sel(IndividualEventID)
            With Me
                If _tblIndividualEvents.IndividualRecordID = 0 Then Exit Sub


                ._OwnerID = _tblIndividualEvents.IndividualRecordID
                ._EventID = _tblIndividualEvents.EventID
                ._AddressID = _tblIndividualEvents.PlaceID
                ._EventTag = _tblIndividualEvents.EventDescription
                .cboEvent.Text = language.d(Globals.lang, langType.app, _tblIndividualEvents.EventDescription)

                ' A date that parses is reformatted to _DateFormat; any other non-blank value has
                ' the English text of each qualifier key (BEF, AFT, ABT, BET, AND) replaced by its
                ' text in the current language, then is upper-cased.
                If IsDate(_tblIndividualEvents.EventDate) Then
                    .txtDate.Text = DateFormater.Dateformat(_DateFormat, CDate(_tblIndividualEvents.EventDate))
                ElseIf Not (IsNothing(_tblIndividualEvents.EventDate)) And _tblIndividualEvents.EventDate.ToString.Trim <> "" Then
                    _tblIndividualEvents.EventDate = Replace(_tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "BEF", True), language.d(Globals.lang, langType.app, "BEF"))
                    _tblIndividualEvents.EventDate = Replace(_tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "AFT", True), language.d(Globals.lang, langType.app, "AFT"))
                    _tblIndividualEvents.EventDate = Replace(_tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "ABT", True), language.d(Globals.lang, langType.app, "ABT"))
                    _tblIndividualEvents.EventDate = Replace(_tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "BET", True), language.d(Globals.lang, langType.app, "BET"))
                    _tblIndividualEvents.EventDate = Replace(_tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "AND", True), language.d(Globals.lang, langType.app, "AND"))
                    .txtDate.Text = _tblIndividualEvents.EventDate.ToUpper
                Else
                    .txtDate.Text = _tblIndividualEvents.EventDate.ToUpper
                End If
                .txtCauseofEvent.Text = _tblIndividualEvents.CauseOfEvent

                .txtDesc.Text = _tblIndividualEvents.EventDetailDesc
                .cboAddress.Text = _tblIndividualEvents.Address
            End With
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        Finally
            _tblIndividualEvents = Nothing
        End Try

    End Sub
    Private Sub PopulateAddress()
        With Me
            .cboAddress.DataSource = businessDB.tblAddresses.Address_Sel(False).Tables(0).DefaultView
            .cboAddress.DisplayMember = "Address"
            .cboAddress.ValueMember = "AddressID"
        End With
    End Sub
    ''' <summary>
    ''' Resets the event, date, description and place inputs and clears the event error icon; the
    ''' cause text box is not touched.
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
    ''' Toggles only the LinkLabels in the source, multimedia and notes toolbars; txtDate_Leave uses
    ''' it to block child records while the date is invalid.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal [bool] As Boolean)
        Dim _control As Control
        For Each _control In tbrSource.Controls
            If TypeOf _control Is LinkLabel Then
                _control.Enabled = [bool]
            End If
        Next
        For Each _control In tbrMultimedia.Controls
            If TypeOf _control Is LinkLabel Then
                _control.Enabled = [bool]
            End If
        Next
        For Each _control In tbrNotes.Controls
            If TypeOf _control Is LinkLabel Then
                _control.Enabled = [bool]
            End If
        Next
    End Sub
    ''' <summary>
    ''' Turns the displayed date back into storage form with DateformatReverse, adds a detail row
    ''' for a new event or edits the existing one, then updates the owner record with the same
    ''' values. Any failure is reported and leaves _EventDetailID at zero so callers stop.
    ''' </summary>
    Private Sub updateEventDetails()
        Dim _tblEventDetail As New businessInfo.tblEventDetails
        Try
            Dim _saveDate As String = DateFormater.DateformatReverse(_DateFormat, txtDate.Text)
            Dim _date As String

            If IsDate(_saveDate) Then
                _date = _saveDate
            Else
                _date = _saveDate
            End If
            ' we need to populate the PersonEventDetail object
            With Me
                _tblEventDetail.EventDetailDesc = .txtDesc.Text
                ' Full dates are normalized before storage. Example: if the reversed text parses
                ' as the fourth of March 1850 it is stored as "04 Mar 1850", while "ABT 1850" does
                ' not parse and is stored as entered.
                If IsDate(_date) Then _date = Format(CDate(_date), "dd MMM yyyy")
                _tblEventDetail.EventDate = _date
                _tblEventDetail.DateFormat = _DateFormat
                _tblEventDetail.CauseOfEvent = .txtCauseofEvent.Text

                ' A combo selection takes precedence over the fixed _EventID.
                If .cboEvent.SelectedItem Is Nothing Then
                    _tblEventDetail.EventID = ._EventID
                    _tblEventDetail.EventType = ._Description
                Else
                    _tblEventDetail.EventID = .cboEvent.SelectedItem.col2
                    _tblEventDetail.EventType = .cboEvent.SelectedItem.col1
                End If

                ' col2 of a place item is its ID; with no selected item PlaceID is zero even if a
                ' place name was typed, though that typed text is still passed to
                ' update_Event_Attribute below.
                If .cboAddress.SelectedItem Is Nothing Then
                    _tblEventDetail.PlaceID = 0
                Else

                    If .cboAddress.SelectedItem.col2 = ._AddressID Then
                        _tblEventDetail.PlaceID = ._AddressID
                    Else
                        _tblEventDetail.PlaceID = .cboAddress.SelectedItem.col2
                    End If

                End If

                ' A new event gets a new detail row; an existing event looks up its current detail
                ' ID so the edit targets the same row.
                If ._IndividualEventID = 0 Then
                    ._EventDetailID = businessDB.tblEventDetails.add(_tblEventDetail)
                Else
                    ._EventDetailID = businessDB.tblIndividualEvents.EventDetails_Sel(._IndividualEventID)
                    _tblEventDetail.EventDetailID = ._EventDetailID
                    businessDB.tblEventDetails.edit(_tblEventDetail)
                End If

                ' Passes _EventTag rather than the combo's tag, together with the normalized date
                ' and the raw place and description text.
                businessDB.tblIndividualRecords.update_Event_Attribute(._OwnerID, ._EventDetailID, _EventTag, _tblEventDetail.EventDate, cboAddress.Text, txtDesc.Text)
            End With
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
            _EventDetailID = 0
        Finally
            _tblEventDetail = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Must follow a successful updateEventDetails, since it links _EventDetailID to the owner.
    ''' After writing the link row it updates the living flag for death, burial and cremation tags,
    ''' and copies birth or death dates into the cached main._dtIndividualRecord.
    ''' </summary>
    Private Sub updateIndividualEvents()
        Dim _tblIndividualEvents As New businessInfo.tblIndividualEvents
        Dim _tblNotes As New businessInfo.tblNotes
        Try
            With Me
                _tblIndividualEvents.IndividualEventID = ._IndividualEventID
                _tblIndividualEvents.IndividualRecordID = ._OwnerID
                _tblIndividualEvents.EventDetailID = ._EventDetailID

                ' The raw tag in col3 is stored, not the localized text, so the tag comparisons
                ' below match.
                If .cboEvent.SelectedItem Is Nothing Then
                    _tblIndividualEvents.EventDescription = _EventTag
                Else
                    _tblIndividualEvents.EventDescription = .cboEvent.SelectedItem.col3
                End If
                Dim i As Integer
                If ._IndividualEventID = 0 Then
                    ._IndividualEventID = businessDB.tblIndividualEvents.add(_tblIndividualEvents)
                Else
                    businessDB.tblIndividualEvents.edit(_tblIndividualEvents)
                End If


                ' Example: a DEAT event saved with "12 JAN 1900" sets the person as not alive; the
                ' same event saved with a blank date sets them alive again.
                Select Case _tblIndividualEvents.EventDescription.Trim
                    Case Tags.DEAT.ToString, Tags.BURI.ToString, Tags.CREM.ToString
                        businessDB.tblIndividualRecords.edit_isAlive(CShort(_OwnerID), IIf(txtDate.Text.Trim = "", True, False))
                End Select

                Select Case _tblIndividualEvents.EventDescription.Trim
                    Case Tags.BIRT.ToString, Tags.DEAT.ToString
                        ' Edits the first cached row for this owner so lists built from
                        ' main._dtIndividualRecord show the new date without a reload; the text
                        ' stored is the date as displayed.
                        For i = 0 To main._dtIndividualRecord.Rows.Count - 1
                            If main._dtIndividualRecord.Rows(i).Item("IndividualRecordID") = _OwnerID Then
                                main._dtIndividualRecord.Rows(i).BeginEdit()
                                If Tags.BIRT.ToString = _tblIndividualEvents.EventDescription.Trim Then
                                    main._dtIndividualRecord.Rows(i).Item("BirthDate") = txtDate.Text
                                ElseIf Tags.DEAT.ToString = _tblIndividualEvents.EventDescription.Trim Then
                                    main._dtIndividualRecord.Rows(i).Item("DeathDate") = txtDate.Text
                                End If
                                main._dtIndividualRecord.Rows(i).EndEdit()
                                Exit For
                            End If
                        Next
                End Select
            End With
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        Finally
            _tblIndividualEvents = Nothing
            _tblNotes = Nothing
        End Try
    End Sub
    ' This Function will validate the occurring date of an event.
    ' Should be at least 1 day less(older) than the death date
    Private Function checkSameDate(ByVal sVal1 As String, _
        ByVal sVal2 As String, Optional ByVal opr As String = "<") As Boolean
        ' Both values have every localized qualifier word removed so "ABT 1850" and "1850" compare
        ' the same; a value that still does not parse, or a mix of one full date and one plain
        ' number, falls through to True. An exception is logged and the function then returns
        ' False.
        Try
            Dim _tmpSVal1 As String = Replace(sVal1, language.d(Globals.lang, langType.app, "BEF"), "")
            _tmpSVal1 = Replace(_tmpSVal1, language.d(Globals.lang, langType.app, "AFT"), "")
            _tmpSVal1 = Replace(_tmpSVal1, language.d(Globals.lang, langType.app, "ABT"), "")
            _tmpSVal1 = Replace(_tmpSVal1, language.d(Globals.lang, langType.app, "BET"), "")
            _tmpSVal1 = Replace(_tmpSVal1, language.d(Globals.lang, langType.app, "AND"), "")

            Dim _tmpSVal2 As String = Replace(sVal2, language.d(Globals.lang, langType.app, "BEF"), "")
            _tmpSVal2 = Replace(_tmpSVal2, language.d(Globals.lang, langType.app, "AFT"), "")
            _tmpSVal2 = Replace(_tmpSVal2, language.d(Globals.lang, langType.app, "ABT"), "")
            _tmpSVal2 = Replace(_tmpSVal2, language.d(Globals.lang, langType.app, "BET"), "")
            _tmpSVal2 = Replace(_tmpSVal2, language.d(Globals.lang, langType.app, "AND"), "")

            If IsDate(_tmpSVal1) And IsDate(_tmpSVal2) Then
                ' For two full dates with "<" the result is False unless sVal2 is at least one day
                ' before sVal1; otherwise it is False unless sVal2 is at least one day after sVal1.
                ' For example, with ">" 1 May 1900 then 2 May 1900 gives 1 and passes, while the
                ' same day gives 0 and fails. This branch sets no error icon.
                Dim _diff As Long = DateDiff(DateInterval.Day, Convert.ToDateTime(_tmpSVal1), Convert.ToDateTime(_tmpSVal2))
                If (opr = "<" And _diff > -1) Or (opr <> "<" And _diff < 1) Then
                    Return (0)
                End If
            ElseIf IsNumeric(_tmpSVal1) And IsNumeric(_tmpSVal2) And opr = "<" Then
                If CDbl(_tmpSVal1) <= CDbl(_tmpSVal2) Then
                    errProvider.SetIconAlignment(txtDate, ErrorIconAlignment.MiddleLeft)
                    errProvider.SetError(txtDate, language.d(Globals.lang, langType.app, "invalid_date"))
                    errProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
                    Return (0)
                End If
            ElseIf IsNumeric(_tmpSVal1) And IsNumeric(_tmpSVal2) And opr = ">" Then
                If CDbl(_tmpSVal1) > CDbl(_tmpSVal2) Then
                    errProvider.SetIconAlignment(txtDate, ErrorIconAlignment.MiddleLeft)
                    errProvider.SetError(txtDate, language.d(Globals.lang, langType.app, "invalid_date"))
                    errProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
                    Return (0)
                End If

            End If

            Return (True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    ' This function will verify that the default born event will not have a date prior the 
    ' birth event of the respective individual.
    Private Function isDefaultEventDateValid() As Boolean
        ' Starts True; every rule below that fails sets it False, so one violation is enough to
        ' reject and all rules for the tag are checked when the entered date is a full date.
        Dim _bool As Boolean = True

        ' Will continue only if the current date is a valid date
        If IsDate(DateFormater.DateformatReverse(_DateFormat, CStr(txtDate.Text.Trim))) Then
            ' Death Validation
            If (_EventTag = "DEAT" Or _EventTag = "CHR" Or _EventTag = "BURI") _
            And (frmIndividualRec._BirthDate <> "") Then
                ' Parent dates that do not parse as full dates are skipped in this branch.
                ' Example: a DEAT entry of 1 May 1900 against a birth of 2 May 1900 gives a
                ' difference of -1 and fails, while the same day gives 0 and passes.
                If IsDate(frmIndividualRec._BirthDate) Then
                    If DateDiff(DateInterval.Day, Convert.ToDateTime(frmIndividualRec._BirthDate), Convert.ToDateTime(DateFormater.DateformatReverse(_DateFormat, txtDate.Text.Trim))) < 0 Then
                        _bool = False
                    End If
                End If
            End If
            ' Burial Validation
            If (_EventTag = "DEAT" Or _EventTag = "BURI") _
            And (frmIndividualRec._ChristeningDate <> "") Then
                If IsDate(frmIndividualRec._ChristeningDate) Then
                    If DateDiff(DateInterval.Day, Convert.ToDateTime(frmIndividualRec._ChristeningDate), Convert.ToDateTime(DateFormater.DateformatReverse(_DateFormat, txtDate.Text.Trim))) < 0 Then
                        _bool = False
                    End If
                End If
            End If
            ' this means that the date is below the Death
            If _EventTag = "DEAT" _
            And (frmIndividualRec._BurialDate <> "") Then
                If IsDate(frmIndividualRec._BurialDate) Then
                    ' A death after the recorded burial fails: a positive difference means the
                    ' entered date is later than the burial date.
                    If DateDiff(DateInterval.Day, Convert.ToDateTime(frmIndividualRec._BurialDate), Convert.ToDateTime(DateFormater.DateformatReverse(_DateFormat, txtDate.Text.Trim))) > 0 Then
                        _bool = False
                    End If
                End If
            End If
            ' this means that the Burial date should be after the Death Date
            If _EventTag = "BURI" _
            And (frmIndividualRec._DeathDate <> "") Then
                If IsDate(frmIndividualRec._DeathDate) Then
                    If DateDiff(DateInterval.Day, Convert.ToDateTime(frmIndividualRec._DeathDate), Convert.ToDateTime(DateFormater.DateformatReverse(_DateFormat, txtDate.Text.Trim))) < 0 Then
                        _bool = False
                    End If
                End If
            End If
            ' Christening 
            If (_EventTag = "BIRT" Or _EventTag = "CHR") _
            And (frmIndividualRec._DeathDate <> "") Then
                If IsDate(frmIndividualRec._DeathDate) Then
                    If DateDiff(DateInterval.Day, Convert.ToDateTime(frmIndividualRec._DeathDate), Convert.ToDateTime(DateFormater.DateformatReverse(_DateFormat, txtDate.Text.Trim))) > 0 Then
                        _bool = False
                    End If
                End If
            End If
            ' Christening
            If (_EventTag = "BIRT" Or _EventTag = "CHR") _
            And (frmIndividualRec._BurialDate <> "") Then
                If IsDate(frmIndividualRec._BurialDate) Then
                    If DateDiff(DateInterval.Day, Convert.ToDateTime(frmIndividualRec._BurialDate), Convert.ToDateTime(DateFormater.DateformatReverse(_DateFormat, txtDate.Text.Trim))) > 0 Then
                        _bool = False
                    End If
                End If
            End If
        ElseIf DateFormater.isApproxDateValid(txtDate.Text.Trim) Then
            If _EventTag = "BURI" And _
                (frmIndividualRec._DeathDate <> "") Then
                If DateFormater.isApproxDateValid(frmIndividualRec._DeathDate) Then
                    Return checkSameDate(frmIndividualRec._DeathDate, txtDate.Text.Trim, ">")
                End If
            End If
            If (_EventTag = "BIRT" Or _EventTag = "CHR") And (frmIndividualRec._DeathDate <> "") Then
                If DateFormater.isApproxDateValid(frmIndividualRec._DeathDate) And _
                    DateFormater.isApproxDateValid(txtDate.Text.Trim) Then
                    Return checkSameDate(frmIndividualRec._DeathDate, txtDate.Text.Trim)
                End If
            End If

            If (_EventTag = "BIRT" Or _EventTag = "CHR") And (frmIndividualRec._BurialDate <> "") Then
                If DateFormater.isApproxDateValid(DateFormater.DateformatReverse(_DateFormat, CStr(txtDate.Text.Trim))) Then
                    Return checkSameDate(frmIndividualRec._BurialDate, txtDate.Text.Trim)
                End If
            End If
        End If
        ' Full-date failures get the same error icon and message that checkSameDate sets for
        ' numeric failures.
        If Not (_bool) Then
            errProvider.SetIconAlignment(txtDate, ErrorIconAlignment.MiddleLeft)
            errProvider.SetError(txtDate, language.d(Globals.lang, langType.app, "invalid_date"))
            errProvider.BlinkStyle = ErrorBlinkStyle.NeverBlink
            Return (0)
        End If

        Return (True)
    End Function
    ''' <summary>
    ''' Returns True when the form may be saved. The order is: an event type from the combo or
    ''' _EventID, then the date format check, then date order against the person's other events,
    ''' then a final parse. A blank date passes; a non-blank one passes when it is an approximate
    ''' date, parses with _DateFormat, or is a plain number such as "1850".
    ''' </summary>
    Private Function isRequiredFieldIsNull() As Boolean
        ' To select an event is enterily optional
        ' unless set under the cofiguration file
        ' that the event must be predefined.

        errProvider.SetError(cboEvent, Nothing)
        ' The event error is cleared first so a later valid attempt does not keep an old icon.
        If cboEvent.SelectedItem Is Nothing And _EventID = 0 Then
            errProvider.SetIconAlignment(cboEvent, ErrorIconAlignment.MiddleLeft)
            errProvider.SetError(cboEvent, stSelectOnList)
            Return (0)
        End If
        If Not errProviderDate(txtDate, errProvider, _DateFormat) Then
            Return (0)
        End If
        ' Validating that the date is not before the birth event
        If Not (isDefaultEventDateValid()) Then Return (0)
        If txtDate.Text.Trim <> "" Then
            If Not (cboEvent.SelectedItem Is Nothing) Or _EventID > 0 Then
                ' Approximate dates are accepted before parsedate, which would not read them as
                ' dates.
                If DateFormater.isApproxDateValid(txtDate.Text) Then Return (True)
                Dim sdDate As String = DateFormater.parsedate(_DateFormat, txtDate.Text)
                If IsDate(sdDate) Then
                    Return (True)
                ElseIf IsNumeric(txtDate.Text) Then
                    Return (True)
                Else
                    Return (0)
                End If
            Else
                Return (0)
            End If
        Else
            If txtDate.Text.Trim = "" Then Return (True)
        End If
        Return (0)
    End Function
    ''' <summary>
    ''' Saves in the order validate, detail row, link row; a failed detail write stops before the
    ''' link row. The age check runs after both writes, so answering No keeps the data saved and
    ''' only skips clearing the change flag and leaving the form. With exitModule False the form
    ''' stays open after saving.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = True)
        If Not isRequiredFieldIsNull() Then Exit Sub

        updateEventDetails()
        If _EventDetailID = 0 Then Exit Sub
        updateIndividualEvents()

        Dim _max_age As Short
        ' Example: with a configured maximum of 120 and a person whose computed age is 125, the
        ' user is asked whether to continue.
        If validation("Person_Age") Then
            _max_age = validation("Age")
            If businessDB.tblIndividualRecords.GetAge(_OwnerID) > _max_age Then
                If MsgBox("Person age should not exceed to " & _max_age & " " & stWantToContinue, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If

            End If
        End If

        main._isChange = False

        If Not (exitModule) Then Exit Sub

        ' Returns to the record view and reloads the events, default events and names so the saved
        ' values appear there.
        With frmIndividualRec
            .changeCurrentCaption(language.d(lang, langType.app, "individual_records"))
            .showPersonalInfo()
            .PopulateEvents()
            .populateDefaultEvents()
            .PopulateNames(_OwnerID, True)
        End With
    End Sub
    ''' <summary>
    ''' Also called from the cancel prompt and from Enter in the place or description fields.
    ''' </summary>
    Public Sub btnSave_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnSave.Click
        saveCurrentRecord()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCancel.Click
        ' With unsaved edits, Yes saves and leaves through saveCurrentRecord, No leaves without
        ' saving, and Cancel or any other answer keeps the form open.
        If main._isChange Then
            Select Case MessageBox.Show(stCurrentRecord, _
                stExitCurrentModule, _
                MessageBoxButtons.YesNoCancel, _
                 MessageBoxIcon.Information)
                Case Windows.Forms.DialogResult.Yes
                    btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No
                    backToIndividualRec()
                Case Windows.Forms.DialogResult.Cancel

                Case Windows.Forms.DialogResult.Abort

                Case Windows.Forms.DialogResult.Retry

                Case Windows.Forms.DialogResult.Ignore

                Case Else


            End Select
        Else
            backToIndividualRec()
        End If


    End Sub
    ''' <summary>
    ''' Leaves without saving; unlike saveCurrentRecord it does not reload default events or names.
    ''' </summary>
    Private Sub backToIndividualRec()
        With frmIndividualRec
            .changeCurrentCaption(language.d(lang, langType.app, "individual_records"))
            .PopulateEvents()
            .showPersonalInfo()
        End With
    End Sub
    ''' <summary>
    ''' Saves the event first so a new event has an ID that the citation can belong to, then opens
    ''' the citation screen in the parent form. Add opens an empty citation; the other senders need
    ''' a selected row whose Tag holds the citation ID. A double-click on lstSource also comes here,
    ''' and because its name matches neither link name it opens in show mode.
    ''' </summary>
    Private Sub lnkAddSource_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles lnkAddSource.Click, _
            lnkEditSource.Click, lnkShowSource.Click
        If Not isRequiredFieldIsNull() Then Exit Sub
        updateEventDetails()
        If _EventDetailID = 0 Then Exit Sub
        updateIndividualEvents()

        With frmIndividualRec
            ._SourceOwner = SourceOwner.EventSource

            If sender.name = "lnkAddSource" Then
                .showSourceCitation(_IndividualEventID, OwnerType.IndEve, , , True, txtDate.Enabled)
            Else
                Dim _OwnerID As Integer = 0
                If lstSource.Items.Count <= 0 Then Exit Sub
                Try
                    ' SelectedItems(0) throws when no row is selected; the catch turns that into a
                    ' "select on list" message.
                    _OwnerID = lstSource.SelectedItems(0).tag
                Catch ex As Exception
                    infoProvider(stSelectOnList & " " & tbrSource.HeaderText)
                    Exit Sub
                End Try
                If sender.name = "lnkAddSource" Or sender.name = "lnkEditSource" Then
                    .showSourceCitation(_IndividualEventID, OwnerType.IndEve, _OwnerID, , True, txtDate.Enabled)
                Else
                    .showSourceCitation(_IndividualEventID, OwnerType.IndEve, _OwnerID, , , txtDate.Enabled)
                End If
            End If
            .changeCurrentCaption(language.d(lang, langType.app, "individual_records") & " >> " & language.d(lang, langType.app, "events") _
                & " >> " & language.d(lang, langType.app, "source_citation") & " (" & frmIndividualRec.cboInd_Name.Text.Trim & ")")
        End With
    End Sub
    ' New procedure for adding Multimedia
    Private Sub lnkAddMultimedia_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles lnkAddMultimedia.Click, _
        lnkEditMultimedia.Click, lnkShowMultimedia.Click


        If Not isRequiredFieldIsNull() Then Exit Sub
        updateEventDetails()
        If _EventDetailID = 0 Then Exit Sub
        updateIndividualEvents()

        With frmIndividualRec
            ._MultimediaOwner = MultimediaOwner.Events
            If sender.name = "lnkAddMultimedia" Then
                .showMultimedia(, OwnerType.IndEve, _OwnerID, , _IndividualEventID, , , True, txtDate.Enabled)
            Else
                If lstMultimedia.Items.Count <= 0 Then Exit Sub
                Dim _MultimediaID As Integer = 0
                Try
                    _MultimediaID = lstMultimedia.SelectedItems(0).tag
                Catch ex As Exception
                    infoProvider(stSelectOnList & " " & tbrMultimedia.HeaderText)
                    Exit Sub
                End Try
                If sender.name = "lnkEditMultimedia" Then
                    .showMultimedia(_MultimediaID, OwnerType.IndEve, _OwnerID, , _IndividualEventID, , , True, txtDate.Enabled)
                Else
                    .showMultimedia(_MultimediaID, OwnerType.IndEve, _OwnerID, , _IndividualEventID, , , , txtDate.Enabled)
                End If
            End If
            .changeCurrentCaption(language.d(lang, langType.app, "individual_records") & " >> " & language.d(lang, langType.app, "events") _
                & " >> " & language.d(lang, langType.app, "multimedia") & " (" & frmIndividualRec.cboInd_Name.Text.Trim & ")")
        End With

    End Sub
    ''' <summary>
    ''' Any edit to cause, place, date or description marks the record as unsaved; a change of the
    ''' event combo is not in this list.
    ''' </summary>
    Private Sub cboEvent_TextChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtCauseofEvent.TextChanged, _
        cboAddress.TextChanged, txtDate.TextChanged, txtDesc.TextChanged
        main._isChange = True
    End Sub
    ''' <summary>
    ''' Deletes the selected citation by the ID in its Tag and reloads the list only when isDeleted
    ''' reports success; the event itself is not saved first.
    ''' </summary>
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
        If Not isDeleted("tbl_SourceCitation", "SourceCitationID", _SourceCitationID) Then Exit Sub
        PopulateSourceCitation(lstSource, _IndividualEventID, OwnerType.IndEve)
        _SourceCitationID = 0
    End Sub
    ''' <summary>
    ''' The multimedia row's Tag holds the link ID, so only the link row in tbl_MultimediaLinks is
    ''' named for deletion.
    ''' </summary>
    Private Sub lnkDeleteMultimedia_LinkClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeleteMultimedia.LinkClicked
        Dim _multimediaLinkID As Integer = 0
        If lstMultimedia.Items.Count <= 0 Then Exit Sub

        Try
            _multimediaLinkID = lstMultimedia.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrMultimedia.HeaderText)
            Exit Sub
        End Try
        If Not isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", _multimediaLinkID) Then Exit Sub

        populateMultimedia(lstMultimedia, _IndividualEventID, OwnerType.IndEve)
        _multimediaLinkID = 0
    End Sub
    Private Sub btnAddress_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnAddress.Click
        ' Toggles the place panel; opening it embeds a fresh place-entry panel and closing it
        ' releases the place form.
        If Not (pnlAddress.Visible) Then
            pnlAddress.Left = 17
            pnlAddress.Top = 26
            pnlAddress.Visible = True
            ' Each opening builds a new frmAddPlace and moves its entry panel into
            ' pnlAddressEntry. Hiding the panel releases that form and its panel.
            releaseAddPlace()
            frmAddPlace = New frmAddPlace(OwnerType.IndEve)
            frmAddPlace.frmIndividualEvent = Me
            pnlAddressEntry.Controls.Add(frmAddPlace.pnlAddressEntry)
            pnlAddressEntry.Visible = True
        Else
            pnlAddress.Visible = False
            releaseAddPlace()
        End If
    End Sub

    ''' <summary>
    ''' Detaches the embedded panel before disposing it and its form; it returns at once when
    ''' nothing is open, so it can be called repeatedly.
    ''' </summary>
    Private Sub releaseAddPlace()
        If frmAddPlace Is Nothing Then Exit Sub
        pnlAddressEntry.Controls.Remove(frmAddPlace.pnlAddressEntry)
        frmAddPlace.pnlAddressEntry.Dispose()
        frmAddPlace.Dispose()
        frmAddPlace = Nothing
    End Sub

    ''' <summary>
    ''' Opens the event-type editor modally with a back-reference to this form, and disposes it when
    ''' it closes.
    ''' </summary>
    Private Sub btnEvent_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnEvent.Click
        Dim _frmEvent As New frmEvent(OwnerType.IndEve)
        _frmEvent.frmIndividualEvent = Me
        _frmEvent.ShowDialog()
        _frmEvent.Dispose()
    End Sub

    ''' <summary>
    ''' Reformats a date that parses into _DateFormat, then disables the child-record links while
    ''' errProviderDate rejects the text and re-enables them for a blank date.
    ''' isDefaultEventDateValid runs only to set or leave the error icon; its result is not used
    ''' here.
    ''' </summary>
    Private Sub txtDate_Leave(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtDate.Leave
        Try
            If IsDate(txtDate.Text.Trim) Then
                txtDate.Text = DateFormater.Dateformat(_DateFormat, CDate(txtDate.Text.Trim))
            End If
            EnableDisableControls(errProviderDate(txtDate, errProvider, _DateFormat))
            If txtDate.Text.Trim = "" Then EnableDisableControls(True)
            isDefaultEventDateValid()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moving focus to any main field or button closes the place panel and frees the place form.
    ''' </summary>
    Private Sub cboEvent_Enter(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cboEvent.Enter, txtDate.Enter, _
        txtDesc.Enter, cboAddress.Enter, btnSave.Enter, _
        btnCancel.Enter, btnCancel.Enter, btnAddress.Enter, btnEvent.Enter, txtCauseofEvent.Enter
        pnlAddress.Visible = False
        releaseAddPlace()
    End Sub

    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As System.Object, _
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
        Try
            ' An empty list and a missing selection get separate messages before the file name in
            ' column 2 is read.
            If lstMultimedia.Items.Count = 0 Then
                MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
                Exit Sub
            End If
            If lstMultimedia.SelectedItems.Count = 0 Then
                MsgBox(stSelectOnList & " " & tbrMultimedia.Text, MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim p As New Process
            ' A file name containing a backslash or slash is opened as a full path. Otherwise the family's
            ' multimedia directory for the type in column 1 is prefixed.
            If InStr(Replace(lstMultimedia.SelectedItems(0).subitems(2).text, "/", "\"), "\") Then
                p.Start("xdg-open", """" & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            Else
                p.Start("xdg-open", """" & getMultimediaDirectory(lstMultimedia.SelectedItems(0).subitems(1).text, appSettings.f("family")) & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub lstSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSource.DoubleClick
        ' An empty list is ignored; otherwise the double-click is routed through
        ' lnkAddSource_Click, which treats it as Show.
        If sender.items.count <= 0 Then Exit Sub
        lnkAddSource_Click(sender, e)
    End Sub

    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
        ' Routed through lnkAddMultimedia_Click, where the list sender opens the selected item in
        ' show mode.
        If sender.items.count <= 0 Then Exit Sub
        lnkAddMultimedia_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Besides translating the captions, it sets Globals.lang and Glbfamily from the settings,
    ''' which later lookups in this form depend on. The wait cursor is restored in Finally even when
    ''' a lookup throws.
    ''' </summary>
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor

            Globals.lang = appSettings.f("language")
            Glbfamily = appSettings.f("family")
            lblEvent.Text = language.d(Globals.lang, langType.app, "event") & ":"
            lblDate.Text = language.d(Globals.lang, langType.app, "date") & ":"
            lblCause.Text = language.d(Globals.lang, langType.app, "cause_of_event") & ":"
            lblDescription.Text = language.d(Globals.lang, langType.app, "description") & ":"
            lblAddress.Text = language.d(Globals.lang, langType.app, "place") & ":"
            btnSave.Text = language.d(Globals.lang, langType.app, "save_record")
            btnCancel.Text = language.d(Globals.lang, langType.app, "cancel")
            btnAddress.Text = language.d(Globals.lang, langType.app, "add_place") & "..."
            XpCaptionPane2.CaptionText = btnAddress.Text
            tbrSource.HeaderText = language.d(Globals.lang, langType.app, "source_citation")
            lnkAddSource.Text = language.d(Globals.lang, langType.app, "add_source_citation")
            lnkEditSource.Text = language.d(Globals.lang, langType.app, "edit")
            lnkEditMultimedia.Text = lnkEditSource.Text
            lnkInd_EditNote.Text = lnkEditSource.Text
            lnkDeleteSource.Text = language.d(Globals.lang, langType.app, "delete")
            lnkDeleteMultimedia.Text = lnkDeleteSource.Text
            lnkInd_DeleteNote.Text = lnkDeleteSource.Text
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
            stErrorLoadingMultimedia = language.d(Globals.lang, langType.err, "error_loading_multimedia")
            stSelectOnList = language.d(Globals.lang, langType.err, "select_on_list")

            stCurrentRecord = language.d(Globals.lang, langType.err, "current_record")
            stExitCurrentModule = language.d(Globals.lang, langType.err, "exit_current_module")

            stWantToContinue = language.d(Globals.lang, langType.err, "want_to_continue") & "?"
            lnkShowSource.Text = language.d(Globals.lang, langType.app, "show")
            lnkShowMultimedia.Text = lnkShowSource.Text
            lnkInd_ShowNote.Text = lnkShowSource.Text
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected note by the ID in its Tag and reloads the note list only after
    ''' isDeleted reports success.
    ''' </summary>
    Private Sub lnkInd_DeleteNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_DeleteNote.Click
        Dim _NoteID As Integer = 0
        If lstNote.Items.Count <= 0 Then Exit Sub
        Try
            _NoteID = lstNote.SelectedItems(0).tag
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Exit Sub
        End Try
        If Not isDeleted("tbl_Notes", "NoteID", _NoteID) Then Exit Sub
        PopulateNotes(lstNote, _IndividualEventID, OwnerType.IndEve)
        _NoteID = 0
    End Sub
    ''' <summary>
    ''' Loads the note's RTF and opens the editor modally, passing the extra True only for the edit
    ''' link; a double-click from lstNote takes the show branch. Each exit path restores the default
    ''' cursor.
    ''' </summary>
    Private Sub lnkInd_EditNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_EditNote.Click, lnkInd_ShowNote.Click
        Cursor = Cursors.WaitCursor
        Dim _NoteID As Integer = 0
        If lstNote.Items.Count <= 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        Dim _rtf As String
        Try
            _NoteID = lstNote.SelectedItems(0).tag
            _rtf = businessDB.tblNotes.GetRTF(_NoteID)
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim _frmNotesEditor As frmNotesEditor
        If sender.name = "lnkInd_EditNote" Then
            _frmNotesEditor = New frmNotesEditor(OwnerType.IndEve, _rtf, , _IndividualEventID, NotesCategory.public_notes, _NoteID, True)
        Else
            _frmNotesEditor = New frmNotesEditor(OwnerType.IndEve, _rtf, , _IndividualEventID, NotesCategory.public_notes, _NoteID)
        End If
        _frmNotesEditor.frmIndividualEvent = Me
        _frmNotesEditor.ShowDialog()
        _frmNotesEditor.Dispose()
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Saves the event first so a new event has an ID for the note. An early Exit Sub inside the
    ''' Try still runs Finally, so the cursor is restored.
    ''' </summary>
    Private Sub lnkInd_AddNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_AddNote.Click
        Try
            Cursor = Cursors.WaitCursor
            If Not isRequiredFieldIsNull() Then Exit Sub
            updateEventDetails()
            If _EventDetailID = 0 Then Exit Sub
            updateIndividualEvents()
            Dim _frmNotesEditor As New frmNotesEditor(OwnerType.IndEve, , , _IndividualEventID, NotesCategory.public_notes, , True)
            _frmNotesEditor.frmIndividualEvent = Me
            _frmNotesEditor.ShowDialog()
            _frmNotesEditor.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub lstNote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNote.DoubleClick
        ' Routed through lnkInd_EditNote_Click, where the list sender opens the selected note
        ' read-only.
        If sender.items.count <= 0 Then Exit Sub
        lnkInd_EditNote_Click(sender, e)
    End Sub

    Private Sub cboAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAddress.KeyPress, txtDesc.KeyPress
        ' Character 13 is the Enter key; marking it handled stops the control from processing it
        ' before the record is saved.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            btnSave_Click(sender, e)
        End If
    End Sub


End Class

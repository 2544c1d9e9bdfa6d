' Saves a family's marriage event and divorce/annulment event, and swaps child editors in and out
' of the form's viewport panel. saveCurrentRecord checks that a partner is chosen, runs the
' optional prompts from appSettings and offers to delete emptied events. Then, for each of the two
' event rows, it calls updateEventDetails before updateFamilyEvents, because the second reads the
' detail ID the first leaves in the row's ID textbox Tag. The form fields _isChange, boInvalid,
' _FamilyRecordID, _FamilyEventID and _Tag carry state between the handlers, the save and the show
' methods. Each show method calls hidePanel first, which disposes any hosted child, so each call
' builds a fresh child and docks its panel into pnlViewPort.
Imports EvvoLin.DateFormater
Imports EvvoLin.main
Imports EvvoLin.businessDB

Partial Public Class frmFamilyInfo
    Inherits System.Windows.Forms.Form

#Region "Event Details"

    ''' <summary>
    ''' Writes one event row (marriage or divorce/annulment) and must run before updateFamilyEvents,
    ''' which reads the EventDetailID this leaves in txtFamilyEventID.Tag. Errors are logged, not
    ''' rethrown, and set boInvalid so the caller's save stops.
    ''' </summary>
    Private Sub updateEventDetails(ByVal txtFamilyEventID As TextBox, ByVal cboEvent As MTGCComboBox, ByVal txtDate As TextBox, ByVal txtCauseofEvent As TextBox, ByVal cboAddress As MTGCComboBox)

        ' The date format kept in txtDate.Tag (an empty string when Tag is Nothing) tells
        ' DateformatReverse how to read the typed text, and the same Tag is saved below as
        ' DateFormat.
        Dim strDate As String = DateformatReverse(CStr(IIf(txtDate.Tag Is Nothing, "", txtDate.Tag)), txtDate.Text)
        Dim strEventDate As String
        If IsDate(strDate) Then
            strEventDate = strDate
        Else
            strEventDate = strDate
        End If

        Dim eventDetails As New businessInfo.tblEventDetails
        Try
            With eventDetails
                .EventDate = strEventDate
                .DateFormat = CStr(txtDate.Tag)
                .CauseOfEvent = txtCauseofEvent.Text
                Dim eventSource As String = String.Empty
                ' With nothing selected, the event ID comes from cboEvent.Tag and the type and
                ' source text from the form's _Description and _Tag. With a selection, col2 is the
                ' event ID, col1 the type and col3 the source text.
                If cboEvent.SelectedItem Is Nothing Then
                    .EventID = CInt(cboEvent.Tag)
                    .EventType = _Description
                    eventSource = _Tag
                Else
                    .EventID = CInt(cboEvent.SelectedItem.col2)
                    .EventType = cboEvent.SelectedItem.col1
                    eventSource = cboEvent.SelectedItem.col3
                End If
                ' The place ID follows the same pattern: cboAddress.Tag when nothing is selected,
                ' otherwise the selected item's col2.
                If cboAddress.SelectedItem Is Nothing Then
                    .PlaceID = CInt(cboAddress.Tag)
                Else
                    .PlaceID = cboAddress.SelectedItem.col2
                End If
                ' An ID of 0 marks a new event, and add returns the new EventDetailID into Tag.
                ' Otherwise the detail ID is looked up from the existing family event. CInt
                ' throws on text that is not a number, and the Catch logs it.
                If CInt(txtFamilyEventID.Text) = 0 Then
                    txtFamilyEventID.Tag = tblEventDetails.add(eventDetails, True)
                Else
                    txtFamilyEventID.Tag = tblFamilyEvents.EventDetails_Sel(CInt(txtFamilyEventID.Text))
                    .EventDetailID = CInt(txtFamilyEventID.Tag)
                    tblEventDetails.edit(eventDetails, True)
                End If
                ' Runs on both the add and the edit path, passing the detail ID now in Tag, the
                ' source text, the stored date and the address as typed.
                tblFamilyRecords.update_Event(_FamilyRecordID, CInt(txtFamilyEventID.Tag), eventSource, .EventDate, cboAddress.Text, "")

            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
            boInvalid = True
        Finally
            eventDetails = Nothing
        End Try
    End Sub
#End Region 'Event Details

#Region "Family Events"

    ''' <summary>
    ''' Links the event detail to the family record and needs txtFamilyEventID.Tag to hold the
    ''' detail ID written by updateEventDetails. Errors are logged but do not set boInvalid, so the
    ''' caller's save still completes.
    ''' </summary>
    Private Sub updateFamilyEvents(ByVal txtFamilyEventID As TextBox, ByVal cboEvent As MTGCComboBox)
        Dim familyEvent As New businessInfo.tblFamilyEvents
        Dim notes As New businessInfo.tblNotes
        Try
            With familyEvent
                .FamilyEventID = CInt(txtFamilyEventID.Text)
                .FamilyRecordID = _FamilyRecordID
                .EventDetailID = CInt(txtFamilyEventID.Tag)
                If cboEvent.SelectedItem Is Nothing Then
                    .EventDescription = _Tag
                Else
                    .EventDescription = cboEvent.SelectedItem.col3
                End If
                ' A FamilyEventID of 0 means the row is new. The ID returned by add is written
                ' back into the textbox, so the next save takes the edit path instead of adding a
                ' second row. For example, Text "0" becomes "57" after the first save.
                If CInt(txtFamilyEventID.Text) = 0 Then
                    txtFamilyEventID.Text = CStr(tblFamilyEvents.add(familyEvent))
                Else
                    tblFamilyEvents.edit(familyEvent)
                End If
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            familyEvent = Nothing
            notes = Nothing
        End Try
    End Sub

#End Region 'Family Events

#Region "Source Citation"

    ''' <summary>
    ''' Only clears the hosted panels and restores the default cursor.
    ''' </summary>
    Public Sub showSourceMaster(ByVal OwnerID As Integer, ByVal OwnerType As OwnerType, ByVal SourceCitationID As Integer)
        hidePanel()
        Me.Cursor = Cursors.Default
    End Sub

#End Region 'Sourcemaster

#Region "Hide Panel"
    ''' <summary>
    ''' Hides the marriage panel and the four toolbar sections. It also disposes whichever child
    ''' forms are hosted, panel first, and sets each field to Nothing. Disposing a panel removes it
    ''' from pnlViewPort's controls. The show methods build a child only when its field is Nothing,
    ''' so calling this first is what makes every show call start fresh.
    ''' </summary>
    Public Sub hidePanel()
        Me.pnlMarriageInfo.Visible = False
        Me.tbrIndEvents.Visible = False
        Me.tbrIndSource.Visible = False
        Me.tbrIndMultimedia.Visible = False
        Me.tbrIndNotes.Visible = False
        If Not frmFamilyEvent Is Nothing Then
            frmFamilyEvent.pnlEvents.Visible = False
            frmFamilyEvent.pnlEvents.Dispose()
            frmFamilyEvent.Dispose()
            frmFamilyEvent = Nothing
        End If
        If Not frmFamilySourceCitation Is Nothing Then
            frmFamilySourceCitation.pnlSourceCitation.Visible = False
            frmFamilySourceCitation.pnlSourceCitation.Dispose()
            frmFamilySourceCitation.Dispose()
            frmFamilySourceCitation = Nothing
        End If
        If Not frmFamilyMultimedia Is Nothing Then
            frmFamilyMultimedia.pnlMultimedia.Visible = False
            frmFamilyMultimedia.pnlMultimedia.Dispose()
            frmFamilyMultimedia.Dispose()
            frmFamilyMultimedia = Nothing
        End If
    End Sub
#End Region 'Hide Panel

    ''' <summary>
    ''' Unsaved edits are saved through btnSave_Click before the citation panel opens. Passing 0 for
    ''' both the citation and source IDs opens a new citation owned by the current family record.
    ''' </summary>
    Private Sub lnkInd_AddSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_AddSource.Click
        If isRequiredFieldIsNull() = False Then
            Exit Sub
        End If
        If _isChange Then
            btnSave_Click(sender, e)
        End If
        IndiFamClass.changeCurrentCaption(XpCaptionPane1, stMarriageInformation & " >> " & tbrIndSource.HeaderText & " (" & _currentName & ")")
        _SourceOwner = EvvoLin.SourceOwner.FamilySource
        showSourceCitation(CInt(_FamilyRecordID), OwnerType.FamRec, 0, 0, True, True)
    End Sub
    Public Sub showSourceCitation(ByVal OwnerID As Integer, ByVal OwnerType As OwnerType, ByVal SourceCitationID As Integer, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean, ByVal isEditableParentWindow As Boolean)
        Me.Cursor = Cursors.WaitCursor
        hidePanel()

        ' The child gets a back-reference to this form. Its panel is docked to fill pnlViewPort,
        ' so it takes the place of whatever hidePanel removed.
        If frmFamilySourceCitation Is Nothing Then
            frmFamilySourceCitation = New frmFamilySourceCitation(OwnerID, OwnerType, _FamilyRecordID, SourceCitationID, SourceRecordID, isEditable, isEditableParentWindow)
            frmFamilySourceCitation.frmFamilyInfo = Me
            frmFamilySourceCitation.pnlSourceCitation.Visible = True
            frmFamilySourceCitation.pnlSourceCitation.Dock = DockStyle.Fill
            Me.pnlViewPort.Controls.Add(frmFamilySourceCitation.pnlSourceCitation)
        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Like showSourceMaster, this only clears the hosted panels and does not use its parameters.
    ''' </summary>
    Public Sub showSource(ByVal SourceRecordID As Integer, ByVal OwnerID As Integer, ByVal OwnerType As OwnerType, ByVal SourceCitationID As Integer)
        Me.Cursor = Cursors.WaitCursor
        hidePanel()
        Me.Cursor = Cursors.Default
    End Sub

#Region "Multimedia"
    ''' <summary>
    ''' The child is built from the form fields _FamilyRecordID and _FamilyEventID, not from the
    ''' FamilyRecordID and FamilyEventID parameters, so callers must set those fields first.
    ''' </summary>
    Public Sub showMultimedia(ByVal MultimediaLinkID As Integer, ByVal OwnerType As OwnerType, ByVal FamilyRecordID As Integer, ByVal FamilyEventID As Integer, ByVal SourceCitationID As Integer, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean, ByVal isEditableParentWindow As Boolean)
        Me.Cursor = Cursors.WaitCursor
        hidePanel()
        If frmFamilyMultimedia Is Nothing Then
            frmFamilyMultimedia = New frmFamilyMultimedia(MultimediaLinkID, OwnerType, True, _FamilyRecordID, _FamilyEventID, SourceCitationID, SourceRecordID, isEditable, isEditableParentWindow)
            frmFamilyMultimedia.frmFamilyInfo = Me
            frmFamilyMultimedia.pnlMultimedia.Visible = True
            frmFamilyMultimedia.pnlMultimedia.Dock = DockStyle.Fill
            Me.pnlViewPort.Controls.Add(frmFamilyMultimedia.pnlMultimedia)
        End If
        Me.Cursor = Cursors.Default
    End Sub
#End Region 'Multimedia

    ''' <summary>
    ''' The event editor is built from _FamilyEventID, _FamilyRecordID and _Tag, not from the
    ''' parameters. lnkInd_AddEvents_Click resets those fields before calling here to start a new
    ''' event.
    ''' </summary>
    Public Sub showEvents(ByVal FamilyEventID As Integer, ByVal FamilyRecordID As Integer, ByVal isEditable As Boolean)

        Me.Cursor = Cursors.WaitCursor
        hidePanel()
        If frmFamilyEvent Is Nothing Then
            frmFamilyEvent = New frmFamilyEvent(_FamilyEventID, _FamilyRecordID, OwnerType.FamEve, _Tag, isEditable)
            frmFamilyEvent.frmFamilyInfo = Me
            frmFamilyEvent.pnlEvents.Visible = True
            frmFamilyEvent.pnlEvents.Dock = DockStyle.Fill
            Me.pnlViewPort.Controls.Add(frmFamilyEvent.pnlEvents)
        End If
        Me.Cursor = Cursors.Default
    End Sub

#Region "Spouse To Family Link Select"

    ''' <summary>
    ''' Fills cboPartners with one item for each family the current individual belongs to that has a
    ''' spouse row: the spouse's name as text, IndividualRecordID as col2 and FamilyRecordID as
    ''' col3. Rows with a null FamilyRecordID, and families with no spouse row, add nothing. With
    ''' none found, _FamilyRecordID keeps its previous value.
    ''' </summary>
    Private Sub SpouseToFamilyLink_Sel()
        Me.cboPartners.Text = String.Empty
        Me.cboPartners.SelectedText = String.Empty
        Me.cboPartners.Items.Clear()

        Dim dsIndiFam As DataSet = New DataSet
        Dim ds As DataSet = New DataSet
        Dim boIsFirst As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.cboPartners.Items.Clear()

            dsIndiFam = tblSpouseToFamilyLink.FamilyRecordID_Sel(_IndividualRecordID)
            If dsIndiFam.Tables(0).Rows.Count <> 0 Then
                For Each drIndiFam As DataRow In dsIndiFam.Tables(0).Rows
                    If Not IsDBNull(drIndiFam("FamilyRecordID")) Then
                        ds = tblSpouseToFamilyLink.SpouseToFamily_Sel(CInt(drIndiFam("FamilyRecordID")), _IndividualRecordID)
                        If ds.Tables(0).Rows.Count <> 0 Then
                            cboPartners.Items.Add(New MTGCComboBoxItem( _
                                 CStr(ds.Tables(0).Rows(0)("Name")), CStr(ds.Tables(0).Rows(0)("IndividualRecordID")), CStr(drIndiFam("FamilyRecordID")), ""))
                            ' Only the first partner added becomes the displayed text and sets
                            ' _FamilyRecordID. For families 10 and 12, both listed, the form opens
                            ' on family 10.
                            If Not boIsFirst Then
                                cboPartners.SelectedText = CStr(ds.Tables(0).Rows(0)("Name"))
                                _FamilyRecordID = CInt(ds.Tables(0).Rows(0)("FamilyRecordID"))
                            End If
                            boIsFirst = True
                        End If
                        ds.Dispose()
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
            dsIndiFam.Dispose()
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region 'Spouse To Family Link Select

#Region "Form Load"

    ''' <summary>
    ''' Partners are loaded first, so _FamilyRecordID may already be set when populateFamily_Info
    ''' runs last. The address combos and both event-type lists (marriage types in cboMarriage1,
    ''' annulment and divorce in cboMarriage2) are filled before it.
    ''' </summary>
    Private Sub frmFamilyInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SpouseToFamilyLink_Sel()
        BusinessRules.PopulateAddress(cboAddress1)
        BusinessRules.PopulateAddress(cboAddress2)

        tblFamilyEvents.Event_Sel(cboMarriage1, MarriageEvent.marriage, CShort(0))
        tblFamilyEvents.Event_Sel(cboMarriage2, MarriageEvent.annulment_divorce, CShort(0))
        Me.populateFamily_Info()
    End Sub

#End Region 'Form Load

#Region "Wire Family Information"
    ''' <summary>
    ''' The textbox's Tag holds the individual record ID and its Text holds the display name.
    ''' _isChange is cleared only after clearing and reloading, so values loaded here do not count
    ''' as unsaved edits.
    ''' </summary>
    Public Sub wireFamilyInformation(ByVal txtIndividualRecord As TextBox)
        _IndividualRecordID = CInt(txtIndividualRecord.Tag)
        _currentName = language.d(Globals.lang, langType.app, "family_of", False) & " " & txtIndividualRecord.Text
        lblPartners.Text = stPartnerOf & " " & txtIndividualRecord.Text
        clearComponents()
        SpouseToFamilyLink_Sel()
        populateFamily_Info()
        _isChange = False
    End Sub
#End Region 'Wire

#Region "Save Current Record"
    ''' <summary>
    ''' The partner check runs even when nothing has changed. Nothing else happens unless _isChange
    ''' is set, and exitModule closes the form only when the save reaches the end.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = False)
        errProvider.SetError(cboPartners, Nothing)
        If cboPartners.Text.Trim = "" Then
            errProvider.SetError(cboPartners, lblPartners.Text & " " & language.d(Globals.lang, langType.err, "is_required", False))
            errProvider.SetIconAlignment(cboPartners, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
            BusinessRules.infoProvider(lblPartners.Text & " " & language.d(Globals.lang, langType.err, "is_required", False))
            Exit Sub
        End If

        If Not _isChange Then Exit Sub

        ' boInvalid ends True when the user answers No to a validation prompt or an event detail
        ' cannot be written.
        boInvalid = False

        ' With only a divorce/annulment chosen, the user is asked to confirm. With both events
        ' chosen, a missing date prompts, and so does a marriage date equal to or later than the
        ' divorce date. Dates are compared only when both pass IsDate, so approximate dates skip
        ' that check. Answering No stops the save.
        If appSettings.validation("Divorce_Date") Then
            If cboMarriage1.Text = "" And cboMarriage2.Text <> "" Then
                If MsgBox(language.d(Globals.lang, langType.app, "marriage_event_msg", False) & " " & stWantToContinue, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    boInvalid = True : Exit Sub
                End If
            Else
                If cboMarriage1.Text <> "" And cboMarriage2.Text <> "" Then
                    If txtDate1.Text = "" Or txtDate2.Text = "" Then
                        If MsgBox(lblEvent.Text & " " & lblDate.Text & " " & stMustHaveValue & " " & stWantToContinue, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            boInvalid = True : Exit Sub
                        End If
                    End If
                    If txtDate1.Text <> "" And txtDate2.Text <> "" Then
                        If IsDate(txtDate1.Text) AndAlso IsDate(txtDate2.Text) AndAlso Convert.ToDateTime(txtDate1.Text) >= Convert.ToDateTime(txtDate2.Text) Then
                            If MsgBox(cboMarriage2.Text & language.d(Globals.lang, langType.err, "should_later", False) & cboMarriage1.Text & " " & stWantToContinue, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                boInvalid = True : Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Each spouse's age comes from GetAge2 between birth and death date, or burial date when
        ' death is blank. Val turns text that is not numeric into 0. An age below the setting
        ' prompts, for example 14 against 16. Yes ends the loop without checking the remaining
        ' spouses, and No stops the save. Errors are logged and the save goes on.
        If appSettings.validation("Person_Not_Married") Then
            Dim ds As DataSet = New DataSet
            Try
                Dim legalMarriageAge As Short = appSettings.validation("Not_Married")
                ds = tblSpouseToFamilyLink.SpouseToFamily_Sel(_FamilyRecordID)
                Dim intAge As Short
                Dim i As Short = 0
                Dim BIRTDATE, DEATDATE As String
                For i = 0 To CShort(ds.Tables(0).Rows.Count - CShort(1))
                    BIRTDATE = ds.Tables(0).Rows(i)("BIRTDATE").ToString
                    DEATDATE = ds.Tables(0).Rows(i)("DEATDATE").ToString
                    If DEATDATE.Trim = "" Then
                        DEATDATE = ds.Tables(0).Rows(i)("BURIDATE").ToString
                    End If
                    intAge = CType(Val(GetAge2(BIRTDATE, DEATDATE)), Short)
                    If legalMarriageAge > intAge Then
                        If MsgBox(ds.Tables(0).Rows(i)("Name") & " cannot be married before the age of " & legalMarriageAge & " " & stWantToContinue, MsgBoxStyle.Information + MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                            Exit For
                        Else
                            boInvalid = True : Exit Sub
                        End If
                    End If
                Next
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                ds.Dispose()
            End Try
        End If

        ' Same loop as above, but it prompts when the age is greater than the setting, for example
        ' 40 against 18. Yes stops checking the other spouses, and No sets boInvalid and stops the
        ' save.
        If appSettings.validation("Person_Married") Then
            Dim ds As DataSet = New DataSet
            Try
                Dim marriedAge As Short
                Dim legalMarriageAge As Short = appSettings.validation("Married")
                ds = tblSpouseToFamilyLink.SpouseToFamily_Sel(_FamilyRecordID)
                Dim j As Short = 0
                Dim BIRTDATE, DEATDATE As String
                For j = 0 To CShort(ds.Tables(0).Rows.Count - CShort(1))
                    BIRTDATE = ds.Tables(0).Rows(j)("BIRTDATE").ToString
                    DEATDATE = ds.Tables(0).Rows(j)("DEATDATE").ToString
                    If DEATDATE.Trim = "" Then
                        DEATDATE = ds.Tables(0).Rows(j)("BURIDATE").ToString
                    End If
                    marriedAge = CType(Val(GetAge2(BIRTDATE, DEATDATE)), Short)
                    If marriedAge > legalMarriageAge Then
                        If MsgBox(ds.Tables(0).Rows(j)("Name") & " can be married before the age of " & legalMarriageAge & " " & stWantToContinue, MsgBoxStyle.Information + MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                            Exit For
                        Else
                            boInvalid = True : Exit Sub
                        End If
                    End If
                Next
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                ds.Dispose()
            End Try
        End If

        ' A stored marriage event (nonzero Tag) whose date and address were both blanked is
        ' offered for deletion by its FamilyEventID. If isDeleted returns False, the save ends
        ' here with _isChange still set.
        If (cboMarriage1.Tag <> 0) And (txtDate1.Text.Trim = "") And (cboAddress1.Text = "") Then
            If Not BusinessRules.isDeleted("tbl_FamilyEvents", "FamilyEventID", CInt(txtFamilyEventID1.Text), True, "", 0) Then
                Exit Sub
            End If
        End If

        ' The same deletion check for the divorce/annulment row, using txtFamilyEventID2.
        If (cboMarriage2.Tag <> 0) And (txtDate2.Text.Trim = "") And (cboAddress2.Text = "") Then
            If Not BusinessRules.isDeleted("tbl_FamilyEvents", "FamilyEventID", CInt(txtFamilyEventID2.Text), True, "", 0) Then
                Exit Sub
            End If
        End If

        ' A row is written only when it has content, a chosen event type and a date the checker
        ' accepts. Fully blank rows are skipped. The detail write must come first and stops the
        ' save if it fails.
        If isRequiredFieldIsNull(cboMarriage1, txtDate1, txtCauseOfEvent1, cboAddress1) Then
            updateEventDetails(txtFamilyEventID1, cboMarriage1, txtDate1, txtCauseOfEvent1, cboAddress1)
            If boInvalid Then Exit Sub
            updateFamilyEvents(txtFamilyEventID1, cboMarriage1)
        End If

        If isRequiredFieldIsNull(cboMarriage2, txtDate2, txtCauseOfEvent2, cboAddress2) Then
            updateEventDetails(txtFamilyEventID2, cboMarriage2, txtDate2, txtCauseOfEvent2, cboAddress2)
            If boInvalid Then Exit Sub
            updateFamilyEvents(txtFamilyEventID2, cboMarriage2)
        End If

        ' Reached only when no prompt, deletion or detail write step stopped the save.
        _isChange = False
        Me.btnSave.Enabled = False
        If exitModule Then
            Me.Close()
        End If
    End Sub
#End Region 'Save Current Record

#Region "Button Click Events"

    ''' <summary>
    ''' Public so the link handlers can call it to save pending edits before opening a child panel.
    ''' </summary>
    Public Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        If isRequiredFieldIsNull() = False Then
            Exit Sub
        End If
        saveCurrentRecord(False)
    End Sub

#End Region 'Button Click Event

#Region "Required Field Is Null"
    ''' <summary>
    ''' Returns True when the row should be saved. The row needs at least one of date, cause or
    ''' address, plus a selected event type. Its date text must then be an approximate date, parse
    ''' under _DateFormat, or be numeric. For example, "1850" with an event selected passes, while a
    ''' cause with no event selected returns False.
    ''' </summary>
    Private Function isRequiredFieldIsNull(ByVal cboEvent As MTGCComboBox, ByVal txtDate As TextBox, ByVal txtCauseofEvent As TextBox, ByVal cboAddress As MTGCComboBox) As Boolean
        errProvider.SetError(cboEvent, Nothing)

        If (txtDate.Text.Trim = "") And (txtCauseofEvent.Text.Trim = "") And (cboAddress.Text.Trim = "") Then
            Return False
        End If

        ' Runs for every row that is not blank, before the event-type check, so the date field's
        ' error provider is updated even when the row is rejected.
        BusinessRules.errProviderDate(txtDate, errProvider, _DateFormat)

        If (txtDate.Text.Trim <> "") Or (txtCauseofEvent.Text.Trim <> "") Or (cboAddress.Text.Trim <> "") Then

            If (cboEvent.SelectedItem Is Nothing) Then
                Return False
            Else
                If isApproxDateValid(txtDate.Text) Then
                    Return True
                Else
                    Dim strDate As String = parsedate(_DateFormat, txtDate.Text)

                    If IsDate(strDate) Then
                        Return True
                    Else
                        If IsNumeric(txtDate.Text) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            End If
        ElseIf txtDate.Text.Trim = "" Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region

#Region "Link Label"
    ''' <summary>
    ''' Clears _Tag and _FamilyEventID so showEvents opens a blank event. It takes the family ID
    ''' from the selected partner's col3, which SpouseToFamilyLink_Sel set to that partner's
    ''' FamilyRecordID.
    ''' </summary>
    Private Sub lnkInd_AddEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_AddEvents.Click
        If isRequiredFieldIsNull() = False Then
            Exit Sub
        End If

        If _isChange Then
            btnSave_Click(sender, e)
        End If
        IndiFamClass.changeCurrentCaption(XpCaptionPane1, stMarriageInformation & " >> " & lblEvent.Text & " (" & _currentName & ")")

        _Tag = String.Empty
        _FamilyEventID = 0
        If Not cboPartners.SelectedItem Is Nothing Then
            _FamilyRecordID = cboPartners.SelectedItem.col3
        End If
        showEvents(0, _FamilyRecordID, True)
    End Sub
#End Region 'Link Label

    ''' <summary>
    ''' hidePanel disposes any child editor and hides the marriage panel and toolbar sections. They
    ''' are then made visible again, along with pnlFamilyInfo, to return to the family view.
    ''' </summary>
    Public Sub showFamilyInfo()
        Me.Cursor = Cursors.WaitCursor

        hidePanel()
        Me.pnlFamilyInfo.Visible = True
        Me.pnlMarriageInfo.Visible = True
        Me.tbrIndEvents.Visible = True
        Me.tbrIndSource.Visible = True
        Me.tbrIndMultimedia.Visible = True
        Me.tbrIndNotes.Visible = True
        Me.Cursor = Cursors.Default

    End Sub

End Class

''' <summary>
''' Edits a single source citation attached to an individual record, an event or an attribute. The
''' constructor localizes the controls and loads the source list. When it is given non-zero IDs it
''' also loads the linked source, the stored citation, its notes and its multimedia links, then
''' clears the global change flag that this loading raised. Saving validates the fields, inserts or
''' edits the citation through businessDB, and sends frmIndividualRec back to the view chosen by its
''' _SourceOwner. Cancel takes the same route back, after an optional save prompt. Notes and
''' multimedia links hang off _SourceCitationID, so adding either one first saves the citation to
''' get a non-zero ID.
''' </summary>
Public Class frmSourceCitation
  ''' <summary>
  ''' The caller must assign this before saving or cancelling, because backToMasterSource and
  ''' UpdateRecord read its _SourceOwner and call its view methods, and nothing in this form sets
  ''' it.
  ''' </summary>
  Public frmIndividualRec As frmIndividualRec
  Public frmFamilyInfo As frmFamilyInfo
  ''' <summary>
  ''' Replaced by showSource on every call, and still refers to the last instance after its dialog
  ''' has closed.
  ''' </summary>
  Public frmMasterSource As frmMasterSource = Nothing
  ''' <summary>
  ''' Stays Nothing while no multimedia dialog is open; showMultimedia checks it to refuse a second
  ''' dialog and resets it once the dialog closes.
  ''' </summary>
  Public frmMultimediaSource As frmMultimediaSource = Nothing

  Private stErrorLoadingMultimedia As String
  ''' <summary>
  ''' Owner record of the citation, written into OwnerID on save and passed to the events or
  ''' attributes view when returning.
  ''' </summary>
  Private _OwnerID As Integer
  Private _OwnerType As EvvoLin.OwnerType
  Private _IndividualRecordID As Integer
  ''' <summary>
  ''' Starts as the constructor argument, but PopulateSouceCitation overwrites it with the stored
  ''' citation's source, and UpdateRecord falls back to it when the combo has no selected item.
  ''' </summary>
  Private _SourceRecordID As Integer
  ''' <summary>
  ''' Zero means the citation is not stored yet; UpdateRecord replaces it with the ID returned by
  ''' add, so later saves edit the record instead of inserting it again.
  ''' </summary>
  Private _SourceCitationID As Integer
  ''' <summary>
  ''' Stays False until the source list has been loaded in the constructor, which keeps
  ''' cboDateFormat_SelectedIndexChanged from reformatting the date during setup.
  ''' </summary>
  Private _isRunning As Boolean = False
  ''' <summary>
  ''' Read once when the form is built; every date this form shows, validates or stores uses this
  ''' format.
  ''' </summary>
  Private _DateFormat As String = appSettings.f("dateformat").ToString
  Private _NotesCategory As NotesCategory = NotesCategory.public_notes

  ''' <summary>
  ''' Localized message texts filled in by langSettings and used by validation, the cancel prompt
  ''' and the list-selection hints.
  ''' </summary>
  Private stCurrentRecord, stExitCurrentModule, stSelectOnList As String
  Private _isEditableParentWindow As Boolean

#Region "Source Cubby - Item Notes"
  ''' <summary>
  ''' Instantiate Source Citation Form
  ''' </summary>
  ''' <param name="OwnerID">ID of the record that owns the citation</param>
  ''' <param name="OwnerType">Type of the owner record</param>
  ''' <remarks></remarks>
  Public Sub New(ByVal OwnerID As Integer, _
                  ByVal OwnerType As EvvoLin.OwnerType, _
                  ByVal IndividualRecordID As Integer, _
                  ByVal SourceCitationID As Integer, _
                  ByVal SourceRecordID As Integer, _
                  ByVal isEditable As Boolean, _
                  ByVal isEditableParentWindow As Boolean)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    ' Runs right after InitializeComponent because it writes captions into designer controls and
    ' sets Globals.lang, which the lookups further down depend on.
    langSettings()

    ' Add any initialization after the InitializeComponent() call.
    Me._OwnerID = OwnerID
    Me._OwnerType = OwnerType
    Me._IndividualRecordID = IndividualRecordID
    Me._SourceCitationID = SourceCitationID
    Me._SourceRecordID = SourceRecordID
    Me._isEditableParentWindow = isEditableParentWindow
    ' The fields are blanked before loading, so a citation ID of zero leaves an empty form.
    clearSourceCitation()
    PopulateSources(Me.cboSource)

    Me._isRunning = True
    ' A source ID alone fills in the source name and its text; a citation ID then overrides those
    ' fields with the stored citation.
    If SourceRecordID > 0 Then PopulateSource(SourceRecordID)
    If SourceCitationID > 0 Then
      PopulateSouceCitation()
      ' Notes are keyed by OwnerType.IndSource and multimedia by OwnerType.SouCit, and the note
      ' and multimedia handlers below use the same keys when they reload these lists.
      PopulateNotes(Me.lstNote, SourceCitationID, EvvoLin.OwnerType.IndSource)
      populateMultimedia(Me.lstMultimedia, SourceCitationID, EvvoLin.OwnerType.SouCit)
    End If

    ' Filling the controls above fires the TextChanged and CheckedChanged handlers, which set this
    ' flag; resetting it here means a record that was only opened does not prompt on cancel.
    main._isChange = False
    ' When isEditable is False the panel is locked, and the source text box is made read-only
    ' separately on the next line.
    lockObject(Me.Panel4, isEditable)
    If Not isEditable Then Me.txtTextfromSource.ReadOnly = True
  End Sub
#End Region

#Region "Show/Back to Source Citation Manager"
  ''' <summary>
    ''' Show Child window/form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showSource()
      Me.Cursor = Cursors.WaitCursor
      ' Opens the master source manager as a modal dialog with the family-source owner type; the
      ' wait cursor stays until that dialog closes.
      frmMasterSource = New frmMasterSource(OwnerType.FamSource)
      frmMasterSource.ShowDialog()
      Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Populate Source Citation/Source & Lookups"
    ''' <summary>
    ''' Back to Master Source
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub backToMasterSource()
    ' Returns the parent form to the view the citation was opened from. Each ...Source case
    ' repeats the case without the suffix, and PersonalSource also reloads the individual's
    ' citation list so a new or edited citation shows up. A _SourceOwner value not listed here
    ' changes nothing.
    With frmIndividualRec
      Select Case ._SourceOwner
        Case SourceOwner.Personal
          .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records"))
          .showPersonalInfo()
        Case SourceOwner.PersonalSource
          .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records"))
          .showPersonalInfo()
          PopulateSourceCitation(.lstIndSource, _OwnerID, EvvoLin.OwnerType.IndRec)
        Case SourceOwner.Events
          .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & ">>" & language.d(Globals.lang, langType.app, "event") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")
          ' The events and attributes views are reopened with the owner and individual IDs and
          ' with the parent's editable flag kept from the constructor.
          .showEvents(_OwnerID, _IndividualRecordID, _isEditableParentWindow)
        Case SourceOwner.EventSource
          .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "event") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")
          .showEvents(_OwnerID, _IndividualRecordID, _isEditableParentWindow)
        Case SourceOwner.Attribute
          .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "attributes") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")
          .showAtrribute(_OwnerID, _IndividualRecordID, _isEditableParentWindow)
        Case SourceOwner.AttributeSource
          .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "attributes") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")
          .showAtrribute(_OwnerID, _IndividualRecordID, _isEditableParentWindow)

      End Select
    End With
  End Sub

  ''' <summary>
  ''' Populate General Information
  ''' </summary>
  ''' <param name="SourceRecordID">Source record ID</param>
  ''' <remarks></remarks>
   Private Sub PopulateSource(ByVal SourceRecordID As Integer)
    ' Loads the source record and shows its description in the combo text and its text in the
    ' source-text box; if the lookup fails, the error is logged and the fields stay as they were.
    Dim objTBLSourceRecords As New EvvoLin.businessInfo.tblSourceRecords
    Try
      objTBLSourceRecords = businessDB.tblSourceRecords.sel(SourceRecordID)
      cboSource.Text = objTBLSourceRecords.Description
      Me.txtTextfromSource.Text = objTBLSourceRecords.Text
    Catch ex As Exception
      ErrorLog.Log(ex)
    Finally
      objTBLSourceRecords = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' Populate Source Citation
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub PopulateSouceCitation()
    Dim objtblSourceCitation As New EvvoLin.businessInfo.tblSourceCitation
    With Me
      Try
        ' Fills every field from the stored citation and also takes its SourceRecordID, so saving
        ' without picking a new source keeps the original one.
        objtblSourceCitation = businessDB.tblSourceCitation.sel(_SourceCitationID)
        .cboSource.Text = objtblSourceCitation.Title
        ._SourceRecordID = objtblSourceCitation.SourceRecordID

        .txtPage.Text = objtblSourceCitation.Page
        .txtEventType.Text = objtblSourceCitation.EventType
        .txtEventRole.Text = objtblSourceCitation.EventRole
        ' There are three cases. A real date is reformatted with _DateFormat. Any other non-blank
        ' text is treated as an approximate date: its English qualifiers are swapped for the
        ' current language's words and the result is upper-cased. Blank text is copied unchanged.
        If IsDate(objtblSourceCitation.DataDate) Then
          .txtEventDate.Text = DateFormater.Dateformat(_DateFormat, CDate(objtblSourceCitation.DataDate))
        ElseIf Not (IsNothing(objtblSourceCitation.DataDate)) And objtblSourceCitation.DataDate.ToString.Trim <> "" Then
          'Translate DataDate to current language
          objtblSourceCitation.DataDate = Replace(objtblSourceCitation.DataDate.ToString.Trim, language.d("english", langType.app, "BEF", True), language.d(Globals.lang, langType.app, "BEF"))
          objtblSourceCitation.DataDate = Replace(objtblSourceCitation.DataDate.ToString.Trim, language.d("english", langType.app, "AFT", True), language.d(Globals.lang, langType.app, "AFT"))
          objtblSourceCitation.DataDate = Replace(objtblSourceCitation.DataDate.ToString.Trim, language.d("english", langType.app, "ABT", True), language.d(Globals.lang, langType.app, "ABT"))
          objtblSourceCitation.DataDate = Replace(objtblSourceCitation.DataDate.ToString.Trim, language.d("english", langType.app, "BET", True), language.d(Globals.lang, langType.app, "BET"))
          objtblSourceCitation.DataDate = Replace(objtblSourceCitation.DataDate.ToString.Trim, language.d("english", langType.app, "AND", True), language.d(Globals.lang, langType.app, "AND"))
          ' Each Replace works on the result of the one before it, so a value such as BET 1850 AND
          ' 1860 has both qualifier words translated before it is upper-cased.
          .txtEventDate.Text = objtblSourceCitation.DataDate.ToUpper
        Else
          .txtEventDate.Text = objtblSourceCitation.DataDate
        End If

        .txtTextfromSource.Text = objtblSourceCitation.DataText
        ' Quay values 0 to 3 map to opt1 to opt4 in order, the same mapping UpdateRecord writes
        ' back; any other value leaves the options as they were.
        Select Case objtblSourceCitation.Quay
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
        objtblSourceCitation = Nothing
      End Try
    End With
  End Sub

  ''' <summary>
  ''' Populate text from the selected source
  ''' </summary>
  ''' <param name="SourceRecordID">Source record ID</param>
  ''' <remarks></remarks>
  Private Sub PopulateTextFromSource(ByVal SourceRecordID As Integer)
  End Sub
#End Region

#Region "New/Clear Source Citation"
  ''' <summary>
    ''' Check if required filed is null
    ''' </summary>
    ''' <remarks></remarks>
  Private Function isRequiredFieldIsNull() As Boolean
    ' Despite its name, this returns True when the form may be saved. The previous error is
    ' cleared first so a corrected combo does not keep its icon.
    errProvider.SetError(cboSource, vbNullString)
    ' Only a selected list item counts; typed text that matches no item fails here.
    If cboSource.SelectedItem Is Nothing Then
      errProvider.SetIconAlignment(cboSource, ErrorIconAlignment.MiddleLeft)
      errProvider.SetError(cboSource, stSelectOnList & " " & language.d(Globals.lang, langType.app, "source"))
      Return False
    Else
      ' Marks the date box with an error if it does not fit the current format; the result is not
      ' used for the decision below.
      errProviderDate(txtEventDate, errProvider, _DateFormat)
      If txtEventDate.Text.Trim <> "" Then
        If cboSource.SelectedItem IsNot Nothing Then
          ' A non-blank date passes if it is a valid approximate date, parses with _DateFormat, or
          ' is a plain number, so a bare year such as 1850 is accepted; anything else fails
          ' without a message from this method.
          If DateFormater.isApproxDateValid(txtEventDate.Text) Then
            Return True
          Else
            Dim stDate As String = DateFormater.parsedate(_DateFormat, txtEventDate.Text)
            If IsDate(stDate) Then
              Return True
            ElseIf IsNumeric(txtEventDate.Text) Then
              Return True
            Else
              Return False
            End If
          End If
        Else
          Return False
        End If
      ElseIf txtEventDate.Text.Trim = "" Then
        ' A blank date is allowed.
        Return True
      End If
    End If
    Return False
  End Function


  ''' <summary>
  ''' Clear Source Citation
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub clearSourceCitation()
    With Me
      ' Resets the text fields, the error mark and the multimedia list; the option buttons and the
      ' notes list are left as they are.
      .errProvider.SetError(.cboSource, vbNullString)
      .cboSource.Text = String.Empty
      .txtPage.Text = String.Empty
      .txtEventType.Text = String.Empty
      .txtEventRole.Text = String.Empty
      .txtEventDate.Text = String.Empty
      .txtTextfromSource.Text = String.Empty

      .lstMultimedia.Items.Clear()
    End With
  End Sub

  ''' <summary>
  ''' Enable Disable Controls
  ''' </summary>
  ''' <param name="bool">Boolean value used to define if controls need to be enabled/disabled</param>
  ''' <remarks></remarks>
  Private Sub EnableDisableControls(ByVal bool As Boolean)
    Dim ctrl As Control

    ' Only the LinkLabel and RadioButton children of the notes panel are switched; other controls
    ' keep their state.
    For Each ctrl In tbrNotes.Controls
      If TypeOf (ctrl) Is LinkLabel Then ctrl.Enabled = bool
      If TypeOf (ctrl) Is RadioButton Then ctrl.Enabled = bool
    Next
  End Sub

#End Region

#Region "Save/Update"
  ''' <summary>
  ''' Save Current Record and exit module
  ''' </summary>
  ''' <param name="exitModule">Boolean value to determin if system need to exit module.<br></br>
  ''' TRUE - exit current module/window</param>
  ''' <remarks></remarks>
  Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = True)
    ' Validation gates the save, and on failure the form stays open with the error marks showing.
    ' With exitModule False, as used before adding a note, the form also stays open after saving.
    If isRequiredFieldIsNull() = False Then Exit Sub
    UpdateRecord()
    ' Cleared once UpdateRecord returns; UpdateRecord logs its own exceptions and reports no
    ' failure to this method.
    main._isChange = False

    If Not exitModule Then Exit Sub
    backToMasterSource()
  End Sub


  ''' <summary>
  ''' Save or update the source citation record
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub UpdateRecord()
    ' DateformatReverse turns the displayed date back into a parseable form. If that succeeds the
    ' parsed form is stored; otherwise the raw text is stored, which keeps approximate dates and
    ' bare years intact.
    Dim strInpDataDate As String = DateFormater.DateformatReverse(_DateFormat, txtEventDate.Text)
    Dim stDate As String
    If IsDate(strInpDataDate) Then
      stDate = strInpDataDate
    Else
      stDate = txtEventDate.Text
    End If
    Dim objtblSourceCitation As New EvvoLin.businessInfo.tblSourceCitation
    Dim objtblNotes As New EvvoLin.businessInfo.tblNotes

    With Me
      Try
        objtblSourceCitation.SourceCitationID = ._SourceCitationID
        If .cboSource.SelectedItem IsNot Nothing Then
          ' Column col2 of a source list item holds the source record ID.
          objtblSourceCitation.SourceRecordID = CInt(.cboSource.SelectedItem.col2)
        Else
          objtblSourceCitation.SourceRecordID = ._SourceRecordID
        End If
        objtblSourceCitation.Page = .txtPage.Text
        objtblSourceCitation.EventType = .txtEventType.Text
        objtblSourceCitation.EventRole = .txtEventRole.Text
        objtblSourceCitation.DataDate = stDate
        objtblSourceCitation.DateFormat = _DateFormat
        objtblSourceCitation.DataText = .txtTextfromSource.Text

        objtblSourceCitation.OwnerID = ._OwnerID
        ' The stored owner type follows frmIndividualRec._SourceOwner: the personal cases map to
        ' IndRec, the event cases to IndEve and the attribute cases to IndAtt.
        With frmIndividualRec
          Select Case ._SourceOwner
            Case SourceOwner.Personal
              objtblSourceCitation.OwnerType = OwnerType.IndRec
            Case SourceOwner.PersonalSource
              objtblSourceCitation.OwnerType = OwnerType.IndRec
            Case SourceOwner.Events
              objtblSourceCitation.OwnerType = OwnerType.IndEve
            Case SourceOwner.EventSource
              objtblSourceCitation.OwnerType = OwnerType.IndEve
            Case SourceOwner.Attribute
              objtblSourceCitation.OwnerType = OwnerType.IndAtt
            Case SourceOwner.AttributeSource
              objtblSourceCitation.OwnerType = OwnerType.IndAtt
          End Select
        End With

        ' If no option is checked, Quay keeps whatever value the new object started with.
        If .opt1.Checked = True Then
          objtblSourceCitation.Quay = 0
        ElseIf .opt2.Checked = True Then
          objtblSourceCitation.Quay = 1
        ElseIf .opt3.Checked = True Then
          objtblSourceCitation.Quay = 2
        ElseIf .opt4.Checked = True Then
          objtblSourceCitation.Quay = 3
        End If

        ' Inserts when the ID is zero and keeps the returned ID, which notes and multimedia links
        ' need as their owner.
        If _SourceCitationID = 0 Then
          _SourceCitationID = businessDB.tblSourceCitation.add(objtblSourceCitation)
        Else
          businessDB.tblSourceCitation.edit(objtblSourceCitation)
        End If

      Catch ex As Exception
        ' Failures are logged and not rethrown, so callers carry on as if the save had happened.
        ErrorLog.Log(ex)
      Finally
        objtblSourceCitation = Nothing
        objtblNotes = Nothing
      End Try
    End With
  End Sub

#End Region

#Region "Save, Cancel, seState ComboBoxes"
  ''' <summary>
  ''' Cancel - ask to save pending changes and go back
  ''' </summary>
  ''' <param name="sender">Object that trigger the event</param>
  ''' <param name="e">Event Argument</param>
  ''' <remarks></remarks>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' With no pending changes, cancel simply returns. Otherwise the user chooses: Yes saves and
    ' returns only if validation passes, No discards the changes and returns, and Cancel stays on
    ' the form.
    If main._isChange Then
      Dim msg As MsgBoxResult
      ' The first argument is the message text and the second is the caption.
      msg = MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
      Select Case msg
        Case MsgBoxResult.Yes
          btnSave_Click(sender, e)
        Case MsgBoxResult.No
          backToMasterSource()
        Case MsgBoxResult.Cancel
          Exit Sub
      End Select
    Else
      backToMasterSource()
    End If
  End Sub

  ''' <summary>
  ''' Save Record Citation and Exit module
  ''' </summary>
  ''' <param name="sender">Object that trigger the event</param>
  ''' <param name="e">Event Argument</param>
  ''' <remarks></remarks>
  Public Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    ' Saves and returns to the owner view; the Enter key handler and the cancel prompt also call
    ' this.
    saveCurrentRecord()
  End Sub

#End Region

#Region "SelectedIndexChanged/Validated"
  ''' <summary>
  ''' Select Source Index changed
  ''' </summary>
  ''' <param name="sender">Object that trigger the event</param>
  ''' <param name="e">Event Argument</param>
  ''' <remarks></remarks>
  Private Sub cboSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSource.SelectedIndexChanged
    ' Column col2 of the selected item carries its source record ID.
    If cboSource.SelectedItem IsNot Nothing Then PopulateTextFromSource(CInt(cboSource.SelectedItem.col2))
  End Sub

  ''' <summary>
    ''' Event Leave 
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
 Private Sub txtEventDate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventDate.Leave
    ' The Boolean returned by errProviderDate enables or disables the note links and option
    ' buttons in the notes panel.
    EnableDisableControls(errProviderDate(CType(sender, TextBox), errProvider, _DateFormat))
 End Sub

  ''' <summary>
  ''' Date format changed
  ''' </summary>
  ''' <param name="sender">Object that trigger the event</param>
  ''' <param name="e">Event Argument</param>
  ''' <remarks></remarks>
  Private Sub cboDateFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ' Does nothing until construction has finished.
    If Me._isRunning = False Then Exit Sub
    Try
      ' Round-trips the date: it is parsed back with DateformatReverse and rendered again with
      ' _DateFormat; text that does not parse, such as an approximate date, is left alone.
      Dim inpDate As String = DateFormater.DateformatReverse(_DateFormat, txtEventDate.Text)
      If IsDate(inpDate) Then
        txtEventDate.Text = DateFormater.Dateformat(_DateFormat, CDate(inpDate))
      End If
    Catch ex As Exception
      ErrorLog.Log(ex)
    Finally
    End Try

  End Sub

  ''' <summary>
  ''' Control text change - enable save button
  ''' </summary>
  ''' <param name="sender">Object that trigger the event</param>
  ''' <param name="e">Event Argument</param>
  ''' <remarks></remarks>
  Private Sub cboSource_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
  cboSource.TextChanged, txtEventDate.TextChanged, txtEventType.TextChanged, txtEventRole.TextChanged, _
  txtTextfromSource.TextChanged, txtPage.TextChanged, opt1.CheckedChanged, opt2.CheckedChanged, _
  opt3.CheckedChanged, opt4.CheckedChanged
    ' Shared handler for every editable field and option; it sets the global change flag that the
    ' cancel prompt reads, and it also fires during programmatic loading.
    main._isChange = True
  End Sub

#End Region

#Region "Notes"

  Friend Sub lnkShared1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    ' Shared notes require the form to pass validation first, and the dialog gets a back-reference
    ' to this form.
    If isRequiredFieldIsNull() = False Then Exit Sub
    Dim frm As New frmSharedNotes(OwnerType.SouCit)
    frm.frmSourceCitation = Me
    frm.ShowDialog()
  End Sub
  ''' <summary>
  ''' Load Setting
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub langSettings()
    Try
      Me.Cursor = Cursors.WaitCursor
      ' These lines write application-wide globals, so every form that reads Globals.lang
      ' afterwards uses this setting.
      Globals.lang = appSettings.f("language")
      Globals.glbfamily = appSettings.f("family")
      lstMultimedia.Columns.Item("colTitle").Text = language.d(Globals.lang, langType.app, "title")
      lstMultimedia.Columns.Item("colType").Text = language.d(Globals.lang, langType.app, "type")
      lstMultimedia.Columns.Item("colFilename").Text = language.d(Globals.lang, langType.app, "filename")
      lnkLoadMultimediaFile.Text = language.d(Globals.lang, langType.app, "load_multimedia_file")
      lnkSource_AddMultimedia.Text = language.d(Globals.lang, langType.app, "add_multimedia")
      lnkSource_EditMultimedia.Text = language.d(Globals.lang, langType.app, "edit")
      lnkSource_DeleteMultimedia.Text = language.d(Globals.lang, langType.app, "delete")


      lblSource.Text = language.d(Globals.lang, langType.app, "source") & ":"
      lblPage.Text = language.d(Globals.lang, langType.app, "package") & ":"
      lblEventType.Text = language.d(Globals.lang, langType.app, "event_type") & ":"
      lblEventRole.Text = language.d(Globals.lang, langType.app, "event_role") & ":"
      lblDate.Text = language.d(Globals.lang, langType.app, "date") & ":"

      lblCertainty.Text = language.d(Globals.lang, langType.app, "certainty_assessment")
      opt1.Text = language.d(Globals.lang, langType.app, "unreliable_evidence")
      opt2.Text = language.d(Globals.lang, langType.app, "questionable_reliability")
      opt3.Text = language.d(Globals.lang, langType.app, "secondary_evidence")
      opt4.Text = language.d(Globals.lang, langType.app, "direct_and_primary")

      btnSave.Text = language.d(Globals.lang, langType.app, "save_record")
      btnCancel.Text = language.d(Globals.lang, langType.app, "cancel")
      tbrTextFromSource.HeaderText = language.d(Globals.lang, langType.app, "text_from_source")
      tbrNotes.HeaderText = language.d(Globals.lang, langType.app, "notes")
      lnkInd_AddNote.Text = language.d(Globals.lang, langType.app, "add_note")
      lnkInd_EditNote.Text = language.d(Globals.lang, langType.app, "edit")
      lnkInd_DeleteNote.Text = language.d(Globals.lang, langType.app, "delete")

      ' Error texts are looked up with langType.err and feed the validation message, the cancel
      ' prompt and the list hints.
      stCurrentRecord = language.d(Globals.lang, langType.err, "current_record")
      stExitCurrentModule = language.d(Globals.lang, langType.err, "exit_current_module")
      stSelectOnList = language.d(Globals.lang, langType.err, "select_on_list")

      lnkInd_ShowNote.Text = language.d(Globals.lang, langType.app, "show")
    Catch ex As Exception
      ErrorLog.Log(ex)
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
    ''' Show Multimedia Associated with this record
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub showMultimedia(ByVal MultimediaLinkID As Integer, ByVal OwnerType As EvvoLin.OwnerType, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean)
      Me.Cursor = Cursors.WaitCursor
      ' A second call while the dialog is open does nothing. Both callers in this form pass the
      ' citation ID as SourceRecordID.
      If frmMultimediaSource Is Nothing Then
        frmMultimediaSource = New frmMultimediaSource(MultimediaLinkID, OwnerType, SourceRecordID, isEditable)
        frmMultimediaSource.frmSourceCitation = Me
        frmMultimediaSource.pnlMultimedia.Visible = True
        frmMultimediaSource.pnlMultimedia.Dock = DockStyle.Fill
        frmMultimediaSource.ShowDialog()
        ' Reset after the modal dialog returns so the next request can open a new one.
        frmMultimediaSource = Nothing
      End If
      Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Delete Person Note
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkInd_DeleteNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_DeleteNote.Click
      Dim NoteID As Integer = 0
      ' An empty list exits quietly; with items but no selection, SelectedItems(0) throws, and the
      ' catch turns that into a hint.
      If lstNote.Items.Count <= 0 Then Exit Sub
      Try
        ' Each note item carries its NoteID in Tag.
        NoteID = lstNote.SelectedItems(0).tag
      Catch ex As Exception
        infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
        Exit Sub
      End Try

      ' The list is reloaded only when isDeleted reports that a note was deleted.
      If Not isDeleted("tbl_Notes", "NoteID", NoteID) Then
        Exit Sub
      End If

      PopulateNotes(lstNote, _SourceCitationID, OwnerType.IndSource)
      NoteID = 0
    End Sub

    ''' <summary>
    ''' Editing Note
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkInd_EditNote_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles lnkInd_EditNote.Click, _
    lnkInd_ShowNote.Click
      ' Handles both the edit and show links, and lstNote_DoubleClick routes here too.
      Me.Cursor = Cursors.WaitCursor
      Dim frm As frmNotesEditor
      Dim NoteID As Integer = 0
      If lstNote.Items.Count <= 0 Then
        Me.Cursor = Cursors.Default
        Exit Sub
      End If

      Dim stRTF As String
      Try
        NoteID = lstNote.SelectedItems(0).tag
        stRTF = businessDB.tblNotes.GetRTF(NoteID)
      Catch ex As Exception
        infoProvider(stSelectOnList & " " & tbrNotes.HeaderText)
        Me.Cursor = Cursors.Default
        Exit Sub
      End Try

      ' Only the edit link passes True as the last editor argument; the show link and a
      ' double-click, whose sender is lstNote, pass False.
      If sender.name = "lnkInd_EditNote" Then
        frm = New frmNotesEditor(OwnerType.IndSource, stRTF, False, _SourceCitationID, EvvoLin.NotesCategory.public_notes, NoteID, True)
      Else
        frm = New frmNotesEditor(OwnerType.IndSource, stRTF, False, _SourceCitationID, EvvoLin.NotesCategory.public_notes, NoteID, False)
      End If
      ' The editor gets a back-reference to this form before it opens modally, and it is disposed
      ' once closed.
      frm.frmIndividualSourceCitation = Me
      frm.ShowDialog()
      frm.Dispose()

      Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adding new note
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkInd_AddNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkInd_AddNote.Click
      Try

        Me.Cursor = Cursors.WaitCursor
        ' Saves without leaving the form so a new citation gets its ID first; if validation fails
        ' the ID stays zero and no editor opens.
        saveCurrentRecord(False)
        If _SourceCitationID = 0 Then Exit Sub
        ' A note ID of 0 with empty RTF opens the editor for a new note.
        Dim frm As New frmNotesEditor(OwnerType.IndSource, "", False, _SourceCitationID, EvvoLin.NotesCategory.public_notes, 0, True)
        frm.frmIndividualSourceCitation = Me
        frm.ShowDialog()
        frm.Dispose()
      Catch ex As Exception
        ErrorLog.Log(ex)
      Finally
        Me.Cursor = Cursors.Default
      End Try
    End Sub

    ''' <summary>
    ''' Double click on note - edit note
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lstNote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNote.DoubleClick
      ' Here sender is lstNote, so the edit handler takes its non-edit branch.
      If sender.items.count <= 0 Then Exit Sub
      lnkInd_EditNote_Click(sender, e)
    End Sub

#End Region

#Region "children events"

    ''' <summary>
    ''' Enter key press saves the record
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub txtEventDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEventDate.KeyPress, txtEventType.KeyPress, txtEventRole.KeyPress
      ' Enter (character 13) in the date, type or role box saves and leaves the form; marking the
      ' key handled stops the box from processing it further. Other keys pass through.
      If Asc(e.KeyChar) <> 13 Then Exit Sub

      e.Handled = True
      btnSave_Click(sender, e)
    End Sub

#End Region

#Region "Multimedia"
    ''' <summary>
    ''' Load Multimedia File
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
      Try
        ' A non-empty list and a selected row are both required before anything is started.
        If lstMultimedia.Items.Count = 0 Then
          MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
          Exit Sub
        End If
        If lstMultimedia.SelectedItems.Count = 0 Then
          MsgBox(stSelectOnList & " " & tbrMultimedia.Text, MsgBoxStyle.Information)
          Exit Sub
        End If
        Dim Message As New System.Diagnostics.Process()

        ' Subitems follow the designer columns: 0 Title, 1 Type, 2 Filename. A filename containing
        ' a backslash or slash is started as a full path. Otherwise it is joined to the multimedia
        ' directory for its type and the current family.
        If InStr(Replace(lstMultimedia.SelectedItems(0).subitems(2).text, "/", "\"), "\") <> 0 Then
          ' The path is wrapped in double quotes so a path containing spaces reaches xdg-open as a
          ' single argument.
          Message.Start("xdg-open", """" & lstMultimedia.SelectedItems(0).subitems(2).text & """")
        Else
          ' The directory from getMultimediaDirectory, chosen by the Type column and the family
          ' setting, is joined directly to the file name, for example that directory followed by
          ' scan.jpg.
          Message.Start("xdg-open", """" & getMultimediaDirectory(lstMultimedia.SelectedItems(0).subitems(1).text, appSettings.f("family")) & lstMultimedia.SelectedItems(0).subitems(2).text & """")
        End If
      Catch ex As Exception
        ErrorLog.Log(ex)
      End Try
    End Sub

    ''' <summary>
    ''' Show Multimedia
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkShowMultimedia_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowMultimedia.LinkClicked
      ' Uses the same selection logic as lnkSource_AddMultimedia_Click but does not reload the
      ' list afterwards.
      If Me.isRequiredFieldIsNull() = False Then Exit Sub
      Dim isEditable As Boolean = False
      Dim MultimediaLinkID As Integer

      ' The add and edit links save the citation first and open the dialog as editable; any other
      ' sender opens it for viewing only.
      If sender.name = "lnkSource_AddMultimedia" Or sender.name = "lnkSource_EditMultimedia" Then
        Me.UpdateRecord()
        isEditable = True
      End If

      MultimediaLinkID = 0
      ' Adding uses link ID 0; every other path needs a selected row whose Tag holds a non-zero
      ' link ID.
      If Not sender.name = "lnkSource_AddMultimedia" Then
        Try
          If lstMultimedia.SelectedItems(0).tag Is Nothing Or lstMultimedia.SelectedItems(0).tag = 0 Then
            infoProvider(language.d(Globals.lang, langType.err, "select_multimedia"))
            Exit Sub
          End If
        Catch ex As Exception
          If lstMultimedia.Items.Count > 0 Then
            infoProvider(language.d(Globals.lang, langType.err, "select_multimedia"))
          End If 'if no multimedia file associated with Source, don't display error message
          Exit Sub
        End Try
        MultimediaLinkID = lstMultimedia.SelectedItems(0).tag
      End If

      showMultimedia(MultimediaLinkID, EvvoLin.OwnerType.SouCit, _SourceCitationID, isEditable)
    End Sub

    ''' <summary>
    ''' Add Multimedia - Event clicked
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkSource_AddMultimedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSource_AddMultimedia.Click, lnkSource_EditMultimedia.Click
      ' The form must be valid because adding and editing save the citation before the dialog
      ' opens.
      If Me.isRequiredFieldIsNull() = False Then Exit Sub
      Dim isEditable As Boolean = False
      Dim MultimediaLinkID As Integer

      If sender.name = "lnkSource_AddMultimedia" Or sender.name = "lnkSource_EditMultimedia" Then
        Me.UpdateRecord()
        isEditable = True
      End If

      MultimediaLinkID = 0
      If Not sender.name = "lnkSource_AddMultimedia" Then
        Try
          If lstMultimedia.SelectedItems(0).tag Is Nothing Or lstMultimedia.SelectedItems(0).tag = 0 Then
            infoProvider(language.d(Globals.lang, langType.err, "select_multimedia"))
            Exit Sub
          End If
        Catch ex As Exception
          If lstMultimedia.Items.Count > 0 Then
            infoProvider(language.d(Globals.lang, langType.err, "select_multimedia"))
          End If 'if no multimedia file associated with Source, don't display error message
          Exit Sub
        End Try
        MultimediaLinkID = lstMultimedia.SelectedItems(0).tag
      End If

      Me.showMultimedia(MultimediaLinkID, EvvoLin.OwnerType.SouCit, _SourceCitationID, isEditable)
      ' Reloaded after the modal dialog closes so added or edited links appear.
      populateMultimedia(lstMultimedia, _SourceCitationID, EvvoLin.OwnerType.SouCit)
    End Sub

    ''' <summary>
    ''' Delete Multimedia link - Event clicked
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkSource_DeleteMultimedia_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSource_DeleteMultimedia.LinkClicked
      ' An empty list exits quietly, and a missing selection gives a hint; the list is reloaded
      ' only after isDeleted reports success.
      If lstMultimedia.Items.Count <= 0 Then Exit Sub
      Dim MultimediaLinkID As Integer
      Try
        MultimediaLinkID = lstMultimedia.SelectedItems(0).tag
      Catch ex As Exception
        infoProvider(language.d(Globals.lang, langType.err, "select_multimedia"))
        Exit Sub
      End Try

      If Not isDeleted("tbl_MultimediaLinks", "MultimediaLinkID", MultimediaLinkID) Then Exit Sub

      populateMultimedia(lstMultimedia, _SourceCitationID, EvvoLin.OwnerType.SouCit)
      MultimediaLinkID = 0
    End Sub

    ''' <summary>
    ''' Add Multimedia - Event clicked
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lnkSource_AddMultimedia_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    ''' <summary>
    ''' Double click on MUltimedia - edit/view multimedia
    ''' </summary>
    ''' <param name="sender">Object that trigger the event</param>
    ''' <param name="e">Event Argument</param>
    ''' <remarks></remarks>
    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
      If sender.items.count <= 0 Then Exit Sub
      ' A double-click passes lstMultimedia as sender, which matches neither link name, so the
      ' selected link opens for viewing only and the list is then reloaded.
      lnkSource_AddMultimedia_Click(sender, e)
    End Sub

#End Region


End Class

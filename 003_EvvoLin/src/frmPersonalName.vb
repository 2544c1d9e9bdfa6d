''' <summary>
''' Edits one personal-name record for an individual. The constructor loads localized captions,
''' fills six text boxes from the record selected by PersonalNameID, then clears the dirty flag and
''' passes isEditable to lockObject for the panel. Any edit in a name box sets _isChange, which the
''' cancel button uses to offer save, discard or stay. Saving requires a given name or a surname and
''' checks for a duplicate through the business layer. If none is found, it adds a new row when the
''' ID is 0 or edits the existing one, refreshes the owning frmIndividualRec, and then either
''' returns to it or closes.
''' </summary>
Public Class frmPersonalName
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Owning form that the caller sets; both saving and returning go through it to refresh its
    ''' list and switch its view.
    ''' </summary>
    Public frmIndividualRec As frmIndividualRec
    ''' <summary>
    ''' The constructor always overwrites both IDs, with 0 when no argument is passed.
    ''' </summary>
    Public _IndividualRecordID As Integer = 1
    Public _PersonalNameID As Integer = 0
    ''' <summary>
    ''' Prompt text and title for the unsaved-changes dialog, filled by langSettings.
    ''' </summary>
    Dim stCurrentRecord As String
    Dim stExitCurrentModule As String

    Sub New(Optional ByVal IndividualRecordID As Integer = 0, _
Optional ByVal PersonalNameID As Integer = 0, _
Optional ByVal isEditable As Boolean = True)
        MyBase.New()
        InitializeComponent()
        ' This runs first so captions and prompt strings exist before any record text is loaded.
        langSettings()
        _IndividualRecordID = IndividualRecordID
        _PersonalNameID = PersonalNameID
        populateNames()
        _isChange = False
        lockObject(pnlNames, isEditable)
    End Sub

    Private Sub populateNames()
        Dim cPersonalName As New businessInfo.tblPersonalName
        cPersonalName = businessDB.tblPersonalName.sel(_PersonalNameID, False)
        With Me
            .txtNames_GivenName.Text = cPersonalName.GivenName
            .txtNames_Surname.Text = cPersonalName.Surname
            .txtNames_Nickname.Text = cPersonalName.Nickname
            .txtNames_GivenNamePrefix.Text = cPersonalName.GivenNamePrefix
            .txtNames_SurnamePrefix.Text = cPersonalName.SurnamePrefix
            .txtNames_NameSuffix.Text = cPersonalName.NameSuffix
            ' Setting each Text raised TextChanged and marked the form dirty, so the flag is reset
            ' after loading.
            _isChange = False
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles btnCancel.Click
        If _isChange Then
            ' Yes saves through the normal path, No returns without saving, and Cancel leaves the
            ' form open with its edits.
            Select Case MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                Case DialogResult.Yes
                    btnSave_Click(sender, e)
                Case DialogResult.No
                    backToIndividualRec()
                Case DialogResult.Cancel
            End Select
        Else
            backToIndividualRec()
        End If
    End Sub

    Private Sub txtNames_GivenName_TextChanged(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles txtNames_SurnamePrefix.TextChanged, _
txtNames_Surname.TextChanged, txtNames_Nickname.TextChanged, txtNames_NameSuffix.TextChanged, _
txtNames_GivenNamePrefix.TextChanged, txtNames_GivenName.TextChanged
        _isChange = True
    End Sub


    Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = False)
        Try
            ' Both markers are cleared first so a message from an earlier failed attempt does not
            ' linger.
            ErrProvider.SetError(txtNames_GivenName, Nothing)
            ErrProvider.SetError(txtNames_Surname, Nothing)
            ' Only one name is required: Surname "Lee" with a blank given name passes, while two
            ' boxes holding only spaces fail.
            If txtNames_GivenName.Text.Trim = "" And txtNames_Surname.Text.Trim = "" Then     'Step 1:  validation
                ErrProvider.SetError(txtNames_Surname, "Please provider [Given Name] or [Surname] Data ")
                Exit Sub
            End If
            ' Every later Exit Sub still runs Finally, so the default cursor is restored on each
            ' path.
            Cursor = Cursors.WaitCursor

            If _PersonalNameID = 0 Then
                ' For a new record, a stored row with the same given name and surname stops the
                ' save after the duplicate dialog.
                If businessDB.tblPersonalName.found(txtNames_GivenName.Text, txtNames_Surname.Text) Then
                    Dim frmDuplicateRecord As New frmDuplicateRecord(False, txtNames_Surname.Text, txtNames_GivenName.Text) With {.frmPersonalName = Me}
                    frmDuplicateRecord.ShowDialog()
                    Exit Sub
                End If
            ElseIf (_PersonalNameID > 0) Then
                ' For an existing record, this overload returns a Boolean, and True shows the same
                ' dialog and stores nothing; a negative ID skips both checks.
                If businessDB.tblPersonalName.sel(_PersonalNameID, txtNames_GivenName.Text, txtNames_Surname.Text) Then
                    Dim frmDuplicateRecord As New frmDuplicateRecord(False, txtNames_Surname.Text, txtNames_GivenName.Text) With {.frmPersonalName = Me}
                    frmDuplicateRecord.ShowDialog()
                    Exit Sub
                End If
            End If

            ' UpdateNames catches and logs its own errors and clears the dirty flag only on
            ' success, so a failed store leaves the form open with its edits.
            _isChange = True
            UpdateNames()
            If _isChange Then Exit Sub
            _isChange = False
            ' With exitModule set this form closes; otherwise control goes back to the individual
            ' record view.
            If exitModule Then
                Close()
            Else
                backToIndividualRec()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnSave.Click
        saveCurrentRecord()
    End Sub


    Sub UpdateNames()
        Dim cPersonalName As New businessInfo.tblPersonalName
        Try
            With cPersonalName
                .PersonalNameID = _PersonalNameID
                .IndividualRecordID = _IndividualRecordID
                ' The form has no box for NamePrefix, so the stored value is read back and carried
                ' over unchanged.
                .NamePrefix = businessDB.tblPersonalName.sel(_PersonalNameID, False).NamePrefix
                .GivenName = txtNames_GivenName.Text
                .GivenNamePrefix = txtNames_GivenNamePrefix.Text
                .Nickname = txtNames_Nickname.Text
                .SurnamePrefix = txtNames_SurnamePrefix.Text
                .Surname = txtNames_Surname.Text
                .NameSuffix = txtNames_NameSuffix.Text
            End With
            ' An ID of 0 means a new name; any other value edits the row with that ID.
            If _PersonalNameID = 0 Then
                businessDB.tblPersonalName.add(cPersonalName, False, False)
            Else
                businessDB.tblPersonalName.edit(cPersonalName)
            End If
            ' The parent is refreshed before the flag is cleared, so a failure here also leaves
            ' the save counted as failed.
            frmIndividualRec.PopulateNames()
            _isChange = False
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            cPersonalName = Nothing
        End Try
    End Sub

    Sub backToIndividualRec()
        ' This resets the parent caption to the individual-records title and shows its personal
        ' information view; this form itself is not closed here.
        frmIndividualRec.changeCurrentCaption(language.d(lang, langType.app, "individual_records", False))
        frmIndividualRec.showPersonalInfo()
    End Sub


    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            ' Every language.d lookup below uses the language read here.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            lblGivenName.Text = (language.d(lang, langType.app, "given_name", False) & ":")
            lblSurname.Text = (language.d(lang, langType.app, "surname", False) & ":")
            lblNickName.Text = (language.d(lang, langType.app, "nick_name", False) & ":")
            lblGivenNamePrefix.Text = (language.d(lang, langType.app, "given_name_prefix", False) & ":")
            lblSurnamePrefix.Text = (language.d(lang, langType.app, "surname_prefix", False) & ":")
            lblNameSuffix.Text = (language.d(lang, langType.app, "name_suffix", False) & ":")

            btnSave.Text = language.d(lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)
            ' These come from the error string table and feed the prompt in btnCancel_Click.
            stCurrentRecord = language.d(lang, langType.err, "current_record", False)
            stExitCurrentModule = language.d(lang, langType.err, "exit_current_module", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class

''' <summary>
''' Edits one multimedia attachment (title, description and a file that is either copied into the
''' family's media folder or kept as a link) for an individual record, attribute, event or source
''' citation. The constructor takes the owner IDs from the caller, loads an existing link when one
''' is given, then clears the change flag. saveCurrentRecord validates the fields, stores or reuses
''' the media record keyed by file name, then adds or edits the link row for the chosen owner. The
''' cancel button and a successful save hand control back to the parent frmIndividualRec through
''' backToIndividualSource, which picks the view to reopen from the parent's _MultimediaOwner.
''' </summary>
Public Class frmMultimedia
    Public frmIndividualRec As frmIndividualRec
    Public frmSourceEntry As frmSourceEntry = Nothing
    ''' <summary>
    ''' The IDs come from the constructor; _OwnerID is not passed in but is chosen at save time from
    ''' _OwnerType, and a MultimediaLinkID of 0 means a new attachment.
    ''' </summary>
    Dim _MultimediaLinkID, _IndividualRecordID, _IndividualAttributeID, _IndividualEventID, _SourceCitationID, _SourceRecordID, _OwnerID As Integer
    ''' <summary>
    ''' If this stays None, no case in the save's owner Select matches, so _OwnerID keeps its
    ''' earlier value (0 at first).
    ''' </summary>
    Dim _OwnerType As OwnerType = OwnerType.None
    Dim _isIndividual As Boolean
    ''' <summary>
    ''' Filled by langSettings from the error language table and used as text and caption of the
    ''' unsaved-changes prompt.
    ''' </summary>
    Dim stCurrentRecord, stExitCurrentModule As String
    ''' <summary>
    ''' Passed back to the parent's showAtrribute and showEvents so the reopened view keeps its
    ''' editable state.
    ''' </summary>
    Dim _isEditableParentWindow As Boolean

    ''' <summary>
    ''' Order matters: controls must exist before langSettings sets their text, and the fields must
    ''' be set before PopulateMultimediaLink reads _MultimediaLinkID.
    ''' </summary>
    Sub New(ByVal MultimediaLinkID As Integer, ByVal OwnerType As evvolin.OwnerType, ByVal isIndividual As Boolean, ByVal IndividualRecordID As Integer, ByVal IndividualAttributeID As Integer, _
    ByVal IndividualEventID As Integer, ByVal SourceCitationID As Integer, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean, ByVal isEditableParentWindow As Boolean)

        MyBase.New()

        '/ initialize form
        '/-------------------------------------------------------------------
        InitializeComponent()

        '/ Set language
        '/----------------------------------------------------------------
        langSettings()

        '/ load values to local field
        '/-----------------------------------------------------------
        _IndividualRecordID = IndividualRecordID
        _IndividualAttributeID = IndividualAttributeID
        _IndividualEventID = IndividualEventID
        _SourceCitationID = SourceCitationID
        _SourceRecordID = SourceRecordID
        _isEditableParentWindow = isEditableParentWindow
        _OwnerType = OwnerType
        _MultimediaLinkID = MultimediaLinkID
        _isIndividual = isIndividual

        '/ populate fields
        '/-------------------------------------------------------
        If MultimediaLinkID > 0 Then
            PopulateMultimediaLink()
        End If

        ' Filling the text boxes raises TextChanged, which sets _isChange; resetting it here keeps
        ' a freshly loaded record from counting as edited.
        _isChange = False

        '/ locked all controls if current window is not editable
        BusinessRules.lockObject(pnlMultimedia, isEditable)
    End Sub
    ''' <summary>
    ''' Reopens the parent view that owns this attachment, using the parent's _MultimediaOwner
    ''' rather than this form's _OwnerType; frmIndividualRec must be set first. Each caption is
    ''' built from localized parts plus the trimmed individual name, e.g. Events gives
    ''' "individual_records &gt;&gt; event (Name)". A value not listed leaves the parent unchanged.
    ''' </summary>
    Private Sub backToIndividualSource()
        With Me.frmIndividualRec

            '/ select sub-menus if linked to a source
            '/--------------------------------------------------------------------------------
            Select Case ._MultimediaOwner

                'Attributes
                '/--------------------------
                Case MultimediaOwner.Attribute
                    .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "attributes") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")

                    .showAtrribute(_IndividualAttributeID, _IndividualRecordID, _isEditableParentWindow, False)

                Case MultimediaOwner.AttributeSource
                    .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "attributes") & " >> " & language.d(Globals.lang, langType.app, "source_citation") & language.d(Globals.lang, langType.app, "master_source_definition") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")

                    ' Source views get the attribute, event or record ID as the citation's owner,
                    ' together with _OwnerType and the citation ID.
                    .showSource(_SourceRecordID, _IndividualAttributeID, _OwnerType, _SourceCitationID)

                    'Events
                    '/-------------------------------------
                Case MultimediaOwner.Events
                    .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "event") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")

                    .showEvents(_IndividualEventID, _IndividualRecordID, _isEditableParentWindow)

                Case MultimediaOwner.EventSource
                    .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "event") & " >> " & language.d(Globals.lang, langType.app, "source_citation") & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")

                    .showSource(_SourceRecordID, _IndividualEventID, _OwnerType, _SourceCitationID)

                    'Individual
                    '/-----------------------------------------
                Case MultimediaOwner.Personal
                    .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records"))
                    .showPersonalInfo()
                    ' Only the personal view reloads the parent's multimedia list after being
                    ' shown.
                    .PopulateMultimedia()

                    'Individual Source
                    '/-------------------------------------
                Case MultimediaOwner.Source
                    .changeCurrentCaption(language.d(Globals.lang, langType.app, "individual_records") & " >> " & language.d(Globals.lang, langType.app, "source_citation") & " >> " & " (" & Me.frmIndividualRec.cboInd_Name.Text.Trim & ")")

                    .showSource(_SourceRecordID, _IndividualRecordID, _OwnerType, _SourceCitationID)

            End Select

        End With
    End Sub
    ''' <summary>
    ''' Copied files are stored by name only, so the full path is rebuilt here. For example, File
    ''' "photo.jpg" gives the extension ".jpg", and the text becomes the media folder for ".jpg" and
    ''' the current family followed by "photo.jpg". Links keep their stored path as it is.
    ''' </summary>
    Private Sub PopulateMultimediaLink()

        '/ Declaration of objects
        '/-------------------------------------------------------------------------------------------
        Dim objMM As New businessInfo.tblMultimediaLinks

        Try

            With Me

                 ' If the lookup or any assignment throws, the error is logged and the form stays
                 ' partly filled.
                 objMM = businessDB.tblMultimediaLinks.sel(_MultimediaLinkID)

                .txtTitle.Text = objMM.Title
                .txtDesc.Text = objMM.MultimediaDesc
                ' Copy and link are exclusive options, so copy is checked exactly when the record
                ' is not a link.
                .optCopyFile.Checked = IIf(objMM.isLink, False, True)
                .optProvideLink.Checked = objMM.isLink

                Dim stFilename As String = System.IO.Path.GetExtension(objMM.File)
                Dim stNewFilename As String

                If Not objMM.isLink Then
                    stNewFilename = BusinessRules.getMultimediaDirectory(stFilename, appSettings.f("family")) & objMM.File
                Else
                    stNewFilename = objMM.File
                End If
                .txtFileName.Text = stNewFilename

            End With

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            objMM = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' With unsaved changes the user gets Yes/No/Cancel: Yes saves, which returns to the parent
    ''' only if the save succeeds and _isIndividual is set; No discards and returns; Cancel keeps
    ''' the form open.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If _isChange Then

            Dim MsgResult As DialogResult
            MsgResult = MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)

            Select Case MsgResult

                Case Windows.Forms.DialogResult.Yes
                    btnSave_Click(sender, e)

                Case Windows.Forms.DialogResult.No
                    backToIndividualSource()

                Case Windows.Forms.DialogResult.Cancel

                Case Windows.Forms.DialogResult.Abort
                Case Windows.Forms.DialogResult.Retry
                Case Windows.Forms.DialogResult.Ignore

            End Select
        Else
            backToIndividualSource()
        End If

    End Sub
    ''' <summary>
    ''' Both checks run before the exit test so that a missing title and a missing file name are
    ''' flagged together.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = False)
        With Me

            Dim MultimediaRecordID As Integer = 0

            '/ reset error messge
            '/-------------------------------------------------------------------------------------------------------------
            .errProvider.SetError(.txtTitle, Nothing)
            .errProvider.SetError(.txtFileName, Nothing)

            '/ validation
            '/----------------------------------------------------------------
            If .txtTitle.Text.Trim = "" Then .errProvider.SetIconAlignment(.txtTitle, ErrorIconAlignment.MiddleLeft) : .errProvider.SetError(.txtTitle, "Multimedia Title required")
            If .txtFileName.Text.Trim = "" Then .errProvider.SetIconAlignment(.txtFileName, ErrorIconAlignment.MiddleLeft) : .errProvider.SetError(.txtFileName, "Filename required")

            ' Trimmed text is tested, so a field holding only spaces counts as empty.
            If .txtTitle.Text.Trim = "" Or .txtFileName.Text.Trim = "" Then Exit Sub

            '/ save record
            '/-----------------------------------------------------------------
            Dim newFilename As String = String.Empty
            Dim objMultimedia As businessInfo.tblMultimediaLinks

            Try
                '/ fill object with field data
                '/--------------------------------------------------------------------------------------------
                objMultimedia = New businessInfo.tblMultimediaLinks

                ' Copy mode stores only the name, e.g. "C:\pics\photo.jpg" becomes "photo.jpg";
                ' link mode stores the full trimmed path.
                If optCopyFile.Checked Then
                    newFilename = IO.Path.GetFileName(.txtFileName.Text)
                Else
                    newFilename = .txtFileName.Text.Trim
                End If

                objMultimedia.Title = .txtTitle.Text
                objMultimedia.MultimediaDesc = .txtDesc.Text
                objMultimedia.File = newFilename

                ' The owner ID is taken from the field that matches the owner type, e.g. IndEve
                ' uses _IndividualEventID.
                Select Case _OwnerType
                    Case OwnerType.IndAtt
                        _OwnerID = _IndividualAttributeID
                    Case OwnerType.IndEve
                        _OwnerID = _IndividualEventID
                    Case OwnerType.IndRec
                        _OwnerID = _IndividualRecordID
                    Case OwnerType.SouRec
                        _OwnerID = _SourceRecordID
                End Select

                objMultimedia.OwnerID = _OwnerID
                ' The enum is stored by its name, e.g. "IndAtt".
                objMultimedia.OwnerType = _OwnerType.ToString

                objMultimedia.isLink = Not optCopyFile.Checked()

                ' The extension is both saved as the format and used to pick the target media
                ' folder.
                Dim stFilename As String = IO.Path.GetExtension(.txtFileName.Text)
                objMultimedia.Format = stFilename

                '/ Copy File to working directory
                '/--------------------------------------------------------------
                Dim stNewFilename As String = IIf(optCopyFile.Checked, BusinessRules.getMultimediaDirectory(stFilename, appSettings.f("family")), "") & newFilename

                ' If a file of that name is already in the working folder (a link: the linked file
                ' itself), it is not copied again.
                ' The media record is then looked up by file name, and it is edited if found or
                ' added if not.
                If Not IO.File.Exists(stNewFilename) Then

                    If optCopyFile.Checked Then '/ copy file
                        ' File.Copy is called without overwrite, so a file that appears at the
                        ' target in the meantime throws and is caught below.
                        System.IO.File.Copy(.txtFileName.Text, stNewFilename)
                    End If

                    MultimediaRecordID = businessDB.tblMultimediaRecords.add(objMultimedia)
                Else

                    ' A result of 0 means no media record has this file name yet.
                    MultimediaRecordID = businessDB.tblMultimediaRecords.sel(newFilename)
                    objMultimedia.MultimediaRecordID = MultimediaRecordID

                    If MultimediaRecordID = 0 Then
                        MultimediaRecordID = businessDB.tblMultimediaRecords.add(objMultimedia)
                    Else
                        businessDB.tblMultimediaRecords.edit(objMultimedia)
                    End If

                End If

                ' Set for all branches so the link row below refers to the record that was added
                ' or found.
                objMultimedia.MultimediaRecordID = MultimediaRecordID

                '/ Save/edit record
                '/---------------------------------------------------------------------------

                If _MultimediaLinkID = 0 Then

                    _MultimediaLinkID = businessDB.tblMultimediaLinks.sel(MultimediaRecordID, _OwnerID, _OwnerType)
                    objMultimedia.MultimediaLinkID = _MultimediaLinkID

                    If _MultimediaLinkID > 0 Then
                        businessDB.tblMultimediaLinks.edit(objMultimedia)
                    Else
                        businessDB.tblMultimediaLinks.add(objMultimedia)
                    End If
                Else
                    objMultimedia.MultimediaLinkID = _MultimediaLinkID
                    businessDB.tblMultimediaLinks.edit(objMultimedia)
                End If

            Catch ex As Exception
                ErrorLog.Log(ex)
                Exit Sub
            Finally
                objMultimedia = Nothing
            End Try

            _isChange = False

            ' With exitModule the form simply closes; otherwise it returns to the parent only when
            ' _isIndividual is set and stays open if not.
            If exitModule Then
                Me.Close()
            Else
                If _isIndividual Then
                    backToIndividualSource()
                End If
            End If

        End With
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        '/ save record
        '/----------------------------------------------------------------
        saveCurrentRecord()
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The dialog result is ignored because FileOk fires only when the user confirms a file.
        OpenFileDialog1.ShowDialog()
    End Sub
    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        txtFileName.Text = OpenFileDialog1.FileName
    End Sub
    ''' <summary>
    ''' Shared by every input, so any edit marks the form as changed for the cancel prompt.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtFileName.TextChanged, txtDesc.TextChanged, optProvideLink.TextChanged, optCopyFile.TextChanged
        '/ set change management
        '/----------------------------------------------------
        _isChange = True
    End Sub
    ''' <summary>
    ''' Also stores the language and family settings in lang and glbfamily before the labels are
    ''' set; the wait cursor is restored in Finally even if a lookup fails.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor

            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            lblMultimedia_Title.Text = language.d(lang, langType.app, "title") & ":"
            lblMultimedia_Desc.Text = language.d(lang, langType.app, "description") & ":"
            lblMultimedia_Filename.Text = language.d(lang, langType.app, "filename") & ":"

            btnBrowse.Text = language.d(lang, langType.app, "browse") & "..."
            optCopyFile.Text = language.d(lang, langType.app, "copy_file")
            optProvideLink.Text = language.d(lang, langType.app, "privide_link_shortcut")
            lblSelecting.Text = language.d(lang, langType.app, "selecting_options")
            btnSave.Text = language.d(lang, langType.app, "save_record")
            btnCancel.Text = language.d(lang, langType.app, "cancel")

            '/ device language
            '/------------------------------------
            stCurrentRecord = language.d(lang, langType.err, "current_record")
            stExitCurrentModule = language.d(lang, langType.err, "exit_current_module")

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub txtFileName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFileName.KeyPress, txtDesc.KeyPress
        ' Enter (character 13) in the file name or description saves at once, and Handled stops
        ' the key from reaching the text box.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            btnSave_Click(sender, e)
        End If
    End Sub
End Class

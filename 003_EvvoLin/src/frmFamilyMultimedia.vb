' A dialog that creates or edits one multimedia attachment for a family record, family event or
' source record. The constructor stores the owner IDs, localizes the labels and, for an existing
' link, loads its fields; main._isChange then tracks unsaved edits. Saving checks the title and
' file name, copies the file into the multimedia directory or keeps it as a link, and upserts a
' media record and then the link that ties it to its owner. After a save or cancel,
' backToFamilySource uses the parent frmFamilyInfo (which must be assigned beforehand) to restore
' that form's caption and view.
Imports EvvoLin.reports
Imports EvvoLin.businessInfo
Imports System.IO

Public Class frmFamilyMultimedia

    '' form parameters 
    Public frmFamilyInfo As frmFamilyInfo
    Private _MultimediaLinkID As Integer = 0
    Private _FamilyRecordID As Integer = 0
    Private _FamilyEventID As Integer = 0
    Private _SourceCitationID As Integer = 0
    Private _SourceRecordID As Integer = 0
    Dim stCurrentRecord As String
    Dim stExitCurrentModule As String
    Private _OwnerID As Integer = 0
    Private _OwnerType As OwnerType = OwnerType.None
    Private _isEditableParentWindow As Boolean

    Public Sub New(ByVal MultimediaLinkID As Integer _
                   , ByVal OwnerType As OwnerType _
                   , ByVal isIndividual As Boolean _
                   , ByVal FamilyRecordID As Integer _
                   , ByVal FamilyEventID As Integer _
                   , ByVal SourceCitationID As Integer _
                   , ByVal SourceRecordID As Integer _
                   , ByVal isEditable As Boolean _
                   , ByVal isEditableParentWindow As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs before the fields are stored because it sets the globals lang and glbfamily, which
        ' backToFamilySource later reads for its captions.
        langSettings()

        ' Add any initialization after the InitializeComponent() call.
        _FamilyRecordID = FamilyRecordID
        _FamilyEventID = FamilyEventID
        _SourceCitationID = SourceCitationID
        _SourceRecordID = SourceRecordID

        _isEditableParentWindow = isEditableParentWindow

        _OwnerType = OwnerType

        _MultimediaLinkID = MultimediaLinkID
        '' if is in edit mode the populate the form attributes
        If MultimediaLinkID > 0 Then
            ' Only a positive ID means an existing link; 0 opens an empty form for a new
            ' attachment.
            PopulateMultimediaLink()
        End If

        ' Filling the text boxes raises their TextChanged handler, which sets the flag, so it is
        ' cleared here to make a freshly loaded form count as unchanged.
        main._isChange = False

        BusinessRules.lockObject(pnlMultimedia, isEditable)
    End Sub

    '' populate info if Multimedia link is provided 
    Private Sub PopulateMultimediaLink()
        Dim tbl As New tblMultimediaLinks
        Try
            Dim filePath As String
            With Me
                tbl = businessDB.tblMultimediaLinks.sel(_MultimediaLinkID)

                .txtTitle.Text = tbl.Title

                .txtDesc.Text = tbl.MultimediaDesc

                ' The two options are complementary: optCopyFile is checked exactly when the
                ' stored entry is not a link.
                .optCopyFile.Checked = IIf(tbl.isLink = True, False, True)

                .optProvideLink.Checked = tbl.isLink

                Dim ext As String
                ext = Path.GetExtension(tbl.File)

                If Not (tbl.isLink) Then
                    ' Copied files keep only their name in tbl.File, so the full path is rebuilt
                    ' from the directory for that extension and family setting; for example
                    ' "photo.jpg" becomes the ".jpg" directory string joined directly with
                    ' "photo.jpg". Links already hold the full path.
                    filePath = BusinessRules.getMultimediaDirectory(ext, appSettings.f("family")) + tbl.File
                Else
                    filePath = tbl.File
                End If

                .txtFileName.Text = filePath

            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            tbl = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' Returns the parent form to the view that opened this dialog. The branch is chosen by the
    ''' parent's _MultimediaOwner, not by this form's _OwnerType.
    ''' </summary>
    Private Sub backToFamilySource()
        Dim f As frmFamilyInfo = Me.frmFamilyInfo
        With f

            Select Case ._MultimediaOwner
                Case MultimediaOwner.Events
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, _
                                          language.d _
                                            (lang, langType.app, "marriage_information", False) + " >> " + _
                                          language.d _
                                            (lang, langType.app, "event", False) + " (" + _
                                            Me.frmFamilyInfo._currentName.Trim + ")")
                    ' Event owners reopen the event with both its event and family record IDs.
                    f.showEvents(_FamilyEventID, _FamilyRecordID, _isEditableParentWindow)
                Case MultimediaOwner.EventSource
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, _
                                          language.d _
                                            (lang, langType.app, "marriage_information", False) + " >> " + _
                                          language.d _
                                            (lang, langType.app, "marriage_information", False) + ">> " + _
                                          language.d _
                                            (lang, langType.app, "source_citation", False) + " >> " + _
                                          language.d _
                                            (lang, langType.app, "master_source_definition", False) + " (" + _
                                            Me.frmFamilyInfo._currentName.Trim + ")")
                    ' EventSource passes the event ID where the Source branch passes the family
                    ' record ID, so each source view is reopened under its own owner.
                    .showSource(_SourceRecordID, _FamilyEventID, _OwnerType, _SourceCitationID)
                Case MultimediaOwner.Family
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, _
                                         language.d _
                                           (lang, langType.app, "marriage_information", False))
                    .showFamilyInfo()
                    ' The family view is reloaded and its multimedia list repopulated, so a newly
                    ' saved attachment appears.
                    .PopulateMultimedia()
                Case MultimediaOwner.Source
                    IndiFamClass.changeCurrentCaption(.XpCaptionPane1, _
                                           language.d _
                                             (lang, langType.app, "marriage_information", False) + " >> " + _
                                           language.d _
                                             (lang, langType.app, "marriage_information", False) + ">> " + _
                                           language.d _
                                             (lang, langType.app, "source_citation", False) + " >> " + _
                                           language.d _
                                             (lang, langType.app, "master_source_definition", False) + " (" + _
                                             Me.frmFamilyInfo._currentName.Trim + ")")
                    .showSource(_SourceRecordID, _FamilyRecordID, _OwnerType, _SourceCitationID)
            End Select
        End With
        f = Nothing
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If (main._isChange = True) Then
            ' Yes saves, and saveCurrentRecord returns to the parent only if the save succeeds. No
            ' discards the edits and returns. Cancel keeps the dialog open.
            Dim rd As DialogResult = MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            Select Case rd
                Case Windows.Forms.DialogResult.Yes
                    btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No
                    backToFamilySource()
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        Else
            backToFamilySource()
        End If

    End Sub

    ''' <summary>
    ''' With exitModule set, a successful save closes this form instead of switching the parent view
    ''' back.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = False)
        With Me
            Dim ID As Integer = 0
            '' clear the provided   error
            errProvider.SetError(txtTitle, Nothing)
            errProvider.SetError(txtFileName, Nothing)

            '' mandatory validation
            If (txtTitle.Text.Trim = "") Then
                errProvider.SetIconAlignment(txtTitle, ErrorIconAlignment.MiddleLeft)
                errProvider.SetError(txtTitle, "Multimedia Title required")
            End If

            If (txtFileName.Text.Trim = "") Then
                errProvider.SetIconAlignment(txtFileName, ErrorIconAlignment.MiddleLeft)
                errProvider.SetError(txtFileName, "Filename required")
            End If
            ' Both checks run before this exit so every empty field gets its error icon at once.
            If (txtTitle.Text.Trim = "") Or (txtFileName.Text.Trim = "") Then
                Exit Sub
            End If

            Dim FN As String = String.Empty
            Dim tbl As tblMultimediaLinks
            Try

                tbl = New tblMultimediaLinks

                If (optCopyFile.Checked) Then
                    ' In copy mode only the bare name is stored, because the file will live in the
                    ' multimedia directory; a link keeps the whole trimmed path.
                    FN = Path.GetFileName(txtFileName.Text)
                Else
                    FN = txtFileName.Text.Trim
                End If

                tbl.Title = .txtTitle.Text
                tbl.MultimediaDesc = .txtDesc.Text

                tbl.File = FN

                ' Owner types other than these three leave _OwnerID at its previous value, which
                ' starts at 0.
                Select Case _OwnerType
                    Case OwnerType.FamEve
                        _OwnerID = _FamilyEventID
                    Case OwnerType.FamRec
                        _OwnerID = _FamilyRecordID
                    Case OwnerType.SouRec
                        _OwnerID = _SourceRecordID
                End Select

                tbl.OwnerID = _OwnerID
                tbl.OwnerType = _OwnerType.ToString

                tbl.isLink = IIf(optCopyFile.Checked, False, True)
                Dim ext As String
                ext = Path.GetExtension(.txtFileName.Text)
                tbl.Format = ext
                Dim fullpathFile As String
                ' For a link the prefix is empty, so the check below tests the linked file itself;
                ' for a copy it tests the destination, for example the ".jpg" directory plus
                ' "a.jpg".
                fullpathFile = IIf(optCopyFile.Checked, BusinessRules.getMultimediaDirectory(ext, appSettings.f("family")), "") + FN
                '' controllo se è già memorizzato un file con lo stesso nome 

                If Not File.Exists(fullpathFile) Then
                    If (optCopyFile.Checked) Then
                        ' The copy is made only when the destination does not exist yet. An
                        ' existing file of the same name is not overwritten; its record is reused
                        ' in the Else branch instead.
                        File.Copy(.txtFileName.Text, fullpathFile)
                    End If
                    ID = businessDB.tblMultimediaRecords.add(tbl)
                Else
                    ' The existing record is found by its stored file name (a link's full path); an ID
                    ' of 0 means none was found, so a new record is added.
                    ID = businessDB.tblMultimediaRecords.sel(FN)
                    tbl.MultimediaRecordID = ID
                    If (ID = 0) Then
                        ID = businessDB.tblMultimediaRecords.add(tbl)
                    Else
                        businessDB.tblMultimediaRecords.edit(tbl)
                    End If
                End If
                ' Both branches end here, so the link below always refers to the record ID just
                ' added or found.
                tbl.MultimediaRecordID = ID

                If (_MultimediaLinkID = 0) Then

                    ' For a new link, an existing link between this record and this owner is
                    ' looked up first, so saving the same file twice for one owner edits the link
                    ' instead of adding a second one.
                    _MultimediaLinkID = businessDB.tblMultimediaLinks.sel(ID, _OwnerID, _OwnerType)
                    tbl.MultimediaLinkID = _MultimediaLinkID

                    If _MultimediaLinkID > 0 Then
                        Call businessDB.tblMultimediaLinks.edit(tbl)
                    Else
                        Call businessDB.tblMultimediaLinks.add(tbl)
                    End If

                Else
                    ' Editing an already loaded link updates it in place even if the file now maps
                    ' to a different record.
                    tbl.MultimediaLinkID = _MultimediaLinkID
                    Call businessDB.tblMultimediaLinks.edit(tbl)
                End If

            Catch ex As Exception
                ' On any failure the error is logged and the method leaves before clearing
                ' main._isChange, so the form stays open and still counts as changed.
                ErrorLog.Log(ex)
                Exit Sub
            Finally
                tbl = Nothing
            End Try
        End With
        '' change the variable
        main._isChange = False


        If exitModule Then
            Me.Close()
            Exit Sub
        End If

        ' Reached only after a successful save without exitModule.
        backToFamilySource()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveCurrentRecord()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The dialog result is ignored; the chosen path arrives through the FileOk handler below,
        ' which runs only when a file is accepted.
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        txtFileName.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, _
        txtDesc.TextChanged, _
        txtFileName.TextChanged, _
        optCopyFile.TextChanged, _
        optProvideLink.TextChanged
        ' Any edit to these controls marks the form dirty, which makes Cancel ask before
        ' discarding. langSettings also changes the option captions, but main._isChange is reset
        ' in the constructor after that.
        main._isChange = True
    End Sub

    Private Sub langSettings()
        Try
            ' The wait cursor covers the lookups of the localized strings; Finally restores it
            ' even when a lookup fails.
            Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")


            '' Multimedia buttons 

            lblMultimedia_Title.Text = language.d(lang, langType.app, "title", False) + ":"
            lblMultimedia_Desc.Text = language.d(lang, langType.app, "description", False) + ":"
            lblMultimedia_Filename.Text = language.d(lang, langType.app, "filename", False) + ":"
            btnBrowse.Text = language.d(lang, langType.app, "browse", False) + "..."
            optCopyFile.Text = language.d(lang, langType.app, "copy_file", False)
            ' The resource key is passed exactly as it is spelled in the language table lookup.
            optProvideLink.Text = language.d(lang, langType.app, "privide_link_shortcut", False)
            lblSelecting.Text = language.d(lang, langType.app, "selecting_options", False)
            btnSave.Text = language.d(lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)

            ' These two strings become the message and caption of the Cancel confirmation.
            stCurrentRecord = language.d(lang, langType.err, "current_record", False)
            stExitCurrentModule = language.d(lang, langType.err, "exit_current_module", False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default

        End Try
    End Sub

    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress, txtFileName.KeyPress
        ' Enter (character code 13) in the description or file name box saves the form, and
        ' Handled stops the key from reaching the text box.
        If (Asc(e.KeyChar) = 13) Then
            e.Handled = True
            btnSave_Click(sender, e)
        End If
    End Sub

End Class

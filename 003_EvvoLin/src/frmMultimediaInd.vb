''' <summary>
''' Attaches a multimedia file to an individual record, either by copying it into the family's
''' multimedia directory or by storing a link to where it already is. The constructor stores the
''' record and link IDs, fills the fields from an existing link when one is given, and then sets the
''' captions for the current language. Browsing fills the filename box through the dialog's FileOk
''' event. Save runs saveCurrentRecord, which checks the fields, writes the multimedia record and
''' link rows, closes the form and shows the chosen picture on the owning frmIndividualRec form.
''' </summary>
Public Class frmMultimediaInd

#Region "Variables"

    ''' <summary>
    ''' saveCurrentRecord writes the new picture into this form's picPhoto and lnkRemovePhoto, so it
    ''' must be assigned before Save is pressed.
    ''' </summary>
    Public frmIndividualRec As frmIndividualRec

    Private _MultimediaLinkID As Integer = 0
    Private _IndividualRecordID As Integer = 0
    Private _IndividualAttributeID As Integer = 0
    Private _IndividualEventID As Integer = 0
    Private _SourceCitationID As Integer = 0
    Private _SourceRecordID As Integer = 0

    ''' <summary>
    ''' saveCurrentRecord picks _OwnerID from one of the IDs above according to _OwnerType; with the
    ''' default None it falls back to the individual record ID.
    ''' </summary>
    Private _OwnerID As Integer = 0
    Private _OwnerType As OwnerType = OwnerType.None
    Private _isIndividual As Boolean

#End Region

    Public Sub New(ByVal IndividualRecordID As Integer, Optional ByVal MultimediaID As Integer = 0)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _IndividualRecordID = IndividualRecordID
        _MultimediaLinkID = MultimediaID

        ' A nonzero ID loads an existing link into the text boxes; zero opens an empty form for a
        ' new link.
        If MultimediaID <> 0 Then
            Me.loadMultimedia()
        End If

        Me.langSettings()

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.saveCurrentRecord()
    End Sub

    Private Sub loadMultimedia()

        Dim objMultimedia As New businessInfo.tblMultimediaLinks
        objMultimedia = businessDB.tblMultimediaLinks.sel(_MultimediaLinkID)

        txtTitle.Text = objMultimedia.Title
        txtDesc.Text = objMultimedia.MultimediaDesc
        txtFileName.Text = objMultimedia.File

    End Sub

    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = False)

        With Me
            Dim multimediaRecordID As Integer = 0
            ' Both error icons are cleared first, so a field fixed since the last attempt stops
            ' showing its old message.
            .errProvider.SetError(.txtTitle, Nothing)
            .errProvider.SetError(.txtFileName, Nothing)

            If .txtTitle.Text.Trim = "" Then
                .errProvider.SetIconAlignment(.txtTitle, ErrorIconAlignment.MiddleLeft)
                .errProvider.SetError(.txtTitle, "Multimedia Title required")
            End If

            If .txtFileName.Text.Trim = "" Then
                .errProvider.SetIconAlignment(.txtFileName, ErrorIconAlignment.MiddleLeft)
                .errProvider.SetError(.txtFileName, "Filename required")
            End If

            ' This check comes after both fields have been marked, so every empty field shows its
            ' icon in the same attempt.
            If .txtTitle.Text.Trim = "" Or .txtFileName.Text.Trim = "" Then
                Exit Sub
            End If

            Dim strFilename As String = String.Empty
            Dim multimediaLink As businessInfo.tblMultimediaLinks

            Try
                multimediaLink = New businessInfo.tblMultimediaLinks

                ' A copied file keeps only its bare name because it will live in the multimedia
                ' directory; a link keeps the full path the user typed.
                If optCopyFile.Checked Then
                    strFilename = IO.Path.GetFileName(.txtFileName.Text)
                Else
                    strFilename = .txtFileName.Text.Trim
                End If

                multimediaLink.Title = .txtTitle.Text
                multimediaLink.MultimediaDesc = .txtDesc.Text
                multimediaLink.File = strFilename

                ' For example, with IndEve the link is owned by _IndividualEventID.
                Select Case _OwnerType
                    Case EvvoLin.OwnerType.IndAtt
                        _OwnerID = _IndividualAttributeID
                    Case EvvoLin.OwnerType.IndEve
                        _OwnerID = _IndividualEventID
                    Case EvvoLin.OwnerType.IndRec
                        _OwnerID = _IndividualRecordID
                    Case EvvoLin.OwnerType.SouRec
                        _OwnerID = _SourceRecordID
                    Case EvvoLin.OwnerType.None
                        _OwnerID = _IndividualRecordID
                End Select

                multimediaLink.OwnerID = _OwnerID
                multimediaLink.OwnerType = _OwnerType.ToString
                multimediaLink.isLink = IIf(optCopyFile.Checked, False, True)

                Dim extMultimedia As String = IO.Path.GetExtension(.txtFileName.Text)
                multimediaLink.Format = extMultimedia

                ' The target path is the directory for this extension and family, followed by the
                ' stored name. For example, a copied C:\pics\a.jpg ends up as that directory plus
                ' a.jpg.
                Dim strFilepath As String = BusinessRules.getMultimediaDirectory(extMultimedia, appSettings.f("family")) & strFilename
                strFilename = strFilepath

                ' When the target file already exists, nothing is copied, so a file of the same
                ' name in the directory is reused rather than overwritten.
                If Not System.IO.File.Exists(strFilepath) Then

                    If optCopyFile.Checked Then
                        IO.File.Copy(.txtFileName.Text, strFilepath)
                    End If

                    multimediaRecordID = businessDB.tblMultimediaRecords.add(multimediaLink)

                Else

                    If multimediaRecordID = 0 Then
                        multimediaRecordID = businessDB.tblMultimediaRecords.add(multimediaLink)
                    Else
                        businessDB.tblMultimediaRecords.edit(multimediaLink)
                    End If
                End If

                multimediaLink.MultimediaRecordID = multimediaRecordID

                ' For a new link, the ID is looked up by record, owner and owner type before the
                ' row is written. An existing link ID is put into the object and that row is
                ' edited.
                If _MultimediaLinkID = 0 Then
                    _MultimediaLinkID = businessDB.tblMultimediaLinks.sel(multimediaRecordID, _OwnerID, _OwnerType)
                    If _MultimediaLinkID > 0 Then businessDB.tblMultimediaLinks.edit(multimediaLink)
                    businessDB.tblMultimediaLinks.add(multimediaLink)
                Else
                    multimediaLink.MultimediaLinkID = _MultimediaLinkID
                    businessDB.tblMultimediaLinks.edit(multimediaLink)
                End If

            Catch objException As Exception
                ErrorLog.Log(objException)
                Exit Sub
            Finally
                multimediaLink = Nothing
            End Try

            Close()

            ' At this point strFilename holds the multimedia directory path; for a link it is
            ' reset to the typed path so the picture loads from where the file really is.
            If optProvideLink.Checked Then strFilename = txtFileName.Text.Trim
            ImageCls.LoadImage(Me.frmIndividualRec.picPhoto, strFilename)
            Me.frmIndividualRec.picPhoto.Tag = strFilename
            businessDB.tblIndividualRecords.edit(_IndividualRecordID, strFilename)
            ' The remove link is enabled only when a file exists at that path.
            Me.frmIndividualRec.lnkRemovePhoto.Enabled = System.IO.File.Exists(strFilename)
        End With

    End Sub

    ''' <summary>
    ''' FileOk fires only when the user confirms a file, so cancelling the dialog leaves the box
    ''' unchanged.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        txtFileName.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The shared Lang and glbfamily values are refreshed from settings here before any
            ' caption is looked up.
            Lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            Me.Text = language.d(Lang, langType.app, "add_remove_pic", False)
            lblMultimedia_Title.Text = language.d(Lang, langType.app, "title", False) & ":"
            lblMultimedia_Desc.Text = language.d(Lang, langType.app, "description", False) & ":"
            lblMultimedia_Filename.Text = language.d(Lang, langType.app, "filename", False) & ":"

            btnBrowse.Text = language.d(Lang, langType.app, "browse", False) & "..."

            optCopyFile.Text = language.d(Lang, langType.app, "copy_file", False)
            optProvideLink.Text = language.d(Lang, langType.app, "privide_link_shortcut", False)
            lblSelecting.Text = language.d(Lang, langType.app, "selecting_options", False)

            btnSave.Text = language.d(Lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(Lang, langType.app, "cancel", False)

        Catch objException As Exception
            ErrorLog.Log(objException)
        Finally
            ' Resetting the cursor in Finally means a failed lookup does not leave the wait cursor
            ' showing.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

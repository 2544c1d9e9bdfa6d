' Edits a single multimedia link attached to a source record. The user gives it a title, a
' description and a file that is either copied into a multimedia directory or stored as a link.
' The constructor localizes the captions and stores the owner IDs. It loads an existing link when
' given a positive link ID, clears the shared change flag and then locks the panel according to
' isEditable. Edits set main._isChange, which Cancel uses to decide whether to offer saving.
' Saving finds or adds a multimedia record, then edits or adds the link row, and finally either
' closes the form or refreshes the source entry form and returns to it.
#Region " Option Statements "

Option Strict On
Option Explicit On
#End Region

#Region " Imports "

Imports System.IO

#End Region

Public Class frmMultimediaSource

#Region " Construction "

    ''' <summary>
    ''' Back-references set by the caller. backToSourceEntry dereferences frmMasterSource whenever
    ''' frmSourceEntry is set, so both must be assigned together.
    ''' </summary>
    Public frmSourceEntry As frmSourceEntry = Nothing
    Public frmSourceCitation As frmSourceCitation = Nothing
    Public frmMasterSource As frmMasterSource = Nothing


    ''' <summary>
    ''' A MultimediaLinkID of 0 or less means a new link, so the fields start empty.
    ''' </summary>
    Public Sub New(ByVal MultimediaLinkID As Integer, ByVal OwnerType As OwnerType, ByVal SourceRecordID As Integer, ByVal isEditable As Boolean)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs before loading so captions are set first; it also sets the global lang and
        ' glbfamily values.
        langSettings()
        _SourceRecordID = SourceRecordID
        _OwnerType = OwnerType
        _MultimediaLinkID = MultimediaLinkID


        If MultimediaLinkID > 0 Then
            PopulateMultimediaLink()
        End If
        ' Filling the text boxes fires the TextChanged handler, which sets the flag, so it is
        ' cleared here; otherwise Cancel would prompt even though nothing was edited.
        main._isChange = False
        BusinessRules.lockObject(pnlMultimedia, isEditable)
    End Sub

#End Region

#Region " Private Fields "

    ''' <summary>
    ''' 0 means no link row is known yet; saveCurrentRecord replaces it with the ID it looks up.
    ''' </summary>
    Private _MultimediaLinkID As Integer = 0
    Private _SourceRecordID As Integer = 0
    Private _OwnerType As OwnerType = OwnerType.None

    ' Language Variables
    Private stCurrentRecord As String
    Private stExitCurrentModule As String

#End Region

#Region " Private Procedures "


#End Region

#Region " Private Functions "


    ''' <summary>
    ''' When embedded in a source entry form, this drops that form's reference to this one and
    ''' reshows its source panel; otherwise setting DialogResult closes a modally shown form with
    ''' OK.
    ''' </summary>
    Private Sub backToSourceEntry()
        If Me.frmSourceEntry IsNot Nothing Then
            Me.frmSourceEntry.frmMultimediaSource = Nothing
            Me.frmMasterSource.frmSourceEntry.pnlSource.Visible = True
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub


#End Region

#Region " Private Procedures "

    Private Sub PopulateMultimediaLink()
        Dim oMultimediaLink As New businessInfo.tblMultimediaLinks()
        Try
            With Me
                oMultimediaLink = businessDB.tblMultimediaLinks.sel(_MultimediaLinkID)
                .txtTitle.Text = oMultimediaLink.Title
                .txtDesc.Text = oMultimediaLink.MultimediaDesc
                ' Copy mode and link mode are mutually exclusive, so the copy option is the
                ' inverse of isLink.
                .optCopyFile.Checked = CBool(IIf(oMultimediaLink.isLink, False, True))
                .optProvideLink.Checked = oMultimediaLink.isLink
                Dim Ext As String = IO.Path.GetExtension(oMultimediaLink.File)

                Dim FileName As String
                ' Copied files are stored by bare file name, so the full path is rebuilt from the
                ' directory for the extension and the family setting; links already store the full
                ' path.
                If Not oMultimediaLink.isLink Then
                    FileName = BusinessRules.getMultimediaDirectory(Ext, appSettings.f("family")) & oMultimediaLink.File
                Else
                    FileName = oMultimediaLink.File
                End If


                .txtFileName.Text = FileName

            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            oMultimediaLink = Nothing
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Yes goes through the same save path as the Save button; if validation fails, the save
        ' exits early and the form stays open.
        If main._isChange Then
            Dim answer As DialogResult = MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            Select Case answer
                Case Windows.Forms.DialogResult.Yes 'Save data on ComboBox
                    btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No 'Quit form without saving
                    backToSourceEntry()
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        Else
            backToSourceEntry()

        End If
    End Sub

    ''' <summary>
    ''' With exitModule True the form closes after saving instead of refreshing and returning to the
    ''' source entry form.
    ''' </summary>
    Public Sub saveCurrentRecord(Optional ByVal exitModule As Boolean = False)
        With Me
            Dim MultimediaRecordID As Integer = 0
            ' Earlier error icons are cleared first so that fields the user has fixed lose them.
            errProvider.SetError(txtTitle, Nothing)
            errProvider.SetError(txtFileName, Nothing)
            If txtTitle.Text.Trim = "" Then
                errProvider.SetIconAlignment(txtTitle, ErrorIconAlignment.MiddleLeft)
                errProvider.SetError(txtTitle, "Multimedia Title required")
            End If
            If txtFileName.Text.Trim = "" Then
                errProvider.SetIconAlignment(txtFileName, ErrorIconAlignment.MiddleLeft)
                errProvider.SetError(txtFileName, "Filename required")
            End If
            ' Both checks run before this exit so that every empty field shows its icon at once.
            If txtTitle.Text.Trim = "" Or txtFileName.Text.Trim = "" Then Exit Sub
            Dim MultimediaFileName As String = String.Empty
            Dim oMultimediaLink As businessInfo.tblMultimediaLinks

            Try

                oMultimediaLink = New businessInfo.tblMultimediaLinks()

                If optCopyFile.Checked Then
                    ' Copy mode keeps only the name, e.g. "C:\pics\a.jpg" becomes "a.jpg"; link
                    ' mode keeps the trimmed full path.
                    MultimediaFileName = IO.Path.GetFileName(txtFileName.Text)
                Else
                    MultimediaFileName = txtFileName.Text.Trim

                End If
                oMultimediaLink.Title = .txtTitle.Text
                oMultimediaLink.MultimediaDesc = .txtDesc.Text
                oMultimediaLink.File = MultimediaFileName
                oMultimediaLink.OwnerID = _SourceRecordID
                oMultimediaLink.OwnerType = _OwnerType.ToString
                oMultimediaLink.isLink = CBool(IIf(optCopyFile.Checked, False, True))
                Dim Extension As String = IO.Path.GetExtension(txtFileName.Text)
                oMultimediaLink.Format = Extension
                ' In copy mode this is the directory for ".jpg" followed by "a.jpg"; in link mode
                ' the empty prefix leaves the full path unchanged.
                Dim SavedFileName As String = CStr(IIf(optCopyFile.Checked, BusinessRules.getMultimediaDirectory(Extension, appSettings.f("family")), "")) & MultimediaFileName
                ' A file already in the directory is not copied again, and an existing record is
                ' reused; a link to a missing file gets a new record without any lookup.
                If Not IO.File.Exists(SavedFileName) Then
                    If optCopyFile.Checked Then

                        IO.File.Copy(txtFileName.Text, SavedFileName)

                    End If
                    MultimediaRecordID = businessDB.tblMultimediaRecords.add(oMultimediaLink)
                Else

                    ' The lookup is by the stored file name (a link's full path), and a result of 0
                    ' means no record exists, so one is added.
                    MultimediaRecordID = businessDB.tblMultimediaRecords.sel(MultimediaFileName)
                    oMultimediaLink.MultimediaRecordID = MultimediaRecordID
                    If MultimediaRecordID = 0 Then
                        MultimediaRecordID = businessDB.tblMultimediaRecords.add(oMultimediaLink)
                    Else
                        businessDB.tblMultimediaRecords.edit(oMultimediaLink)

                    End If

                End If
                oMultimediaLink.MultimediaRecordID = MultimediaRecordID
                ' For a new link, an existing row with the same record and owner is looked up
                ' first and edited, so the same pairing is not added twice.
                If _MultimediaLinkID = 0 Then
                    _MultimediaLinkID = businessDB.tblMultimediaLinks.sel(MultimediaRecordID, _SourceRecordID, _OwnerType)
                    oMultimediaLink.MultimediaLinkID = _MultimediaLinkID
                    If _MultimediaLinkID > 0 Then
                        businessDB.tblMultimediaLinks.edit(oMultimediaLink)
                    Else
                        businessDB.tblMultimediaLinks.add(oMultimediaLink)
                    End If
                Else
                    oMultimediaLink.MultimediaLinkID = _MultimediaLinkID
                    businessDB.tblMultimediaLinks.edit(oMultimediaLink)
                End If


            Catch ex As Exception
                ' On failure the form stays open and the change flag stays set.
                ErrorLog.Log(ex)
                Exit Sub
            Finally
                oMultimediaLink = Nothing
            End Try
            ' The flag is cleared only after a successful save.
            main._isChange = False
            If exitModule Then
                Me.Close()
            Else
                If Not Me.frmSourceEntry Is Nothing Then
                    ' The read-only state of the title box is passed on as the editable flag:
                    ' read-only passes False.
                    If txtTitle.ReadOnly = True Then
                        Me.frmSourceEntry.populateSourceEntry(_SourceRecordID, False)
                    Else
                        Me.frmSourceEntry.populateSourceEntry(_SourceRecordID, True)

                    End If
                ElseIf Not Me.frmSourceCitation Is Nothing Then

                End If
                backToSourceEntry()
            End If
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveCurrentRecord(False)

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The dialog result is ignored; the path is taken only in FileOk, which fires only when a
        ' file is accepted.
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        txtFileName.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' One handler marks the form as changed for every listed input.
    ''' </summary>
    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtFileName.TextChanged, txtDesc.TextChanged, optProvideLink.TextChanged, optCopyFile.TextChanged
        main._isChange = True
    End Sub

    Private Sub langSettings()
        Try
            ' The wait cursor is restored in Finally even when a lookup throws.
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            With Me
                .lblMultimedia_Title.Text = language.d(lang, langType.app, "title", False) & ":"
                .lblMultimedia_Desc.Text = language.d(lang, langType.app, "description", False) & ":"

                .lblMultimedia_Filename.Text = language.d(lang, langType.app, "filename", False) & ":"
                .btnBrowse.Text = language.d(lang, langType.app, "browse", False) & "..."

                .optCopyFile.Text = language.d(lang, langType.app, "copy_file", False)
                .optProvideLink.Text = language.d(lang, langType.app, "privide_link_shortcut", False)
                .lblSelecting.Text = language.d(lang, langType.app, "selecting_options", False)

                .btnSave.Text = language.d(lang, langType.app, "save_record", False)
                .btnCancel.Text = language.d(lang, langType.app, "cancel", False)

                ' These become the body text and caption of the Cancel prompt.
                stCurrentRecord = language.d(lang, langType.err, "current_record", False)
                stExitCurrentModule = language.d(lang, langType.err, "exit_current_module", False)
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


#End Region

End Class

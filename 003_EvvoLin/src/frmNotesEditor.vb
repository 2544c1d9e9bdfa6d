' Edits one rich-text note for a record owner, writes it through businessDB and then refreshes the
' note list on the form that opened the editor. The constructor receives the note's RTF, its note
' ID (kept in rtfNote.Tag, where 0 means a new note), the owner type and ID, and flags for shared,
' editable and private. The caller must set the public owner-form field that matches the owner
' type, because saving and the shared-notes link reach through it. Toolbar buttons and menu items
' share one handler per action. Closing validates, saves a source record first for shared notes,
' then saves the note.
Imports System.IO

Public Class frmNotesEditor
    ''' <summary>
    ''' Chooses both the save branch in saveSharedNotes and which owner form is refreshed or asked
    ''' to open shared notes.
    ''' </summary>
    Dim _OwnerType As OwnerType
    Dim iOwnerID As Integer
    ''' <summary>
    ''' Owner forms assigned by the caller; only the one matching _OwnerType is dereferenced, so the
    ''' others may stay Nothing.
    ''' </summary>
    Public frmIndividualRec As frmIndividualRec = Nothing
    Public frmIndividualEvent As frmIndividualEvent = Nothing
    Public frmIndividualAttributes As frmAttributes = Nothing
    Public frmIndividualSourceCitation As frmSourceCitation = Nothing
    Public frmFamilyInfo As frmFamilyInfo = Nothing
    Public frmFamilyEvent As frmFamilyEvent = Nothing
    Public frmFamilySourceCitation As frmFamilySourceCitation = Nothing
    Public frmSourceEntry As frmSourceEntry = Nothing
    ''' <summary>
    ''' Stays 0 until the first saveSourceRecord adds a row and stores the returned ID; later saves
    ''' from this same form instance edit that row instead of adding another.
    ''' </summary>
    Private SourceRecordID As Integer = 0
    Private _isSharedNotes As Boolean = False

    ''' <summary>
    ''' iNoteID goes into rtfNote.Tag, and saveSharedNotes adds a note when it is 0 and edits that
    ''' note ID otherwise.
    ''' </summary>
    Public Sub New(ByVal OwnerType As OwnerType, _
                   Optional ByVal _rtfNote As Object = "", _
                   Optional ByVal isSharedNotes As Boolean = False, _
                   Optional ByVal OwnerID As Integer = 0, _
                   Optional ByVal NotesCategory As NotesCategory = NotesCategory.public_notes, _
                   Optional ByVal iNoteID As Integer = 0, _
                   Optional ByVal isEditable As Boolean = True, _
                   Optional ByVal isPrivate As Boolean = False)

        InitializeComponent()
        rtfNote.Rtf = _rtfNote
        rtfNote.Tag = iNoteID
        _OwnerType = OwnerType
        iOwnerID = OwnerID
        ' Reset after the Rtf assignment above, because loading content raises TextChanged and
        ' would otherwise mark an untouched note as changed.
        _isChange = False   'Change flag set to false 
        cbPrivateNote.Checked = isPrivate
        lblTitle.Enabled = isSharedNotes
        txtTitle.Enabled = isSharedNotes
        lnkSharedNotes.Enabled = isSharedNotes
        _isSharedNotes = isSharedNotes
        ' Only individual records expose the private flag; every other owner type saves without
        ' it.
        If OwnerType = OwnerType.IndRec Then
            cbPrivateNote.Enabled = True
        Else
            cbPrivateNote.Enabled = False
        End If

        ' Runs after the owner-type check so a read-only editor disables the private checkbox even
        ' for individual records.
        If isEditable = False Then
            txtTitle.ReadOnly = True
            rtfNote.ReadOnly = True
            cbPrivateNote.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' A mixed selection returns a Nothing SelectionFont and is treated as not bold, so bold is
    ''' applied. The new font takes the control's base font name and size and a single style, so a
    ''' bold click drops italic, underline and any size picked in the font dialog.
    ''' </summary>
    Private Sub btnBold_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBold.Click, btnBold.Click
        If rtfNote.SelectionFont Is Nothing OrElse rtfNote.SelectionFont.Bold = False Then
            rtfNote.SelectionFont = New Font(rtfNote.Font.Name, rtfNote.Font.Size, FontStyle.Bold)
        Else
            rtfNote.SelectionFont = New Font(rtfNote.Font.Name, rtfNote.Font.Size, FontStyle.Regular)
        End If

    End Sub


    ''' <summary>
    ''' Same toggle as bold: a Nothing or non-italic selection becomes italic in the base font,
    ''' otherwise regular.
    ''' </summary>
    Private Sub btnItalic_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuItalic.Click, btnItalic.Click
        If rtfNote.SelectionFont Is Nothing OrElse rtfNote.SelectionFont.Italic = False Then
            rtfNote.SelectionFont = New Font(rtfNote.Font.Name, rtfNote.Font.Size, FontStyle.Italic)
        Else
            rtfNote.SelectionFont = New Font(rtfNote.Font.Name, rtfNote.Font.Size, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Same toggle pattern for underline, replacing any other style on the selection.
    ''' </summary>
    Private Sub btnUnderline_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnderline.Click, btnUnderline.Click
        If rtfNote.SelectionFont Is Nothing OrElse rtfNote.SelectionFont.Underline = False Then
            rtfNote.SelectionFont = New Font(rtfNote.Font.Name, rtfNote.Font.Size, FontStyle.Underline)
        Else
            rtfNote.SelectionFont = New Font(rtfNote.Font.Name, rtfNote.Font.Size, FontStyle.Regular)
        End If
    End Sub

    Private Sub btnLeft_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLeft.Click, btnLeft.Click
        rtfNote.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Acts as a toggle: a centered paragraph goes back to left alignment.
    ''' </summary>
    Private Sub btnCenter_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCenter.Click, btnCenter.Click
        If rtfNote.SelectionAlignment = HorizontalAlignment.Center Then
            rtfNote.SelectionAlignment = HorizontalAlignment.Left
        Else
            rtfNote.SelectionAlignment = HorizontalAlignment.Center
        End If

    End Sub

    Private Sub btnRight_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRight.Click, btnRight.Click
        If rtfNote.SelectionAlignment = HorizontalAlignment.Right Then
            rtfNote.SelectionAlignment = HorizontalAlignment.Right
        Else
            rtfNote.SelectionAlignment = HorizontalAlignment.Right
        End If

    End Sub

    ''' <summary>
    ''' Only turns bullets on; there is no path here that removes them.
    ''' </summary>
    Private Sub btnBullet_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBullet.Click, btnBullet.Click
        rtfNote.SelectionBullet = True
    End Sub

    ''' <summary>
    ''' Copies the dialog's name, size and style onto the selection; cancelling leaves it unchanged.
    ''' </summary>
    Private Sub btnFontStyle_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFont.Click, btnFontStyle.Click
        If FontDlg.ShowDialog() = DialogResult.OK Then
            rtfNote.SelectionFont = New Font(FontDlg.Font.Name, FontDlg.Font.Size, FontDlg.Font.Style)
        End If
    End Sub

    ''' <summary>
    ''' Whitespace-only text shows the localized message and keeps the form open, so nothing is
    ''' saved.
    ''' </summary>
    Private Sub btnClose_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click, mnuClose.Click
        If Trim(Me.rtfNote.Text) = "" Then
            MsgBox(stNotes + " " + stMustHaveValue, MsgBoxStyle.Information)
            Exit Sub
        End If

        If _isSharedNotes = True Then
            ' A new ErrorProvider is created on each click, and its error text is set only when
            ' the title is blank, which also stops the close.
            Dim ep As New ErrorProvider
            ep.SetError(txtTitle, Nothing)
            ep.SetIconAlignment(txtTitle, ErrorIconAlignment.MiddleLeft)
            ep.BlinkStyle = ErrorBlinkStyle.NeverBlink
            If txtTitle.Text.Trim = "" Then
                ep.SetError(txtTitle, "Shared Notes Title Required!")
                Exit Sub
            End If
            ' The source record is written before the note, and saveSourceRecord reports its own
            ' errors, so a failure there still lets the note save.
            saveSourceRecord()
        End If
        ' Runs for shared and non-shared notes alike, then the form closes.
        saveSharedNotes()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens frmSharedNotes for the note's owner, through the owner form's own shared notes link.
    ''' </summary>
    Private Sub lnkSharedNotes_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkSharedNotes.LinkClicked
        ' Owner types without a case here, such as IndAtt, IndEve and SouRec, make the link do
        ' nothing.
        Select Case _OwnerType
            Case OwnerType.IndRec : frmIndividualRec.lnkShared1_LinkClicked(sender, e)
            Case OwnerType.FamRec : frmFamilyInfo.lnkShared1_LinkClicked(sender, e)
            Case OwnerType.FamEve : frmFamilyEvent.lnkShared1_LinkClicked(sender, e)
            Case OwnerType.IndSource : frmIndividualSourceCitation.lnkShared1_LinkClicked(sender, e)
            Case OwnerType.FamSource : frmFamilySourceCitation.lnkShared1_LinkClicked(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' The file is loaded in opd1_FileOk once the user confirms; the dialog result is not read
    ''' here.
    ''' </summary>
    Private Sub btnOpen_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpen.Click, btnOpen.Click
        opd1.Filter = "Text & RTF Files (*.txt; *.text; *.rtf)|*.txt; *.text; *.rtf"
        opd1.ShowDialog()
    End Sub


    ''' <summary>
    ''' The selection's RTF is put on the clipboard in a DataObject that stays after the program
    ''' exits, then the control's own Copy writes the selection to the clipboard as well.
    ''' </summary>
    Private Sub btnCopy_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, btnCopy.Click
        Dim selected_rtf As DataObject = New DataObject()
        selected_rtf.SetData(DataFormats.Rtf, rtfNote.SelectedRtf.ToString)
        Clipboard.SetDataObject(selected_rtf, True)
        rtfNote.Copy()
    End Sub

    Private Sub btnCut_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCut.Click, btnCut.Click
        Dim selected_rtf As DataObject = New DataObject()
        selected_rtf.SetData(DataFormats.Rtf, rtfNote.SelectedRtf.ToString)
        Clipboard.SetDataObject(selected_rtf, True)
        rtfNote.SelectedRtf = ""
        rtfNote.Cut()

    End Sub

    ''' <summary>
    ''' The control's Paste chooses the clipboard format it inserts.
    ''' </summary>
    Private Sub btnPaste_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click, btnPaste.Click
        Dim iData As IDataObject = Clipboard.GetDataObject()
        rtfNote.Paste()
    End Sub

    ''' <summary>
    ''' LoadFile replaces the whole note, which raises TextChanged and marks the note as changed.
    ''' </summary>
    Private Sub opd1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles opd1.FileOk
        Dim OpenFileName As String = opd1.FileName.ToString
        Dim FileExt As String
        Path.GetExtension(OpenFileName)
        FileExt = Path.GetExtension(OpenFileName).ToLowerInvariant()
        ' The extension is lowercased first, so the comparison ignores case; anything but ".rtf"
        ' loads as plain text.
        If FileExt = ".txt" Or FileExt = ".text" Then
            rtfNote.LoadFile(opd1.FileName.ToString, RichTextBoxStreamType.PlainText)
        ElseIf FileExt = ".rtf" Then
            rtfNote.LoadFile(opd1.FileName.ToString, RichTextBoxStreamType.RichText)
        Else
            rtfNote.LoadFile(opd1.FileName.ToString, RichTextBoxStreamType.PlainText)
        End If
    End Sub

    Private Sub rtfNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfNote.TextChanged
        _isChange = True
    End Sub

    ''' <summary>
    ''' Stores the note's plain text, not its RTF, with the shared-note title. Exceptions go to
    ''' errProvider and are not rethrown, so btnClose continues.
    ''' </summary>
    Private Sub saveSourceRecord()
        Dim p As New businessInfo.tblSourceRecords
        Try
            p.SourceRecordID = SourceRecordID
            p.Title = txtTitle.Text
            p.Text = rtfNote.Text
            p.Category = 3
            If SourceRecordID = 0 Then
                SourceRecordID = businessDB.tblSourceRecords.add(p)
            Else
                businessDB.tblSourceRecords.edit(p)
            End If
        Catch ex As Exception
            errProvider(ex.Message)
        Finally
            p = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' For record, event and attribute owners the note is added with owner ID, the owner type's
    ''' enum name and the private flag, or edited by NoteID, and the owner's list is then reloaded.
    ''' Source citations skip the private flag and have the owner form save its record before
    ''' reloading. Source records keep no notes row: the RTF is copied into the source entry form,
    ''' which saves it.
    ''' </summary>
    Private Sub saveSharedNotes()
        Dim iTextLength As Integer
        iTextLength = txtTitle.Text.Length
        Dim p As New businessInfo.tblNotes

        Select Case _OwnerType
            Case OwnerType.FamRec, OwnerType.FamEve, OwnerType.IndRec, OwnerType.IndAtt, OwnerType.IndEve
                ' Tag holds the note ID passed to the constructor; 0 takes the add path.
                If rtfNote.Tag = 0 Then
                    p.SubmitterText = rtfNote.Rtf
                    p.SubmitterTextTemp = rtfNote.Text
                    p.OwnerID = iOwnerID
                    p.OwnerType = _OwnerType.ToString
                    p.isPrivate = cbPrivateNote.Checked
                    businessDB.tblNotes.addNote(p)
                Else
                    ' An edit sends only the note ID, text and private flag, so the owner fields
                    ' stay as stored.
                    p.NoteID = CType(rtfNote.Tag, Integer)
                    p.SubmitterText = rtfNote.Rtf
                    p.SubmitterTextTemp = rtfNote.Text
                    p.isPrivate = cbPrivateNote.Checked
                    businessDB.tblNotes.editNote(p)
                End If
                Select Case _OwnerType
                    Case OwnerType.IndRec
                        PopulateNotes(Me.frmIndividualRec.lstNote, iOwnerID, _OwnerType)
                    Case OwnerType.IndEve
                        PopulateNotes(Me.frmIndividualEvent.lstNote, iOwnerID, _OwnerType)
                    Case OwnerType.IndAtt
                        PopulateNotes(Me.frmIndividualAttributes.lstNote, iOwnerID, _OwnerType)
                    Case OwnerType.FamRec
                        PopulateNotes(Me.frmFamilyInfo.lstNote, iOwnerID, _OwnerType)
                    Case OwnerType.FamEve
                        PopulateNotes(Me.frmFamilyEvent.lstNote, iOwnerID, _OwnerType)
                End Select

            ' Citation notes never carry the private flag, matching the checkbox being disabled
            ' for them.
            Case OwnerType.IndSource, OwnerType.FamSource   'notes for source citation
                If rtfNote.Tag = 0 Then
                    p.SubmitterText = rtfNote.Rtf
                    p.SubmitterTextTemp = rtfNote.Text
                    p.OwnerID = iOwnerID
                    p.OwnerType = _OwnerType.ToString
                    businessDB.tblNotes.addNote(p)
                Else
                    p.NoteID = CType(rtfNote.Tag, Integer)
                    p.SubmitterText = rtfNote.Rtf
                    p.SubmitterTextTemp = rtfNote.Text
                    businessDB.tblNotes.editNote(p)
                End If
                Select Case _OwnerType
                    Case OwnerType.IndSource
                        ' The citation form saves its current record before its note list is
                        ' reloaded.
                        Me.frmIndividualSourceCitation.saveCurrentRecord(False)
                        PopulateNotes(Me.frmIndividualSourceCitation.lstNote, iOwnerID, _OwnerType)
                    Case OwnerType.FamSource
                        Me.frmFamilySourceCitation.saveCurrentRecord(False)
                        PopulateNotes(Me.frmFamilySourceCitation.lstNote, iOwnerID, _OwnerType)
                End Select
            ' No tblNotes row is written here; the text lives in the source entry's own notes box.
            Case OwnerType.SouRec
                Me.frmSourceEntry.txtNotes.Rtf = rtfNote.Rtf
                frmSourceEntry.saveCurrentRecord(False)

        End Select

    End Sub
    ''' <summary>
    ''' Filled by langSettings and used in the empty-note message in btnClose_Activate.
    ''' </summary>
    Dim stMustHaveValue As String
    Dim stNotes As String
    ''' <summary>
    ''' Reads the language and family settings into the globals lang and glbfamily, then looks up
    ''' each caption by key. Toolbar tooltips copy the menu text so both show the same words. Any
    ''' exception is logged, and captions after the failing one keep their designer text.
    ''' </summary>
    Private Sub langSettings()
        Try
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            Me.Text = language.d(lang, langType.app, "text_editor", False)
            mnuFile.Text = language.d(lang, langType.app, "file", False)
            mnuEdit.Text = language.d(lang, langType.app, "edit", False)
            mnuFormat.Text = language.d(lang, langType.app, "format", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)
            mnuClose.Text = btnClose.Text

            lblTitle.Text = language.d(lang, langType.app, "title_of_the_notes", False)
            cbPrivateNote.Text = language.d(lang, langType.app, "notesprivate", False)
            lnkSharedNotes.Text = language.d(lang, langType.app, "search_shared_notes", False) + "..."
            btnSave.ToolTipText = language.d(lang, langType.app, "save_record", False)
            mnuOpen.Text = language.d(lang, langType.app, "open", False)
            btnOpen.ToolTipText = mnuOpen.Text
            mnuCut.Text = language.d(lang, langType.app, "cut", False)
            btnCut.ToolTipText = mnuCut.Text
            mnuCopy.Text = language.d(lang, langType.app, "copy", False)
            btnCopy.ToolTipText = mnuCopy.Text
            mnuPaste.Text = language.d(lang, langType.app, "paste", False)
            btnPaste.ToolTipText = mnuPaste.Text
            mnuBold.Text = language.d(lang, langType.app, "bold", False)
            btnBold.ToolTipText = mnuBold.Text
            mnuItalic.Text = language.d(lang, langType.app, "italic", False)
            btnItalic.ToolTipText = mnuItalic.Text
            mnuUnderline.Text = language.d(lang, langType.app, "underline", False)
            btnUnderline.ToolTipText = mnuUnderline.Text
            mnuLeft.Text = language.d(lang, langType.app, "left_justify", False)
            btnLeft.ToolTipText = mnuLeft.Text
            mnuCenter.Text = language.d(lang, langType.app, "center", False)
            btnCenter.ToolTipText = mnuCenter.Text
            mnuRight.Text = language.d(lang, langType.app, "right_justify", False)
            btnRight.ToolTipText = mnuRight.Text
            mnuBullet.Text = language.d(lang, langType.app, "bullet", False)
            btnBullet.ToolTipText = mnuBullet.Text
            mnuFont.Text = language.d(lang, langType.app, "font", False)
            btnFontStyle.ToolTipText = mnuFont.Text

            ' This string comes from the error category, while every other string comes from the
            ' app category.
            stMustHaveValue = language.d(lang, langType.err, "must_have_value", False)
            stNotes = language.d(lang, langType.app, "notes", False)

        Catch ex As Exception
            Log(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Load runs after the constructor, so the captions and message strings are set before the user
    ''' can click anything.
    ''' </summary>
    Private Sub frmNotesEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        langSettings()
    End Sub
End Class

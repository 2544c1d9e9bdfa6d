' Handles the notes, multimedia, event-row and input events of the family information form. List
' double-clicks forward to the matching edit handlers. Edits in either event row set the shared
' EvvoLin.main._isChange flag and enable Save. The event-edit and note-add handlers check that
' flag and call btnSave_Click before opening another view. langSettings reads the language and
' family settings, then fills captions, column headers and the message strings (stSelectOnList,
' stErrorLoadingMultimedia and others) that these handlers show, so their messages depend on it
' having run.
Partial Public Class frmFamilyInfo
    Inherits System.Windows.Forms.Form


    '=======language variable


    Private Sub lnkLoadMultimediaFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadMultimediaFile.LinkClicked
        Try
            ' With an empty list there is nothing to open, so the user is told and the handler
            ' stops.
            If lstMultimedia.Items.Count = 0 Then
                MsgBox(stErrorLoadingMultimedia, MsgBoxStyle.Information)
                Exit Sub
            End If

            ' Items exist but none is selected, and SelectedItems(0) below would fail. The message
            ' names the multimedia tab header so the user knows which list to pick from.
            If lstMultimedia.SelectedItems.Count = 0 Then
                MsgBox(stSelectOnList & " " & tbrIndMultimedia.Text, MsgBoxStyle.Information)
                Exit Sub
            End If

            ' The file is opened through the xdg-open command, which passes it to the desktop's
            ' default application for that file type.
            Dim ProcessProperty As New Process

            ' A backslash or slash in the file name column means it already holds a full path and is
            ' started as is. Otherwise the name is joined to the multimedia directory for the type
            ' column and the current family. InStr returns the position found or 0, and 0 counts
            ' as False.
            If InStr(Replace(lstMultimedia.SelectedItems(0).subitems(2).text, "/", "\"), "\") Then
                ' The original column text, not the slash-replaced copy, is passed. It is wrapped
                ' in double quotes so a path with spaces stays one argument. For example,
                ' "C:/pics/a b.jpg" becomes "C:\pics\a b.jpg" for the test, InStr returns 3, and
                ' the path is started unchanged.
                ProcessProperty.Start("xdg-open", """" & lstMultimedia.SelectedItems(0).subitems(2).text & """")
            Else
                ' Subitem 1 is the type column and appSettings.f("family") the current family. The
                ' directory returned is concatenated directly with the file name, and the whole
                ' result is quoted as a single argument.
                ProcessProperty.Start("xdg-open", """" & getMultimediaDirectory(lstMultimedia.SelectedItems(0).subitems(1).text, appSettings.f("family")) & _
               lstMultimedia.SelectedItems(0).subitems(2).text & """")
            End If

        Catch ex As Exception
            ' Any failure, including xdg-open failing to start, is only logged, and the user sees
            ' no message.
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub lstIndEvents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndEvents.DoubleClick
        ' sender is late-bound here; an empty list is ignored so the edit handler never runs
        ' without rows.
        If sender.items.count <= 0 Then
            Exit Sub
        Else
            lnkInd_EditEvents_Click(sender, e)
        End If
    End Sub

    Private Sub lstIndSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndSource.DoubleClick
        If sender.items.count <= 0 Then
            Exit Sub
        Else
            lnkInd_EditSource_Click(sender, e)
        End If
    End Sub

    Private Sub lstMultimedia_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMultimedia.DoubleClick
        If sender.items.count <= 0 Then
            Exit Sub
        Else
            lnkInd_EditMultimedia_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' One handler covers every text input of both event rows. Any keystroke marks the record
    ''' dirty, and that flag later makes lnkEditEvent_Click and lnkInd_AddNote_Click save before
    ''' leaving.
    ''' </summary>
    Private Sub txtDate1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate2.TextChanged, txtDate1.TextChanged, cboAddress1.TextChanged, cboAddress2.TextChanged, txtCauseOfEvent2.TextChanged, txtCauseOfEvent1.TextChanged, cboMarriage1.TextChanged, cboMarriage2.TextChanged
        EvvoLin.main._isChange = True
        btnSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs when any row-1 control loses focus. It reformats both date boxes, including txtDate2,
    ''' and then resets the row-1 colours to white on black.
    ''' </summary>
    Private Sub cboMarriage1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtDate1.LostFocus, cboAddress1.LostFocus, txtCauseOfEvent1.LostFocus, cboMarriage1.LostFocus

        ' Only text that IsDate accepts is rewritten into _DateFormat. Unparseable input stays as
        ' typed, so errProviderDate on Leave can still flag it.
        If IsDate(Me.txtDate1.Text.Trim) = True Then
            txtDate1.Text = DateFormater.Dateformat(_DateFormat, txtDate1.Text.Trim)
        End If

        If IsDate(txtDate2.Text.Trim) = True Then
            txtDate2.Text = DateFormater.Dateformat(_DateFormat, txtDate2.Text.Trim)
        End If

        cboMarriage1.BackColor = Color.White
        txtDate1.BackColor = Color.White
        txtCauseOfEvent1.BackColor = Color.White
        cboAddress1.BackColor = Color.White

        cboMarriage1.ForeColor = Color.Black
        txtDate1.ForeColor = Color.Black
        txtCauseOfEvent1.ForeColor = Color.Black
        cboAddress1.ForeColor = Color.Black

    End Sub

    ''' <summary>
    ''' Row-2 focus loss only restores colours; date reformatting for txtDate2 happens in the row-1
    ''' handler above.
    ''' </summary>
    Private Sub cboMarriage2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtDate2.LostFocus, cboAddress2.LostFocus, txtCauseOfEvent2.LostFocus, cboMarriage2.LostFocus

        cboMarriage2.BackColor = Color.White
        txtDate2.BackColor = Color.White
        txtCauseOfEvent2.BackColor = Color.White
        cboAddress2.BackColor = Color.White

        cboMarriage2.ForeColor = Color.Black
        txtDate2.ForeColor = Color.Black
        txtCauseOfEvent2.ForeColor = Color.Black
        cboAddress2.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Shared by edit and show, told apart by sender.name. The order is: required fields, then a
    ''' save (edit only), then the divorce-date check, then event selection, caption and showEvents.
    ''' A failed required-field check stops everything before any save.
    ''' </summary>
    Private Sub lnkEditEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lnkEditEvent.Click, lnkShowEvent.Click

        If Me.isRequiredFieldIsNull() = False Then
            Exit Sub
        End If

        If sender.name = "lnkEditEvent" Then
            ' Only editing saves pending changes first; showing an event leaves unsaved input
            ' untouched.
            If EvvoLin.main._isChange = True Then btnSave_Click(sender, e)
        End If

        ' boInvalid blocks the event view only while the Divorce_Date validation setting is on.
        If CType(appSettings.validation("Divorce_Date"), Boolean) = True Then
            If boInvalid = True Then
                Exit Sub
            End If
        End If

        _Tag = ""
        '==================================get Event Tag and EventID
        If Me._isMarriageEvent = True Then
            If cboMarriage1.Text.Trim = "" Then
                infoProvider(language.d(Globals.lang, langType.err, "manage_event_required"))
                Exit Sub
            End If

            Me._FamilyEventID = CInt(txtFamilyEventID1.Text)
            _Tag = businessDB.tblEvents.getEventTag(Me.cboMarriage1, cboMarriage1.Tag)
        Else
            If cboMarriage2.Text.Trim = "" Then
                infoProvider(language.d(Globals.lang, langType.err, "annulment_event_required"))

                Exit Sub
            End If
            Me._FamilyEventID = CInt(txtFamilyEventID2.Text)
            _Tag = businessDB.tblEvents.getEventTag(Me.cboMarriage2, cboMarriage2.Tag)
        End If

        ' Appends " >> " plus the events label and the current name in brackets to the existing
        ' caption, e.g. "Family information >> Events (Smith)".
        IndiFamClass.changeCurrentCaption(Me.XpCaptionPane1, Me.XpCaptionPane1.CaptionText & " >> " & Me.lblEvent.Text & _
            " (" & Me._currentName & ")")


        ' The third argument is True for editing and False for read-only display.
        If sender.name = "lnkEditEvent" Then
            showEvents(_FamilyEventID, _FamilyRecordID, True)
        Else
            showEvents(_FamilyEventID, _FamilyRecordID, False)
        End If
    End Sub

    Private Sub cboMarriage1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAddress1.SelectedIndexChanged, cboAddress2.SelectedIndexChanged, cboMarriage1.SelectedIndexChanged, cboMarriage2.SelectedIndexChanged
        EvvoLin.main._isChange = True
        btnSave.Enabled = True
    End Sub

    Private Sub txtDate1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate2.Leave, txtDate1.Leave
        ' Both date boxes are checked against the same _DateFormat used when reformatting on focus
        ' loss.
        errProviderDate(sender, errProvider, _DateFormat)
    End Sub

    Friend Sub lnkShared1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        ' The previous error is cleared first so a partner that has since been filled in no longer
        ' shows the icon.
        errProvider.SetError(cboPartners, Nothing)
        If cboPartners.Text.Trim = "" Then
            errProvider.SetError(Me.cboPartners, Me.lblPartners.Text & " is required!")
            errProvider.SetIconAlignment(Me.cboPartners, ErrorIconAlignment.MiddleRight)
            infoProvider(Me.lblPartners.Text & " " & language.d(Globals.lang, langType.err, "is_required"))
            Exit Sub
        End If

        ' The shared-notes dialog is modal and gets a reference back to this form.
        Dim frmShared As New frmSharedNotes(OwnerType.FamRec)
        frmShared.frmFamilyInfo = Me
        frmShared.ShowDialog()
    End Sub

    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            ' The language and family settings are copied into Globals first, because every lookup
            ' below uses lang.
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")

            XpCaptionPane1.CaptionText = language.d(lang, langType.app, "family_information")
            stPartnerOf = language.d(lang, langType.app, "partner_of")
            lblPartners.Text = stPartnerOf
            lnkEditEvent.Text = language.d(lang, langType.app, "edit_event")

            lnkAddressMgmt.Text = language.d(lang, langType.app, "add_place") & "..."

            lblEvent.Text = language.d(lang, langType.app, "events")
            lstIndEvents.Columns("colDescription").Text = lblEvent.Text
            lblDate.Text = language.d(lang, langType.app, "date")
            lstIndEvents.Columns("colDate").Text = lblDate.Text
            lblCause.Text = language.d(lang, langType.app, "cause_of_event")
            lstIndEvents.Columns("colCauseOfEvent").Text = lblCause.Text
            lblPlace.Text = language.d(lang, langType.app, "place")
            lstIndEvents.Columns("colPlace").Text = lblPlace.Text
            btnSave.Text = language.d(lang, langType.app, "save_record")

            tbrIndEvents.HeaderText = language.d(lang, langType.app, "events_facts")
            lnkInd_AddEvents.Text = language.d(lang, langType.app, "add_event")

            ' Edit, delete and show links across all tabs reuse one translated text each instead
            ' of looking it up again.
            lnkInd_EditEvents.Text = language.d(lang, langType.app, "edit")
            lnkInd_EditNote.Text = lnkInd_EditEvents.Text
            lnkInd_EditSource.Text = lnkInd_EditEvents.Text
            lnkInd_EditMultimedia.Text = lnkInd_EditEvents.Text

            lnkInd_DeleteEvents.Text = language.d(lang, langType.app, "delete")
            lnkInd_DeleteSource.Text = lnkInd_DeleteEvents.Text
            lnkInd_DeleteMultimedia.Text = lnkInd_DeleteEvents.Text
            lnkInd_DeleteNote.Text = lnkInd_DeleteEvents.Text

            tbrIndSource.HeaderText = language.d(lang, langType.app, "source_citation")

            lnkManageMasterSource.Text = language.d(lang, langType.app, "manage_master")
            lnkInd_AddSource.Text = language.d(lang, langType.app, "add_source_citation")

            lstIndSource.Columns("Column3").Text = language.d(lang, langType.app, "title")
            lstMultimedia.Columns("colTitle").Text = lstIndSource.Columns("Column3").Text
            lstIndSource.Columns("Column1").Text = language.d(lang, langType.app, "agency")
            lstIndSource.Columns("Column2").Text = language.d(lang, langType.app, "source_originator")

            tbrIndMultimedia.HeaderText = language.d(lang, langType.app, "multimedia")
            lnkLoadMultimediaFile.Text = language.d(lang, langType.app, "load_multimedia_file")

            lstMultimedia.Columns("colType").Text = language.d(lang, langType.app, "type")
            lstMultimedia.Columns("colFilename").Text = language.d(lang, langType.app, "filename")

            tbrIndNotes.HeaderText = language.d(lang, langType.app, "notes")
            lstNote.Columns("colNote").Text = language.d(lang, langType.app, "note")
            lnkInd_AddNote.Text = language.d(lang, langType.app, "add_note")

            stMarriageInformation = language.d(lang, langType.app, "marriage_information")
            XpCaptionPane2.CaptionText = language.d(lang, langType.app, "add_place")


            stErrorLoadingMultimedia = language.d(lang, langType.err, "error_loading_multimedia")
            stSelectOnList = language.d(lang, langType.err, "select_on_list")
            stMustHaveValue = language.d(lang, langType.err, "must_have_value")
            ' A question mark is appended so the text reads as a prompt.
            stWantToContinue = language.d(lang, langType.err, "want_to_continue") & "?"

            lnkShowEvent.Text = language.d(lang, langType.app, "show")
            lnkInd_ShowEvents.Text = lnkShowEvent.Text
            lnkInd_ShowSource.Text = lnkShowEvent.Text
            lnkInd_ShowMultimedia.Text = lnkShowEvent.Text
            lnkInd_ShowNote.Text = lnkShowEvent.Text

            lnkInd_AddMultimedia.Text = language.d(lang, langType.app, "add_multimedia")

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lnkInd_DeleteNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lnkInd_DeleteNote.Click

        Dim noteID As Integer = 0

        ' An empty list exits quietly, with no message.
        If lstNote.Items.Count <= 0 Then Exit Sub

        Try
            ' With no selection, SelectedItems(0) throws. The catch turns that into a "select on
            ' list" message naming the notes tab.
            noteID = CInt(lstNote.SelectedItems(0).tag)
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrIndNotes.HeaderText)
            Exit Sub
        End Try

        ' Stops if isDeleted reports no deletion; otherwise lstNote is reloaded for this family
        ' record so the removed note disappears.
        If isDeleted("tbl_Notes", "NoteID", noteID, True) = False Then Exit Sub

        PopulateNotes(lstNote, _FamilyRecordID, OwnerType.FamRec)
        noteID = 0
    End Sub

    ''' <summary>
    ''' Edit and show share this handler. Every exit path resets the cursor explicitly because there
    ''' is no Finally block.
    ''' </summary>
    Private Sub lnkInd_EditNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_EditNote.Click, lnkInd_ShowNote.Click
        Me.Cursor = Cursors.WaitCursor

        Dim frmNote As frmNotesEditor
        Dim noteID As Integer
        Dim noteRTB As String

        noteID = 0
        If lstNote.Items.Count <= 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Try
            noteID = CInt(lstNote.SelectedItems(0).tag)
            ' Loading the RTF inside the same Try means a failed lookup also ends in the selection
            ' message rather than an unhandled error.
            noteRTB = businessDB.tblNotes.GetRTF(noteID)
        Catch ex As Exception
            infoProvider(stSelectOnList & " " & tbrIndNotes.HeaderText)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The editor opens on the selected note's RTF and ID, owned by this family record as a
        ' public note.
        frmNote = New frmNotesEditor(OwnerType.FamRec, noteRTB, False, _FamilyRecordID, NotesCategory.public_notes, noteID, True, False)
        frmNote.frmFamilyInfo = Me
        frmNote.ShowDialog()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lnkInd_AddNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkInd_AddNote.Click
        Dim frmNote As frmNotesEditor

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Exit Sub inside the Try still runs the Finally block, so the wait cursor is reset.
            If Me.isRequiredFieldIsNull() = False Then Exit Sub

            If EvvoLin.main._isChange = True Then
                btnSave_Click(sender, e)
            End If

            ' A note ID of 0 and empty text open the editor for a new note on this family record.
            frmNote = New frmNotesEditor(OwnerType.FamRec, String.Empty, False, _FamilyRecordID, NotesCategory.public_notes, 0, True, False)
            frmNote.frmFamilyInfo = Me
            frmNote.ShowDialog()
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub lstNote_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNote.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        lnkInd_EditNote_Click(sender, e)
    End Sub

    Private Sub lstMultimedia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstMultimedia.KeyPress, txtDate2.KeyPress, txtDate1.KeyPress, txtCauseOfEvent2.KeyPress, txtCauseOfEvent1.KeyPress

        ' Enter arrives as character 13, which equals Keys.Return. Marking it handled stops the
        ' default key handling, and the record is saved instead.
        If Asc(e.KeyChar) = Keys.Return Then
            e.Handled = True
            btnSave_Click(sender, e)
        End If
    End Sub
End Class

' Handles the compare form's notes-category radio buttons for its S and D sides, its search box
' and its resizing. Each category handler maps the sending button to a NotesCategory value and
' stores it in the one shared _NotesCategory field. It then clears that side's notes box and
' repopulates it under a wait cursor. Search edits copy the combo index and the text into fields
' before the search list is refilled.
Partial Public Class frmCompare
    Inherits System.Windows.Forms.Form

    Private Sub SNotesCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        optSPublic.CheckedChanged, optSPrivate.CheckedChanged, optSShared1.CheckedChanged, optSShared2.CheckedChanged, optSShared3.CheckedChanged, optSImportLogs.CheckedChanged

            ' Reads the late-bound Name of an Object sender. Both the button being unchecked and
            ' the one being checked raise CheckedChanged, so one switch runs this handler twice
            ' and repopulates twice.
            Select Case sender.name
                Case optSPublic.Name
                    _NotesCategory = NotesCategory.public_notes
                Case optSPrivate.Name
                    _NotesCategory = NotesCategory.private_notes
                Case optSShared1.Name
                    _NotesCategory = NotesCategory.shared1_notes
                Case optSShared2.Name
                    _NotesCategory = NotesCategory.shared2_notes
                Case optSShared3.Name
                    _NotesCategory = NotesCategory.shared3_notes
                Case optSImportLogs.Name
                    _NotesCategory = NotesCategory.import_log_notes
            End Select

            txtSNotes.Text = ""
            Me.Cursor = Cursors.WaitCursor
            SPopulateNotesCompare()
            Me.Cursor = Cursors.Default

    End Sub

    Private Sub DNotesCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        optDPublic.CheckedChanged, optDPrivate.CheckedChanged, optDShared1.CheckedChanged, optDShared2.CheckedChanged, optDShared3.CheckedChanged, optDImportLogs.CheckedChanged

            ' Writes the same _NotesCategory as the S handler, so a D choice replaces whatever the
            ' S side last set.
            Select Case sender.name
                Case optDPublic.Name
                    _NotesCategory = NotesCategory.public_notes
                Case optDPrivate.Name
                    _NotesCategory = NotesCategory.private_notes
                Case optDShared1.Name
                    _NotesCategory = NotesCategory.shared1_notes
                Case optDShared2.Name
                    _NotesCategory = NotesCategory.shared2_notes
                Case optDShared3.Name
                    _NotesCategory = NotesCategory.shared3_notes
                Case optDImportLogs.Name
                    _NotesCategory = NotesCategory.import_log_notes
            End Select

            txtDNotes.Text = ""
            Me.Cursor = Cursors.WaitCursor
            DPopulateNotesCompare()
            Me.Cursor = Cursors.Default

    End Sub

    Private Sub txtSearchString_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchString.TextChanged

        ' Lets pending window messages run before the controls are read.
        Application.DoEvents()
        ' SelectedIndex is -1 when no item is chosen.
        _SearchFor = CShort(cboSearchFor.SelectedIndex)
        _SearchString = txtSearchString.Text

        BusinessRules.populateIndividualRecord(lstSearch, True, False)

    End Sub

    Private Sub frmCompare_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub
    Private Sub frmCompare_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Half the form width minus 20, rounded by CInt. For example, width 1001 gives 480.5,
        ' which rounds to even as 480.
        lstSIndNames.Width = CInt((Me.Width / 2) - 20)
        lstSIndEvents.Width = lstSIndNames.Width
        lstSIndAttributes.Width = lstSIndNames.Width
        lstSIndSource.Width = lstSIndNames.Width
        lstSMultimedia.Width = lstSIndNames.Width
    End Sub

End Class

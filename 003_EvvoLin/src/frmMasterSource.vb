' Lists master source records and hosts a source-entry form's panel inside itself for adding,
' viewing, editing and deleting them. The constructor localises captions, fills lstSource from
' tblSourceRecords, then builds one frmSourceEntry whose pnlSource is docked into pnlSourceMaster.
' The list panel and the entry panel then swap visibility instead of a second window opening. Add,
' Edit and Show hide the list, disable Close and pass the chosen record to that embedded form,
' while Delete works on the list directly and reloads it. On closing, the source combo boxes of
' citation forms reached through frmMain are refreshed.
Partial Public Class frmMasterSource
    Inherits System.Windows.Forms.Form
    Dim _OwnerType As OwnerType
    Dim _SourceCitationID As Integer
    ''' <summary>
    ''' Record currently being worked on; Add sets it to 0 to mark a new record.
    ''' </summary>
    Dim _SourceRecordID As Integer

    Public frmIndividualRec As frmIndividualRec = Nothing
    Public frmFamilyInfo As frmFamilyInfo = Nothing
    Public frmSourceEntry As frmSourceEntry = Nothing
    Public frmMultimediaSource As frmMultimediaSource = Nothing
    ''' <summary>
    ''' Read only by the Closing handler; if it is left Nothing, both refresh attempts fail inside
    ''' their Try blocks and no combo is refreshed.
    ''' </summary>
    Public frmMain As frmMain = Nothing

    Public Sub New(ByVal OwnerType As OwnerType)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Captions and the cached delete-prompt strings are loaded before the list is filled.
        langSettings()
        PopulateSources()
        _OwnerType = OwnerType
        ' Creates the embedded entry form once; Add, Edit and Show all reuse this instance.
        showSourceEntry(0, OwnerType)
    End Sub

    Public Sub PopulateSources()
        Dim ds As New DataSet

        Try
            ' The handlers below read each list item's Tag as its SourceRecordID.
            ds = businessDB.tblSourceRecords.sel()
            BusinessRules.populateGlacialList(lstSource, _
                                              New String() {"Title", _
                                                            "DataAgency", _
                                                            "SourceOriginator"}, "SourceRecordID", ds, True, False)

        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        Finally
            ' The DataSet is released even when loading fails; errors go to errProvider rather
            ' than propagating.
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Localised pieces of the in-use delete warning, filled by langSettings.
    ''' </summary>
    Dim stSomeoneIsUsing As String
    Dim stSource As String
    Dim stAreYouSure As String
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        _SourceRecordID = 0
        pnlSourceList.Visible = False
        ' Close is disabled while the entry panel takes the list's place.
        btnClose.Enabled = False
        frmSourceEntry.clearSource()
        frmSourceEntry.pnlSource.Visible = True
    End Sub
    Private Sub showSourceEntry(ByVal SourceRecordID As Integer, ByVal OwnerType As OwnerType)
        pnlSourceList.Visible = True

        ' The OwnerType argument is not passed on; the entry form is always created as
        ' MasterSource with the given record ID.
        frmSourceEntry = New frmSourceEntry(SourceRecordID, EvvoLin.OwnerType.MasterSource)
        ' Gives the entry form a reference back to this form.
        frmSourceEntry.frmMasterSource = Me  'Set Source
        frmSourceEntry.pnlSource.Visible = False
        frmSourceEntry.pnlSource.Dock = DockStyle.Fill

        ' Stays hidden until Add, Edit or Show makes it visible; because it is docked to fill
        ' pnlSourceMaster, it occupies the space of the hidden list.
        pnlSourceMaster.Controls.Add(frmSourceEntry.pnlSource)
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, btnShow.Click
        Try
            ' With nothing selected, SelectedItems(0) throws, and the Catch turns that into a
            ' prompt to pick a source.
            _SourceRecordID = lstSource.SelectedItems(0).tag
        Catch ex As Exception
            BusinessRules.infoProvider(language.d(lang, langType.err, "select_source_citation", False))
            Exit Sub
        End Try

        btnClose.Enabled = False
        pnlSourceList.Visible = False
        frmSourceEntry.pnlSource.Visible = True

        Me.Cursor = Cursors.WaitCursor
        ' Late-bound Name check: btnEdit opens the record editable, while btnShow and a
        ' double-click (whose sender is the list) open it read-only.
        If sender.name = "btnEdit" Then
            frmSourceEntry.populateSourceEntry(_SourceRecordID, True)
        Else
            frmSourceEntry.populateSourceEntry(_SourceRecordID, False)
        End If
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'Execute only if record is listed on left hand list.
        Dim SourceRecordID As Integer = 0

        Try
            SourceRecordID = lstSource.SelectedItems(0).tag
        Catch ex As Exception
            BusinessRules.infoProvider(language.d(lang, langType.err, "select_source_citation", False))
            Exit Sub
        End Try

        Dim askConfirm As Boolean = False
        ' When isSourceRecordExists returns True, the in-use warning is shown with No as the
        ' default, and after a Yes isDeleted gets False so it does not ask again. Otherwise
        ' isDeleted gets True and shows its own confirmation.
        If businessDB.tblSourceRecords.isSourceRecordExists(SourceRecordID) = True Then
            If MessageBox.Show(stSomeoneIsUsing & ", " & stAreYouSure, stSource, MessageBoxButtons.YesNo, _
                              MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
            askConfirm = False
        Else
            askConfirm = True
        End If

        ' A False result leaves the list as it was.
        If BusinessRules.isDeleted("tbl_SourceRecords", "SourceRecordID", SourceRecordID, askConfirm, "", 0) = False Then Exit Sub

        'Remove item from left hand list
        PopulateSources()
        SourceRecordID = 0
    End Sub

    Private Sub lstSource_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSource.DoubleClick
        ' An empty list ignores the double-click; with items but no selection, btnEdit_Click shows
        ' its select prompt.
        If sender.items.count <= 0 Then Exit Sub
        btnEdit_Click(sender, e)
    End Sub

    Private Sub frmMasterSource_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Each refresh has its own Try, so a Nothing reference on one path does not stop the
        ' other; exceptions are silently ignored.
        Try 'Refresh the all source list
            If frmMain.frmIndividualRec Is Nothing = False Then
                If frmMain.frmIndividualRec.frmSourceCitation Is Nothing = False Then
                    BusinessRules.PopulateSources(frmMain.frmIndividualRec.frmSourceCitation.cboSource)
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If frmMain.frmFamilies Is Nothing = False Then
                If frmMain.frmFamilies.frmFamilyInfo.frmFamilySourceCitation Is Nothing = False Then
                    BusinessRules.PopulateSources(frmMain.frmFamilies.frmFamilyInfo.frmFamilySourceCitation.cboSource)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Reloads the shared lang and glbfamily values from settings before any language.d
            ' lookup.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            Me.Text = language.d(lang, langType.app, "master_source_definition", False)
            lblMasterSource.Text = Me.Text
            btnShow.Text = language.d(lang, langType.app, "show", False)
            btnAdd.Text = language.d(lang, langType.app, "add", False)
            btnEdit.Text = language.d(lang, langType.app, "edit", False)
            btnDelete.Text = language.d(lang, langType.app, "delete", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)
            lstSource.Columns.Item("colTitle").Text = language.d(lang, langType.app, "title", False)
            lstSource.Columns.Item("colAgency").Text = language.d(lang, langType.app, "agency", False)
            lstSource.Columns.Item("colSource_Originator").Text = language.d(lang, langType.app, "source_originator", False)

            stSomeoneIsUsing = language.d(lang, langType.err, "someone_is_using", False)
            stSource = language.d(lang, langType.err, "source", False)
            stAreYouSure = language.d(lang, langType.err, "are_you_sure", False)
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        Finally
            ' The cursor is restored even if a lookup throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

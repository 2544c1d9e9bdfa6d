' Copies chosen data from a source individual record into a destination individual record, and
' runs the compare form around that merge. The user picks each side from the search list through
' the main or context menu; the handler stores the chosen ID and reloads the form. The merge
' button writes the checked personal fields, then calls the merge steps in a fixed order and
' reloads the destination side. Child rows are copied by INSERT...SELECT helpers that return the
' new ID, and a separate UPDATE then points the copy at the destination. The helpers share the
' form-level stSQL field and log exceptions instead of rethrowing, so a failing helper returns 0
' or does nothing and its caller goes on.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmCompare
    Inherits System.Windows.Forms.Form


#Region " Methods "
    ''' <summary>
    ''' Copies each checked source citation of the source individual and attaches the copy to the
    ''' destination individual, together with the citation's own notes.
    ''' </summary>
    Private Sub MergeSourceCitation(Optional ByVal OwnerType As OwnerType = OwnerType.SouCit)
        Dim InsertID As Integer

        Try
            ' One Try wraps the whole loop, so an exception thrown here skips every remaining
            ' checked item. Failures inside the helpers are logged there and do not stop the loop.
            For iCnt = 0 To lstSIndSource.Items.Count - 1
                If lstSIndSource.Items(iCnt).SubItems(0).Checked Then
                    'insert record in the tbl_SourceCitation of the destination record
                    InsertID = InsertSourceCitation(lstSIndSource.Items(iCnt).Tag)

                    ' INSERT...SELECT copies OwnerID from the original, so the copy still belongs
                    ' to the source individual until this UPDATE moves it. If the insert failed,
                    ' InsertID is 0 and this UPDATE is sent with ID 0.
                    UpdateSourceCitation(txtDIndName.Tag, InsertID)

                    ' The notes are looked up by the original citation ID and handed the new
                    ' citation ID, so they attach to the copy rather than to the original.
                    MergeNotes(lstSIndSource.Items(iCnt).Tag, EvvoLin.OwnerType.SouCit, InsertID)
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the NoteID of the first note row whose OwnerID matches. When there is no row, or the
    ''' query throws, the function ends without a Return and so yields Integer's default of 0.
    ''' </summary>
    Private Function GetNoteId(ByVal iID As Integer) As Integer
        Dim ds As New DataSet

        Try
            ds = OleDbProvider.ExecuteDataset("SELECT NoteID FROM tbl_Notes WHERE OwnerID=" & iID, False)
            If Not ds.Tables(0).Rows.Count = 0 Then Return ds.Tables(0).Rows(0).Item("NoteID")
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Finally still runs after the Return inside Try, so the DataSet is disposed on every
            ' path.
            ds.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' A Tag of 0 means the destination has no note yet. For example, with source note 12 and
    ''' destination Tag 0, note 12 is copied and the copy is given to the destination individual.
    ''' With destination Tag 31, note 31's fields are overwritten from note 12 instead.
    ''' </summary>
    Private Sub MergeNotes()
        Try
            If txtDNotes.Tag = 0 Then
                Dim InsertID As Integer = InsertNotes(txtSNotes.Tag)

                UpdateNotes(txtDIndName.Tag, InsertID)
            Else
                ' Overwrites in place: the destination note keeps its own NoteID and OwnerID, and
                ' only its text and shared-source fields change.
                Update_Notes(txtSNotes.Tag, txtDNotes.Tag)
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-points one citation row to a new owner. Both values are Integers, so concatenating them
    ''' cannot carry quote characters into the SQL.
    ''' </summary>
    Private Sub UpdateSourceCitation(ByVal iOwnerID As Integer, ByVal iID As Integer)
        stSQL = "UPDATE tbl_SourceCitation SET OwnerID=" & iOwnerID & " WHERE SourceCitationID=" & iID

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same re-pointing as UpdateSourceCitation, for one tbl_Notes row.
    ''' </summary>
    Private Sub UpdateNotes(ByVal iOwnerID As Integer, ByVal iID As Integer)
        stSQL = "UPDATE tbl_Notes SET OwnerID=" & iOwnerID & " WHERE NoteID=" & iID

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the source note and writes its text and shared-source fields onto the destination
    ''' note. OwnerID and OwnerType of the destination are left as they are.
    ''' </summary>
    Private Sub Update_Notes(ByVal iSNoteID As Integer, ByVal iDNoteID As Integer)
        Dim ds As New DataSet
        Dim iCount As Short, myParams() As OleDbParameter

        Try
            stSQL = "SELECT * FROM tbl_Notes WHERE NoteID=" & iSNoteID

            ds = OleDbProvider.ExecuteDataset(stSQL, False)
            With ds.Tables(0)
                ' NoteID selects at most the rows with that ID; when none is found the loop body
                ' never runs, and the destination note is left unchanged.
                For iCount = 0 To .Rows.Count - 1
                    ' Every field goes through a parameter, so a NULL shared source ID stays NULL.
                    stSQL = "UPDATE tbl_Notes" & _
                            " SET SubmitterText=@SubmitterText," & _
                            "SubmitterTextTemp=@SubmitterTextTemp," & _
                            "PrivateText=@PrivateText," & _
                            "PrivateTextTemp=@PrivateTextTemp," & _
                            "Shared1SourceID=@Shared1SourceID," & _
                            "Shared2SourceID=@Shared2SourceID," & _
                            "Shared3SourceID=@Shared3SourceID," & _
                            "ImportLogs=@ImportLogs"

                    ' Only the integer destination ID is concatenated; every copied value goes
                    ' through a parameter.
                    stSQL = stSQL & " WHERE NoteID=" & iDNoteID

                    'handle special characters
                    ReDim myParams(7)
                    ' ToString turns a DBNull text value into an empty string, so these four text
                    ' columns are written as "" rather than NULL.
                    myParams(0) = New OleDbParameter("@SubmitterText", .Rows(iCount).Item("SubmitterText").ToString)
                    myParams(1) = New OleDbParameter("@SubmitterTextTemp", .Rows(iCount).Item("SubmitterTextTemp").ToString)
                    myParams(2) = New OleDbParameter("@PrivateText", .Rows(iCount).Item("PrivateText").ToString)
                    myParams(3) = New OleDbParameter("@PrivateTextTemp", .Rows(iCount).Item("PrivateTextTemp").ToString)
                    ' OLE DB binds by position: the shared IDs come before ImportLogs, as in the SQL.
                    myParams(4) = New OleDbParameter("@Shared1SourceID", .Rows(iCount).Item("Shared1SourceID"))
                    myParams(5) = New OleDbParameter("@Shared2SourceID", .Rows(iCount).Item("Shared2SourceID"))
                    myParams(6) = New OleDbParameter("@Shared3SourceID", .Rows(iCount).Item("Shared3SourceID"))
                    myParams(7) = New OleDbParameter("@ImportLogs", .Rows(iCount).Item("ImportLogs").ToString)
                    OleDbProvider.ExecuteOleDbCommand(stSQL, myParams, True)
                Next
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The SELECT list includes OwnerID and OwnerType, so the copy starts with the same owner as
    ''' the original. Returns the ID that ExecuteAddOleDbCommand hands back, or 0 if the insert
    ''' threw.
    ''' </summary>
    Private Function InsertSourceCitation(ByVal iSourceCitationID As Integer) As Integer
        Dim InsertID As Integer

        stSQL = "INSERT INTO tbl_SourceCitation" & _
                " SELECT SourceRecordID,Page,EventType,EventRole,DataDate,DateFormat,DataText,Quay,OwnerID,OwnerType,Del" & _
                " FROM tbl_SourceCitation WHERE SourceCitationID=" & iSourceCitationID

        Try
            InsertID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        Return InsertID
    End Function

    ''' <summary>
    ''' OwnerID is not in the SELECT list, so the copy's OwnerID is whatever the table supplies
    ''' until UpdateNotes sets it. Returns 0 if the insert threw.
    ''' </summary>
    Private Function InsertNotes(ByVal iNoteID As Integer) As Integer
        Dim InsertID As Integer

        stSQL = "INSERT INTO tbl_Notes" & _
                " SELECT SubmitterText,SubmitterTextTemp," & _
                     " PrivateText,PrivateTextTemp," & _
                     " Shared1SourceID,Shared2SourceID,Shared3SourceID," & _
                     " ImportLogs,OwnerType" & _
                " FROM tbl_Notes WHERE NoteID=" & iNoteID

        Try
            InsertID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        Return InsertID
    End Function

    ''' <summary>
    ''' Same copy pattern as InsertSourceCitation, for one multimedia row; returns the new ID, or 0
    ''' on failure.
    ''' </summary>
    Private Function InsertMultimediaRecords(ByVal iMultimediaRecordID As Integer) As Integer
        Dim InsertID As Integer

        stSQL = "INSERT INTO tbl_MultimediaRecords SELECT Format,Title,File,Del,MultimediaDesc,isLink" & _
                " FROM tbl_MultimediaRecords WHERE MultimediaRecordID=" & iMultimediaRecordID

        Try
            InsertID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return InsertID
    End Function

    ''' <summary>
    ''' Copies one event detail row with all listed columns, so the copy keeps the original's
    ''' EventID and PlaceID. Returns the new ID, or 0 on failure.
    ''' </summary>
    Private Function InsertEventDetails(ByVal iEventDetailID As Integer) As Integer
        Dim InsertID As Integer

        stSQL = "INSERT INTO tbl_EventDetails" & _
                " SELECT EventType,EventDetailDesc,EventDate,DateFormat,CauseOfEvent,PlaceID,EventID,Del" & _
                " FROM tbl_EventDetails WHERE EventDetailID=" & iEventDetailID

        Try
            InsertID = OleDbProvider.ExecuteAddOleDbCommand(stSQL, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

        Return InsertID
    End Function

    ''' <summary>
    ''' Finds the first non-deleted event of the individual whose EventDescription equals
    ''' stOwnerType. Returns 0 when there is no match, and also when the query throws, since the
    ''' Catch path reaches the end without a Return.
    ''' </summary>
    Private Function GetIndividualEventID(ByVal iIndividualRecordID As Integer, ByVal stOwnerType As String) As Integer
        Dim rd As OleDbDataReader
        Dim iReturn As Integer

        stSQL = "SELECT IndividualEventID FROM tbl_IndividualEvents WHERE Del = 0 AND IndividualRecordID = " & iIndividualRecordID & " AND EventDescription='" & stOwnerType & "'"

        Try
            rd = OleDbProvider.ExecuteOleDbDataReader(stSQL)
            iReturn = 0
            ' Only the first row read is used, even if several events match.
            If rd.Read Then iReturn = rd.Item("IndividualEventID")
            Return iReturn
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' rd stays Nothing if the reader call itself throws, and this check stops Close from
            ' being called on Nothing.
            If rd IsNot Nothing Then rd.Close()
        End Try
    End Function

#End Region
#Region " Events "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Besides closing the form, this disposes the instance that frmMain keeps and clears that
    ''' reference.
    ''' </summary>
    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        If Not frmMain.frmCompare Is Nothing Then
            frmMain.frmCompare.Dispose()
            frmMain.frmCompare = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected search row as the source side of the merge.
    ''' </summary>
    Private Sub mnuOnSource_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnSource.Click
        If lstSearch.SelectedItems.Count = 0 Then
            MsgBox(stSelectIndividual, MsgBoxStyle.Information)
        ElseIf lstSearch.SelectedItems.Item(0).tag = txtDIndName.Tag Then
            MsgBox(stCannotMerge, MsgBoxStyle.Information)
        Else
            Me.Cursor = Cursors.WaitCursor
            ' boSource is set before the populate calls and the ID is stored in lblSIndName.Tag.
            ' The value is taken from the first column's text, not from the row Tag.
            boSource = True
            lblSIndName.Tag = lstSearch.SelectedItems.Item(0).subitems(0).text
            PopulateNames(lblSIndName.Tag, True)
            PopulatePersonal_Info()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Mirror of mnuOnSource_Activate for the destination side. Here the selection is checked
    ''' against the source's ID, and boSource is cleared.
    ''' </summary>
    Private Sub mnuOnDestination_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnDestination.Click
        If lstSearch.SelectedItems.Count = 0 Then
            MsgBox(stSelectIndividual, MsgBoxStyle.Information)
        ElseIf lstSearch.SelectedItems.Item(0).tag = txtSIndName.Tag Then
            MsgBox(stCannotMerge, MsgBoxStyle.Information)
        Else
            Me.Cursor = Cursors.WaitCursor
            boSource = False
            lblDIndName.Tag = lstSearch.SelectedItems.Item(0).subitems(0).text
            PopulateNames(lblDIndName.Tag, True)
            PopulatePersonal_Info()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Merges the source into the destination after a Yes/No confirmation. The steps run in this
    ''' order: the checked scalar fields, names, events, attributes, source citations, notes if
    ''' checked, and multimedia.
    ''' </summary>
    Private Sub btnMerge_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMerge.Click
        ' A Tag of 0 means that side has not been chosen, so the merge needs both IDs to be
        ' nonzero.
        If txtSIndName.Tag = 0 Then
            MsgBox(stSetSource, MsgBoxStyle.Information)
        ElseIf txtDIndName.Tag = 0 Then
            MsgBox(stSetDestination, MsgBoxStyle.Information)
        Else
            Try
                If MsgBox(stSourceToDestination, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor

                    If chkSSex.Checked = True Then
                        stSQL = "UPDATE tbl_IndividualRecords SET Sex=@Sex WHERE IndividualRecordID=" & txtDIndName.Tag
                        ' Sex and REFN are user-visible text, so they go through parameters; only
                        ' the integer destination ID is concatenated.
                        OleDbProvider.ExecuteOleDbCommand(stSQL, New OleDbParameter() {New OleDbParameter("@Sex", txtSIndSex.Text)}, True)
                    End If

                    If chkSAddress.Checked = True Then
                        ' Copies the source's address link by ID. The destination then shares the
                        ' same address row instead of receiving a copy.
                        stSQL = "UPDATE tbl_IndividualRecords SET AddressID=" & txtSAddress.Tag & " WHERE IndividualRecordID=" & txtDIndName.Tag
                        OleDbProvider.ExecuteOleDbCommand(stSQL)
                    End If

                    If chkSReference.Checked = True Then
                        stSQL = "UPDATE tbl_IndividualRecords SET REFN=@REFN WHERE IndividualRecordID=" & txtDIndName.Tag
                        OleDbProvider.ExecuteOleDbCommand(stSQL, New OleDbParameter() {New OleDbParameter("@REFN", txtSReference.Text)}, True)
                    End If

                    ' Each step runs its own commands. An exception that reaches this Catch skips
                    ' the remaining steps and the success message, but helpers that catch
                    ' internally, such as MergeSourceCitation and MergeNotes, do not stop the
                    ' sequence.
                    MergeName()

                    MergeEvents()

                    MergeAttributes()
                    MergeSourceCitation()
                    If chkSNotes.Checked = True Then MergeNotes()

                    MergeMultimedia()

                    ' Resetting boSource and reloading from lblDIndName.Tag shows the merged
                    ' destination record once all steps are done.
                    boSource = False

                    PopulateNames(lblDIndName.Tag, True)
                    PopulatePersonal_Info()

                    Me.Cursor = Cursors.Default

                    MsgBox(stSuccessfullyMerge, MsgBoxStyle.Information)


                End If
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Loads the language and family settings, then sets every caption and message string from the
    ''' language tables. The destination controls copy the source control's text, so each key is
    ''' looked up only once.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            mnuLoadPerson.Text = language.d(lang, langType.app, "load_person", False)
            CmnuLoadPerson.Text = mnuLoadPerson.Text
            mnuOnSource.Text = language.d(lang, langType.app, "on_source", False)
            CmnuOnSource.Text = mnuOnSource.Text
            mnuOnDestination.Text = language.d(lang, langType.app, "on_destination", False)
            CmnuOnDestination.Text = mnuOnDestination.Text
            btnMerge.Text = language.d(lang, langType.app, "merge", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)
            ' Space(88) pads the single caption so the destination heading sits further along the
            ' pane than the source heading.
            XpCaptionPane1.CaptionText = language.d(lang, langType.app, "source_individual_records", False) & Space(88) & language.d(lang, langType.app, "destination_individual_records", False)
            lblSIndName.Text = language.d(lang, langType.app, "name", False) & ":"
            lblDIndName.Text = lblSIndName.Text
            lblSAddress.Text = language.d(lang, langType.app, "address", False)
            lblDAddress.Text = lblSAddress.Text
            lblSSex.Text = language.d(lang, langType.app, "sex", False) & ":"
            lblDSex.Text = lblSSex.Text
            lblSReference.Text = language.d(lang, langType.app, "ref", False)
            lblDReference.Text = lblSReference.Text
            tbrSIndNames.HeaderText = language.d(lang, langType.app, "alternate_names", False)
            lstSIndNames.Columns.Item("colLastName").Text = language.d(lang, langType.app, "last_name", False)
            lstDIndNames.Columns.Item("colLastName").Text = lstSIndNames.Columns.Item("colLastName").Text
            lstSIndNames.Columns.Item("colGivenName").Text = language.d(lang, langType.app, "given_name", False)
            lstSearch.Columns.Item("colFirstName").Text = lstSIndNames.Columns.Item("colGivenName").Text
            lstDIndNames.Columns.Item("colGivenName").Text = lstSIndNames.Columns.Item("colGivenName").Text
            lstSIndNames.Columns.Item("colNickname").Text = language.d(lang, langType.app, "nick_name", False)
            lstDIndNames.Columns.Item("colNickname").Text = lstSIndNames.Columns.Item("colNickname").Text
            lstSearch.Columns.Item("colSurname").Text = lstSIndNames.Columns.Item("colLastName").Text
            tbrSIndEvents.HeaderText = language.d(lang, langType.app, "events_facts", False)
            lstSIndEvents.Columns.Item("colDescription").Text = language.d(lang, langType.app, "description", False)
            lstDIndEvents.Columns.Item("colDescription").Text = lstSIndEvents.Columns.Item("colDescription").Text
            lstSIndAttributes.Columns.Item("colDescription").Text = lstSIndEvents.Columns.Item("colDescription").Text
            lstDIndAttributes.Columns.Item("colDescription").Text = lstSIndAttributes.Columns.Item("colDescription").Text
            lstSIndEvents.Columns.Item("colDate").Text = language.d(lang, langType.app, "date", False)
            lstDIndEvents.Columns.Item("colDate").Text = lstSIndEvents.Columns.Item("colDate").Text
            lstSIndEvents.Columns.Item("colPlace").Text = language.d(lang, langType.app, "place", False)
            lstDIndEvents.Columns.Item("colPlace").Text = lstSIndEvents.Columns.Item("colPlace").Text
            lstSIndEvents.Columns.Item("colCauseOfEvent").Text = language.d(lang, langType.app, "cause_of_event", False)
            lstDIndEvents.Columns.Item("colCauseOfEvent").Text = lstSIndEvents.Columns.Item("colCauseOfEvent").Text
            tbrSIndAttributes.HeaderText = language.d(lang, langType.app, "attributes", False)
            tbrSIndSource.HeaderText = language.d(lang, langType.app, "source_citation", False)
            lstSIndSource.Columns.Item("colTitle").Text = language.d(lang, langType.app, "title", False)
            lstDIndSource.Columns.Item("Column3").Text = lstSIndSource.Columns.Item("colTitle").Text
            lstSMultimedia.Columns.Item("colTitle").Text = lstSIndSource.Columns.Item("colTitle").Text
            lstDMultimedia.Columns.Item("colTitle").Text = lstSIndSource.Columns.Item("colTitle").Text
            lstSIndSource.Columns.Item("colAgency").Text = language.d(lang, langType.app, "agency", False)
            lstDIndSource.Columns.Item("Column1").Text = lstSIndSource.Columns.Item("colAgency").Text
            lstSIndSource.Columns.Item("colSource").Text = language.d(lang, langType.app, "source_originator", False)
            lstDIndSource.Columns.Item("Column2").Text = lstSIndSource.Columns.Item("colSource").Text
            tbrSIndMultimedia.HeaderText = language.d(lang, langType.app, "multimedia", False)
            lstSMultimedia.Columns.Item("colType").Text = language.d(lang, langType.app, "type", False)
            lstDMultimedia.Columns.Item("colType").Text = lstSMultimedia.Columns.Item("colType").Text
            lstSMultimedia.Columns.Item("colFilename").Text = language.d(lang, langType.app, "filename", False)
            lstDMultimedia.Columns.Item("colFilename").Text = lstSMultimedia.Columns.Item("colFilename").Text
            tbrIndNotes.HeaderText = language.d(lang, langType.app, "notes", False)
            chkSNotes.Text = language.d(lang, langType.app, "include_notes", False)
            lblSNotesCat.Text = language.d(lang, langType.app, "notes_category", False) & ":"
            lblDNotesCat.Text = lblSNotesCat.Text
            optSPublic.Text = language.d(lang, langType.app, "public", False)
            optDPublic.Text = optSPublic.Text
            optSPrivate.Text = language.d(lang, langType.app, "private", False)
            optDPrivate.Text = optSPrivate.Text
            optSShared1.Text = language.d(lang, langType.app, "shared1", False)
            optDShared1.Text = optSShared1.Text
            optSShared2.Text = language.d(lang, langType.app, "shared2", False)
            optDShared2.Text = optSShared2.Text
            optSShared3.Text = language.d(lang, langType.app, "shared3", False)
            optDShared3.Text = optSShared3.Text
            optSImportLogs.Text = language.d(lang, langType.app, "import_logs", False)
            optDImportLogs.Text = optSImportLogs.Text
            XpCaptionPane2.CaptionText = language.d(lang, langType.app, "search", False)
            btnSearch.Text = XpCaptionPane2.Text
            grpListContent.Text = language.d(lang, langType.app, "list_content", False)
            optAllPerson.Text = language.d(lang, langType.app, "all_persons", False)
            optAllGivenName.Text = language.d(lang, langType.app, "all_with_same_given_name", False)
            optAllSurname.Text = language.d(lang, langType.app, "all_with_same_surname", False)
            optAllCompleName.Text = language.d(lang, langType.app, "all_with_same_complete_name", False)
            AllNameContains.Text = language.d(lang, langType.app, "persons_whose_name_contains", False)
            lblOr.Text = language.d(lang, langType.app, "or", False)
            lblSearchFor.Text = language.d(lang, langType.app, "search_for", False) & ":"
            lstSearch.Columns.Item("colID").Text = language.d(lang, langType.app, "id", False)
            ' These strings feed the MsgBox calls in the handlers above, so the handlers show
            ' localized text only after this method has run.
            stPerson = language.d(lang, langType.app, "person", False)
            stSelectOnList = language.d(lang, langType.err, "select_on_list", False)
            stEnterDataSearch = language.d(lang, langType.err, "enter_data_search", False)
            stSelectIndividual = language.d(lang, langType.err, "select_individual", False)
            stCannotMerge = language.d(lang, langType.err, "cannot_merge", False)
            stSetSource = language.d(lang, langType.err, "set_source", False)
            stSetDestination = language.d(lang, langType.err, "set_destination", False)
            stSourceToDestination = language.d(lang, langType.err, "source_to_destination", False)
            stSuccessfullyMerge = language.d(lang, langType.err, "successfully_merge", False)
            ' The combo is refilled as ID, first name, surname. This order defines what each
            ' SelectedIndex means, and Clear empties any earlier items.
            cboSearchFor.Items.Clear()
            cboSearchFor.Items.Add(lstSearch.Columns.Item("colID").Text)
            cboSearchFor.Items.Add(lstSearch.Columns.Item("colFirstName").Text)
            cboSearchFor.Items.Add(lstSearch.Columns.Item("colSurname").Text)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A right-click opens the context menu at the pointer only when exactly one row is selected.
    ''' Zero or several selected rows show the "select on list" message joined with the person word.
    ''' </summary>
    Private Sub lstSearch_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSearch.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If lstSearch.SelectedItems.Count = 1 Then
                lstSearch.ContextMenu.Show(lstSearch, New Point(e.X, e.Y))
            Else
                MsgBox(stSelectOnList & stPerson, MsgBoxStyle.Information)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' langSettings must run first because it refills cboSearchFor. Setting SelectedIndex on an
    ''' empty or shorter list throws for any index other than -1 that is not below the item count.
    ''' </summary>
    Private Sub frmCompare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        cboSearchFor.SelectedIndex = _SearchFor
    End Sub

    ''' <summary>
    ''' The context-menu items forward to the main-menu handlers, so both paths share the same
    ''' selection checks.
    ''' </summary>
    Private Sub CmnuOnSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmnuOnSource.Click
        mnuOnSource_Activate(sender, e)
    End Sub

    Private Sub CmnuOnDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmnuOnDestination.Click
        mnuOnDestination_Activate(sender, e)
    End Sub
End Class

' Runs an advanced text search over individual and family data and lists every match in
' lstIndividual. Loading the form fills all captions and messages from the language table. Picking
' AND or OR in cboCriteria enables a second search term and sets stCriteria, which every query
' receives. btnSearch_Click validates the input, then sends each DataSet from the businessDB calls
' of every ticked box to ListFill, which adds rows tagged with a Search In label.
' btnShowData_Click reads that label back to open a row in frmMain as a family or an individual,
' and btnPrintPreview_Click copies the list into a report.
Option Explicit On 

Imports GlacialComponents.Controls
Public Class frmSearch

    ''' <summary>
    ''' Holds "" when only the first term is used, otherwise "AND" or "OR"; it is passed unchanged
    ''' as the first criteria argument to every query in btnSearch_Click.
    ''' </summary>
    Dim stCriteria As String
    ''' <summary>
    ''' Translated texts filled by langSettings. stIndividual, stFamily and stAttributes are pieces
    ''' of the Search In labels, and stFamily is also what btnShowData_Click searches for, so
    ''' changing how labels are built changes which rows open as families.
    ''' </summary>
    Dim stCompleteAllInfo As String, stSelectSearchIn As String, stIndividual As String, stFamily As String, stAttributes As String
    ''' <summary>
    ''' Must be assigned by the caller before Show Data is used; otherwise the call in
    ''' btnShowData_Click throws and the error is only logged.
    ''' </summary>
    Public frmMain As frmMain
    Public ctrhelp As Integer

#Region "General Data"

    ''' <summary>
    ''' The index values match the order langSettings adds the items: 0 is the first-term-only
    ''' entry, 1 is AND and 2 is OR.
    ''' </summary>
    Private Sub cboCriteria_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCriteria.SelectedIndexChanged
        Try
            If Me.cboCriteria.SelectedIndex = 1 Then
                stCriteria = "AND"
                Me.cboSearchFor2.Enabled = True
            ElseIf Me.cboCriteria.SelectedIndex = 2 Then
                stCriteria = "OR"
                Me.cboSearchFor2.Enabled = True
            Else
                stCriteria = ""
                ' The second box is cleared as well as disabled because its text is still passed
                ' to every query; clearing it sends an empty second term instead of a stale one.
                Me.cboSearchFor2.Text = ""
                Me.cboSearchFor2.Enabled = False
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.cboCriteria.SelectedIndex = 0
            ' Set directly because assigning SelectedIndex above raises the change handler only
            ' when the index actually changes.
            stCriteria = ""
            langSettings()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the language and family settings into the shared lang and glbfamily, which the help
    ''' key and the print preview also use, then relabels every control.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            Me.Text = language.d(lang, langType.app, "advance_search")
            Me.lblSearchFor.Text = language.d(lang, langType.app, "search_for")
            Me.lblCriteria.Text = language.d(lang, langType.app, "criteria")
            ' The items are rebuilt in a fixed order that cboCriteria_SelectedIndexChanged relies
            ' on. Clear leaves the index at -1, so selecting 0 below always raises the handler,
            ' which resets stCriteria and disables the second box.
            Me.cboCriteria.Items.Clear()
            Me.cboCriteria.Items.Add(language.d(lang, langType.app, "only_the_top"))
            Me.cboCriteria.Items.Add(language.d(lang, langType.app, "and"))
            Me.cboCriteria.Items.Add(language.d(lang, langType.app, "or"))
            Me.cboCriteria.SelectedIndex = 0
            Me.btnSearch.Text = language.d(lang, langType.app, "search")
            Me.grpSearchIn.Text = language.d(lang, langType.app, "search_in")
            ' The Search In column header reuses the group box caption so both show the same
            ' translated word.
            Me.lstIndividual.Columns("colSearchIn").Text = Me.grpSearchIn.Text
            Me.chkNames.Text = language.d(lang, langType.app, "names")
            Me.chkDates.Text = language.d(lang, langType.app, "dates")
            Me.chkAddress.Text = language.d(lang, langType.app, "address")
            Me.chkEvents.Text = language.d(lang, langType.app, "events")
            Me.chkSources.Text = language.d(lang, langType.app, "sources")
            Me.chkNotes.Text = language.d(lang, langType.app, "notes")
            Me.chkPlace.Text = language.d(lang, langType.app, "place")
            Me.btnPrintPreview.Text = language.d(lang, langType.app, "print_preview")
            Me.btnShowData.Text = language.d(lang, langType.app, "show_data")
            stIndividual = language.d(lang, langType.app, "individual")
            stFamily = language.d(lang, langType.app, "family")
            stAttributes = language.d(lang, langType.app, "attributes")
            Me.lstIndividual.Columns("colID").Text = language.d(lang, langType.app, "id")
            Me.lstIndividual.Columns("colDescription").Text = language.d(lang, langType.app, "description")
            Me.lstIndividual.Columns("colFullName").Text = language.d(lang, langType.app, "fullname")
            ' Error-type texts shown by the validation checks in btnSearch_Click.
            stCompleteAllInfo = language.d(lang, langType.err, "complete_all_info")
            stSelectSearchIn = language.d(lang, langType.err, "select_search_in")
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Search and Lists"

    'Executes Search
    'and displays results in lstIndividual
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' ListFill only appends, so the list is emptied first; an input error therefore still
            ' leaves an empty list.
            Me.lstIndividual.Items.Clear()
            If Me.cboSearchFor1.Text.Trim = "" Then 'If no info text then nothing to search
                MsgBox(stCompleteAllInfo, MsgBoxStyle.Information)
                Exit Sub
            End If
            ' A second term is required only when AND or OR has enabled the box.
            If Me.cboSearchFor2.Enabled And Me.cboSearchFor2.Text.Trim = "" Then 'If no info text then nothing to search
                MsgBox(stCompleteAllInfo, MsgBoxStyle.Information)
                Exit Sub
            End If
            ' At least one Search In box must be ticked, or no query would run.
            If Not Me.chkNames.Checked And Not Me.chkDates.Checked And Not Me.chkAddress.Checked And Not Me.chkPlace.Checked And Not Me.chkEvents.Checked And Not Me.chkSources.Checked And Not Me.chkNotes.Checked Then 'If nothing to search criteria
                MsgBox(stSelectSearchIn, MsgBoxStyle.Information)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim stSearchIn As String

            ' Names is the only search that passes False to ListFill, so its rows show an empty
            ' Description. With English captions its label would read "Names:Individual".
            If Me.chkNames.Checked Then 'Searches Names
                stSearchIn = Me.chkNames.Text & ":" & stIndividual
                ListFill(businessDB.tblPersonalName.sel(stCriteria, cboSearchFor1.Text, cboSearchFor2.Text), False, stSearchIn)
            End If


            ' Seven date queries run in turn. The order of the ListFill calls sets the order of
            ' the result groups in the list.
            If Me.chkDates.Checked Then 'Searches Dates
                'Individuals
                ListFill(businessDB.tblChangeDates.IndiEventDateSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stIndividual)


                ListFill(businessDB.tblChangeDates.IndiAttrDateSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stIndividual & " " & stAttributes)

                'Individual-Source-Event
                ListFill(businessDB.tblChangeDates.IndiSourEventDateSel(OwnerType.IndRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stIndividual & " " & chkSources.Text)
                ' Each OwnerType value is paired with a matching label suffix, so the same query
                ' is run once per owner kind and its rows stay distinguishable.
                ListFill(businessDB.tblChangeDates.IndiSourEventDateSel(OwnerType.IndEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stIndividual & " " & chkSources.Text & " " & chkEvents.Text)

                ListFill(businessDB.tblChangeDates.IndiSourEventDateSel(OwnerType.IndAtt, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stIndividual & " " & chkSources.Text & " " & stAttributes)

                'Families
                'Family event

                ListFill(businessDB.tblChangeDates.FamEventDateSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stFamily & " " & chkEvents.Text)

                'Family-Source-Event
                ListFill(businessDB.tblChangeDates.FamSourEventDateSel(OwnerType.FamRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stFamily & " " & chkSources.Text)

                ' Every family label contains ":" followed by stFamily right after the box
                ' caption. btnShowData_Click uses that text to open these rows as families.
                ListFill(businessDB.tblChangeDates.FamSourEventDateSel(OwnerType.FamEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkDates.Text & ":" & stFamily & " " & chkSources.Text & " " & chkEvents.Text)
            End If

            ' Address matches cover individuals, their sources, attributes and events, and family
            ' sources and events.
            If Me.chkAddress.Checked Then 'Searches Addresses
                'Individual
                ListFill(businessDB.tblAddresses.IndiAddSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkAddress.Text & ":" & stIndividual)

                'Individual-Source
                ListFill(businessDB.tblAddresses.IndiSourceSel(OwnerType.IndRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkAddress.Text & ":" & stIndividual & " " & chkSources.Text)
                ListFill(businessDB.tblAddresses.IndiSourceSel(OwnerType.IndAtt, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkAddress.Text & ":" & stIndividual & " " & chkSources.Text & " " & stAttributes)
                ListFill(businessDB.tblAddresses.IndiSourceSel(OwnerType.IndEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkAddress.Text & ":" & stIndividual & " " & chkSources.Text & " " & chkEvents.Text)

                'Family
                'Family-Source
                ListFill(businessDB.tblAddresses.FamSourceSel(OwnerType.FamRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkAddress.Text & ":" & Me.stFamily & " " & chkSources.Text)
                ListFill(businessDB.tblAddresses.FamSourceSel(OwnerType.FamEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkAddress.Text & ":" & Me.stFamily & " " & chkSources.Text & " " & chkEvents.Text)
            End If

            ' Place matches are searched on individual events and attributes and on family events.
            If Me.chkPlace.Checked Then 'Searches places
                'Individual                
                ListFill(businessDB.tblPlaces.IndiPlaceEventSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkPlace.Text & ":" & stIndividual & " " & chkEvents.Text)
                ListFill(businessDB.tblPlaces.IndiPlaceAttrSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkPlace.Text & ":" & stIndividual & " " & stAttributes)


                'Families
                ListFill(businessDB.tblPlaces.FamEventPlaceSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkPlace.Text & ":" & stFamily & " " & chkEvents.Text)

            End If

            ' Event details are searched once for individuals and once for families.
            If Me.chkEvents.Checked Then 'Searches Events
                'Individuals
                ListFill(businessDB.tblEventDetails.IndiEventSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkEvents.Text & ":" & stIndividual)
                'Families
                ListFill(businessDB.tblEventDetails.FamEventSel(stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkEvents.Text & ":" & stFamily)
            End If

            ' The source citation query is run once per owner kind, three for individuals and two
            ' for families.
            If Me.chkSources.Checked Then 'Searches Sources

                'Individual
                ListFill(businessDB.tblSourceCitation.IndiSourceSel(OwnerType.IndRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkSources.Text & ":" & stIndividual)
                ListFill(businessDB.tblSourceCitation.IndiSourceSel(OwnerType.IndEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkSources.Text & ":" & stIndividual & " " & chkEvents.Text)
                ListFill(businessDB.tblSourceCitation.IndiSourceSel(OwnerType.IndAtt, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkSources.Text & ":" & stIndividual & " " & stAttributes)
                'Families
                ListFill(businessDB.tblSourceCitation.FamSourceSel(OwnerType.FamRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkSources.Text & ":" & stFamily)

                ListFill(businessDB.tblSourceCitation.FamSourceSel(OwnerType.FamEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkSources.Text & ":" & stFamily & " " & chkEvents.Text)
            End If


            ' Notes follow the same owner-kind pattern as sources.
            If Me.chkNotes.Checked Then 'Searches Notes
                'Individuals
                ListFill(businessDB.tblNotes.IndiNotesSel(OwnerType.IndRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkNotes.Text & ":" & stIndividual)
                ListFill(businessDB.tblNotes.IndiNotesSel(OwnerType.IndEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkNotes.Text & ":" & stIndividual & " " & chkEvents.Text)
                ListFill(businessDB.tblNotes.IndiNotesSel(OwnerType.IndAtt, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkNotes.Text & ":" & stIndividual & " " & stAttributes)
                'Families
                ListFill(businessDB.tblNotes.FamNotesSel(OwnerType.FamRec, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkNotes.Text & ":" & stFamily)
                ListFill(businessDB.tblNotes.FamNotesSel(OwnerType.FamEve, stCriteria, Me.cboSearchFor1.Text, Me.cboSearchFor2.Text), True, Me.chkNotes.Text & ":" & stFamily & " " & chkEvents.Text)
            End If

        Catch ex As Exception
            ' A query runs before ListFill is entered, so a failing query lands here and skips all
            ' later searches, while rows already added stay in the list.
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds one list row per DataRow in the first table of dsSearch. The rows must carry
    ''' IndividualRecordID, Fullname and PersonalNameID, plus Description when boDescription is
    ''' True. The SearchIn column always shows stSearchIn instead of a data field.
    ''' </summary>
    Private Sub ListFill(ByVal dsSearch As DataSet, ByVal boDescription As Boolean, ByVal stSearchIn As String)

        ' Maps list column index 0 to 3 to the DataRow field read for that column.
        Dim achFields(3) As String
        Dim shtRows As Short = 0
        Dim shtCols As Short
        Dim atsiSearch(3) As GlacialComponents.Controls.GLSubItem
        Dim newItem As GlacialComponents.Controls.GLItem
        Try
            achFields(0) = "IndividualRecordID"
            achFields(1) = "SearchIn"
            achFields(2) = "Description"
            achFields(3) = "Fullname"

            ' Count is converted to Short, so more than 32767 existing rows throws and the error
            ' is logged. shtRows is not advanced in the loop, so each new row goes in at the same
            ' index: with 2 rows present and data rows A, B, C, the list ends as the 2 old rows,
            ' then C, B, A.
            shtRows = Me.lstIndividual.Items.Count
            For Each drdsSearch As DataRow In dsSearch.Tables(0).Rows
                newItem = New GLItem
                For shtCols = 0 To 3
                    atsiSearch(shtCols) = New GLSubItem
                    If shtCols = 1 Then
                        ' Line breaks in the label become spaces so each row stays on one line.
                        atsiSearch(shtCols).Text = Replace(stSearchIn, vbCrLf, " ")
                    ElseIf shtCols = 2 And boDescription = False Then
                        atsiSearch(shtCols).Text = ""
                    Else
                        ' DBNull fields show as empty text; line breaks in data are flattened to
                        ' spaces.
                        atsiSearch(shtCols).Text = IIf(IsDBNull(drdsSearch(achFields(shtCols))), "", Replace(drdsSearch(achFields(shtCols)).ToString, vbCrLf, " "))
                    End If
                Next

                ' Column 0 holds the record ID, which btnShowData_Click converts with CInt and the
                ' print preview copies as the ID.
                newItem.SubItems.AddRange(New GLSubItem() {atsiSearch(0), atsiSearch(1), atsiSearch(2), atsiSearch(3)})
                Me.lstIndividual.Items.Insert(shtRows, newItem)
                ' The Tag holds PersonalNameID, which btnShowData_Click passes as the third
                ' argument for individual rows.
                Me.lstIndividual.Items(shtRows).Tag = drdsSearch.Item("PersonalNameID")
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' The DataSet is disposed here even when filling fails, so callers must not reuse it.
            dsSearch.Dispose()
        End Try
    End Sub

#End Region

    'Call function in Main to display data
    Private Sub btnShowData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowData.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Nothing happens unless exactly one row is selected.
            If ((Me.lstIndividual.SelectedItems.Count = 1)) Then
                ' A row opens as a family when its Search In text contains the family label. That text is
                ' built from the translated labels in btnSearch_Click. For a family row, the ID
                ' column is passed and the tag is not used.
                If InStr(Me.lstIndividual.SelectedItems(0).subitems(1).text, ":" & stFamily) Then
                    ' Family rows pass 0 in place of the name ID.
                    Me.frmMain.search(True, CInt(Me.lstIndividual.SelectedItems(0).subitems(0).text), 0)
                Else
                    Me.frmMain.search(False, CInt(Me.lstIndividual.SelectedItems(0).subitems(0).text), CInt(Me.lstIndividual.SelectedItems(0).tag))
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in the first term box runs the same search as the button; the second box has
    ''' no such handler.
    ''' </summary>
    Private Sub cboSearchFor1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSearchFor1.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            btnSearch_Click(sender, e)
        End If
    End Sub

    'Fill and print report
    Private Sub btnPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        ' The report shows whatever the last search left in lstIndividual, in the displayed order,
        ' including an empty list.
        Try
            'Creates datatable
            'datatable content is displayed in Search report file
            Dim tblSearch As New DataTable("SearchReport")
            Dim rptSearch As rptfrmSearch
            Dim frmReports As frmReports
            Dim frmReportPreview As frmReportPreview

            ' All four columns are strings because they are copied straight from the list's
            ' display text.
            tblSearch.Columns.Add("ID", GetType(System.String))
            tblSearch.Columns.Add("SearchIn", GetType(System.String))
            tblSearch.Columns.Add("Description", GetType(System.String))
            tblSearch.Columns.Add("Fullname", GetType(System.String))

            For intX As Integer = 0 To Me.lstIndividual.Items.Count - 1
                tblSearch.Rows.Add(New Object() {Me.lstIndividual.Items(intX).Text, Me.lstIndividual.Items(intX).SubItems(1).Text, Me.lstIndividual.Items(intX).SubItems(2).Text, Me.lstIndividual.Items(intX).SubItems(3).Text})
            Next

            rptSearch = New rptfrmSearch
            frmReportPreview = New frmReportPreview

            ' The data source is set before the translated title is loaded into the report.
            rptSearch.SetDataSource(tblSearch)
            rptSearch.Refresh()

            frmReports = New frmReports

            ' The title joins the translated "search" and "report" words with a space.
            Dim stReportTitle As String = language.d(lang, langType.app, "search") & " " & language.d(lang, langType.app, "report")
            'load multilingual report from language file
            frmReports.LoadMultilingualReport(rptSearch, stReportTitle)

            'assigned reportview to viewerprtpreview object in reportpreview screen
            frmReportPreview.crviewer.ReportSource = rptSearch

            ' The preview is modal, so the disposals below run only after the user closes it.
            frmReportPreview.ShowDialog()
            frmReportPreview.Dispose()
            frmReports.Dispose()
            rptSearch.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

    ''' <summary>
    ''' F1 opens the Search help text for the current language in a non-modal window.
    ''' </summary>
    Private Sub frmSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim frmHelp As frmHelp

        Try
            If e.KeyValue = (Keys.F1) Then
                frmHelp = New frmHelp
                ' The path is built from the application folder and the lang code read in
                ' langSettings. A missing file throws and is reported by the handler below.
                frmHelp.rtfHelp.LoadFile(WFAppPath & "\language\" & lang & "\help\Search.rtf")
                frmHelp.StartPosition = FormStartPosition.CenterScreen
                frmHelp.Show()
                e.Handled = True
            End If
        Catch ex As Exception
            ' Any failure here is shown as a missing help file message and is not logged.
            System.Windows.Forms.MessageBox.Show((language.d(lang, langType.err, "help_file")), (language.d(lang, langType.err, "file_not_found")), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

End Class

''' <summary>
''' An options dialog with three tabs: event symbols, interface language and date format. The
''' constructor localizes every caption and stores the message strings that later handlers show, so
''' langSettings must run before Load. Load fills the date-format list and selects the saved format,
''' builds the language list from the language folders, then fills the event list. The Set button
''' saves the language or the date format, depending on the active tab. Symbol edits reach the
''' database through the Select and Deselect buttons, when the event list loses focus and when the
''' form closes, and language addresses are written back to each folder's url.txt.
''' </summary>
Public Class frmOptions
    Public ctrhelp As Integer
    ''' <summary>
    ''' Owner type for the first query in PopulateEvents; that result is kept only when none of the
    ''' three option buttons is checked.
    ''' </summary>
    Private _OwnerType As OwnerType
    ''' <summary>
    ''' Folder path of a language row; LstLang_LostFocus reuses it as a scratch variable for each
    ''' row it saves.
    ''' </summary>
    Private _Tag As String
    Private _DefaultVal As String
    Public _Symbol As String

    ''' <summary>
    ''' Localized prefixes and messages filled by langSettings and read by the Load, Set and
    ''' selection handlers.
    ''' </summary>
    Public stSelectedLang As String
    Public stSelectedDate As String
    Public stLanguageWill As String
    Public stNewDateFormat As String
    Public stNoEventSelected As String
    Public stNoSymbolSelected As String

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because it writes the control captions, and before Load
        ' so the prefix strings exist when labels are built.
        langSettings()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim myDateFormat As String
            Dim changeDateFormat As Boolean = False

            'Date Formats
            PopulateDateFormat()

            myDateFormat = appSettings.f("dateformat").ToString

            'Check for Mmddyyyy format
            Dim oItem As GlacialComponents.Controls.GLItem

            For Each oItem In lstDateFormat.Items
                ' The comparison below is case-sensitive, so this spelling is normalized first so
                ' that a stored "MMddyyyy" can find its row.
                If oItem.SubItems(1).Text = "Mmddyyyy" Then oItem.SubItems(1).Text = "MMddyyyy"

                ' The loop does not exit on a match, so if several rows match, the last one sets
                ' the label and text box.
                If oItem.SubItems(1).Text = myDateFormat Then
                    oItem.Selected = True
                    lblDisplayDate.Text = stSelectedDate & oItem.SubItems(2).Text
                    tbcustomdateformat.Text = oItem.SubItems(1).Text
                    changeDateFormat = True
                End If
            Next

            ' A saved format missing from the table is treated as custom, and the label shows the
            ' raw format string rather than a sample date.
            If changeDateFormat = False Then
                lblDisplayDate.Text = stSelectedDate & appSettings.f("dateformat").ToString
                tbcustomdateformat.Text = appSettings.f("dateformat").ToString

            End If

            'Language
            LoadLang()
            For Each oItem In LstLang.Items
                ' Case-insensitive match against the current language, and only the first matching
                ' row is selected.
                If oItem.Text.ToUpper = lang.ToUpper Then
                    oItem.Selected = True
                    Exit For
                End If
            Next
            lblDisplay.Text = stSelectedLang & lang.ToUpper

            PopulateEvents()

        Catch myErr As Exception
            Call ErrorLog.Log(myErr)
        End Try
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim oItem As GlacialComponents.Controls.GLItem

        ' Tab 0 holds the event symbols, which are saved elsewhere; the Set button is also hidden
        ' on this tab.
        If tabOption.SelectedIndex = 0 Then Exit Sub

        If tabOption.SelectedIndex = 1 Then
            ' Each selected row is written in turn with its own message, so with several selected
            ' the last one wins.
            For Each oItem In LstLang.Items
                If oItem.Selected Then
                    RegistryWrite("", "language", oItem.Text)
                    lang = oItem.Text
                    MsgBox(stLanguageWill, MsgBoxStyle.Information)
                End If
            Next
        ElseIf tabOption.SelectedIndex = 2 Then
            RegistryWrite("", "dateformat", tbcustomdateformat.Text)
            ' The main form's format is re-read through appSettings after the write rather than
            ' taken from the text box.
            main._DateFormat = appSettings.f("dateformat").ToString
            MsgBox(stNewDateFormat, MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub lstDateFormat_SelectedIndexChanged(ByVal source As Object, ByVal e As GlacialComponents.Controls.GLClickEventArgs) Handles lstDateFormat.SelectedIndexChanged
        Try

            ' Column 2 holds the sample date and column 1 the format string; a bad index is
            ' swallowed silently.
            lblDisplayDate.Text = stSelectedDate & lstDateFormat.Items(e.ItemIndex).SubItems(2).Text
            tbcustomdateformat.Text = lstDateFormat.Items(e.ItemIndex).SubItems(1).Text

        Catch myErr As Exception
        End Try
    End Sub

    Private Sub tbcustomdateformat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcustomdateformat.TextChanged
        Try
            ' The text is used as a .NET format string, so "yyyy-MM-dd" shows today's date as a
            ' four-digit year, month and day joined by dashes; on a FormatException the previous
            ' label text stays.
            lblDisplayDate.Text = stSelectedDate & Date.Today.ToString(tbcustomdateformat.Text)
        Catch myErr As FormatException
        End Try
        Dim oItem As GlacialComponents.Controls.GLItem
        ' Keeps the list in step with the text box: a row whose format equals the typed text
        ' exactly is selected and all others are cleared, so a custom format leaves nothing
        ' selected.
        For Each oItem In lstDateFormat.Items

            If oItem.SubItems(1).Text = tbcustomdateformat.Text Then
                If oItem.Selected = False Then
                    oItem.Selected = True
                End If
            Else
                If oItem.Selected Then oItem.Selected = False
            End If
        Next


    End Sub

    Private Sub LoadLang()

        'For load each language 
        Dim lang() As String
        Dim Re As Int16
        Dim BasePath As String
        Dim langUrl As String
        Dim alllink() As String

        Try

            BasePath = WFAppPath & "\language\"

            LstLang.Items.Clear()

            ' Each subfolder of the language folder is one language, and its folder name becomes
            ' the row's text.
            lang = System.IO.Directory.GetDirectories(BasePath)

            ' Counts only rows actually added, so it stays equal to the index of the newest row
            ' even when .svn folders are skipped.
            Re = 0

            With LstLang
                'For Each of the 'directory' in the 'C:\languages folder'
                For Each mylang As String In lang
                    'The .svn folder is not considered a language folder
                    If Not mylang.Contains(".svn") Then
                        langUrl = "www.genealogy.example"
                        ' A default file is written first so that the read below always has a
                        ' file.
                        If Not System.IO.File.Exists(mylang & "\url.txt") Then
                            'Creates the URL.txt file with the default address
                            Call EditURL(mylang & "\url.txt", langUrl)
                        End If

                        langUrl = Geturl(mylang & "\url.txt")
                        'hyperlink | language start page
                        alllink = Split(langUrl, "|")

                        ' Split returns a single element when there is no "|", so index 0 is
                        ' always the address.
                        langUrl = alllink(0)

                        'adds items to list box from directory names
                        .Items.Add(System.IO.Path.GetFileName(mylang.Trim))
                        'adds hyperlink to second column in list box
                        .Items(Re).SubItems(1).Text = langUrl.Trim
                        ' The start page follows a "|" in url.txt, as in "address|startpage".
                        ' Without one it is left empty.
                        If alllink.Length > 1 Then .Items(Re).SubItems(2).Text = alllink(1)
                        'Holds first directory 'C:\languages\French'
                        .Items(Re).Tag = mylang

                        Re = Re + 1
                    End If
                Next
            End With
        Catch myErr As Exception
            Call ErrorLog.Log(myErr)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub LstLang_SelectedIndexChanged(ByVal source As Object, ByVal e As GlacialComponents.Controls.GLClickEventArgs) Handles LstLang.SelectedIndexChanged
        ' Only the label matters here, because LostFocus recomputes _Tag and _DefaultVal for every
        ' row.
        lblDisplay.Text = stSelectedLang & LstLang.Items(e.ItemIndex).Text.ToUpper
        _Tag = LstLang.Items(e.ItemIndex).Tag
        _DefaultVal = LstLang.Items(e.ItemIndex).SubItems(1).Text

    End Sub

    Private Sub PopulateEvents()

        Dim rsEvents As New DataSet

        Try

            ' This result is replaced whenever one of the option buttons is checked.
            rsEvents = businessDB.tblEvents.Events_Sel(_OwnerType, EventOption.ShowAll, False)

            If optIndiEvent.Checked Then
                rsEvents = businessDB.tblEvents.Events_Sel(OwnerType.IndEve, EventOption.ShowAll, False)
            ElseIf optFamEvent.Checked Then
                rsEvents = businessDB.tblEvents.Events_Sel(OwnerType.FamEve, EventOption.ShowAll, False)
            ElseIf optAttribute.Checked Then
                rsEvents = businessDB.tblEvents.Events_Sel(OwnerType.IndAtt, EventOption.ShowAll, False)
            End If

            Dim arrColHeaders_Events(2) As String
            arrColHeaders_Events(0) = "Tag"
            arrColHeaders_Events(1) = "Description"
            arrColHeaders_Events(2) = "Symbol"

            ' Rows are keyed by EventID, and each row's Tag is later passed to tblEvents.edit as
            ' the event key.
            Call BusinessRules.populateGlacialList(lstAbb, arrColHeaders_Events, "EventID", rsEvents, True, True)

        Catch ex As Exception
            Call ErrorLog.Log(ex)
        Finally
            ' If Events_Sel throws, rsEvents is still the empty DataSet created above, so Dispose
            ' has an object to act on.
            rsEvents.Dispose()
            rsEvents = Nothing
        End Try

    End Sub

    Private Sub PopulateDateFormat()
        Dim rsDateFormat As New DataSet

        Try
            rsDateFormat = businessDB.tbldateformat.sel
            Dim arrColHeaders_DateFormat(2) As String
            arrColHeaders_DateFormat(0) = "id"
            arrColHeaders_DateFormat(1) = "dateformat"
            arrColHeaders_DateFormat(2) = "datesample"
            lstDateFormat.Items.Clear()
            ' The list is cleared first so a reload does not append duplicate rows.
            Call BusinessRules.populateGlacialList(lstDateFormat, arrColHeaders_DateFormat, "id", rsDateFormat, True, False)
        Catch ex As Exception
            Call ErrorLog.Log(ex)
        Finally
            rsDateFormat.Dispose()
            rsDateFormat = Nothing
        End Try

    End Sub


    Private Sub btnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselect.Click
        Dim clsEvents As New businessInfo.tblEvents
        Try
            ' Exit Try runs Finally and then still reaches PopulateEvents; only an exception,
            ' through Exit Sub, skips the refresh.
            If lstAbb.SelectedItems.Count = 0 Then
                MsgBox(stNoEventSelected, MsgBoxStyle.OkOnly)
                Exit Try
            End If
            If lstSymbol.SelectedItems.Count = 0 Then
                MsgBox(stNoSymbolSelected, MsgBoxStyle.OkOnly)
                Exit Try
            End If
            ' Only the first selected row of each list is used.
            clsEvents.Symbol = lstSymbol.SelectedItems(0).Text
            businessDB.tblEvents.edit(lstAbb.SelectedItems(0).tag, clsEvents.Symbol)
        Catch myerr As Exception
            Call ErrorLog.Log(myerr)
            Exit Sub
        Finally
            clsEvents = Nothing
        End Try
        Call PopulateEvents()
    End Sub

    Private Sub btnDeselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeselect.Click
        Dim clsEvents As New businessInfo.tblEvents
        Try
            If lstAbb.SelectedItems.Count = 0 Then
                ' Reads the message directly instead of using stNoEventSelected, with the same
                ' key.
                MsgBox(language.d(lang, langType.err, "no_event_selected", False), MsgBoxStyle.OkOnly)
                Exit Try
            End If

            ' An empty symbol clears the event's symbol in the database.
            clsEvents.Symbol = ""
            businessDB.tblEvents.edit(lstAbb.SelectedItems(0).tag, clsEvents.Symbol)
        Catch myerr As Exception
            Call ErrorLog.Log(myerr)
            Exit Sub
        Finally
            clsEvents = Nothing
        End Try
        Call PopulateEvents()
    End Sub

    Private Sub LstLang_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstLang.LostFocus
        Dim i As Int16

        ' Every row is rewritten whether or not it changed, in the "address|startpage" form that
        ' LoadLang parses; a row without a start page is saved as "address|", which splits back
        ' into the address and an empty start page.
        For i = 0 To LstLang.Items.Count - 1
            _Tag = LstLang.Items(i).Tag
            _DefaultVal = LstLang.Items(i).SubItems(1).Text & "|" & LstLang.Items(i).SubItems(2).Text
            Call EditURL(_Tag & "\url.txt", _DefaultVal)
        Next
    End Sub

    Private Sub lstAbb_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAbb.LostFocus
        Dim clsEvent As New businessInfo.tblEvents
        Dim i As Int16

        Try
            ' Saves the symbol column of every row, not only edited ones; the same loop runs again
            ' when the form closes.
            For i = 0 To lstAbb.Items.Count - 1
                clsEvent.Symbol = lstAbb.Items(i).SubItems(2).Text
                businessDB.tblEvents.edit(lstAbb.Items(i).Tag, clsEvent.Symbol)
            Next
        Catch myerr As Exception
            Call ErrorLog.Log(myerr)
        Finally
            clsEvent = Nothing
        End Try

    End Sub

    Private Sub tabOption_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabOption.SelectedIndexChanged
        ' Set has nothing to do on the symbols tab, so it is hidden there.
        If tabOption.SelectedIndex = 0 Then
            btnSet.Visible = False
        Else
            btnSet.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all three option buttons, and CheckedChanged fires for both the cleared
    ''' and the newly checked button, so one switch reloads the list twice.
    ''' </summary>
    Private Sub optIndiEvent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIndiEvent.CheckedChanged, optFamEvent.CheckedChanged, optAttribute.CheckedChanged
        PopulateEvents()
    End Sub

    Private Sub langSettings()
        Try
            ' The wait cursor is restored in Finally even if a lookup fails.
            Cursor = Cursors.WaitCursor
            Text = language.d(lang, langType.app, "options", False)
            XpCaptionPane1.CaptionText = Text

            TabPage1.Text = language.d(lang, langType.app, "abbreviations", False)
            TabPage2.Text = language.d(lang, langType.app, "language", False)
            TabPage3.Text = language.d(lang, langType.app, "date_format", False)

            optIndiEvent.Text = language.d(lang, langType.app, "individual_event_definitions", False)
            optFamEvent.Text = language.d(lang, langType.app, "family_event_definitions", False)
            optAttribute.Text = language.d(lang, langType.app, "attribute_definitions", False)

            lstAbb.Columns("colTag").Text = language.d(lang, langType.app, "tag", False)
            lstAbb.Columns("colDescription").Text = language.d(lang, langType.app, "description", False)
            lstAbb.Columns("colSymbol").Text = language.d(lang, langType.app, "symbol", False)
            ' The symbol list shares the event list's symbol column title.
            lstSymbol.Columns("colSymbol").Text = lstAbb.Columns("colSymbol").Text

            LstLang.Columns("colLanguage").Text = language.d(lang, langType.app, "available_language", False)
            LstLang.Columns("colurl").Text = language.d(lang, langType.app, "url_address", False)

            ' The trailing ": " lets handlers build labels as prefix plus value, for example the
            ' selected language in upper case.
            stSelectedLang = language.d(lang, langType.app, "select_language", False) & ": "
            btnSet.Text = language.d(lang, langType.app, "set_as_default", False) & "..."
            btnClose.Text = language.d(lang, langType.app, "close", False)

            lstDateFormat.Columns("colDate").Text = language.d(lang, langType.app, "date", False)
            lstDateFormat.Columns("colFormat").Text = language.d(lang, langType.app, "format", False)
            stSelectedDate = language.d(lang, langType.app, "selected_date", False) & ": "


            ' These four come from the error-message table, unlike the captions above.
            stLanguageWill = language.d(lang, langType.err, "language_will", False)
            stNewDateFormat = language.d(lang, langType.err, "new_date_format", False)
            stNoEventSelected = language.d(lang, langType.err, "no_event_selected", False)
            stNoSymbolSelected = language.d(lang, langType.err, "no_symbol_selected", False)

        Catch ex As Exception
            Call ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmOptions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim clsEvent As New businessInfo.tblEvents
        Dim i As Int16

        Try
            ' The final save of every symbol; a failure is logged and does not cancel the close.
            For i = 0 To lstAbb.Items.Count - 1
                clsEvent.Symbol = lstAbb.Items(i).SubItems(2).Text
                businessDB.tblEvents.edit(lstAbb.Items(i).Tag, clsEvent.Symbol)
            Next
        Catch myerr As Exception
            Call ErrorLog.Log(myerr)
        Finally
            clsEvent = Nothing
        End Try
    End Sub


    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim frmHelp As frmHelp
        Try
            If e.KeyValue = Keys.F1 Then
                frmHelp = New frmHelp
                With frmHelp
                    ' The help file is taken from the current language's folder, so each language
                    ' supplies its own tools.rtf.
                    frmHelp.sFilePath = WFAppPath & "\language\" & lang & "\help\tools.rtf"
                    frmHelp.rtfHelp.LoadFile(frmHelp.sFilePath)
                    frmHelp.lblTools.Enabled = False
                    frmHelp.StartPosition = FormStartPosition.CenterScreen
                    frmHelp.Show()
                    e.Handled = True
                End With
            End If
        Catch myErr As Exception
            ' Any failure, such as a missing help file, shows the localized file-not-found
            ' message, and the help form created above is not shown.
            MessageBox.Show(language.d(lang, langType.err, "help_file", False), language.d(lang, langType.err, "file_not_found", False), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

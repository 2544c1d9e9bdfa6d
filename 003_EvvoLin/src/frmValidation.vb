''' <summary>
''' Lets the user pick which checks to run over the person and family records, saves those choices
''' and their age limits to validation.config, and shows the records that fail in a report. On load,
''' langSettings localizes the captions, the saved settings are read back into the check boxes and
''' text boxes, and each age-rule check box keeps its text box enabled to match. The OK handler
''' refuses to go on while a checked age rule has an empty limit, writes every setting, then runs
''' one query per enabled check and turns the hits into rows with Description, Name and EventDate
''' columns. Every such table is named Validation, so the first one added to the dataset becomes the
''' report's source and later ones are merged into it. ErrorArragement supplies the order test for
''' the four life-event dates, and LoadMultilingualReport passes the localized title to the report
''' before it is shown.
''' </summary>
Public Class frmValidation
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Localized message texts filled in by langSettings: stValidation is shown when a checked age
    ''' rule has no limit, and stUpdated is shown after the settings are saved. They stay Nothing if
    ''' langSettings fails before reaching them.
    ''' </summary>
    Dim stUpdated, stValidation As String


    ''' <summary>
    ''' Saves the settings, then builds the report data. Each enabled check adds rows to one table,
    ''' so the order of the sections below is the order of rows in the report. Sections with their
    ''' own Try log a failure and let the later checks run. A failure in the date-format or
    ''' unconnected-person sections, which have no Try of their own, falls to the outer Catch and
    ''' skips everything after it, including the report.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click


        ' dsValidation collects the results. dtValidation is reused for each query's raw result,
        ' while dtMarr and dtBirthDeath hold rows built by hand in the sections whose output
        ' differs from their query.
        Dim dsValidation As DataSet
        Dim dtValidation, dtMarr, dtBirthDeath As DataTable
        Dim drValidation As DataRow
        Dim i As Integer
        ' iYears holds the limit typed by the user. iMarrYears holds the age worked out for the
        ' current row in every age-based section, not only the marriage ones.
        Dim iYears, iMarrYears As Short
        ' stEventDate1 to stEventDate4 are scratch text reused by each section, so their meaning
        ' changes from one section to the next. stEventSequence builds the summary of dates for
        ' the sequence check.
        Dim stQuery, stEventSequence, stPeriodName, stEventDate1, stEventDate2, stEventDate3, stEventDate4 As String


        Try

            ' The outer Finally resets the cursor, so it comes back even after the early Exit Sub
            ' or an error. The entry check below relies on And binding tighter than Or, so each
            ' line reads as "box checked and its text box empty". For example, a checked age box
            ' with an empty limit stops here and shows stValidation, while an unchecked box with
            ' an empty limit passes.
            Me.Cursor = Cursors.WaitCursor

            'check for validation ------------------------------------------------------------------------------
            If chkPersonAge.Checked = True And txtPersonAge.Text = "" _
                   Or chkPersonNotMarried.Checked = True And txtPersonNotMarried.Text = "" _
                   Or chkPersonMarried.Checked = True And txtPersonMarried.Text = "" _
                   Or chkPersonNotHaveChildrenB4.Checked = True And txtPersonNotHaveChildrenB4.Text = "" _
                   Or chkPersonHaveChildrenB4.Checked = True And txtPersonHaveChildrenB4.Text = "" _
                   Or chkPersonNotHaveChildrenAfter.Checked = True And txtPersonNotHaveChildrenAfter.Text = "" _
                   Or chkPersonHaveChildrenAfter.Checked = True And txtPersonHaveChildrenAfter.Text = "" Then MsgBox(stValidation, MsgBoxStyle.Information) : Exit Sub
            'end --------------------------------------------------------------------------------------------------


            ' update Validation details ------------------------------------------------------------------------
            EditConfig(WFConfigPath & "\validation.config", "Date_Format", chkDateFormat.Checked.ToString)
            ' Each setting is stored as the text of a Boolean, True or False, under its own key.
            ' frmValidation_Load reads the same keys back, so a key renamed here must be renamed
            ' there too.
            EditConfig(WFConfigPath & "\validation.config", "Events_Sequence", chkEventSequence.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Marriages_Sequence", chkMarriagesSequence.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Persons_Pictures", chkPersonsPictures.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Familys_Pictures", chkFamilysPictures.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Divorce_Date", chkDivorceDate.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Childrens_Sequence", chkChildrensSequence.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Unconntected_Persons", chkUnconntectedPersons.Checked.ToString)


            ' These are the switches of the seven age rules. Their limits go under separate keys
            ' below, so on load a switch and its limit are read back independently.
            EditConfig(WFConfigPath & "\validation.config", "Person_Age", chkPersonAge.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Person_Not_Married", chkPersonNotMarried.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Person_Married", chkPersonMarried.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Person_Not_Have_ChildrenB4", chkPersonNotHaveChildrenB4.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Person_Have_ChildrenB4", chkPersonHaveChildrenB4.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Person_Not_Have_ChildrenAfter", chkPersonNotHaveChildrenAfter.Checked.ToString)
            EditConfig(WFConfigPath & "\validation.config", "Person_Have_ChildrenAfter", chkPersonHaveChildrenAfter.Checked.ToString)

            'writes the value if the option is checked, otherwise empty
            EditConfig(WFConfigPath & "\validation.config", "Age", IIf(txtPersonAge.Enabled = True, txtPersonAge.Text, ""))

            ' A text box is enabled exactly when its check box is checked, through the
            ' CheckedChanged handlers further down, so testing Enabled gives the same answer as
            ' testing the box.
            EditConfig(WFConfigPath & "\validation.config", "Not_Married", IIf(txtPersonNotMarried.Enabled = True, txtPersonNotMarried.Text, ""))
            EditConfig(WFConfigPath & "\validation.config", "Married", IIf(txtPersonMarried.Enabled = True, txtPersonMarried.Text, ""))
            EditConfig(WFConfigPath & "\validation.config", "Not_Have_ChildrenB4", IIf(txtPersonNotHaveChildrenB4.Enabled = True, txtPersonNotHaveChildrenB4.Text, ""))
            EditConfig(WFConfigPath & "\validation.config", "Have_ChildrenB4", IIf(txtPersonHaveChildrenB4.Enabled = True, txtPersonHaveChildrenB4.Text, ""))
            EditConfig(WFConfigPath & "\validation.config", "Not_Have_ChildrenAfter", IIf(txtPersonNotHaveChildrenAfter.Enabled = True, txtPersonNotHaveChildrenAfter.Text, ""))
            EditConfig(WFConfigPath & "\validation.config", "Have_ChildrenAfter", IIf(txtPersonHaveChildrenAfter.Enabled = True, txtPersonHaveChildrenAfter.Text, ""))
            'end -----------------------------------------------------------------------------------------------


            'store the validation data into temporary datatable -------------------------------------------------
            dtValidation = New DataTable
            ' The dataset starts empty. Each section below checks Tables.Count to decide whether
            ' its table becomes the first one or is merged into it.
            dsValidation = New DataSet
            ' The age-based sections reuse this label as the start of their EventDate column,
            ' followed by the age they worked out.
            stPeriodName = language.d(lang, langType.app, "persons_age", False)


            '#--------date format------------------------------------------------------------------------------#
            If chkDateFormat.Checked = True Then

                ' Error prefix placed before the localized event name in the Description of each
                ' row whose date is rejected.
                stEventDate3 = language.d(lang, langType.app, "error_in", False)

                ' Three selects joined by UNION gather dates that IsDate in the query cannot read.
                ' The first two cover events and attributes of individuals, named by default name
                ' and ID; the third covers family events, named by husband and wife. Deleted links
                ' and deleted families are left out, and UNION also drops exact duplicate rows.
                stQuery = "SELECT E.Tag AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, ED.EventDate " & _
                          "FROM ((tbl_EventDetails AS ED INNER JOIN tbl_Events AS E ON ED.EventID=E.EventID) " & _
                          "INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID=IE.EventDetailID) " & _
                          "INNER JOIN tbl_PersonalName AS PN ON IE.IndividualRecordID=PN.IndividualRecordID " & _
                          "WHERE (((ED.EventDate)<>'') And ((IsDate(ED.EventDate))=False) And ((IE.Del)=False) And ((PN.isDefault)=True)) " & _
                          "UNION SELECT E.Tag AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, ED.EventDate " & _
                          "FROM ((tbl_EventDetails AS ED INNER JOIN tbl_Events AS E ON ED.EventID=E.EventID) " & _
                          "INNER JOIN tbl_IndividualAttributes AS IA ON ED.EventDetailID=IA.EventDetailID) " & _
                          "INNER JOIN tbl_PersonalName AS PN ON IA.IndividualRecordID=PN.IndividualRecordID " & _
                          "WHERE (((ED.EventDate)<>'') AND ((IsDate([ED].[EventDate]))=False) AND ((IA.Del)=False) AND ((PN.isDefault)=True)) " & _
                          "UNION SELECT E.Tag AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(FR.HUSBID)+')'+' / '+PN1.Surname+', '+PN1.GivenName+' ( '+Trim(FR.WIFEID)+')' AS Name, ED.EventDate " & _
                          "FROM tbl_PersonalName AS PN1 " & _
                          "INNER JOIN (tbl_PersonalName AS PN INNER JOIN (tbl_FamilyRecords AS FR " & _
                          "INNER JOIN (tbl_events AS E INNER JOIN (tbl_EventDetails AS ED INNER JOIN tbl_FamilyEvents AS FE ON ED.EventDetailID=FE.EventDetailID) " & _
                          "ON E.EventID=ED.EventID) ON FR.FamilyRecordID=FE.FamilyRecordID) ON PN.IndividualRecordID=FR.HUSBID) " & _
                          "ON PN1.IndividualRecordID=FR.WIFEID " & _
                          "WHERE (((ED.EventDate)<>'') AND ((PN1.isDefault)=True) AND ((PN.isDefault)=True) AND ((FR.Del)=False) AND ((IsDate([EventDate]))=False))"

                ' ExecuteDataTable replaces the empty table created above. Renaming it Validation
                ' lets the later sections' tables, which carry the same name, merge into it.
                dtValidation = ExecuteDataTable(stQuery)
                dtValidation.TableName = "Validation"


                ' Each row is tested in turn: an approximate date, a four-character numeric value,
                ' or a value IsDate accepts counts as acceptable, and that row is blanked. Only a
                ' row that passes none of these tests and has a non-blank Description gets the
                ' error text.
                For i = 0 To dtValidation.Rows.Count - 1
                    ' getCurrentSystemDate rewrites the stored text, and every later test in this
                    ' loop reads the rewritten value.
                    dtValidation.Rows(i).Item("EventDate") = DateFormater.getCurrentSystemDate(dtValidation.Rows(i).Item("EventDate"))

                    ' AcceptChanges commits the rewritten date before the tests below read it. It
                    ' runs once per row and commits the whole table each time.
                    dtValidation.AcceptChanges()


                    ' Blanked rows are not removed. They stay in the report data with empty
                    ' Description, Name and EventDate.
                    If DateFormater.isApproxDateValid(dtValidation.Rows(i).Item("EventDate")) = True Then

                        dtValidation.Rows(i).BeginEdit()
                        dtValidation.Rows(i).Item("Description") = ""
                        dtValidation.Rows(i).Item("Name") = ""
                        dtValidation.Rows(i).Item("EventDate") = ""
                        dtValidation.Rows(i).EndEdit()


                    ElseIf Val(Len(dtValidation.Rows(i).Item("EventDate"))) = 4 And IsNumeric(dtValidation.Rows(i).Item("EventDate")) Then

                        ' Example: a stored value of four digits has length 4 and passes
                        ' IsNumeric, so it is taken as a bare year and blanked.
                        dtValidation.Rows(i).BeginEdit()
                        dtValidation.Rows(i).Item("Description") = ""
                        dtValidation.Rows(i).Item("Name") = ""
                        dtValidation.Rows(i).Item("EventDate") = ""
                        dtValidation.Rows(i).EndEdit()


                    ElseIf IsDate(dtValidation.Rows(i).Item("EventDate")) Then

                        ' IsDate here sees the value after getCurrentSystemDate, so a text the
                        ' query flagged can still pass once it has been rewritten.
                        dtValidation.Rows(i).BeginEdit()
                        dtValidation.Rows(i).Item("Description") = ""
                        dtValidation.Rows(i).Item("Name") = ""
                        dtValidation.Rows(i).Item("EventDate") = ""
                        dtValidation.Rows(i).EndEdit()

                    ElseIf dtValidation.Rows(i).Item("Description").ToString.Trim <> "" Then


                        dtValidation.Rows(i).BeginEdit()
                        ' The event tag is lowercased and looked up as a language key, so the
                        ' Description reads as the error prefix followed by the localized event
                        ' name.
                        dtValidation.Rows(i).Item("Description") = stEventDate3 & " " & language.d(lang, langType.app, dtValidation.Rows(i).Item("Description").ToString.ToLower, False)
                        dtValidation.Rows(i).EndEdit()

                    End If


                Next
                ' The first section to produce a table supplies the table the report reads. Merge
                ' folds a table of the same name into it, and MissingSchemaAction.Add adds any
                ' column that table lacks.
                If dsValidation.Tables.Count = 0 Then
                    dsValidation.Tables.Add(dtValidation)

                Else
                    dsValidation.Merge(dtValidation, False, MissingSchemaAction.Add)
                End If
            End If
            '#--------------end-------------------------------------------------------------------------------#




            '#--------sequence of events-----------------------------------------------------------------------#
            If chkEventSequence.Checked = True Then

                Try


                    ' Reads the four vital dates of each live individual who has at least one of
                    ' them filled, under the person's default name.
                    stQuery = "SELECT PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, " & _
                              "IR.BIRTDATE, IR.CHRDATE, IR.DEATDATE, IR.BURIDATE " & _
                              "FROM tbl_IndividualRecords AS IR " & _
                              "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " & _
                              "WHERE (IR.BIRTDATE<>'' Or IR.CHRDATE<>'' Or IR.DEATDATE<>'' Or IR.BURIDATE<>'') " & _
                              "And IR.Del=False And PN.IsDefault=True "


                    ' dtValidation holds the raw dates here. Flagged rows are copied into
                    ' dtBirthDeath because the output has different columns from the query.
                    dtValidation = ExecuteDataTable(stQuery)
                    ' A new result table with the same three string columns and the name
                    ' Validation, so its rows merge into the report table.
                    dtBirthDeath = New DataTable("Validation")

                    dtBirthDeath.Columns.Add("Description", GetType(System.String))
                    dtBirthDeath.Columns.Add("Name", GetType(System.String))
                    dtBirthDeath.Columns.Add("EventDate", GetType(System.String))

                    ' Localized event labels, in upper case, used as the tags in each flagged
                    ' person's summary of dates.
                    stEventDate1 = language.d(lang, langType.app, "birt", False).ToUpper
                    stEventDate3 = language.d(lang, langType.app, "chr", False).ToUpper
                    stEventDate2 = language.d(lang, langType.app, "deat", False).ToUpper
                    stEventDate4 = language.d(lang, langType.app, "buri", False).ToUpper


                    For i = 0 To dtValidation.Rows.Count - 1

                        ' ErrorArragement returns True only when at least two of the four dates
                        ' can be read and some earlier event falls after a later one. Dates it
                        ' cannot read are left out of the comparison.
                        If ErrorArragement(dtValidation.Rows(i).Item("BIRTDATE").ToString, dtValidation.Rows(i).Item("CHRDATE").ToString, _
                            dtValidation.Rows(i).Item("DEATDATE").ToString, dtValidation.Rows(i).Item("BURIDATE").ToString) = True Then

                            ' The summary lists only the dates present, each written as a tag and
                            ' a formatted date preceded by three spaces. Trim below removes the
                            ' spaces before the first entry. Example: with birth and death
                            ' present, the result is "tag:date   tag:date".
                            stEventSequence = ""

                            If dtValidation.Rows(i).Item("BIRTDATE").ToString <> "" Then
                                stEventSequence += "   " & stEventDate1 & ":" & DateFormater.getCurrentSystemDate(dtValidation.Rows(i).Item("BIRTDATE").ToString)

                            End If
                            If dtValidation.Rows(i).Item("CHRDATE").ToString <> "" Then
                                stEventSequence += "   " & stEventDate3 & ":" & DateFormater.getCurrentSystemDate(dtValidation.Rows(i).Item("CHRDATE").ToString)

                            End If

                            If dtValidation.Rows(i).Item("DEATDATE").ToString <> "" Then
                                stEventSequence += "   " & stEventDate2 & ":" & DateFormater.getCurrentSystemDate(dtValidation.Rows(i).Item("DEATDATE").ToString)

                            End If

                            If dtValidation.Rows(i).Item("BURIDATE").ToString <> "" Then
                                stEventSequence += "   " & stEventDate4 & ":" & DateFormater.getCurrentSystemDate(dtValidation.Rows(i).Item("BURIDATE").ToString)

                            End If

                            drValidation = dtBirthDeath.NewRow
                            ' The Description is the word Not followed by the sequence check box
                            ' caption in lower case.
                            drValidation.Item("Description") = "Not " & chkEventSequence.Text.ToLower
                            drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                            ' The whole summary is passed through getCurrentSystemDate once more
                            ' before it is stored.
                            drValidation.Item("EventDate") = DateFormater.getCurrentSystemDate(stEventSequence.Trim)
                            dtBirthDeath.Rows.Add(drValidation)
                        End If
                    Next


                    If dsValidation.Tables.Count = 0 Then
                        dsValidation.Tables.Add(dtBirthDeath)
                    Else
                        dsValidation.Merge(dtBirthDeath, False, MissingSchemaAction.Add)
                    End If
                    'end ------------------------------------------------------------------------------------------

                Catch Err As Exception
                    ' A failure here is logged, and the remaining checks still run.
                    ErrorLog.Log(Err)
                Finally

                    ' Disposing and clearing dtBirthDeath means each later section starts from its
                    ' own new table.
                    If Not dtBirthDeath Is Nothing Then dtBirthDeath.Dispose()
                    dtBirthDeath = Nothing
                End Try
            End If
            '#-------------end--------------------------------------------------------------------------------#


            '#-------------date after marriage  data---------------------------------------------------------#

            If chkDivorceDate.Checked = True Then

                Try

                    ' Localized label stored as the Description of every divorce-date row.
                    stEventDate1 = language.d(lang, langType.app, "divorce_date", False)
                    ' Description gets the first non-empty marriage-type date and EventDate the
                    ' first non-empty ending date, each chosen by nested IIf in the listed order.
                    ' The WHERE clause repeats the ending expression, so only couples with some
                    ' ending date are returned.
                    stQuery = "SELECT IIf(MARRDATE<>'',MARRDATE,IIf(LVINDATE<>'',LVINDATE,IIf(FRNDDATE<>'',FRNDDATE,IIf(OTRMDATE<>'',OTRMDATE,IIf(UNKMDATE<>'',UNKMDATE,IIf(REGPDATE<>'',REGPDATE,'')))))) AS Description, " & _
                              "PN.Surname+', '+PN.GivenName+' ( '+Trim(FR.HUSBID)+')'+' / '+PN1.Surname+', '+PN1.GivenName+' ( '+Trim(FR.WIFEID)+')' AS Name, " & _
                              "IIf(DIVDATE<>'',DIVDATE,IIf(ANULDATE<>'',ANULDATE,IIf(CANCDATE<>'',CANCDATE,IIf(ONPDDATE<>'',ONPDDATE,IIf(SEPDDATE<>'',SEPDDATE,IIf(OTRDDATE<>'',OTRDDATE,IIf(UNKDDATE<>'',UNKDDATE,IIf(ENDADDR<>'',ENDADDR,'')))))))) AS EventDate " & _
                              "FROM tbl_PersonalName AS PN1 INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_PersonalName AS PN ON FR.HUSBID=PN.IndividualRecordID) " & _
                              "ON PN1.IndividualRecordID=FR.WIFEID " & _
                              "WHERE (((PN.isDefault)=True) And ((PN1.isDefault)=True) And ((FR.Del)=False)) " & _
                              "And IIf(DIVDATE<>'',DIVDATE,IIf(ANULDATE<>'',ANULDATE,IIf(CANCDATE<>'',CANCDATE,IIf(ONPDDATE<>'',ONPDDATE,IIf(SEPDDATE<>'',SEPDDATE,IIf(OTRDDATE<>'',OTRDDATE,IIf(UNKDDATE<>'',UNKDDATE,IIf(ENDADDR<>'',ENDADDR,''))))))))<>'' "

                    ' Raw pairs of start and end dates. Output rows go to dtMarr, which has the
                    ' three shared columns.
                    dtValidation = ExecuteDataTable(stQuery)
                    dtMarr = New DataTable("Validation")
                    dtMarr.Columns.Add("Description", GetType(System.String))
                    dtMarr.Columns.Add("Name", GetType(System.String))
                    dtMarr.Columns.Add("EventDate", GetType(System.String))


                    ' Two cases flag a couple. Either both dates are present and the start is on
                    ' or after the end, or there is an ending date and no start date at all.
                    ' Because the query already requires an ending date, a blank Description can
                    ' only mean the second case.
                    For i = 0 To dtValidation.Rows.Count - 1

                        If dtValidation.Rows(i).Item("Description").ToString.Trim <> "" And dtValidation.Rows(i).Item("EventDate").ToString.Trim <> "" Then

                            stEventDate2 = dtValidation.Rows(i).Item("Description").ToString.Trim
                            stEventDate3 = dtValidation.Rows(i).Item("EventDate").ToString.Trim

                            ' Each side gets one more chance through getEventDate. A value that
                            ' still cannot be read becomes empty and the pair is then skipped, so
                            ' an unreadable date never flags a couple.
                            If Not IsDate(stEventDate2) Then          'checks if string can convert to date()

                                'replaces "JAN" with "01" i.e numerical value. This is done to check the date factor in the string.
                                stEventDate2 = DateFormater.getEventDate(stEventDate2)

                                'check state, if true assigns empty string
                                If Not IsDate(stEventDate2) Then stEventDate2 = ""
                            End If

                            'checks if string can convert to date()
                            If Not IsDate(stEventDate3) Then

                                'replaces "JAN" with "01" i.e numerical value. This is done to check the date factor in the string.
                                stEventDate3 = DateFormater.getEventDate(stEventDate3)
                                'check state, if true assigns empty string
                                If Not IsDate(stEventDate3) Then stEventDate3 = ""

                            End If

                            If stEventDate2 <> "" And stEventDate3 <> "" Then

                                ' The test is >=, so a start date equal to the end date is flagged
                                ' too. Example: if both parse to the same day, the comparison is
                                ' True and a row is added.
                                If CDate(stEventDate2) >= CDate(stEventDate3) Then

                                    drValidation = dtMarr.NewRow
                                    drValidation.Item("Description") = stEventDate1
                                    drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                                    ' EventDate shows the raw start text, a space, then the end
                                    ' date formatted by getCurrentSystemDate.
                                    drValidation.Item("EventDate") = dtValidation.Rows(i).Item("Description").ToString & " " & DateFormater.getCurrentSystemDate(dtValidation.Rows(i).Item("EventDate"))
                                    dtMarr.Rows.Add(drValidation)

                                End If
                            End If

                        ElseIf dtValidation.Rows(i).Item("Description").ToString.Trim = "" Then

                            drValidation = dtMarr.NewRow
                            drValidation.Item("Description") = stEventDate1
                            drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                            ' Description is blank on this path, so EventDate starts with a space
                            ' followed by the formatted ending date.
                            drValidation.Item("EventDate") = dtValidation.Rows(i).Item("Description").ToString & " " & DateFormater.getCurrentSystemDate(dtValidation.Rows(i).Item("EventDate"))
                            dtMarr.Rows.Add(drValidation)

                        End If

                    Next


                    If dsValidation.Tables.Count = 0 Then
                        dsValidation.Tables.Add(dtMarr)

                    Else
                        dsValidation.Merge(dtMarr, False, MissingSchemaAction.Add)
                    End If
                    'end ------------------------------------------------------------------------------------------

                Catch Err As Exception
                    ErrorLog.Log(Err)
                Finally

                    If Not dtMarr Is Nothing Then dtMarr.Dispose()
                    dtMarr = Nothing

                End Try

            End If
            '#--------------end-------------------------------------------------------------------------------#


            '#--------------unconected persons-----------------------------------------------------------------#
            If chkUnconntectedPersons.Checked = True Then


                ' Localized label put in the Description of every row returned below.
                stEventDate1 = language.d(lang, langType.app, "the_person", False)

                ' Selects every individual whose isConnected flag is False, joined to their name
                ' rows. Description and EventDate are returned empty so the columns match the
                ' shared layout.
                stQuery = "SELECT '' AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, '' AS EventDate " & _
                          "FROM tbl_IndividualRecords AS IR " & _
                          "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " & _
                          "WHERE (((IR.isConnected)=False))"

                dtValidation = ExecuteDataTable(stQuery)

                ' Named Validation so that it either becomes the report table or merges into it.
                dtValidation.TableName = "Validation"


                For i = 0 To dtValidation.Rows.Count - 1

                    dtValidation.Rows(i).BeginEdit()
                    dtValidation.Rows(i).Item("Description") = stEventDate1
                    dtValidation.Rows(i).EndEdit()

                Next
                If dsValidation.Tables.Count = 0 Then
                    dsValidation.Tables.Add(dtValidation)

                Else
                    dsValidation.Merge(dtValidation, False, MissingSchemaAction.Add)
                End If
            End If
            '#---------------------------end ----------------------------------------------------------------#


            '#----------------------check on age--------------------------------------------------------------#
            If chkPersonAge.Checked = True Then

                ' Label written into the Description of each flagged row.
                stEventDate1 = language.d(lang, langType.app, "very_high", False)
                ' Val reads the leading number of the limit; txt_TextChanged keeps the box numeric
                ' and the entry check guarantees it is not empty. The Double is converted to Short
                ' on assignment, so 99.6 becomes 100. A value outside the Short range raises an
                ' error here, before this section's Try, and ends the whole run.
                iYears = Val(txtPersonAge.Text)
                Try

                    ' Description carries the birth date. EventDate carries the death date, or the
                    ' burial date when death is empty, or nothing when neither exists. Both
                    ' columns are then passed to GetAge2.
                    stQuery = "SELECT IR.BIRTDATE AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, " & _
                              "IIf(DeatDate<>'',DeatDate,IIf(BURIDATE<>'',BURIDATE,'')) AS EventDate " & _
                              "FROM tbl_IndividualRecords AS IR " & _
                              "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " & _
                              "WHERE (((IR.BIRTDATE)<>'') AND ((IR.Del)=False) AND ((PN.isDefault)=True)) "

                    dtValidation = ExecuteDataTable(stQuery)


                    dtBirthDeath = New DataTable("Validation")
                    dtBirthDeath.Columns.Add("Description", GetType(System.String))
                    dtBirthDeath.Columns.Add("Name", GetType(System.String))
                    dtBirthDeath.Columns.Add("EventDate", GetType(System.String))

                    For i = 0 To dtValidation.Rows.Count - 1

                        ' GetAge2 works out the age between the two values, and Val takes its
                        ' leading number. That age, not the row's own EventDate, goes into the
                        ' output.
                        iMarrYears = Val(DateFormater.GetAge2(dtValidation.Rows(i).Item("Description"), dtValidation.Rows(i).Item("EventDate")))

                        ' The test is strictly greater. With a limit of 100, an age of 100 passes,
                        ' and an age of 101 is listed with 101 as its EventDate.
                        If iMarrYears > iYears Then
                            drValidation = dtBirthDeath.NewRow
                            drValidation.Item("Description") = stEventDate1
                            drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                            drValidation.Item("EventDate") = iMarrYears

                            dtBirthDeath.Rows.Add(drValidation)
                        End If
                    Next

                    If dsValidation.Tables.Count = 0 Then
                        dsValidation.Tables.Add(dtBirthDeath)
                        'end    ---------------------------------------------------------------------------------- 
                    Else

                        dsValidation.Merge(dtBirthDeath, False, MissingSchemaAction.Add)

                    End If

                Catch Err As Exception
                    ErrorLog.Log(Err)
                Finally
                    If Not dtBirthDeath Is Nothing Then dtBirthDeath.Dispose()
                    dtBirthDeath = Nothing
                End Try

            End If
            '#---------------------------end -----------------------------------------------------------------#


            '#-------------Not married before the age-------------------------------------------------------#
            If chkPersonNotMarried.Checked = True Then

                ' The age compared is worked out from the birth date and the marriage date.
                iYears = Val(txtPersonNotMarried.Text)


                Try

                    ' For each live spouse link in a live family, the person's birth date is
                    ' paired with the family's first non-empty marriage-type date, in the same IIf
                    ' order as the divorce check. DISTINCT removes repeats of the same birth, name
                    ' and marriage combination.
                    stQuery = "SELECT DISTINCT IR.BIRTDATE AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, " & _
                              "IIf([MARRDATE]<>'',[MARRDATE],IIf([LVINDATE]<>'',[LVINDATE],IIf([FRNDDATE]<>'',[FRNDDATE],IIf([OTRMDATE]<>'',[OTRMDATE],IIf([UNKMDATE]<>'',[UNKMDATE],IIf([REGPDATE]<>'',[REGPDATE],'')))))) AS EventDate " & _
                              "FROM tbl_IndividualRecords AS IR " & _
                              "INNER JOIN ((tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID = STFL.FamilyRecordID) " & _
                              "INNER JOIN tbl_PersonalName AS PN ON STFL.IndividualRecordID = PN.IndividualRecordID) ON IR.IndividualRecordID = PN.IndividualRecordID " & _
                              "WHERE (((IR.BIRTDATE)<>'') AND ((IIf([MARRDATE]<>'',[MARRDATE],IIf([LVINDATE]<>'',[LVINDATE],IIf([FRNDDATE]<>'',[FRNDDATE],IIf([OTRMDATE]<>'',[OTRMDATE],IIf([UNKMDATE]<>'',[UNKMDATE],IIf([REGPDATE]<>'',[REGPDATE],'')))))))<>'') AND ((IR.Del)=False) AND ((FR.Del)=False) AND ((STFL.Del)=False) AND ((PN.isDefault)=True)) "

                    dtValidation = ExecuteDataTable(stQuery)

                    dtBirthDeath = New DataTable("Validation")
                    dtBirthDeath.Columns.Add("Description", GetType(System.String))
                    dtBirthDeath.Columns.Add("Name", GetType(System.String))
                    dtBirthDeath.Columns.Add("EventDate", GetType(System.String))

                    For i = 0 To dtValidation.Rows.Count - 1

                        ' Age at the union, from the birth date to the chosen marriage-type date.
                        iMarrYears = Val(DateFormater.GetAge2(dtValidation.Rows(i).Item("Description"), dtValidation.Rows(i).Item("EventDate")))  ' Getting Years

                        ' Limit greater than age lists the person. With a limit of 16, an age of
                        ' 14 is listed and an age of 16 is not.
                        If iYears > iMarrYears Then

                            drValidation = dtBirthDeath.NewRow
                            ' Description repeats the check box caption with the limit, and
                            ' EventDate shows the age label with the age found.
                            drValidation.Item("Description") = chkPersonNotMarried.Text & " " & iYears
                            drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                            drValidation.Item("EventDate") = stPeriodName & ":   " & iMarrYears

                            dtBirthDeath.Rows.Add(drValidation)

                        End If
                    Next

                    If dsValidation.Tables.Count = 0 Then
                        dsValidation.Tables.Add(dtBirthDeath)
                        'end    ----------------------------------------------------------------------------------
                    Else
                        dsValidation.Merge(dtBirthDeath, False, MissingSchemaAction.Add)

                    End If

                Catch Err As Exception
                    ErrorLog.Log(Err)
                Finally
                    If Not dtBirthDeath Is Nothing Then dtBirthDeath.Dispose()
                    dtBirthDeath = Nothing
                End Try

            End If
            '#-----------------------------end-------------------------------------------------------------#


            '#--------------not married after the age------------------------------------------------------ #
            If chkPersonMarried.Checked = True Then

                ' Same query and row layout as the previous section. Only the caption and the
                ' direction of the comparison differ.
                iYears = Val(txtPersonMarried.Text)

                Try


                    stQuery = "SELECT DISTINCT IR.BIRTDATE AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, " & _
                              "IIf([MARRDATE]<>'',[MARRDATE],IIf([LVINDATE]<>'',[LVINDATE],IIf([FRNDDATE]<>'',[FRNDDATE],IIf([OTRMDATE]<>'',[OTRMDATE],IIf([UNKMDATE]<>'',[UNKMDATE],IIf([REGPDATE]<>'',[REGPDATE],'')))))) AS EventDate " & _
                              "FROM tbl_IndividualRecords AS IR " & _
                              "INNER JOIN ((tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID = STFL.FamilyRecordID) " & _
                              "INNER JOIN tbl_PersonalName AS PN ON STFL.IndividualRecordID = PN.IndividualRecordID) ON IR.IndividualRecordID = PN.IndividualRecordID " & _
                              "WHERE (((IR.BIRTDATE)<>'') AND ((IIf([MARRDATE]<>'',[MARRDATE],IIf([LVINDATE]<>'',[LVINDATE],IIf([FRNDDATE]<>'',[FRNDDATE],IIf([OTRMDATE]<>'',[OTRMDATE],IIf([UNKMDATE]<>'',[UNKMDATE],IIf([REGPDATE]<>'',[REGPDATE],'')))))))<>'') AND ((IR.Del)=False) AND ((FR.Del)=False) AND ((STFL.Del)=False) AND ((PN.isDefault)=True)) "


                    dtValidation = ExecuteDataTable(stQuery)

                    dtBirthDeath = New DataTable("Validation")
                    dtBirthDeath.Columns.Add("Description", GetType(System.String))
                    dtBirthDeath.Columns.Add("Name", GetType(System.String))
                    dtBirthDeath.Columns.Add("EventDate", GetType(System.String))

                    For i = 0 To dtValidation.Rows.Count - 1

                        iMarrYears = Val(DateFormater.GetAge2(dtValidation.Rows(i).Item("Description"), dtValidation.Rows(i).Item("EventDate")))  ' Getting Years

                        ' Age greater than limit lists the person. With a limit of 50, a union at
                        ' 51 is listed and one at 50 is not.
                        If iMarrYears > iYears Then

                            drValidation = dtBirthDeath.NewRow
                            drValidation.Item("Description") = chkPersonMarried.Text & " " & iYears
                            drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                            drValidation.Item("EventDate") = stPeriodName & ":   " & iMarrYears
                            dtBirthDeath.Rows.Add(drValidation)

                        End If
                    Next

                    If dsValidation.Tables.Count = 0 Then
                        dsValidation.Tables.Add(dtBirthDeath)
                        'end    ----------------------------------------------------------------------------------
                    Else
                        dsValidation.Merge(dtBirthDeath, False, MissingSchemaAction.Add)

                    End If

                Catch Err As Exception
                    ErrorLog.Log(Err)
                Finally
                    If Not dtBirthDeath Is Nothing Then dtBirthDeath.Dispose()
                    dtBirthDeath = Nothing
                End Try

            End If
            '#--------------------end------------------------------------------------------------------------#

            '#-------------No children under the age -------------------------------------------------------#
            If chkPersonNotHaveChildrenB4.Checked = True Then

                iYears = Val(txtPersonNotHaveChildrenB4.Text)

                ' Same Try pattern as the sections above: a failure is logged, the table is
                ' released, and the next check runs.
                Try

                    ' The query joins every child link of the person's families. DISTINCT
                    ' collapses the repeated rows that a spouse in a family with several
                    ' children would otherwise yield.
                    stQuery = "SELECT DISTINCT IR.BIRTDATE AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, " & _
                              "IIf(DeatDate<>'',DeatDate,IIf(BURIDATE<>'',BURIDATE,'')) AS EventDate " & _
                              "FROM tbl_IndividualRecords AS IR " & _
                              "INNER JOIN (tbl_PersonalName AS PN " & _
                              "INNER JOIN (tbl_ChildToFamilyLink AS CTFL INNER JOIN tbl_SpouseToFamilyLink AS STFL ON CTFL.FamilyRecordID = STFL.FamilyRecordID) " & _
                              "ON PN.IndividualRecordID = STFL.IndividualRecordID) ON IR.IndividualRecordID = PN.IndividualRecordID " & _
                              "WHERE (((IR.BIRTDATE)<>'') AND ((IR.Del)=False) AND ((PN.isDefault)=True) AND ((CTFL.Del)=False) AND ((STFL.Del)=False))"

                    dtValidation = ExecuteDataTable(stQuery)


                    dtBirthDeath = New DataTable("Validation")
                    dtBirthDeath.Columns.Add("Description", GetType(System.String))
                    dtBirthDeath.Columns.Add("Name", GetType(System.String))
                    dtBirthDeath.Columns.Add("EventDate", GetType(System.String))

                    For i = 0 To dtValidation.Rows.Count - 1

                        ' The age compared runs from birth to the death or burial value chosen by
                        ' the query. Only people with at least one live child link in a family
                        ' where they are a spouse reach this loop.
                        iMarrYears = Val(DateFormater.GetAge2(dtValidation.Rows(i).Item("Description"), dtValidation.Rows(i).Item("EventDate")))  ' Getting Years

                        ' Limit greater than age lists the person. With a limit of 20, an age of
                        ' 18 is listed.
                        If iYears > iMarrYears Then

                            drValidation = dtBirthDeath.NewRow
                            drValidation.Item("Description") = chkPersonNotHaveChildrenB4.Text & " " & iYears
                            drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                            drValidation.Item("EventDate") = stPeriodName & ":   " & iMarrYears

                            dtBirthDeath.Rows.Add(drValidation)

                        End If
                    Next

                    If dsValidation.Tables.Count = 0 Then
                        dsValidation.Tables.Add(dtBirthDeath)

                        'end    ----------------------------------------------------------------------------------
                    Else

                        dsValidation.Merge(dtBirthDeath, False, MissingSchemaAction.Add)

                    End If

                Catch Err As Exception
                    ErrorLog.Log(Err)

                Finally
                    If Not dtBirthDeath Is Nothing Then dtBirthDeath.Dispose()
                    dtBirthDeath = Nothing
                End Try

            End If
            '#------------end-----------------------------------------------------------------------------#

            '#----------------check for children after age--------------------------------------------------#
            If chkPersonNotHaveChildrenAfter.Checked = True Then

                iYears = Val(txtPersonNotHaveChildrenAfter.Text)


                Try

                    ' Same query as the previous section: people with a live child link, with
                    ' their birth date and their death or burial date.
                    stQuery = "SELECT DISTINCT IR.BIRTDATE AS Description, PN.Surname+', '+PN.GivenName+' ( '+Trim(PN.IndividualRecordID)+')' AS Name, " & _
                              "IIf(DeatDate<>'',DeatDate,IIf(BURIDATE<>'',BURIDATE,'')) AS EventDate " & _
                              "FROM tbl_IndividualRecords AS IR " & _
                              "INNER JOIN (tbl_PersonalName AS PN " & _
                              "INNER JOIN (tbl_ChildToFamilyLink AS CTFL INNER JOIN tbl_SpouseToFamilyLink AS STFL ON CTFL.FamilyRecordID = STFL.FamilyRecordID) " & _
                              "ON PN.IndividualRecordID = STFL.IndividualRecordID) ON IR.IndividualRecordID = PN.IndividualRecordID " & _
                              "WHERE (((IR.BIRTDATE)<>'') AND ((IR.Del)=False) AND ((PN.isDefault)=True) AND ((CTFL.Del)=False) AND ((STFL.Del)=False))"

                    dtValidation = ExecuteDataTable(stQuery)


                    dtBirthDeath = New DataTable("Validation")
                    dtBirthDeath.Columns.Add("Description", GetType(System.String))
                    dtBirthDeath.Columns.Add("Name", GetType(System.String))
                    dtBirthDeath.Columns.Add("EventDate", GetType(System.String))

                    For i = 0 To dtValidation.Rows.Count - 1

                        iMarrYears = Val(DateFormater.GetAge2(dtValidation.Rows(i).Item("Description"), dtValidation.Rows(i).Item("EventDate")))  ' Getting Years

                        ' Age greater than limit lists the person. With a limit of 60, an age of
                        ' 65 is listed and an age of 60 is not.
                        If iMarrYears > iYears Then

                            drValidation = dtBirthDeath.NewRow
                            drValidation.Item("Description") = chkPersonNotHaveChildrenAfter.Text & " " & iYears
                            drValidation.Item("Name") = dtValidation.Rows(i).Item("Name")
                            drValidation.Item("EventDate") = stPeriodName & ":   " & iMarrYears

                            dtBirthDeath.Rows.Add(drValidation)

                        End If
                    Next

                    If dsValidation.Tables.Count = 0 Then
                        dsValidation.Tables.Add(dtBirthDeath)


                        'end    ----------------------------------------------------------------------------------
                    Else

                        dsValidation.Merge(dtBirthDeath, False, MissingSchemaAction.Add)

                    End If

                Catch Err As Exception
                    ErrorLog.Log(Err)
                Finally
                    If Not dtBirthDeath Is Nothing Then dtBirthDeath.Dispose()
                    dtBirthDeath = Nothing
                End Try

            End If
            '#----------------------end--------------------------------------------------------------------#


            MsgBox(stUpdated, MsgBoxStyle.Information)


            ' stUpdated has already been shown, whatever the checks found. With no check enabled
            ' the dataset has no table, so only that message appears and the form stays open.
            If dsValidation.Tables.Count > 0 Then

                Dim frm As New frmReportPreview
                Dim cryRpt As New rptValidation

                ' Only Tables(0) is handed to the report. Every section merged into it, so it
                ' holds all the result rows.
                cryRpt.SetDataSource(dsValidation.Tables(0))

                cryRpt.Refresh()

                Dim stTitle As String
                ' The title is the localized data_validation text, passed to the report through
                ' its Lang parameter.
                stTitle = LangConvert("data_validation")
                LoadMultilingualReport(cryRpt, stTitle)

                frm.crviewer.ReportSource = cryRpt
                frm.crviewer.Refresh()
                ' The preview is shown modally. The viewer form and the report are disposed once
                ' it closes, and then this form closes too.
                frm.ShowDialog()
                frm.Dispose()
                cryRpt.Dispose()
                Me.Close()

            End If

        Catch Err As Exception
            ErrorLog.Log(Err)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Localizes the captions first, then attaches the numeric filter to the text boxes, then loads
    ''' the saved settings. Setting each Checked value raises that box's CheckedChanged handler,
    ''' which enables or disables the matching text box to agree with the saved choice.
    ''' </summary>
    Private Sub frmValidation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'assign the language settings to the form
        langSettings()

        Dim ctrl As Control
        ' Only text boxes placed directly in XpCaptionPane1 get the filter. A text box nested
        ' inside another container in the pane would not.
        For Each ctrl In XpCaptionPane1.Controls
            If TypeOf ctrl Is TextBox Then
                AddHandler CType(ctrl, TextBox).TextChanged, AddressOf txt_TextChanged

            End If

        Next

        ' The saved True or False text is assigned straight to Checked and converted at run time.
        ' The keys must match those written in btnOk_Click.
        chkDateFormat.Checked = validation("Date_Format")
        chkEventSequence.Checked = validation("Events_Sequence")
        chkMarriagesSequence.Checked = validation("Marriages_Sequence")
        chkPersonsPictures.Checked = validation("Persons_Pictures")
        chkFamilysPictures.Checked = validation("Familys_Pictures")
        chkDivorceDate.Checked = validation("Divorce_Date")
        chkChildrensSequence.Checked = validation("Childrens_Sequence")
        chkUnconntectedPersons.Checked = validation("Unconntected_Persons")

        chkPersonAge.Checked = validation("Person_Age")
        chkPersonNotMarried.Checked = validation("Person_Not_Married")
        chkPersonMarried.Checked = validation("Person_Married")
        chkPersonNotHaveChildrenB4.Checked = validation("Person_Not_Have_ChildrenB4")
        chkPersonHaveChildrenB4.Checked = validation("Person_Have_ChildrenB4")
        chkPersonNotHaveChildrenAfter.Checked = validation("Person_Not_Have_ChildrenAfter")
        chkPersonHaveChildrenAfter.Checked = validation("Person_Have_ChildrenAfter")

        ' Limits are loaded whether or not their switch is on. An unchecked rule was saved with an
        ' empty limit.
        txtPersonAge.Text = validation("Age")
        txtPersonNotMarried.Text = validation("Not_Married")
        txtPersonMarried.Text = validation("Married")
        txtPersonNotHaveChildrenB4.Text = validation("Not_Have_ChildrenB4")
        txtPersonHaveChildrenB4.Text = validation("Have_ChildrenB4")
        txtPersonNotHaveChildrenAfter.Text = validation("Not_Have_ChildrenAfter")
        txtPersonHaveChildrenAfter.Text = validation("Have_ChildrenAfter")

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by all text boxes in the pane. Any text that IsNumeric rejects is wiped whole, so
    ''' typing a letter after 12 empties the box instead of dropping only the letter. sender is read
    ''' late bound through its text property.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not (IsNumeric(sender.text)) Then
            sender.text = ""
        End If

    End Sub

    ''' <summary>
    ''' Reads the language and family settings into shared state, then sets every caption and
    ''' message. It runs before the saved values are loaded, and btnOk_Click later reads lang and
    ''' the check box captions set here.
    ''' </summary>
    Private Sub langSettings()
        Try

            ' lang is used by every language.d call in this form, so it must be set before any
            ' caption lookup below.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            Me.Text = language.d(lang, langType.app, "validation_rules", False)
            XpCaptionPane1.CaptionText = language.d(lang, langType.app, "details", False)

            'controls
            chkDateFormat.Text = language.d(lang, langType.app, "date_format_for_person", False)
            ' The check box captions also serve as row text: several sections in btnOk_Click copy
            ' them into the Description column.
            chkEventSequence.Text = language.d(lang, langType.app, "proper_sequence", False)
            chkMarriagesSequence.Text = language.d(lang, langType.app, "sequence_of_multiple", False)
            chkPersonsPictures.Text = language.d(lang, langType.app, "existence_of_persons", False)
            chkFamilysPictures.Text = language.d(lang, langType.app, "existence_of_familys", False)
            chkDivorceDate.Text = language.d(lang, langType.app, "divorce_data", False)
            chkChildrensSequence.Text = language.d(lang, langType.app, "sequence_of_childrens", False)
            chkUnconntectedPersons.Text = language.d(lang, langType.app, "unconnected_person", False)

            chkPersonAge.Text = language.d(lang, langType.app, "person_age", False)
            chkPersonNotMarried.Text = language.d(lang, langType.app, "person_not_married_before", False)
            chkPersonMarried.Text = language.d(lang, langType.app, "person_married_before", False)
            chkPersonNotHaveChildrenB4.Text = language.d(lang, langType.app, "person_not_have_children_before", False)
            chkPersonHaveChildrenB4.Text = language.d(lang, langType.app, "person_have_children_before", False)
            chkPersonNotHaveChildrenAfter.Text = language.d(lang, langType.app, "person_not_have_children_after", False)
            chkPersonHaveChildrenAfter.Text = language.d(lang, langType.app, "person_have_children_after", False)


            btnOk.Text = language.d(lang, langType.app, "ok", False)
            btnCancel.Text = language.d(lang, langType.app, "close", False)

            ' Message texts come from the err group rather than the app group.
            stValidation = language.d(lang, langType.err, "validation_entry", False)
            stUpdated = language.d(lang, langType.err, "updated", False)

        Catch Err As Exception
            ' An error is only logged, and any caption not yet set keeps its earlier text.
            ErrorLog.Log(Err)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the text box usable only while its rule is checked. btnOk_Click relies on this when it
    ''' saves a limit only for an enabled box. The six handlers below follow the same pattern for
    ''' their own pair.
    ''' </summary>
    Private Sub chkPersonAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonAge.CheckedChanged

        If chkPersonAge.CheckState = CheckState.Checked Then
            txtPersonAge.Enabled = True
        Else
            txtPersonAge.Enabled = False
        End If

    End Sub

    Private Sub chkPersonNotMarried_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonNotMarried.CheckedChanged
        If chkPersonNotMarried.CheckState = CheckState.Checked Then
            txtPersonNotMarried.Enabled = True
        Else
            txtPersonNotMarried.Enabled = False
        End If
    End Sub

    Private Sub chkPersonMarried_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonMarried.CheckedChanged
        If chkPersonMarried.CheckState = CheckState.Checked Then
            txtPersonMarried.Enabled = True
        Else
            txtPersonMarried.Enabled = False
        End If

    End Sub

    Private Sub chkPersonNotHaveChildrenB4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonNotHaveChildrenB4.CheckedChanged
        If chkPersonNotHaveChildrenB4.CheckState = CheckState.Checked Then
            txtPersonNotHaveChildrenB4.Enabled = True
        Else
            txtPersonNotHaveChildrenB4.Enabled = False
        End If

    End Sub

    Private Sub chkPersonHaveChildrenB4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonHaveChildrenB4.CheckedChanged
        If chkPersonHaveChildrenB4.CheckState = CheckState.Checked Then
            txtPersonHaveChildrenB4.Enabled = True
        Else
            txtPersonHaveChildrenB4.Enabled = False
        End If

    End Sub

    Private Sub chkPersonNotHaveChildrenAfter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonNotHaveChildrenAfter.CheckedChanged
        If chkPersonNotHaveChildrenAfter.CheckState = CheckState.Checked Then
            txtPersonNotHaveChildrenAfter.Enabled = True
        Else
            txtPersonNotHaveChildrenAfter.Enabled = False
        End If

    End Sub

    Private Sub chkPersonHaveChildrenAfter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPersonHaveChildrenAfter.CheckedChanged
        If chkPersonHaveChildrenAfter.CheckState = CheckState.Checked Then
            txtPersonHaveChildrenAfter.Enabled = True
        Else
            txtPersonHaveChildrenAfter.Enabled = False
        End If

    End Sub

    Public Sub ExecuteDataset(ByVal SQLStatement As String)

    End Sub

    ''' <summary>
    ''' Returns True when any two readable dates break the order birth, christening, death, burial.
    ''' A date is kept only if IsDate accepts it as given or after getEventDate rewrites it. iCount
    ''' counts the kept dates, and fewer than two means there is nothing to compare.
    ''' </summary>
    Private Function ErrorArragement(ByVal stBirth As String, ByVal stChristening As String, ByVal stDeath As String, _
                                     ByVal stBurial As String) As Boolean
        Try
            Dim iCount As Short


            If stBirth <> "" Then
                'checks if string can convert to date()
                If Not IsDate(stBirth) Then
                    'replaces "JAN" with "01" i.e numerical value. This is done to check the date factor in the string.
                    stBirth = DateFormater.getEventDate(stBirth)
                    'check state, if true assigns empty string
                    If Not IsDate(stBirth) Then
                        stBirth = ""
                    Else
                        iCount += 1
                    End If
                Else
                    iCount += 1
                End If
            End If

            'checks if string can convert to date()
            If stChristening <> "" Then
                If Not IsDate(stChristening) Then
                    'replaces "JAN" with "01" i.e numerical value. This is done to check the date factor in the string.
                    stChristening = DateFormater.getEventDate(stChristening)
                    'check state, if true assigns empty string
                    If Not IsDate(stChristening) Then
                        stChristening = ""
                    Else
                        iCount += 1
                    End If
                Else
                    iCount += 1
                End If
            End If

            'checks if string can convert to date()
            If stDeath <> "" Then
                If Not IsDate(stDeath) Then
                    'replaces "JAN" with "01" i.e numerical value. This is done to check the date factor in the string.
                    stDeath = DateFormater.getEventDate(stDeath)
                    'check state, if true assigns empty string
                    If Not IsDate(stDeath) Then
                        stDeath = ""
                    Else
                        iCount += 1
                    End If
                Else
                    iCount += 1
                End If
            End If

            'checks if string can convert to date()
            If stBurial <> "" Then
                If Not IsDate(stBurial) Then
                    'replaces "JAN" with "01" i.e numerical value. This is done to check the date factor in the string.
                    stBurial = DateFormater.getEventDate(stBurial)
                    'check state, if true assigns empty string
                    If Not IsDate(stBurial) Then
                        stBurial = ""
                    Else
                        iCount += 1
                    End If
                Else
                    iCount += 1
                End If
            End If


            ' Pairs are tested in a fixed order, and the first pair where the earlier event has
            ' the later date returns True. Example: a christening after death with no birth
            ' returns True at the christening and death test. Equal dates never count.
            If iCount > 1 Then

                If stBirth <> "" And stChristening <> "" Then
                    If CDate(stBirth) > CDate(stChristening) Then ErrorArragement = True : Exit Function
                End If

                If stBirth <> "" And stDeath <> "" Then
                    If CDate(stBirth) > CDate(stDeath) Then ErrorArragement = True : Exit Function
                End If

                If stBirth <> "" And stBurial <> "" Then
                    If CDate(stBirth) > CDate(stBurial) Then ErrorArragement = True : Exit Function
                End If
                If stChristening <> "" And stDeath <> "" Then
                    If CDate(stChristening) > CDate(stDeath) Then ErrorArragement = True : Exit Function
                End If
                If stChristening <> "" And stBurial <> "" Then
                    If CDate(stChristening) > CDate(stBurial) Then ErrorArragement = True : Exit Function
                End If
                If stDeath <> "" And stBurial <> "" Then
                    If CDate(stDeath) > CDate(stBurial) Then ErrorArragement = True : Exit Function
                End If

            End If

            ErrorArragement = False

        Catch Err As Exception
            ' After an exception is logged the result stays False, the default for a Boolean
            ' function that is never assigned.
            ErrorLog.Log(Err)
        End Try
    End Function

    ''' <summary>
    ''' Puts sValue into the report's Lang parameter as a single discrete value. crReportdocument is
    ''' typed Object, so DataDefinition is resolved late bound. If the report has no parameter named
    ''' Lang, the error is only logged.
    ''' </summary>
    Private Function LoadMultilingualReport(ByVal crReportdocument As Object, ByVal sValue As String)
        Try
            With CType(crReportdocument.DataDefinition.ParameterFields, CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions)
                With .Item("Lang")

                    ' add the meta-data to the parameter(s) collection
                    Dim valuesCollection As CrystalDecisions.Shared.ParameterValues
                    ' Values already in the collection stay there; the new value is added to them
                    ' before the collection is applied.
                    valuesCollection = .CurrentValues
                    Dim discreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue

                    discreteValue.Value = sValue
                    valuesCollection.Add(discreteValue)

                    ' once done, apply the updated collection of values to the report
                    .ApplyCurrentValues(valuesCollection)
                End With
            End With
        Catch Err As Exception
            ErrorLog.Log(Err)
        End Try
    End Function

    ''' <summary>
    ''' Shorthand for an app-group text lookup in the current language.
    ''' </summary>
    Private Function LangConvert(ByVal sTag As String) As String
        Return language.d(lang, langType.app, sTag, False)
    End Function
   
End Class

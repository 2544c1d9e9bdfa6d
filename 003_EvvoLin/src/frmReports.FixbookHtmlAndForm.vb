' Drives the reports form: it loads localized captions and the person list, swaps option panels as
' the report radio buttons change, and sends the Show Printouts button to the chosen report
' routine. btnShowPrintOuts rebuilds the shared DT tables first. The chosen routine then fills its
' own table, with InsertToTable routing each person to a populate method per table. For the
' Fixbook report that method is GenerateData, which adds one DTFixbook row per top-level person
' and calls itself once per child to build an HTML fragment. Class fields carry state between
' these calls: bol blocks the radio handler until Load has finished, sChild collects child HTML
' and must be empty before a Fixbook run, and ImgSel and ImgiCount number the entries.
Imports EvvoLin.language
Imports EvvoLin.languageDefault
Imports Telerik.WinControls.UI
Imports EvvoLin.businessDB
Imports System.ComponentModel
Imports System.Data
Imports EvvoLin.GlobalData


Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one Fixbook row for IndividualID and adds it to DTFixbook; with Getchild True it
    ''' instead returns an HTML fragment for a child and adds no row. A top-level call leaves the
    ''' return value unset, so its result is the added row. Exceptions are logged and swallowed, so
    ''' an error before Rows.Add means no row is added for that person.
    ''' </summary>
    Private Function GenerateData(ByVal IndividualID As Integer, ByVal LevelID As Integer, Optional ByVal Getchild As Boolean = False, Optional ByVal Firstchild As Boolean = False) As String
        Dim IndvDetails As String = ""
        Dim sImgChildResultHtml As String
        Dim SpouseInfo As String = ""
        Dim SpouseDetails As String = ""
        Dim DrIndi As DataRow
        Dim DrSpouse As DataRow
        Dim DrParent As DataRow
        Dim DrMomDad As DataRow
        Dim DrImgNotes As DataRow
        Dim rowIndex As System.Data.DataRow
        Dim bol As Boolean
        Dim DrChild As DataRow
        Try
            If DTFixbook Is Nothing Then 'Condition Happen when click directly Fix option 
                FixbookPrintout(IndividualID)
            End If
            rowIndex = DTFixbook.NewRow

            For Each DrIndi In DTIndividual.Select("IndividualRecordID=" & IndividualID)

                If Getchild = False Then
                    ' Top-level entries are numbered by the class counter ImgSel, so the third
                    ' person gets "3)". ImgiCount is reset to 97 so that this person's children
                    ' are lettered from Chr(97), "a)".
                    ImgSel += 1
                    rowIndex("RefID") = ImgSel & ")"
                    ImgiCount = 97

                Else
                    ' A child takes the current letter; the parent call advances ImgiCount after
                    ' each child, so the second child gets "b)".
                    rowIndex("RefID") = Chr(ImgiCount) & ")"
                End If

                rowIndex("IndividualID") = DrIndi("IndividualRecordID")
                rowIndex("Givenname") = DrIndi("Givenname")
                rowIndex("Surname") = DrIndi("Surname")
                rowIndex("LevelID") = LevelID
                ' Single-space placeholders; any column not filled later keeps one.
                rowIndex("IndividualData") = " "
                rowIndex("SpouseID") = " "
                rowIndex("SpouseData") = " "
                rowIndex("IndividualNotes") = " "
                rowIndex("sChild") = ""

                For Each dr As DataRow In DTIndividual.Select("IndividualRecordID=" & IndividualID)
                    ' The birth date is stored as a WfDate carrying the user's dateformat setting,
                    ' not as the raw value.
                    Dim BirthDate As WfComps.WfDate
                    BirthDate = New WfComps.WfDate
                    BirthDate.dateformat = appSettings.f("dateformat").ToString()
                    BirthDate.Value = dr("BirthDate")
                    rowIndex("_BirtDate") = BirthDate

                Next
                ' sPersonName is a class field, set only while it is still empty, so later rows,
                ' children included, do not overwrite it.
                If sPersonName = "" Then
                    sPersonName = DrIndi("Givenname") & " " & DrIndi("Surname")
                End If

                ' Starts with a space. With no events it stays at length 1, the trimming below is
                ' skipped and IndividualData keeps its placeholder.
                IndvDetails = " "
                For Each dr As DataRow In DTEvent.Select("IndividualID=" & IndividualID)
                    IndvDetails = IndvDetails & dr("Symbol") & " " & dr("EventDate") & ", "
                    If Not IsDBNull(dr("Address")) Then
                        IndvDetails = IndvDetails & dr("Address") & ", "
                    End If
                Next
                If IndvDetails.Length >= 2 Then
                    ' Mid starting at Length-1 yields the last two characters; when they trim to
                    ' "," the trailing ", " is cut. Example: " B 1900, " (length 9) gives
                    ' Mid(s,8,7) = ", ", so IndividualData becomes " B 1900". The Else branch
                    ' leaves IndividualData at its placeholder.
                    If CStr(Mid(IndvDetails, IndvDetails.Length - 1, IndvDetails.Length - 2)).Trim = "," Then
                        rowIndex("IndividualData") = Mid(IndvDetails, 1, IndvDetails.Length - 2)
                    Else
                        IndvDetails = Mid(IndvDetails, 1, IndvDetails.Length)
                    End If
                End If
                IndvDetails = ""
                'GET Spouse
                For Each DrSpouse In DTFam.Select("IndividualRecordID=" & IndividualID & " and Description='Spouse'")
                    ' With several spouses, SpouseID keeps the last LinkID, while SpouseInfo and
                    ' SpouseDetails collect every spouse.
                    rowIndex("SpouseID") = DrSpouse("LinkID")
                    ' Each spouse opens a " ( " here in SpouseName; the matching ")" is appended
                    ' to that spouse's text in the separate SpouseData column below.
                    SpouseInfo = SpouseInfo & " ( "
                    SpouseInfo = SpouseInfo & "<b>" & DrSpouse("Givenname") & " " & DrSpouse("Surname") & " #" & DrSpouse("LinkID") & " </b> "
                    IndvDetails = " "
                    For Each Spouselist In DTEvent.Select("IndividualID=" & DrSpouse("LinkId"))
                        IndvDetails = IndvDetails & Spouselist("Symbol") & " " & Spouselist("EventDate") & ", "
                        If Not IsDBNull(Spouselist("Address")) Then
                            IndvDetails = IndvDetails & Spouselist("Address") & ", "
                        End If
                    Next
                    If IndvDetails.Length >= 2 Then
                        If CStr(Mid(IndvDetails, IndvDetails.Length - 1, IndvDetails.Length - 2)).Trim = "," Then
                            IndvDetails = Mid(IndvDetails, 1, IndvDetails.Length - 2)
                        Else
                            IndvDetails = Mid(IndvDetails, 1, IndvDetails.Length)
                        End If

                    End If


                    'SPOUSES  PARENT MOTHER
                    For Each DrMomDad In DTFam.Select("IndividualRecordID=" & DrSpouse("LinkId") & " and Description='Mother'")
                        ' The label depends on the individual's sex, not the spouse's. A Male
                        ' individual's spouse is labelled daughter_of and a Female's son_of; any
                        ' other value adds no label.
                        If (DrIndi("Sex")) = "Male" Then
                            IndvDetails = IndvDetails & "<i>(" + LangConvert("daughter_of") & " </i>"
                        End If
                        If (DrIndi("Sex")) = "Female" Then
                            IndvDetails = IndvDetails & "<i>(" + LangConvert("son_of") & " </i>"
                        End If

                        IndvDetails = IndvDetails & " <b>" & DrMomDad("Givenname") & " " & DrMomDad("Surname") & " #" & DrMomDad("LinkID") & "</b>"

                        'SPOUSE FATHER
                        For Each DrParent In DTFam.Select("IndividualRecordID=" & DrSpouse("LinkId") & " and Description='Father'")
                            ' This loop is nested inside the mother loop, so a father is written
                            ' only when the spouse has a recorded mother. It also supplies the ")"
                            ' that closes the label's "(".
                            IndvDetails = IndvDetails + " " + LangConvert("and") + " <b>" & DrParent("Givenname") & " " & DrParent("Surname") & " #" & DrParent("LinkID") & "</b>) "
                        Next
                    Next
                    If IndvDetails.Trim <> "" Then
                        ' Mid from Length-1 again yields the last two characters. When they trim
                        ' to ",", only the final character is dropped before ")" is appended;
                        ' otherwise ")" is appended directly, for example after the father's ") ".
                        If CStr(Mid(IndvDetails, IndvDetails.Length - 1, IndvDetails.Length)).Trim = "," Then
                            IndvDetails = Mid(IndvDetails, 1, IndvDetails.Length - 1) & ")"
                        Else
                            IndvDetails = Mid(IndvDetails, 1, IndvDetails.Length) & ")"
                        End If
                    End If
                    ' Appended per spouse, so several spouses follow one another in SpouseData.
                    SpouseDetails = SpouseDetails & IndvDetails
                Next
                rowIndex("SpouseName") = SpouseInfo
                rowIndex("SpouseData") = SpouseDetails

                For Each DrImgNotes In DTNotes.Select("IndividualID=" & IndividualID)
                    ' With several notes, only the last SubmitterText remains.
                    rowIndex("IndividualNotes") = DrImgNotes("SubmitterText")
                Next
                If Getchild = False Then
                    rowIndex("Type") = "Individual"
                    ' _Age is built by string concatenation, not arithmetic: LevelID, then 1 for
                    ' an individual or 2 for a child, then the birth year. LevelID 3 with year
                    ' 1900 gives "311900" here and "321900" for a child.
                    rowIndex("_Age") = LevelID & 1 & DateFormater.getYear(DrIndi("BirthDate"))
                Else
                    rowIndex("Type") = "Children"
                    rowIndex("_Age") = LevelID & 2 & DateFormater.getYear(DrIndi("BirthDate"))
                End If

                ' Covers a null SubmitterText copied above.
                If IsDBNull(rowIndex("IndividualNotes")) Then
                    rowIndex("IndividualNotes") = " "
                End If
                If Getchild = True Then
                    ' A child returns here, before Rows.Add, so children never get their own
                    ' DTFixbook row. The fragment holds the bold name and ID followed by the
                    ' child's event text.
                    sImgChildResultHtml = ("<b> " & rowIndex("Givenname") & " " & rowIndex("Surname") & " #" & Int(rowIndex("IndividualID")) & " </b> " & rowIndex("IndividualData"))
                    Return sImgChildResultHtml
                End If

            Next

            If Getchild = False Then
                ' The local bol is passed as Firstchild: False for the first child and True for
                ' each later one.
                bol = False
                DTFam.TableName = "dtfam"
                ' Get Children Details
                For Each DrChild In DTFam.Select("IndividualRecordID=" & IndividualID & " and Description='Children'", "_BirtDate")
                    ' Children are visited in _BirtDate order. Each recursive call returns its
                    ' fragment, which is appended to the class field sChild with a spacer
                    ' paragraph.
                    sChild = sChild & GenerateData(CInt(DrChild("LinkID")), LevelID, True, bol) & "<p>&nbsp;</p>"
                    ' Advances the letter so the next child gets the next RefID.
                    ImgiCount = ImgiCount + 1
                    bol = True
                Next
            End If

            If sChild <> "" Then
                ' The collected fragments are wrapped in a minimal HTML document that declares
                ' iso-8859-1. With no children, sChild keeps its "" placeholder.
                rowIndex("sChild") = "<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=iso-8859-1"">" & sChild & " </html> "
            End If

            DTFixbook.Rows.Add(rowIndex)

            rowIndex = DTFixbook.NewRow

            ' sChild is cleared after each top-level row so the next person's children are not
            ' added to this one's.
            sChild = ""

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try


    End Function
    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Order matters here. langSettings fills cboSearchFor before its SelectedIndex is set from
        ' main._SearchFor. bol turns True only after the list and report combo are filled, so
        ' radio events raised earlier are ignored.
        langSettings()

        populateIndividualRecord(Me.lstIndividual, False, True)
        PopulateReport()
        bol = True
        cmbPerson.Text = main._SearchFor
        cboSearchFor.SelectedIndex = main._SearchFor
        cmbPerson.SelectedIndex = 0
        frmPageSetup = New frmPageSetup(0)
        pnlPage.Controls.Clear()
        ' The page-setup form only carries a panel. Adding pnlPageSetup to pnlPage removes it from
        ' the form's controls, so disposing the form afterwards leaves the moved panel in use.
        pnlPage.Controls.Add(frmPageSetup.pnlPageSetup)
        frmPageSetup.Dispose()
        frmPageSetup = Nothing

    End Sub

    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        ' After disposing, frmMain's reference is cleared so the main form does not keep a
        ' disposed instance.
        If Me.frmMain.frmReports IsNot Nothing Then
            Me.frmMain.frmReports.Dispose()
            Me.frmMain.frmReports = Nothing
        End If
    End Sub

    Private Sub btnShowPrintOuts_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowPrintOuts.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            colIndividual = New Collection

            ' Every run drops the shared tables and rebuilds them from the Create routines, so a
            ' printout reflects edits made since the last run. The rebuild happens even when no
            ' option is chosen in cmbPerson.
            DTIndividual = Nothing : DTFam = Nothing : DTEvent = Nothing : DTFamEvent = Nothing : DTAttributes = Nothing : DTNotes = Nothing : DTAltNames = Nothing
            CreateDTIndividual(False)
            CreateDTFam()
            CreateDTEvent()
            CreateDTFamEvent()
            CreateDTAttributes()
            CreateNotes()
            CreateDTAltname()

            ' A negative index means nothing is chosen; the method returns without printing.
            If cmbPerson.SelectedIndex < 0 Then
                Exit Sub
            End If

            If rdbIndex.Checked = True Then 'OK
                ' Most reports receive cmbPerson.SelectedIndex + 1, the one-based number of the
                ' chosen option.
                IndexReport(cmbPerson.SelectedIndex + 1)

            ElseIf rdbList.Checked = True Then
                ListPersonalData(cmbPerson.SelectedIndex + 1, "ListPersonalData")

            ElseIf rdbPersonal.Checked = True Then 'OK
                ListPersonalData(cmbPerson.SelectedIndex + 1, "PersonalData")

            ElseIf rdbWorksheet.Checked = True Then 'OK
                PopulateWorksheet(cmbPerson.SelectedIndex + 1)

            ElseIf rdbWorksheetBlank.Checked = True Then
                Dim frmview As New frmReportPreview
                Dim rptDoc As New rptWorksheetBlank2

                ' The blank worksheet needs no person. The report is logged in, captioned and
                ' passed through PageOption, then shown modally, and the form and report are both
                ' disposed once the dialog closes.
                rptDoc = CrystalLoginInfo(rptDoc, True, Nothing) 'Start-Up Login
                WorksheetMultilingual(rptDoc, LangConvert("blank_worksheets")) 'OK


                frmview.crviewer.ReportSource = PageOption(rptDoc) 'OK
                System.Windows.Forms.Application.DoEvents()
                frmview.ShowDialog()
                frmview.Dispose()
                rptDoc.Dispose()


            ElseIf rdbPlace.Checked = True Then 'OK
                tmpAddress()

            ElseIf rdbOverview.Checked = True Then 'OK
                OverviewNames(cmbPerson.SelectedIndex + 1)
            ElseIf rdbDescendant.Checked = True Then 'Descendant Chart OK
                ' The descendant chart sets SelectedValue to 10 before DescReport runs.
                Me.cmbPerson.SelectedValue = 10
                DescReport()
            ElseIf rdbMissing.Checked = True Then 'OK
                MissingData(cmbPerson.SelectedIndex + 1)
            ElseIf rdbFamily.Checked = True Then
                FamilyGroupSelection(cmbPerson.SelectedIndex + 1) 'start from last 3rd
            ElseIf rdbShared.Checked = True Then

                'Shared data Option OK
                GenerateSharedData()
            ElseIf rdbFix.Checked = True Then
                'Fix Book OK
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                ' sChild is a class field shared with GenerateData; clearing it keeps child HTML
                ' from an earlier run out of this book. The Tag of the first selected item is
                ' passed as the person to print.
                sChild = ""
                FixbookPrintout(lstIndividual.SelectedItems(0).tag)
            ElseIf rdbRefMosaic.Checked = True Then 'Image
                GenImgData(cmbPerson.SelectedIndex + 1)
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Routes one person to the populate routine of the named report table; unlisted names do
    ''' nothing. FamilyGroup always passes 1 as its second argument, and ImageReport uses the class
    ''' counter ImgSel instead of LevelID.
    ''' </summary>
    Private Sub InsertToTable(ByVal Table As String, ByVal IndividualID As Integer, Optional ByVal LevelID As Integer = 0, Optional ByVal DescID As Integer = 0)
        'Populate All DT (tmp Tables to DataTable)
        Select Case Table

            Case "tmpIndexReport" 'OK
                GenerateIndexreportNew(IndividualID, LevelID)

            Case "tmpOverviewNames" 'OK
                GenerateName(IndividualID, LevelID)

            Case "tmpWorksheet"

                tmpPersonalData.Populate(DTIndividual, IndividualID, LevelID, False, 0)

            Case "tmpPersonalData"

                ListPersonalDataNew(IndividualID, LevelID)

            Case "tmpPersonalDataDesc"
                EvvoLin.businessDB.tmpPersonalData.Populate(DTIndividual, IndividualID, LevelID, True, DescID)

            Case "MissingData"
                PopulateMissingData(IndividualID, LevelID)

            Case "FamilyGroup"
                PopulateFamilyGroup(IndividualID, 1, LevelID)

            Case "ImageReport"
                LoadPicture(IndividualID, ImgSel)

            Case "FixBookPrintout"

                ' The return value is ignored, because a top-level GenerateData call adds its row
                ' to DTFixbook.
                GenerateData(IndividualID, LevelID, False, False)

        End Select

    End Sub

    ''' <summary>
    ''' Handles every report radio button. It first restores a common default state (combo enabled,
    ''' list visible, page setup from frmPageSetup(0)), then the branch for the checked option
    ''' overrides parts of it.
    ''' </summary>
    Private Sub rdbIndex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbIndex.CheckedChanged, rdbList.CheckedChanged, rdbPersonal.CheckedChanged, rdbWorksheet.CheckedChanged, rdbWorksheetBlank.CheckedChanged, rdbMissing.CheckedChanged, rdbDescendant.CheckedChanged, rdbFamily.CheckedChanged, rdbRefMosaic.CheckedChanged, rdbPlace.CheckedChanged, rdbOverview.CheckedChanged, rdbFix.CheckedChanged, rdbShared.CheckedChanged


        Try
            ' bol stays False until Load completes, so events raised while the form is being set
            ' up are ignored.
            If bol = False Then Exit Sub
            ' A count of 2 matches the two-item list that the Fixbook branch below leaves in
            ' cmbPerson. PopulateReport rebuilds it so other reports see their full list again.
            If cmbPerson.Items.Count = 2 Then PopulateReport()
            pnlPersonalDetail.Controls.Clear()

            cmbPerson.Enabled = True
            ' This reset runs before the branches, so an index chosen below is kept.
            cmbPerson.SelectedIndex = 0
            TabControlPerson.Enabled = True
            lstIndividual.Visible = True
            tabPerson.Enabled = True
            frmPageSetup = New frmPageSetup(0)
            pnlPage.Controls.Clear()
            pnlPage.Controls.Add(frmPageSetup.pnlPageSetup)
            frmPageSetup.Dispose()

            If rdbList.Checked = True Then
                ' Each option panel is taken from a short-lived form, which is disposed once its
                ' panel has moved into pnlPersonalDetail.
                Dim frm As New frmListPD
                pnlPersonalDetail.Controls.Add(frm.pnlList)
                frm.Dispose()
            ElseIf rdbPersonal.Checked = True Then
                Dim frm As New frmListPD
                pnlPersonalDetail.Controls.Add(frm.pnlList)
                frm.Dispose()
            ElseIf rdbWorksheetBlank.Checked = True Then
                cmbPerson.Enabled = False
                tabPerson.Enabled = False
            ElseIf rdbPlace.Checked = True Then

                ' The place report hides the person list and fixes the combo at index 1.
                lstIndividual.Visible = False
                cmbPerson.SelectedIndex = 1
                cmbPerson.Enabled = False
                Dim frm As New frmOverviewNames
                pnlPersonalDetail.Controls.Add(frm.pnlOverview)
                frm.Dispose()
                tabPerson.Enabled = False
                frmPageSetup = New frmPageSetup(1)
                pnlPage.Controls.Clear()
                pnlPage.Controls.Add(frmPageSetup.pnlPageSetup)
                frmPageSetup.Dispose()
            ElseIf rdbOverview.Checked = True Then
                Dim frm As New frmOverviewNames
                pnlPersonalDetail.Controls.Add(frm.pnlOverview)
                frm.Dispose()
                cmbPerson.SelectedIndex = 1
            ElseIf rdbDescendant.Checked = True Then 'Descendant Chart
                cmbPerson.SelectedIndex = 4
                cmbPerson.Enabled = False
                Dim frm As New frmListPD
                pnlPersonalDetail.Controls.Add(frm.pnlList)
                frm.Dispose()
                frmPageSetup = New frmPageSetup(1)
                pnlPage.Controls.Clear()
                pnlPage.Controls.Add(frmPageSetup.pnlPageSetup)
                frmPageSetup.Dispose()
            ElseIf rdbShared.Checked = True Then

                'Shared data Option
                Dim frm As New frmSharedOption
                cmbPerson.SelectedIndex = 1
                cmbPerson.Enabled = False
                pnlPersonalDetail.Controls.Add(frm.pnlSharedOption)
                frm.Dispose()
                frmPageSetup = New frmPageSetup(1)
                pnlPage.Controls.Clear()
                pnlPage.Controls.Add(frmPageSetup.pnlPageSetup)
                frmPageSetup.Dispose()

            ElseIf rdbRefMosaic.Checked = True Then

                Dim frm As New frmImgOption
                pnlPersonalDetail.Controls.Add(frm.pnlimg)
                frm.Dispose()
                frmPageSetup = New frmPageSetup(1)
                pnlPage.Controls.Clear()
                pnlPage.Controls.Add(frmPageSetup.pnlPageSetup)
                frmPageSetup.Dispose()
            ElseIf rdbFix.Checked = True Then 'fixbook

                ' The Fixbook option replaces the combo's items with two localized choices.
                cmbPerson.Items.Clear()
                cmbPerson.Items.Add(LangConvert("ancestor_person"))
                cmbPerson.Items.Add(LangConvert("Descendant"))
                cmbPerson.SelectedIndex = 0
            ElseIf rdbFamily.Checked = True Then
                frmPageSetup = New frmPageSetup(1)
                pnlPage.Controls.Clear()
                pnlPage.Controls.Add(frmPageSetup.pnlPageSetup)
                frmPageSetup.Dispose()
            Else

                ' Options with no extra settings (index, worksheet, missing data) show the
                ' no_option message label.
                pnlPersonalDetail.Controls.Add(lblmsg)
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

  
    Private Sub txtSearchString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchString.TextChanged
        ' Runs on every keystroke. The chosen search field index and text are written to main's
        ' shared fields, and then the list is rebuilt.
        main._SearchFor = cboSearchFor.SelectedIndex
        main._SearchString = txtSearchString.Text
        populateIndividualRecord(Me.lstIndividual, False, True)
    End Sub

    Private Sub frmReports_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Disposes each shared table that exists. All table fields, DTAddress included, are then
        ' set to Nothing; DTAddress is released without Dispose.
        If DTIndividual IsNot Nothing Then
            DTIndividual.Dispose()
        End If
        If DTFam IsNot Nothing Then
            DTFam.Dispose()
        End If
        If DTList IsNot Nothing Then
            DTList.Dispose()
        End If
        If DTEvent IsNot Nothing Then
            DTEvent.Dispose()
        End If
        If DTAttributes IsNot Nothing Then
            DTAttributes.Dispose()

        End If
        If DTNotes IsNot Nothing Then
            DTNotes.Dispose()
        End If
        If DTAltNames IsNot Nothing Then
            DTAltNames.Dispose()
        End If
        DTIndex.Dispose()
        DTIndividual = Nothing
        DTFam = Nothing
        DTList = Nothing
        DTEvent = Nothing
        DTAttributes = Nothing
        DTNotes = Nothing
        DTAltNames = Nothing
        DTIndex = Nothing
        DTAddress = Nothing

        ' The controls are cleared before the form disposes itself.
        Me.Controls.Clear()
        Me.Dispose()
    End Sub
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The lang stored here is also what LangConvert reads, so this method must run before
            ' any LangConvert call.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            btnShowPrintOuts.Text = d(lang, langType.app, "show_printouts", False)
            btnClose.Text = d(lang, langType.app, "close", False)

            XpCaptionPane1.CaptionText = d(lang, langType.app, "report_printouts", False)
            XpCaptionPane2.CaptionText = d(lang, langType.app, "report_type_layout", False)

            rdbIndex.Text = d(lang, langType.app, "index_of_person", False)
            rdbList.Text = d(lang, langType.app, "list_of_person-data", False)
            rdbPersonal.Text = d(lang, langType.app, "person_data", False)
            rdbWorksheet.Text = d(lang, langType.app, "worksheet_of_persons", False)
            rdbWorksheetBlank.Text = d(lang, langType.app, "blank_worksheets", False)
            rdbMissing.Text = d(lang, langType.app, "missing_data", False)
            rdbDescendant.Text = d(lang, langType.app, "descendant_chart", False)
            rdbFamily.Text = d(lang, langType.app, "family_group", False)
            rdbRefMosaic.Text = d(lang, langType.app, "ref_mosaic", False)
            rdbPlace.Text = d(lang, langType.app, "place_to_person", False)
            rdbOverview.Text = d(lang, langType.app, "overview_of_names", False)
            rdbFix.Text = d(lang, langType.app, "fix_book", False)
            rdbShared.Text = d(lang, langType.app, "master_source_definition", False)

            tabPerson.Text = d(lang, langType.app, "person", False)
            tabPersonalDetail.Text = d(lang, langType.app, "personal_details", False)
            tabPage.Text = d(lang, langType.app, "page_setup", False)
            Label1.Text = d(lang, langType.app, "search_for", False) & ":"
            lblmsg.Text = d(lang, langType.app, "no_option", False)
            lstIndividual.Columns("colID").Text = d(lang, langType.app, "id", False)
            lstIndividual.Columns("colGivenName").Text = d(lang, langType.app, "given_name", False)
            lstIndividual.Columns("colSurname").Text = d(lang, langType.app, "surname", False)
            lstIndividual.Columns("colBirthDate").Text = d(lang, langType.app, "birth_date", False)
            lstIndividual.Columns("colDeathDate").Text = d(lang, langType.app, "death_date", False)
            ' Items go in the order id, given name, surname. main._SearchFor is used as an index
            ' into this list, so the order must match.
            cboSearchFor.Items.Clear()
            cboSearchFor.Items.Add(d(lang, langType.app, "id", False))
            cboSearchFor.Items.Add(d(lang, langType.app, "given_name", False))
            cboSearchFor.Items.Add(d(lang, langType.app, "Surname", False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Finally restores the cursor even when a lookup throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a tag in the app section for the current lang, which langSettings sets.
    ''' </summary>
    Private Function LangConvert(ByVal sTag As String) As String
        Return language.d(lang, langType.app, sTag, False)

    End Function

End Class

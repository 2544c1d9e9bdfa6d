' Builds Crystal report previews over genealogy data and shows each one modally in
' frmReportPreview, with captions translated through LangConvert. ReportBind is the shared path
' for the worksheet, index, name-overview and address reports: IndexReportBind, OverviewBind and
' BindAddress only choose the SQL and a report key before calling it. OverviewBind first runs
' OverviewSubBind, which merges rows with the same given name and surname in tmpOverviewNames
' before they are queried. ListPersonalData, GenerateIndividualReport and DescReport work
' differently: they rebuild the shared DTList table, fill it through helpers such as
' ListPersonalDataNew or GenDescReport and GetDesc, and bind that table directly. The shared
' sTitle and sPersonName values feed the report titles, so they must be set before the caption
' strings are built.
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills a DataSet from strSQL over the connection returned by OleDbProvider, using a table
    ''' name chosen for each report key. It then binds the DataSet, sets captions and shows the
    ''' preview modally. An unrecognised rptCrystal key fills nothing and shows an empty preview.
    ''' Exceptions are logged and not rethrown, and the Finally block disposes the preview, both
    ''' report documents, the DataSet and the adapter on every path.
    ''' </summary>
    Private Sub ReportBind(ByVal strSQL As String, ByVal rptCrystal As String)
        Dim objreader As OleDb.OleDbDataAdapter
        Dim objset As DataSet
        Dim Report As frmReportPreview = New frmReportPreview
        objreader = New OleDb.OleDbDataAdapter
        objreader = New OleDb.OleDbDataAdapter(strSQL, OleDbProvider.ExecuteOleDbConnection())
        objset = New DataSet
        Dim Worksheet As rptWorksheet = Nothing
        Dim crReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Select Case rptCrystal
                Case "Worksheet"
                    Worksheet = New rptWorksheet
                    objreader.Fill(objset, "ListPersonalData")
                    Worksheet.SetDataSource(objset)
                    ' The worksheet gets its login information before sorting and Refresh, so both
                    ' run against a report that is already connected.
                    Worksheet = CrystalLoginInfo(Worksheet, True, Nothing)
                    ' IndexSorting returns a record whose crReportDocument field carries the
                    ' report back with the sort applied, so the variable is reassigned from that
                    ' field.
                    Worksheet = IndexSorting(Worksheet, Nothing).crReportDocument
                    Worksheet.Refresh()
                    ' Produces a title such as "Title (Name)" from the shared sTitle and
                    ' sPersonName.
                    WorksheetMultilingual(Worksheet, sTitle + " (" + sPersonName + ")")
                    Report.crviewer.ReportSource = PageOption(Worksheet)
                ' The index, overview and places reports take the captions that IndexReport,
                ' BindOverviewtoReport and tmpAddress give them; the rows keep the order of strSQL.
                Case "IndexReport"
                    crReportDocument = New IndexReport
                    objreader.Fill(objset, "tmpIndexReport")
                    crReportDocument.SetDataSource(objset)
                    crReportDocument.Refresh()
                    ' The captions form one pipe-separated string: the title with the person name
                    ' comes first, then one translated column heading after each separator.
                    LoadMultilingualReport(crReportDocument, sTitle & " (" & sPersonName & ")|" & LangConvert("num") & "|" & LangConvert("Fullname") & "|" & LangConvert("father") & _
                           "|" & LangConvert("mother") & "|" & LangConvert("spouses") & "|" & LangConvert("children") & "|")
                    Report.crviewer.ReportSource = PageOption(crReportDocument)
                Case "OverviewNames"
                    crReportDocument = New OverviewName
                    objreader.Fill(objset, "tmpOverviewNames")
                    crReportDocument.SetDataSource(objset)
                    crReportDocument.Refresh()
                    LoadMultilingualReport(crReportDocument, sTitle & " (" & sPersonName & ")|" & LangConvert("fullname") & "|" & LangConvert("individual"))
                    Report.crviewer.ReportSource = PageOption(crReportDocument)
                Case "Address"
                    crReportDocument = New AddressReport
                    objreader.Fill(objset, "tmpAddress")
                    crReportDocument.SetDataSource(objset)
                    crReportDocument.Refresh()
                    ' The address report's first caption has no person-name suffix, unlike the
                    ' index and overview titles.
                    LoadMultilingualReport(crReportDocument, LangConvert("place_to_person") & "|" & LangConvert("address") & "|" & LangConvert("individual") & " " & LangConvert("id"))
                    Report.crviewer.ReportSource = PageOption(crReportDocument)
            End Select
            ' Lets pending window messages run before ShowDialog blocks this method until the
            ' preview closes.
            Application.DoEvents()
            Report.ShowDialog()
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Report.Dispose()
            If Worksheet IsNot Nothing Then Worksheet.Dispose()
            If crReportDocument IsNot Nothing Then crReportDocument.Dispose()
            objset.Dispose()
            objreader.Dispose()
        End Try
    End Sub
    Private Sub IndexReportBind()
        Try
            Dim SQL As String
            ' Choice 2 lists the index by IndividualID. Any other choice orders rows by LevelID
            ' descending, so rows at levels 1, 2 and 3 print as 3, 2, 1.
            If cmbPerson.SelectedValue = 2 Then
                SQL = "SELECT IndividualID, GivenName + ' ' + LastName as Fullname, BirthDate, DeathDate, Father, Mother, Spouse, Children FROM tmpIndexReport order by IndividualID"
            Else
                SQL = "SELECT IndividualID, GivenName + ' ' + LastName as Fullname, BirthDate, DeathDate, Father, Mother, Spouse, Children FROM tmpIndexReport order by LevelID DESC"
            End If
            ReportBind(SQL, "IndexReport")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
''' <summary>
''' Merges duplicate names first, so the report query reads the already merged tmpOverviewNames
''' rows.
''' </summary>
Private Sub OverviewBind(Optional ByVal AllPerson As Boolean = False)
    Try
        OverviewSubBind(AllPerson)
        Dim strType As String
        strType = OverviewOption()
        Dim SQL As String
        Select Case strType

            Case Is = "All"
                SQL = "SELECT IndividualID, Surname + ', ' + Givenname as Fullname, ID FROM tmpOverviewNames order by Surname"
            Case Else
                ' The filter text from OverviewOption becomes a LIKE character class on the
                ' surname's first letter. For example, "ABC" yields like '[ABC]%', which matches
                ' surnames starting with A, B or C.
                SQL = "SELECT IndividualID, Surname + ', ' + Givenname as Fullname, ID FROM tmpOverviewNames where left(Surname,1) like '[" + strType + "]%' order by Surname"
        End Select

        ReportBind(SQL, "OverviewNames")
    Catch ex As Exception
        ErrorLog.Log(ex)
    End Try
End Sub
''' <summary>
''' Both branches compare each row with the row before it, using the concatenated given name and
''' surname, so matching names must arrive next to each other. For a match, UpdateID receives the
''' current ID, the separator "  ,    " and the previous row's ID, keyed by the shared name.
''' </summary>
Private Sub OverviewSubBind(ByVal AllPerson As Boolean)
    Try
        Dim PID, OldID As String
        Dim OldName As String
        Dim strSQL As String
        Dim objset As DataSet
        If AllPerson Then
            ' Ordering by given name and then surname places identical names in adjacent rows,
            ' which the previous-row comparison depends on.
            strSQL = "SELECT IndividualRecordID, GivenName, Surname FROM(spPersonalName) Order by GivenName, Surname"
            objset = businessDB.tmpOverviewNames.sel(strSQL)

            For Each objrow As DataRow In objset.Tables(0).Rows

                ' OldName starts as Nothing, which VB string comparison treats as equal to an
                ' empty string. The first row therefore goes to Populate unless both of its name
                ' parts are empty.
                If OldName = objrow.Item("GivenName") & objrow.Item("Surname") Then
                    ' A row that repeats the previous name updates the existing entry instead of
                    ' adding a new one. For example, ID 7 following ID 5 with the same name passes
                    ' "7  ,    5".
                    businessDB.tmpOverviewNames.UpdateID(objrow.Item("IndividualRecordID") & "  ,    " & OldID, objrow.Item("GivenName"), objrow.Item("Surname"))
                Else
                    ' Only the first row of each run of equal names is added to tmpOverviewNames
                    ' through Populate.
                    businessDB.tmpOverviewNames.Populate(DTIndividual, objrow.Item("IndividualRecordID"), 0)
                End If

                OldID = objrow.Item("IndividualRecordID")

                OldName = objrow.Item("GivenName") & objrow.Item("Surname")
            Next
        Else
            strSQL = "SELECT ID, IndividualID, GivenName, Surname FROM(tmpOverviewnames) GROUP BY GivenName, Surname, IndividualID, ID"

            objset = businessDB.tmpOverviewNames.sel(strSQL)
            For Each objrow As DataRow In objset.Tables(0).Rows

                ' A row is merged only when its name matches the previous row and its ID differs
                ' from the previous row's ID. Its ID is then folded into the name's entry and its
                ' own row is removed.
                If (OldName = objrow.Item("GivenName") & objrow.Item("Surname") And objrow.Item("ID") <> PID) Then
                    businessDB.tmpOverviewNames.UpdateID(objrow.Item("IndividualID") & "  ,    " & OldID, objrow.Item("GivenName"), objrow.Item("Surname"))
                    businessDB.tmpOverviewNames.del(objrow.Item("IndividualID"))
                End If
                ' The previous row's ID, individual ID and name are tracked for the comparison on
                ' the next iteration.
                PID = objrow.Item("ID")
                OldID = objrow.Item("IndividualID")
                OldName = objrow.Item("GivenName") & objrow.Item("Surname")
            Next
        End If
        ' The DataSet is disposed only on the success path, because an exception jumps straight to
        ' the logging handler.
        objset.Dispose()
    Catch ex As Exception
        ErrorLog.Log(ex)
    End Try
End Sub
Private Sub BindAddress()
    Dim strSQL As String

    strSQL = "SELECT * from tmpAddress order by Address"
    ReportBind(strSQL, "Address")
End Sub
''' <summary>
''' Creates a frmListPD instance only to read its lstOption list. The function returns True when the
''' item whose second column equals the translated "picture" label is checked, and the form is
''' disposed on both exit paths.
''' </summary>
Private Function piclookup() As Boolean
    Dim frmListPD As New frmListPD
    For iInt16 As Short = 0 To frmListPD.lstOption.Items.Count - 1
        If frmListPD.lstOption.Items(iInt16).SubItems.Item(1).Text = language.d(Globals.lang, langType.app, "picture", False) Then
            If frmListPD.lstOption.Items(iInt16).Checked = True Then
                frmListPD.Dispose()
                Return True
            End If
        End If
    Next
    frmListPD.Dispose()
    Return False
End Function
''' <summary>
''' iValue selects the scope of people put in the personal-data listing, and PNData selects the
''' layout: the list report or the detailed report. Every value except 2 requires a selected
''' individual and quietly exits without one.
''' </summary>
Private Sub ListPersonalData(ByVal iValue As Integer, ByVal PNData As String)
    Application.DoEvents()
    CreateDTEvent()
    CreateDTFamEvent()
    CreateDTAttributes()
    Try
        ' DTList is rebuilt with a fixed schema whose column names and types must match the fields
        ' of both report layouts, since the table is bound directly.
        If DTList IsNot Nothing Then DTList = Nothing
        DTList = New DataTable("ListPersonalData")
        DTList.Columns.Add("IndividualID", GetType(Integer))
        DTList.Columns.Add("Givenname", GetType(String))
        DTList.Columns.Add("Surname", GetType(String))
        DTList.Columns.Add("BirthDate", GetType(String))
        DTList.Columns.Add("Sex", GetType(String))
        DTList.Columns.Add("Age", GetType(String))
        DTList.Columns.Add("Description", GetType(String))
        DTList.Columns.Add("ValueField", GetType(String))
        DTList.Columns.Add("dDate", GetType(String))
        DTList.Columns.Add("Address", GetType(String))
        DTList.Columns.Add("LongDescription", GetType(Object))
        DTList.Columns.Add("switch", GetType(Integer))
        DTList.Columns.Add("LevelID", GetType(Integer))
        DTList.Columns.Add("FieldforSorting", GetType(String))
        DTList.Columns.Add("Notes", GetType(String))
        DTList.Columns.Add("pic", GetType(Byte()))
        DTList.Columns.Add("picbol", GetType(Integer))
        ' Cases 3 and 4 differ only in the flag passed to GetAncestor. Cases 5 to 7 differ only in
        ' the two flags passed to GetDescendant. Case 8 fills the table through GetFamily alone. A
        ' value outside 1 to 8 leaves DTList empty but still shows the report.
        Select Case iValue
            Case Is = 1
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                sTitle = LangConvert("personal_details")
                ListPersonalDataNew(lstIndividual.SelectedItems(0).tag, 1)
            Case Is = 2
                ' Individual ID 0 is passed for the all-persons listing, and the person name is
                ' set to the translated "all persons" text.
                ListPersonalDataNew(0, 1)
                sTitle = LangConvert("personal_details")
                sPersonName = LangConvert("all_person")
            Case Is = 3
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                sTitle = LangConvert("personal_details") + " " + LangConvert("ancestor_of")
                ListPersonalDataNew(lstIndividual.SelectedItems(0).tag, 1)
                GetAncestor("tmpPersonalData", lstIndividual.SelectedItems(0).tag, False, 2)
            Case Is = 4
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                sTitle = LangConvert("personal_details") + " " + LangConvert("anc_desc_person")
                ListPersonalDataNew(lstIndividual.SelectedItems(0).tag, 1)
                GetAncestor("tmpPersonalData", lstIndividual.SelectedItems(0).tag, True, 2)
            Case Is = 5
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                sTitle = LangConvert("personal_details") + " " + LangConvert("descendant_of")
                ListPersonalDataNew(lstIndividual.SelectedItems(0).tag, 1)
                GetDescendant("tmpPersonalData", lstIndividual.SelectedItems(0).Tag, False, False, 1)
            Case Is = 6
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                sTitle = LangConvert("personal_details") + " " + LangConvert("desc_w_spouse")
                ListPersonalDataNew(lstIndividual.SelectedItems(0).tag, 1)
                GetDescendant("tmpPersonalData", lstIndividual.SelectedItems(0).Tag, True, False, 1)
            Case Is = 7
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                sTitle = LangConvert("personal_details") + " " + LangConvert("desc_spouse_parent")
                ListPersonalDataNew(lstIndividual.SelectedItems(0).tag, 1)
                GetDescendant("tmpPersonalData", lstIndividual.SelectedItems(0).Tag, True, True, 1)
            Case Is = 8
                If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                sTitle = LangConvert("personal_details") + " " + LangConvert("family_information")
                GetFamily("tmpPersonalData", lstIndividual.SelectedItems(0).tag)
        End Select

        Dim Report As frmReportPreview = New frmReportPreview
        Dim objrpt As Object

        If PNData = "ListPersonalData" Then
            objrpt = New rptListPersonalData
        Else
            objrpt = New rptPersonalData
        End If

        Dim IndexSort As ReportInfo.rptPersonalData
        IndexSort = New ReportInfo.rptPersonalData
        ' This first IndexSorting call, with no report, is used only to read the chosen sort field
        ' from strField.
        IndexSort = IndexSorting(Nothing, Nothing)
        Dim FieldforSorting As String
        ' When sorting by given name, surname, birth date or _Age, the report is sorted on the
        ' DTList column FieldforSorting. Otherwise FieldforSorting stays Nothing and is passed on
        ' as Nothing.
        If IndexSort.strField.Trim = "Givenname" Or IndexSort.strField.Trim = "Surname" Or IndexSort.strField.Trim = "BirthDate" Or IndexSort.strField.Trim = "_Age" Then
            FieldforSorting = "FieldforSorting"
        End If
        objrpt.setdatasource(DTList)
        ' The second IndexSorting call applies the sort to the bound report and hands the document
        ' back through crReportDocument.
        objrpt = IndexSorting(objrpt, FieldforSorting).crReportDocument

        'multilingual part start
        Dim strTitle As String
        ' Only the detailed layout has the pic1 picture object, which is hidden when the picture
        ' option is not checked. The section and object names must exist in rptPersonalData.
        If PNData <> "ListPersonalData" Then
            If piclookup() = False Then
                objrpt.ReportDefinition.Sections("GroupHeaderSection5").ReportObjects("pic1").ObjectFormat.EnableSuppress = True
            End If
        End If
        objrpt.Refresh()
        ' The caption order is: title with person name, sex, age, birth, children, person data
        ' with person name, and notes.
        strTitle = sTitle + " (" + sPersonName + ")|" _
        + LangConvert("sex") + "|" _
        + LangConvert("age") + "|" _
        + LangConvert("birt") + "|" _
        + LangConvert("children") + "|" _
        + LangConvert("person_data") + " (" + sPersonName + ")|" _
        + LangConvert("notes") + "|"
        LoadMultilingualReport(objrpt, strTitle)
        'multilingual part stop
        Report.crviewer.ReportSource = objrpt

        ' Cleanup runs only after the modal preview has been closed.
        Report.ShowDialog()
        DTList.Dispose()
        objrpt.Dispose()

        Report.crviewer.Dispose()
        Report.Dispose()
    Catch ex As Exception
        ErrorLog.Log(ex)
    End Try
End Sub
    ''' <summary>
    ''' Public entry point that shows the detailed personal-data report for one IndividualID. It
    ''' first creates every supporting table that ListPersonalDataNew reads, then builds DTList with
    ''' the same schema as ListPersonalData. No IndexSorting call is made, so rows print in the
    ''' order they were added to DTList.
    ''' </summary>
    Public Sub GenerateIndividualReport(ByVal IndividualID As Integer)

        Dim Report As frmReportPreview = New frmReportPreview
        Dim objrpt As New rptPersonalData
        Dim rptIndividual As New ReportInfo.rptPersonalData
        Dim FieldforSorting As String
        Dim strTitle As String
        Dim strFullName As String = Nothing
        Try
            CreateDTIndividual(False)
            CreateDTFam()
            CreateNotes()
            CreateDTAltname()
            CreateDTEvent()
            CreateDTFamEvent()
            CreateDTAttributes()
            If DTList IsNot Nothing Then DTList = Nothing
            DTList = New DataTable
            DTList.Columns.Add("IndividualID", GetType(Integer))
            DTList.Columns.Add("Givenname", GetType(String))
            DTList.Columns.Add("Surname", GetType(String))
            DTList.Columns.Add("BirthDate", GetType(String))
            DTList.Columns.Add("Sex", GetType(String))
            DTList.Columns.Add("Age", GetType(String))
            DTList.Columns.Add("Description", GetType(String))
            DTList.Columns.Add("ValueField", GetType(String))
            DTList.Columns.Add("dDate", GetType(String))
            DTList.Columns.Add("Address", GetType(String))
            DTList.Columns.Add("LongDescription", GetType(Object))
            DTList.Columns.Add("switch", GetType(Integer))
            DTList.Columns.Add("LevelID", GetType(Integer))
            DTList.Columns.Add("FieldforSorting", GetType(String))
            DTList.Columns.Add("Notes", GetType(String))
            DTList.Columns.Add("pic", GetType(Byte()))
            DTList.Columns.Add("picbol", GetType(Integer))

            ListPersonalDataNew(IndividualID, 1)
            If rptIndividual.strField.Trim = "Givenname" Or rptIndividual.strField.Trim = "Surname" Or rptIndividual.strField.Trim = "BirthDate" Then
                FieldforSorting = "FieldforSorting"
            End If

            objrpt.SetDataSource(DTList)

            objrpt.Refresh()

            ' This title carries no person-name suffix, unlike the titles built in
            ' ListPersonalData.
            strTitle = LangConvert("list_of_person-data") + "|" + _
            LangConvert("sex") + "|" _
            + LangConvert("age") + "|" _
            + LangConvert("birt") + "|" _
            + LangConvert("children") + "|" _
            + LangConvert("person_data") + "|" _
            + LangConvert("notes") + "|"
            LoadMultilingualReport(objrpt, strTitle)
            Report.crviewer.ReportSource = objrpt

            Report.ShowDialog()
            DTList.Dispose()
            objrpt.Dispose()
            Report.crviewer.Dispose()
            Report.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the descendant chart for the selected individual. GenDescReport adds the root at
    ''' level 1 with generation 1, and GetDesc then walks every descendant below it into the same
    ''' DTList. The schema differs from the personal-data tables: it adds Fullname and _Age.
    ''' </summary>
    Private Sub DescReport()
        If lstIndividual.SelectedItems.Count = 0 Then Exit Sub

        If DTList IsNot Nothing Then DTList = Nothing
        DTList = New DataTable
        Try
            DTList.Columns.Add("IndividualID", GetType(Integer))
            DTList.Columns.Add("Fullname", GetType(String))
            DTList.Columns.Add("Sex", GetType(String))
            DTList.Columns.Add("Age", GetType(String))
            DTList.Columns.Add("Description", GetType(String))
            DTList.Columns.Add("ValueField", GetType(String))
            DTList.Columns.Add("dDate", GetType(String))
            DTList.Columns.Add("Address", GetType(String))
            DTList.Columns.Add("LongDescription", GetType(Object))
            DTList.Columns.Add("switch", GetType(Integer))
            DTList.Columns.Add("LevelID", GetType(Integer))
            DTList.Columns.Add("Givenname", GetType(String))
            DTList.Columns.Add("Surname", GetType(String))
            DTList.Columns.Add("_Age", GetType(String))
            GenDescReport(lstIndividual.SelectedItems(0).tag, 1, 1)
            GetDesc(lstIndividual.SelectedItems(0).tag, 1, 1)
            Dim Report As frmReportPreview = New frmReportPreview
            Dim objrpt As New rptDescendant

            objrpt.SetDataSource(DTList)
            objrpt.Refresh()
            ' The title text ends with a separator and holds only the chart name and the person
            ' name.
            Dim strTitle As String = LangConvert("descendant_chart") + " (" + sPersonName + ")|"
            LoadMultilingualReport(objrpt, strTitle)
            Report.crviewer.ReportSource = PageOption(objrpt)
            Report.ShowDialog()
            objrpt.Dispose()
            Report.crviewer.Dispose()
            Report.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Walks descendants depth-first through DTFam rows marked 'Children', adding each child
    ''' through GenDescReport before recursing into that child. Each call catches its own errors, so
    ''' a failure inside one subtree is logged and the outer calls carry on.
    ''' </summary>
    Private Sub GetDesc(ByVal IndividualId As Integer, ByVal Levelid As Integer, ByVal DescID As Integer)
        Dim newids As New Collection
        Try
            ' DescID rises by one per recursion and is shared by all children in a call, so it
            ' equals the generation: 1 for the root, 2 for children, 3 for grandchildren.
            DescID += 1
            ' Children are visited in order of _BirtDate. The ID is concatenated into the
            ' DataTable.Select filter text.
            For Each objrow As DataRow In DTFam.Select("IndividualRecordID=" & IndividualId & " And Description='Children'", "_BirtDate")
                ' Levelid is ByVal but keeps increasing across siblings in this loop. With the
                ' root at level 1, the first child gets level 2 and the second child gets level 3,
                ' and each child's descendants continue from that child's level.
                Levelid = Levelid + 1

                GenDescReport(objrow.Item("LinkID"), Levelid, DescID)

                GetDesc(objrow.Item("LinkID"), Levelid, DescID)

                newids.Add(objrow.Item("LinkID"))
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

End Class

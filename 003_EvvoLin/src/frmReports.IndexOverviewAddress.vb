' Builds three Crystal Reports previews for the frmReports form: a person index, an overview of
' names and a list of places with the people linked to them. Each report method fills a form-level
' DataTable (DTIndex, DTOverviewname or DTAddress), either through GenerateIndexreportNew or
' GenerateName followed by GetAncestor, GetDescendant or GetFamily, or from a SQL query. It then
' binds that table to a report document and passes the localized captions through the report's
' "Lang" parameter with LoadMultilingualReport. The report is shown modally in frmReportPreview
' and disposed once the dialog closes. The person-based options use the Tag of the first selected
' item in lstIndividual, and the shared fields sTitle and sPersonName must be set before the
' caption string is built.
Imports WFTools.Utils.localization
Imports WFTools.Utils.Message
Imports EvvoLin.modFunctions
Imports EvvoLin.GlobalsModule
Imports EvvoLin.GlobalMethod
Imports EvvoLin.frmQuickPrint
Imports System.Windows.Forms.Control
Imports EvvoLin.ReportInfo
Imports EvvoLin.ReportOption
Imports ICSharpCode.SharpZipLib
Imports EvvoLin.ExportFunctions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports EvvoLin.ReportOption.ChartOption

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' iValue picks which helpers fill DTIndex and which caption keys form the title. Option 2
    ''' passes ID 0, option 8 calls only GetFamily, and every other option starts from the selected
    ''' person, leaving quietly when lstIndividual has no selection.
    ''' </summary>
    Private Sub IndexReport(ByVal iValue As Integer)
        Try
            If Not DTIndex Is Nothing Then
                DTIndex = Nothing
            End If
            ' The table is rebuilt on every call. The column names must stay as they are, because
            ' the report binds to them and the code below looks up _BirthDate and Sort by name.
            DTIndex = New DataTable
            DTIndex.Columns.Add("IndividualID", GetType(Integer))
            DTIndex.Columns.Add("Givenname", GetType(String))
            DTIndex.Columns.Add("Surname", GetType(String))
            DTIndex.Columns.Add("BirthDate", GetType(String))
            DTIndex.Columns.Add("DeathDate", GetType(String))
            DTIndex.Columns.Add("Father", GetType(String))
            DTIndex.Columns.Add("Mother", GetType(String))
            DTIndex.Columns.Add("Spouse", GetType(String))
            DTIndex.Columns.Add("Children", GetType(String))
            DTIndex.Columns.Add("LevelID", GetType(Integer))
            DTIndex.Columns.Add("_Age", GetType(String))
            DTIndex.Columns.Add("_BirthDate", GetType(WfComps.WfDate))
            ' Sort is filled only when age ordering is chosen, and then holds each row's rank by
            ' _BirthDate.
            DTIndex.Columns.Add("Sort", GetType(Integer))


            Select Case iValue
                Case 1
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    ' The Tag of the first selected list item is passed as the individual's ID.
                    GenerateIndexreportNew(lstIndividual.SelectedItems(0).tag, 0)
                    sTitle = LangConvert("index_of_person")

                Case 2
                    ' ID 0 is the same value that GenerateName treats as "no filter".
                    GenerateIndexreportNew(0, 0)
                    sTitle = LangConvert("index_of_person")
                    sPersonName = LangConvert("all_person")
                Case 3
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    GenerateIndexreportNew(lstIndividual.SelectedItems(0).tag, 0)
                    GetAncestor("tmpIndexReport", lstIndividual.SelectedItems(0).tag, False, 0)
                    sTitle = LangConvert("index_of_person") & " " & LangConvert("ancestor_of")
                Case 4
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    GenerateIndexreportNew(lstIndividual.SelectedItems(0).tag, 0)
                    GetAncestor("tmpIndexReport", lstIndividual.SelectedItems(0).tag, True, 2)
                    sTitle = LangConvert("index_of_person") & " " & LangConvert("anc_desc_person")
                Case 5
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    GenerateIndexreportNew(lstIndividual.SelectedItems(0).tag, 0)
                    GetDescendant("tmpIndexReport", lstIndividual.SelectedItems(0).tag, False, False, 1)
                    sTitle = LangConvert("index_of_person") & " " & LangConvert("descendant_of")
                Case 6
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    GenerateIndexreportNew(lstIndividual.SelectedItems(0).tag, 0)
                    GetDescendant("tmpIndexReport", lstIndividual.SelectedItems(0).tag, True, False, 1)
                    sTitle = LangConvert("index_of_person") & " " & LangConvert("desc_w_spouse")
                Case 7
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    GenerateIndexreportNew(lstIndividual.SelectedItems(0).tag, 0)
                    GetDescendant("tmpIndexReport", lstIndividual.SelectedItems(0).tag, True, True, 1)
                    sTitle = LangConvert("index_of_person") & " " & LangConvert("desc_spouse_parent")

                Case 8
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    GetFamily("tmpIndexReport", lstIndividual.SelectedItems(0).tag)
                    sTitle = LangConvert("index_of_person") & " " & LangConvert("family_information")
            End Select
            Dim frmReportPreview As New frmReportPreview
            Dim crReportDocument As New IndexReport
            Dim lngNum As Integer
            Dim drrow As DataRow
            Dim ds As New DataSet

            ' Calling IndexSorting with two Nothing arguments is used here only to read the chosen
            ' sort field. For _Age, rows are ranked by _BirthDate. For example, birth dates 1950,
            ' 1930 and 1970 get Sort values 1, 0 and 2.
            If IndexSorting(Nothing, Nothing).strField = "_Age" Then
                lngNum = 0
                For Each drrow In DTIndex.Select("", "_BirthDate")
                    drrow.Item("Sort") = lngNum
                    lngNum = lngNum + 1
                Next
            End If
            ds.Tables.Add(DTIndex)
            crReportDocument.SetDataSource(DTIndex)
            ' IndexSorting is called again, this time with the document, so it can apply the sort
            ' fields; the returned structure carries the document back.
            crReportDocument = IndexSorting(crReportDocument, Nothing).crReportDocument
            ' When the first sort field is _Age, it is swapped for the integer Sort column ranked
            ' above, so the printed order follows birth dates. This step needs the report to have
            ' at least one sort field.
            If crReportDocument.DataDefinition.SortFields(0).Field.Name = "_Age" Then
                Dim sortField As FieldDefinition
                sortField = crReportDocument.Database.Tables(0).Fields("Sort")
                crReportDocument.DataDefinition.SortFields(0).Field = sortField
            End If
            crReportDocument.Refresh()
            Dim sText As String = String.Empty
            ' The captions are joined with "|" into one string, with the title and person name
            ' first, followed by the column headings, and sent as a single parameter value.
            sText = sTitle & " (" & sPersonName & ")|" & LangConvert("num") & "|" & LangConvert("Fullname") & "|" & LangConvert("father") & _
                   "|" & LangConvert("mother") & "|" & LangConvert("spouses") & "|" & LangConvert("children") & "|"

            LoadMultilingualReport(crReportDocument, sText)
            frmReportPreview.crviewer.ReportSource = crReportDocument
            ' ShowDialog blocks until the preview closes, so the disposals below run only after
            ' the user is done with the report.
            frmReportPreview.ShowDialog()
            frmReportPreview.crviewer.Dispose()
            frmReportPreview.Dispose()
            crReportDocument.Dispose()
            crReportDocument = Nothing
            DTIndex.Dispose()
            ds.Dispose()
        Catch ex As Exception
            ' Any failure in building or showing the report is only logged, and the method returns
            ' normally.
            ErrorLog.Log(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same option numbers as IndexReport. DTIndividual is rebuilt first because GenerateName
    ''' selects its rows from it.
    ''' </summary>
    Private Sub OverviewNames(ByVal iValue As Integer)
        'Overview of names
        DTIndividual = Nothing
        CreateDTIndividual(True)

        If Not DTOverviewname Is Nothing Then
            DTOverviewname = Nothing
        End If
        DTOverviewname = New DataTable
        DTOverviewname.Columns.Add("IndividualID", GetType(Integer))
        DTOverviewname.Columns.Add("Givenname", GetType(String))
        DTOverviewname.Columns.Add("Surname", GetType(String))
        DTOverviewname.Columns.Add("LevelID", GetType(String))
        Try
            Select Case iValue
                Case 1
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    GenerateName(lstIndividual.SelectedItems(0).tag, 1)
                    sTitle = LangConvert("overview_of_names")
                    ' Option 1 binds only the selected person (iPerson 1) and returns here,
                    ' skipping the shared call at the end.
                    BindOverviewtoReport(1)
                    Exit Sub
                Case 2
                    GenerateName(0, 1)
                    sTitle = LangConvert("overview_of_names")
                    sPersonName = LangConvert("all_person")
                Case 3
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("overview_of_names") & " " & LangConvert("ancestor_of")
                    GenerateName(lstIndividual.SelectedItems(0).tag, 1)
                    GetAncestor("tmpOverviewNames", lstIndividual.SelectedItems(0).tag, False, 2)
                Case 4
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("overview_of_names") & " " & LangConvert("anc_desc_person")
                    GenerateName(lstIndividual.SelectedItems(0).tag, 1)
                    GetAncestor("tmpOverviewNames", lstIndividual.SelectedItems(0).tag, True, 2)

                Case 5
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("overview_of_names") & " " & LangConvert("descendant_of")
                    GenerateName(lstIndividual.SelectedItems(0).tag, 1)
                    GetDescendant("tmpOverviewNames", lstIndividual.SelectedItems(0).tag, False, False, 1)
                Case 6
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("overview_of_names") & " " & LangConvert("desc_w_spouse")
                    GenerateName(lstIndividual.SelectedItems(0).tag, 1)
                    GetDescendant("tmpOverviewNames", lstIndividual.SelectedItems(0).tag, True, False, 1)
                Case 7
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("overview_of_names") & " " & LangConvert("desc_spouse_parent")
                    GenerateName(lstIndividual.SelectedItems(0).tag, 1)
                    GetDescendant("tmpOverviewNames", lstIndividual.SelectedItems(0).tag, True, True, 1)
                Case 8
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("overview_of_names") & " " & LangConvert("family_information")
                    GetFamily("tmpOverviewNames", lstIndividual.SelectedItems(0).tag)

            End Select
            BindOverviewtoReport()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try


    End Sub


    ''' <summary>
    ''' With ID 0 the filter stays empty, so Select returns every row of DTIndividual. Otherwise
    ''' only the row with that IndividualRecordID is returned.
    ''' </summary>
    Private Sub GenerateName(ByVal IndividualID As Integer, ByVal LevelID As Integer)
        Dim str As String = String.Empty
        If IndividualID <> 0 Then
            str = "IndividualRecordID=" & IndividualID
        End If

        If IndividualID <> 0 Then
            ' When CheckIndividualRec reports the ID, nothing is added. Otherwise the ID is
            ' recorded in colIndividual before its row is copied.
            If CheckIndividualRec(IndividualID) Then Exit Sub
            colIndividual.Add(IndividualID)
        End If
        Dim drrow As DataRow


        For Each drrow In DTIndividual.Select(str)
            ' Only a row handled at level 1 sets sPersonName, which later appears in the report
            ' title.
            If LevelID = 1 Then
                'Person
                sPersonName = drrow.Item("Givenname") & " " & drrow.Item("Surname")
            End If
            DTOverviewname.Rows.Add(drrow.Item("IndividualRecordID"), drrow.Item("Givenname"), drrow.Item("Surname"), LevelID)
            ' The level for the next row comes from RecordLevel, which is fed the current level.
            LevelID = RecordLevel(IndividualID, LevelID)
        Next
    End Sub

    ''' <summary>
    ''' Copies DTOverviewname into a new table in the chosen sort order and numbers the rows 1, 2,
    ''' 3… in the LevelID column. Each row is held in ReportOverviewNames and written when the next
    ''' one arrives. For example, sorted rows A, B, C give A=1 and B=2 inside the loop, and C=3
    ''' after it.
    ''' </summary>
    Private Sub BindOverviewtoReport(Optional ByVal iPerson As Integer = 0)

        Dim lngNum As Integer = 1
        Dim ReportOverviewNames As New ReportInfo.OverviewNames
        Dim DTable As New DataTable

        DTable.Columns.Add("IndividualID", GetType(Integer))
        DTable.Columns.Add("Givenname", GetType(String))
        DTable.Columns.Add("Surname", GetType(String))
        DTable.Columns.Add("LevelID", GetType(Integer))
        Dim sText As String
        Dim str As ReportInfo.rptPersonalData = IndexSorting(Nothing, Nothing)
        ' _Age is not a column of DTOverviewname, so Surname is used instead. Any other field name
        ' must be one of the four columns, or Select throws.
        If str.strField = "_Age" Then str.strField = "Surname"
        For Each drrow As DataRow In DTOverviewname.Select("", str.strField.ToString)
            ' For a single person only the first sorted row is written, with number 1. Since
            ' nothing is buffered, the write after the loop is skipped.
            If iPerson = 1 Then
                DTable.Rows.Add(drrow.Item("IndividualID"), drrow.Item("Givenname"), drrow.Item("Surname"), 1)
                Exit For
            End If
            ' An empty IndividualID marks that nothing is buffered yet, which is true only for the
            ' first row.
            If ReportOverviewNames.IndividualID = String.Empty Then
                ReportOverviewNames.LevelID = lngNum
                ReportOverviewNames.IndividualID = drrow.Item("IndividualID")
                ReportOverviewNames.Givenname = drrow.Item("Givenname")
                ReportOverviewNames.Surname = drrow.Item("Surname")
            Else
                DTable.Rows.Add(ReportOverviewNames.IndividualID, ReportOverviewNames.Givenname, _
                                     ReportOverviewNames.Surname, ReportOverviewNames.LevelID)
                ReportOverviewNames.IndividualID = drrow.Item("IndividualID")
                ReportOverviewNames.Surname = drrow.Item("Surname")
                ReportOverviewNames.Givenname = drrow.Item("Givenname")
                ReportOverviewNames.LevelID = lngNum
            End If
            lngNum = lngNum + 1
        Next
        ' The last buffered row is still held after the loop and is written here. It is skipped
        ' when no row was buffered.
        If ReportOverviewNames.IndividualID <> String.Empty Then
            DTable.Rows.Add(ReportOverviewNames.IndividualID, ReportOverviewNames.Givenname, _
                     ReportOverviewNames.Surname, ReportOverviewNames.LevelID)
        End If
        ' The source table is no longer needed once its rows have been copied into DTable.
        DTOverviewname.Dispose()
        Dim frmReportPreview As New frmReportPreview
        Dim crReportDocument As New OverviewName


        crReportDocument.SetDataSource(DTable)
        crReportDocument.Refresh()

        sText = sTitle & " (" & sPersonName & ")|" & LangConvert("fullname") & "|" & LangConvert("individual")

        LoadMultilingualReport(crReportDocument, sText)
        ' The viewer is given whatever PageOption returns for the document.
        frmReportPreview.crviewer.ReportSource = PageOption(crReportDocument)
        frmReportPreview.ShowDialog()
        frmReportPreview.crviewer.Dispose()
        frmReportPreview.Dispose()
        crReportDocument.Dispose()
        crReportDocument = Nothing
        DTable.Dispose()

    End Sub


#Region "Address Report"
    ''' <summary>
    ''' Lists places with the IDs of the people linked to each. Because the query is ordered by
    ''' place name, equal names arrive next to each other and are merged into one row. For example,
    ''' (Berlin, 5), (Berlin, 9), (Paris, 2) become row 1 "5   9" Berlin and row 2 "2" Paris.
    ''' </summary>
    Private Sub tmpAddress()
        Dim strSQL, oValue As String
        Dim reportAddress As New ReportInfo.ReportAddress
        Dim sRptTitle As String
        Try

            If DTAddress IsNot Nothing Then DTAddress = Nothing
            DTAddress = New DataTable
            DTAddress.Columns.Add("ID", GetType(Integer))
            DTAddress.Columns.Add("IndividualID", GetType(String))
            DTAddress.Columns.Add("Address", GetType(String))

            Dim ds As DataSet
            oValue = OverviewOption()

            ' Any value other than "All" is placed inside a LIKE bracket set matched against the
            ' first letter of the place name. For example, "ABC" gives '[ABC]%'. Single quotes are
            ' doubled so they stay inside the SQL literal.
            If oValue = "All" Then
                strSQL = "SELECT * FROM qryAddress order by Placename"
            Else
                strSQL = "SELECT * FROM qryAddress WHERE left(placename,1) like '[" & Replace(oValue, "'", "''") & "]%' order by placename"

            End If
            ' Only the first table of the returned DataSet is read.
            ds = businessDB.tmpAddress.sel(strSQL)
            Dim iNum As Integer = 1

            For Each drrow As DataRow In ds.Tables(0).Rows

                ' An empty Address means no place is buffered yet. A new place name writes out the
                ' buffered group and starts the next ID.
                If reportAddress.Address = String.Empty Then
                    reportAddress.ID = iNum
                    reportAddress.IndividualID = drrow.Item("IndividualRecordID")
                    reportAddress.Address = drrow.Item("placename")
                ElseIf reportAddress.Address = drrow.Item("placename") Then
                    ' IDs of people at the same place are appended to the buffered row, separated
                    ' by three spaces.
                    reportAddress.IndividualID = reportAddress.IndividualID & "   " & drrow.Item("IndividualRecordID")
                ElseIf reportAddress.Address <> drrow.Item("placename") Then
                    DTAddress.Rows.Add(reportAddress.ID, reportAddress.IndividualID, reportAddress.Address)
                    iNum = iNum + 1
                    reportAddress.ID = iNum
                    reportAddress.IndividualID = drrow.Item("IndividualRecordID")
                    reportAddress.Address = drrow.Item("placename")
                End If
            Next
            ' The last group is still buffered after the loop and is written here, unless the
            ' query returned no rows.
            If reportAddress.Address <> String.Empty Then
                DTAddress.Rows.Add(reportAddress.ID, reportAddress.IndividualID, reportAddress.Address)
            End If


            Dim frmReportPreview As New frmReportPreview
            Dim crReportDocument As New AddressReport
            crReportDocument.SetDataSource(DTAddress)
            crReportDocument.Refresh()

            sRptTitle = LangConvert("place_to_person") & "|" & LangConvert("address") & "|" & LangConvert("individual") & " " & LangConvert("id")

            LoadMultilingualReport(crReportDocument, sRptTitle)
            frmReportPreview.crviewer.ReportSource = PageOption(crReportDocument)
            frmReportPreview.ShowDialog()
            ds.Dispose()
            crReportDocument.Dispose()
            frmReportPreview.crviewer.Dispose()
            frmReportPreview.Dispose()

        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try
    End Sub
#End Region
#Region "Language Conversion"
    ''' <summary>
    ''' Takes the report as Object so any generated report class can be passed, and its members are
    ''' resolved late. The report must define a parameter named "Lang". The text is added as a
    ''' discrete value to that parameter's current values and then applied.
    ''' </summary>
    Public Function LoadMultilingualReport(ByVal crReportdocument As Object, ByVal sValue As String)
        Dim DiscreteParamValue As ParameterDiscreteValue
        Dim paramFields As ParameterFieldDefinitions
        Dim paramField As ParameterFieldDefinition
        Dim paramValues As ParameterValues
        paramFields = crReportdocument.DataDefinition.ParameterFields
        paramField = paramFields("Lang")
        paramValues = paramField.CurrentValues
        DiscreteParamValue = New ParameterDiscreteValue
        DiscreteParamValue.Value = sValue
        paramValues.Add(DiscreteParamValue)
        paramField.ApplyCurrentValues(paramValues)
    End Function
#End Region
#Region "Sub Report"

''' <summary>
''' When MainRpt is set, every table of the document gets its server name set to the family file
''' path and the fixed logon details. Every subreport found in any section is then opened by name,
''' and its first table is bound to DS. The same document that was passed in is returned.
''' </summary>
Public Function CrystalLoginInfo(ByVal crdocument As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal MainRpt As Boolean = False, Optional ByVal DS As DataSet = Nothing) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim rs As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim connectioninfo As ConnectionInfo = New ConnectionInfo
        ' The path is the family folder, a backslash, the family name and the extension, joined in
        ' that order.
        Dim strConnectionFile As String = Globals.glbfamily & "\" & Globals.familyname & Globals.Extension
        Try


            Dim dbs As CrystalDecisions.CrystalReports.Engine.Database = crdocument.Database
            Dim tbs As CrystalDecisions.CrystalReports.Engine.Tables = dbs.Tables

            If MainRpt Then
                For Each tb As CrystalDecisions.CrystalReports.Engine.Table In tbs

                    ' Edits to the table's logon info take effect only once ApplyLogOnInfo is
                    ' called for that table.
                    Dim logoninfo As CrystalDecisions.Shared.TableLogOnInfo = tb.LogOnInfo
                    logoninfo.ConnectionInfo.ServerName = strConnectionFile
                    logoninfo.ConnectionInfo.UserID = "Admin"
                    logoninfo.ConnectionInfo.Password = "DB_PASSWORD_PLACEHOLDER"
                    tb.ApplyLogOnInfo(logoninfo)

                Next
            End If

            Dim sc As CrystalDecisions.CrystalReports.Engine.Sections = crdocument.ReportDefinition.Sections

            For Each sc2 As CrystalDecisions.CrystalReports.Engine.Section In sc

                Dim rob As CrystalDecisions.CrystalReports.Engine.ReportObjects = sc2.ReportObjects

                For Each robj As CrystalDecisions.CrystalReports.Engine.ReportObject In rob

                    If robj.Kind = CrystalDecisions.Shared.ReportObjectKind.SubreportObject Then
                        Dim crsubreport As SubreportObject = CType(robj, SubreportObject)
                        ' rs is reused for each subreport found, so only the binding of its first
                        ' table is kept per subreport.
                        rs = crsubreport.OpenSubreport(crsubreport.SubreportName)
                        rs.Database.Tables(0).SetDataSource(DS)


                    End If
                Next


            Next
            Return crdocument


        Catch ex As Exception
            ' On failure the error is logged and the function ends without reaching its Return
            ' statement.
            ErrorLog.Log(ex)

        End Try

    End Function

#End Region
End Class

' Builds three kinds of report for the form and shows each one modally in a frmReportPreview: an
' image mosaic, a shared-data appendix of places, sources and notes, and a fix-book printout of
' ancestors or descendants. Each report fills a DataTable held in a form-level field (DTImgData,
' DTSharedData or DTFixbook) and binds it to a Crystal Reports document. After
' LoadMultilingualReport and PageOption it shows the preview, then clears the field and disposes
' the report and the viewer. GenerateSharedData decides which shared-data fillers run, and each
' filler adds its rows to one shared three-column table.
Imports System.io
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Win32
Imports WFTools
Imports EvvoLin.UtilityPath
Imports EvvoLin.LanguageUtility
Imports EvvoLin.Utility
Imports EvvoLin.ReportUtility
Imports GlacialComponents.Controls
Imports WfComps

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' iValue picks the people to include: 1 is the selected person, 2 is every row of
    ''' DTIndividual, and 3 to 8 hand the selected person to the ancestor, descendant or family
    ''' walkers with different flags. Every case except 2 needs a selected item in lstIndividual and
    ''' otherwise leaves before any report is shown.
    ''' </summary>
    Private Sub GenImgData(ByVal iValue As Integer)
        Try

            Dim RPTIndividual As DataRow

            ' The counter starts at 1 for every run, so the check before the report is built only
            ' sees pictures loaded during this call.
            ImgiCount = 1
            ' CreateImagePath runs only while DTImgReport has not been set yet.
            If DTImgReport Is Nothing Then CreateImagePath()
            ' One row holds up to five images as Name, Pic and Description triples numbered 1 to
            ' 5, with each picture stored as a byte array.
            DTImgData = New DataTable
            DTImgData.Columns.Add("Name1", GetType(String))
            DTImgData.Columns.Add("Pic1", GetType(Byte()))
            DTImgData.Columns.Add("Description1", GetType(String))

            DTImgData.Columns.Add("Name2", GetType(String))
            DTImgData.Columns.Add("Pic2", GetType(Byte()))
            DTImgData.Columns.Add("Description2", GetType(String))

            DTImgData.Columns.Add("Name3", GetType(String))
            DTImgData.Columns.Add("Pic3", GetType(Byte()))
            DTImgData.Columns.Add("Description3", GetType(String))

            DTImgData.Columns.Add("Name4", GetType(String))
            DTImgData.Columns.Add("Pic4", GetType(Byte()))
            DTImgData.Columns.Add("Description4", GetType(String))

            DTImgData.Columns.Add("Name5", GetType(String))
            DTImgData.Columns.Add("Pic5", GetType(Byte()))
            DTImgData.Columns.Add("Description5", GetType(String))


            ' ImgSel comes from ImgReportSel and is used twice: it is passed to every LoadPicture
            ' call and it chooses the report layout below.
            ImgSel = ImgReportSel()
            Select Case iValue
                Case 1
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("ref_mosaic")
                    LoadPicture(lstIndividual.SelectedItems(0).tag, ImgSel)
                Case 2
                    For Each RPTIndividual In DTIndividual.Rows
                        LoadPicture(RPTIndividual.Item("IndividualRecordID"), ImgSel)
                    Next
                    sTitle = LangConvert("ref_mosaic")
                    ' Only case 2 sets sPersonName here, to the all-persons label.
                    sPersonName = LangConvert("all_person")
                Case 3
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("ref_mosaic") & " " & LangConvert("ancestor_of")
                    LoadPicture(lstIndividual.SelectedItems(0).tag, ImgSel)
                    GetAncestor("ImageReport", lstIndividual.SelectedItems(0).tag, False, 2)
                Case 4
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("ref_mosaic") & " " & LangConvert("anc_desc_person")
                    LoadPicture(lstIndividual.SelectedItems(0).tag, ImgSel)
                    GetAncestor("ImageReport", lstIndividual.SelectedItems(0).tag, True, 2)
                Case 5
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("ref_mosaic") & " " & LangConvert("descendant_of")
                    LoadPicture(lstIndividual.SelectedItems(0).tag, ImgSel)
                    GetDescendant("ImageReport", lstIndividual.SelectedItems(0).Tag, False, False, 1)
                Case 6
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("ref_mosaic") & " " & LangConvert("desc_w_spouse")
                    LoadPicture(lstIndividual.SelectedItems(0).tag, ImgSel)
                    GetDescendant("ImageReport", lstIndividual.SelectedItems(0).Tag, True, False, 1)
                Case 7
                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("ref_mosaic") & " " & LangConvert("desc_spouse_parent")
                    LoadPicture(lstIndividual.SelectedItems(0).tag, ImgSel)
                    GetDescendant("ImageReport", lstIndividual.SelectedItems(0).Tag, True, True, 1)
                ' Case 8 calls GetFamily without first calling LoadPicture for the selected
                ' person.
                Case 8

                    If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
                    sTitle = LangConvert("ref_mosaic") & " " & LangConvert("family_information")
                    GetFamily("ImageReport", lstIndividual.SelectedItems(0).tag)

            End Select
            ' The last row, when only partly filled, is still waiting to be added.
            If ImgiCount > 1 Then DTImgData.Rows.Add(drDTImageData)

            Dim frmRPT As New frmReportPreview
            ' rpt is typed as Object so that any of the four image report classes can be assigned
            ' and then called late-bound.
            Dim rpt = New Object
            ' ImgSel values 5, 4, 2 and 1 map to rptImage, rpt4Image, rpt2Image and rpt1Image.
            If ImgSel = 5 Then
                rpt = New rptImage
            ElseIf ImgSel = 4 Then
                rpt = New rpt4Image
            ElseIf ImgSel = 2 Then
                rpt = New rpt2Image
            ElseIf ImgSel = 1 Then
                rpt = New rpt1Image
            End If

            ' The data source is bound before LoadMultilingualReport and PageOption run.
            rpt.SetDataSource(DTImgData)
            rpt.Refresh()
            LoadMultilingualReport(rpt, LangConvert("ref_mosaic").ToString)
            frmRPT.crviewer.ReportSource = PageOption(rpt)
            ' ShowDialog blocks until the preview closes, so the cleanup below runs only after the
            ' user is done with the report.
            frmRPT.ShowDialog()

            ' Clearing the field makes the next call start from an empty table.
            DTImgData = Nothing
            rpt.Dispose()
            frmRPT.crviewer.Dispose()
            frmRPT.Dispose()

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the tblReportType rows in category SharedData that have Reportsel set, and dispatches
    ''' each one by its ReportDescription. Rows are appended in the order those settings are
    ''' returned, so places, sources and notes appear in that order.
    ''' </summary>
    Private Sub GenerateSharedData()
        Dim DSSharedData = New DataSet
        Try
            Dim DRSharedData As DataRow
            DSSharedData = businessDB.tblReportType.sel("Where Category='SharedData' and Reportsel=True")

            For Each DRSharedData In DSSharedData.Tables(0).Rows
                Select Case DRSharedData.Item("ReportDescription")
                    Case "Places"
                        GeneratePlaceSharedData()
                    Case "Source"
                        GenerateSourceSharedData()
                    Case "Notes"
                        ' Notes reuse the source filler by passing it the selSharedNotes dataset,
                        ' so that dataset must supply ID, Title and Text columns.
                        GenerateSourceSharedData(businessDB.ReportQuery.selSharedNotes("Shared1"))
                    Case "Overview"
                        ' Overview drops the Description column from the table built by earlier
                        ' categories, which leaves the report with only ID and Title.
                        DTSharedData.Columns.Remove("Description")
                End Select
            Next
            Dim frmRPT As New frmReportPreview
            Dim rpt As New rptSharedData

            rpt.SetDataSource(DTSharedData)
            rpt.Refresh()
            ' The title is pipe-separated: the heading first, then the labels for the ID and Title
            ' columns.
            Dim sReportTitle = LangConvert("appendix_sources") & "|" & LangConvert("id") & "|" & LangConvert("title")
            LoadMultilingualReport(rpt, sReportTitle)
            frmRPT.crviewer.ReportSource = PageOption(rpt)
            frmRPT.ShowDialog()
            ' Setting the field to Nothing makes the next run recreate the columns.
            DTSharedData = Nothing
            rpt.Dispose()
            frmRPT.crviewer.Dispose()
            frmRPT.Dispose()
            DSSharedData.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Each address row becomes one shared-data row, with ID as ID, Address as Title and an empty
    ''' Description.
    ''' </summary>
    Private Sub GeneratePlaceSharedData()
        Dim DSplaceData = New DataSet
        Try
            DSplaceData = businessDB.ReportQuery.selAddress

            Dim DRPlaceData As DataRow

            ' The table is created lazily so that places and sources append to the same
            ' three-column table.
            If DTSharedData Is Nothing Then
                DTSharedData = New DataTable
                DTSharedData.Columns.Add("ID")
                DTSharedData.Columns.Add("Title")
                DTSharedData.Columns.Add("Description")
            End If

            For Each DRPlaceData In DSplaceData.Tables(0).Rows
                DTSharedData.Rows.Add(DRPlaceData.Item("ID"), DRPlaceData.Item("Address"), "")
            Next
            DSplaceData.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' When no dataset is passed, it loads selSourceShared. The dataset is disposed afterward even
    ''' when the caller supplied it.
    ''' </summary>
    Private Sub GenerateSourceSharedData(Optional ByVal DSSourceData As DataSet = Nothing)
        Try
            If DSSourceData Is Nothing Then DSSourceData = businessDB.ReportQuery.selSourceShared

            Dim DRSourceData As DataRow

            If DTSharedData Is Nothing Then
                DTSharedData = New DataTable
                DTSharedData.Columns.Add("ID")
                DTSharedData.Columns.Add("Title")
                DTSharedData.Columns.Add("Description")
            End If

            For Each DRSourceData In DSSourceData.Tables(0).Rows
                DTSharedData.Rows.Add(DRSourceData.Item("ID"), DRSourceData.Item("Title"), DRSourceData.Item("Text"))
            Next
            DSSourceData.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills DTFixbook with the chosen individual and then with that person's ancestors or
    ''' descendants. The rows are ordered by birth date and numbered, and that numbering drives the
    ''' report's sort order.
    ''' </summary>
    Private Sub FixbookPrintout(ByVal IndividualID As Integer)
        DTFixbook = New DataTable
        DTFixbook.Columns.Add("IndividualID", GetType(Integer))
        DTFixbook.Columns.Add("Givenname", GetType(String))
        DTFixbook.Columns.Add("Surname", GetType(String))
        DTFixbook.Columns.Add("IndividualData", GetType(String))
        DTFixbook.Columns.Add("SpouseID", GetType(String))
        DTFixbook.Columns.Add("SpouseName", GetType(String))
        DTFixbook.Columns.Add("SpouseData", GetType(String))
        DTFixbook.Columns.Add("IndividualNotes", GetType(String))
        DTFixbook.Columns.Add("LevelID", GetType(Integer))
        DTFixbook.Columns.Add("Type", GetType(String))
        DTFixbook.Columns.Add("RefID", GetType(String))
        DTFixbook.Columns.Add("_Age", GetType(String))
        DTFixbook.Columns.Add("sChild", GetType(String))
        DTFixbook.Columns.Add("Generation", GetType(Integer))
        DTFixbook.Columns.Add("_BirtDate", GetType(WfDate))
        DTFixbook.Columns.Add("SortField", GetType(Integer))


        ImgSel = 0

        sPersonName = ""
        ' The table is named fixbook before any rows are generated.
        DTFixbook.TableName = "fixbook"
        GenerateData(IndividualID, 0, False, False)

        ' Index 0 of cmbPerson means ancestors, and any other index means descendants.
        If cmbPerson.SelectedIndex = 0 Then
            GetAncestor("FixBookPrintout", IndividualID, False, 0)
            sTitle = LangConvert("fix_book") & " " & LangConvert("ancestor_of") & " "
        Else
            GetDescendant("FixBookPrintout", IndividualID, False, False, 1)
            sTitle = LangConvert("fix_book") & " " & LangConvert("descendant_of") & " "
        End If
        Dim frmRPT As New frmReportPreview
        Dim rpt As New rptFixbook
        Dim ds As New DataSet
        'Sort descending if ancestors were selected
        If cmbPerson.SelectedIndex = 0 Then
            ' Select with an empty filter returns all rows sorted by _BirtDate, newest first for
            ' ancestors and oldest first for descendants. Merge copies those rows into a new table
            ' in ds.
            ds.Merge(DTFixbook.Select("", "_BirtDate DESC"))
        Else
            ds.Merge(DTFixbook.Select("", "_BirtDate"))
        End If
        'add the sortfields
        Dim iSortField As Integer = 0
        ' Numbers the rows 0, 1, 2 and so on in their sorted order; for example, three descendants
        ' born in increasing years get 0, 1 and 2.
        For Each dr As DataRow In ds.Tables(0).Rows
            dr.Item("SortField") = iSortField
            iSortField = iSortField + 1
        Next
        rpt.SetDataSource(ds.Tables(0))

        ' rpt is replaced by the crReportDocument returned from IndexSorting. Its first sort field
        ' is then pointed at SortField so that the printed order follows the birth-date order
        ' computed above.
        rpt = IndexSorting(rpt, Nothing).crReportDocument
        Dim sortField As FieldDefinition = rpt.Database.Tables(0).Fields("SortField")
        rpt.DataDefinition.SortFields(0).Field = sortField

        rpt.Refresh()
        ' The title is the heading with the person name in parentheses, followed by the children
        ' and individual labels, separated by pipes and ending with a trailing pipe.
        Dim sReportTitle = sTitle & "(" & sPersonName & ")" & "|" & LangConvert("children") & "|" & LangConvert("individual") & "|"
        LoadMultilingualReport(rpt, sReportTitle)
        frmRPT.crviewer.ReportSource = PageOption(rpt)

        frmRPT.ShowDialog()
        ' The data and report are released only after the modal preview closes.
        DTFixbook = Nothing
        ds = Nothing
        rpt.Dispose()

        frmRPT.crviewer.Dispose()
        frmRPT.Dispose()

    End Sub
End Class

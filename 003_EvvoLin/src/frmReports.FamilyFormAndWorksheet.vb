' Turns genealogy tables into report data and previews. FamilyGroupFormPrintout builds the source
' tables and a 13-column DTFamilyGroup table, then shows it in a Crystal Reports preview;
' PopulateIndividualData adds one person's rows to that table in the same column order.
' IndividualOption and ImgReportSel read the chosen entries of tblReportType. PopulateWorksheet
' refills tmpPersonalData for one of eight worksheet scopes and binds it. LoadPicture packs
' pictures into multi-slot rows of DTImgData, keeping its place in the form-level ImgiCount and
' drDTImageData between calls.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports "

Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region "Declarations of Data Tables used in this form"



#End Region

#Region "Declaration of private variables"

#End Region

#Region "Declaration of Data Row Object"

#End Region

#Region "Populate data Table for Family Group"

#Region "Individual Data"

    ''' <summary>
    '''PopulateIndividualData populates the Data Table for the IndividualID selected 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateIndividualData(ByVal IndividualRecordID As Integer, ByVal LevelID As Integer, ByVal FamilyID As Integer, Optional ByVal IndividualType As String = "Individual")
        Dim drIndividual As DataRow
        Dim drEvent As DataRow
        Dim drFamEvent As DataRow
        Dim drAltName As DataRow
        Dim draAttributes As DataRow
        Dim iIndividualID As Integer = 0
        Dim IndividualName As String = String.Empty
        Dim IndividualGivenName As String = String.Empty
        Dim BirthDate As String = String.Empty
        Dim IndividualSurname As String = String.Empty
        Dim Age As String = String.Empty
        Dim DTlevel As Integer
        DTlevel = LevelID
        Try
            ' DTFamEvent is built only on first use, so later calls reuse the same family-event
            ' table.
            If DTFamEvent Is Nothing Then
                CreateDTFamEvent()
            End If
            ' Usually matches one record, but each matching row gets its own header and detail
            ' rows.
            For Each drIndividual In DTIndividual.Select("IndividualRecordID=" & IndividualRecordID)
                ' The level restarts at LevelID for each matched person, because the event loops
                ' below replace DTlevel with RecordLevel's result.
                DTlevel = LevelID
                ' A null record ID becomes 0. The alternate-name, event and attribute lookups
                ' below then select rows for ID 0.
                iIndividualID = CInt(IIf(IsDBNull(drIndividual("IndividualRecordID")) = False, drIndividual("IndividualRecordID"), 0))
                IndividualName = CStr(IIf(IsDBNull(drIndividual("Givenname")) = False, drIndividual("Givenname"), ""))
                IndividualSurname = CStr(IIf(IsDBNull(drIndividual("Surname")) = False, drIndividual("Surname"), ""))
                BirthDate = CStr(IIf(IsDBNull(drIndividual("BirthDate")) = False, drIndividual("BirthDate"), ""))
                Age = CStr(IIf(IsDBNull(drIndividual("Age")) = False, drIndividual("Age"), ""))
                ' Header row for the person. The switch column is 0 here, 1 for individual events
                ' and 2 for family events, alternate names and attributes. The 13 values map by
                ' position onto the columns created in FamilyGroupFormPrintout.
                DTFamilyGroup.Rows.Add(New Object() {iIndividualID, IndividualName, IndividualSurname, BirthDate, Age, IndividualType, "", "", "", "", 0, DTlevel, FamilyID})

                ' Only the level-1 call adds the events of FamilyID, and it copies the person's
                ' name, birth date and age onto each of those rows.
                If LevelID = 1 Then

                    For Each drFamEvent In DTFamEvent.Select("FamilyRecordID=" & FamilyID)

                        DTFamilyGroup.Rows.Add(New Object() {iIndividualID, IndividualName, IndividualSurname, BirthDate, Age, drFamEvent("Tag"), drFamEvent("EventDate"), "", "", "", 2, DTlevel, FamilyID})

                    Next
                End If

                ' The lookup uses the ID read from the row, not the parameter. The two name parts
                ' are joined with a single space and placed in the ValueField position.
                For Each drAltName In DTAltNames.Select("IndividualRecordID=" & iIndividualID)

                    DTFamilyGroup.Rows.Add(New Object() {iIndividualID, "", "", "", "", "Alt. name", drAltName("Givenname") + " " + drAltName("Surname"), "", "", "", 2, DTlevel, FamilyID})
                Next

                For Each drEvent In DTEvent.Select("IndividualID=" & iIndividualID)
                    ' Each event row gets the level returned by RecordLevel for this person and
                    ' the current level, so the value can change from row to row.
                    DTlevel = RecordLevel(IndividualRecordID, DTlevel)

                    ' For events the date and address go in the dDate and Address positions, and
                    ' ValueField stays empty.
                    DTFamilyGroup.Rows.Add(New Object() {iIndividualID, "", "", "", "", drEvent("EventType"), "", drEvent("EventDate"), drEvent("Address"), "", 1, DTlevel, FamilyID})
                Next
                For Each draAttributes In DTAttributes.Select("IndividualID=" & iIndividualID)
                    DTlevel = RecordLevel(IndividualRecordID, DTlevel)

                    ' For attributes the detail goes in ValueField, and the date and address stay
                    ' empty.
                    DTFamilyGroup.Rows.Add(New Object() {iIndividualID, "", "", "", "", draAttributes("EventType"), draAttributes("EventDetail"), "", "", "", 2, DTlevel, FamilyID})

                Next
                ' Called once more after the person's detail rows. The result is thrown away when
                ' the next matched person resets DTlevel.
                DTlevel = RecordLevel(IndividualRecordID, DTlevel)
            Next
        Catch ex As Exception
            ' Any failure is only logged. Rows already added to DTFamilyGroup stay in it.
            ErrorLog.Log(ex)
        End Try

    End Sub

#End Region

#End Region

#Region "Begin Family Group Form Printout"

#Region "Family Group Form Printout"

    ''' <summary>
    ''' Calls the 'PopulateFamilyGroup' sub for the selected individual then formats the crystal report display
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FamilyGroupFormPrintout(ByVal IndividualID As Integer)
        Dim rptFamilyForm As rptFamilyGroup
        Dim FmReportPreview As frmReportPreview
        Dim MultiLingual As String

        ' Each call starts from a new, empty DTFamilyGroup, so rows from an earlier printout never
        ' carry over.
        If Not DTFamilyGroup Is Nothing Then
            DTFamilyGroup = Nothing
        End If

        DTFamilyGroup = New DataTable

        Try

            ' The source tables must exist before PopulateFamilyGroup runs, since the row builders
            ' select from them.
            CreateDTIndividual(False)
            CreateDTFam()
            CreateDTEvent()
            CreateDTAttributes()
            CreateNotes()
            CreateDTAltname()

            ' The order of these columns is the order PopulateIndividualData follows in its object
            ' arrays. Adding or moving a column means changing every array there.
            DTFamilyGroup.Columns.Add("IndividualID", GetType(System.Int32))
            DTFamilyGroup.Columns.Add("Givenname", GetType(System.String))
            DTFamilyGroup.Columns.Add("Surname", GetType(System.String))
            DTFamilyGroup.Columns.Add("Sex", GetType(System.String))
            DTFamilyGroup.Columns.Add("Age", GetType(System.String))
            DTFamilyGroup.Columns.Add("Description", GetType(System.String))
            DTFamilyGroup.Columns.Add("ValueField", GetType(System.String))
            DTFamilyGroup.Columns.Add("dDate", GetType(System.String))
            DTFamilyGroup.Columns.Add("Address", GetType(System.String))
            DTFamilyGroup.Columns.Add("LongDescription", GetType(Object))
            DTFamilyGroup.Columns.Add("switch", GetType(System.Int32))
            DTFamilyGroup.Columns.Add("LevelID", GetType(System.Int32))
            DTFamilyGroup.Columns.Add("FamilyID", GetType(System.Int32))


            ' The 0 and 1 are passed unchanged to PopulateFamilyGroup; with them the individual
            ' ID, the report rows are filled in.
            PopulateFamilyGroup(IndividualID, 0, 1)
            FmReportPreview = New frmReportPreview

            rptFamilyForm = New rptFamilyGroup

            ' The report is bound to the table only after it is filled.
            rptFamilyForm.SetDataSource(DTFamilyGroup)
            rptFamilyForm.Refresh()

            ' The two translated labels are joined with a pipe into one string for
            ' LoadMultilingualReport.
            MultiLingual = LangConvert("family_group") + "|" + LangConvert("Children")

            LoadMultilingualReport(rptFamilyForm, MultiLingual)

            FmReportPreview.crviewer.ReportSource = PageOption(rptFamilyForm)

            ' ShowDialog is modal, so the disposal below runs only after the user closes the
            ' preview.
            FmReportPreview.ShowDialog()

            rptFamilyForm.Dispose()
            FmReportPreview.crviewer.Dispose()
            FmReportPreview.Dispose()
            DTFamilyGroup.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

#End Region

#Region "Confirm individual options for personal info worksheet"

    ''' <summary>
    ''' Reads the selected individual report options and returns them as a ReportType
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IndividualOption() As ReportInfo.ReportType

        Dim ds As DataSet = New DataSet
        Dim report As ReportInfo.ReportType

        Dim rptInfoType As New ReportInfo.ReportType

        Dim dt As DataTable
        Dim dr As DataRow

        Try

            ' In SQL, AND binds tighter than OR. So a row with Tag 'BIRT' is returned even when
            ' ReportSel is false or its category is not Individual.
            ds = businessDB.tblReportType.sel("where ReportSel=True and Category='Individual' or Tag='BIRT' ")

            dt = ds.Tables(0)

            ' Each row sets at most one flag. The birth tag is checked only when the description
            ' matches none of the named options, so all other flags stay at their default.
            For Each dr In dt.Rows
                If dr("ReportDescription") = "Age" Then
                    rptInfoType.Age = True
                ElseIf dr("ReportDescription") = "Sex" Then
                    rptInfoType.Sex = True
                ElseIf dr("ReportDescription") = "Source" Then
                    rptInfoType.source = True
                ElseIf dr("ReportDescription") = "Alt. Names" Then
                    rptInfoType.Altname = True
                ElseIf dr("ReportDescription") = "Reference" Then
                    rptInfoType.Reference = True
                ElseIf dr("ReportDescription") = "Private Notes" Then
                    rptInfoType.PrivateNotes = True
                ElseIf (IsDBNull(dr("Tag")) = False) Then
                    If dr("Tag") = "BIRT" Then
                        rptInfoType.Birth = True
                    End If
                End If
            Next

            ds.Dispose()

            report = rptInfoType

            ' On an exception the error is logged and the function returns the default ReportType
            ' value.
            Return report

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function

#End Region

#Region "Populate personal info worksheet"

    ''' <summary>
    ''' Creates the worksheet for the chosen option and populates the datatable tmpPersonalData
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateWorksheet(ByVal ivalue As Integer)
        Try
            ' Values 1 to 8 choose the worksheet scope. Any other value skips every case and binds
            ' whatever tmpPersonalData already holds.
            Select Case ivalue
                Case 1
                    ' With no selected person the sub exits before truncating or binding, so the
                    ' existing data and binding stay as they were.
                    If lstIndividual.SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    businessDB.tmpPersonalData.truncate()
                    sTitle = LangConvert("worksheet_of_persons")
                    ' The selected item's Tag holds the individual ID. Populate returns the name
                    ' used as the report subject, and this person is entered at level 1.
                    sPersonName = businessDB.tmpPersonalData.Populate(DTIndividual, CStr(lstIndividual.SelectedItems(0).tag), 1, False, 0)
                Case 2
                    businessDB.tmpPersonalData.truncate()
                    ' Passing ID "0" and level 0 fills the worksheet with everyone. The subject
                    ' then becomes a translated "all persons" label, not a name.
                    businessDB.tmpPersonalData.Populate(DTIndividual, CStr(0), 0, False, 0)
                    sTitle = LangConvert("worksheet_of_persons")
                    sPersonName = LangConvert("all_person")
                Case 3
                    If lstIndividual.SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    businessDB.tmpPersonalData.truncate()
                    sTitle = LangConvert("worksheet_of_persons") & " " & LangConvert("ancestor_of")
                    sPersonName = businessDB.tmpPersonalData.Populate(DTIndividual, CStr(lstIndividual.SelectedItems(0).tag), 1, False, 0)
                    ' Cases 3 and 4 differ only in the boolean passed to GetAncestor, with the
                    ' same starting level of 2.
                    GetAncestor("tmpWorksheet", CInt(lstIndividual.SelectedItems(0).tag), False, 2)
                Case 4
                    If lstIndividual.SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    businessDB.tmpPersonalData.truncate()
                    sTitle = LangConvert("worksheet_of_persons") & " " & LangConvert("anc_desc_person")
                    sPersonName = businessDB.tmpPersonalData.Populate(DTIndividual, CStr(lstIndividual.SelectedItems(0).tag), 1, False, 0)
                    GetAncestor("tmpWorksheet", CInt(lstIndividual.SelectedItems(0).tag), True, 2)
                Case 5
                    If lstIndividual.SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    businessDB.tmpPersonalData.truncate()
                    sTitle = LangConvert("worksheet_of_persons") & " " & LangConvert("descendant_of")
                    sPersonName = businessDB.tmpPersonalData.Populate(DTIndividual, CStr(lstIndividual.SelectedItems(0).tag), 1, False, 0)
                    ' Cases 5, 6 and 7 seed the person the same way and differ only in
                    ' GetDescendant's two boolean flags: (False, False), (True, False) and (True,
                    ' True).
                    GetDescendant("tmpWorksheet", CInt(lstIndividual.SelectedItems(0).Tag), False, False, 1)
                Case 6
                    If lstIndividual.SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    businessDB.tmpPersonalData.truncate()
                    sTitle = LangConvert("worksheet_of_persons") & " " & LangConvert("desc_w_spouse")
                    sPersonName = businessDB.tmpPersonalData.Populate(DTIndividual, CStr(lstIndividual.SelectedItems(0).tag), 1, False, 0)
                    GetDescendant("tmpWorksheet", CInt(lstIndividual.SelectedItems(0).Tag), True, False, 1)
                Case 7
                    If lstIndividual.SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    businessDB.tmpPersonalData.truncate()
                    sTitle = LangConvert("worksheet_of_persons") & " " & LangConvert("desc_spouse_parent")
                    sPersonName = businessDB.tmpPersonalData.Populate(DTIndividual, CStr(lstIndividual.SelectedItems(0).tag), 1, False, 0)
                    GetDescendant("tmpWorksheet", CInt(lstIndividual.SelectedItems(0).Tag), True, True, 1)
                Case 8
                    If lstIndividual.SelectedItems.Count = 0 Then
                        Exit Sub
                    End If
                    businessDB.tmpPersonalData.truncate()
                    sTitle = LangConvert("worksheet_of_persons") & " " & LangConvert("family_information")
                    ' This case fills the table through ListPersonalDataNew, not Populate, so
                    ' sPersonName keeps its previous value.
                    ListPersonalDataNew(CInt(lstIndividual.SelectedItems(0).tag), 1)
                    GetFamily("tmpWorksheet", CInt(lstIndividual.SelectedItems(0).tag))
            End Select

            ' People are listed from the highest LevelID down. The LEFT JOIN keeps people without
            ' notes, and their notes appear as an empty string.
            ReportBind("Select PN.IndividualID, PN.Surname + ', ' + PN.Givenname as Fullname,PN.Sex,PN.Age,IIf(qryNotes.SubmitterText Is Not Null,qryNotes.SubmitterText ,'') as Notes from tmpPersonalData as PN LEFT JOIN qryNotes ON PN.IndividualID = qryNotes.OwnerID order by PN.LevelID DESC", "Worksheet")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

#End Region


    Private Sub WorksheetMultilingual(ByVal crReportdocument As Object, ByVal sTitle As String)


        Dim sML As String = String.Empty

        ' The title comes first, then the translated labels, separated by pipes and ending with a
        ' pipe. The position of each label in this list is the order LoadMultilingualReport
        ' receives it.
        sML = CStr(sTitle & "|" & LangConvert("Sex") & "|" & LangConvert("age") & "|" & LangConvert("birt") & "|" & LangConvert("chr") & "|" & LangConvert("deat") & "|" & LangConvert("buri") & "|" & LangConvert("crem") & "|" & LangConvert("adop") & "|" & _
            LangConvert("bapm") & "|" & LangConvert("barm") & "|" & LangConvert("chra") & "|" & LangConvert("conf") & "|" & LangConvert("immi") & "|" & LangConvert("cens") & "|" & LangConvert("prob") & "|" & LangConvert("will") & "|" & LangConvert("grad") & "|" & LangConvert("reti") & "|" & LangConvert("cast") & "|" & LangConvert("dscr") & "|" & _
            LangConvert("educ") & "|" & LangConvert("idno") & "|" & LangConvert("nati") & "|" & LangConvert("nchi") & "|" & LangConvert("nmr") & "|" & LangConvert("occu") & "|" & LangConvert("prop") & "|" & LangConvert("reli") & "|" & LangConvert("resi") & "|" & LangConvert("ssn") & "|" & _
            LangConvert("titl") & "|" & LangConvert("notes") & "|" & LangConvert("father") & "|" & LangConvert("mother") & "|" & LangConvert("children") & "|" & LangConvert("spouses") & "|")

        LoadMultilingualReport(crReportdocument, sML)

    End Sub

#End Region

#Region "Mosaic Album Module"

#Region "Check if image report is selected"

    ''' <summary>
    ''' Returns the number of pictures allocated per page on the mosaic report
    ''' </summary>
    ''' <returns>Int Type value of number of pictures per page</returns>
    ''' <remarks></remarks>
    Private Function ImgReportSel() As Integer

        Dim ds As DataSet = New DataSet
        Dim dt As DataTable
        Dim dr As DataRow


        ' Only rows selected for the Mosaic category are read. The first row with a known
        ' description decides the result.
        ds = businessDB.tblReportType.sel("Where Category='Mosaic' and ReportSel=True")

        dt = ds.Tables(0)

        For Each dr In dt.Rows
            Select Case dr("ReportDescription")
                Case "Thumbnail"
                    ' "Thumbnail" gives 5 pictures per page, and the other three layouts give the
                    ' number in their name.
                    Return 5
                Case "4Image"
                    Return 4
                Case "2Image"
                    Return 2
                Case "1Image"
                    Return 1
            End Select
        Next

        ' This line is reached only when no row matched. The function then returns the Integer
        ' default of 0.
        ds.Dispose()

    End Function

#End Region

#Region "Image report Methods"

    ''' <summary>
    ''' Retrives a binary data from a given image filename
    ''' </summary>
    ''' <param name="fileName">Name of the image file</param>
    ''' <returns>Byte type value of the data</returns>
    ''' <remarks></remarks>
    Private Function GetImageData(ByVal fileName As String) As Byte()
        ' A missing file gives Nothing, not an exception. Other I/O errors are not caught here.
        If (Not System.IO.File.Exists(fileName)) Then Return Nothing

        Dim fsImage As FileStream
        Dim brImage As BinaryReader

        fsImage = New FileStream(fileName, FileMode.Open, FileAccess.Read)
        brImage = New BinaryReader(fsImage)

        ' Reads the whole file in one call. Convert.ToInt32 throws OverflowException for files
        ' longer than Int32.MaxValue bytes.
        GetImageData = brImage.ReadBytes(Convert.ToInt32(brImage.BaseStream.Length))
        ' Closing the BinaryReader also closes its FileStream.
        brImage.Close()
    End Function

    ''' <summary>
    ''' Populates the selected string format into the image datatable for the selected image file and person Id
    ''' </summary>
    ''' <param name="IndividualID">ID for the selected person</param>
    ''' <param name="i">Number of allocated pictures on the report</param>
    ''' <remarks></remarks>
    Private Sub LoadPicture(ByVal IndividualID As Integer, ByVal i As Integer)

        Dim drImgreports As DataRow

        Try


            For Each drImgreports In DTImgReport.Select("IndividualId=" & IndividualID)

                ' FileInfo is used only to get the extension from the stored file name.
                Dim FileExt As New FileInfo(drImgreports("filename"))

                ' The extension check is case-sensitive. Only ".BMP", ".bmp", ".jpg", ".JPG" and
                ' ".jpeg" pass, so ".JPEG" or ".Jpg" is skipped. Rows with a blank given name are
                ' skipped too.
                If (FileExt.Extension = ".BMP" Or FileExt.Extension = ".jpg" Or FileExt.Extension = ".bmp" Or FileExt.Extension = ".JPG" Or FileExt.Extension = ".jpeg") And drImgreports("Givenname").ToString.Trim <> "" Then

                    ' ImgiCount is the next slot, from 1 to i, in the current row. A value above i
                    ' means the last row was already full, so a new row starts at slot 1.
                    If ImgiCount > i Then
                        drDTImageData = DTImgData.NewRow

                        ImgiCount = 1
                    ElseIf ImgiCount = 1 Then
                        ' Slot 1 always begins a fresh row. This also covers a counter reset to 1
                        ' after the previous row was added.
                        drDTImageData = DTImgData.NewRow
                    End If

                    If ImgiCount = 1 Then
                        ' The name on the first picture of each row becomes the report subject.
                        sPersonName = drImgreports("Givenname") & " " & drImgreports("Surname")
                    End If

                    ' Columns are addressed by slot number. With i=4, the second picture writes
                    ' Name2, Pic2 and Description2.
                    drDTImageData(("Name" & ImgiCount)) = drImgreports("Givenname") & " " & drImgreports("Surname")
                    drDTImageData(("Pic" & ImgiCount)) = drImgreports("Pic")
                    drDTImageData(("Description" & ImgiCount)) = drImgreports("Description")

                    ' A row is added to DTImgData only when its last slot is filled. With i=4, the
                    ' fourth picture adds the row and the counter goes to 0 and then 1. A row with
                    ' fewer than i pictures stays in drDTImageData and is not added here.
                    If ImgiCount = i Then
                        DTImgData.Rows.Add(drDTImageData)
                        ImgiCount = 0
                    End If

                    ImgiCount += 1
                End If

            Next

        Catch ex As Exception
            ' Errors are logged. Rows already added and the current counter are kept.
            ErrorLog.Log(ex)
        End Try

    End Sub

#End Region

#End Region

End Class

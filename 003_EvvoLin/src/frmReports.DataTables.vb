' Builds the in-memory DataTables that the report form draws on, each from a report or
' family-events query, and fills the report-scope combo box. Each builder first checks whether its
' table field is already set and skips the work if so, so the data is loaded at most once until
' the field is cleared. The individual, family, event and family-event tables are filled in a
' local table and assigned at the end, while the attribute, note and alternate-name tables are
' assigned first and then filled in place. Dates are converted to the system display format and
' tags or sex codes pass through LangConvert for display. Exceptions are caught and sent to
' ErrorLog rather than raised to the caller.
Option Explicit On
Imports System.Security.Permissions
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Windows.Forms

Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With Overview set, OverviewOption chooses the source: "All" takes the whole report query,
    ''' and any other value limits the query to non-deleted individuals whose surname starts with
    ''' any character of the option, inside a LIKE bracket set. For example, "ABC" gives Surname
    ''' like '[ABC]%', which matches Adams, Brown and Cole, ordered by surname and then given name.
    ''' Without Overview, the rows come from main's _dtIndividualRecord.
    ''' </summary>
    Private Sub CreateDTIndividual(Optional ByVal Overview As Boolean = False)
        Dim Age As String
        Dim dt As New DataTable
        Try
            If DTIndividual Is Nothing Then
                Dim dr As DataRow
                ' The table is filled locally and assigned only once it is complete, so a call made
                ' while DoEvents runs or after a logged error still finds Nothing and builds it.
                Dim tbl As New DataTable
                Dim strOption As String = OverviewOption()
                If Overview = True Then
                    If strOption = "All" Then
                        dt = EvvoLin.businessDB.ReportQuery.sel(0).Tables(0)
                    Else
                        ' Each single quote is doubled so that an apostrophe in the option cannot
                        ' end the SQL string literal early.
                        dt = OleDbProvider.ExecuteDataset("select spPersonalName.* from spPersonalName INNER JOIN " & _
                        "tbl_IndividualRecords ON spPersonalName.IndividualRecordID = " & _
                        "tbl_IndividualRecords.IndividualRecordID where tbl_IndividualRecords.del= False and " & _
                        "Surname like '[" + Replace(strOption, "'", "''") + "]%' order by Surname,Givenname", False).Tables(0)
                    End If
                Else
                    dt = main._dtIndividualRecord
                End If
                tbl.Columns.Add("IndividualRecordID", GetType(System.Int32))
                tbl.Columns.Add("GivenName", GetType(System.String))
                tbl.Columns.Add("Surname", GetType(System.String))
                tbl.Columns.Add("DeathDate", GetType(System.String))
                tbl.Columns.Add("BirthDate", GetType(System.String))
                tbl.Columns.Add("Sex", GetType(System.String))
                tbl.Columns.Add("Age", GetType(System.String))

                For Each dr In dt.Rows
                    ' DoEvents lets the form handle pending messages on each row, so a large tree
                    ' does not freeze the window while the table is built.
                    System.Windows.Forms.Application.DoEvents()

                    ' Age is worked out from the raw birth and death values, before they are
                    ' turned into display strings on the next line.
                    Age = DateFormater.GetAge(dr("BirthDate"), dr("DeathDate"))

                    ' The values must follow the order of the Columns.Add calls above, which puts
                    ' DeathDate before BirthDate. Sex is stored as localized text, not as the raw
                    ' code.
                    tbl.Rows.Add(dr("IndividualRecordID"), dr("GivenName"), dr("Surname"), DateFormater.getCurrentSystemDate(dr("DeathDate")), _
                    DateFormater.getCurrentSystemDate(dr("BirthDate")), LangConvert(CType(dr("Sex"), String)), Age)
                Next
                DTIndividual = tbl
                dt.Dispose()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Merges three queries into one table, in order: parents, then spouses, then children. Parent
    ''' and spouse rows get an empty BIRTDATE and the FamilyRecordID their query returns. Child rows
    ''' get only the birth year in BIRTDATE, -1 as FamilyRecordID, and the full birth date as a
    ''' WFDate object in _BirtDate. A reader of the table can therefore separate children from
    ''' parents and spouses by the -1.
    ''' </summary>
    Private Sub CreateDTFam()
        Dim dsParent As New DataSet
        Dim dataFormater As WFComps.WFDate
        Try

            If DTFam Is Nothing Then
                Dim drp As DataRow, drs As DataRow, dri As DataRow
                Dim tbl As New DataTable
                dsParent = EvvoLin.businessDB.ReportQuery.selParent(0)


                tbl.Columns.Add("IndividualRecordID", GetType(System.Int32))
                tbl.Columns.Add("Givenname", GetType(System.String))
                tbl.Columns.Add("Surname", GetType(System.String))
                tbl.Columns.Add("Name", GetType(System.String))
                tbl.Columns.Add("Description", GetType(System.String))
                tbl.Columns.Add("LinkID", GetType(System.Int32))
                tbl.Columns.Add("BIRTDATE", GetType(System.String))
                tbl.Columns.Add("FamilyRecordID", GetType(System.Int32))
                ' This column holds a WFDate object rather than text. Only child rows set it.
                tbl.Columns.Add("_BirtDate", GetType(WFComps.WFDate))

                For Each drp In dsParent.Tables(0).Rows
                    System.Windows.Forms.Application.DoEvents()
                    ' Only eight values are passed, so _BirtDate stays DBNull for parent rows.
                    tbl.Rows.Add(drp("IndividualRecordID"), drp("Givenname"), drp("Surname"), drp("Fullname"), drp("Description"), drp("LinkID"), "", drp("FamilyRecordID"))
                Next
                dsParent.Dispose()

                dsParent = New DataSet
                ' The spouse rows use the same column layout as the parent rows, so both land in
                ' the same shape.
                dsParent = EvvoLin.businessDB.ReportQuery.selSpouse(0)
                For Each drs In dsParent.Tables(0).Rows
                    System.Windows.Forms.Application.DoEvents()
                    tbl.Rows.Add(drs("IndividualRecordID"), drs("Givenname"), drs("Surname"), drs("Fullname"), drs("Description"), drs("LinkID"), "", drs("FamilyRecordID"))

                Next
                dsParent.Dispose()

                dsParent = New DataSet
                dsParent = EvvoLin.businessDB.ReportQuery.selChild(0)
                For Each dri In dsParent.Tables(0).Rows
                    System.Windows.Forms.Application.DoEvents()
                    ' A new WFDate is made for each child, so each row keeps its own date rather
                    ' than sharing one formatter set to the last child's birth date.
                    dataFormater = New WFComps.WFDate
                    dataFormater.dateformat = "dd MMM yyyy"
                    dataFormater.Value = dri("BIRTDATE")
                    ' The -1 in FamilyRecordID marks the row as a child, and getYear reduces the
                    ' stored birth date to its year for the BIRTDATE text column.
                    tbl.Rows.Add(dri("IndividualRecordID"), dri("Givenname"), dri("Surname"), dri("Fullname"), dri("Description"), dri("LinkID"), DateFormater.getYear(dri("BIRTDATE").ToString), -1, dataFormater)
                Next
                DTFam = tbl
                dsParent.Dispose()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Copies every individual event into a display table. EventType gets the localized tag text,
    ''' while Tag keeps the raw tag, so code can still match on the untranslated value.
    ''' </summary>
    Public Sub CreateDTEvent()
        Try
            If DTEvent Is Nothing Then
                Dim dsEvent As New DataSet
                Dim drEvent As DataRow
                Dim tbl As New DataTable
                dsEvent = EvvoLin.businessDB.ReportQuery.selEvent()

                tbl.Columns.Add("IndividualID", GetType(System.Int32))
                tbl.Columns.Add("EventType", GetType(System.String))
                tbl.Columns.Add("EventDate", GetType(System.String))
                tbl.Columns.Add("Address", GetType(System.String))
                tbl.Columns.Add("Tag", GetType(System.String))
                tbl.Columns.Add("Symbol", GetType(System.String))
                For Each drEvent In dsEvent.Tables(0).Rows
                    System.Windows.Forms.Application.DoEvents()
                    tbl.Rows.Add(drEvent("IndividualID"), LangConvert(CType(drEvent("Tag"), String)), DateFormater.getCurrentSystemDate(drEvent("EventDate")), drEvent("Address"), drEvent("Tag"), drEvent("Symbol"))
                Next
                DTEvent = tbl
                dsEvent.Dispose()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    ''' <summary>
    ''' The attribute table is assigned to the field before it is filled. If a row fails, the field
    ''' is left holding the rows added so far and is not Nothing, so later calls will not rebuild
    ''' it.
    ''' </summary>
    Private Sub CreateDTAttributes()
        Try
            If DTAttributes Is Nothing Then
                Dim dsAttributes As New DataSet
                Dim drAttributes As DataRow
                DTAttributes = New DataTable
                dsAttributes = EvvoLin.businessDB.ReportQuery.selAttributes()

                DTAttributes.Columns.Add("IndividualID", GetType(System.Int32))
                DTAttributes.Columns.Add("EventType", GetType(System.String))
                DTAttributes.Columns.Add("EventDetail", GetType(System.String))
                DTAttributes.Columns.Add("Tag", GetType(System.String))

                For Each drAttributes In dsAttributes.Tables(0).Rows
                    ' The source IndividualRecordID becomes IndividualID, matching the key name
                    ' used by DTEvent, and EventDetailDesc becomes EventDetail.
                    DTAttributes.Rows.Add(drAttributes("IndividualRecordID"), LangConvert(CType(drAttributes("Tag"), String)), drAttributes("EventDetailDesc"), drAttributes("Tag"))
                Next
                dsAttributes.Dispose()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the notes table in the same in-place way as the attribute table, keyed by the note's
    ''' OwnerID, which is stored as IndividualID.
    ''' </summary>
    Private Sub CreateNotes()

        Try
            If DTNotes Is Nothing Then
                Dim dsNotes As New DataSet
                Dim drNotes As DataRow
                DTNotes = New DataTable
                dsNotes = EvvoLin.businessDB.ReportQuery.selNotes()
                DTNotes.Columns.Add("IndividualID", GetType(System.Int32))
                DTNotes.Columns.Add("SubmitterText", GetType(System.String))

                For Each drNotes In dsNotes.Tables(0).Rows
                    DTNotes.Rows.Add(drNotes("OwnerID"), drNotes("SubmitterText"))
                Next
                dsNotes.Dispose()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Alternate names keep IndividualRecordID as their key, the same name DTIndividual uses, so
    ''' the two tables can be matched on it.
    ''' </summary>
    Private Sub CreateDTAltname()
        Try
            If DTAltNames Is Nothing Then
                Dim dsAltNames As New DataSet
                Dim drAltnames As DataRow
                DTAltNames = New DataTable
                dsAltNames = EvvoLin.businessDB.ReportQuery.selAltNames()
                DTAltNames.Columns.Add("IndividualRecordID", GetType(System.Int32))
                DTAltNames.Columns.Add("GivenName", GetType(System.String))
                DTAltNames.Columns.Add("Surname", GetType(System.String))

                For Each drAltnames In dsAltNames.Tables(0).Rows
                    DTAltNames.Rows.Add(drAltnames("IndividualRecordID"), drAltnames("GivenName"), drAltnames("Surname"))
                Next
                dsAltNames.Dispose()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the picture table from two queries, one for individual media and one for family
    ''' media. Rows are added only when GetImageData returns bytes, so a missing or unreadable file
    ''' leaves no row. Unlike the other builders, this one has no Nothing check around the build;
    ''' only the table creation is guarded.
    ''' </summary>
    Private Sub CreateImagePath()
        Dim img() As Byte
        Dim ds As New DataSet
        Dim dr1 As DataRow, drType As DataRow
        ' Files that are not links are looked up under the family folder's images subfolder, and
        ' the stored file name is appended to this path.
        Dim imagepath As String = Globals.glbfamily & "\images\"
        Try
            ds = EvvoLin.businessDB.ReportQuery.selImagePath("Individual")
            If DTImgReport Is Nothing Then
                DTImgReport = New DataTable
            End If
            DTImgReport.Columns.Add("IndividualID", GetType(System.Int32))
            DTImgReport.Columns.Add("Givenname", GetType(System.String))
            DTImgReport.Columns.Add("Surname", GetType(System.String))
            DTImgReport.Columns.Add("Title", GetType(System.String))
            DTImgReport.Columns.Add("Pic", GetType(System.Byte()))
            DTImgReport.Columns.Add("Description", GetType(System.String))
            DTImgReport.Columns.Add("filename", GetType(System.String))

            For Each dr1 In ds.Tables(0).Rows
                Dim dri As DataRow
                dri = DTImgReport.NewRow
                dri("IndividualId") = dr1("OwnerID")
                dri("Givenname") = dr1("Givenname")
                dri("Surname") = dr1("Surname")
                dri("Title") = dr1("Title")
                dri("Pic") = 0
                dri("filename") = dr1("File")
                ' For a linked file, File is used as it stands, as the full path to the file.
                If dr1("isLink") = False Then
                    img = GetImageData(imagepath & dr1("File"))
                    If Not IsNothing(img) Then dri("Pic") = img
                Else
                    img = GetImageData(dr1("File"))
                    If Not IsNothing(img) Then dri("Pic") = img
                End If
                dri("Description") = dr1("MultimediaDesc")
                ' img comes from this row's own GetImageData call, so a row is kept only when its
                ' own file loaded.
                If Not IsNothing(img) Then
                    DTImgReport.Rows.Add(dri)
                End If
            Next
            ds.Dispose()
            ds = EvvoLin.businessDB.ReportQuery.selImagePath("Family")
            ' Each family picture is added twice, once keyed by the husband's ID and once by the
            ' wife's ID, so it appears under either spouse. The couple's names are split across
            ' the two name fields; for example, husband John Smith and wife Mary Jones give
            ' Givenname "John Smith / " and Surname "Mary Jones".
            For Each drType In ds.Tables(0).Rows
                Dim dri As DataRow

                dri = DTImgReport.NewRow
                dri("IndividualId") = drType("HusbID")
                dri("Givenname") = drType("HusbandGivenname") & " " & drType("HusbandSurname") & " / "
                dri("Surname") = drType("WifeGivenname") & " " & drType("WifeSurname")
                dri("Title") = drType("Title")
                dri("filename") = drType("File")
                If drType("isLink") = False Then
                    img = GetImageData(imagepath & drType("File"))
                    If Not IsNothing(img) Then dri("Pic") = img
                Else
                    img = GetImageData(drType("File"))
                    If Not IsNothing(img) Then dri("Pic") = img
                End If
                dri("Description") = drType("MultimediaDesc")
                If Not IsNothing(img) Then
                    DTImgReport.Rows.Add(dri)
                End If

                ' A new row is needed for the wife, and her copy reads the same file again rather
                ' than reusing the husband's bytes.
                dri = DTImgReport.NewRow
                dri("IndividualId") = drType("WifeID")
                dri("Givenname") = drType("HusbandGivenname") & " " & drType("HusbandSurname") & " / "
                dri("Surname") = drType("WifeGivenname") & " " & drType("WifeSurname")
                dri("Title") = drType("Title")
                dri("filename") = drType("File")
                If drType("isLink") = False Then
                    img = GetImageData(imagepath & drType("File"))
                    If Not IsNothing(img) Then dri("Pic") = img
                Else
                    img = GetImageData(drType("File"))
                    If Not IsNothing(img) Then dri("Pic") = img
                End If
                dri("Description") = drType("MultimediaDesc")
                If Not IsNothing(img) Then
                    DTImgReport.Rows.Add(dri)
                End If

            Next
            ds.Dispose()

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the family-event table from selMarriageEvent("All"), keyed by FamilyRecordID. Unlike
    ''' DTEvent, the Tag column holds the localized text and no raw copy of the tag is kept.
    ''' </summary>
    Public Sub CreateDTFamEvent()
        Try
            If DTFamEvent Is Nothing Then
                Dim dsFamEvent As New DataSet
                Dim drFamEvent As DataRow
                Dim tbl As New DataTable
                dsFamEvent = EvvoLin.businessDB.tblFamilyEvents.selMarriageEvent("All")

                tbl.Columns.Add("FamilyRecordID", GetType(System.Int32))
                tbl.Columns.Add("Tag", GetType(System.String))
                tbl.Columns.Add("EventDate", GetType(System.String))
                tbl.Columns.Add("Description", GetType(System.String))
                For Each drFamEvent In dsFamEvent.Tables(0).Rows
                    System.Windows.Forms.Application.DoEvents()
                    tbl.Rows.Add(drFamEvent("FamilyRecordID"), LangConvert(CType(drFamEvent("Tag"), String)), DateFormater.getCurrentSystemDate(drFamEvent("EventDate")), drFamEvent("Description"))
                Next
                DTFamEvent = tbl
                dsFamEvent.Dispose()
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    Private Sub PopulateReport()
        Try

            ' The list is cleared first so that calling this again does not add the entries twice.
            cmbPerson.Items.Clear()

            ' The items are added in a fixed order, so each report scope keeps the same index in
            ' the combo box. Only the first entry gets a literal "1 " prefix in front of its
            ' localized text.
            cmbPerson.Items.Add("1 " & LangConvert("person"))
            cmbPerson.Items.Add(LangConvert("all_person"))
            cmbPerson.Items.Add(LangConvert("ancestor_person"))
            cmbPerson.Items.Add(LangConvert("anc_desc_person"))
            cmbPerson.Items.Add(LangConvert("descendant"))
            cmbPerson.Items.Add(LangConvert("desc_w_spouse"))
            cmbPerson.Items.Add(LangConvert("desc_spouse_parent"))
            cmbPerson.Items.Add(LangConvert("family_option_report"))


        Catch ex As Exception

        End Try

    End Sub


End Class

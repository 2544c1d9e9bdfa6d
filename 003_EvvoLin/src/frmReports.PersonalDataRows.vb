' Fills report tables on frmReports from in-memory tables of individuals, events, attributes,
' alternate names, family links and notes. GenDescReport and ListPersonalDataNew each walk the
' requested individuals and append rows to the shared DTList: first a head row per person, then
' detail rows tagged with a type code (0 person, 1 event, 2 other detail) so the report can group
' and format them. CreateDTMissing and MissingDataHeader prepare the table and code legend for a
' missing-data report. MissingTagValue then turns a field value into a legend code or a plus sign.
' It reads dtMissingHeader, so MissingDataHeader must run before it, and every routine logs its
' exceptions through ErrorLog instead of raising them.
#Region "Imports"
Imports EvvoLin.ReportInfo
Imports System.Windows.Forms
Imports System.Drawing
Imports Telerik.WinControls.UI

Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Localization
Imports System.IO
#End Region
Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds DTList rows in a descendant layout for one individual, or for every individual when
    ''' IndividualRecordID is 0. DescID sets the indent depth: DescID 3 gives the name the prefix
    ''' "***" and indents the detail text by three spaces. LevelID is not read here.
    ''' </summary>
    Private Sub GenDescReport(IndividualRecordID As Integer, LevelID As Integer, DescID As Integer)
        Dim rowIndivid, rowEvent, rowAttribute As DataRow
        Dim CurridID As Integer = 0
        Dim msg As String = String.Empty
        Dim StrAge As String = String.Empty
        Dim strSex As String = String.Empty
        Dim intChildCitNo As Integer = 0
        Dim RestrictedOptions As ReportType
        Dim strFilter As String = Nothing
        Dim strSpace As String

        RestrictedOptions = IndividualOption()

        Try
            ' A filter left as Nothing makes Select return every row of DTIndividual.
            If IndividualRecordID <> 0 Then strFilter = "IndividualRecordID=" & IndividualRecordID
            For Each rowIndivid In DTIndividual.Select(strFilter)
                strSpace = "".PadLeft(DescID, " ")
                msg = "".PadLeft(DescID, "*")
                strSpace = Replace(strSpace, "*", "")
                CurridID = rowIndivid("IndividualRecordID")

                msg = msg & rowIndivid.Item("Givenname") & " " & rowIndivid.Item("Surname")

                ' Compares against the tag of the first selected list item; the matching person's
                ' full name is kept in the shared sPersonName field.
                If CurridID = lstIndividual.SelectedItems(0).tag Then
                    sPersonName = rowIndivid.Item("Givenname") & " " & rowIndivid.Item("Surname")
                End If
                ' Sex and age text are only assigned when their options are on. Because the
                ' variables are declared outside the loop, they stay empty when an option is off.
                If RestrictedOptions.Sex Then strSex = strSpace & language.d(lang, langType.app, "Sex", False) & "    " & rowIndivid.Item("Sex")
                If RestrictedOptions.Age Then StrAge = strSpace & language.d(lang, langType.app, "Age", False) & "    " & rowIndivid.Item("Age")
                ' Head row with type code 0 and empty event columns. intChildCitNo gives each
                ' individual a running index starting at 0.
                DTList.Rows.Add(CurridID, msg, strSex, StrAge, "", "", "", "", "", 0, intChildCitNo)
                For Each rowEvent In DTEvent.Select("IndividualID=" & CurridID)
                    ' Event rows carry type 1 and also append the given name, surname and birth
                    ' year, which the head row omits.
                    DTList.Rows.Add(CurridID, msg, strSex, StrAge, strSpace & rowEvent.Item("EventType"), "", strSpace & rowEvent.Item("EventDate"), strSpace & "  " & rowEvent.Item("Address"), "", 1, intChildCitNo, rowIndivid.Item("Givenname"), rowIndivid.Item("Surname"),
                    DateFormater.getyear(rowIndivid("BirthDate")))
                Next
                For Each rowAttribute In DTAttributes.Select("IndividualID=" & CurridID)
                    ' Attribute rows carry type 2, with the detail in the sixth column and empty
                    ' date and address columns.
                    DTList.Rows.Add(CurridID, msg, strSex, StrAge, strSpace & rowAttribute.Item("EventType"), strSpace & rowAttribute.Item("EventDetail"), "", "", "", 2, intChildCitNo, rowIndivid.Item("Givenname"), rowIndivid.Item("Surname"),
                    DateFormater.getyear(rowIndivid("BirthDate")))
                Next
                ' Incremented once per individual, after all of that person's detail rows.
                intChildCitNo = intChildCitNo + 1
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Appends personal-data rows for one individual or, with IndividualRecordID 0, for every
    ''' individual. Each row has 17 values: ID, given name, surname, birth date, sex, age, label,
    ''' detail, date, address, an empty column, type code, level count, sort key, note text, image
    ''' bytes and image flag.
    ''' </summary>
    Private Sub ListPersonalDataNew(Optional IndividualRecordID As Integer = 0, Optional LevelID As Integer = 1)
        Dim ChildDesc As String = "Child" 'Description to be used on children of parent
        Dim StrAge As String
        Dim strBirthDate As String
        Dim RestrictedOptions As ReportType
        Dim rptTemp As ReportInfo.rptPersonalData
        Dim strSex As String
        Dim strGivenName As String
        Dim strFilter As String = Nothing
        Dim IndID As Integer = 0
        Dim intLevelCount As Integer = 0
        Dim strSort As String
        Dim CurrID As String
        Dim imageData As Byte()

        strSort = String.Empty
        CurrID = String.Empty
        strGivenName = String.Empty
        strSex = String.Empty
        strBirthDate = String.Empty
        StrAge = String.Empty
        IndID = 0

        rptTemp = New ReportInfo.rptPersonalData
        RestrictedOptions = IndividualOption()
        ' The object returned by IndexSorting replaces the one just created; only its strField is
        ' read below, to choose the sort key.
        rptTemp = IndexSorting(Nothing, Nothing)

        Try

            If IndividualRecordID <> 0 Then strFilter = "IndividualRecordID=" & IndividualRecordID

            If IndividualRecordID <> 0 Then
                ' When CheckIndividualRec returns True for the ID, nothing is added; otherwise the
                ' ID is appended to colIndividual before any rows are built.
                If CheckIndividualRec(IndividualRecordID) Then Exit Sub
                colIndividual.Add(IndividualRecordID)
            End If

            For Each rowIndivid As DataRow In DTIndividual.Select(strFilter)
                ' Null-safe reads: CurrID receives the given name and strGivenName the surname,
                ' and these fill the second and third columns of every row.
                IndID = IIf(Not IsDBNull(rowIndivid.Item("IndividualRecordID")), rowIndivid.Item("IndividualRecordID"), 0)
                CurrID = IIf(Not IsDBNull(rowIndivid.Item("Givenname")), rowIndivid.Item("Givenname"), "")
                strGivenName = IIf(Not IsDBNull(rowIndivid.Item("Surname")), rowIndivid.Item("Surname"), "")
                ' sPersonName is only taken at level 1.
                If LevelID = 1 Then sPersonName = CurrID & " " & strGivenName
                If RestrictedOptions.Birth Then strBirthDate = IIf(Not IsDBNull(rowIndivid.Item("BirthDate")), DateFormater.getCurrentSystemDate(rowIndivid.Item("BirthDate")), "")
                If RestrictedOptions.Sex Then strSex = IIf(Not IsDBNull(rowIndivid.Item("Sex")), rowIndivid.Item("Sex"), "")
                If RestrictedOptions.Age Then StrAge = IIf(Not IsDBNull(rowIndivid.Item("Age")), rowIndivid.Item("Age"), "")

                'Sorting
                If rptTemp.strField = "Givenname" Then
                    ' Appending IndID keeps keys distinct for equal names: given name "Anna" with
                    ' ID 12 gives "Anna12".
                    strSort = IIf(Not IsDBNull(rowIndivid.Item("Givenname")), rowIndivid.Item("Givenname"), "") & IndID
                ElseIf rptTemp.strField = "Surname" Then
                    strSort = IIf(Not IsDBNull(rowIndivid.Item("Surname")), rowIndivid.Item("Surname"), "") & IndID
                ElseIf rptTemp.strField = "BirthDate" Or rptTemp.strField = "_Age" Then
                    ' For birth date or age sorting, a WfDate using the application date format
                    ' turns the birth date into its SortDate text. Any other field gives the
                    ' constant "Id", so every row gets the same key.
                    Dim wfdate As WfComps.WfDate = New WfComps.WfDate
                    wfdate.dateformat = appSettings.f("dateformat").ToString
                    wfdate.Value = rowIndivid.Item("BirthDate")
                    strSort = wfdate.SortDate & IndID
                Else
                    strSort = "Id"
                End If

                'Fetching Image File
                Dim fileds As System.Data.DataSet = New System.Data.DataSet()
                Dim k As Integer = 0
                ' The stored filename is tried first as a full path, then under the family
                ' folder's images subfolder. k becomes 1 only when one of those files exists; a
                ' null Filename leaves it 0.
                fileds = OleDbProvider.ExecuteDataset("Select Filename from tbl_IndividualRecords where IndividualRecordID=" & IndID, False)
                For Each row As DataRow In fileds.Tables(0).Rows
                    If IsDBNull(row.Item("Filename")) Then
                    ElseIf File.Exists(row.Item("Filename")) Then
                        imageData = GetImageData(row.Item("Filename"))
                        k = 1
                    ElseIf File.Exists(Globals.glbfamily & "\images\" & row.Item("Filename").ToString) Then
                        imageData = GetImageData(Globals.glbfamily & "\images\" & row.Item("Filename").ToString)
                        k = 1
                    End If
                Next

                ' Only the head row (type 0) carries image bytes and the image flag; detail rows
                ' pass 0 for both.
                DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, "", "", "", "", "", 0, intLevelCount, strSort, "", imageData, k)

                If RestrictedOptions.Altname Then
                    ' Alternate names are listed only when the Altname option is on.
                    For Each rowAltName As DataRow In DTAltNames.Select("IndividualRecordID=" & IndID)
                        DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, "Alt. name", rowAltName.Item("Givenname") + " " + rowAltName.Item("Surname"), "", "", "", 2, intLevelCount, strSort, "", 0, 0)
                    Next
                End If

                For Each rowEvent As DataRow In DTEvent.Select("IndividualID=" & IndID)
                    ' Birth events are skipped because the birth date already sits in the fourth
                    ' column of every row.
                    If rowEvent.Item("Tag") = "BIRT" Then Continue For
                    DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, rowEvent.Item("EventType"), "", DateFormater.getCurrentSystemDate(rowEvent.Item("EventDate")), rowEvent.Item("Address"), "", 1, intLevelCount, strSort, "", 0, 0)
                Next

                For Each rowAttribute As DataRow In DTAttributes.Select("IndividualID=" & IndID)
                    DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, rowAttribute.Item("EventType"), rowAttribute.Item("EventDetail"), "", "", "", 2, intLevelCount, strSort, "", 0, 0)
                Next

                ChildDesc = "Child"
                ' Mother and Father rows use the translated description as label. A Spouse row
                ' uses the "partners" label and is followed by that family's events and then the
                ' spouse's children, ordered by _BirtDate.
                For Each rowFAM As DataRow In DTFam.Select("IndividualRecordID=" & rowIndivid.Item("IndividualRecordID"))

                    If rowFAM.Item("Description") = "Mother" Then
                        DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, LangConvert(rowFAM.Item("Description")), rowFAM.Item("Name"), "", "", "", 2, intLevelCount, strSort, "", 0, 0)
                    ElseIf rowFAM.Item("Description") = "Father" Then
                        DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, LangConvert(rowFAM.Item("Description")), rowFAM.Item("Name"), "", "", "", 2, intLevelCount, strSort, "", 0, 0)
                    ElseIf rowFAM.Item("Description") = "Spouse" Then
                        DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, LangConvert("partners"), rowFAM.Item("Name"), "", "", "", 2, intLevelCount, strSort, "", 0, 0)
                        For Each rowFamEvent As DataRow In DTFamEvent.Select("FamilyRecordID=" & rowFAM.Item("FamilyRecordID"))
                            DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, rowFamEvent.Item("Tag"), rowFamEvent.Item("EventDate"), "", "", "", 2, intLevelCount, strSort, "", 0, 0)
                        Next

                        ' The spouse's LinkID selects the child links; the children appear under
                        ' the current individual's ID and sort key.
                        For Each rowChild As DataRow In DTFam.Select("IndividualRecordID=" & rowFAM.Item("LinkID") & " And Description='Children'", "_BirtDate")
                            DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, ChildDesc, rowChild.Item("Name"), "", "", "", 2, intLevelCount, strSort, "", 0, 0)
                            ' Within one individual, the first child listed gets the label "Child"
                            ' and the children after it get "Child2".
                            ChildDesc = "Child2"
                        Next
                        ChildDesc = ""
                    End If
                Next

                For Each rowNotes As DataRow In DTNotes.Select("IndividualID=" & IndID)
                    ' Note rows are labelled with the notes label.
                    DTList.Rows.Add(IndID, CurrID, strGivenName, strBirthDate, strSex, StrAge, LangConvert("Notes"), "", "", "", "", 2, intLevelCount, strSort, rowNotes.Item("SubmitterText"), 0, 0)
                Next
                ' The count that RecordLevel returns, from the requested ID and the current count,
                ' becomes the level value for the next individual's rows.
                intLevelCount = RecordLevel(IndividualRecordID, intLevelCount)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds DTMissing from scratch with the ID, full name, one string column per event or
    ''' attribute type, a note column typed Object, the name parts, the level and the age.
    ''' </summary>
    Private Sub CreateDTMissing()
        If Not DTMissing Is Nothing Then DTMissing = Nothing
        DTMissing = New DataTable
        Try
            DTMissing.Columns.Add("IndividualID", System.Type.GetType("System.Int32"))
            DTMissing.Columns.Add("Fullname", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Birth", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Christening", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Death", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Burial", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Cremation", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Adoption", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Baptism", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Adult_Christening", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Confirmation", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Immigration", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Census", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Probate", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Will", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Graduation", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Retirement", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Caste", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Physical_Characteristics", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Scholastic_Achievement", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("National_ID_Number", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("National_Or_Tribal_Origin", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Count_of_Children", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Count_of_Marriages", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Occupation", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Prossessions", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Religious_Affiliation", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Residence", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Social_Security", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Nobility_Type", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("pNotes", GetType(System.Object))
            DTMissing.Columns.Add("Givenname", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("Surname", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("LevelID", System.Type.GetType("System.String"))
            DTMissing.Columns.Add("_Age", System.Type.GetType("System.String"))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

        ''' <summary>
        ''' Builds the legend table dtMissingHeader. Each non-family event type other than EVEN gets
        ''' a row with a one-character code, " = " plus the translated tag, and the raw tag, in
        ''' isIndividual, isAttribute, EventID order; the function returns Nothing when an exception
        ''' is logged.
        ''' </summary>
        Private Function MissingDataHeader() As DataTable
        Dim fields As System.Data.DataSet
        Try
            If Not dtMissingHeader Is Nothing Then dtMissingHeader = Nothing
            dtMissingHeader = New DataTable("DTHeader")
            fields = New System.Data.DataSet
            fields = businessDB.tblEvents.selRpt("Select * from tbl_Events where isFamily<>True and Tag<>'EVEN' Order by isIndividual, isAttribute, EventID")

            dtMissingHeader.Columns.Add("Val", System.Type.GetType("System.String"))
            dtMissingHeader.Columns.Add("Description", System.Type.GetType("System.String"))
            dtMissingHeader.Columns.Add("Tag", System.Type.GetType("System.String"))

            ' Codes start at character 65 ("A").
            Dim sel As Int16 = 65

            For Each row As System.Data.DataRow In fields.Tables(0).Rows
                dtMissingHeader.Rows.Add(Chr(sel), " = " & LangConvert(row.Item("Tag")), row.Item("Tag"))
                ' After the row coded "Z" (90), sel drops to 48 and is then incremented, so the
                ' next code is "1" rather than "0", followed by "2" and so on.
                If sel = 90 Then
                    sel = 48
                End If
                sel = sel + 1
            Next
            ' The dataset is disposed only after its rows have been copied into the legend.
            fields.Dispose()

            ' The notes entry always comes last and takes the next code after the final event
            ' type; with three event types that is "D".
            dtMissingHeader.Rows.Add(Chr(sel), " = " & LangConvert("Notes"), "Pnotes")
            Return dtMissingHeader

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' IndividualID and Fullname values pass through unchanged. For other tags, the first legend
    ''' row with that tag decides the result: a value of "0" or empty returns the legend code,
    ''' marking the data as missing, and anything else returns "+". With code "A", an empty value
    ''' gives "A" and "1850" gives "+". When no legend row matches, the function returns Nothing.
    ''' </summary>
    Private Function MissingTagValue(ByVal Tag As String, ByVal Val As String) As String
        If Tag = "IndividualID" Then
            Return Val
        ElseIf Tag = "Fullname" Then
            Return Val
        Else
            For Each rowheader As DataRow In dtMissingHeader.Select("Tag='" & Tag & "'")
                If Val = "0" Or Val = String.Empty Or Val = "" Then
                    Return rowheader.Item("Val").ToString
                Else
                    Return "+"
                End If
            Next
        End If
    End Function


End Class

' Builds the layout tables for a descendant chart of one individual and passes them to a new
' Combination_Descendant_View. The constructor runs a fixed pipeline over Shared DataTables. It
' loads family, child-link, personal and marriage data and walks the descendants depth-first into
' dtIndividualDetails. It then gives each person a column level, a line number and a row level,
' sums box sizes per (columnLevel, lineNo, rowLevel) cell, keeps the widest cell per column and
' flags cells whose families have children. Family membership is text: xRefNo1 holds tokens like
' "H5~W9~" and xRefNo2 holds "C5 ", and each step reads what earlier steps wrote.
Imports EvvoLin.businessInfo
Imports System.Text.RegularExpressions
Imports EvvoLin.svg

Namespace svg
''' <summary>
''' All members are Shared, so every instance works on the same tables; each constructor call
''' rebuilds them in tableConstructor before use.
''' </summary>
Public Class Combination_Descendant
    ''' <summary>
    ''' Event symbol objects from tblEvents.getSymbols; getSymbol scans them by Tag to prefix dates
    ''' and places.
    ''' </summary>
    Private Shared symbols As Collection

    ''' <summary>
    ''' One row per person on the chart, keyed by IndividualRecordID under a unique constraint,
    ''' including "?" placeholder rows with IDs from 200000 for partner IDs of 0; the layout steps
    ''' write columnLevel, LineNo, rowLevel and GenID back into it.
    ''' </summary>
    Private Shared dtIndividualDetails As DataTable = Nothing
    Private Shared dtPersonalDetails As DataTable = Nothing
    ''' <summary>
    ''' Family records, read by HUSBID, WIFEID and FamilyRecordID; a family is found from either
    ''' partner.
    ''' </summary>
    Private Shared dtSpouse As DataTable = Nothing
    ''' <summary>
    ''' Child-to-family links, read by FamilyRecordID and IndividualRecordID.
    ''' </summary>
    Private Shared dtChild As DataTable = Nothing
    ''' <summary>
    ''' Source handed to MarrDetails.getMarrDetails when a spouse is placed, to fill the marriage
    ''' date and place.
    ''' </summary>
    Private Shared dtMarriageDetails As DataTable = Nothing


    ''' <summary>
    ''' Rows are unique per (columnLevel, lineNo, rowLevel) triple, because updateColumnRowLevel
    ''' merges every person sharing a triple into one cell.
    ''' </summary>
    Private Shared dtColumnRowLevel As DataTable = Nothing           'datatable that store the hierarchical position of individual records in terms of column and row level (column>generation, rowlevel>grouping of spouses)
    ''' <summary>
    ''' One row per columnLevel, holding the widest cell textLength of that column.
    ''' </summary>
    Private Shared dtXTable As DataTable = Nothing


    ''' <summary>
    ''' Turns a line count into height. It is also the base line count given to each person and the
    ''' gap added under a photo.
    ''' </summary>
    Private Shared line_spacing As Double = 2
    ''' <summary>
    ''' Width per character, used when some detail line is longer than the full name;
    ''' letter_spacingFullname applies when the name is the longest text.
    ''' </summary>
    Private Shared letter_spacing As Double = 2
    Private Shared letter_spacingFullname As Double = 3

    Private Shared lineBreak As Double = 2
    ''' <summary>
    ''' Added to every computed box width in updateColumnRowLevel.
    ''' </summary>
    Private Shared right_margin As Double = 5
    ''' <summary>
    ''' Thumbnail size passed to svgImage.creatingThumbnail; the height also becomes the extra box
    ''' height when a thumbnail is made.
    ''' </summary>
    Private Shared imageHeightPadding As Double = 15
    Private Shared imageWidthPadding As Double = 15

    ''' <summary>
    ''' Line count stored as textHeight for a "?" placeholder, giving a box height of 10 * 2 + 2 * 3
    ''' = 26.
    ''' </summary>
    Public Shared emptyBox As Double = 10

    ''' <summary>
    ''' Runs the whole layout pipeline for IndiID and hands the finished tables to
    ''' Combination_Descendant_View.
    ''' </summary>
    Public Sub New(ByVal IndiID As Integer)

        ' Reloads every source table and recreates the empty working tables, replacing whatever an
        ' earlier instance left.
        tableConstructor()

        'get all the symbols

        symbols = New Collection
        symbols = businessDB.tblEvents.getSymbols

        ' Returns False when IndiID is in no family; getDescendant has then already added IndiID
        ' alone, so the later steps still have one row to lay out.
        Dim bSuccess As Boolean = getDescendant(IndiID)

        If bSuccess Then
            descendantConstructor(IndiID)
        End If

        ' From here each step reads columns filled by the one before: levels, then lineNo and
        ' rowLevel, then cell sizes, then column widths.
        reArrangeFamilyDetails()

        updateLineNo()

        updateColumnRowLevel()

        updateXPosition()

        ' Runs last because it marks cells that updateColumnRowLevel created in dtColumnRowLevel.
        updatehasChild()

        Dim frmB As New Combination_Descendant_View(IndiID, dtColumnRowLevel, dtIndividualDetails, dtXTable)

    End Sub

    ''' <summary>
    ''' Loads the four source tables and builds the three working tables; every other step depends
    ''' on this having run.
    ''' </summary>
    Private Shared Sub tableConstructor()

        dtSpouse = businessDB.tblFamilyRecords.Familysel(True).Tables(0)
        dtChild = businessDB.tblChildToFamilyLink.ChildToFamilyLink_Sel.Tables(0)
        dtPersonalDetails = businessDB.tblIndividualRecords.GetPersonalDetails(0).Tables(0)
        dtMarriageDetails = businessDB.tblFamilyRecords.MarriageDetails.Tables(0)
        individualRecordTableConstructor()

        columnRowLevelTableConstructor()

        'xtable table constructor
        dtXTable = New DataTable("XTable")
        ' Rows added by updateXPosition set columnLevel, textLength and x = 0 and leave hasNewPage
        ' empty.
        dtXTable.Columns.Add("columnLevel", GetType(Integer))
        dtXTable.Columns.Add("textLength", GetType(Integer))
        dtXTable.Columns.Add("x", GetType(Integer))
        dtXTable.Columns.Add("hasNewPage", GetType(Boolean))

    End Sub

    Private Shared Sub individualRecordTableConstructor()

        dtIndividualDetails = New DataTable("IndividualDetails")
        Dim ColumIndividualRecordID As DataColumn = New DataColumn("IndividualRecordID")
        ColumIndividualRecordID.DataType = GetType(Integer)
        Dim columnXRefNo1 As DataColumn = New DataColumn("xRefNo1")
        columnXRefNo1.DataType = GetType(String)
        Dim columnXRefNo2 As DataColumn = New DataColumn("xRefNo2")
        columnXRefNo2.DataType = GetType(String)

        Dim columnColumnLevel As DataColumn = New DataColumn("columnLevel")
        columnColumnLevel.DataType = GetType(Integer)
        Dim columnIsSpouse As DataColumn = New DataColumn("isSpouse")
        columnIsSpouse.DataType = GetType(Boolean)
        Dim columnGenID As DataColumn = New DataColumn("GenID")
        columnGenID.DataType = GetType(Integer)
        Dim columnLineNo As DataColumn = New DataColumn("LineNo")
        columnLineNo.DataType = GetType(Integer)
        Dim columnRowLevel As DataColumn = New DataColumn("rowLevel")
        columnRowLevel.DataType = GetType(Integer)
        Dim columnTextLength As DataColumn = New DataColumn("textLength")
        columnTextLength.DataType = GetType(Integer)
        Dim columnTextHeight As DataColumn = New DataColumn("textHeight")
        columnTextHeight.DataType = GetType(Integer)
        Dim columnFullname As DataColumn = New DataColumn("Fullname")
        columnFullname.DataType = GetType(String)
        Dim columnBIRTDATE As DataColumn = New DataColumn("BIRTDATE")
        columnBIRTDATE.DataType = GetType(String)
        Dim columnBIRTADDR As DataColumn = New DataColumn("BIRTADDR")
        columnBIRTADDR.DataType = GetType(String)
        Dim columnCHRDATE As DataColumn = New DataColumn("CHRDATE")
        columnCHRDATE.DataType = GetType(String)
        Dim columnCHRADDR As DataColumn = New DataColumn("CHRADDR")
        columnCHRADDR.DataType = GetType(String)
        Dim columnDEATDATE As DataColumn = New DataColumn("DEATDATE")
        columnDEATDATE.DataType = GetType(String)
        Dim columnDEATADDR As DataColumn = New DataColumn("DEATADDR")
        columnDEATADDR.DataType = GetType(String)
        Dim columnBURIDATE As DataColumn = New DataColumn("BURIDATE")
        columnBURIDATE.DataType = GetType(String)
        Dim columnBURIADDR As DataColumn = New DataColumn("BURIADDR")
        columnBURIADDR.DataType = GetType(String)
        Dim columnMARRDATE As DataColumn = New DataColumn("MARRDATE")
        columnMARRDATE.DataType = GetType(String)
        Dim columnMARRADDR As DataColumn = New DataColumn("MARRADDR")
        columnMARRADDR.DataType = GetType(String)
        Dim columnPhoto As DataColumn = New DataColumn("Photo")
        columnPhoto.DataType = GetType(String)
        Dim columnFullnameLength As DataColumn = New DataColumn("textLengthFullname")
        columnFullnameLength.DataType = GetType(Double)

        ' This Add order fixes the positional layout that updatePersonalDetails relies on in its
        ' Rows.Add call.
        dtIndividualDetails.Columns.Add(ColumIndividualRecordID)
        dtIndividualDetails.Columns.Add(columnXRefNo1)
        dtIndividualDetails.Columns.Add(columnXRefNo2)

        dtIndividualDetails.Columns.Add(columnColumnLevel)
        dtIndividualDetails.Columns.Add(columnIsSpouse)
        dtIndividualDetails.Columns.Add(columnGenID)
        dtIndividualDetails.Columns.Add(columnLineNo)
        dtIndividualDetails.Columns.Add(columnRowLevel)
        dtIndividualDetails.Columns.Add(columnTextLength)
        dtIndividualDetails.Columns.Add(columnTextHeight)
        dtIndividualDetails.Columns.Add(columnFullname)
        dtIndividualDetails.Columns.Add(columnBIRTDATE)
        dtIndividualDetails.Columns.Add(columnBIRTADDR)
        dtIndividualDetails.Columns.Add(columnCHRDATE)
        dtIndividualDetails.Columns.Add(columnCHRADDR)
        dtIndividualDetails.Columns.Add(columnDEATDATE)
        dtIndividualDetails.Columns.Add(columnDEATADDR)
        dtIndividualDetails.Columns.Add(columnBURIDATE)
        dtIndividualDetails.Columns.Add(columnBURIADDR)

        dtIndividualDetails.Columns.Add(columnMARRDATE)
        dtIndividualDetails.Columns.Add(columnMARRADDR)
        dtIndividualDetails.Columns.Add(columnPhoto)
        dtIndividualDetails.Columns.Add(columnFullnameLength)

        'Set no duplicate Constraint and set a key field for the table
        dtIndividualDetails.Constraints.Add("key1", ColumIndividualRecordID, True)

    End Sub

    ''' <summary>
    ''' Defines the per-cell table; ID autoincrements and is the key used with Rows.Find in
    ''' updateColumnRowLevel.
    ''' </summary>
    Private Shared Sub columnRowLevelTableConstructor()

        dtColumnRowLevel = New DataTable("ColumnRowLevel")

        Dim columnID As DataColumn = New DataColumn("ID")
        columnID.DataType = GetType(Integer)
        columnID.AutoIncrement = True
        Dim columnColumnLevel As DataColumn = New DataColumn("columnLevel")
        columnColumnLevel.DataType = GetType(Integer)
        Dim columnLineNo As DataColumn = New DataColumn("lineNo")
        columnLineNo.DataType = GetType(Integer)
        Dim columnRowLevel As DataColumn = New DataColumn("rowLevel")
        columnRowLevel.DataType = GetType(Integer)
        Dim columnX As DataColumn = New DataColumn("x")
        columnX.DataType = GetType(Double)
        Dim columnY As DataColumn = New DataColumn("y")
        columnY.DataType = GetType(Double)
        Dim columnWidth As DataColumn = New DataColumn("width")
        columnWidth.DataType = GetType(Double)
        Dim columnHeight As DataColumn = New DataColumn("height")
        columnHeight.DataType = GetType(Double)
        Dim columnGenID As DataColumn = New DataColumn("GenID")
        columnGenID.DataType = GetType(Double)
        Dim columnHasChild As DataColumn = New DataColumn("hasChild")
        columnHasChild.DataType = GetType(Boolean)
        Dim columnTextLength As DataColumn = New DataColumn("textLength")
        columnTextLength.DataType = GetType(Integer)
        Dim columnTextHeight As DataColumn = New DataColumn("textHeight")
        columnTextHeight.DataType = GetType(Integer)
        dtColumnRowLevel.Columns.Add(columnID)
        dtColumnRowLevel.Columns.Add(columnColumnLevel)
        dtColumnRowLevel.Columns.Add(columnLineNo)
        dtColumnRowLevel.Columns.Add(columnRowLevel)
        dtColumnRowLevel.Columns.Add(columnX)
        dtColumnRowLevel.Columns.Add(columnY)
        dtColumnRowLevel.Columns.Add(columnWidth)
        dtColumnRowLevel.Columns.Add(columnHeight)
        dtColumnRowLevel.Columns.Add(columnGenID)
        dtColumnRowLevel.Columns.Add(columnHasChild)
        dtColumnRowLevel.Columns.Add(columnTextLength)
        dtColumnRowLevel.Columns.Add(columnTextHeight)

        'Set no duplicate Constraint and set a key field for the table
        dtColumnRowLevel.Constraints.Add("key1", columnID, True)

    End Sub

    ''' <summary>
    ''' Reports whether IndiID is a husband or wife in any family; when not, it adds IndiID as a
    ''' lone person with token "H0~" so the chart still has a root row.
    ''' </summary>
    Private Shared Function getDescendant(ByVal IndiID As Integer) As Boolean
        Dim bSuccess As Boolean = False
        Dim drSpouse() As DataRow

        drSpouse = dtSpouse.Select("HUSBID=" & IndiID & " or WIFEID = " & IndiID)

        For i As Int16 = 0 To drSpouse.Length - 1
            ' Lets the application process pending window messages during the scan.
            Application.DoEvents()
            bSuccess = True
        Next

        If Not bSuccess Then
            updatePersonalDetails(IndiID, "H", 0, 0)
        End If
        Return bSuccess

    End Function

    ''' <summary>
    ''' Depth-first walk: it first adds both partners of every family of IndiID, then adds each
    ''' child of those families and recurses into that child. Within a call, partners are added
    ''' before children, which is what updateChildLevel relies on when it scans rows in order.
    ''' </summary>
    Private Shared Sub descendantConstructor(ByVal IndiID As Integer)
        Dim familyID As Integer
        Dim familyID2 As Integer
        Dim columnLevel As Integer
        Dim collFamilyID As New Collection
        Dim dr() As DataRow

        dr = dtSpouse.Select("HUSBID=" & IndiID & " or WIFEID = " & IndiID)

        For i As Int16 = 0 To dr.Length - 1

            ' A partner ID of 0 becomes a "?" placeholder row in updatePersonalDetails; a partner
            ' already in the table only gains the extra H or W token.
            updatePersonalDetails(CInt(dr(i)("HUSBID")), "H", CInt(dr(i)("FamilyRecordID")), 0)
            updatePersonalDetails(CInt(dr(i)("WIFEID")), "W", CInt(dr(i)("FamilyRecordID")), 0)
            ' The family ID is kept for the child pass below.
            familyID = CInt(dr(i)("FamilyRecordID"))

            ' Children are handled in a second pass, so every family of IndiID has its partners in
            ' the table before any descendant is added.
            collFamilyID.Add(familyID)
            Application.DoEvents()
        Next

        For Each familyID2 In collFamilyID
            ' Restarts for each family: it is the child's order within its family, stored as its
            ' LineNo, not a column level.
            columnLevel = 0
            Dim drChild() As DataRow = dtChild.Select("FamilyRecordID=" & familyID2)
            For j As Int16 = 0 To drChild.Length - 1
                columnLevel = columnLevel + 1
                updatePersonalDetails(CInt(drChild(j)("IndividualRecordID")), "C", familyID2, columnLevel)
                ' The child's row already exists, so the recursion only appends the child's H/W
                ' tokens and adds the child's own spouses and children.
                descendantConstructor(CInt(drChild(j)("IndividualRecordID")))
                Application.DoEvents()
            Next
        Next

    End Sub

    ''' <summary>
    ''' Adds or updates one person row. Description is "H", "W" or "C" and FamID the family, so a
    ''' husband of family 5 gets "H5~" in xRefNo1 and a child of family 5 gets "C5 " in xRefNo2.
    ''' </summary>
    Private Shared Sub updatePersonalDetails(ByVal IndiID As Integer, ByVal Description As String, ByVal FamID As Integer, ByVal LineNo As Integer)
        Dim dr As DataRow
        Dim drPersonalDetails() As DataRow
        Dim xRefNo1 As String
        Dim xRefNo2 As String
        Dim IndividualRecordIDEmpty As Integer

        'if the record is empty then add a new placeholder row
        If IndiID = 0 Then
            ' Placeholders take the first free ID from 200000 upward.
            IndividualRecordIDEmpty = 200000
            ' Linear search for the first unused key from 200000 up, so each placeholder gets its
            ' own ID; with 200000 and 200001 taken, the next is 200002.
            For i As Integer = 200000 To Integer.MaxValue
                dr = dtIndividualDetails.Rows.Find(i)
                If dr Is Nothing Then
                    IndividualRecordIDEmpty = i
                    Exit For
                End If

            Next


            dr = dtIndividualDetails.NewRow()
            dr.Item("IndividualRecordID") = IndividualRecordIDEmpty
            ' The placeholder keeps its role and family token, e.g. "W7~", so spouse and
            ' line-number matching treat it like a real partner.
            dr.Item("xRefNo1") = Description & FamID & "~"
            dr.Item("xRefNo2") = " "
            dr.Item("columnLevel") = 0
            dr.Item("isSpouse") = False
            dr.Item("GenID") = 0
            dr.Item("LineNo") = 0
            dr.Item("rowLevel") = 0
            ' Fixed width and the emptyBox line count give every "?" box the same size.
            dr.Item("textLength") = 2
            dr.Item("textHeight") = emptyBox
            dr.Item("Fullname") = "?"
            dr.Item("BIRTDATE") = ""
            dr.Item("BIRTADDR") = ""
            dr.Item("CHRDATE") = ""
            dr.Item("CHRADDR") = ""
            dr.Item("DEATDATE") = ""
            dr.Item("DEATADDR") = ""
            dr.Item("BURIDATE") = ""
            dr.Item("BURIADDR") = ""
            dr.Item("MARRDATE") = ""
            dr.Item("MARRADDR") = ""
            dr.Item("Photo") = ""
            dr.Item("textLengthFullname") = 2

            dtIndividualDetails.Rows.Add(dr)

            Exit Sub

        End If

        xRefNo1 = ""
        xRefNo2 = ""
        ' A "C" token goes only into xRefNo2, while H/W tokens accumulate in xRefNo1.
        If Description = "C" Then
            xRefNo2 = "C" & FamID & " "
        Else
            xRefNo1 = Description + FamID.ToString + "~"
        End If

        'if the record is a person record insert the fullname etc

        If Not Description = "C" Then
            ' A person seen again as a partner, e.g. in a second marriage, gains another token:
            ' "H5~" becomes "H5~H9~".
            dr = dtIndividualDetails.Rows.Find(IndiID)
            If Not dr Is Nothing Then
                dr("xRefNo1") = dr("xRefNo1") & Description + FamID.ToString + "~"
            End If
        End If

        dr = dtIndividualDetails.Rows.Find(IndiID)
        If Not dr Is Nothing Then
            ' Only the first call for a person creates the row, so xRefNo2 and LineNo come from
            ' that call; a later "C" call for an existing row changes nothing.
            Exit Sub
        End If


        drPersonalDetails = dtPersonalDetails.Select("IndividualRecordID = " & IndiID)

        ' The row is built from the personal details; a person missing from them gets no row.
        For i As Int16 = 0 To drPersonalDetails.Length - 1
            Dim textHeight As Int16 = 0
            Dim lineCount As Int16 = 0
            Dim textHeightFullname As Int16 = 0
            ' Every person starts with line_spacing (2) lines before the detail fields are
            ' counted.
            lineCount += line_spacing

            textHeightFullname = drPersonalDetails(i)("Fullname").length
            ' Positions 3 to 9 of the personal-details row are read by ordinal: each non-blank one
            ' adds a line, and the longest sets textHeight, which here is a width in characters.
            For j As Int16 = 3 To 9
                If Not IsDBNull(drPersonalDetails(i)(j)) AndAlso drPersonalDetails(i)(j).trim <> "" Then
                    If drPersonalDetails(i)(j).length > textHeight Then textHeight = drPersonalDetails(i)(j).length
                    lineCount += 1
                End If
            Next

            ' Example: a 10-character name with two non-blank fields of 10 and 6 characters gives
            ' width 10 and line count 2 + 2 = 4.
            If textHeightFullname > textHeight Then textHeight = textHeightFullname
            ' Each date or place gets its event symbol and two spaces in front, and a null field
            ' stays empty; getSymbol gives Nothing for an unknown tag.
            Dim BIRTDATE As String = IIf(IsDBNull(drPersonalDetails(i)("BIRTDATE")), "", getSymbol("BIRT") & "  " & drPersonalDetails(i)("BIRTDATE"))
            Dim BIRTADDR As String = IIf(IsDBNull(drPersonalDetails(i)("BIRTADDR")), "", getSymbol("BIRT") & "  " & drPersonalDetails(i)("BIRTADDR"))
            Dim CHRDATE As String = IIf(IsDBNull(drPersonalDetails(i)("CHRDATE")), "", getSymbol("CHR") & "  " & drPersonalDetails(i)("CHRDATE"))
            Dim CHRADDR As String = IIf(IsDBNull(drPersonalDetails(i)("CHRADDR")), "", getSymbol("CHR") & "  " & drPersonalDetails(i)("CHRADDR"))
            Dim DEATDATE As String = IIf(IsDBNull(drPersonalDetails(i)("DEATDATE")), "", getSymbol("DEAT") & "  " & drPersonalDetails(i)("DEATDATE"))
            Dim DEATADDR As String = IIf(IsDBNull(drPersonalDetails(i)("DEATADDR")), "", getSymbol("DEAT") & "  " & drPersonalDetails(i)("DEATADDR"))
            Dim BURIDATE As String = IIf(IsDBNull(drPersonalDetails(i)("BURIDATE")), "", getSymbol("BURI") & "  " & drPersonalDetails(i)("BURIDATE"))
            Dim BURIADDR As String = IIf(IsDBNull(drPersonalDetails(i)("BURIADDR")), "", getSymbol("BURI") & "  " & drPersonalDetails(i)("BURIADDR"))
            Dim Photo As String = svgImage.updatePhoto(IIf(IsDBNull(drPersonalDetails(i)("Photo")), "", drPersonalDetails(i)("Photo")), IIf(IsDBNull(drPersonalDetails(i)("isLink")), False, drPersonalDetails(i)("isLink")))
            ' The width goes into textLength, the line count into textHeight and the plain name
            ' length into textLengthFullname; the displayed Fullname gets the ID appended in
            ' parentheses.
            dtIndividualDetails.Rows.Add(drPersonalDetails(i)("IndividualRecordID"), xRefNo1, xRefNo2, 0, False, 0, LineNo, 0, textHeight, lineCount, drPersonalDetails(i)("Fullname") & " (" & drPersonalDetails(i)("IndividualRecordID") & ")", BIRTDATE, BIRTADDR, CHRDATE, CHRADDR, DEATDATE, DEATADDR, BURIDATE, BURIADDR, "", "", Photo, textHeightFullname)

        Next

    End Sub

    ''' <summary>
    ''' Returns the Symbol of the first event whose Tag matches, or Nothing when none does.
    ''' </summary>
    Private Shared Function getSymbol(ByVal tag As String) As String
        For Each mySymbol As tblEvents In symbols
            If mySymbol.Tag = tag Then Return mySymbol.Symbol
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Seeds the hierarchy: the first row added, which is the first family's husband or placeholder
    ''' or else the lone individual, gets columnLevel 1, and children and spouses then take their
    ''' levels from it.
    ''' </summary>
    Private Shared Sub reArrangeFamilyDetails()
        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            dtIndividualDetails.Rows(i).BeginEdit()
            dtIndividualDetails.Rows(i)("columnLevel") = 1
            dtIndividualDetails.Rows(i).EndEdit()
            ' Only row 0 is set; an empty table is left as is.
            Exit For
        Next

        updateChildLevel()
        updateSpouseLevel()
    End Sub

    ''' <summary>
    ''' Scans rows in insertion order, and for each family token of a row that already has a level,
    ''' places that family's children one column to the right. Children come after their parents, so
    ''' each child's level is set before the scan reaches it and levels spread down the generations
    ''' in one pass.
    ''' </summary>
    Private Shared Sub updateChildLevel()
        Dim columnLevel As Int16 = 0
        Dim strCombined() As String
        dtIndividualDetails.Select("trim(xRefNo1) <> '' ")


        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            If Not dtIndividualDetails.Rows(i)("xRefNo1").trim = "" Then

                strCombined = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1").trim(), "~")
                For j As Int16 = 0 To strCombined.Length - 1
                    If Not strCombined(j).Trim = "" Then
                        ' Mid(..., 2) drops the role letter, so "H5" becomes family ID "5".
                        columnLevel = getcolumnLevel(Mid(strCombined(j).Trim, 2), i)
                        If columnLevel > 0 Then
                            ' getGenID() + 1 is one above the highest GenID so far, so each
                            ' sibling group placed gets a new number: 2 for the first group, 3 for
                            ' the next.
                            updatecolumnLevelChild(Mid(strCombined(j).Trim, 2), columnLevel, getGenID() + 1)
                        End If
                    End If

                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives every still-unplaced child of this family (trimmed xRefNo2 equal to "C" plus the ID)
    ''' the next column and the group's GenID; children already placed keep their level.
    ''' </summary>
    Private Shared Sub updatecolumnLevelChild(ByVal xRefNo1 As String, ByVal columnLevel As Integer, ByVal GenID As Integer)
        Dim dr As DataRow
        Dim drChild() As DataRow
        Dim strSearch As String
        strSearch = "columnLevel = 0 and trim(xRefNo2) =  'C" & Trim(xRefNo1) & "' "
        drChild = dtIndividualDetails.Select(strSearch)

        For i As Int16 = 0 To drChild.Length - 1
            dr = dtIndividualDetails.Rows.Find(drChild(i)("IndividualRecordID"))
            If Not dr Is Nothing Then
                dr("columnLevel") = columnLevel + 1
                dr("GenID") = GenID
            End If
        Next


    End Sub

    ''' <summary>
    ''' Places partners: for each token of a row, the partner in that family (opposite role, same
    ''' ID) takes the row's column level if still unplaced. Rows at level 0 yield nothing, so only
    ''' partners of placed people are reached.
    ''' </summary>
    Private Shared Sub updateSpouseLevel()
        Dim columnLevel As Int16 = 0
        Dim strCombined() As String
        dtIndividualDetails.Select(" columnLevel > 0 and trim(xRefNo1) <> '' ")

        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            strCombined = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1"), "~")
            For j As Int16 = 0 To strCombined.Length - 1
                If Not strCombined(j).Trim = "" Then
                    columnLevel = getcolumnLevel(Mid(strCombined(j).Trim, 2), i)
                    If columnLevel > 0 Then
                        ' Passes the whole token, e.g. "H5", so the callee can flip the role
                        ' letter.
                        updatecolumnLevelSpouse(strCombined(j).Trim, columnLevel, Mid(strCombined(j).Trim, 1, 1))
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' For token "H5" it searches xRefNo1 for "W5~", and for "W5" it searches "H5~"; the trailing
    ''' tilde stops "W5" from matching inside "W51~".
    ''' </summary>
    Private Shared Sub updatecolumnLevelSpouse(ByVal xRefNo1 As String, ByVal columnLevel As Integer, ByVal Desc As String)
        Dim strSearch As String
        Dim strSearchSpouse As String = IIf(Mid(xRefNo1, 1, 1) = "H", "W" & Mid(xRefNo1, 2), "H" & Mid(xRefNo1, 2)) & "~"
        strSearch = "xRefNo1 like '%" & strSearchSpouse & "%'"

        Dim drChild() As DataRow
        Dim dr As DataRow
        Dim eRecordID As Integer
        Dim marrInfo As New MarrDetailsInfo
        Dim countMarrInfo As Double = 0

        drChild = dtIndividualDetails.Select(strSearch)
        For i As Int16 = 0 To drChild.Length - 1
            ' Only unplaced people are changed, so someone already placed as a child keeps that
            ' column.
            If drChild(i)("columnLevel") = 0 Then
                eRecordID = drChild(i)("IndividualRecordID")
                dr = dtIndividualDetails.Rows.Find(eRecordID)
                dr("columnLevel") = columnLevel

                ' The family ID without its role letter selects the marriage date and place shown
                ' in the spouse's box.
                marrInfo = MarrDetails.getMarrDetails(dtMarriageDetails, Mid(xRefNo1, 2))
                If Not marrInfo.MARRDATE.Trim = "" Then
                    dr("MARRDATE") = marrInfo.MARRDATE
                    countMarrInfo += 1
                End If

                If Not marrInfo.MARRADDR.Trim = "" Then
                    dr("MARRADDR") = marrInfo.MARRADDR
                    countMarrInfo += 1
                End If

                ' Each marriage line found adds one line to the spouse's count, which
                ' updateColumnRowLevel turns into line_spacing more height.
                dr("textHeight") = IIf(IsDBNull(dr("textHeight")), 0, dr("textHeight")) + countMarrInfo


                ' isSpouse marks people placed through a marriage rather than as the root or as a
                ' child.
                dr("isSpouse") = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the columnLevel of row position ID (a row index, not a record ID) when above 0, else
    ''' 0; callers read 0 as not yet placed.
    ''' </summary>
    Private Shared Function getcolumnLevel(ByVal xRefNo1 As String, ByVal ID As Integer) As Int16
        Dim columnLevel As Int16 = 0

        If dtIndividualDetails.Rows(ID)("columnLevel") > columnLevel Then columnLevel = dtIndividualDetails.Rows(ID)("columnLevel")

        Return columnLevel
    End Function

    ''' <summary>
    ''' Returns the highest GenID above 1 in the table, or 1 when there is none.
    ''' </summary>
    Private Shared Function getGenID() As Integer
        Dim GenID As Integer = 1

        Dim drGenID() As DataRow


        drGenID = dtIndividualDetails.Select("GenID > " & GenID)
        For i As Int16 = 0 To drGenID.Length - 1
            If drGenID(i)("GenID") > GenID Then GenID = drGenID(i)("GenID")
        Next

        Return GenID

    End Function

    ''' <summary>
    ''' Assigns lineNo and rowLevel. In the first pass row 0 gets lineNo 1, and each row passes its
    ''' lineNo to the unnumbered partners in its families, so a spouse shares the line of the person
    ''' it married; children already hold their sibling order.
    ''' </summary>
    Private Shared Function updateLineNo()
        Dim LineNo As Integer
        Dim xRefNo1 As Integer = 0
        Dim strCombined() As String

        Dim IndividualRecordID As Integer
        Dim dr As DataRow

        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            IndividualRecordID = dtIndividualDetails.Rows(i)("IndividualRecordID")

            If i = 0 Then
                dtIndividualDetails.Rows(i).BeginEdit()
                dtIndividualDetails.Rows(i)("lineNo") = 1
                dtIndividualDetails.Rows(i).EndEdit()
            End If

            If Not dtIndividualDetails.Rows(i)("xRefNo1").trim = "" Then

                strCombined = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1").trim(), "~")


                For j As Int16 = 0 To strCombined.Length - 1
                    If Not strCombined(j).Trim = "" Then
                        updateLineNo(CInt(Mid(strCombined(j).Trim, 2)), dtIndividualDetails.Rows(i)("lineno"))
                    End If
                Next


            End If
        Next


        ' Second pass: walks rows in order and raises the rowLevel counter when lineNo changes to
        ' a value other than 1. Example: lineNo 1,1,1,2,2,1,3 gives rowLevel 1,1,1,2,2,2,3, since
        ' the return to 1 does not raise it.
        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1

            IndividualRecordID = dtIndividualDetails.Rows(i)("IndividualRecordID")

            ' Here xRefNo1 is an Integer rowLevel counter, not a token string; it starts at 1 on
            ' row 0.
            If i = 0 Then xRefNo1 = 1

            ' LineNo holds the previous row's lineNo and starts at 0, so row 0 always counts as a
            ' change.
            If Not dtIndividualDetails.Rows(i)("lineNo") = LineNo Then
                LineNo = dtIndividualDetails.Rows(i)("lineNo")
                If Not dtIndividualDetails.Rows(i)("lineNo") = 1 Then
                    xRefNo1 = xRefNo1 + 1
                End If

                If dtIndividualDetails.Rows(i)("rowLevel") = 0 Then
                    dr = dtIndividualDetails.Rows.Find(IndividualRecordID)
                    dr("rowLevel") = xRefNo1
                End If

            End If

            ' Writes the current counter as rowLevel for every row, whatever the check above
            ' wrote.
            updateRowLevelDraft(IndividualRecordID, xRefNo1)

        Next

    End Function

    ''' <summary>
    ''' Writes rowLevel to the person whose record ID is IndiID.
    ''' </summary>
    Private Shared Function updateRowLevelDraft(ByVal IndiID As Integer, ByVal rowLevel As Integer)

        Dim dr As DataRow
        dr = dtIndividualDetails.Rows.Find(IndiID)
        dr("rowLevel") = rowLevel

    End Function

    ''' <summary>
    ''' Gives lineNo to every row still at 0 whose xRefNo1 holds an "H" or "W" token of family
    ''' xRefNo1; rows numbered earlier keep their value, so the first family scanned decides.
    ''' </summary>
    Private Shared Function updateLineNo(ByVal xRefNo1 As Integer, ByVal lineNo As Integer)
        Dim strHusbSearch As String = "H" & xRefNo1
        Dim strWifeSearch As String = "W" & xRefNo1
        Dim IndiID As Integer = 0
        Dim selectClause As Object
        Dim drLineNo() As DataRow
        Dim dr As DataRow
        selectClause = "lineno = 0 AND (xRefNo1 like '%" & strHusbSearch & "~%' OR xRefNo1 like '%" & strWifeSearch & "~%')"
        drLineNo = dtIndividualDetails.Select(selectClause)
        For i As Int16 = 0 To drLineNo.Length - 1
            If drLineNo(i)("lineno") = 0 Then
                IndiID = drLineNo(i)("IndividualRecordID")
                dr = dtIndividualDetails.Rows.Find(IndiID)
                dr("lineno") = lineNo
            End If

        Next


    End Function

    ''' <summary>
    ''' Turns each person's character width and line count into chart units and adds them to the
    ''' cell for that person's (columnLevel, lineNo, rowLevel).
    ''' </summary>
    Private Shared Function updateColumnRowLevel()
        Dim genID As Integer
        Dim textHeight As Double = 0
        Dim textLength As Double
        Dim picturePath As String
        Dim pictureHeight As Double = 0

        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            genID = dtIndividualDetails.Rows(i)("GenID")
            textHeight = 0
            pictureHeight = 0

            picturePath = IIf(IsDBNull(dtIndividualDetails.Rows(i)("Photo")), "", dtIndividualDetails.Rows(i)("Photo"))
            ' A photo adds imageHeightPadding + line_spacing = 17, but only when creatingThumbnail
            ' reports success.
            If svgImage.creatingThumbnail(picturePath, imageWidthPadding, imageHeightPadding, "") Then
                pictureHeight = imageHeightPadding + line_spacing
            End If
            ' Example: 4 lines and no photo give 4 * 2 + 0 + 2 * 3 = 14; with a photo, 31.
            textHeight = (dtIndividualDetails.Rows(i)("textHeight") * line_spacing) + pictureHeight + (line_spacing * 3)

            ' textLength is already the larger of the detail widths and the name, so it is greater
            ' only when a detail line is longer; otherwise the wider name spacing applies.
            ' Example: width 10 against a name of 8 gives 20, plus right_margin 5 = 25.
            If dtIndividualDetails.Rows(i)("textLength") > dtIndividualDetails.Rows(i)("textLengthFullname") Then
                textLength = dtIndividualDetails.Rows(i)("textLength") * letter_spacing
            Else
                textLength = dtIndividualDetails.Rows(i)("textLength") * letter_spacingFullname
            End If

            updateColumnRowLevel(dtIndividualDetails.Rows(i)("columnLevel"), dtIndividualDetails.Rows(i)("lineNo"), dtIndividualDetails.Rows(i)("rowLevel"), genID, textLength + right_margin, textHeight)

        Next

    End Function

    ''' <summary>
    ''' Adds one person to the cell with this triple: an existing cell stacks the height and keeps
    ''' the larger width, otherwise a new cell starts at x = y = 0. Example: boxes of 14 by 25 and
    ''' 12 by 31 in one cell give height 26 and width 31.
    ''' </summary>
    Private Shared Function updateColumnRowLevel(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer, ByVal GenID As Integer, ByVal textLength As Integer, ByVal textHeight As Integer)
        Dim dr As DataRow
        Dim drColumnRowLevel() As DataRow
        drColumnRowLevel = dtColumnRowLevel.Select(" columnLevel = " & columnLevel & " and lineNo = " & lineNo & " and rowLevel = " & rowLevel)
        For i As Int16 = 0 To drColumnRowLevel.Length - 1
            dr = dtColumnRowLevel.Rows.Find(drColumnRowLevel(i)("ID"))
            dr("textHeight") += textHeight
            If textLength > dr("textLength") Then dr("textLength") = textLength
            ' Only the first match is updated; the triple is unique because a new cell is created
            ' only when none matches.
            Exit Function
        Next

        ' Cells in column 1 always get GenID 1, whatever the person carried.
        If columnLevel = 1 Then GenID = 1
        dr = dtColumnRowLevel.NewRow()
        dr("columnLevel") = columnLevel
        dr("lineNo") = lineNo
        dr("rowLevel") = rowLevel
        dr("x") = 0
        dr("y") = 0
        dr("width") = 0
        dr("height") = 0
        dr("GenID") = GenID
        dr("hasChild") = False
        dr("textLength") = textLength
        dr("textHeight") = textHeight

        dtColumnRowLevel.Rows.Add(dr)

    End Function

    ''' <summary>
    ''' Reduces the cells to one width per column: dtXTable ends up with the largest cell textLength
    ''' of each columnLevel, in the order the columns first appear.
    ''' </summary>
    Private Shared Sub updateXPosition()

        For i As Int16 = 0 To dtColumnRowLevel.Rows.Count - 1
            updateXPosition(dtColumnRowLevel.Rows(i)("columnLevel"), dtColumnRowLevel.Rows(i)("textLength"))
        Next

    End Sub

    ''' <summary>
    ''' Raises the stored width for columnLevel when textLength is larger, or adds a new column row
    ''' with x = 0 the first time the level is seen.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal columnLevel As Integer, ByVal textLength As Integer)

        For i As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(i)("columnLevel") = columnLevel Then
                If textLength > dtXTable.Rows(i)("textLength") Then

                    dtXTable.Rows(i).BeginEdit()
                    dtXTable.Rows(i)("textLength") = textLength

                    dtXTable.Rows(i).EndEdit()

                End If
                Exit Sub
            End If
        Next
        dtXTable.Rows.Add(columnLevel, textLength, 0)

    End Sub

    ''' <summary>
    ''' Marks a person's cell as having children when any of that person's H/W families has a row
    ''' with the matching "C" token; checking stops at the first such family.
    ''' </summary>
    Private Shared Sub updatehasChild()
        Dim columnLevel As Int16 = 0
        Dim strCombined() As String

        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            If Not dtIndividualDetails.Rows(i)("xRefNo1").trim = "" Then
                strCombined = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1").trim(), "~")

                For j As Int16 = 0 To strCombined.Length - 1
                    If Not strCombined(j).Trim = "" Then
                        If hasChild(Mid(strCombined(j).Trim, 2)) Then
                            ' The cell is found by the person's own columnLevel, lineNo and
                            ' rowLevel, the same triple used to build dtColumnRowLevel.
                            updatehasChild(dtIndividualDetails.Rows(i)("columnLevel"), dtIndividualDetails.Rows(i)("lineNo"), dtIndividualDetails.Rows(i)("rowLevel"))
                            Exit For
                        End If
                    End If

                Next
            End If
        Next

    End Sub

    Private Shared Sub updatehasChild(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer)

        For i As Integer = 0 To dtColumnRowLevel.Rows.Count - 1
            If dtColumnRowLevel.Rows(i)("columnLevel") = columnLevel And dtColumnRowLevel.Rows(i)("lineNo") = lineNo And dtColumnRowLevel.Rows(i)("rowLevel") = rowLevel Then
                dtColumnRowLevel.Rows(i).BeginEdit()
                dtColumnRowLevel.Rows(i)("hasChild") = True
                dtColumnRowLevel.Rows(i).EndEdit()
            End If
        Next

    End Sub

    ''' <summary>
    ''' True when at least one row's trimmed xRefNo2 equals "C" plus the family ID; the LIKE pattern
    ''' has no wildcards, so it acts as an equality test.
    ''' </summary>
    Private Shared Function hasChild(ByVal xRefNo1 As String) As Boolean
        Dim childFound As Boolean = False
        Dim strChild As String = "C" & xRefNo1
        Dim drChild() As DataRow
        Dim selectClause As Object = "trim(xRefNo2) like '" & RTrim(strChild) & "'"
        drChild = dtIndividualDetails.Select(selectClause)

        For i As Integer = 0 To drChild.Length - 1
            childFound = True
            Exit For
        Next

        Return childFound
    End Function

End Class
End Namespace

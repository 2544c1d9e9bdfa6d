' Builds the layout tables for a descendant chart of one individual from family, child-link,
' personal and marriage data, then hands them to a screen view or a book form. The constructor
' runs a fixed pipeline over shared DataTables: load the source tables, walk families recursively
' to fill dtIndividualDetails, assign column levels to children and then spouses, derive line
' numbers and row levels, merge people into layout cells in dtColumnRowLevel, record the widest
' cell per column in dtXTable, and flag cells with children. Each step reads columns filled by the
' steps before it, so the order of calls in New must be kept. People are linked through xRefNo1, a
' list of partner tags such as "H12~W30~", and xRefNo2, a child tag such as "C12 ", where the
' number is a FamilyRecordID. All tables are Shared and are rebuilt on every construction.
Imports System.Text.RegularExpressions
Imports EvvoLin.businessDB

Namespace svg
    '================================================
    '   Important Note : This class is "same" wif Descendant_Draft
    '           any changes in this class should be update to
    '           Descendant_Draft
    '================================================

    Public Class Descendant
        ''' <summary>
        ''' Runs the whole layout pipeline for IndiID; isBookForm chooses which renderer receives
        ''' the three finished tables. Later steps depend on earlier ones (columnLevel before
        ''' lineNo, lineNo before rowLevel, all three before cells are built), so the calls must
        ''' stay in this order.
        ''' </summary>
        Public Sub New(ByVal IndiID As Integer, Optional ByVal isBookForm As Boolean = False)
            '======================================
            '   setup table for draft version
            '======================================
            tableConstructor()

            ' Event symbols are cached before any person row is built, because
            ' updatePersonalDetails prefixes each event line through getSymbol.
            Symbols = New Collection
            Symbols = tblEvents.getSymbols

            '======================================
            '    get descendant details 
            '      determine how many children
            '======================================
            If getDescendant(IndiID) Then
                ' Only reached when the person belongs to at least one family; otherwise
                ' getDescendant has already added them alone with the tag H0~.
                descendantConstructor(IndiID)
            End If


            '============================================================
            '   rearrange table, mainly used for children -> spouse 
            '============================================================
            reArrangeFamilyDetails()

            '============================================================
            '   update line no 
            '============================================================
            updateLineNo()

            '============================================================
            '   update column row level
            '============================================================
            updateColumnRowLevel()

            '============================================================
            '   update X POSITION
            '============================================================
            updateXPosition()

            '============================================================
            '   update has child 
            '============================================================
            updatehasChild()

            ' The renderer object is not kept; the three tables are handed to its constructor.
            If Not isBookForm Then
                Dim objDescendant_View As New Descendant_View(dtColumnRowLevel, dtIndividualDetails, dtXTable)
            Else
                Dim objDescendantForm As New Descendant_BookForm(dtColumnRowLevel, dtIndividualDetails, dtXTable)
            End If

        End Sub

#Region "column row level"
        '=============================================================================
        '   Column Row Level
        '=============================================================================
        Private Shared dtColumnRowLevel As DataTable = Nothing
        ''' <summary>
        ''' Layout cells: one row per distinct combination of columnLevel, lineNo and rowLevel,
        ''' holding the summed text height, the widest text length, GenID and hasChild. x, y, width
        ''' and height start at 0 and are not computed in this class.
        ''' </summary>
        Private Shared Sub columnRowLevelTableConstructor()
            dtColumnRowLevel = New DataTable("ColumnRowLevel")

            ' ID auto-increments and is made the primary key below, so updateColumnRowLevel can
            ' look a cell up by ID with Rows.Find.
            Dim ID As New DataColumn("ID")
            ID.DataType = GetType(System.Int32)
            ID.AutoIncrement = True

            Dim columnLevel As New DataColumn("columnLevel")
            columnLevel.DataType = GetType(System.Int32)

            Dim lineNo As New DataColumn("lineNo")
            lineNo.DataType = GetType(System.Int32)

            Dim rowLevel As New DataColumn("rowLevel")
            rowLevel.DataType = GetType(System.Int32)


            Dim x As New DataColumn("x")
            x.DataType = GetType(System.Double)

            Dim y As New DataColumn("y")
            y.DataType = GetType(System.Double)

            Dim width As New DataColumn("width")
            width.DataType = GetType(System.Double)


            Dim height As New DataColumn("height")
            height.DataType = GetType(System.Double)


            Dim GenID As New DataColumn("GenID")
            GenID.DataType = GetType(System.Double)

            Dim hasChild As New DataColumn("hasChild")
            hasChild.DataType = GetType(System.Boolean)

            Dim textLength As New DataColumn("textLength")
            textLength.DataType = GetType(System.Int32)

            Dim textHeight As New DataColumn("textHeight")
            textHeight.DataType = GetType(System.Int32)

            dtColumnRowLevel.Columns.Add(ID)
            dtColumnRowLevel.Columns.Add(columnLevel)
            dtColumnRowLevel.Columns.Add(lineNo)
            dtColumnRowLevel.Columns.Add(rowLevel)
            dtColumnRowLevel.Columns.Add(x)
            dtColumnRowLevel.Columns.Add(y)
            dtColumnRowLevel.Columns.Add(width)
            dtColumnRowLevel.Columns.Add(height)
            dtColumnRowLevel.Columns.Add(GenID)
            dtColumnRowLevel.Columns.Add(hasChild)
            dtColumnRowLevel.Columns.Add(textLength)
            dtColumnRowLevel.Columns.Add(textHeight)

            ' The third argument makes ID the primary key, which Rows.Find requires.
            dtColumnRowLevel.Constraints.Add("key1", ID, True)

        End Sub

#End Region

#Region "table constructor"

        ''' <summary>
        ''' Shared working tables: the four source tables are loaded by tableConstructor,
        ''' dtIndividualDetails holds one row per person placed on the chart, and dtXTable holds one
        ''' row per columnLevel with its widest cell text length.
        ''' </summary>
        Private Shared dtIndividualDetails As DataTable = Nothing
        Private Shared dtPersonalDetails As DataTable = Nothing
        Private Shared dtSpouse As DataTable = Nothing
        Private Shared dtChild As DataTable = Nothing
        Private Shared dtMarriageDetails As DataTable = Nothing

        '========================================================================================================
        '       Table  Variable
        '========================================================================================================
        '  -> uses for determine the width of each columnLevel
        Private Shared dtXTable As DataTable = Nothing

        ''' <summary>
        ''' Loads the source tables (families, child-to-family links, personal details, marriage
        ''' details) and creates the three empty working tables; it must run before any other step
        ''' reads them.
        ''' </summary>
        Private Shared Sub tableConstructor()

            ' dtSpouse supplies HUSBID, WIFEID and FamilyRecordID, read by getDescendant and
            ' descendantConstructor.
            dtSpouse = tblFamilyRecords.Familysel(True).Tables(0)

            dtChild = tblChildToFamilyLink.ChildToFamilyLink_Sel.Tables(0)

            dtPersonalDetails = tblIndividualRecords.GetPersonalDetails(0).Tables(0)

            dtMarriageDetails = tblFamilyRecords.MarriageDetails.Tables(0)

            '========================================================================================================
            '       Family Detais Table
            '========================================================================================================
            individualRecordTableConstructor()

            columnRowLevelTableConstructor()


            '========================================================================================================
            '       Table XTable
            '========================================================================================================
            dtXTable = New DataTable("XTable")

            ' Columns are added in this order because updateXPosition adds rows positionally as
            ' (columnLevel, textLength, x), leaving hasNewPage null.
            dtXTable.Columns.Add("columnLevel", GetType(System.Int32))
            dtXTable.Columns.Add("textLength", GetType(System.Int32))
            dtXTable.Columns.Add("x", GetType(System.Int32))
            dtXTable.Columns.Add("hasNewPage", GetType(System.Boolean))
        End Sub

        ''' <summary>
        ''' Builds the per-person working table. Column order matters, because updatePersonalDetails
        ''' fills a row with Rows.Add using positional values in exactly the order the columns are
        ''' added below.
        ''' </summary>
        Private Shared Sub individualRecordTableConstructor()

            '===========================================================================================================
            '   New Individual Details
            '===========================================================================================================
            dtIndividualDetails = New DataTable("IndividualDetails")

            Dim IndividualRecordID As DataColumn = New DataColumn("IndividualRecordID")
            IndividualRecordID.DataType = GetType(System.Int32)
            Dim xRefNo1 As DataColumn = New DataColumn("xRefNo1")
            xRefNo1.DataType = GetType(System.String)
            Dim xRefNo2 As DataColumn = New DataColumn("xRefNo2")
            xRefNo2.DataType = GetType(System.String)

            '   column level 0 - husb/ wife 
            Dim columnLevel As DataColumn = New DataColumn("columnLevel")
            columnLevel.DataType = GetType(System.Int32)

            Dim isSpouse As DataColumn = New DataColumn("isSpouse")
            isSpouse.DataType = GetType(System.Boolean)

            Dim GenID As DataColumn = New DataColumn("GenID")
            GenID.DataType = GetType(System.Int32)

            Dim LineNo As DataColumn = New DataColumn("LineNo")
            LineNo.DataType = GetType(System.Int32)


            Dim rowLevel As DataColumn = New DataColumn("rowLevel")
            rowLevel.DataType = GetType(System.Int32)

            Dim textLength As DataColumn = New DataColumn("textLength")
            textLength.DataType = GetType(System.Int32)

            Dim textHeight As DataColumn = New DataColumn("textHeight")
            textHeight.DataType = GetType(System.Int32)

            Dim Fullname As DataColumn = New DataColumn("Fullname")
            Fullname.DataType = GetType(System.String)

            Dim BIRTDATE As DataColumn = New DataColumn("BIRTDATE")
            BIRTDATE.DataType = GetType(System.String)

            Dim BIRTADDR As DataColumn = New DataColumn("BIRTADDR")
            BIRTADDR.DataType = GetType(System.String)

            Dim CHRDATE As DataColumn = New DataColumn("CHRDATE")
            CHRDATE.DataType = GetType(System.String)

            Dim CHRADDR As DataColumn = New DataColumn("CHRADDR")
            CHRADDR.DataType = GetType(System.String)

            Dim DEATDATE As DataColumn = New DataColumn("DEATDATE")
            DEATDATE.DataType = GetType(System.String)

            Dim DEATADDR As DataColumn = New DataColumn("DEATADDR")
            DEATADDR.DataType = GetType(System.String)


            Dim BURIDATE As DataColumn = New DataColumn("BURIDATE")
            BURIDATE.DataType = GetType(System.String)

            Dim BURIADDR As DataColumn = New DataColumn("BURIADDR")
            BURIADDR.DataType = GetType(System.String)

            Dim MARRDATE As New DataColumn("MARRDATE")
            MARRDATE.DataType = GetType(System.String)

            Dim MARRADDR As New DataColumn("MARRADDR")
            MARRADDR.DataType = GetType(System.String)

            Dim Photo As New DataColumn("Photo")
            Photo.DataType = GetType(System.String)

            Dim textLengthFullname As New DataColumn("textLengthFullname")
            textLengthFullname.DataType = GetType(System.Double)


            dtIndividualDetails.Columns.Add(IndividualRecordID)
            dtIndividualDetails.Columns.Add(xRefNo1)
            dtIndividualDetails.Columns.Add(xRefNo2)
            dtIndividualDetails.Columns.Add(columnLevel)
            dtIndividualDetails.Columns.Add(isSpouse)
            dtIndividualDetails.Columns.Add(GenID)
            dtIndividualDetails.Columns.Add(LineNo)
            dtIndividualDetails.Columns.Add(rowLevel)
            dtIndividualDetails.Columns.Add(textLength)
            dtIndividualDetails.Columns.Add(textHeight)
            dtIndividualDetails.Columns.Add(Fullname)
            dtIndividualDetails.Columns.Add(BIRTDATE)
            dtIndividualDetails.Columns.Add(BIRTADDR)
            dtIndividualDetails.Columns.Add(CHRDATE)
            dtIndividualDetails.Columns.Add(CHRADDR)
            dtIndividualDetails.Columns.Add(DEATDATE)
            dtIndividualDetails.Columns.Add(DEATADDR)
            dtIndividualDetails.Columns.Add(BURIDATE)
            dtIndividualDetails.Columns.Add(BURIADDR)
            dtIndividualDetails.Columns.Add(MARRDATE)
            dtIndividualDetails.Columns.Add(MARRADDR)
            dtIndividualDetails.Columns.Add(Photo)
            dtIndividualDetails.Columns.Add(textLengthFullname)

            ' IndividualRecordID is the primary key, so each person appears once; adding a second
            ' row with the same ID would throw, which is why updatePersonalDetails looks the ID up
            ' before adding.
            dtIndividualDetails.Constraints.Add("key1", IndividualRecordID, True)
        End Sub


#End Region

#Region "descendant Constructor"

        Private Shared Symbols As Collection

        ''' <summary>
        ''' Layout multipliers used by updateColumnRowLevel: line_spacing turns text lines into
        ''' height, letter_spacing and letter_spacingFullname turn characters into width,
        ''' right_margin pads each width, and the image padding is the thumbnail size added to
        ''' height when a photo exists.
        ''' </summary>
        Private Shared line_spacing As Double = 2
        Private Shared letter_spacing As Double = 2

        Private Shared letter_spacingFullname As Double = 3

        Private Shared lineBreak As Double = 2

        Private Shared right_margin As Double = 5

        '       padding height/width for IMG
        Private Shared imageHeightPadding As Double = 15
        Private Shared imageWidthPadding As Double = 15

        ''' <summary>
        ''' emptyBox is the textHeight given to placeholder rows for a missing husband or wife.
        ''' </summary>
        Public Shared emptyBox As Double = 10

        ''' <summary>
        ''' Depth-first walk from IndiID: first adds the husband and wife of every family the person
        ''' belongs to, then for each of those families adds each child with a 1-based LineNo in
        ''' link order and recurses into that child. Within one call, the partners of a family are
        ''' therefore in the table before its children are added.
        ''' </summary>
        Private Shared Sub descendantConstructor(ByVal IndiID As Integer)
            Dim FamID As Integer

            Dim famColl As Collection = New Collection

            Dim findResult() As DataRow
            ' Matches families where the person is either partner; the ID is concatenated straight
            ' into the filter expression.
            findResult = dtSpouse.Select("HUSBID=" & IndiID & " or WIFEID = " & IndiID)

            '      spouse left ; children right
            For a As Short = 0 To findResult.Length - 1
                ' A missing partner (ID 0) becomes a placeholder row; a partner already in the
                ' table only gets this family's tag appended to xRefNo1.
                updatePersonalDetails(findResult(a)("HUSBID"), "H", findResult(a)("FamilyRecordID"), 0)
                updatePersonalDetails(findResult(a)("WIFEID"), "W", findResult(a)("FamilyRecordID"), 0)

                ' FamID is an Integer, so it holds any FamilyRecordID.
                ' The Short loop counters used throughout still limit row counts to 32767.
                FamID = findResult(a)("FamilyRecordID")

                ' Family IDs are collected first so that all partner rows for this person exist
                ' before any child row is added.
                famColl.Add(FamID) '=== separate for both spouse and children

                ' Lets the window process pending messages while a long walk runs.
                Application.DoEvents()
            Next

            '---------------------------------------------------------------------
            '       SUB -> finding children
            '---------------------------------------------------------------------
            For Each FamId1 As Integer In famColl
                ' LineNo restarts at 1 for each family, giving each child its position within that
                ' family; three children get 1, 2 and 3.
                Dim LineNo As Integer = 0
                Dim findResult1() As DataRow
                findResult1 = dtChild.Select("FamilyRecordID=" & FamId1)
                For b As Short = 0 To findResult1.Length - 1
                    LineNo = LineNo + 1
                    updatePersonalDetails(findResult1(b)("IndividualRecordID"), "C", FamId1, LineNo)
                    ' Recursing here adds the child's own families and descendants before the next
                    ' sibling is added.
                    descendantConstructor(findResult1(b)("IndividualRecordID"))
                    Application.DoEvents()
                Next
            Next
        End Sub

#End Region

#Region "other method"

        '---------------------------------------------------------
        '           Get Descendant
        '---------------------------------------------------------
        Private Shared Function getDescendant(ByVal IndiID As Integer) As Boolean

            ' Becomes True when at least one family names the person as husband or wife.
            Dim getDescendant1 As Boolean = False
            Dim findResult() As DataRow
            findResult = dtSpouse.Select("HUSBID=" & IndiID & " or WIFEID = " & IndiID)
            For a As Short = 0 To findResult.Length - 1
                Application.DoEvents()
                getDescendant1 = True
            Next

            ' A person with no family is still placed in the table, as a lone husband row tagged
            ' H0~, so the chart has a root.
            If Not getDescendant1 Then
                updatePersonalDetails(IndiID, "H", 0, 0)
            End If

            Return getDescendant1

        End Function

#End Region
        '================End of descendant constructor ======================================

        Private Shared Sub updatePersonalDetails(ByVal IndiID As Integer _
                        , ByVal Description As String, ByVal FamID As Integer _
                        , ByVal LineNo As Integer)

            ' Adds or updates one person's row. Description is H, W or C, FamID is the family the
            ' person is reached through, and LineNo is a child's position (0 for partners).
            ' Partners get the tag Description & FamID & "~" in xRefNo1; children get "C" & FamID
            ' & " " in xRefNo2.
            Dim r As DataRow
            Dim xref1 As String

            Dim findIndiResult() As DataRow

            '============================================================================
            '       if Indi ID =0 ->create a dummy with IndiID  
            '============================================================================
            If IndiID = 0 Then
                ' A missing husband or wife (ID 0) gets the first free ID from 200000 upward.
                Dim dummyRecID As Integer = 200000
                For a As Integer = 200000 To Integer.MaxValue
                    r = dtIndividualDetails.Rows.Find(a)

                    If r Is Nothing Then
                        dummyRecID = a
                        Exit For
                    End If
                Next
                ' The placeholder carries a partner tag in xRefNo1 so updateLineNo and
                ' updatecolumnLevelSpouse can still match it to its partner, and a minimal box
                ' with textLength 2 and textHeight emptyBox.
                r = dtIndividualDetails.NewRow

                r.Item("IndividualRecordID") = dummyRecID
                r.Item("xRefNo1") = Description & FamID & "~"
                r.Item("xRefNo2") = " "
                r.Item("columnLevel") = 0
                r.Item("isSpouse") = False
                r.Item("GenID") = 0
                r.Item("LineNo") = 0
                r.Item("rowLevel") = 0
                r.Item("textLength") = 2
                r.Item("textHeight") = emptyBox
                r.Item("Fullname") = "?"
                r.Item("BIRTDATE") = ""
                r.Item("BIRTADDR") = ""
                r.Item("CHRDATE") = ""
                r.Item("CHRADDR") = ""
                r.Item("DEATDATE") = ""
                r.Item("DEATADDR") = ""
                r.Item("BURIDATE") = ""
                r.Item("BURIADDR") = ""
                r.Item("MARRDATE") = ""
                r.Item("MARRADDR") = ""
                r.Item("Photo") = ""
                r.Item("textLengthFullname") = 2

                dtIndividualDetails.Rows.Add(r)
                Exit Sub
            End If


            xref1 = ""
            Dim xref2 As String = ""

            If Description = "C" Then
                xref2 = "C" & FamID & " "
            Else
                xref1 = Description & FamID & "~"
            End If

            ' This also covers a person first added as a child who is now reached as a partner,
            ' giving xRefNo1 values such as "H12~H30~" for someone with two families.
            If Not Description = "C" Then
                '=== WHEN THE SPOUSE TWICE OR MORE -> UPDATE xRefNo1 ONLY
                r = dtIndividualDetails.Rows.Find(IndiID)
                If Not r Is Nothing Then
                    r("xRefNo1") &= Description & FamID & "~"
                End If
            End If

            ' Anyone already present stops here, so a person reached by several paths keeps the
            ' LineNo and xRefNo2 from the first time they were added.
            r = dtIndividualDetails.Rows.Find(IndiID)

            If Not r Is Nothing Then
                Exit Sub ' purposely 
            End If
            ' The filter is on IndividualRecordID; if nothing matches, no row is added.
            findIndiResult = dtPersonalDetails.Select("IndividualRecordID = " & IndiID)

            '-------------------------------
            '   XREF1 -> Husband/ Wife 
            '			Child 
            '				Spouse  
            '-------------------------------

            Dim BIRTDATE As String
            Dim BIRTADDR As String

            Dim CHRDATE As String
            Dim CHRADDR As String

            Dim DEATDATE As String
            Dim DEATADDR As String

            Dim BURIDATE As String
            Dim BURIADDR As String

            Dim mkLength As Short

            Dim strPhoto As String

            For a As Short = 0 To findIndiResult.Length - 1
                mkLength = 0
                'extra height
                Dim textHeight As Short = 0


                ' textHeight counts text lines: line_spacing (2) as a base, then one more for each
                ' non-blank column scanned below.
                textHeight = textHeight + line_spacing
                Dim fullNameLength As Short = 0
                fullNameLength = findIndiResult(a)("Fullname").length


                ' Scans the personal-details columns at ordinals 3 through 9, keeping the longest
                ' non-blank value in mkLength and adding a line for each non-blank value. Values
                ' of length 12 and 5 with the rest blank give mkLength 12 and textHeight 4.
                Dim b As Short = 3
                Do
                    If Not IsDBNull(findIndiResult(a)(b)) Then
                        If Not findIndiResult(a)(b).trim = "" Then
                            If findIndiResult(a)(b).length > mkLength Then
                                mkLength = findIndiResult(a)(b).length
                            End If
                            textHeight = textHeight + 1
                        End If
                    End If
                    b += 1
                Loop Until b > 9

                ' Box width follows the longer of the name and the longest scanned value; a
                ' 10-character name with a 12-character value leaves mkLength at 12.
                If fullNameLength > mkLength Then mkLength = fullNameLength

                ' Each event field is prefixed with its symbol and two spaces; a null field
                ' becomes an empty string without the symbol.
                BIRTDATE = IIf(IsDBNull(findIndiResult(a)("BIRTDATE")), "", getSymbol("BIRT") & "  " & findIndiResult(a)("BIRTDATE"))
                BIRTADDR = IIf(IsDBNull(findIndiResult(a)("BIRTADDR")), "", getSymbol("BIRT") & "  " & findIndiResult(a)("BIRTADDR"))

                CHRDATE = IIf(IsDBNull(findIndiResult(a)("CHRDATE")), "", getSymbol("CHR") & "  " & findIndiResult(a)("CHRDATE"))
                CHRADDR = IIf(IsDBNull(findIndiResult(a)("CHRADDR")), "", getSymbol("CHR") & "  " & findIndiResult(a)("CHRADDR"))

                DEATDATE = IIf(IsDBNull(findIndiResult(a)("DEATDATE")), "", getSymbol("DEAT") & "  " & findIndiResult(a)("DEATDATE"))
                DEATADDR = IIf(IsDBNull(findIndiResult(a)("DEATADDR")), "", getSymbol("DEAT") & "  " & findIndiResult(a)("DEATADDR"))

                BURIDATE = IIf(IsDBNull(findIndiResult(a)("BURIDATE")), "", getSymbol("BURI") & "  " & findIndiResult(a)("BURIDATE"))
                BURIADDR = IIf(IsDBNull(findIndiResult(a)("BURIADDR")), "", getSymbol("BURI") & "  " & findIndiResult(a)("BURIADDR"))

                '=========================================================================
                'Make sure that this section is before  updatePhoto
                '=========================================================================            

                strPhoto = svgImage.updatePhoto(IIf(IsDBNull(findIndiResult(a)("Photo")), "", findIndiResult(a)("Photo")) _
                                                , IIf(IsDBNull(findIndiResult(a)("isLink")), False, findIndiResult(a)("isLink")))

                ' New person row: columnLevel, GenID and rowLevel start at 0 and are filled by
                ' later passes. Fullname gets the ID appended in parentheses, while
                ' textLengthFullname keeps the length of the bare name. The marriage fields stay
                ' blank until updatecolumnLevelSpouse fills them.
                dtIndividualDetails.Rows.Add(findIndiResult(a)("IndividualRecordID") _
                    , xref1 _
                    , xref2 _
                    , 0 _
                    , False _
                 , 0 _
                , LineNo _
                , 0 _
                , mkLength _
                , textHeight _
                , findIndiResult(a)("Fullname") & " (" & findIndiResult(a)("IndividualRecordID") & ")" _
                , BIRTDATE _
                , BIRTADDR _
                , CHRDATE _
                , CHRADDR _
                , DEATDATE _
                , DEATADDR _
                , BURIDATE _
                , BURIADDR _
            , "" _
            , "" _
            , strPhoto _
            , fullNameLength _
            )

            Next

        End Sub

        ''' <summary>
        ''' Linear search of the cached symbols by event tag; an unknown tag returns an empty
        ''' string, so the prefix is then just two spaces.
        ''' </summary>
        Private Shared Function getSymbol(ByVal tag As String) As String
            Dim objSymbol As businessInfo.tblEvents
            For Each objSymbol In Symbols
                If objSymbol.Tag = tag Then
                    Return objSymbol.Symbol
                End If
            Next

            Return ""

        End Function


        ''' <summary>
        ''' Seeds the layout by giving the first row in the table columnLevel 1, then spreads levels
        ''' to children and to spouses. The first row is the first family's husband (or his
        ''' placeholder), or the root itself when it has no family.
        ''' </summary>
        Private Shared Sub reArrangeFamilyDetails()
            '================================================================================
            '   Family Details Table  -> rearrange record as Husb in the left column_Level
            '       and children on the right column_level 1
            '       -> but accidently Family details will not put in such order
            '================================================================================

            Dim r As DataRow
            ' The body runs at most once because of Exit For, and nothing happens on an empty
            ' table.
            For a As Short = 0 To dtIndividualDetails.Rows.Count - 1
                r = dtIndividualDetails.Rows(0)
                r.BeginEdit()
                r("columnLevel") = 1
                r.EndEdit()
                Exit For
            Next

            ' Children must be placed before spouses, because updateSpouseLevel copies the level
            ' of whichever partner already has one, and children only gain a level in
            ' updateChildLevel.
            updateChildLevel()
            updateSpouseLevel()

        End Sub

        ''' <summary>
        ''' Walks rows in table order. For each row that already has a positive columnLevel, every
        ''' family in its xRefNo1 moves that family's unplaced children one column to the right. A
        ''' child's row comes after its parents' rows, so its level is set before the loop reaches
        ''' it, and levels cascade down the generations in a single pass.
        ''' </summary>
        Private Shared Sub updateChildLevel()
            Dim columnLevel As Short = 0
            dtIndividualDetails.Select("trim(xRefNo1) <> '' ")
            For a As Short = 0 To dtIndividualDetails.Rows.Count - 1
                If Not dtIndividualDetails.Rows(a)("xRefNo1").trim = "" Then
                    Dim familyTags() As String = Regex.Split(dtIndividualDetails.Rows(a)("xRefNo1").trim, "~")
                    For b As Short = 0 To familyTags.Length - 1
                        If Not familyTags(b).Trim = "" Then
                            ' The family ID is the tag without its first letter, so "H12" gives
                            ' "12"; getcolumnLevel returns the current row's level, or 0 when the
                            ' row is still unplaced.
                            columnLevel = getcolumnLevel(Mid(familyTags(b).Trim, 2), a)
                            If columnLevel > 0 Then
                                ' getGenID() + 1 gives each family's children a new group number:
                                ' the first family placed gets 2, the next 3, and so on, provided
                                ' each call finds children to update.
                                updatecolumnLevelChild(Mid(familyTags(b).Trim, 2), columnLevel, getGenID() + 1)
                            End If

                        End If
                    Next

                End If
            Next
        End Sub
        ''' <summary>
        ''' Places the children of family xRefNo1: rows still at columnLevel 0 whose trimmed xRefNo2
        ''' is "C" plus the ID move to columnLevel + 1 and receive GenID. Rows that already have a
        ''' level are left alone.
        ''' </summary>
        Private Shared Sub updatecolumnLevelChild(ByVal xRefNo1 As String, ByVal columnLevel As Integer, ByVal GenID As Integer)
            Dim r As DataRow
            Dim findResult() As DataRow

            Dim searchStr As String = "columnLevel = 0 and trim(xRefNo2) =  'C" & Trim(xRefNo1) & "' "

            findResult = dtIndividualDetails.Select(searchStr)

            For a As Short = 0 To findResult.Length - 1
                r = dtIndividualDetails.Rows.Find(findResult(a)("IndividualRecordID"))
                If Not r Is Nothing Then
                    r("columnLevel") = columnLevel + 1
                    r("GenID") = GenID
                End If

            Next

        End Sub

        ''' <summary>
        ''' Gives each unplaced partner the columnLevel of a placed partner in the same family, so
        ''' spouses sit in the same column. Every row is visited; rows still at level 0 fail the
        ''' getcolumnLevel check and pass nothing on.
        ''' </summary>
        Private Shared Sub updateSpouseLevel()
            Dim columnlevel As Short = 0

            dtIndividualDetails.Select(" columnLevel > 0 and trim(xRefNo1) <> '' ")

            For a As Short = 0 To dtIndividualDetails.Rows.Count - 1
                ' Blank pieces, such as the empty one after the final "~", are skipped below.
                Dim familyTags() As String = Regex.Split(dtIndividualDetails.Rows(a)("xRefNo1"), "~")

                For b As Short = 0 To familyTags.Length - 1
                    If Not familyTags(b).Trim = "" Then
                        columnlevel = getcolumnLevel(Mid(familyTags(b).Trim, 2), a)
                        If columnlevel > 0 Then
                            updatecolumnLevelSpouse(familyTags(b).Trim, columnlevel, Mid(familyTags(b).Trim, 1, 1))
                        End If
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' xRefNo1 here is a single tag such as "H12". The partner is found by swapping the letter,
        ''' so "H12" searches other rows' xRefNo1 for "W12~".
        ''' </summary>
        Private Shared Sub updatecolumnLevelSpouse(ByVal xRefNo1 As String, ByVal columnLevel As Integer, ByVal Desc As String)
            Dim r As DataRow
            Dim findResult() As DataRow

            Dim searchStr As String = ""
            searchStr = IIf(Mid(xRefNo1, 1, 1) = "H", "W" & Mid(xRefNo1, 2), "H" & Mid(xRefNo1, 2)) & "~"

            Dim objSearchStr = "xRefNo1 like '%" & searchStr & "%'"

            findResult = dtIndividualDetails.Select(objSearchStr)

            Dim objMarrDetailsInfo As MarrDetailsInfo = New MarrDetailsInfo
            Dim extraLength As Double = 0
            For a As Short = 0 To findResult.Length - 1
                ' Only partners not yet placed are moved, so a row that already has a level keeps
                ' it.
                If findResult(a)("columnLevel") = 0 Then
                    Dim IndiID As Integer = findResult(a)("IndividualRecordID")
                    r = dtIndividualDetails.Rows.Find(IndiID)
                    r("columnLevel") = columnLevel

                    ' Marriage details are looked up by family ID (the tag without its letter) and
                    ' stored on the row of the partner being placed.
                    objMarrDetailsInfo = MarrDetails.getMarrDetails(dtMarriageDetails, Mid(xRefNo1, 2))

                    If Not objMarrDetailsInfo.MARRDATE.Trim = "" Then
                        r("MARRDATE") = objMarrDetailsInfo.MARRDATE
                        extraLength += 1
                    End If
                    If Not objMarrDetailsInfo.MARRADDR.Trim = "" Then
                        r("MARRADDR") = objMarrDetailsInfo.MARRADDR
                        extraLength += 1
                    End If

                    ' extraLength counts the non-blank marriage fields found during this call and
                    ' is added to textHeight, so the box gets one more line per field.
                    r("textHeight") = IIf(IsDBNull(r("textHeight")), 0, r("textHeight")) + extraLength
                    r("isSpouse") = True
                End If

            Next


        End Sub

        ''' <summary>
        ''' Returns the columnLevel of the row at position ID in dtIndividualDetails, or 0 when that
        ''' level is not positive.
        ''' </summary>
        Private Shared Function getcolumnLevel(ByVal xRefNo1 As String, ByVal ID As Integer) As Short
            '       Used to find the highest columnLevel, (e.g. grandfather exist more than once on different columnLevel)

            getcolumnLevel = 0

            If dtIndividualDetails.Rows(ID)("columnLevel") > getcolumnLevel Then
                getcolumnLevel = dtIndividualDetails.Rows(ID)("columnLevel")
            End If

        End Function

        ''' <summary>
        ''' Returns the largest GenID in the table, or 1 when none is above 1; with GenIDs 0, 2 and
        ''' 3 present it returns 3.
        ''' </summary>
        Private Shared Function getGenID() As Integer
            '    This function is worked only for children's level (i.e. columnLevel > 1)

            getGenID = 1
            Dim findResult() As DataRow

            findResult = dtIndividualDetails.Select("GenID > " & getGenID)
            For a As Short = 0 To findResult.Length - 1
                If findResult(a)("GenID") > getGenID Then
                    getGenID = findResult(a)("GenID")
                End If
            Next


        End Function


        ''' <summary>
        ''' Gives every person a lineNo, then turns the sequence of lineNo values into rowLevel.
        ''' Children already carry their LineNo from descendantConstructor; the first pass copies a
        ''' partner's lineNo to spouses still at 0, and the second pass numbers the rows.
        ''' </summary>
        Private Shared Function updateLineNo()
            '========================================================================================
            '               stage 2
            '========================================================================================

            Dim lineNo As Integer = 0

            Dim rFamily As Integer

            Dim lineColl As Integer = 0
            For a As Short = 0 To dtIndividualDetails.Rows.Count - 1
                rFamily = dtIndividualDetails.Rows(a)("IndividualRecordID")
                If a = 0 Then
                    dtIndividualDetails.Rows(a).BeginEdit()
                    dtIndividualDetails.Rows(a)("lineNo") = 1
                    dtIndividualDetails.Rows(a).EndEdit()
                End If
                If Not dtIndividualDetails.Rows(a)("xRefNo1").trim = "" Then
                    Dim familyTags() As String = Regex.Split(dtIndividualDetails.Rows(a)("xRefNo1").trim, "~")
                    For b As Short = 0 To familyTags.Length - 1
                        If Not familyTags(b).Trim = "" Then
                            ' The overload receives the family ID (12 for "W12") and the current
                            ' row's lineNo.
                            updateLineNo(Mid(familyTags(b).Trim, 2), dtIndividualDetails.Rows(a)("lineno"))
                        End If
                    Next

                End If
            Next

            ' Second pass: a running counter starts at 1 and rises by one each time a row's lineNo
            ' differs from the previous row's and is not 1; each row's rowLevel becomes the
            ' counter. lineNo values 1,1,2,1,2 give rowLevels 1,1,2,2,3, so a family's first child
            ' shares the row of the entry before it.
            For a As Short = 0 To dtIndividualDetails.Rows.Count - 1
                rFamily = dtIndividualDetails.Rows(a)("IndividualRecordID")
                If a = 0 Then
                    lineNo = 1
                End If

                If Not dtIndividualDetails.Rows(a)("lineNo") = lineColl Then
                    lineColl = dtIndividualDetails.Rows(a)("lineNo")
                    If Not dtIndividualDetails.Rows(a)("lineNo") = 1 Then
                        lineNo += 1
                    End If

                    If dtIndividualDetails.Rows(a)("rowLevel") = 0 Then
                        Dim r As DataRow

                        r = dtIndividualDetails.Rows.Find(rFamily)

                        r("rowLevel") = lineNo

                    End If

                End If

                ' updates individual details according to rowLevel so that there will space for photo
                updateRowLevelDraft(rFamily, lineNo)
            Next


        End Function

        ''' <summary>
        ''' Sets rowLevel on the person with IndiID; the ID is read from the same table, so the
        ''' lookup finds a row.
        ''' </summary>
        Private Shared Function updateRowLevelDraft(ByVal IndiID As Integer, ByVal rowLevel As Integer)

            Dim r As DataRow

            r = dtIndividualDetails.Rows.Find(IndiID)
            r("rowLevel") = rowLevel
        End Function

        ''' <summary>
        ''' Copies lineNo to every row still at lineno 0 whose xRefNo1 holds H or W followed by this
        ''' family ID and "~", which are the partners of that family; rows that already have a line
        ''' number keep it.
        ''' </summary>
        Private Shared Function updateLineNo(ByVal xRefNo1 As Integer, ByVal lineNo As Integer)
            '           Line no update according to xRefNo1 (spouse & children)

            Dim findResult() As DataRow
            Dim lineno_ As Integer = 0
            Dim HusbXRefNo1 As String = "H" & xRefNo1
            Dim WifeXRefNo1 As String = "W" & xRefNo1

            Dim searchStr As String

            ' The trailing "~" in each pattern stops family 12 from matching tags such as H123~.
            searchStr = "lineno = 0 AND (xRefNo1 like '%" & HusbXRefNo1 & "~%' OR xRefNo1 like '%" & WifeXRefNo1 & "~%')"

            findResult = dtIndividualDetails.Select(searchStr)


            For a As Short = 0 To findResult.Length - 1
                If findResult(a)("lineno") = 0 Then
                    lineno_ = findResult(a)("IndividualRecordID")

                    Dim r As DataRow
                    r = dtIndividualDetails.Rows.Find(lineno_)
                    r("lineno") = lineNo
                End If

            Next

        End Function


        ''' <summary>
        ''' Converts each person into a height and a width and merges them into layout cells. Height
        ''' is line_spacing*3 plus textHeight*line_spacing plus 15 when a thumbnail is created;
        ''' width is textLength times the chosen letter spacing, plus right_margin. With textHeight
        ''' 4 and no photo, height is 6+8=14; with textLength 12 and a 10-character name, width is
        ''' 24+5=29.
        ''' </summary>
        Private Shared Function updateColumnRowLevel()
            '========================================================================================================
            '       Column Row Level Table
            '========================================================================================================

            Dim GenID As Integer

            Dim textHeightinPixels As Double = 0

            Dim photoHeight As Double = 0
            Dim textLengthinPixels As Double = 0
            For a As Short = 0 To dtIndividualDetails.Rows.Count - 1
                GenID = dtIndividualDetails.Rows(a)("GenID")

                textHeightinPixels = 0
                photoHeight = 0

                textHeightinPixels = (line_spacing * 3)

                Dim photoName As String = IIf(IsDBNull(dtIndividualDetails.Rows(a)("Photo")), "", dtIndividualDetails.Rows(a)("Photo"))

                ' this will draw one image with specified width/height
                If svgImage.creatingThumbnail(photoName, CInt(imageWidthPadding), CInt(imageHeightPadding), "") Then
                    photoHeight = imageHeightPadding
                End If

                '==================================================================================================
                ' LINE SPACING + TEXTHEIGHT * LINE_SPACING + PHOTOHEIGHT
                '==================================================================================================
                textHeightinPixels += dtIndividualDetails.Rows(a)("textHeight") * line_spacing + photoHeight

                ' text len > fullname > 
                If dtIndividualDetails.Rows(a)("textLength") > dtIndividualDetails.Rows(a)("textLengthFullname") Then
                    ' mkLength is never below the name length, so the else branch is the case
                    ' where the name itself is the longest text and is scaled by the wider
                    ' spacing.
                    textLengthinPixels = dtIndividualDetails.Rows(a)("textLength") * letter_spacing
                Else
                    textLengthinPixels = dtIndividualDetails.Rows(a)("textLength") * letter_spacingFullname
                End If

                ' The Double width and height are converted to Integer on the way into the
                ' overload's parameters.
                updateColumnRowLevel(dtIndividualDetails.Rows(a)("columnLevel") _
                                  , dtIndividualDetails.Rows(a)("lineNo") _
                                  , dtIndividualDetails.Rows(a)("rowLevel") _
                                  , GenID _
                                  , textLengthinPixels + right_margin _
                                  , textHeightinPixels)

            Next
        End Function

        ''' <summary>
        ''' People who share the same columnLevel, lineNo and rowLevel share one cell: the first
        ''' creates it, later ones add their height to textHeight and raise textLength to the
        ''' widest. Two partners of height 14 in one cell give textHeight 28. A new cell takes the
        ''' GenID of the first person placed in it, except that column 1 cells always get GenID 1.
        ''' </summary>
        Private Shared Function updateColumnRowLevel(ByVal columnLevel As Integer _
           , ByVal lineNo As Integer _
           , ByVal rowLevel As Integer _
           , ByVal GenID As Integer _
           , ByVal textLength As Integer, ByVal textHeight As Integer)

            Dim r As DataRow
            Dim findResult() As DataRow

            findResult = dtColumnRowLevel.Select(" columnLevel = " & columnLevel _
            & " and lineNo = " & lineNo & " and rowLevel = " & rowLevel)

            For a As Short = 0 To findResult.Length - 1
                r = dtColumnRowLevel.Rows.Find(findResult(a)("ID"))
                r("textHeight") += textHeight
                If textLength > r("textLength") Then r("textLength") = textLength

                Exit Function
            Next


            '   add new record into dtColumnRowLevel

            If columnLevel = 1 Then GenID = 1

            r = dtColumnRowLevel.NewRow

            r("columnLevel") = columnLevel
            r("lineNo") = lineNo
            r("rowLevel") = rowLevel
            r("x") = 0
            r("y") = 0
            r("width") = 0
            r("height") = 0
            r("GenID") = GenID
            r("hasChild") = False
            r("textLength") = textLength
            r("textHeight") = textHeight

            dtColumnRowLevel.Rows.Add(r)
        End Function



        ''' <summary>
        ''' Records the widest cell per columnLevel in dtXTable; x is left at 0 here.
        ''' </summary>
        Private Shared Sub updateXPosition()
            '========================================================================================================
            '       Table XTable
            '========================================================================================================

            For a As Short = 0 To dtColumnRowLevel.Rows.Count - 1
                updateXPosition(dtColumnRowLevel.Rows(a)("columnLevel"), dtColumnRowLevel.Rows(a)("textLength"))
            Next

        End Sub

        ''' <summary>
        ''' Raises the stored width for a columnLevel already in the table, or adds a row the first
        ''' time a level is seen; cells of width 29 and 35 in column 2 leave 35.
        ''' </summary>
        Private Shared Sub updateXPosition(ByVal columnLevel As Integer, ByVal textLength As Integer)
            '========================================================================================================
            '       Columns 
            '========================================================================================================

            For a As Short = 0 To dtXTable.Rows.Count - 1
                If dtXTable.Rows(a)("columnLevel") = columnLevel Then
                    If textLength > dtXTable.Rows(a)("textLength") Then
                        dtXTable.Rows(a).BeginEdit()
                        dtXTable.Rows(a)("textLength") = textLength
                        dtXTable.Rows(a).EndEdit()
                    End If

                    Exit Sub
                End If
            Next

            dtXTable.Rows.Add(columnLevel, textLength, 0)

        End Sub

        ''' <summary>
        ''' Marks the cells that hold someone with children. For each person, the first family in
        ''' xRefNo1 that has a child row flags that person's cell, and the remaining families are
        ''' not checked.
        ''' </summary>
        Private Shared Sub updatehasChild()


            Dim columnLevel As Short = 0


            For a As Short = 0 To dtIndividualDetails.Rows.Count - 1
                If Not dtIndividualDetails.Rows(a)("xRefNo1").trim = "" Then
                    Dim familyTags() As String = Regex.Split(dtIndividualDetails.Rows(a)("xRefNo1").trim, "~")
                    For b As Short = 0 To familyTags.Length - 1
                        If Not familyTags(b).Trim = "" Then
                            ' Used to just search until a person has children
                            If hasChild(Mid(familyTags(b).Trim, 2)) Then
                                ' Flags the cell matching the person's columnLevel, lineNo and
                                ' rowLevel; updateColumnRowLevel creates a cell only when that
                                ' combination is missing, so there is exactly one.
                                updatehasChild(dtIndividualDetails.Rows(a)("columnLevel") _
                                               , dtIndividualDetails.Rows(a)("lineNo") _
                                               , dtIndividualDetails.Rows(a)("rowLevel"))

                                Exit For
                            End If

                        End If
                    Next

                End If
            Next

        End Sub

        Private Shared Sub updatehasChild(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer)
            For a As Integer = 0 To dtColumnRowLevel.Rows.Count - 1
                If (dtColumnRowLevel.Rows(a)("columnLevel") = columnLevel _
                        And dtColumnRowLevel.Rows(a)("lineNo") = lineNo _
                        And dtColumnRowLevel.Rows(a)("rowLevel") = rowLevel) Then
                    dtColumnRowLevel.Rows(a).BeginEdit()
                    dtColumnRowLevel.Rows(a)("hasChild") = True
                    dtColumnRowLevel.Rows(a).EndEdit()

                End If
            Next
        End Sub

        ''' <summary>
        ''' True when any row's trimmed xRefNo2 matches "C" plus the family ID. The pattern has no
        ''' wildcard, so only that exact family matches: "12" matches "C12 " but not "C123 ".
        ''' </summary>
        Private Shared Function hasChild(ByVal xRefNo1 As String) As Boolean
            hasChild = False

            Dim findResult() As DataRow

            Dim searchStr As String = "C" & xRefNo1
            findResult = dtIndividualDetails.Select("trim(xRefNo2) like '" & RTrim(searchStr) & "'")

            For a As Integer = 0 To findResult.Length - 1
                hasChild = True
                Exit For
            Next


        End Function

    End Class
End Namespace

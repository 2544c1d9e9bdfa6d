' Lays out an ancestor chart as SVG on a grid of 170-by-100 pages and writes it, after a
' descendant chart's markup passed in, to a default.svgz file. The constructor drives the whole
' process. pagesConstructor first gives each level a column x, moving leftward and opening new
' page columns as widths add up. Each ancestor row then gets a box whose y comes from a running
' per-level position in dtRowLevel, moved down a page row when the box would straddle one.
' getIndividualDetails writes the box text and records parent and child stubs, which
' createParentChildRelation joins with connectors. Connectors that cross a page edge leave rows in
' the shared dtBookForm table, drawn last as white patches with page-number labels looked up in
' the rebuilt, numbered dtPages grid.
Imports System.Text
Imports System.Globalization

Namespace svg
Public Class Combination_Ancestor_BookForm_View
    ''' <summary>
    ''' Collects the white patches and page labels for page-crossing markers; appended after the
    ''' connectors so it covers them.
    ''' </summary>
    Private bookFormBuilder As New StringBuilder
    Private dtColumnLevel As New DataTable("dtColumnLevel")
    Private dtIndiDetails As New DataTable("IndividualDetails")
    ''' <summary>
    ''' Running next free y for each level, keyed on LevelID.
    ''' </summary>
    Private dtRowLevel As DataTable
    ''' <summary>
    ''' Parent and child connector stubs, paired later by family reference number.
    ''' </summary>
    Private dtParentCoordinate As DataTable
    Private dtChildCoordinate As DataTable
    ''' <summary>
    ''' Page grid: one row per page with its row number, position, size, column and page number.
    ''' </summary>
    Private dtPages As DataTable
    Private dtXTable As New DataTable("XTable")
    ''' <summary>
    ''' Subtracted from a level's column width to give the drawn box width, leaving a gap between
    ''' columns.
    ''' </summary>
    Private widthPadding As Double = 20
    Private widthPadding_margin As Int16 = 15
    ''' <summary>
    ''' Vertical step per text line, also added after every row-level update.
    ''' </summary>
    Private line_spacing As Double = 2
    Private page_gutter As Double = 10
    ''' <summary>
    ''' Row number of the last page row, set by insertNewPage and read by getCurrentPage().
    ''' </summary>
    Private currentPage As Double = 0
    Private imageHeightPadding As Double = 15
    Private imageWidthPadding As Double = 15
    Private Shared left_margin As Double = 10
    ''' <summary>
    ''' Shared, so updateBookForm (also Shared) writes into the table passed to the latest
    ''' constructor call.
    ''' </summary>
    Private Shared dtBookForm As DataTable = Nothing

    ''' <summary>
    ''' Expects dtXTable to have a primary key on LevelID and columns x, width and hasNewPage.
    ''' BookForm needs columns in the order x, y, height, width, isNextPage.
    ''' </summary>
    Public Sub New(ByVal _dtAncestor As DataTable, ByVal IndiDetails As DataTable, ByVal _XTable As DataTable, ByVal DescendantBookForm As StringBuilder, ByVal BookForm As DataTable)
        dtIndiDetails = IndiDetails
        dtXTable = _XTable
        dtBookForm = BookForm

        Dim recordIndex As Integer = 0
        Dim documentBuilder As New Text.StringBuilder
        Dim buildingBuilder As New Text.StringBuilder
        Dim dataBuilder As New Text.StringBuilder
        Dim Linewidth As Double = 0

        ' Must run first because it creates dtRowLevel, the stub tables and dtPages.
        tableConstructor()

        buildingBuilder.Append(svgElement.header("printer.css", 0, 0, 800, 500))

        SVGCONSTANT.pageHeight = 0
        SVGCONSTANT.pageWidth = 0
        Dim x As Double = 0
        Dim c As Integer = 0, w As Double = 0, h As Double = 0
        Dim pageY As Double
        Dim posY As Double = 0

        ' Rewrites each level's x in _XTable, so getX in the loop reads the paged positions.
        pagesConstructor()
        Dim hasNewPage As Boolean = False

        ' recordIndex holds the previous row's LevelID, so a higher LevelID than the previous row
        ' starts that level's column.
        For Each dr As DataRow In _dtAncestor.Rows
            x = getX(_XTable, dr("LevelID"))
            w = getWidth(_XTable, dr("LevelID")) - widthPadding
            h = dr("height")

            If c = 0 Then
                posY = page_gutter
            End If

            ' Rows with LevelID 0 or below get no box and reuse the previous posY, but their
            ' details are still written.
            If dr("LevelID") > 0 Then
                If dr("LevelID") > recordIndex Then
                    ' This relocation is for the first box of a deeper level. hasNewPage stays
                    ' False, so the box height is added after the details are written.
                    If isOutofPaperHeight(h + page_gutter, posY) = True Then
                        pageY = getCurrentPage(h + page_gutter, posY)
                        If pageY = 0 Then
                            insertNewPage()
                            pageY = getCurrentPage(h + page_gutter, posY)
                        End If
                        posY = pageY + page_gutter
                    End If
                    dataBuilder.Append(svgElement.rect(x, posY, w, h, fill.none, stroke.black, 1, 0, 0))
                    ' Stores posY plus spacing. For example, posY 10 and h 30 give 12 here, then
                    ' 12 + 30 + 2 = 44 after the details.
                    UpdateCurrentRowLevel(dr("LevelID"), posY, True)
                ElseIf dr("LevelID") = recordIndex Or dr("LevelID") < recordIndex Then
                    If dr("hasParent") = True Then
                        ' A box with a parent starts at the largest running y of its own level and
                        ' all higher levels, so it sits below what those columns already hold.
                        posY = getY(dr("LevelID"))
                    Else
                        posY = getRowLevel(dr("LevelID"))
                    End If

                    ' No page row spans this box vertically, so it moves to the next lower page row,
                    ' added first when there is none, at the page top plus the gutter.
                    If isOutofPaperHeight(h + page_gutter, posY) = True Then
                        pageY = getCurrentPage(h + page_gutter, posY)
                        If pageY = 0 Then
                            insertNewPage()
                            pageY = getCurrentPage(h + page_gutter, posY)
                        End If
                        posY = pageY + page_gutter
                        hasNewPage = True
                    End If
                    dataBuilder.Append(svgElement.rect(x, posY, w, h, fill.none, stroke.black, 1, 0, 0))
                    ' After a page move the level's y is set past the whole box (posY + h +
                    ' spacing). The later addition is skipped so h is not counted twice.
                    If hasNewPage Then
                        UpdateCurrentRowLevel(dr("LevelID"), posY + h, True)
                    Else
                        UpdateCurrentRowLevel(dr("LevelID"), posY, True)
                    End If
                End If
            End If

            ' Text starts left_margin inside the box and one spacing below its top.
            dataBuilder.Append(getIndividualDetails(dtIndiDetails, dr("FamilyRecordID"), x + left_margin, posY + line_spacing, w, dr("LevelID")))

            If hasNewPage = False Then
                UpdateCurrentRowLevel(dr("LevelID"), h, False)
            End If
            hasNewPage = False
            recordIndex = dr("LevelID")
            c = c + 1

        Next dr


        ' topLeft takes the last page of row 1, the leftmost because layout pages were added
        ' moving left. bottomLeft takes the last page added.
        For index As Int16 = 0 To dtPages.Rows.Count - 1
            If dtPages.Rows(index)("rowID") = 1 Then
                SVGCONSTANT.topLeft.X = dtPages.Rows(index)("x")
                SVGCONSTANT.topLeft.Y = dtPages.Rows(index)("y")
            End If
            SVGCONSTANT.bottomLeft.X = dtPages.Rows(index)("x")
            SVGCONSTANT.bottomLeft.Y = dtPages.Rows(index)("y")
        Next

        documentBuilder.Append(buildingBuilder.ToString())

        Dim rowcount As Integer = 0


        ' Page rows to draw, from the lower bottom corner in units of 100. A bottom y of 200 gives
        ' 2, so rows at 0, 100 and 200 are drawn.
        rowcount = SVGCONSTANT.bottomRight.Y / 100
        If SVGCONSTANT.bottomLeft.Y > SVGCONSTANT.bottomRight.Y Then rowcount = SVGCONSTANT.bottomLeft.Y / 100
        Dim pageNo As Integer = 1
        ' dtPages is emptied and refilled as the printed grid, numbered left to right and top to
        ' bottom. Later page lookups and main._dtPages use this numbering.
        pagesTableConstructor()
        Dim columnNumber As Integer = 1

        For i As Int16 = 0 To rowcount
            columnNumber = 1
            ' Each page is drawn 170 wide and 100 high with its number near the top-right corner.
            ' With three columns, the second row is numbered 4, 5, 6.
            For ix As Double = SVGCONSTANT.topLeft.X To SVGCONSTANT.topRight.X Step 170
                documentBuilder.Append(svgElement.rect(ix, i * 100, 170, 100, fill.none, stroke.black, 1, 0, 0))
                documentBuilder.Append(svgElement.text(ix + 170 - 12, i * 100 + 3, "arial", 2, fill.black, "Page #: " & pageNo))
                dtPages.Rows.Add(i + 1, ix, i * 100, paperSize.width, paperSize.height, columnNumber, pageNo)
                columnNumber += 1
                pageNo += 1
            Next
        Next

        ' Append order is drawing order: descendant markup, boxes and text, connectors, then
        ' patches on top.
        documentBuilder.Append(DescendantBookForm.ToString())


        documentBuilder.Append(dataBuilder.ToString)

        ' Also adds book-form rows, so it must run before the loop that draws them.
        documentBuilder.Append(createParentChildRelation())


        ' isNextPage markers sit on a vertical page edge and get a patch of double width, so 9
        ' wide becomes 18. The others sit on a horizontal edge and get double height.
        For index As Int16 = 0 To dtBookForm.Rows.Count - 1
            If dtBookForm.Rows(index)("isNextPage") = True Then
                bookFormBuilder.Append(svgElement.rect(dtBookForm.Rows(index)("x"), dtBookForm.Rows(index)("y"), dtBookForm.Rows(index)("width") * 2, dtBookForm.Rows(index)("height"), fill.white, stroke.none, 0, 0, 0))
            Else
                bookFormBuilder.Append(svgElement.rect(dtBookForm.Rows(index)("x"), dtBookForm.Rows(index)("y"), dtBookForm.Rows(index)("width"), dtBookForm.Rows(index)("height") * 2, fill.white, stroke.none, 0, 0, 0))
            End If
            bookFormBuilder.Append(getBookFormPageNo(dtBookForm.Rows(index)("x"), dtBookForm.Rows(index)("y"), dtBookForm.Rows(index)("height"), dtBookForm.Rows(index)("width"), dtBookForm.Rows(index)("isNextPage")))
        Next

        main._dtPages = New DataTable
        main._dtPages = dtPages
        'Combine bookform's navigation string buider to main builder

        documentBuilder.Append(bookFormBuilder.ToString)

        documentBuilder.Append(svgElement.footer())

        svgElement.writeElement(WFStorePath & "\WinFam7Tree\default.svgz", documentBuilder)
    End Sub
    ''' <summary>
    ''' Uses the first page in dtPages that fully contains the marker. If none does, the function
    ''' returns Nothing and nothing is appended.
    ''' </summary>
    Private Function getBookFormPageNo(ByVal x As Double, ByVal y As Double, ByVal height As Double, ByVal width As Double, ByVal isnextpage As Boolean) As String
        Dim random As System.Guid = Guid.Empty
        Dim prefix As String = "-"
        Dim postFix, pageNumberStr As String
        Dim dr() As DataRow
        Dim dr2() As DataRow

        Dim randomValue As Guid = System.Guid.NewGuid()
        ' The suffix is "-" plus up to two uppercase letters left after stripping digits and
        ' hyphens from a new GUID. It is drawn afresh per marker and shared by that marker's two
        ' labels.
        postFix = prefix & Left(Text.RegularExpressions.Regex.Replace(randomValue.ToString(), "[0-9-]", "").ToUpper(), 2)

        ' Vertical edge: this page's number and the next page number, printed 9 units apart side
        ' by side.
        If isnextpage = True Then
            dr = dtPages.Select(" x <= " & x.ToString(CultureInfo.InvariantCulture) & " and x + width >= " & (x + width).ToString(CultureInfo.InvariantCulture) & " and y <= " & y.ToString(CultureInfo.InvariantCulture) & " and y + height >= " & (y + height).ToString(CultureInfo.InvariantCulture))

            For Pg As Int16 = 0 To dr.Length - 1
                pageNumberStr = svgElement.text(x + 1, y + 3, "arial", 2, fill.red, dr(Pg)("pageno") & postFix)
                pageNumberStr += svgElement.text(x + 10, y + 3, "arial", 2, fill.red, dr(Pg)("pageno") + 1 & postFix)
                Return pageNumberStr
            Next
        Else
            ' Horizontal edge: this page's number above the number of the page one row down in the
            ' same column.
            dr2 = dtPages.Select(" x <= " & x.ToString(CultureInfo.InvariantCulture) & " and x + width >= " & (x + width).ToString(CultureInfo.InvariantCulture) & " and y <= " & y.ToString(CultureInfo.InvariantCulture) & " and y + height >= " & (y + height).ToString(CultureInfo.InvariantCulture))

            For Pg As Int16 = 0 To dr2.Length - 1
                pageNumberStr = svgElement.text(x + 1, y + 2, "arial", 2, fill.red, dr2(Pg)("pageno") & postFix)
                pageNumberStr += svgElement.text(x + 1, y + 5, "arial", 2, fill.red, getBookFormPageNo(dr2(Pg)("rowID"), dr2(Pg)("columnnumber")) & postFix)
                Return pageNumberStr
            Next
        End If

    End Function
    ''' <summary>
    ''' Page number one row below rowID in the same column, or Nothing if there is no such page.
    ''' </summary>
    Private Function getBookFormPageNo(ByVal rowID As Integer, ByVal columnNumber As Integer) As String
        Dim dr() As DataRow
        dr = dtPages.Select(" RowID = " & (rowID + 1) & " And columnNumber = " & columnNumber)
        For Pg As Int16 = 0 To dr.Length - 1
            Return dr(Pg)("pageNo")
        Next

    End Function
    ''' <summary>
    ''' Both level tables get primary keys so Rows.Find can look them up.
    ''' </summary>
    Private Sub tableConstructor()
        Dim columnNumberCol As DataColumn
        Dim columnXcol As DataColumn
        Dim rowLevelCol As DataColumn
        Dim rowYcol As DataColumn

        dtColumnLevel = New DataTable("LevelID")
        columnNumberCol = New DataColumn("columNLevelID")
        columnNumberCol.DataType = GetType(Int32)
        columnXcol = New DataColumn("x")
        columnXcol.DataType = GetType(Double)
        dtColumnLevel.Columns.Add(columnNumberCol)
        dtColumnLevel.Columns.Add(columnXcol)
        ' The third argument True makes this unique constraint the primary key.
        dtColumnLevel.Constraints.Add("key1", columnNumberCol, True)


        dtRowLevel = New DataTable("RowLevel")
        rowLevelCol = New DataColumn("LevelID")
        rowLevelCol.DataType = GetType(Int32)
        rowYcol = New DataColumn("y")
        rowYcol.DataType = GetType(Double)
        dtRowLevel.Columns.Add(rowLevelCol)
        dtRowLevel.Columns.Add(rowYcol)
        dtRowLevel.Constraints.Add("key1", rowLevelCol, True)

        parentChildTableConstructor()
        pagesTableConstructor()

    End Sub
    ''' <summary>
    ''' Coordinates go into Int32 columns, so fractional positions become whole numbers when rows
    ''' are added.
    ''' </summary>
    Private Sub parentChildTableConstructor()
        dtParentCoordinate = New DataTable("table")
        dtParentCoordinate.Columns.Add("xRefNo1", GetType(Int32))
        dtParentCoordinate.Columns.Add("x1", GetType(Int32))
        dtParentCoordinate.Columns.Add("y1", GetType(Int32))
        dtParentCoordinate.Columns.Add("x2", GetType(Int32))
        dtParentCoordinate.Columns.Add("y2", GetType(Int32))

        dtChildCoordinate = New DataTable("table")
        dtChildCoordinate.Columns.Add("xRefNo2", GetType(Int32))
        dtChildCoordinate.Columns.Add("x3", GetType(Int32))
        dtChildCoordinate.Columns.Add("y3", GetType(Int32))
        dtChildCoordinate.Columns.Add("x4", GetType(Int32))
        dtChildCoordinate.Columns.Add("y4", GetType(Int32))
    End Sub
    ''' <summary>
    ''' Relies on dtXTable's primary key. For an unknown level the function ends without a Return
    ''' and yields 0.
    ''' </summary>
    Private Function getX(ByVal dtXTable As DataTable, ByVal LevelID As Int32) As Double
        Dim idr As DataRow = dtXTable.Rows.Find(LevelID)
        If idr IsNot Nothing Then
            Return idr("x")
        End If
    End Function
    Private Function getWidth(ByVal dtXTable As DataTable, ByVal LevelID As Int32) As Double
        Dim idr As DataRow = dtXTable.Rows.Find(LevelID)
        If idr IsNot Nothing Then
            Return idr("width")
        End If
    End Function
    ''' <summary>
    ''' With isCurrentRow True, y is treated as a position and replaces the level's value. With
    ''' False it is a height added to it. Both add spacing, and a missing level is inserted at y
    ''' plus spacing.
    ''' </summary>
    Private Sub UpdateCurrentRowLevel(ByVal LevelID As Int32, ByVal y As Double, ByVal isCurrentRow As Boolean)
        Dim idr2 As DataRow = dtRowLevel.Rows.Find(LevelID)
        If idr2 IsNot Nothing Then
            If isCurrentRow = True Then
                idr2("y") = y + line_spacing
            Else
                idr2("y") += y + line_spacing
            End If

        Else
            dtRowLevel.Rows.Add(LevelID, y + line_spacing)
        End If
    End Sub
    ''' <summary>
    ''' Largest y of this level and all higher ones, or 0. For example, level 2 at 44 and level 3 at
    ''' 80 give 80 for LevelID 2. The Int32 result drops fractions.
    ''' </summary>
    Private Function getY(ByVal LevelID As Int32) As Int32
        Dim dr() As DataRow, index As Int32 = 0
        dr = dtRowLevel.Select("LevelID >=" & LevelID)
        For i As Int16 = 0 To dr.Length - 1
            If dr(i)("LevelID") >= LevelID AndAlso dr(i)("y") > index Then
                index = dr(i)("y")
            End If
        Next
        Return index
    End Function
    ''' <summary>
    ''' Running y of exactly this level, or 0 if it has none yet.
    ''' </summary>
    Private Function getRowLevel(ByVal LevelID As Int32) As Double
        Dim dr() As DataRow
        dr = dtRowLevel.Select("LevelID = " & LevelID)
        For i As Int16 = 0 To dr.Length - 1
            Return dr(i)("y")
        Next
        Return 0
    End Function
    Private Sub pagesTableConstructor()
        dtPages = New DataTable("Pages")
        dtPages.Columns.Add("rowID", GetType(Int32))
        dtPages.Columns.Add("x", GetType(Double))
        dtPages.Columns.Add("y", GetType(Double))
        dtPages.Columns.Add("width", GetType(Double))
        dtPages.Columns.Add("height", GetType(Double))
        dtPages.Columns.Add("columnNumber", GetType(Int32))
        dtPages.Columns.Add("pageNo", GetType(Int32))
    End Sub
    ''' <summary>
    ''' splitY is an x cursor moving left from -gutter, and pagex is the current page column's left
    ''' edge, 170 per page. Each level's x is set at the cursor's new position. For example, widths
    ''' of 60 give x = -60, -110, -160. The fourth level fails the fit test, so the cursor jumps to
    ''' pagex - 20 = -190 on a new page at -340 and the level gets -240.
    ''' </summary>
    Private Function pagesConstructor() As StringBuilder
        Dim pagex As Double = -170
        Dim keepIndex As Int32
        Dim splitY As Double = -page_gutter
        Dim w As Double
        Dim page As Int16 = 1
        Dim pages As StringBuilder
        w = 0
        keepIndex = 0
        dtPages.Rows.Add(1, pagex, 0, paperSize.width, paperSize.height, page, page)
        For x As Int16 = 0 To dtXTable.Rows.Count - 1
            ' Negative, because columns grow leftward.
            w = -(dtXTable.Rows(x)("width") - widthPadding)
            keepIndex = dtXTable.Rows(x)("LevelID")
            ' Fits while the column's left end stays 10 right of the page's left edge, -160 for
            ' the first page.
            If isOutofPaper(pagex, 170, w - left_margin, splitY) Then
                splitY = pagex + -widthPadding
                page = page + 1
                ' Flags the previous level number as the last before a page break.
                ' updateChildCoordinate reads this flag.
                updatePaging(keepIndex - 1, splitY, True)
                pagex = pagex - 170
                dtPages.Rows.Add(1, pagex, 0, paperSize.width, paperSize.height, page, page)
            End If
            splitY = splitY + w + -left_margin
            updatePaging(keepIndex, splitY)
        Next
        currentPage = 1
        Return pages
    End Function
    Private Sub updatePaging(ByVal LevelID As Int16, ByVal x As Double, Optional ByVal hasNewPage As Boolean = False)
        For index As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(index)("LevelID") = LevelID Then
                dtXTable.Rows(index).BeginEdit()
                If hasNewPage Then
                    dtXTable.Rows(index)("hasNewPage") = hasNewPage
                Else
                    dtXTable.Rows(index)("x") = x
                End If
                dtXTable.Rows(index).EndEdit()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns False while paperSizeLeftMargin + 10 is at or left of x + w.
    ''' </summary>
    Private Function isOutofPaper(ByVal paperSizeLeftMargin As Double, ByVal paperSizeWidth As Double, ByVal w As Double, ByVal x As Double) As Boolean
        If paperSizeLeftMargin + 10 <= x + w Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' True unless y through y + h lies between the top and the top plus height less the gutter.
    ''' </summary>
    Private Function isOutofPaperHeight(ByVal paperSizeTopMargin As Double, ByVal paperSizeHeight As Double, ByVal h As Double, ByVal y As Double) As Boolean
        If paperSizeTopMargin <= y And paperSizeTopMargin + paperSizeHeight - page_gutter >= y + h Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' False as soon as any page row spans y through y + h.
    ''' </summary>
    Private Function isOutofPaperHeight(ByVal h As Double, ByVal y As Double) As Boolean
        Dim dr() As DataRow
        dr = dtPages.Select("y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))
        For i As Int32 = 0 To dr.Length - 1
            Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Adds one page row 100 below the last row in the table, with as many pages as row 1 has, from
    ''' x -170 leftward. Page numbers continue the row count, so three pages at y 0 give pages 4, 5,
    ''' 6 at y 100.
    ''' </summary>
    Private Function insertNewPage() As StringBuilder
        Dim pagex As Double = -170
        Dim splitY As Double = 0
        Dim pages, pagesinaRow, localcounter As Int32
        Dim snapshotPages As StringBuilder
        pagesinaRow = 0
        currentPage = 0
        localcounter = 0
        For x As Int32 = 0 To dtPages.Rows.Count - 1
            If dtPages.Rows(x)("rowID") = 1 Then
                pagesinaRow += 1
            End If
            splitY = dtPages.Rows(x)("y")
            currentPage = dtPages.Rows(x)("rowID")
            localcounter += 1
        Next
        currentPage += 1
        splitY += 100
        For pages = 1 To pagesinaRow
            localcounter += 1
            dtPages.Rows.Add(currentPage, pagex, splitY, paperSize.width, paperSize.height, pages, localcounter)
            pagex -= 170
        Next
        Return snapshotPages
    End Function
    ''' <summary>
    ''' y of the last page whose rowID equals currentPage, or 0.
    ''' </summary>
    Private Function getCurrentPage() As Double
        Dim drx As DataRow
        Dim y As Double = 0
        For Each drx In dtPages.Rows
            If drx("rowID") = currentPage Then
                y = drx("y")
            End If
        Next
        Return y
    End Function
    ''' <summary>
    ''' Returns the y of the first page in table order that starts at or below y, or whose bottom
    ''' reaches y + h. The caller reads 0 as none found. After a box at y 90 fails to fit, rows at 0
    ''' and 100 give 100, and the box is placed at 110.
    ''' </summary>
    Private Function getCurrentPage(ByVal h As Double, ByVal y As Double) As Double
        Dim dr() As DataRow
        Dim index As Double = 0
        dr = dtPages.Select("y >= " & y.ToString(CultureInfo.InvariantCulture) & " or y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))
        For i As Int32 = 0 To dr.Length - 1
            index = dr(i)("y")
            Return index
        Next
        Return index
    End Function
    ''' <summary>
    ''' Writes one box's text from the detail rows for FamilyRecordID, moving startY down one
    ''' spacing per line. The result is markup only; the box height comes from the ancestor row, not
    ''' this text.
    ''' </summary>
    Public Function getIndividualDetails(ByVal dtIndiDetails As DataTable, ByVal FamilyRecordID As Int32, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal LevelID As Int32) As String
        Dim builder As New StringBuilder
        Dim startY As Double = y
        Dim tokenDetails As String
        tokenDetails = String.Empty
        Dim columnCount As Int32 = 0
        Dim filterstring As String = " trim(xRefNo1) = " & FamilyRecordID
        Dim dr() As DataRow

        dr = dtIndiDetails.Select(filterstring)


        columnCount = 0
        For record As Int16 = 0 To dr.Length - 1
            If columnCount = 0 Then
                builder.Append(svgElement.text(x + width - 17, startY + line_spacing, "arial", 2, fill.green, dr(record)("xRefNo1")))
                ' x arrives as box x plus 10, so the parent stub runs from the box's right edge to
                ' 5 beyond it.
                updateParentCoordinate(dr(record)("xRefNo1"), x + width + left_margin, startY + line_spacing)
                startY = startY + line_spacing
            End If
            columnCount = columnCount + 1
            ' Spouse rows add marriage date and address lines when present and use an italic bold
            ' name.
            If dr(record)("Desc") = "isSpouse" Then
                startY += 1
                If Len(dr(record)("MARRDATE")) > 0 Then
                    builder.Append(svgElement.text(styleSheet.marriageDate, x, startY + line_spacing, dr(record)("MARRDATE")))
                    startY = startY + line_spacing
                End If
                If Len(dr(record)("MARRADDR")) > 0 Then
                    builder.Append(svgElement.text(styleSheet.marriageDate, x, startY + line_spacing, dr(record)("MARRADDR")))
                    startY = startY + line_spacing
                End If
                startY = startY + line_spacing
                builder.Append(svgElement.text(styleSheet.italicBold, x, startY + line_spacing, dr(record)("FullName")))

                ' A blank or "0" xRefNo2 means no child link.
                If dr(record)("xRefNo2").trim <> "" Then
                    If dr(record)("xRefNo2").trim <> "0" Then
                        builder.Append(svgElement.text(x + 1 - left_margin, startY + line_spacing, "arial", 2, fill.green, dr(record)("xRefNo2")))
                        updateChildCoordinate(dr(record)("xRefNo2"), x - left_margin, startY + line_spacing, LevelID)
                    End If
                End If
            Else
                startY += 1
                builder.Append(svgElement.text(styleSheet.normal, x, startY + line_spacing, dr(record)("FullName")))

                If dr(record)("xRefNo2").trim <> "" Then
                    If dr(record)("xRefNo2").trim <> "0" Then
                        builder.Append(svgElement.text(x + 1 - left_margin, startY + line_spacing, "arial", 2, fill.green, dr(record)("xRefNo2")))
                        updateChildCoordinate(dr(record)("xRefNo2"), x - left_margin, startY + line_spacing, LevelID)
                    End If
                End If
            End If
            startY = startY + line_spacing
            ' A photo is drawn only when its file exists and takes 15 units plus spacing.
            If IO.File.Exists(dr(record)("Photo")) = True Then
                startY = startY + 2
                builder.Append(svgElement.image(x, startY - 1, imageWidthPadding, imageHeightPadding, dr(record)("Photo")))
                startY = startY + imageHeightPadding + line_spacing
            End If
            ' Detail columns 2 to 9, by position, each print as a line when not blank.
            For idesc As Int16 = 2 To 9
                If Not dr(record)(dtIndiDetails.Columns(idesc)) Is Nothing Then
                    If dr(record)(dtIndiDetails.Columns(idesc)).trim <> "" Then
                        tokenDetails = dr(record)(idesc)
                        builder.Append(svgElement.text(styleSheet.details, x, startY + line_spacing, tokenDetails))
                        startY = startY + line_spacing
                    End If
                End If
            Next idesc
        Next record
        Return builder.ToString
    End Function
    ''' <summary>
    ''' The child stub normally runs from 5 left of the box to its left edge. If this level is
    ''' flagged before a page break, the stub reaches to 15 short of the next level's column end and
    ''' a marker is recorded.
    ''' </summary>
    Public Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Double, ByVal y3 As Double, ByVal LevelID As Int32)
        Dim dr() As DataRow = dtXTable.Select(" LevelID >= " & LevelID)
        Dim x4, diff As Double
        Dim foundpage As Boolean
        x4 = 0
        foundpage = False
        For XX As Int16 = 0 To dr.Length - 1
            If foundpage Then
                x4 = dr(XX)("x") + dr(XX)("width")
                Exit For
            ElseIf (Not IsDBNull(dr(XX)("hasNewPage")) = True AndAlso dr(XX)("hasNewPage") = True) And XX = 0 Then
                foundpage = True
            End If
        Next
        If x4 = 0 Then
            dtChildCoordinate.Rows.Add(xRefNo2, x3 - 5, y3, x3, y3)
        Else
            diff = 0
            diff = x4 - x3
            dtChildCoordinate.Rows.Add(xRefNo2, x3 + diff - 15, y3, x3, y3)
            bookFormConstructor(x4, y3)
        End If
    End Sub
    ''' <summary>
    ''' Records a 5-unit stub starting 20 left of x1; caller values put it at the box's right edge.
    ''' </summary>
    Public Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Double, ByVal y1 As Double)
        dtParentCoordinate.Rows.Add(xRefNo1, x1 - 20, y1, x1 - 15, y1)
    End Sub
    ''' <summary>
    ''' Connects each parent stub to every child stub with the same reference number.
    ''' </summary>
    Private Function createParentChildRelation() As String
        Dim dr() As DataRow
        Dim drx As DataRow
        Dim build As New StringBuilder
        For Each drx In dtParentCoordinate.Rows
            dr = dtChildCoordinate.Select(" xRefNo2 = " & drx("xRefNo1"))
            For x As Int16 = 0 To dr.Length - 1
                build.Append(svgElement.connector(drx("x1"), drx("y1"), drx("x2"), drx("y2"), dr(x)("x3"), dr(x)("y3"), dr(x)("x4"), dr(x)("y4"), styleSheet.line))
                ' When the parent stub lies lower than the child stub, the connector may cross
                ' page rows, so markers are added.
                If drx("y1") > dr(x)("y3") Then
                    bookFormConstructor(drx("x2"), dr(x)("y3"), drx("y1"))
                End If
            Next
        Next

        Return build.ToString
    End Function
    ''' <summary>
    ''' Marker on a vertical page edge: 5 high and 9 wide just right of x.
    ''' </summary>
    Private Sub bookFormConstructor(ByVal x As Double, ByVal y As Double)
        updateBookForm(x + 1, y - 2, 5, 9, True)
    End Sub
    ''' <summary>
    ''' Adds one marker per 100 boundary between y and y1. For example, y 130 and y1 350 give
    ''' markers at 197 and 297. Both values in one row add none. The String result is always
    ''' Nothing.
    ''' </summary>
    Private Function bookFormConstructor(ByVal x As Double, ByVal y As Double, ByVal y1 As Double) As String
        Dim monitorY As Double = (y1 \ 100) * 100

        If (y \ 100) * 100 = monitorY Then Exit Function

        Dim split As Double = 100
        Dim yy As Double = 0
        Dim x1 As Double = 0

        For i As Int32 = split To monitorY Step split
            x1 = i
        Next

        monitorY = (y \ 100) * 100 + split
        For yyy As Int32 = monitorY To x1 Step split
            updateBookForm(x - 8, yyy - 3, 3, 16, False)
        Next


    End Function
    ''' <summary>
    ''' Skips exact duplicates on x, y, height and width, so repeated connectors do not stack
    ''' patches.
    ''' </summary>
    Private Shared Sub updateBookForm(ByVal x As Double, ByVal y As Double, ByVal height As Double, ByVal width As Double, ByVal isnextpage As Boolean)
        Dim dr() As DataRow = dtBookForm.Select(" x = " & x.ToString(CultureInfo.InvariantCulture) & " and y = " & y.ToString(CultureInfo.InvariantCulture) & " and height = " & height.ToString(CultureInfo.InvariantCulture) & " and width = " & width.ToString(CultureInfo.InvariantCulture))
        For i As Int16 = 0 To dr.Length - 1
            Exit Sub
        Next
        dtBookForm.Rows.Add(x, y, height, width, isnextpage)
    End Sub
    ''' <summary>
    ''' Page number whose area holds the point, with the left edge exclusive, or 0.
    ''' </summary>
    Private Function getPageNo(ByVal x As Double, ByVal y As Double) As Int32
        Dim dr() As DataRow
        Dim pageNo As Int32
        dr = dtPages.Select(" x < " & x.ToString(CultureInfo.InvariantCulture) & " And x + width >= " & x.ToString(CultureInfo.InvariantCulture) & " And y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & y.ToString(CultureInfo.InvariantCulture))
        pageNo = 0
        For i As Int16 = 0 To dr.Length - 1
            Return dr(i)("pageNo")
        Next
        Return pageNo
    End Function
End Class
End Namespace

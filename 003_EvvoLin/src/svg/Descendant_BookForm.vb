' Lays out a descendant chart as SVG in a book form: each family box is placed on a grid of
' fixed-size pages, and links that cross a page edge get page-reference labels. The constructor
' first gives each column level an x and a page through pagesConstructor, which writes x and
' hasNewPage back into the XTable rows. It then walks the column-level rows in order, using the
' RowLevel table to track the next free y on each level and adding bands of pages with
' insertNewPage when a box would not fit. While drawing details, getIndividualDetails records
' parent and child connector endpoints, which createParentChildRelation later pairs by reference
' number, and bookFormConstructor collects page markers in the shared bookFormBuilder. All state
' sits in Shared fields that the constructor resets, and the finished markup is written to two
' files.
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace svg
Public Class Descendant_BookForm

    ''' <summary>
    ''' currentPage holds the rowID of the band of pages last added: pagesConstructor sets it to 1
    ''' and insertNewPage moves it to the new band.
    ''' </summary>
    Private Shared currentPage, top, left As Double

    ''' <summary>
    ''' Inside this class the name paperSize refers to this field, so page sizes are read through
    ''' the fully qualified Global.EvvoLin.svg.paperSize.
    ''' </summary>
    Private Shared paperSize As paperSize
    ''' <summary>
    ''' Horizontal gap added after each column's text length before the next column starts, and the
    ''' offset of a column that begins a new page.
    ''' </summary>
    Private Shared widthPadding As Double = 20
    ''' <summary>
    ''' Vertical advance for each text line and for the gap kept after a box.
    ''' </summary>
    Private Shared line_spacing As Double = 2
    Private Shared left_margin As Double = 10
    Private Shared top_margin As Double = 10
    ''' <summary>
    ''' Inset of the first box from the sheet edge, the margin kept clear at a page's right or
    ''' bottom edge in the fit tests, and the gap between a page top and a box moved onto it.
    ''' </summary>
    Private Shared page_gutter As Double = 10

    Private Shared dtColumnLevel As DataTable = Nothing
    ''' <summary>
    ''' Keyed by ColumnLevelID, with one row per column level holding the next free y on that level.
    ''' </summary>
    Private Shared dtRowLevel As DataTable = Nothing
    ''' <summary>
    ''' Per-level rows carrying textLength, x and hasNewPage; pagesConstructor fills x and
    ''' hasNewPage, and the layout and connector code read them back.
    ''' </summary>
    Private Shared dtXTable As DataTable = Nothing
    Private Shared dtIndividualDetails As DataTable = Nothing
    ''' <summary>
    ''' One row per page rectangle: rowID is the horizontal band, columnNumber the page's position
    ''' within the band, pageNo its printed number.
    ''' </summary>
    Private Shared dtPages As DataTable = Nothing
    ''' <summary>
    ''' Parent and child connector endpoints are kept apart and joined later by equal reference
    ''' number in createParentChildRelation.
    ''' </summary>
    Private Shared dtParentCoordinate As DataTable = Nothing
    Private Shared dtChildCoordinate As DataTable = Nothing
    ''' <summary>
    ''' Collects page-reference markers; it is appended after the connectors so that, in SVG drawing
    ''' order, its white boxes cover the lines.
    ''' </summary>
    Private Shared bookFormBuilder As StringBuilder = Nothing
    ''' <summary>
    ''' Size of a photo and the extra vertical space it takes in a box.
    ''' </summary>
    Private Shared imageHeightPadding As Double = 15
    Private Shared imageWidthPadding As Double = 15
    ''' <summary>
    ''' Builds and writes the whole chart in one pass: shared tables are recreated, pages are laid
    ''' out, boxes are placed row by row, and the markup is written twice.
    ''' </summary>
    Public Sub New(ByVal _ColumnLevel As DataTable, ByVal _IndividualDetails As DataTable, ByVal _XTable As DataTable)
        bookFormBuilder = New StringBuilder
        dtColumnLevel = New DataTable("ColumnLevel")
        dtColumnLevel = _ColumnLevel
        dtIndividualDetails = New DataTable("IndividualDetails")
        dtIndividualDetails = _IndividualDetails
        dtXTable = New DataTable("XTable")
        dtXTable = _XTable

        Dim columnLevel As Integer = 0 'get current column level
        Dim recordCounter As Integer 'holds counter
        Dim document_sb As New StringBuilder
        Dim header_sb As New StringBuilder
        Dim body_sb As New StringBuilder
        Dim newPageFlag As Boolean 'if page overflow

        Dim width_ As Double = 0 'obtain columnLevel X coordinate/width
        Dim x_ As Double = 0 'obtain column width
        Dim y_ As Double = 0 'obtain rowLevel Y coordinate
        Dim maxDepth As Double = 0 'obtain current depth
        Dim currentY As Double = 0

        ' Must run first: it creates dtRowLevel, dtPages and the connector tables that every later
        ' step reads and writes.
        tableConstructor()

        'create header
        header_sb.Append(svgElement.header("printer.css", 0, 0, 800, 500))


        'create page
        SVGCONSTANT.pageHeight = 0
        SVGCONSTANT.pageWidth = 0

        recordCounter = 0
        x_ = 0
        width_ = 0
        maxDepth = 0
        ' Page layout comes before the box loop because it stores each level's x in dtXTable,
        ' which getColumnLevel reads below; it also returns the rectangles of the first band of
        ' pages.
        body_sb.Append(pagesConstructor().ToString())
        newPageFlag = False



        ' Rows are taken in table order, and each placement compares the row's level with the
        ' previous row's level held in columnLevel.
        For Each dr As DataRow In _ColumnLevel.Rows

            width_ = getColumnLevel(columnLevelID:=dr.Item("columnLevel")) 'columnLevel is the x coordinate
            x_ = getColumnWidth(columnLevelID:=dr.Item("columnLevel"))
            maxDepth = dr.Item("textHeight")

            ' The very first box goes to (page_gutter, page_gutter) whatever its level's stored x.
            If recordCounter = 0 Then
                width_ = page_gutter
                currentY = page_gutter
            End If

            ' A deeper column's box starts at the current y, unless it does not fit there; then it
            ' moves to a lower page row.
            If dr.Item("columnLevel") > columnLevel Then
                ' The box needs a page that spans from currentY down to currentY plus its height
                ' and a gutter; if none does, it moves to the page top that getCurrentPage finds,
                ' and when that lookup returns 0 a new band of pages is added and the lookup
                ' repeated.
                If isOutofPaperHeight(h:=(maxDepth + page_gutter), y:=currentY) Then
                    Dim val As Double = getCurrentPage(h:=(maxDepth + page_gutter), y:=currentY)
                    If val = 0 Then
                        body_sb.Append(insertNewPage().ToString())
                        val = getCurrentPage(h:=(maxDepth + page_gutter), y:=currentY)
                    End If
                    currentY = (val + page_gutter)
                End If
                body_sb.Append(svgElement.rect(width_, currentY, x_, maxDepth, fill.none, stroke.black, 1, 0, 0))
                ' Records currentY plus line_spacing as this level's next free y; the box height
                ' is added after the details are drawn.
                UpdateCurrentRowLevel(ColumnLevelID:=dr.Item("columnlevel"), y:=currentY, isCurrentRow:=True)

            ElseIf dr.Item("columnLevel") = columnLevel Or dr.Item("columnLevel") < columnLevel Then

                ' A row with children resumes below the lowest entry at this or any deeper level,
                ' clearing boxes of descendants already drawn; a leaf resumes at its own level's
                ' saved y.
                If dr.Item("hasChild") = True Then
                    currentY = getY(currentColumnLevel:=dr.Item("columnLevel"))
                Else
                    currentY = getRowLevel(ColumnLevelID:=dr.Item("columnLevel"))
                End If

                If isOutofPaperHeight(h:=(maxDepth + page_gutter), y:=currentY) Then
                    Dim val As Double = getCurrentPage(h:=(maxDepth + page_gutter), y:=currentY)
                    If val = 0 Then
                        body_sb.Append(insertNewPage().ToString())
                        val = getCurrentPage(h:=(maxDepth + page_gutter), y:=currentY)
                    End If

                    currentY = (val + page_gutter)
                    ' Marks that the box moved to another page, which changes how the level's free
                    ' y is stored below.
                    newPageFlag = True

                End If

                body_sb.Append(svgElement.rect(width_, currentY, x_, maxDepth, fill.none, stroke.black, 1, 0, 0))

                ' After a move, the level's free y is set in one step to the box bottom plus
                ' line_spacing, and the accumulation at the end of the loop is skipped.
                If newPageFlag Then
                    UpdateCurrentRowLevel(ColumnLevelID:=dr.Item("columnLevel"), y:=(currentY + maxDepth), isCurrentRow:=True)
                Else
                    UpdateCurrentRowLevel(ColumnLevelID:=dr.Item("columnLevel"), y:=currentY, isCurrentRow:=True)
                End If

            End If

            ' Text starts one gutter right of the box edge and one line below its top; x_ goes in
            ' as the width so the reference number can sit at the box's right edge.
            body_sb.Append(getIndividualDetails(dr.Item("columnLevel"), dr.Item("lineNo"), dr.Item("rowLevel"), width_ + page_gutter, currentY + line_spacing, x_))

            ' Without a move, the box height is added onto the free y set above. Example: the
            ' first box at currentY 10 with textHeight 30 stores 10 + 2 = 12, then 12 + 30 + 2 =
            ' 44.
            If newPageFlag = False Then
                UpdateCurrentRowLevel(ColumnLevelID:=dr.Item("columnLevel"), y:=maxDepth, isCurrentRow:=False)

            End If


            newPageFlag = False
            ' Kept so the next row can tell whether it goes deeper, stays on the same level or
            ' goes back up.
            columnLevel = dr.Item("columnLevel")
            recordCounter += 1
        Next

        ' Hands the page table, including bands added during layout, to main.
        main._dtPages = New DataTable
        main._dtPages = dtPages


        ' Order matters: page rectangles and boxes first, then connectors, then the markers that
        ' cover connectors where they cross a page edge.
        document_sb.Append(header_sb.ToString)
        document_sb.Append(body_sb.ToString)
        document_sb.Append(createParentChildRelation())
        document_sb.Append(bookFormBuilder.ToString)


        document_sb.Append(svgElement.footer())
        ' This copy uses a header with fixed size arguments; the second copy below uses the header
        ' without them.
        svgElement.writeElement(WFStorePath & "\WinFam7Tree\default.svgz", document_sb)


        document_sb = New StringBuilder
        document_sb.Append(svgElement.header("printer.css"))
        document_sb.Append(body_sb.ToString)
        ' createParentChildRelation runs again here, and the three-argument bookFormConstructor
        ' skips any marker rectangle already present in bookFormBuilder.
        document_sb.Append(createParentChildRelation())
        document_sb.Append(bookFormBuilder.ToString)
        document_sb.Append(svgElement.footer())

        'write a dat file
        svgElement.writeElement(WFStorePath & "\WinFam7Tree\bookform.dat", document_sb)

    End Sub
    ''' <summary>
    ''' Creates the working tables; the primary key on the level id lets Rows.Find locate a level's
    ''' row and rejects a second row for the same level.
    ''' </summary>
    Private Sub tableConstructor()

        dtColumnLevel = New DataTable("ColumnLevel")

        Dim columnLevelID As New DataColumn("columNLevelID") 'column level id
        columnLevelID.DataType = GetType(System.Int32)

        Dim dc_x As New DataColumn("x") 'column x 
        dc_x.DataType = GetType(System.Double)

        dtColumnLevel.Columns.Add(columnLevelID)
        dtColumnLevel.Columns.Add(dc_x)

        dtColumnLevel.Constraints.Add("key1", columnLevelID, True)


        dtRowLevel = New DataTable("RowLevel")
        Dim dc_ColumnLevelID As New DataColumn("ColumnLevelID")
        dc_ColumnLevelID.DataType = GetType(System.Int32)

        Dim dc_y As New DataColumn("y")
        dc_y.DataType = GetType(System.Double)

        dtRowLevel.Columns.Add(dc_ColumnLevelID)
        dtRowLevel.Columns.Add(dc_y)


        dtRowLevel.Constraints.Add("key1", dc_ColumnLevelID, True)

        parentChildTableConstructor()
        pagesTableConstructor()

    End Sub

    ''' <summary>
    ''' Stores the next free y for a level: isCurrentRow replaces the value, otherwise it is added
    ''' to; line_spacing is added either way, and a level seen for the first time gets a new row
    ''' holding y plus line_spacing whatever the flag.
    ''' </summary>
    Private Sub UpdateCurrentRowLevel(ByVal ColumnLevelID As Integer, ByVal y As Double, ByVal isCurrentRow As Boolean)
        Dim row As DataRow = dtRowLevel.Rows.Find(ColumnLevelID)

        If Not row Is Nothing Then
            If isCurrentRow Then
                row.Item("y") = (y + line_spacing)
            Else
                row.Item("y") += (y + line_spacing)
            End If

        Else
            dtRowLevel.Rows.Add(ColumnLevelID, (y + line_spacing))
        End If

    End Sub

    ''' <summary>
    ''' Writes x into the first dtXTable row of the level whose x is still 0, leaving rows that
    ''' already have an x untouched.
    ''' </summary>
    Private Sub UpdateCurrentWidth(ByVal ColumnLevelID As Integer, ByVal x As Double)

        For index As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(index).Item("ColumnLevel") = ColumnLevelID And dtXTable.Rows(index).Item("x") = 0 Then
                dtXTable.Rows(index).BeginEdit()
                dtXTable.Rows(index).Item("x") = x
                dtXTable.Rows(index).EndEdit()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the x that pagesConstructor stored for the level; level 1 or lower, or a level with
    ''' no row, gives 0.
    ''' </summary>
    Private Function getColumnLevel(ByVal columnLevelID As Integer) As Double
        Dim x As Double
        x = 0
        If columnLevelID > 1 Then
            For Each dr As DataRow In dtXTable.Rows
                If columnLevelID = dr.Item("columnLevel") Then
                    x = dr.Item("x")
                    Exit For
                End If
            Next
        End If
        Return x

    End Function

    ''' <summary>
    ''' Returns the textLength of the first dtXTable row for the level, used by the caller as the
    ''' box width; 0 when the level has no row.
    ''' </summary>
    Private Function getColumnWidth(ByVal ColumnLevelID As Integer) As Double
        Dim rows() As DataRow = dtXTable.Select("columnLevel = " & ColumnLevelID)

        For index As Int16 = 0 To rows.Length - 1
            Return rows(index).Item("textLength")
        Next

        Return 0

    End Function

    ''' <summary>
    ''' Returns the largest free y among this level and all deeper levels, rounded to a whole number
    ''' by the Integer result. Example: level 2 at 44 and level 3 at 80 give getY(2) = 80.
    ''' </summary>
    Private Function getY(ByVal currentColumnLevel As Integer) As Integer

        Dim maxDepth As Integer = 0
        Dim rows As DataRow() = dtRowLevel.Select("columNLevelID >=" & currentColumnLevel)

        For inDex As Int16 = 0 To rows.Length - 1
            If rows(inDex).Item("columNLevelID") >= currentColumnLevel Then
                If rows(inDex).Item("y") > maxDepth Then
                    maxDepth = rows(inDex).Item("y")
                End If

            End If

        Next

        Return maxDepth

    End Function
    ''' <summary>
    ''' Returns the free y stored for exactly this level, or 0 when the level has no row yet.
    ''' </summary>
    Private Function getRowLevel(ByVal ColumnLevelID As Integer) As Double
        Dim rows As DataRow() = dtRowLevel.Select("columnLevelID = " & ColumnLevelID)

        For index As Int16 = 0 To rows.Length - 1
            Return rows(index).Item("y")

        Next

        Return 0

    End Function


    ''' <summary>
    ''' rowID groups pages into horizontal bands; columnNumber and pageNo are filled from the same
    ''' counter in the first band.
    ''' </summary>
    Private Sub pagesTableConstructor()
        dtPages = New DataTable("Pages")
        dtPages.Columns.Add("rowID", GetType(System.Int32))
        dtPages.Columns.Add("x", GetType(System.Double))
        dtPages.Columns.Add("y", GetType(System.Double))
        dtPages.Columns.Add("width", GetType(System.Double))
        dtPages.Columns.Add("height", GetType(System.Double))

        dtPages.Columns.Add("columnNumber", GetType(System.Int32))
        dtPages.Columns.Add("pageNo", GetType(System.Int32))

    End Sub

    ''' <summary>
    ''' Places the columns side by side on pages 170 units apart: a column that does not fit on the
    ''' current page starts a new page 170 further right, and the page rectangles with their "Page
    ''' #" labels are returned.
    ''' </summary>
    Private Function pagesConstructor() As StringBuilder
        Dim h As Double = 170
        Dim pageX As Double = 0
        Dim x As Double = 0
        Dim width As Double = page_gutter
        Dim columnLevel As Integer = 0
        Dim pageNumber As Int16 = 1

        dtPages.Rows.Add(1, pageX, 0, Global.EvvoLin.svg.paperSize.width, Global.EvvoLin.svg.paperSize.height, pageNumber, pageNumber)
        Dim ending As Double = 0

        For index As Int16 = 0 To dtXTable.Rows.Count - 1

            x = dtXTable.Rows(index).Item("textLength")
            columnLevel = dtXTable.Rows(index).Item("columnLevel")

            ' Example: with pageX 0 and running left edge 10, a column of length 100 fits (110 <=
            ' 170 - 10) and the edge moves to 130; a next column of length 50 would end at 180, so
            ' page 2 starts at pageX 170 and that column's x becomes 190.
            If isOutofPaper(paperSizeLeftMargin:=pageX, paperSizeWidth:=170, w:=x, x:=width) Then
                h += 170
                pageX += 170
                width = (pageX + widthPadding)
                ending += (width + x)
                pageNumber += 1

                dtPages.Rows.Add(1, pageX, 0, Global.EvvoLin.svg.paperSize.width, Global.EvvoLin.svg.paperSize.height, pageNumber, pageNumber)

                ' The level before the one that overflowed is flagged hasNewPage, so
                ' updateParentCoordinate runs that level's connectors across to the next page.
                updatePaging(columnLevel:=columnLevel - 1, x:=width, hasNewPage:=True)
            End If

            ' Stores the column's left edge as its x; the running edge then advances by its text
            ' length plus widthPadding.
            updatePaging(columnLevel:=columnLevel, x:=width, hasNewPage:=False)
            width = width + (dtXTable.Rows(index).Item("textLength") + widthPadding)

        Next


        Dim page As New StringBuilder
        For Each dr As DataRow In dtPages.Rows

            page.Append(svgElement.rect(dr("x"), dr("y"), dr("width"), dr("height"), fill.none, stroke.black, 1, 0, 0))

            page.Append(svgElement.text((dr("x") + dr("width") - 12), (dr("y") + 2), "arial", 2, fill.black, "Page #: " & dr("pageNo")))
        Next
        ' Only the first band exists at this point, so currentPage starts at its rowID.
        currentPage = 1
        Return page

    End Function

    ''' <summary>
    ''' Touches only the first dtXTable row of the level: with hasNewPage it sets the flag and
    ''' leaves x alone, otherwise it sets x.
    ''' </summary>
    Private Sub updatePaging(ByVal columnLevel As Int16, ByVal x As Double, Optional ByVal hasNewPage As Boolean = False)
        For inDex As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(inDex).Item("columnLevel") = columnLevel Then
                dtXTable.Rows(inDex).BeginEdit()
                If hasNewPage Then
                    dtXTable.Rows(inDex).Item("hasNewPage") = hasNewPage
                Else
                    dtXTable.Rows(inDex).Item("x") = x
                End If

                dtXTable.Rows(inDex).EndEdit()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False only when the span from x to x + w lies inside the page, from its left edge to
    ''' one gutter short of its right edge.
    ''' </summary>
    Private Function isOutofPaper(ByVal paperSizeLeftMargin As Double, ByVal paperSizeWidth As Double, ByVal w As Double, ByVal x As Double) As Boolean

        If paperSizeLeftMargin <= x And (paperSizeLeftMargin + paperSizeWidth) - page_gutter >= (x + w) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Vertical counterpart of isOutofPaper: False only when y to y + h lies inside the page, one
    ''' gutter short of its bottom.
    ''' </summary>
    Private Function isOutofPaperHeight(ByVal paperSizeTopMargin As Double, ByVal paperSizeHeight As Double, ByVal h As Double, ByVal y As Double) As Boolean

        If (paperSizeTopMargin <= y) And (paperSizeTopMargin + paperSizeHeight - page_gutter) >= (y + h) Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns False when any page row spans the whole range from y to y + h; numbers are formatted
    ''' with the invariant culture so the filter expression always uses a period as decimal
    ''' separator.
    ''' </summary>
    Private Function isOutofPaperHeight(ByVal h As Double, ByVal y As Double) As Boolean
        Dim rows() As DataRow = dtPages.Select("y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))

        For index As Int32 = 0 To rows.Length - 1
            Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' Returns the y of the page rows in band currentPage; when several rows match, the last one in
    ''' table order wins, and 0 is returned when none does.
    ''' </summary>
    Private Function getCurrentPage() As Double
        Dim y As Double = 0

        For Each dr As DataRow In dtPages.Rows
            If dr.Item("rowID") = currentPage Then
                y = dr.Item("y")
            End If
        Next

        Return y
    End Function
    ''' <summary>
    ''' Returns the y of the first page row, in table order, that starts at or below y or whose
    ''' bottom reaches y + h; the caller treats 0 as having no page to move to.
    ''' </summary>
    Private Function getCurrentPage(ByVal h As Double, ByVal y As Double) As Double
        Dim y1 As Double = 0

        Dim rows() As DataRow = dtPages.Select("y >= " & y.ToString(CultureInfo.InvariantCulture) & " or y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))

        For index As Int32 = 0 To rows.Length - 1
            y1 = rows(index).Item("y")
            Exit For

        Next

        Return y1

    End Function
    ''' <summary>
    ''' Adds one band below the last page row, with as many pages as the first band, numbered on
    ''' from the total page count. Example: with two pages in band 1, band 2 gets pages at x 0 and
    ''' 170, y 100, numbered 3 and 4.
    ''' </summary>
    Private Function insertNewPage() As StringBuilder

        Dim x As Double = 0
        Dim y As Double = 0
        Dim maxPageNumber As Int32 = 0
        currentPage = 0
        Dim maxRowID As Int32 = 0
        For index As Int32 = 0 To dtPages.Rows.Count - 1
            If dtPages.Rows(index).Item("rowID") = 1 Then
                maxPageNumber += 1
            End If

            y = dtPages.Rows(index).Item("y")
            currentPage = dtPages.Rows(index).Item("rowID")
            maxRowID += 1

        Next
        currentPage += 1
        ' Each new band sits 100 below the y of the last page row in the table.
        y += 100

        For index As Int32 = 1 To maxPageNumber

            maxRowID += 1
            dtPages.Rows.Add(currentPage, x, y, Global.EvvoLin.svg.paperSize.width, Global.EvvoLin.svg.paperSize.height, index, maxRowID)
            x += 170

        Next

        Dim page As New StringBuilder

        Dim rows() As DataRow = dtPages.Select("rowID = " & currentPage)
        For index As Int32 = 0 To rows.Length - 1
            If rows(index).Item("rowID") = currentPage Then
                page.Append(svgElement.rect(rows(index).Item("x"), rows(index).Item("y"), rows(index).Item("width"), rows(index).Item("height"), fill.none, stroke.black, 1, 0, 0))
                page.Append(svgElement.text((rows(index).Item("x") + rows(index).Item("width") - 12), (rows(index).Item("y") + 3), "arial", 2, fill.black, "Page #: " & rows(index).Item("pageNo")))
            End If
        Next


        Return page

    End Function

    ''' <summary>
    ''' Renders the detail lines of every row matching the level, line and row level, stacking them
    ''' downward from y; only the first row places the child reference and the child connector stub.
    ''' </summary>
    Private Function getIndividualDetails(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double)
        Dim body_sb As New StringBuilder
        Dim currentY As Double = y
        Dim values As String = String.Empty
        Dim first As Boolean
        Dim newX As Double

        Dim rows() As DataRow = dtIndividualDetails.Select("columnLevel = " & columnLevel & " and lineNo = " & lineNo & " and rowLevel = " & rowLevel)
        For index As Int32 = 0 To rows.Length - 1

            If index = 0 Then
                currentY -= 1
                ' newX is 0 only for a box whose level starts a page after the first, where x
                ' equals pageX plus widthPadding plus two gutters; such boxes get a child stub one
                ' unit longer.
                newX = (x - page_gutter - widthPadding) Mod 170
                If newX = 0 Then
                    updateChildCoordinate(Mid(rows(index).Item("xRefNo2").trim, 2), x, currentY + line_spacing, True)
                Else
                    updateChildCoordinate(Mid(rows(index).Item("xRefNo2").trim, 2), x, currentY + line_spacing, False)
                End If

                body_sb.Append(svgElement.text(x + 1 - page_gutter, currentY + line_spacing, "arial", 2, fill.green, Mid(rows(index).Item("xRefNo2"), 2)))
                currentY += line_spacing
            End If


            ' A DBNull isSpouse counts as False, so such a row is drawn as a plain name line.
            first = IIf(IsDBNull(rows(index).Item("isSpouse")) = True, False, rows(index).Item("isSpouse"))
            If first = True Then

                If Len(rows(index).Item("MARRDATE")) > 0 Or Len(rows(index).Item("MARRADDR")) > 0 Then
                    currentY += line_spacing
                    If Len(rows(index).Item("MARRDATE")) > 0 Then
                        body_sb.Append(svgElement.text(styleSheet.data, x, currentY, rows(index).Item("MARRDATE")))
                        currentY += line_spacing
                    End If

                    If Len(rows(index).Item("MARRADDR")) > 0 Then
                        body_sb.Append(svgElement.text(styleSheet.data, x, currentY, rows(index).Item("MARRADDR")))
                        currentY += line_spacing
                    End If

                End If

                ' The parent reference is drawn at the box's right edge with its first character
                ' dropped and any "~" removed.
                body_sb.Append(svgElement.text(x + width - widthPadding, currentY + line_spacing, "arial", 2, fill.green, Replace(Mid(rows(index).Item("xRefNo1"), 2), "~", "")))

                body_sb.Append(svgElement.text(1, x, currentY + line_spacing, rows(index).Item("FullName")))
                ' The parent connector starts at the box's right edge, x + width, on this row's
                ' name line.
                updateParentCoordinate(Mid(rows(index).Item("xRefNo1"), 2), x + width, currentY + line_spacing, columnLevel)

                currentY += line_spacing
            Else
                body_sb.Append(svgElement.text(0, x, currentY + line_spacing, rows(index).Item("FullName")))
                currentY += line_spacing

            End If


            currentY += line_spacing

            ' The photo is placed only when the path names an existing file, and the text below
            ' moves down by the photo height plus a line.
            If File.Exists(rows(index).Item("Photo")) Then
                body_sb.Append(svgElement.image(x, (currentY - 1), imageWidthPadding, imageHeightPadding, rows(index).Item("Photo")))
                currentY += imageHeightPadding + line_spacing
            End If


            ' Columns 11 to 18 of the details table are printed one per line, skipping DBNull and
            ' blank values.
            For colIndex As Int16 = 11 To 18

                If IsDBNull(rows(index).Item(dtIndividualDetails.Columns(colIndex))) = False Then
                    If rows(index).Item(dtIndividualDetails.Columns(colIndex)).trim <> "" Then
                        If IsDBNull(rows(index).Item(colIndex)) = False Then
                            values = rows(index).Item(colIndex)
                            body_sb.Append(svgElement.text(styleSheet.data, x, currentY, values))
                            currentY += line_spacing
                        End If
                    End If
                End If
            Next



        Next

        Return body_sb.ToString

    End Function

    ''' <summary>
    ''' Reference columns are Int32, so the reference strings passed in must convert to numbers when
    ''' a row is added, and coordinates are stored as whole numbers.
    ''' </summary>
    Private Shared Sub parentChildTableConstructor()
        dtParentCoordinate = New DataTable("table")
        dtParentCoordinate.Columns.Add("xRefNo1", GetType(System.Int32))
        dtParentCoordinate.Columns.Add("x1", GetType(System.Int32))
        dtParentCoordinate.Columns.Add("y1", GetType(System.Int32))

        dtParentCoordinate.Columns.Add("x2", GetType(System.Int32))
        dtParentCoordinate.Columns.Add("y2", GetType(System.Int32))

        dtChildCoordinate = New DataTable("table")
        dtChildCoordinate.Columns.Add("xRefNo2", GetType(System.Int32))
        dtChildCoordinate.Columns.Add("x3", GetType(System.Int32))
        dtChildCoordinate.Columns.Add("y3", GetType(System.Int32))

        dtChildCoordinate.Columns.Add("x4", GetType(System.Int32))
        dtChildCoordinate.Columns.Add("y4", GetType(System.Int32))

    End Sub

    ''' <summary>
    ''' Adds a horizontal stub ending one gutter left of x3 on line y3, starting 18 units left of x3
    ''' on a box that begins a new page and 17 otherwise; a blank reference adds nothing.
    ''' </summary>
    Public Shared Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Integer, ByVal y3 As Integer, Optional ByVal isNewPage As Boolean = True)

        If xRefNo2.Trim = "" Then Exit Sub

        Dim childBarLength As Double

        If isNewPage Then
            childBarLength = 18

            dtChildCoordinate.Rows.Add(xRefNo2, (x3 - childBarLength), y3, (x3 - page_gutter), y3)

        Else
            dtChildCoordinate.Rows.Add(xRefNo2, (x3 - 17), y3, (x3 - page_gutter), y3)
        End If


    End Sub

    ''' <summary>
    ''' Records where a parent's connector leaves the box, keeping only the first entry for each
    ''' reference. A level flagged hasNewPage runs the line to the right edge of its page and, when
    ''' a child row exists, adds a page marker there.
    ''' </summary>
    Public Shared Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Integer, ByVal y1 As Integer, Optional ByVal columnLevel As Integer = 0)

        Dim rows() As DataRow

        Dim ref_xRefNo1 As String
        ' Only the part before the first "~" is used as the key.
        If InStr(xRefNo1, "~") > 0 Then
            ref_xRefNo1 = Strings.Left(xRefNo1, xRefNo1.IndexOf("~"))
        Else
            ref_xRefNo1 = xRefNo1
        End If

        If ref_xRefNo1.Trim = "" Then Exit Sub

        For index As Int16 = 0 To dtParentCoordinate.Rows.Count - 1

            If dtParentCoordinate.Rows(index).Item("xRefno1") = ref_xRefNo1 Then
                Exit Sub
            End If

        Next


        If columnLevel > 0 Then

            Dim hasNewPage As Boolean = False
            Dim x As Double
            Dim newX As Double
            ' x becomes the right end of the level's column: its stored x plus its textLength.
            rows = dtXTable.Select("columnLevel = " & columnLevel)

            For inDex As Int16 = 0 To rows.Length - 1
                If IsDBNull(rows(inDex).Item("hasNewPage")) = False Then
                    If rows(inDex).Item("hasNewPage") = True Then
                        x = rows(inDex).Item("textLength") + rows(inDex).Item("x")
                        hasNewPage = True
                    End If
                End If
            Next

            If hasNewPage Then
                ' newX is the distance from that end to the right edge of the page containing it,
                ' so the stub reaches 12 units past the page edge.
                rows = dtPages.Select("x <= " & x.ToString(CultureInfo.InvariantCulture) & " and x + width >= " & x.ToString(CultureInfo.InvariantCulture))

                For inDex As Int16 = 0 To rows.Length - 1
                    newX = (rows(inDex).Item("x") + rows(inDex).Item("width")) - x
                    Exit For

                Next

                dtParentCoordinate.Rows.Add(ref_xRefNo1, x, y1, x + newX + 12, y1)

                Dim rowFound As Boolean = False
                ref_xRefNo1 = "C" & ref_xRefNo1
                ' A marker is added only when some detail row's trimmed xRefNo2 is "C" followed by
                ' this reference.
                rows = dtIndividualDetails.Select("trim(xRefNo2) = '" & ref_xRefNo1 & "' ")

                For index As Int16 = 0 To rows.Length - 1
                    rowFound = True
                    Exit For
                Next

                If rowFound Then
                    bookFormConstructor((x + newX), y1)

                End If

            Else
                ' Without a page break the stub runs from one gutter left of x1, which is the
                ' box's right edge, to 3 units past x1.
                dtParentCoordinate.Rows.Add(ref_xRefNo1, x1 - page_gutter, y1, x1 + 3, y1)

            End If

        End If

    End Sub
    ''' <summary>
    ''' Draws one connector for each child stub whose reference equals a parent entry's, and adds
    ''' page-break markers where the child lies lower on the sheet than the parent.
    ''' </summary>
    Private Function createParentChildRelation() As String

        Dim table As New StringBuilder
        Dim rows() As DataRow
        Dim ref_xRefNo2 As String

        For Each dr As DataRow In dtParentCoordinate.Rows
            ref_xRefNo2 = dr.Item("xRefNo1")

            rows = dtChildCoordinate.Select(" xRefNo2 = " & dr.Item("xRefNo1"))

            For index As Int16 = 0 To rows.Length - 1
                table.Append(svgElement.connector(dr.Item("x1"), dr.Item("y1"), dr.Item("x2"), dr.Item("y2"), rows(index).Item("x3"), rows(index).Item("y3"), rows(index).Item("x4"), rows(index).Item("y4"), styleSheet.line))

                ' Only a child below the parent can cross band boundaries, so only then are
                ' vertical markers added.
                If dr.Item("y1") < rows(index).Item("y3") Then
                    bookFormConstructor(dr.Item("x2"), dr.Item("y1"), rows(index).Item("y3"))

                End If
            Next

        Next

        Return table.ToString

    End Function

    ''' <summary>
    ''' Covers the connector at x with a white box and labels the left side with the page whose
    ''' right edge is x and the right side with the next page number.
    ''' </summary>
    Private Shared Function bookFormConstructor(ByVal x As Double, ByVal y As Double) As String


        Dim pageNumber As Int32 = getPageNo(x, y)
        Dim gId As Guid = Nothing
        Dim uId As Guid = System.Guid.NewGuid
        ' Removing digits and dashes from a GUID leaves only letters A to F; the first two tag
        ' both halves of the marker so the pair can be matched across pages.
        Dim Id As String = Regex.Replace(uId.ToString, "[0-9-]", "").ToUpper


        bookFormBuilder.Append(svgElement.rect((x - 10), (y - 2), 20, 5, fill.white, stroke.none, 0, 0, 0))
        bookFormBuilder.Append(svgElement.text(x - 9, (y + 1), "arial", 2, fill.red, pageNumber & "-" & Strings.Left(Id, 2)))
        bookFormBuilder.Append(svgElement.text(x + 1, (y + 1), "arial", 2, fill.red, (pageNumber + 1) & "-" & Strings.Left(Id, 2)))


    End Function
    ''' <summary>
    ''' Adds a marker at every multiple of 100 between the parent's band and the child's band.
    ''' Example: y 45 and y1 230 give boundaries at 100 and 200; y and y1 in the same hundred add
    ''' none.
    ''' </summary>
    Private Shared Function bookFormConstructor(ByVal x As Double, ByVal y As Double, ByVal y1 As Double) As String

        Dim roundedY1 As Double = (CLng(y1) \ 100) * 100

        If (CLng(y) \ 100) * 100 = roundedY1 Then

        Else
            Dim increNo As Double = 100
            Dim lastY As Double = 0
            Dim newY As Double = 0
            For Y3 As Integer = CInt(increNo) To CInt(roundedY1) Step CInt(increNo)
                newY = Y3
            Next

            For ySpace As Integer = CInt((CLng(y) \ 100) * 100 + increNo) To CInt(newY) Step CInt(increNo)

                Dim currentString As String = svgElement.rect(x - 6, (ySpace - 3), 17, 6, fill.white, stroke.none, 0, 0, 0)


                ' Skips a boundary whose marker rectangle already appears in bookFormBuilder, so
                ' repeated calls do not stack markers.
                If Regex.IsMatch(bookFormBuilder.ToString, currentString) = False Then
                    bookFormBuilder.Append(currentString)

                    'fix page number
                    Dim rows() As DataRow = dtPages.Select(" y + height = " & ySpace & " And x <= " & x.ToString(CultureInfo.InvariantCulture) & " And x + width  >= " & x.ToString(CultureInfo.InvariantCulture))

                    Dim gId As Guid = Nothing
                    Dim uId As Guid = System.Guid.NewGuid
                    Dim Id As String = Regex.Replace(uId.ToString, "[0-9-]", "").ToUpper

                    Dim pageNo As Int32
                    Dim curRowID As Int32
                    Dim columnNumber As Int32

                    ' Above the boundary the label uses the page ending at ySpace that spans x;
                    ' when several match, the last one wins.
                    For inDex As Int16 = 0 To rows.Length - 1
                        pageNo = rows(inDex).Item("pageNo")
                        curRowID = rows(inDex).Item("rowID")
                        columnNumber = rows(inDex).Item("columnNumber")

                    Next

                    bookFormBuilder.Append(svgElement.text(x - 5, (ySpace - 1), "arial", 2, fill.red, pageNo & "-" & Strings.Left(Id, 2)))

                    ' Below the boundary the label uses the page in the next band at the same
                    ' column position.
                    rows = dtPages.Select(" RowID = " & (curRowID + 1) & " And columnNumber = " & columnNumber)

                    For inDex As Int16 = 0 To rows.Length - 1
                        pageNo = rows(inDex).Item("pageNo")

                    Next
                    bookFormBuilder.Append(svgElement.text(x - 5, (ySpace + 2), "arial", 2, fill.red, pageNo & "-" & Strings.Left(Id, 2)))

                End If


            Next

        End If

    End Function

    ''' <summary>
    ''' Returns the pageNo of the first page whose right edge is exactly x and which spans y
    ''' vertically, or 0 when none matches.
    ''' </summary>
    Private Shared Function getPageNo(ByVal x As Double, ByVal y As Double) As Int32

        Dim rows() As DataRow = dtPages.Select(" x + width = " & x.ToString(CultureInfo.InvariantCulture) & " And y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & y.ToString(CultureInfo.InvariantCulture))

        For inDex As Int16 = 0 To rows.Length - 1
            Return rows(inDex).Item("pageNo")
        Next

        Return 0

    End Function
    ''' <summary>
    ''' Returns 0 whatever page rows the filter selects.
    ''' </summary>
    Private Shared Function getIncrementNo(ByVal x As Double, ByVal y As Double) As Double

        Dim rows() As DataRow = dtPages.Select(" y <= " & y.ToString(CultureInfo.InvariantCulture) & " And (y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & y.ToString(CultureInfo.InvariantCulture) & ")")

        Return 0

    End Function

End Class
End Namespace

' Lays out a descendant chart as SVG book-form pages. Each column-level row becomes a boxed block
' of person details placed in a grid of fixed-size pages, and the result is handed to
' Combination_Ancestor_BookForm with a table of page-break markers. The constructor first builds
' empty working tables. Then pagesConstructor gives every column an x, opening page columns to the
' right when width runs out, and the main loop places each box vertically, keeping the next free y
' per column level and adding page rows below when nothing fits. While details are drawn, parent
' and child reference points are recorded, and createParentChildRelation joins them with
' connectors and marks every page-row boundary a connector crosses.
Imports System.Text
Imports System.Globalization
Namespace svg
Public Class Combination_Descendant_BookForm_View
    ''' <summary>
    ''' Supplies the width and height recorded for every page entry in dtPages.
    ''' </summary>
    Private Shared paperSize As paperSize
    ''' <summary>
    ''' Width and height given to each photo; after a photo the text cursor moves down by this
    ''' height plus one line spacing.
    ''' </summary>
    Private imageHeightPadding As Double = 15
    Private imageWidthPadding As Double = 15
  
    ''' <summary>
    ''' The constructor assigns its argument here, but tableConstructor then replaces it with an
    ''' empty keyed table, so the layout loop reads the _ColumnLevel argument directly.
    ''' </summary>
    Private Shared dtColumnLevel As DataTable = Nothing
    ''' <summary>
    ''' One row per column level holding the next free y for that level; keyed on the level so
    ''' Rows.Find can locate it.
    ''' </summary>
    Private Shared dtRowLevel As DataTable = Nothing
    ''' <summary>
    ''' Per-column-level x, textLength and hasNewPage values; pagesConstructor writes x and
    ''' hasNewPage, and later steps read them.
    ''' </summary>
    Private Shared dtXTable As DataTable = Nothing
    Private Shared dtIndividualDetails As DataTable = Nothing
    ''' <summary>
    ''' Page grid: rowID is the page row (1 is the top), x and y the top-left corner, columnNumber
    ''' the page's column and pageNo its running number.
    ''' </summary>
    Private Shared dtPages As DataTable = Nothing

    ''' <summary>
    ''' Parent stubs (right edge) and child stubs (left edge), keyed by the numeric part of a
    ''' reference and matched by createParentChildRelation.
    ''' </summary>
    Private Shared dtParentCoordinate As DataTable = Nothing
    Private Shared dtChildCoordinate As DataTable = Nothing
    ''' <summary>
    ''' Gap between columns, and also before the first column of each page after the first.
    ''' </summary>
    Private Shared widthPadding As Double = 20
    ''' <summary>
    ''' Vertical step between text lines, also added to every stored row-level y.
    ''' </summary>
    Private Shared line_spacing As Double = 2
    Private Shared left_margin As Double = 10
    Private Shared top_margin As Double = 10
    ''' <summary>
    ''' Margin inside a page and padding around boxes and text.
    ''' </summary>
    Private Shared page_gutter As Double = 10
    ''' <summary>
    ''' rowID of the most recent page row; pagesConstructor sets it to 1 and insertNewPage advances
    ''' it.
    ''' </summary>
    Private Shared currentPage As Double = 0
    Private Shared top As Double = 0
    Private Shared left As Double = 0

    Private Shared bookFormBuilder As StringBuilder = Nothing
    ''' <summary>
    ''' Page-break markers collected by updateBookForm and passed on to
    ''' Combination_Ancestor_BookForm.
    ''' </summary>
    Private Shared dtBookForm As DataTable = Nothing

    ''' <summary>
    ''' _ColumnLevel must be in drawing order, because each row's vertical placement depends on the
    ''' column level of the row before it.
    ''' </summary>
    Public Sub New(ByVal IndiID As Integer, ByVal _ColumnLevel As DataTable, ByVal _IndividualDetails As DataTable, ByVal _XTable As DataTable)

        bookFormBuilder = New StringBuilder
        dtColumnLevel = New DataTable("ColumnLevel")
        dtColumnLevel = _ColumnLevel
        dtIndividualDetails = New DataTable("IndividualDetails")
        dtIndividualDetails = _IndividualDetails
        dtXTable = New DataTable("XTable")
        dtXTable = _XTable

        Dim previousID As Integer = 0
        Dim ancestorSVG_bookform As Combination_Ancestor_BookForm
        Dim rowLevelCounter As Integer
        Dim builder As StringBuilder = New StringBuilder
        Dim textHeight As Double
        Dim headerBuilder As StringBuilder = New StringBuilder
        Dim svgBuilder As StringBuilder = New StringBuilder
        Dim currentRowIsheight As Double = 0.0
        Dim hasNewPage As Boolean
        Dim x, y As Double
        Dim pageNumber As Double = 0

        'CREATE ALL 3 TABLE
        tableConstructor()

        headerBuilder.Append(SVGElement.header("printer.css", 0, 0, 800, 500))
        SVGCONSTANT.pageHeight = 0
        SVGCONSTANT.pageWidth = 0


        x = 0
        rowLevelCounter = 0
        y = 0
        textHeight = 0
        ' Columns need their x before any box is placed, because getColumnLevel reads the x that
        ' pagesConstructor writes into dtXTable.
        pagesConstructor()

        hasNewPage = False

        For Each dr As DataRow In _ColumnLevel.Rows
            ' x is the column's left edge, and y, despite its name, is the column width taken from
            ' textLength; a level missing from dtXTable gives 0 for both.
            x = getColumnLevel(dr.Item("columnLevel"))
            y = getColumnWidth(dr.Item("columnLevel"))
            textHeight = dr.Item("textHeight")

            ' The first box always starts at (page_gutter, page_gutter), whatever x its column was
            ' given; pageNumber holds a y coordinate, not a page number.
            If rowLevelCounter = 0 Then
                x = page_gutter
                pageNumber = page_gutter
            End If

            ' A deeper column than the previous row is a child of that row, so its box shares the
            ' parent's top y, unless it does not fit there; then it moves to a lower page row.
            If dr.Item("columnLevel") > previousID Then
                If isOutofPaperHeight(textHeight + page_gutter, pageNumber) Then
                    Dim currentY As Double = getCurrentPage(textHeight + page_gutter, pageNumber)
                    If currentY = 0 Then
                        insertNewPage()
                        currentY = getCurrentPage(textHeight + page_gutter, pageNumber)
                    End If
                    pageNumber = currentY + page_gutter
                End If
                builder.Append(SVGElement.rect(x, pageNumber, y, textHeight, fill.none, stroke.black, 1, 0, 0))
                ' Stores the box top plus one spacing as this level's next y; the box height is
                ' added after the details are drawn.
                UpdateCurrentRowLevel(dr.Item("columnlevel"), pageNumber, True)
            ElseIf dr.Item("columnLevel") = previousID Or dr.Item("columnLevel") < previousID Then

                ' A row with children goes below the lowest y stored for its own or any deeper
                ' level, so it clears the descendant boxes drawn before it. A row without children
                ' continues under its own level's last box, or at 0 when the level has no entry.
                If dr.Item("hasChild") = True Then
                    pageNumber = getY(dr.Item("columnLevel"))
                Else
                    pageNumber = getRowLevel(dr.Item("columnLevel"))
                End If

                ' The height tested includes one gutter. If no page row spans it, the box moves to
                ' the top of the next lower page row plus a gutter; that row is added first when
                ' there is none.
                If isOutofPaperHeight(textHeight + page_gutter, pageNumber) Then
                    Dim currentY As Double = getCurrentPage(textHeight + page_gutter, pageNumber)
                    If currentY = 0 Then
                        insertNewPage()
                        currentY = getCurrentPage(textHeight + page_gutter, pageNumber)
                    End If

                    pageNumber = currentY + page_gutter

                    hasNewPage = True
                End If

                builder.Append(SVGElement.rect(x, pageNumber, y, textHeight, fill.none, stroke.black, 1, 0, 0))

                ' After a move to a lower page row, the stored y is set straight to the box bottom
                ' and the later height addition is skipped.
                If hasNewPage Then
                    UpdateCurrentRowLevel(dr.Item("columnLevel"), pageNumber + textHeight, True)
                Else
                    UpdateCurrentRowLevel(dr.Item("columnLevel"), pageNumber, True)
                End If
            End If

            ' Text starts one gutter in from the box's left edge and one spacing below its top; y
            ' is passed as the width used to right-align spouse references.
            builder.Append(getIndividualDetails(dr.Item("columnLevel"), dr.Item("lineNo"), dr.Item("rowLevel"), x + page_gutter, pageNumber + line_spacing, y))

            ' Example: a box at y 10 with textHeight 30 first stored 12, and this adds 30 + 2,
            ' leaving 44 as the level's next y. On the new-page path the stored value is top plus
            ' height plus one spacing instead.
            If hasNewPage = False Then UpdateCurrentRowLevel(dr.Item("columnLevel"), textHeight, False)
            hasNewPage = False
            ' Lets the next pass tell a deeper level from a same or shallower one.
            previousID = dr.Item("columnLevel")
            rowLevelCounter += 1
        Next

        svgBuilder.Append(builder.ToString)
        svgBuilder.Append(createParentChildRelation())
        ' topRight ends as the corner of the last entry in page row 1; bottomRight ends as the
        ' last entry added, the rightmost page of the lowest page row.
        For i As Int16 = 0 To dtPages.Rows.Count - 1
            If dtPages.Rows(i).Item("rowID") = 1 Then
                SVGCONSTANT.topRight.X = dtPages.Rows(i).Item("x")
                SVGCONSTANT.topRight.Y = dtPages.Rows(i).Item("y")
            End If
            SVGCONSTANT.bottomRight.X = dtPages.Rows(i).Item("x")
            SVGCONSTANT.bottomRight.Y = dtPages.Rows(i).Item("y")
        Next
        ' Receives the individual ID, the SVG body with connectors, and the collected page-break
        ' markers.
        ancestorSVG_bookform = New Combination_Ancestor_BookForm(IndiID, svgBuilder, dtBookForm)
    End Sub

    ''' <summary>
    ''' Recreates every working table; because they are Shared, this must run before any layout step
    ''' reads or writes them.
    ''' </summary>
    Private Sub tableConstructor()

        'FOR COLUMN WIDTH
        dtColumnLevel = New DataTable("ColumnLevel")

        Dim ColumnLevelID As New DataColumn("columNLevelID")
        ColumnLevelID.DataType = GetType(Integer)


        Dim x As New DataColumn("x")
        x.DataType = GetType(Double)

        dtColumnLevel.Columns.Add(ColumnLevelID)
        dtColumnLevel.Columns.Add(x)
        ' The True argument makes this a primary key, so adding a second row for one level raises
        ' an exception.
        dtColumnLevel.Constraints.Add("key1", ColumnLevelID, True)

        'FOR ROW HEIGHT
        dtRowLevel = New DataTable("RowLevel")

        Dim rowLevelID As New DataColumn("ColumnLevelID")
        rowLevelID.DataType = GetType(Integer)

        Dim y As New DataColumn("y")
        y.DataType = GetType(Double)

        dtRowLevel.Columns.Add(rowLevelID)
        dtRowLevel.Columns.Add(y)
        ' The primary key lets UpdateCurrentRowLevel find a level with Rows.Find and rejects a
        ' second row for the same level.
        dtRowLevel.Constraints.Add("key1", rowLevelID, True)

        'FOR PARENT TO CHILD, CHILD TO PARENT RELATION

        parentChildTableConstructor()

        'FOR PAGES
        pagesTableConstructor()

        'FOR DTBOOKFORM
        bookformTableConstructor()
    End Sub

    Private Sub bookformTableConstructor()
        dtBookForm = New DataTable("dtBookForm")
        dtBookForm.Columns.Add("x", GetType(Double))
        dtBookForm.Columns.Add("y", GetType(Double))
        dtBookForm.Columns.Add("height", GetType(Double))
        dtBookForm.Columns.Add("width", GetType(Double))
        ' isNextPage is True for markers from the two-argument bookFormConstructor and False for
        ' markers at crossed page-row boundaries.
        dtBookForm.Columns.Add("isNextPage", GetType(Boolean))
    End Sub


    ''' <summary>
    ''' With isCurrentRow, the stored y is overwritten with y plus one spacing. Otherwise y is
    ''' treated as a height and added, with one spacing, to the stored value. A level not yet stored
    ''' is added as y plus one spacing in either mode.
    ''' </summary>
    Private Sub UpdateCurrentRowLevel(ByVal ColumnLevelID As Integer, ByVal y As Double, ByVal isCurrentRow As Boolean)

        Dim row As DataRow
        row = dtRowLevel.Rows.Find(ColumnLevelID)
        If row IsNot Nothing Then
            If isCurrentRow Then
                row.Item("y") = y + line_spacing
            Else
                row.Item("y") += y + line_spacing
            End If
        Else
            dtRowLevel.Rows.Add(ColumnLevelID, y + line_spacing)
        End If

    End Sub

    ''' <summary>
    ''' Fills x on the first dtXTable row for the level whose x is still 0; rows that already have
    ''' an x are left untouched.
    ''' </summary>
    Private Sub UpdateCurrentWidth(ByVal ColumnLevelID As Integer, ByVal x As Double)
        For i As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(i).Item("ColumnLevel") = ColumnLevelID And dtXTable.Rows(i).Item("x") = 0 Then
                dtXTable.Rows(i).BeginEdit()
                dtXTable.Rows(i).Item("x") = x
                dtXTable.Rows(i).EndEdit()
                Exit For
            End If
        Next
    End Sub

    'FIND X OF COLUMN LEVEL IN X TABLE 
    Private Function getColumnLevel(ByVal columnLevelID As Integer) As Double
        ' Levels 0 and 1 always return 0 without a lookup; other levels return the x of their
        ' first dtXTable row, or 0 if none matches.
        Dim columnLevel As Double = 0
        If columnLevelID > 1 Then
            For Each dr As DataRow In dtXTable.Rows
                If columnLevelID = dr.Item("columnLevel") Then
                    columnLevel = dr.Item("x")
                    Exit For
                End If
            Next
        End If
        Return columnLevel
    End Function

    'GET text LENGTH OF EACH COLUMN FOR x POINTING
    Private Function getColumnWidth(ByVal ColumnLevelID As Integer) As Double
        ' Only the first matching row counts: the loop returns on its first pass and falls through
        ' to 0 when nothing matches.
        Dim drs As DataRow() = dtXTable.Select("columnLevel = " & ColumnLevelID)
        For i As Int16 = 0 To drs.Length - 1
            Return drs(i).Item("textLength")
        Next
        Return 0
    End Function

    'GET LOWEST Y IN ROW COLUMN
    Private Function getY(ByVal currentColumnLevel As Integer) As Integer
        ' Returns the largest stored y, the point furthest down the page, among this level and
        ' every deeper level, or 0 when none is stored. The Integer result drops any fraction.
        Dim y As Integer = 0
        Dim drs As DataRow() = dtRowLevel.Select("columNLevelID >=" & currentColumnLevel)
        For i As Int16 = 0 To drs.Length - 1
            If drs(i).Item("columNLevelID") >= currentColumnLevel Then
                If drs(i).Item("y") > y Then
                    y = drs(i).Item("y")
                End If
            End If
        Next
        Return y
    End Function

    'GET Y of EACH ROW LEVEL
    Private Function getRowLevel(ByVal ColumnLevelID As Integer) As Double
        ' Returns the first stored y for the level, or 0 when it has no entry yet.
        Dim drs As DataRow() = dtRowLevel.Select("columnLevelID = " & ColumnLevelID)
        For i As Int16 = 0 To drs.Length - 1
            Return drs(i).Item("y")
        Next
        Return 0
    End Function


    'Creating pages table
    Private Sub pagesTableConstructor()
        dtPages = New DataTable("Pages")
        ' The Rows.Add calls below pass values by position in this column order: rowID, x, y,
        ' width, height, columnNumber, pageNo.
        dtPages.Columns.Add("rowID", GetType(Integer))
        dtPages.Columns.Add("x", GetType(Double))
        dtPages.Columns.Add("y", GetType(Double))
        dtPages.Columns.Add("width", GetType(Double))
        dtPages.Columns.Add("height", GetType(Double))
        dtPages.Columns.Add("columnNumber", GetType(Integer))
        dtPages.Columns.Add("pageNo", GetType(Integer))
    End Sub


    'Creating pages
    Private Function pagesConstructor() As StringBuilder
        Dim rectPadding As Double = 170
        Dim pageHeight As Double = 0
        Dim pageWidth As Double = 0
        Dim drs As DataRow()

        Dim builder As StringBuilder
        Dim rect As String
        ' topleftX is the next column's left edge; the first page starts its first column one
        ' gutter in.
        Dim topleftX As Double = page_gutter
        Dim textLength As Double = 0
        Dim columnlevel As Integer = 0
        Dim pageNo As Int16 = 1


        ' pageHeight serves as the current page's left x, so the first page sits at x 0, y 0 in
        ' page row 1, with column number and page number 1.
        dtPages.Rows.Add(1, pageHeight, 0, paperSize.width, paperSize.height, pageNo, pageNo)

        pageWidth = 0

        For i As Int16 = 0 To dtXTable.Rows.Count - 1
            textLength = dtXTable.Rows(i).Item("textLength")
            columnlevel = dtXTable.Rows(i).Item("columnLevel")

            ' Usable page width is 170 minus one gutter. Example: columns of textLength 60 get x
            ' 10 and 90; a third would end at 230, past 160, so a page opens at x 170 and that
            ' column gets x 190.
            If isOutofPaper(pageHeight, 170, textLength, topleftX) Then
                rectPadding += 170
                pageHeight += 170

                topleftX = pageHeight + widthPadding
                pageWidth += topleftX + textLength
                pageNo += 1

                dtPages.Rows.Add(1, pageHeight, 0, paperSize.width, paperSize.height, pageNo, pageNo)
                ' Flags the level just before this column as the last on its page;
                ' updateParentCoordinate reads the flag to run connectors to the page edge.
                updatePaging(columnlevel - 1, topleftX, True)
            End If
            updatePaging(columnlevel, topleftX, False)
            ' Moves past this column plus the standard gap.
            topleftX += dtXTable.Rows(i).Item("textLength") + widthPadding
        Next

        currentPage = 1

        Return builder
    End Function

    'UPDATE COLUMN_LEVEL HAS ONE NEW pageNo()
    Private Sub updatePaging(ByVal columnLevel As Int16, ByVal x As Double, Optional ByVal hasNewPage As Boolean = False)
        For i As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(i).Item("columnLevel") = columnLevel Then
                dtXTable.Rows(i).BeginEdit()
                If hasNewPage Then
                    dtXTable.Rows(i).Item("hasNewPage") = hasNewPage
                Else
                    dtXTable.Rows(i).Item("x") = x
                End If
                dtXTable.Rows(i).EndEdit()
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' A block fits when it starts at or right of the page's left edge and ends no further right
    ''' than the page width minus one gutter.
    ''' </summary>
    Private Function isOutofPaper(ByVal paperSizeLeftMargin As Double, ByVal paperSizeWidth As Double, ByVal w As Double, ByVal x As Double) As Boolean
        If paperSizeLeftMargin <= x And paperSizeLeftMargin + paperSizeWidth - page_gutter >= (x + w) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Vertical counterpart of isOutofPaper, with the same one-gutter allowance at the bottom.
    ''' </summary>
    Private Function isOutofPaperHeight(ByVal paperSizeTopMargin As Double, ByVal paperSizeHeight As Double, ByVal h As Double, ByVal y As Double) As Boolean
        If paperSizeTopMargin <= y And paperSizeTopMargin + paperSizeHeight - page_gutter >= (y + h) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' In bounds when any page entry spans the whole range from y to y + h, whatever its page
    ''' column. The invariant culture keeps a decimal point valid in the filter.
    ''' </summary>
    Private Function isOutofPaperHeight(ByVal h As Double, ByVal y As Double) As Boolean
        Dim drs As DataRow() = dtPages.Select("y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))
        For i As Integer = 0 To drs.Length - 1
            Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the y of the last page entry whose rowID equals currentPage, or 0 when there is
    ''' none.
    ''' </summary>
    Private Function getCurrentPage() As Double
        Dim _y As Double = 0
        For Each dr As DataRow In dtPages.Rows
            If dr.Item("rowID") = currentPage Then
                _y = dr.Item("y")
            End If
        Next
        Return _y
    End Function

    Private Function getCurrentPage(ByVal h As Double, ByVal y As Double) As Double
        Dim _y As Double = 0
        ' Returns the y of the first entry, in table order, that starts at or below y or reaches
        ' down to y + h. It returns 0 when none matches, and callers then add a page row and ask
        ' again.
        Dim drs As DataRow() = dtPages.Select("y >= " & y.ToString(CultureInfo.InvariantCulture) & " or y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))
        For i As Integer = 0 To drs.Length - 1
                _y = drs(i).Item("y")
                Return _y
        Next
        Return _y
        
    End Function



    'INSERT NEW PAGE IF text IS OUTOFPAPER
    Private Function insertNewPage() As StringBuilder
        Dim builder As StringBuilder
        Dim rect As String
        Dim topLeftX As Double = 0
        Dim topLeftY As Double = 0
        Dim pageCounter As Integer = 0
        currentPage = 0


        Dim rowID As Integer = 0
        ' Counts the row-1 entries, which is the number of page columns, and leaves topLeftY,
        ' currentPage and rowID at the last entry's y, its rowID and the total entry count.
        For i As Integer = 0 To dtPages.Rows.Count - 1
            If dtPages.Rows(i).Item("rowID") = 1 Then
                pageCounter += 1
            End If
            topLeftY = dtPages.Rows(i).Item("y")

            currentPage = dtPages.Rows(i).Item("rowID")
            rowID += 1
        Next

        currentPage += 1
        ' New page rows sit 100 below the previous one. Example: with three page columns and only
        ' row 1 present, this adds rowID 2 entries at x 0, 170 and 340, y 100, with column numbers
        ' 1 to 3 and page numbers 4 to 6.
        topLeftY += 100

        For i As Integer = 1 To pageCounter
            rowID += 1
            dtPages.Rows.Add(currentPage, topLeftX, topLeftY, paperSize.width, paperSize.height, i, rowID)
            topLeftX += 170
        Next

        Return builder
    End Function

    ''' <summary>
    ''' Draws every detail row matching the level, line and row, starting at (x, y) and moving down
    ''' one or more spacings per line; it returns the text elements as a string.
    ''' </summary>
    Private Function getIndividualDetails(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double)
        Dim data As String
        Dim rect As Double
        Dim textPosY As Double = y
        Dim comment As String = String.Empty
        Dim builder As StringBuilder = New StringBuilder
        Dim pageCounter As Integer
        Dim isSpouse As Boolean

        ' The three numbers are joined into the filter unquoted, so they must match numeric
        ' columns in dtIndividualDetails.
        Dim drs As DataRow() = dtIndividualDetails.Select("columnLevel = " & columnLevel & " and lineNo = " & lineNo & " and rowLevel = " & rowLevel)
        For i As Integer = 0 To drs.Length - 1
            Dim linex As Double
            'FIRST NEXT CHILDREN ICDATA
            If i = 0 Then
                textPosY -= 1
                Dim pageOffset As Double
                ' A zero remainder means x is the first column of a page after the first: such
                ' columns start at page left + widthPadding, and x arrives shifted one gutter.
                ' Example: a column at 190 gives x 200, and (200 - 10 - 20) Mod 170 = 0; the first
                ' page's first box gives -10.
                pageOffset = (x - page_gutter - widthPadding) Mod 170
                If pageOffset = 0 Then
                    ' Mid drops the reference's first character; the rest must convert to an
                    ' Integer, the type of dtChildCoordinate's key column.
                    updateChildCoordinate(Mid(drs(i).Item("xRefNo2").trim, 2), x, textPosY + line_spacing, True)

                Else
                    updateChildCoordinate(Mid(drs(i).Item("xRefNo2").trim, 2), x, textPosY + line_spacing, False)
                End If
                ' The child reference is drawn in the gutter, just inside the box's left edge.
                builder.Append(SVGElement.text(x + 1 - page_gutter, textPosY + line_spacing, "arial", 2, fill.green, Mid(drs(i).Item("xRefNo2"), 2)))
                textPosY += line_spacing
            End If


            ' A DBNull flag counts as not a spouse.
            isSpouse = IIf(IsDBNull(drs(i).Item("isSpouse")), False, drs(i).Item("isSpouse"))

            If isSpouse = True Then
                ' Marriage lines are drawn only when non-empty, with an extra spacing above them.
                If (Len(drs(i).Item("MARRDATE")) > 0) Or (Len(drs(i).Item("MARRADDR")) > 0) Then
                    textPosY += line_spacing
                    If (Len(drs(i).Item("MARRDATE")) > 0) Then
                        builder.Append(SVGElement.text(styleSheet.marriage, x, textPosY, drs(i).Item("MARRDATE")))
                        textPosY += line_spacing
                    End If
                    If (Len(drs(i).Item("MARRADDR")) > 0) Then
                        builder.Append(SVGElement.text(styleSheet.marriage, x, textPosY, drs(i).Item("MARRADDR")))
                        textPosY += line_spacing
                    End If
                End If
                ' The spouse's own reference, without its first character and any "~", is placed
                ' near the box's right edge.
                builder.Append(SVGElement.text(x + width - widthPadding, textPosY + line_spacing, "arial", 2, fill.green, Replace(Mid(drs(i).Item("xRefNo1"), 2), "~", "")))
                builder.Append(SVGElement.text(styleSheet.spouse, x, textPosY + line_spacing, drs(i).Item("FullName")))
                ' The parent point is the box's right edge at the spouse's line, where outgoing
                ' connectors start.
                updateParentCoordinate(Mid(drs(i).Item("xRefNo1"), 2), x + width, textPosY + line_spacing, columnLevel)
                textPosY += line_spacing
            Else
                builder.Append(SVGElement.text(styleSheet.individual, x, textPosY + line_spacing, drs(i).Item("FullName")))
                textPosY += line_spacing
            End If
            ' Each person is followed by one blank spacing.
            textPosY += line_spacing

            'Check the file exist or not

            If System.IO.File.Exists(drs(i).Item("Photo")) Then
                builder.Append(SVGElement.image(x, textPosY - 1, imageWidthPadding, imageHeightPadding, drs(i).Item("Photo")))
                textPosY += imageHeightPadding + line_spacing
            End If


            'Check DBNULL VALUE ADDED 
           
            For j As Int16 = 11 To 18
                ' Columns 11 to 18 of dtIndividualDetails hold optional detail lines; each is
                ' drawn, one spacing apart, only when non-null and not blank after trimming.
                If Not IsDBNull(drs(i).Item(dtIndividualDetails.Columns(j))) _
                    AndAlso drs(i).Item(dtIndividualDetails.Columns(j)).trim <> "" _
                        AndAlso Not IsDBNull(drs(i).Item(j)) Then
                    data = drs(i).Item(j)
                    builder.Append(SVGElement.text(styleSheet.data, x, textPosY, data))
                    textPosY += line_spacing
                End If
            Next
           

          
        Next

        Return builder.ToString
    End Function

    ''' <summary>
    ''' Reference and coordinate columns are Integer, so references must convert to whole numbers
    ''' and coordinates are stored as whole numbers.
    ''' </summary>
    Private Shared Sub parentChildTableConstructor()

        'FOR PARENT TO CHILD, CHILD TO PARENT RELATION

        dtParentCoordinate = New DataTable("table")

        dtParentCoordinate.Columns.Add("xRefNo1", GetType(Integer))
        dtParentCoordinate.Columns.Add("x1", GetType(Integer))
        dtParentCoordinate.Columns.Add("y1", GetType(Integer))
        dtParentCoordinate.Columns.Add("x2", GetType(Integer))
        dtParentCoordinate.Columns.Add("y2", GetType(Integer))


        dtChildCoordinate = New DataTable("table")

        dtChildCoordinate.Columns.Add("xRefNo2", GetType(Integer))
        dtChildCoordinate.Columns.Add("x3", GetType(Integer))
        dtChildCoordinate.Columns.Add("y3", GetType(Integer))
        dtChildCoordinate.Columns.Add("x4", GetType(Integer))
        dtChildCoordinate.Columns.Add("y4", GetType(Integer))

    End Sub


    ''' <summary>
    ''' Adds a horizontal stub ending one gutter left of x3 and starting 18 left of it on a page's
    ''' first column, 17 otherwise. A blank reference adds nothing; repeats of one reference each
    ''' add a stub.
    ''' </summary>
    Public Shared Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Integer, ByVal y3 As Integer, Optional ByVal isNewPage As Boolean = True)
        If xRefNo2.Trim = "" Then
            Exit Sub
        End If

        If isNewPage Then
            Dim newPageWidth As Double = 18

            dtChildCoordinate.Rows.Add(xRefNo2, x3 - newPageWidth, y3, x3 - page_gutter, y3)
        Else
            dtChildCoordinate.Rows.Add(xRefNo2, x3 - 17, y3, x3 - page_gutter, y3)
        End If

    End Sub

    ''' <summary>
    ''' Cuts the reference at the first "~", ignores blanks, and keeps only the first point recorded
    ''' for a reference. Nothing is recorded when columnLevel is 0, the default.
    ''' </summary>
    Public Shared Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Integer, ByVal y1 As Integer, Optional ByVal columnLevel As Integer = 0)
        Dim newPageColumnWidth As Double 
        Dim newPosition As Double
        Dim newPageLineWidth As Double
        Dim isNewPage As Boolean
        Dim drs As DataRow()
        Dim hasSpouse As Boolean

        If InStr(xRefNo1, "~") > 0 Then
            xRefNo1 = Strings.Left(xRefNo1, xRefNo1.IndexOf("~"))
        End If

        If xRefNo1.Trim = "" Then
            Exit Sub
        End If


        For i As Int16 = 0 To dtParentCoordinate.Rows.Count - 1
            If dtParentCoordinate.Rows(i).Item("xRefno1") = xRefNo1 Then
                Return
            End If
        Next

        If columnLevel > 0 Then
            isNewPage = False
            drs = dtXTable.Select("columnLevel = " & columnLevel)
            For i As Int16 = 0 To drs.Length - 1
                ' The last flagged dtXTable row for the level wins; its right edge, x plus
                ' textLength, becomes the connector start.
                If Not IsDBNull(drs(i).Item("hasNewPage")) AndAlso drs(i).Item("hasNewPage") = True Then
                    newPageColumnWidth = drs(i).Item("textLength") + drs(i).Item("x")
                    isNewPage = True
                End If
            Next

            If isNewPage Then

                ' Finds the page column containing that edge; newPosition is the distance from the
                ' edge to the page's right edge, or stays 0 when no page matches.
                drs = dtPages.Select("x <= " & newPageColumnWidth.ToString(CultureInfo.InvariantCulture) & " and x + width >= " & newPageColumnWidth.ToString(CultureInfo.InvariantCulture))
                For i As Int16 = 0 To drs.Length - 1
                    newPosition = drs(i).Item("x") + drs(i).Item("width") - newPageColumnWidth
                    Exit For
                Next

                ' The stub runs from the column's right edge to 12 past the page's right edge.
                ' Example: column x 90 with textLength 60 on a page at x 0 of width 170 gives 150
                ' to 182.
                dtParentCoordinate.Rows.Add(xRefNo1, newPageColumnWidth, y1, newPageColumnWidth + newPosition + 12, y1)
                hasSpouse = False
                xRefNo1 = "C" & xRefNo1
                ' Quotes are doubled so the reference stays a single string literal in the filter.
                drs = dtIndividualDetails.Select("trim(xRefNo2) = '" & Replace(xRefNo1, "'", "''") & "' ")
                For i As Int16 = 0 To drs.Length - 1
                    hasSpouse = True
                    Exit For
                Next

                If hasSpouse Then

                    ' Marks a page break just left of the page edge at the line's height.
                    bookFormConstructor(newPageColumnWidth + newPosition, y1)

                End If
            Else
                ' Without a page break, the stub runs from one gutter left of the right edge to 3
                ' past it.
                dtParentCoordinate.Rows.Add(xRefNo1, x1 - page_gutter, y1, x1 + 3, y1)
            End If
        End If
    End Sub

    'UPDATE BOOKFORM LINE IF 1 n 2
    Private Function createParentChildRelation() As String
        Dim builder As New StringBuilder
        Dim drs As DataRow()

        For Each dr As DataRow In dtParentCoordinate.Rows
            Dim parentRefNo As String = dr.Item("xRefNo1")
            ' Each parent stub pairs with every child stub of the same number. The number is put
            ' into the filter unquoted, which works because xRefNo2 is an Integer column.
            drs = dtChildCoordinate.Select(" xRefNo2 = " & dr.Item("xRefNo1"))
            For i As Int16 = 0 To drs.Length - 1
                builder.Append(SVGElement.connector(dr.Item("x1"), dr.Item("y1"), dr.Item("x2"), dr.Item("y2"), drs(i).Item("x3"), drs(i).Item("y3"), drs(i).Item("x4"), drs(i).Item("y4"), styleSheet.line))
                ' Only a child below its parent can cross page-row boundaries, so only then are
                ' markers recorded.
                If dr.Item("y1") < drs(i).Item("y3") Then
                    bookFormConstructor(dr.Item("x2"), dr.Item("y1"), drs(i).Item("y3"))
                End If
            Next
        Next
        Return builder.ToString
    End Function

    Private Shared Function bookFormConstructor(ByVal x As Double, ByVal y As Double) As String
        ' Records one next-page marker, 5 high and 10 wide, with its corner 10 left of and 2 above
        ' the given point.
        updateBookForm(x - 10, y - 2, 5, 10, True)

    End Function

    Private Shared Function bookFormConstructor(ByVal x As Double, ByVal y As Double, ByVal y1 As Double) As String
        Dim nextPageModVal As Double
        Dim tempValue As Double
        Dim currentPageModVal As Double
        Dim modValue As Double = 100

        ' Integer division puts both y values into 100-unit bands, the same pitch insertNewPage
        ' uses between page rows.
        nextPageModVal = (y1 \ modValue) * modValue
        currentPageModVal = (y \ modValue) * modValue

        tempValue = 0
        ' In the same band, the connector crosses no boundary and nothing is recorded.
        If currentPageModVal = nextPageModVal Then

        Else
            Dim gapY As Double
            gapY = 0
            ' Leaves gapY at nextPageModVal when that is at least 100, otherwise at 0.
            For i As Integer = modValue To nextPageModVal Step modValue
                gapY = i
            Next

            ' Marks each band start after y's band, up to y1's band. Example: y 42 and y1 250 give
            ' bands 0 and 200, so markers go at y 97 and 197, x - 8, each 3 high and 17 wide.
            For j As Integer = (((y \ modValue) * modValue) + modValue) To gapY Step modValue
                updateBookForm(x - 8, j - 3, 3, 17, False)
            Next

        End If
    End Function

   
    ''' <summary>
    ''' Adds a marker only when none with the same x, y, height and width exists, so repeated calls
    ''' for one spot record it once.
    ''' </summary>
    Private Shared Sub updateBookForm(ByVal x As Double, ByVal y As Double, ByVal height As Double, ByVal width As Double, ByVal isnextpage As Boolean)
        Dim drs As DataRow() = dtBookForm.Select(" x = " & x.ToString(CultureInfo.InvariantCulture) & " and y = " & y.ToString(CultureInfo.InvariantCulture) & " and height = " & height.ToString(CultureInfo.InvariantCulture) & " and width = " & width.ToString(CultureInfo.InvariantCulture))
        Dim i As Int16
        ' The loop exits on its first pass, so i is 0 whether or not matches exist; only with no
        ' matches does 0 exceed drs.Length - 1, which is then -1.
        For i = 0 To drs.Length - 1
            Exit For
        Next
        If i > drs.Length - 1 Then
            dtBookForm.Rows.Add(x, y, height, width, isnextpage)
        End If


    End Sub
   
    Private Shared Function getPageNo(ByVal x As Double, ByVal y As Double) As Integer
        ' Returns the pageNo of the page whose right edge is exactly x and whose vertical span
        ' contains y, or 0 when none does.
        Dim drs As DataRow() = dtPages.Select(" x + width = " & x.ToString(CultureInfo.InvariantCulture) & " And y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & y.ToString(CultureInfo.InvariantCulture))
        For i As Int16 = 0 To drs.Length - 1
            Return drs(i).Item("pageNo")
        Next
        Return 0
    End Function

End Class
End Namespace

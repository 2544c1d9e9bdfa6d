' Lays out a descendant chart as SVG markup and passes it to Combination_Ancestor. The constructor
' walks the column-level rows in order and places a box for each person. X comes from the
' cumulative text widths in the X table, and Y comes from a per-level running height kept in
' dtRowLevel. While text is emitted, getIndividualDetails records a parent stub at each spouse's
' right edge and a child stub at each child block's left edge, keyed by cross-reference number.
' createParentChildRelation then joins matching stubs into connectors. All tables are Shared, so
' each construction rebuilds them, and the coordinate tables must exist before the shared update
' methods are called.
Imports WfComps
Imports WinFamily
Imports System.Text
Imports System.IO
Namespace svg
    Public Class Combination_Descendant_View
        ''' <summary>
        ''' Shared across instances. tableConstructor replaces this with an empty id/x keyed table,
        ''' so the layout loop reads the constructor argument directly rather than this field.
        ''' </summary>
        Shared dtColumnLevel As DataTable = Nothing
        Shared dtRowLevel As DataTable = Nothing
        ''' <summary>
        ''' Per-level widths in row order, read through columnLevel and textLength. Column positions
        ''' are the running sum of the preceding rows.
        ''' </summary>
        Shared dtXTable As DataTable = Nothing
        Shared dtIndividualDetails As DataTable = Nothing
        ''' <summary>
        ''' Connector stubs collected during text output and matched by cross-reference number in
        ''' createParentChildRelation.
        ''' </summary>
        Shared dtParentCoordinate As DataTable = Nothing
        Shared dtChildCoordinate As DataTable = Nothing

        Shared imageHeightPadding As Double = 15
        Shared imageWidthPadding As Double = 15
        Shared widthPadding As Double = 15
        Shared line_spacing As Double = 2
        Shared left_margin As Double = 5
        ''' <summary>
        ''' Builds the whole chart on construction. The tables must be assigned before
        ''' tableConstructor runs, because the helpers below read dtXTable and dtIndividualDetails.
        ''' </summary>
        Sub New(ByVal IndiID As Integer, ByVal _ColumnLevel As DataTable, ByVal _IndividualDetails As DataTable, ByVal _XTable As DataTable)
            dtColumnLevel = New DataTable("ColumnLevel")
            dtColumnLevel = _ColumnLevel
            dtIndividualDetails = New DataTable("IndividualDetails")
            dtIndividualDetails = _IndividualDetails
            dtXTable = New DataTable("XTable")
            dtXTable = _XTable

            Dim previousColumnLevel As Integer = 0
            Dim currentColumnIndex As Integer
            Dim _Combination_Ancestor As Combination_Ancestor

            Dim mainElement As New StringBuilder
            Dim currentTextHeight As Double

            Dim elementHolder As New StringBuilder
            Dim elementHolder2 As New StringBuilder

            Dim X As Double = 0

            Dim currentColumnWidth As Double
            Dim currentColumnX As Double

            Dim currentRowLevel As Double = 0

            ' Must run before the loop, since UpdateCurrentRowLevel, getRowLevel and getY query
            ' dtRowLevel, and the text pass writes into the coordinate tables.
            tableConstructor()

            SVGCONSTANT.pageHeight = 0
            SVGCONSTANT.pageWidth = 0

            currentColumnX = 0
            currentColumnIndex = 0
            currentColumnWidth = 0
            currentTextHeight = 0

            ' Rows are expected in display order. A deeper level than the previous row means a
            ' child block that starts at the parent's current top, while the same or a shallower
            ' level resumes below what is already drawn at that level.
            For Each element As DataRow In _ColumnLevel.Rows
                If currentColumnIndex = 0 Then
                    currentRowLevel = 0
                End If
                ' Example with X rows for levels 1, 2 and 3 with textLength 50, 40 and 30: level 3
                ' sits at (50+15)+(40+15)=120 and is 30 wide.
                currentColumnX = getColumnLevel(element("columnLevel"))
                currentColumnWidth = getColumnWidth(element("columnLevel"))
                currentTextHeight = element("textHeight")

                ' currentRowLevel is left unchanged here, so the first child box lines up with the
                ' top of its parent's box.
                If element("columnLevel") > previousColumnLevel Then
                    elementHolder2.Append(svgElement.rect(currentColumnX, currentRowLevel, currentColumnWidth, currentTextHeight, fill.none, stroke.black, 1, 0, 0))
                    UpdateCurrentRowLevel(element("columnlevel"), currentRowLevel, True)
                ElseIf element("columnLevel") = previousColumnLevel Or element("columnLevel") < previousColumnLevel Then
                    ' A person with children is pushed below the tallest y recorded for this level
                    ' or any deeper one, so the new block clears the descendants already drawn to
                    ' its right.
                    If element("hasChild") = True Then
                        currentRowLevel = getY(element("columnLevel"))
                        UpdateCurrentRowLevel(element("columnLevel"), currentRowLevel, True)
                    Else
                        ' A leaf continues from the y recorded for its own level.
                        currentRowLevel = getRowLevel(element("columnLevel"))
                        UpdateCurrentRowLevel(element("columnLevel"), currentRowLevel, True)
                    End If
                    elementHolder2.Append(svgElement.rect(currentColumnX, currentRowLevel, currentColumnWidth, currentTextHeight, fill.none, stroke.black, 1, 0, 0))
                End If
                ' Text starts inside the box, offset by the left margin and one line spacing.
                elementHolder2.Append(getIndividualDetails(element("columnLevel"), element("lineNo"), element("rowLevel"), currentColumnX + Left_Margin, currentRowLevel + Line_spacing, currentColumnWidth))
                ' Accumulates the box height plus spacing onto the level's y. Example: at y 2 with
                ' textHeight 20, the next box at this level starts from 24.
                UpdateCurrentRowLevel(element("columnLevel"), currentTextHeight, False)
                previousColumnLevel = element("columnLevel")
                currentColumnIndex += 1
            Next
            mainElement.Append(elementHolder2.ToString)
            ' Connectors are appended after all boxes, because the coordinate tables are complete
            ' only once every person's text has been emitted.
            mainElement.Append(createParentChildRelation)
            ' Any result is left with Combination_Ancestor, and the local reference itself is not
            ' kept.
            _Combination_Ancestor = New Combination_Ancestor(IndiID, mainElement)

        End Sub
        ''' <summary>
        ''' Creates the keyed x and y tables per column level, then the connector coordinate tables.
        ''' </summary>
        Private Sub tableConstructor()
            Dim dcColumnLevelID, dcX As DataColumn
            Dim dcRowLevelID, dcY As DataColumn

            dtColumnLevel = New DataTable("ColumnLevel")
            dcColumnLevelID = New DataColumn("columNLevelID")
            dcColumnLevelID.DataType = GetType(Integer)
            dcX = New DataColumn("x")
            dcX.DataType = GetType(Double)
            dtColumnLevel.Columns.Add(dcColumnLevelID)
            dtColumnLevel.Columns.Add(dcX)
            ' The primary key lets UpdateCurrentRowLevel use Rows.Find and rejects a second row
            ' for the same level.
            dtColumnLevel.Constraints.Add("key1", dcColumnLevelID, True)

            dtRowLevel = New DataTable("RowLevel")
            dcRowLevelID = New DataColumn("ColumnLevelID")
            dcRowLevelID.DataType = GetType(Integer)
            dcY = New DataColumn("y")
            dcY.DataType = GetType(Double)
            dtRowLevel.Columns.Add(dcRowLevelID)
            dtRowLevel.Columns.Add(dcY)
            dtRowLevel.Constraints.Add("key1", dcRowLevelID, True)

            parentChildTableConstructor()
        End Sub
        ''' <summary>
        ''' Adds an x entry only when the level has none yet, and returns x in that case. When an
        ''' entry already exists, nothing is added and the Double default 0 is returned.
        ''' </summary>
        Private Function UpdateColumnLevel(ByVal columnLevelID As Integer, ByVal x As Double) As Double
            Dim getValue As DataRow()
            Dim j As Short
            getValue = dtColumnLevel.Select("columnLevelID = " & columnLevelID)
            j = 0
            If j > getValue.Length - 1 Then
                UpdateColumnLevel = x
                If columnLevelID > 1 Then
                    Dim y As Short
                    getValue = dtColumnLevel.Select("columnLevelID=" & columnLevelID)
                    For y = 0 To getValue.Length - 1
                        UpdateColumnLevel = getValue(y)("x") + x
                    Next
                End If
                dtColumnLevel.Rows.Add(columnLevelID, UpdateColumnLevel)
                Exit Function
            End If
        End Function
        ''' <summary>
        ''' Sets the stored y to y plus spacing when isCurrentRow is True, and otherwise adds y plus
        ''' spacing to it. A missing level is inserted with y plus spacing whichever flag is given.
        ''' </summary>
        Private Sub UpdateCurrentRowLevel(ByVal ColumnLevelID As Integer, ByVal y As Double, ByVal isCurrentRow As Boolean)
            Dim currentRow As DataRow = dtRowLevel.Rows.Find(ColumnLevelID)
            If currentRow IsNot Nothing Then
                If isCurrentRow = True Then
                    currentRow("y") = y + Line_spacing
                Else
                    currentRow("y") += y + Line_spacing
                End If
            Else
                dtRowLevel.Rows.Add(ColumnLevelID, y + Line_spacing)
            End If
        End Sub

        ''' <summary>
        ''' Sums textLength plus widthPadding over X rows until it reaches the requested level.
        ''' Levels of 1 or less give 0, and a level that is not found gives the total over all rows.
        ''' </summary>
        Private Function getColumnLevel(ByVal columnLevelID As Integer) As Double
            getColumnLevel = 0
            If columnLevelID > 1 Then
                For Each ii As DataRow In dtXTable.Rows
                    If columnLevelID = ii("columnLevel") Then
                        Exit Function
                    End If
                    getColumnLevel = getColumnLevel + (ii("textLength") + widthPadding)
                Next
            End If
        End Function
        ''' <summary>
        ''' Returns the first matching row's textLength, or 0 when the level is absent.
        ''' </summary>
        Private Function getColumnWidth(ByVal ColumnLevelID As Integer) As Double
            Dim arrRow() As DataRow = dtXTable.Select("columnLevel = " & ColumnLevelID)
            Dim _ctr As Short
            For _ctr = 0 To arrRow.Length - 1
                Return arrRow(_ctr)("textLength")
            Next
        End Function
        ''' <summary>
        ''' Returns the stored y for the level, or 0 when the level has no entry yet.
        ''' </summary>
        Private Function getRowLevel(ByVal ColumnLevelID As Integer) As Double
            Dim arrRow() As DataRow = dtRowLevel.Select("columnLevelID = " & ColumnLevelID)
            Dim _ctr As Short
            For _ctr = 0 To arrRow.Length - 1
                Return arrRow(_ctr)("y")
            Next
        End Function
        ''' <summary>
        ''' Takes the maximum y over this level and all deeper ones, or 0 when there are none. The
        ''' Integer return type rounds the stored Double values.
        ''' </summary>
        Private Function getY(ByVal currentColumnLevel As Integer) As Integer
            getY = 0
            Dim arrDataRow() As DataRow
            Dim _ctr As Short
            arrDataRow = dtRowLevel.Select("columNLevelID >=" & currentColumnLevel)
            For _ctr = 0 To arrDataRow.Length - 1
                If arrDataRow(_ctr)("columNLevelID") >= currentColumnLevel Then
                    If arrDataRow(_ctr)("y") > getY Then
                        getY = arrDataRow(_ctr)("y")
                    End If
                End If
            Next
        End Function

        ''' <summary>
        ''' Emits the SVG text for one person group, made of the matching detail rows, and returns
        ''' it as a string. Vertical position advances by line spacing per line, and spouses also
        ''' register parent stubs.
        ''' </summary>
        Private Function getIndividualDetails(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double)
            Dim element As New StringBuilder
            Dim currentY As Double = y
            Dim _row As Integer
            Dim isSpouse As Boolean
            Dim ctr As Short
            Dim currentValue As String = String.Empty
            ' All rows of one group share columnLevel, lineNo and rowLevel. The first row carries
            ' the child reference for the whole block.
            Dim arrdtrow As DataRow() = dtIndividualDetails.Select("columnLevel = " & columnLevel & " and lineNo = " & lineNo & " and rowLevel = " & rowLevel)
            For _row = 0 To arrdtrow.Length - 1
                ' Only the first row registers the child stub and prints its reference, drawn one
                ' unit higher at the box edge (x minus the left margin plus 1).
                If _row = 0 Then
                    currentY -= 1
                    ' x here is the column x plus 5, so the child stub spans from 7 left of the
                    ' box to its left edge.
                    updateChildCoordinate(Mid(arrdtrow(_row)("xRefNo2").trim, 2), x, currentY + Line_spacing)
                    element.Append(svgElement.text(x + 1 - Left_Margin, currentY + Line_spacing, "arial", 2, fill.green, Mid(arrdtrow(_row)("xRefNo2"), 2)))
                    currentY += Line_spacing
                End If

                'to check the individial is spouse or descendant
                isSpouse = IIf(IsDBNull(arrdtrow(_row)("isSpouse")), False, arrdtrow(_row)("isSpouse"))
                ' Spouses get optional marriage date and place lines, their reference near the
                ' right edge, and a parent stub. Descendants get only a heading name.
                If isSpouse = True Then
                    'get marriage details if exists
                    If Len(arrdtrow(_row)("MARRDATE")) > 0 Or Len(arrdtrow(_row)("MARRADDR")) > 0 Then
                        currentY += Line_spacing
                        If Len(arrdtrow(_row)("MARRDATE")) > 0 Then
                            element.Append(svgElement.text(styleSheet.tagHeading, x, currentY, arrdtrow(_row)("MARRDATE")))
                            currentY += Line_spacing
                        End If
                        If Len(arrdtrow(_row)("MARRADDR")) > 0 Then
                            element.Append(svgElement.text(styleSheet.tagHeading, x, currentY, arrdtrow(_row)("MARRADDR")))
                            currentY += Line_spacing
                        End If
                    End If
                    ' The reference drops its first character and every "~", and is drawn 15 units
                    ' inside the right edge.
                    element.Append(svgElement.text(x + width - 15, currentY + Line_spacing, "arial", 2, fill.green, Replace(Mid(arrdtrow(_row)("xRefNo1"), 2), "~", "")))
                    element.Append(svgElement.text(styleSheet.subHeading, x, currentY + Line_spacing, arrdtrow(_row)("FullName")))
                    ' Passing x plus width places the stub from the box's right edge (column x
                    ' plus width) to 8 beyond it. With the child stub's 7, this covers the 15-unit
                    ' gap between columns.
                    updateParentCoordinate(Mid(arrdtrow(_row)("xRefNo1"), 2), x + width, currentY + Line_spacing)
                    currentY += Line_spacing
                Else
                    'descendant
                    element.Append(svgElement.text(styleSheet.heading, x, currentY + Line_spacing, arrdtrow(_row)("FullName")))
                    currentY += Line_spacing
                End If
                currentY += Line_spacing
                ' The photo advances y by the image height plus spacing only when the file exists
                ' on disk.
                If File.Exists(arrdtrow(_row)("Photo")) Then
                    element.Append(svgElement.image(x, currentY - 1, imageWidthPadding, imageHeightPadding, arrdtrow(_row)("Photo")))
                    currentY += imageHeightPadding + Line_spacing
                End If
                ' Columns 11 through 18 are printed in order as data lines, skipping null or blank
                ' values, and each printed line adds one spacing.
                For ctr = 11 To 18
                    If IsDBNull(arrdtrow(_row).Item(dtIndividualDetails.Columns(ctr))) = False Then
                        If arrdtrow(_row).Item(dtIndividualDetails.Columns(ctr)).trim <> "" Then
                            If IsDBNull(arrdtrow(_row).Item(ctr)) = False Then
                                currentValue = arrdtrow(_row).Item(ctr)
                                element.Append(svgElement.text(styleSheet.data, x, currentY, currentValue))
                                currentY += Line_spacing
                            End If
                        End If
                    End If
                Next ctr
            Next
            Return element.ToString
        End Function

        ''' <summary>
        ''' Keeps only the part before the first "~". Blank references are ignored, and the first
        ''' position recorded for a reference wins.
        ''' </summary>
        Public Shared Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Integer, ByVal y1 As Integer)
            Dim xRefNumber As String
            If InStr(xRefNo1, "~") > 0 Then
                xRefNumber = Left(xRefNo1, xRefNo1.IndexOf("~"))
            Else
                xRefNumber = xRefNo1
            End If
            If xRefNumber.Trim = "" Then Exit Sub
            Dim _ctr As Short
            For _ctr = 0 To dtParentCoordinate.Rows.Count - 1
                If dtParentCoordinate.Rows(_ctr)("xRefno1") = xRefNumber Then Exit Sub
            Next
            ' The horizontal stub runs from x1 minus 5 to x1 plus 3 at y1. The Integer parameters
            ' round incoming Double coordinates.
            dtParentCoordinate.Rows.Add(xRefNumber, x1 - 5, y1, x1 + 3, y1)
        End Sub
        ''' <summary>
        ''' Unlike parents, every call adds a row, so one reference can own several child stubs.
        ''' </summary>
        Public Shared Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Integer, ByVal y3 As Integer)
            If xRefNo2.Trim = "" Then Exit Sub
            dtChildCoordinate.Rows.Add(xRefNo2, x3 - 12, y3, x3 - 5, y3)
        End Sub
        ''' <summary>
        ''' Reference columns are Integer, so references must convert to whole numbers when rows are
        ''' added.
        ''' </summary>
        Private Shared Sub parentChildTableConstructor()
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
        ''' Produces one connector per parent and child stub pair with equal references. Parents
        ''' without children and children without a parent draw nothing.
        ''' </summary>
        Private Function createParentChildRelation() As String
            Dim element As New StringBuilder
            Dim arrdtrow() As DataRow
            Dim xrefNo1 As String
            'here we have two corresponding values from dtparent and from child. We need x and y value to create relationship. so just create it relationship at the same time we do not need to create by referring on the other table. 
            For Each dr_main As DataRow In dtParentCoordinate.Rows 'parent
                xrefNo1 = dr_main("xRefNo1")

                ' Select returns every child stub under this parent, so one parent fans out to all
                ' of its child blocks.
                arrdtrow = dtChildCoordinate.Select(" xRefNo2 = " & dr_main("xRefNo1"))
                Dim counter As Short
                For counter = 0 To arrdtrow.Length - 1
                    element.Append(svgElement.connector(dr_main("x1"), dr_main("y1"), dr_main("x2"), dr_main("y2"), _
                   arrdtrow(counter)("x3"), arrdtrow(counter)("y3"), arrdtrow(counter)("x4"), arrdtrow(counter)("y4"), styleSheet.line))
                Next
            Next
            Return element.ToString

        End Function

        ''' <summary>
        ''' Assigns page-aware x positions in the X table, using pages 170 wide. Example: starting
        ''' at x 5, a width of 100 fits and the next x is 120. A width of 60 would end at 180, so
        ''' the column moves to a new page at 170+15=185.
        ''' </summary>
        Private Sub pagingConstructor()
            Dim ctr As Short
            Dim isNewPage As Boolean = False
            Dim page As Double
            Dim pageWidth As Double = 170
            Dim originPageWidth As Double = 0
            Dim textWidth As Double
            Dim currentX As Double = Left_Margin
            Dim currentColumnLevel As Double = 0

            Dim columnLevel As Integer = 0
            For ctr = 0 To dtXTable.Rows.Count - 1
                textWidth = dtXTable.Rows(ctr)("textLength")
                columnLevel = dtXTable.Rows(ctr)("columnLevel")

                ' Each column is checked against the current page only, so a column wider than one
                ' page still moves forward just one page.
                If isOutofPaper(originPageWidth, 170, textWidth, currentX) Then
                    isNewPage = True
                    pageWidth = pageWidth + 170
                    originPageWidth = originPageWidth + 170
                    currentX = originPageWidth + widthPadding
                End If
                updatePaging(columnLevel, currentX)
                currentX = currentX + (dtXTable.Rows(ctr)("textLength") + widthPadding)
            Next
        End Sub
        ''' <summary>
        ''' Writes x to the first X row with a matching level only.
        ''' </summary>
        Private Sub updatePaging(ByVal columnLevel As Short, ByVal x As Double)
            Dim ctr As Short
            For ctr = 0 To dtXTable.Rows.Count - 1
                If dtXTable.Rows(ctr)("columnLevel") = columnLevel Then
                    dtXTable.Rows(ctr).BeginEdit()
                    dtXTable.Rows(ctr)("x") = x
                    dtXTable.Rows(ctr).EndEdit()
                    Exit Sub
                End If
            Next
        End Sub
        ''' <summary>
        ''' Returns False only when the span from x to x+w lies entirely within the page from its
        ''' left edge to left edge plus width, inclusive at both ends.
        ''' </summary>
        Private Function isOutofPaper(ByVal paperSizeLeftMargin As Double, ByVal paperSizeWidth As Double, ByVal w As Double, ByVal x As Double) As Boolean
            If paperSizeLeftMargin <= x And paperSizeLeftMargin + paperSizeWidth >= x + w Then
                isOutofPaper = False
            Else
                isOutofPaper = True
            End If
        End Function

    End Class
End Namespace

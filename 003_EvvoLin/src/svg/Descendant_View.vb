' Lays out a descendant tree as SVG. The constructor walks the column-level rows in order and
' draws one box per row. Each box sits at a horizontal offset summed from the XTable widths and at
' a vertical position tracked per column in the RowLevel table, and is filled with the person's
' text lines, photo and reference labels. While drawing, it records a short stub at the right edge
' of each spouse box and at the left edge of each child box, keyed by reference number, and joins
' matching stubs into connectors once every box is placed. The body is written to body.dat, and
' again with header and footer to default.svgz. All working tables are Shared, so each new
' instance rebuilds them and replaces the previous instance's state.
#Region "Imports"
Imports System.Text
Imports System.IO
Imports EvvoLin.svg.svgElement
#End Region


Namespace svg
Public Class Descendant_View

#Region "Declarations"
    ''' <summary>
    ''' Keyed by column level; rebuilt empty by tableConstructor, so it does not keep the table
    ''' passed to the constructor.
    ''' </summary>
    Shared dtColumnLevel As DataTable = Nothing
    ''' <summary>
    ''' Holds, per column level, the y where the next box in that column starts; filled and read
    ''' only through UpdateCurrentRowLevel, getRowLevel and getY.
    ''' </summary>
    Shared dtRowLevel As DataTable = Nothing
    Shared dtXTable As DataTable = Nothing 'each column level with x coordinate
    Shared dtIndividualDetails As DataTable = Nothing 'each individual details
    ''' <summary>
    ''' Parent and child stub endpoints, collected while drawing and matched by reference number in
    ''' createParentChildRelation.
    ''' </summary>
    Shared dtParentCoordinate As DataTable = Nothing
    Shared dtChildCoordinate As DataTable = Nothing

    ''' <summary>
    ''' Layout constants: widthPadding is the gap after each column, line_spacing the step per text
    ''' line and per box gap, left_margin the text indent inside a box, and the image paddings the
    ''' photo size.
    ''' </summary>
    Shared widthPadding As Double = 15, line_spacing As Double = 2, left_margin As Double = 5, imageHeightPadding As Double = 15, imageWidthPadding As Double = 15
#End Region

    ''' <summary>
    ''' Draws the whole tree at construction time. _ColumnLevel rows must arrive in drawing order
    ''' with columnLevel, lineNo, rowLevel, textHeight and hasChild; _XTable must list columns in
    ''' left-to-right order, since offsets are summed in row order.
    ''' </summary>
    Public Sub New(ByVal _ColumnLevel As DataTable, ByVal _IndividualDetails As DataTable, ByVal _XTable As DataTable)
        ' tableConstructor below replaces dtColumnLevel with its own empty table, which is why the
        ' drawing loop reads the _ColumnLevel parameter directly.
        dtColumnLevel = New DataTable("ColumnLevel")
        dtColumnLevel = _ColumnLevel

        dtIndividualDetails = New DataTable("IndividualDetails")
        dtIndividualDetails = _IndividualDetails

        dtXTable = New DataTable("XTable")
        dtXTable = _XTable

        'performance enhancement compared to bigstring=bigstring & 
        Dim currentColumnLevel As Integer = 0, outerCount As Integer
        Dim SVGString As New StringBuilder, FinalSVGString As New StringBuilder
        Dim bigstring As New StringBuilder
        Dim x As Double = 0, y As Double
        Dim z, outerY, textHeight As Double

        Dim dtindividualClone As DataTable


        ''''''''''''''''''''''''''''''''
        'Define all the data tables
        '''''''''''''''''''''''''''''''
        tableConstructor()

        ''''''''''''''''''''''''''''''
        'Start to draw the xml, factor
        'is by preview width
        ''''''''''''''''''''''''''''''
        SVGString.Append(svgElement.header("preview.css", 0, 0, 800, 500))

#Region "Find all paper size that SVG0 needs.."
        ' The page size is set to zero here and is not computed anywhere else in this constructor.
        SVGCONSTANT.pageHeight = 0
        SVGCONSTANT.pageWidth = 0
#End Region

#Region "Draw initial SVG0"

        'data table "ColumnLevel" has a few rows of individual details (same columnLevels) PLUS how many children_marriage details it has? <child hasChild = "true" (parent has child.)>
        'data table "IndividualDetails" holds the parents details only

        Dim lineNo As Integer

        ' performance >> StringBuilder
        '-----------------------------------------------------------------------------------
        ' Do not change this section - tested OK , 24th Jan 2013
        '-----------------------------------------------------------------------------------

        outerCount = 0
        outerY = 0 ' reset y 
        textHeight = 0 ' reset text height

        ' Trace with line_spacing 2: the first row at column 1 with textHeight 20 draws at z 0.
        ' The RowLevel y for column 1 becomes 2, then 2 + 20 + 2 = 24, so a following sibling
        ' without children in column 1 starts at z 24.
        For Each row As DataRow In _ColumnLevel.Rows
            ' Only the first row starts z at 0; later rows inherit z from the previous iteration,
            ' which the deeper-column branch relies on.
            If outerCount = 0 Then
                z = 0
            End If


            ''''''''''''''''''''''''''''
            'Update X Coordinate
            ''''''''''''''''''''''''''''
            outerY = getColumnLevel(row("columnLevel")) ' ordinates.. (getColumnLevel yields the X-coord or horizontal)
            x = getColumnWidth(row("columnLevel")) ' underline width-y depends on name length (getColumnWidth yields underline width-x)
            textHeight = row("textHeight")


            ' Moving one column deeper: the box is drawn at the previous row's z, so a first child
            ' starts level with its parent's top, and that column's y is reset from there.
            If row("columnLevel") > currentColumnLevel Then
                'Draw Y Coordinate
                bigstring.Append(rect(outerY, z, x, textHeight, fill.none, stroke.black, 1, 0, 0))
                'update the y and current column level
                UpdateCurrentRowLevel(row("columnlevel"), z, True)
            ElseIf (row("columnLevel") = currentColumnLevel Or row("columnLevel") < currentColumnLevel) Then

                ' A same-or-shallower row that has children starts at the largest y stored for
                ' this or any deeper column, so it clears the whole subtree drawn before it.
                If (row("hasChild") = True) Then

                    ' getY returns an Integer, so any fractional y is rounded here.
                    z = getY(row("columnLevel"))

                    UpdateCurrentRowLevel(row("columnLevel"), z, True)
                Else

                    ' A row without children continues directly below the previous box in its own
                    ' column; an unseen column gives 0.
                    z = getRowLevel(row("columnLevel")) ' get current node y-coord

                    UpdateCurrentRowLevel(row("columnLevel"), z, True) ' update current y-coord

                End If

                bigstring.Append(rect(outerY, z, x, textHeight, fill.none, stroke.black, 1, 0, 0))
            End If

            ''''''''''''''''''''''
            'Draw Parent Details
            ''''''''''''''''''''''
            bigstring.Append(getIndividualDetails(row("columnLevel"), row("lineNo"), row("rowLevel"), outerY + left_margin, z + line_spacing, x))

            ' Advances this column's y past the box just drawn by textHeight plus one
            ' line_spacing, ready for the next box in the column.
            UpdateCurrentRowLevel(row("columnLevel"), textHeight, False)
            currentColumnLevel = row("columnLevel")
            outerCount += 1

        Next

        '-----------------------------------------------------------------------------------


        ''''''''''''''''''''''''''''''
        'Draw the parentChild.relation
        ''''''''''''''''''''''''''''''
        bigstring.Append(createParentChildRelation)
        ' Connectors are appended only after every box is drawn, because both stub tables must be
        ' complete before matching.
        svgElement.writeElement(EvvoLin.Globals.WFStorePath + "\WinFam7Tree\body.dat", bigstring)

#End Region

#Region "Generates default.svgz in the tree folder"

        ' Header, body and footer are concatenated in that order into the final document.
        FinalSVGString.Append(SVGString.ToString)
        FinalSVGString.Append(bigstring.ToString)
        FinalSVGString.Append(footer())
        svgElement.writeElement(EvvoLin.Globals.WFStorePath + "\WinFam7Tree\default.svgz", FinalSVGString)

#End Region
    End Sub

#Region "Tables constructors"
    ''' <summary>
    ''' Builds empty layout tables with a unique key on the level column. The keys let Rows.Find in
    ''' UpdateCurrentRowLevel locate a row and make a duplicate level raise an error on insert. It
    ''' then builds the stub tables.
    ''' </summary>
    Private Sub tableConstructor()
        ''''''''''''''''''''''''''''
        '#Column-Level Table#
        'to store the sum of width of each column level
        ''''''''''''''''''''''''''''
        dtColumnLevel = New DataTable("ColumnLevel")
        Dim columnLevel As New DataColumn("columNLevelID")
        columnLevel.DataType = GetType(Integer)

        Dim x As New DataColumn("x")
        x.DataType = GetType(Double)

        dtColumnLevel.Columns.Add(columnLevel)
        dtColumnLevel.Columns.Add(x)
        dtColumnLevel.Constraints.Add("key1", columnLevel, True)

        ''''''''''''''''''''''''''''
        '#Row-Level Table#
        ''''''''''''''''''''''''''''
        dtRowLevel = New DataTable("RowLevel")
        Dim rowLevel_ColumnLevelID As New DataColumn("ColumnLevelID")
        rowLevel_ColumnLevelID.DataType = GetType(Integer)

        Dim y As New DataColumn("y")
        y.DataType = GetType(Double)

        dtRowLevel.Columns.Add(rowLevel_ColumnLevelID)
        dtRowLevel.Columns.Add(y)
        dtRowLevel.Constraints.Add("key1", rowLevel_ColumnLevelID, True)
        parentChildTableConstructor()

    End Sub
#End Region

#Region "Tables operations"

    ''' <summary>
    ''' Adds a column-level row only when the id is not yet present, storing x as given. The second
    ''' Select runs on the same missing id, so its loop adds nothing. When the id already exists,
    ''' nothing is added and the function returns 0, the default of its Double result.
    ''' </summary>
    Private Function UpdateColumnLevel(ByVal columnLevelID As Integer, ByVal x As Double) As Double
        Dim DrArr() As DataRow = dtColumnLevel.Select("columnLevelID = " & columnLevelID)
        Dim i As Short = 0
        If i > CShort(DrArr.Length - 1) Then
            UpdateColumnLevel = x
            If columnLevelID > 1 Then
                DrArr = dtColumnLevel.Select("columnLevelID=" & columnLevelID)
                Dim j As Short
                For j = 0 To DrArr.Length - 1
                    UpdateColumnLevel = DrArr(j).Item("x") + x
                Next

            End If
            dtColumnLevel.Rows.Add(New Object() {columnLevelID, UpdateColumnLevel})
            Return UpdateColumnLevel
        End If
    End Function

    ''' <summary>
    ''' With isCurrentRow True, y is a box top and the stored value becomes y + line_spacing. With
    ''' False, y is a height added onto the stored value plus line_spacing. A missing level is
    ''' always inserted as y + line_spacing.
    ''' </summary>
    Private Sub UpdateCurrentRowLevel(ByVal ColumnLevelID As Integer, ByVal y As Double, ByVal isCurrentRow As Boolean)

        Dim dr As System.Data.DataRow = dtRowLevel.Rows.Find(ColumnLevelID)
        If Not dr Is Nothing Then
            If isCurrentRow = True Then
                dr.Item("y") = y + line_spacing
            Else
                dr.Item("y") = dr.Item("y") + (y + line_spacing)
            End If
        Else
            dtRowLevel.Rows.Add(New Object() {ColumnLevelID, y + line_spacing})
        End If

    End Sub

    ''' <summary>
    ''' Sums textLength + widthPadding over XTable rows in table order until the requested level is
    ''' reached; levels 1 and below sit at 0. Example with column widths 40 and 50: level 3 gives 55
    ''' + 65 = 120. An unmatched level returns the total width of all rows.
    ''' </summary>
    Private Function getColumnLevel(ByVal columnLevelID As Integer) As Double
        getColumnLevel = 0
        If columnLevelID > 1 Then
            For Each dr As DataRow In dtXTable.Rows
                If columnLevelID = dr("columnLevel") Then
                    Exit Function
                End If
                getColumnLevel += dr("textLength") + widthPadding
            Next
        End If
    End Function

    'return the underline width
    Private Function getColumnWidth(ByVal ColumnlevelID As Integer) As Double
        Dim dr As DataRow() = dtXTable.Select("columnLevel = " & ColumnlevelID)
        Dim i As Short
        For i = 0 To dr.Length - 1
            Return dr(i).Item("textLength")
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Returns the stored y of the level, or 0 when the level has no row yet.
    ''' </summary>
    Private Function getRowLevel(ByVal ColumnLevelID As Integer) As Double
        Dim dr As DataRow() = dtRowLevel.Select("columnLevelID = " & ColumnLevelID)
        Dim i As Short
        For i = 0 To dr.Length - 1
            Return dr(i).Item("y")
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the largest y among this level and all deeper levels, or 0 when none exist.
    ''' </summary>
    Private Function getY(ByVal currentColumnLevel As Integer) As Integer
        getY = 0
        Dim dr As DataRow() = dtRowLevel.Select("columNLevelID >=" & currentColumnLevel)
        Dim i As Short
        For i = 0 To dr.Length - 1
            If dr(i)("columNLevelID") >= currentColumnLevel Then
                If (dr(i).Item("y") > getY) Then
                    getY = dr(i).Item("y")
                End If

            End If
        Next

    End Function

#End Region

#Region "Personal Details Manipulation"
    'Retrieving Parents details
    Private Function getIndividualDetails(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double)
        ' Draws all detail rows for one box from top to bottom, with gotoy as the running
        ' baseline; x is already indented by left_margin and width is the column width. It also
        ' records the stub coordinates used for connectors.
        Dim text As String, imageFile As String, gotoy As Double
        Dim dr As DataRow()
        Dim dt2 As DataTable
        Dim newo As [Object]
        Dim j As Integer
        Dim i As Short
        Dim StringBuilder As New StringBuilder

        gotoy = y
        text = ""

        'Parent details
        dr = dtIndividualDetails.Select("columnLevel = " & columnLevel & " and lineNo = " & lineNo & " and rowLevel = " & rowLevel)
        For j = 0 To dr.Length - 1

            'Default Width "xRefNo2"
            If j = 0 Then
                ' The first row draws the child label one unit higher and registers this box as a
                ' child. The first character of xRefNo2 is dropped, and the stub is placed
                ' relative to the indented x.
                gotoy -= 1
                'Reason why I don't just add "line_spacing" is because when adding too much, the "gap" between each node is too apart
                updateChildCoordinate(Mid(dr(j)("xRefNo2").trim, 2), x, gotoy + line_spacing)
                StringBuilder.Append(svgElement.text(x + 1 - left_margin, gotoy + line_spacing, "arial", 2, fill.green, Mid(dr(j)("xRefNo2"), 2)))
                gotoy = gotoy + line_spacing
            End If

            ' A DBNull isSpouse counts as not a spouse.
            Dim isSpouse As Boolean = IIf(IsDBNull(dr(j)("isSpouse")), False, dr(j)("isSpouse"))
            If isSpouse Then
                ' The marriage date and address lines are drawn only when at least one exists,
                ' preceded by a blank line.
                If Len(dr(j)("MARRDATE")) > 0 Or Len(dr(j)("MARRADDR")) > 0 Then
                    gotoy = gotoy + line_spacing 'Skip 1 line


                    'Marriage Details
                    If Len(dr(j)("MARRDATE")) > 0 Then
                        StringBuilder.Append(svgElement.text(styleSheet.marrDate, x, gotoy, dr(j)("MARRDATE")))
                        gotoy = gotoy + line_spacing 'Skip 1 line
                    End If

                    If Len(dr(j)("MARRADDR")) > 0 Then
                        StringBuilder.Append(svgElement.text(styleSheet.marrDate, x, gotoy, dr(j)("MARRADDR")))
                        gotoy = gotoy + line_spacing 'Skip 1 line
                    End If
                End If

                ' The reference label sits 15 units left of the box's right edge, with its first
                ' character and every "~" removed.
                StringBuilder.Append(svgElement.text(x + width - 15, gotoy + line_spacing, "arial", 2, fill.green, Replace(Mid(dr(j)("xRefNo1"), 2), "~", "")))

                StringBuilder.Append(svgElement.text(styleSheet.name, x, gotoy + line_spacing, dr(j)("FullName")))
                ' The parent stub is anchored at the box's right edge (x + width) on the name's
                ' baseline.
                updateParentCoordinate(Mid(dr(j)("xRefNo1"), 2), x + width, gotoy + line_spacing)
                gotoy = gotoy + line_spacing
            Else
                'no marriage details
                StringBuilder.Append(svgElement.text(styleSheet.data, x, gotoy + line_spacing, dr(j)("FullName")))
                gotoy = gotoy + line_spacing
            End If

            ' An extra line gap follows the name in both branches.
            gotoy = gotoy + line_spacing

            'Image
            If System.IO.File.Exists(dr(j)("Photo")) Then
                ' The photo is drawn only if the file exists, and the baseline then moves past its
                ' height plus one line gap.
                StringBuilder.Append(svgElement.image(x, gotoy - 1, imageWidthPadding, imageHeightPadding, dr(j)("Photo")))
                gotoy = gotoy + imageHeightPadding + line_spacing
            End If

            'Individual details
            For i = 11 To 18 'pos must be 11 onwards
                ' Columns 11 to 18 are printed positionally, one line each, skipping null or blank
                ' values; the table's column order must keep these detail fields there.
                If Not (IsDBNull(dr(j)(dtIndividualDetails.Columns(i)))) Then
                    If (dr(j)(dtIndividualDetails.Columns(i))).trim <> "" Then
                        If Not IsDBNull(dr(j)(i)) Then
                            text = dr(j)(i)
                            StringBuilder.Append(svgElement.text(styleSheet.data, x, gotoy, text))
                            gotoy = gotoy + line_spacing
                        End If
                    End If
                End If
            Next
        Next

        Return StringBuilder.ToString

    End Function

#End Region

#Region "Parent Child Coordinate Manipulation"
    ''' <summary>
    ''' Integer parameters round the Double coordinates passed in. The reference is cut at its first
    ''' "~", and an empty result records nothing. Only the first occurrence of each parent is kept,
    ''' so a spouse repeating the same parent reference adds no second connector.
    ''' </summary>
    Shared Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Integer, ByVal y1 As Integer)
        'here we only update the DB. Draw line function will loop through the
        '  DB for lines draw
        'when creating parent, it stores the coordinate at the right hand side

        'Clipped xRefno1
        '----------------------------------
        'just in case there is some tilda in xrefno1
        Dim xrefno1_clipped As String = ""
        If InStr(xRefNo1, "~") > 0 Then
            xrefno1_clipped = Left(xRefNo1, xRefNo1.IndexOf("~"))
        Else
            xrefno1_clipped = xRefNo1
        End If
        If xrefno1_clipped.Trim = "" Then
            '-----------------------
            Exit Sub
        End If

        '*******************************************************************
        'To accomodate events where a spouse with associated children will 
        'generate the same parent-child relation
        '*******************************************************************
        'Check if the xRefno1 has already been written in the table
        '-----------------------------------------------------------
        Dim i As Short
        For i = 0 To dtParentCoordinate.Rows.Count - 1
            If dtParentCoordinate.Rows.Item(i).Item("xRefno1") = xrefno1_clipped Then
                Exit Sub
            End If
        Next


        ' The stub spans from 5 left to 3 right of x1. Since the caller passes outerY +
        ' left_margin + width, it starts exactly at the box's right edge.
        dtParentCoordinate.Rows.Add(xrefno1_clipped, x1 - 5, y1, x1 + 3, y1)
    End Sub

    Shared Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Integer, ByVal y3 As Integer)

        If xRefNo2.Trim = "" Then
            Exit Sub
        End If

        ' Every child occurrence is added, with no duplicate check. With x3 = outerY +
        ' left_margin, the stub runs from outerY - 7 to outerY, ending at the box's left edge.
        dtChildCoordinate.Rows.Add(xRefNo2, x3 - 12, y3, x3 - 5, y3)
    End Sub


    ''' <summary>
    ''' The reference columns are typed Integer, so stored references must convert to whole numbers;
    ''' this typing also lets the Select in createParentChildRelation compare them numerically.
    ''' </summary>
    Private Shared Sub parentChildTableConstructor()
        'Create parent coordinate table
        dtParentCoordinate = New DataTable("table")
        dtParentCoordinate.Columns.Add("xRefNo1", GetType(Integer))
        dtParentCoordinate.Columns.Add("x1", GetType(Integer))
        dtParentCoordinate.Columns.Add("y1", GetType(Integer))
        dtParentCoordinate.Columns.Add("x2", GetType(Integer))
        dtParentCoordinate.Columns.Add("y2", GetType(Integer))

        'Create child coordinate table
        dtChildCoordinate = New DataTable("table")
        dtChildCoordinate.Columns.Add("xRefNo2", GetType(Integer))
        dtChildCoordinate.Columns.Add("x3", GetType(Integer))
        dtChildCoordinate.Columns.Add("y3", GetType(Integer))
        dtChildCoordinate.Columns.Add("x4", GetType(Integer))
        dtChildCoordinate.Columns.Add("y4", GetType(Integer))
    End Sub

    ''' <summary>
    ''' Emits one connector per parent-child stub pair whose references match; parents with no
    ''' matching child produce nothing.
    ''' </summary>
    Private Function createParentChildRelation() As String
        Dim dr1 As DataRow()
        Dim dr2 As DataRow
        Dim j As Short
        Dim xRefNo As String
        Dim StringBuilder As New StringBuilder


        'for each parent coordinate that is in the table
        For Each dr2 In dtParentCoordinate.Rows
            'get the xRefno1
            xRefNo = dr2("xRefNo1")
            dr1 = dtChildCoordinate.Select(" xRefNo2 = " & dr2("xRefNo1"))
            For j = 0 To dr1.Length - 1
                StringBuilder.Append(svgElement.connector( _
                                    dr2("x1"), _
                                    dr2("y1"), _
                                    dr2("x2"), _
                                    dr2("y2"), _
                                    dr1(j)("x3"), _
                                    dr1(j)("y3"), _
                                    dr1(j)("x4"), _
                                    dr1(j)("y4"), _
                                    styleSheet.line))
            Next
        Next

        Return StringBuilder.ToString

    End Function
#End Region


#Region "Pagination"

    ''' <summary>
    ''' Assigns each XTable column an x on pages 170 units wide. Example with left_margin 5 and
    ''' widths 100 and 60: the first column fits at 5, and the margin moves to 120. The second
    ''' column would end at 180, so a new page starts at 170 and the column is placed at 185.
    ''' </summary>
    Private Sub pagingConstructor()
        Dim currentcolumnLevel As Integer
        Dim changePage As Boolean = False
        Dim x, textLength As Double
        Dim paperSizeWidth As Double = 170, x_left_margin As Double = left_margin

        x = 0
        textLength = 0
        currentcolumnLevel = 0
        Dim k As Short
        For k = 0 To dtXTable.Rows.Count - 1
            textLength = dtXTable.Rows(k).Item("textLength")
            currentcolumnLevel = dtXTable.Rows(k).Item("columnLevel")

            ' The page width is passed as the literal 170, not paperSizeWidth, so each page is
            ' tested at a fixed width.
            If isOutofPaper(x, 170, textLength, x_left_margin) Then
                changePage = True

                'updating total paper size
                paperSizeWidth = paperSizeWidth + 170

                'updating current paper size left margin
                x = x + 170
                '-----------------------------------------------
                x_left_margin = x + widthPadding
            End If

            ' The x is written before the margin advances, so it is the column's own left edge.
            updatePaging(currentcolumnLevel, x_left_margin)

            x_left_margin = x_left_margin + (dtXTable.Rows(k).Item("textLength") + widthPadding)


        Next
    End Sub


    ''' <summary>
    ''' Updates only the first XTable row whose columnLevel matches.
    ''' </summary>
    Private Sub updatePaging(ByVal columnLevel As Int16, ByVal x As Double)
        Dim i As Short
        For i = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(i).Item("columnLevel") = columnLevel Then
                dtXTable.Rows(i).BeginEdit()
                dtXTable.Rows(i).Item("x") = x
                dtXTable.Rows(i).EndEdit()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False only when the span from x to x + w lies wholly inside the page from
    ''' paperSizeLeftMargin to paperSizeLeftMargin + paperSizeWidth; touching either edge still
    ''' counts as fitting.
    ''' </summary>
    Private Function isOutofPaper(ByVal paperSizeLeftMargin As Double, ByVal paperSizeWidth As Double, ByVal w As Double, ByVal x As Double) As Boolean
        'If left text margin is within the left and right margin
        If (paperSizeLeftMargin <= x And paperSizeLeftMargin + paperSizeWidth >= x + w) Then
            isOutofPaper = False
        Else
            isOutofPaper = True
        End If

    End Function
#End Region

End Class
End Namespace

Imports System.Text
Imports System.Globalization

Namespace svg
    Public Class Ancestor_BookForm

        Dim bookFormBuilder As StringBuilder = Nothing
        Dim dtColumnLevel As DataTable = Nothing
        Dim dtIndiDetails As DataTable = Nothing
        Dim dtRowLevel As DataTable = Nothing
        Dim dtParentCoordinate, dtChildCoordinate, dtPages, dtXTable As DataTable
        Dim widthPadding As Double = 20 : Dim widthPadding_margin As Int16 = 15
        Dim line_spacing As Double = 2 : Dim page_gutter As Double = 3 : Dim currentPage As Double = 0
        Dim imageHeightPadding As Double = 15
        Dim imageWidthPadding As Double = 15
        Private Shared left_margin As Double = 10

        '<summary>
        'constructs the SVG elements for the book form: the pages with their page numbering,
        'the individual boxes column-wise, the parent-child relations and the book codes
        'and writes the body, the default view and the print view
        '</summary>
        '<param name="_dtAncestor"></param>
        '<param name="IndiDetails"></param>
        '<param name="_XTable"></param>
        '<remarks></remarks>

        Public Sub New(ByVal _dtAncestor As DataTable, ByVal IndiDetails As DataTable, ByVal _XTable As DataTable)

            bookFormBuilder = New StringBuilder()
            dtColumnLevel = New DataTable("dtColumnLevel")
            dtIndiDetails = New DataTable("IndividualDetails")
            dtIndiDetails = IndiDetails
            dtXTable = New DataTable("XTable")
            dtXTable = _XTable

            Dim docBodyString As StringBuilder : Dim LevelID As Integer = 0 : Dim defaultBuilder As StringBuilder
            Dim editHeightString As StringBuilder : Dim y_off As Double
            Dim X, Y, Width, Height As Double : Dim pageCount As Integer

            defaultBuilder = New StringBuilder()
            editHeightString = New StringBuilder()
            docBodyString = New StringBuilder()
            y_off = 0
            y = 0

            ' tableConstructor has to run first. It creates dtRowLevel, dtPages and the coordinate
            ' tables. pagesConstructor, called next for the first page row, then rewrites the x
            ' and hasNewPage values in dtXTable. dtXTable is the same table as _XTable, so getX
            ' and updateChildCoordinate read those rewritten values inside the loop.
            tableConstructor()

            With editHeightString
                .Append(svgElement.header("printer.css", 0, 0, 800, 500))
            End With

            SVGCONSTANT.pageHeight = 0
            SVGCONSTANT.pageWidth = 0
            X = 0.0
            pageCount = 0
            Width = 0.0
            Height = 0.0

            'for the first page
            docBodyString.Append(pagesConstructor().ToString())

            Dim page_change As Boolean = False
            For Each dr As DataRow In _dtAncestor.Rows
                X = getX(_XTable, dr("LevelID")) : Width = getWidth(_XTable, dr("LevelID")) : Height = dr("height")
                ' pageCount counts rows, not pages, so this applies to the very first row only.
                If pageCount = 0 Then X = page_gutter : y = page_gutter
                ' Rows with LevelID <= 0 draw no box. Their details are still written at the
                ' previous X and y.
                If dr("LevelID") > 0 Then
                    ' A box in a deeper column than the previous row takes the current y, level
                    ' with the box before it, unless it does not fit there; then it moves to a lower page row.
                    If dr("LevelID") > LevelID Then
                        If isOutofPaperHeight(Height + page_gutter, y) Then
                            Dim newY As Double = getCurrentPage(Height + page_gutter, y)
                            If newY = 0 Then
                                docBodyString.Append(insertNewPage().ToString())
                                newY = getCurrentPage(Height + page_gutter, y)
                            End If
                            y = newY + page_gutter
                        End If
                        docBodyString.Append(svgElement.rect(X, y, Width - widthPadding, Height))
                        UpdateCurrentRowLevel(dr("LevelID"), y, True)
                    ElseIf dr("LevelID") = LevelID Or dr("LevelID") < LevelID Then
                        'Check this row has parent? In case if parentID or spouse xref value is blank 
                        'then place the item at the next available space of the row level
                        If dr("hasParent") = True Then
                            ' With a parent, the box goes below everything recorded for this level
                            ' and all deeper levels. Without one, it goes at the next free y of
                            ' its own level, or at 0 if the level has none yet.
                            y = getY(dr("LevelID"))
                        Else
                            y = getRowLevel(dr("LevelID"))
                        End If

                        If isOutofPaperHeight(Height + page_gutter, y) Then
                            Dim newY As Double = getCurrentPage(Height + page_gutter, y)
                            If newY = 0 Then
                                docBodyString.Append(insertNewPage().ToString())
                                newY = getCurrentPage(Height + page_gutter, y)
                            End If
                            y = newY + page_gutter
                            page_change = True
                        End If

                        docBodyString.Append(svgElement.rect(X, y, Width - widthPadding, Height))
                        ' After a page change the level's y is set once to y + Height + spacing
                        ' and the later height update is skipped. On the normal path the two
                        ' updates give y + Height + 2 * spacing. Example: y = 50 and Height = 30
                        ' give 82 after a page break and 84 otherwise.
                        If page_change Then
                            UpdateCurrentRowLevel(dr("LevelID"), y + Height, True)
                        Else
                            UpdateCurrentRowLevel(dr("LevelID"), y, True)

                        End If

                    End If

                End If

                docBodyString.Append(getIndividualDetails(dtIndiDetails, dr("FamilyRecordID"), X + page_gutter, y + line_spacing, Width - widthPadding, dr("LevelID")))
                If Not page_change Then
                    UpdateCurrentRowLevel(dr("LevelID"), Height, False)
                End If
                page_change = False
                LevelID = dr("LevelID")
                pageCount = pageCount + 1
            Next

            ' body.dat is written before createParentChildRelation runs. It holds the page frames
            ' and boxes only, with no connectors or book codes.
            svgElement.writeElement(WFStorePath & "\WinFam7Tree\body.dat", docBodyString)

            'initialize the global variable to the class scope
            main._dtPages = New DataTable
            main._dtPages = dtPages

            'call the SVG element function for the chart
            'call the SVG element for the parent-child relation
            'call the individual boxes.
            'write the regular SVG file
            defaultBuilder.Append(editHeightString.ToString())
            defaultBuilder.Append(docBodyString.ToString())
            ' createParentChildRelation appends codes to bookFormBuilder, so it must run before
            ' bookFormBuilder is read on the next line.
            defaultBuilder.Append(createParentChildRelation())
            defaultBuilder.Append(bookFormBuilder.ToString())
            defaultBuilder.Append(svgElement.footer())
            svgElement.writeElement(WFStorePath & "\WinFam7Tree\default.svgz", defaultBuilder)

            'write the printform
            defaultBuilder = New StringBuilder()
            ' The print file uses the header's default size instead of 800 x 500.
            defaultBuilder.Append(svgElement.header("printer.css"))
            defaultBuilder.Append(docBodyString.ToString())
            defaultBuilder.Append(createParentChildRelation())
            defaultBuilder.Append(bookFormBuilder.ToString())
            defaultBuilder.Append(svgElement.footer())
            svgElement.writeElement(WFStorePath & "\WinFam7Tree\bookform.dat", defaultBuilder)

        End Sub

        '<summary>
        'this function is used construct the table for the column level and row level of the current record
        '</summary>
        '<remarks></remarks>

        Private Sub tableConstructor()

            'table for the individual column-width
            dtColumnLevel = New DataTable("LevelID")
            Dim pk_columnLevelID As DataColumn = New DataColumn("columNLevelID")
            pk_columnLevelID.DataType = GetType(Int32)
            Dim columnX As DataColumn = New DataColumn("x")
            columnX.DataType = GetType(Double)
            dtColumnLevel.Columns.Add(pk_columnLevelID) : dtColumnLevel.Columns.Add(columnX) : dtColumnLevel.Constraints.Add("key1", pk_columnLevelID, True)

            'table for the individual row level
            dtRowLevel = New DataTable("RowLevel")
            Dim name_LevelID As DataColumn = New DataColumn("LevelID")
            name_LevelID.DataType = GetType(Int32)
            Dim columnY As DataColumn = New DataColumn("y")
            columnY.DataType = GetType(Double)
            ' The primary key on LevelID keeps one row per level and is what Rows.Find in
            ' UpdateCurrentRowLevel uses.
            dtRowLevel.Columns.Add(name_LevelID) : dtRowLevel.Columns.Add(columnY) : dtRowLevel.Constraints.Add("key1", name_LevelID, True)

            parentChildTableConstructor()
            pagesTableConstructor()
        End Sub

        '<summary>
        'function used to create the structure for the Parent-child table 
        'this structure will accomodate the data insertion from the subsequent methods
        '</summary>
        '<remarks></remarks>

        Private Sub parentChildTableConstructor()

            'table for the parent coordinates
            dtParentCoordinate = New DataTable("table")
            ' References are stored as Int32, so the string references passed in must be numeric,
            ' and createParentChildRelation matches them as numbers. Coordinates are stored as
            ' whole numbers.
            dtParentCoordinate.Columns.Add("xRefNo1", GetType(Int32))
            dtParentCoordinate.Columns.Add("x1", GetType(Int32))
            dtParentCoordinate.Columns.Add("y1", GetType(Int32))
            dtParentCoordinate.Columns.Add("x2", GetType(Int32))
            dtParentCoordinate.Columns.Add("y2", GetType(Int32))

            'table for the child coordinates
            dtChildCoordinate = New DataTable("table")
            dtChildCoordinate.Columns.Add("xRefNo2", GetType(Int32))
            dtChildCoordinate.Columns.Add("x3", GetType(Int32))
            dtChildCoordinate.Columns.Add("y3", GetType(Int32))
            dtChildCoordinate.Columns.Add("x4", GetType(Int32))
            dtChildCoordinate.Columns.Add("y4", GetType(Int32))
        End Sub

        '<summary>
        'fucntion will lookup the XTable for the X and Width position
        'and pass the item of the object as the double item
        '</summary>
        '<param name="dtXTable"></param>
        '<param name="LevelID"></param>
        '<returns></returns>
        '<remarks></remarks>

        Private Function getX(ByVal dtXTable As DataTable, ByVal LevelID As Integer) As Double
            ' Rows.Find needs a primary key on the X table. For a missing level the function falls
            ' through and returns 0.
            Dim row As DataRow = dtXTable.Rows.Find(LevelID)
            If row IsNot Nothing Then
                Return row("x")
            End If
        End Function
        Private Function getWidth(ByVal dtXTable As DataTable, ByVal LevelID As Integer) As Double
            Dim row As DataRow = dtXTable.Rows.Find(LevelID)
            If row IsNot Nothing Then
                Return row("width")
            End If
        End Function

        '<summary>
        'will add/update the row level table based on the y (current width) item
        'if the population for the row is done earlier
        '</summary>
        '<param name="LevelID"></param>
        '<param name="y"></param>
        '<param name="isCurrentRow"></param>
        '<remarks></remarks>

        Private Sub UpdateCurrentRowLevel(ByVal LevelID As Integer, ByVal y As Double, ByVal isCurrentRow As Boolean)

            Dim dRow As DataRow = dtRowLevel.Rows.Find(LevelID)
            If dRow IsNot Nothing Then
                If isCurrentRow Then
                    dRow("y") = y + line_spacing
                Else
                    ' With isCurrentRow False the argument is a height that is added to the stored
                    ' y. A level not yet present is inserted at y + spacing either way.
                    dRow("y") += (y + line_spacing)
                End If

            Else
                dtRowLevel.Rows.Add(New Object() {LevelID, (y + line_spacing)})
            End If

        End Sub

        '<summary>
        'function to get the y as the current item
        'based on the row level
        'if the data set is avialble then check the level id in the row and assign to y
        '</summary>
        '<param name="LevelID"></param>
        '<returns></returns>
        '<remarks></remarks>

        Private Function getY(ByVal LevelID As Integer) As Integer
            ' Returns the largest y among this level and deeper levels, 0 when none. The Integer
            ' result rounds a fractional y.
            Dim Y As Integer = 0
            Dim rowLevel As DataRow() = dtRowLevel.Select("LevelID >=" & LevelID)
            For dRowCounter As Int16 = 0 To rowLevel.Length - 1
                If rowLevel(dRowCounter)("LevelID") >= LevelID Then
                    If rowLevel(dRowCounter)("y") > Y Then Y = rowLevel(dRowCounter)("y")
                End If
            Next dRowCounter
            Return Y
        End Function

        Private Function getRowLevel(ByVal LevelID As Integer) As Double
            Dim rowLevel As DataRow() = dtRowLevel.Select("LevelID = " & LevelID)
            For dRowCounter As Int16 = 0 To rowLevel.Length - 1
                Return rowLevel(dRowCounter)("y")

            Next dRowCounter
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

        '<summary>
        'construct the pages of the first row
        'every page is 170 wide; if the column does not fit on the current page
        'then a new page is created and the column is moved to it
        '</summary>
        '<returns></returns>
        '<remarks></remarks>

        Private Function pagesConstructor() As System.Text.StringBuilder
            Dim pageWidth As Double = 170 : Dim pageNo As Int16 : Dim pageXML As StringBuilder
            Dim levelID As Integer
            Dim maxX As Double = 0
            Dim page_gutter_byPageW As Double = page_gutter
            Dim _width As Double = 0
            levelID = 0
            pageNo = 1

            ' The first page row has rowID 1 and x 0, and its columnNumber equals its pageNo.
            dtPages.Rows.Add(New Object() {1, maxX, 0, paperSize.width, paperSize.height, pageNo, pageNo})

            Dim x_width As Double = 0

            For i As Int16 = 0 To dtXTable.Rows.Count - 1
                _width = CType(dtXTable.Rows(i)("width") - widthPadding_margin, Double)
                levelID = CType(dtXTable.Rows(i)("LevelID"), Int32)
                'for the new column block then populate the page and column number
                If isOutofPaper(maxX, 170, _width, page_gutter_byPageW) Then
                    pageWidth += 170
                    maxX += 170
                    page_gutter_byPageW = maxX + widthPadding
                    x_width += page_gutter_byPageW + _width
                    pageNo = pageNo + 1
                    dtPages.Rows.Add(New Object() {1, maxX, 0, paperSize.width, paperSize.height, pageNo, pageNo})
                    ' The flag lands on levelID - 1. It marks the column just before the moved one
                    ' only when the LevelIDs in the table are consecutive.
                    updatePaging(levelID - 1, page_gutter_byPageW, True)
                End If
                updatePaging(levelID, page_gutter_byPageW)
                page_gutter_byPageW += _width + widthPadding

            Next i

            'write the rectangle box for the Pages to prepare the print friendly View
            pageXML = New StringBuilder()

            For Each _dr As DataRow In dtPages.Rows
                pageXML.Append(svgElement.rect(_dr("x"), _dr("y"), _dr("width"), _dr("height")))
                pageXML.Append(svgElement.text(_dr("x") + _dr("width") - 12, _dr("y") + 3, "arial", 2, fill.black, "Page #: " & _dr("pageNo")))
            Next

            currentPage = 1
            Return pageXML
        End Function

        Private Sub updatePaging(ByVal LevelID As Int16, ByVal x As Double, Optional ByVal hasNewPage As Boolean = False)

            For i As Int16 = 0 To dtXTable.Rows.Count - 1
                If dtXTable.Rows(i)("LevelID") = LevelID Then
                    dtXTable.Rows(i).BeginEdit()
                    If hasNewPage Then
                        dtXTable.Rows(i)("hasNewPage") = hasNewPage
                    Else : dtXTable.Rows(i)("x") = x
                    End If
                    dtXTable.Rows(i).EndEdit()
                    Exit Sub
                End If
            Next
        End Sub

        '<summary>
        'function to check whether the item x,w position is somehow end up
        '</summary>
        '<param name="paperSizeLeftMargin"></param>
        '<param name="paperSizeWidth"></param>
        '<param name="w"></param>
        '<param name="x"></param>
        '<returns></returns>
        '<remarks></remarks>

        Private Function isOutofPaper(ByVal paperSizeLeftMargin As Double, ByVal paperSizeWidth As Double, ByVal w As Double, ByVal x As Double) As Boolean
            ' The arguments arrive as (page left, page width, column width, column x). The column
            ' fits only when it starts at or after the page left and ends by the page right minus
            ' the gutter.
            If ((paperSizeLeftMargin <= x) And ((paperSizeLeftMargin + paperSizeWidth - page_gutter) >= (x + w))) Then _
                     Return False Else Return True

        End Function

        Private Function isOutofPaperHeight(ByVal paperSizeTopMargin As Double, ByVal paperSizeHeight As Double, ByVal h As Double, ByVal y As Double) As Boolean
            If ((paperSizeTopMargin <= y) And ((paperSizeTopMargin + paperSizeHeight - page_gutter) >= (y + h))) Then _
                     Return False Else Return True

        End Function

        Private Function isOutofPaperHeight(ByVal h As Double, ByVal y As Double) As Boolean
            Dim dRows() As DataRow
            ' The box fits when some page has top <= y and bottom >= y + h. All pages in a row
            ' share y, so only the vertical extent is tested.
            dRows = dtPages.Select("y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))
            For i As Int32 = 0 To dRows.Length - 1
                Return False
            Next

            Return True
        End Function
        '<summary>
        'function for inserting the new row of pages.
        'counts the pages of the first row, takes the y of the last row and + 100 px as per the spacing
        'construct the x,y, width, height of the pages in the new row.
        '</summary>
        '<returns></returns>
        '<remarks></remarks>

        Private Function insertNewPage() As System.Text.StringBuilder
            'this will call after the page loaded content filled to the full page
            'Call the new page and copy the same amount of column from the previous page
            Dim x As Double = 0 : Dim y As Double = 0
            currentPage = 0
            Dim pageNo, columnn_counter As Int32 : pageNo = 0 : columnn_counter = 0
            For dr_page As Int32 = 0 To dtPages.Rows.Count - 1
                ' The last row's y and rowID come from the final row of dtPages. This requires
                ' page rows to be appended in row order. Only rowID 1 pages are counted, to get
                ' the number of columns.
                If dtPages.Rows(dr_page)("rowID") = 1 Then pageNo += 1
                y = dtPages.Rows(dr_page)("y")
                'the rowID of the last page is the current row
                currentPage = dtPages.Rows(dr_page)("rowID")
                columnn_counter += 1
            Next

            'next row, 100 below the previous one
            currentPage = currentPage + 1

            y = y + 100
            ' The new row gets as many pages as the first row, at x 0, 170, 340 and so on.
            ' columnNumber restarts at 1 while pageNo continues after all existing pages. Example:
            ' 3 first-row pages give a second row at y 100 numbered 4, 5 and 6.
            For i_cnt As Int32 = 1 To pageNo
                columnn_counter = columnn_counter + 1
                dtPages.Rows.Add(New Object() {currentPage, x, y, paperSize.width, paperSize.height, i_cnt, columnn_counter})
                x += 170
            Next
            'get the pages of the new row
            Dim pageBuilder As New StringBuilder()
            Dim dRows() As DataRow = dtPages.Select("rowID = " & currentPage)

            For i As Int32 = 0 To dRows.Length - 1
                If dRows(i)("rowID") = currentPage Then
                    'write the rectangle box for the Pages to prepare the print friendly View
                    pageBuilder.Append(svgElement.rect(dRows(i)("x"), dRows(i)("y"), dRows(i)("width"), dRows(i)("height")))
                    pageBuilder.Append(svgElement.text(dRows(i)("x") + dRows(i)("width") - 12, dRows(i)("y") + 3, "arial", 2, fill.black, "Page #: " & dRows(i)("pageNo")))
                End If
            Next

            Return pageBuilder
        End Function

        Private Function getCurrentPage() As Double
            Dim y As Double = 0
            For Each dr As DataRow In dtPages.Rows
                'get the current row based on the rowId
                If dr("rowID") = currentPage Then y = dr("y")
            Next

            Return y
        End Function
        '<summary>
        'gets the y according to the current page
        '</summary>
        '<param name="h"></param>
        '<param name="y"></param>
        '<returns></returns>
        '<remarks></remarks>

        Private Function getCurrentPage(ByVal h As Double, ByVal y As Double) As Double

            Dim pageY As Double = 0
            ' Returns the top of the first page row, in table order, that starts at or below y.
            ' Returns 0 when none does.
            Dim dRows() As DataRow = dtPages.Select("y >= " & y.ToString(CultureInfo.InvariantCulture) & " or y + height >= " & (h + y).ToString(CultureInfo.InvariantCulture))
            For i As Int32 = 0 To dRows.Length - 1
                pageY = dRows(i)("y")
                Exit For
            Next

            Return pageY
        End Function

        '<summary>
        'Constructing the individual boxes for i+ Level.
        'the family ID, the spouse line with marriage date and place, the full names,
        'the child references, the photo and the detail columns
        '</summary>

        Public Function getIndividualDetails(ByVal dtIndiDetails As DataTable, ByVal FamilyRecordID As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal LevelID As Integer) As String


            Dim count As Integer : Dim strDetails As String
            Dim editBuilder As StringBuilder : Dim dRows As DataRow()
            Dim org_y As Double
            editBuilder = New StringBuilder()
            org_y = y
            strDetails = String.Empty

            dRows = dtIndiDetails.Select(" trim(xRefNo1) = " & FamilyRecordID)


            count = 0
            For iDetails As Int16 = 0 To dRows.Length - 1

                If count = 0 Then
                    org_y -= 1
                    ' The family number 1000000 is shown blank but is still registered as a parent
                    ' anchor.
                    editBuilder.Append(svgElement.text(x, org_y + line_spacing, "arial", 2, fill.green, IIf(dRows(iDetails)("xRefNo1") = 1000000, "", dRows(iDetails)("xRefNo1"))))
                    updateParentCoordinate(dRows(iDetails)("xRefNo1"), x, org_y + line_spacing)
                    org_y += line_spacing
                End If

                count = count + 1
                'parent node
                If dRows(iDetails)("Desc") = "isSpouse" Then
                    'dtIndiDetails row item is marked as isSpouse
                    'if Marrdate and location is found then populate to this item
                    editBuilder.Append(svgElement.line(x + 1, org_y + line_spacing, x + width - 1, org_y + line_spacing))
                    org_y += line_spacing
                    If Len(dRows(iDetails)("MARRDATE")) > 0 Then
                        editBuilder.Append(svgElement.text(styleSheet.line, x, (org_y + line_spacing), dRows(iDetails)("MARRDATE")))
                        org_y += line_spacing
                    End If

                    If Len(dRows(iDetails)("MARRADDR")) > 0 Then
                        editBuilder.Append(svgElement.text(styleSheet.line, x, (org_y + line_spacing), dRows(iDetails)("MARRADDR")))
                        org_y += line_spacing
                    End If

                    'skip a line and start data for the fullName
                    org_y = org_y + line_spacing
                    editBuilder.Append(svgElement.text(styleSheet.fullName, x, org_y + line_spacing, dRows(iDetails)("FullName")))
                    ' A blank or "0" xRefNo2 gets no label and no connector anchor.
                    If dRows(iDetails)("xRefNo2").trim <> "" AndAlso dRows(iDetails)("xRefNo2").trim <> "0" Then
                        editBuilder.Append(svgElement.text(x + width - 10, org_y + line_spacing, "arial", 2, fill.green, dRows(iDetails)("xRefNo2")))
                        updateChildCoordinate(dRows(iDetails)("xRefNo2"), x + width, org_y + line_spacing, LevelID)
                    End If

                Else 'child list
                    org_y = org_y + 1
                    editBuilder.Append(svgElement.text(styleSheet.detail, x, org_y + line_spacing, dRows(iDetails)("FullName")))

                    If dRows(iDetails)("xRefNo2").trim <> "" AndAlso dRows(iDetails)("xRefNo2").trim <> "0" Then
                        editBuilder.Append(svgElement.text(x + width - 10, org_y + line_spacing, "arial", 2, fill.green, dRows(iDetails)("xRefNo2")))
                        updateChildCoordinate(dRows(iDetails)("xRefNo2"), x + width, org_y + line_spacing, LevelID)
                    End If

                End If

                org_y = org_y + line_spacing

                'construct the  individual image, based on the file existence.
                If System.IO.File.Exists(dRows(iDetails)("Photo")) Then
                    org_y = org_y + 1
                    editBuilder.Append(svgElement.image(x, org_y, imageWidthPadding, imageHeightPadding, dRows(iDetails)("Photo")))
                    org_y = org_y + (imageHeightPadding + line_spacing)
                End If
                'detail columns 2 to 9
                For jDetails As Int16 = 2 To 9
                    If (dRows(iDetails).Item(dtIndiDetails.Columns(jDetails)) IsNot Nothing) Then
                        If dRows(iDetails).Item(dtIndiDetails.Columns(jDetails)).trim <> "" Then
                            strDetails = CType(dRows(iDetails)(jDetails), String)
                            editBuilder.Append(svgElement.text(styleSheet.phone, x, org_y + line_spacing, strDetails))
                            org_y = org_y + line_spacing
                        End If
                    End If
                Next

            Next
            Return editBuilder.ToString()
        End Function


        Public Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Double, ByVal y3 As Double, ByVal LevelID As Integer)

            Dim dRows As DataRow() = dtXTable.Select(" LevelID >= " & LevelID) : Dim x41 As Double = 0 : Dim x24 As Double = 0 : Dim bfound As Boolean = False
            'if the (LevelID + 1) Has the newPage
            'access the x of the level id + 1 and get the difference x
            For levelcount As Int16 = 0 To dRows.Length - 1
                If bfound Then
                    x41 = dRows(levelcount)("x") : Exit For
                ElseIf (Not IsDBNull(dRows(levelcount)("hasNewPage")) AndAlso dRows(levelcount)("hasNewPage") = True) And levelcount = 0 Then
                    bfound = True
                End If
            Next
            ' With no page break after this column, or when the next column's x is 0, the child
            ' anchor runs from 3 left of the box edge to 17 past it. Otherwise the anchor stops 5
            ' short of the next column and a code pair is placed there. Example: x3 = 160 and x41
            ' = 190 give x24 = 30, so the anchor ends at 185.
            If x41 = 0 Then
                dtChildCoordinate.Rows.Add(New Object() {xRefNo2, x3 + 17, y3, x3 - 3, y3})
            Else
                x24 = 0 : x24 = x41 - x3
                dtChildCoordinate.Rows.Add(New Object() {xRefNo2, x3 + x24 - 5, y3, x3 - 3, y3})
                bookFormConstructor(x41, y3)

            End If
        End Sub


        Public Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Double, ByVal y1 As Double)
            ' The parent anchor runs from 3 to 8 units left of the box text, on the family-number
            ' line.
            dtParentCoordinate.Rows.Add(New Object() {xRefNo1, x1 - 3, y1, x1 - 8, y1})
        End Sub

        '<summary>
        'Construct the SVG connector element based on xref2 (child) and xref1 (parent) items
        '</summary>
        '<returns></returns>
        '<remarks></remarks>

        Private Function createParentChildRelation() As String
            Dim editBuilder As New StringBuilder() : Dim dRows As DataRow()
            For Each dr As DataRow In dtParentCoordinate.Rows
                dRows = dtChildCoordinate.Select(" xRefNo2 = " & dr("xRefNo1"))
                For ichildRows As Int16 = 0 To dRows.Length - 1
                    editBuilder.Append(svgElement.connector(dr("x1"), dr("y1"), dr("x2"), dr("y2"), dRows(ichildRows)("x3"), dRows(ichildRows)("y3"), dRows(ichildRows)("x4"), dRows(ichildRows)("y4"), styleSheet.line))
                    ' When the parent's line lies lower than the child's reference line, codes are
                    ' placed at each band boundary in between, at the parent anchor's x.
                    If (dr("y1") > dRows(ichildRows)("y3")) Then bookFormConstructor(dr("x2"), dRows(ichildRows)("y3"), dr("y1"))
                Next
            Next
            Return editBuilder.ToString()
        End Function

        '<summary>
        'construct the Bookcode for the latest ancestor-lookup number.
        'form book code in x,y for the current page and the next page
        '</summary>
        '<param name="x"></param>
        '<param name="y"></param>
        '<remarks></remarks>

        Private Function bookFormConstructor(ByVal x As Double, ByVal y As Double)
            ' The page containing (x, y) minus 1. When getPageNo finds none it returns 0, giving
            ' -1. Both labels share one letter code.
            Dim pageValue As Integer = getPageNo(x, y) - 1
            Dim bookCode As Guid = Guid.NewGuid
            ' Only the hex letters A to F survive the replace. A new code is drawn on every call,
            ' so codes differ from run to run.
            Dim randomBookCode As String = Text.RegularExpressions.Regex.Replace(bookCode.ToString(), "[0-9-]", "").ToUpper()
            bookFormBuilder.Append(svgElement.rect(x - 30, y - 2, 20, 5, fill.white, stroke.none, 0))
            bookFormBuilder.Append(svgElement.text(x - 29, y + 1, "arial", 2, fill.red, pageValue & "-" & Left(randomBookCode, 2)))
            'next page
            bookFormBuilder.Append(svgElement.text(x - 19, y + 1, "arial", 2, fill.red, (pageValue + 1) & "-" & Left(randomBookCode, 2)))
        End Function

        Private Function bookFormConstructor(ByVal x As Double, ByVal y As Double, ByVal y1 As Double) As String
            ' insertNewPage stacks page rows 100 apart, so (value \ 100) * 100 gives the top of
            ' the page band a point falls in. The \ operator first rounds each Double to Long.
            ' Example: y = 30 and y1 = 250 give bands 0 and 200, so codes go at the boundaries 100
            ' and 200.
            Dim child_next_row As Double = CLng(y1 \ 100) * 100

            ' When parent and child lie in the same band, no cross-page code is needed.
            If CLng(y \ 100) * 100 = child_next_row Then

            Else
                Dim y_increaser As Double = 100
                Dim y_original As Double = 0
                Dim y_dest As Double = 0
                Dim page As Integer = 0, y_current_index As Integer = 0, column_number As Integer = 0
                ' y_dest ends at the largest multiple of 100 that is not above child_next_row. It
                ' stays 0 when child_next_row is below 100.
                For i As Integer = y_increaser To child_next_row Step y_increaser
                    y_dest = i
                Next i

                'find the current+1 (next row) column for the same row
                For j As Integer = ((CLng(y \ 100) * 100) + y_increaser) To y_dest Step y_increaser
                    Dim bookFormPattern As String = svgElement.rect(x - 6, j - 3, 17, 6, fill.white, stroke.none, 0)
                    ' A boundary is skipped if its box markup already appears in bookFormBuilder.
                    ' Because of this, the second call of createParentChildRelation does not
                    ' append a second code at the same place.
                    Dim flagBookForm As Boolean = Text.RegularExpressions.Regex.IsMatch(bookFormBuilder.ToString, bookFormPattern)
                    If Not flagBookForm Then
                        bookFormBuilder.Append(bookFormPattern)
                        ' Only a page whose bottom edge lies exactly at j matches. If none
                        ' matches, page keeps its previous value, which is 0 on the first pass.
                        Dim _dRows() As DataRow = dtPages.Select(" y + height = " & j & " And x <= " & x.ToString(CultureInfo.InvariantCulture) & " And x + width  >= " & x.ToString(CultureInfo.InvariantCulture))
                        Dim bookCode As Guid = Guid.NewGuid
                        Dim randomBookCode As String = Text.RegularExpressions.Regex.Replace(bookCode.ToString(), "[0-9-]", "").ToUpper()
                        For k As Int16 = 0 To _dRows.Length - 1
                            page = CType(_dRows(k)("pageNo"), Integer)
                            y_current_index = CType(_dRows(k)("rowID"), Integer)
                            column_number = CType(_dRows(k)("columnNumber"), Integer)
                        Next
                        bookFormBuilder.Append(svgElement.text(x - 5, j - 1, "arial", 2, fill.red, page & "-" & Left(randomBookCode, 2)))
                        'next page
                        _dRows = dtPages.Select(" RowID = " & (y_current_index + 1) & " And columnNumber = " & column_number)
                        For m As Int16 = 0 To _dRows.Length - 1
                            page = CType(_dRows(m)("pageNo"), Integer)
                        Next
                        bookFormBuilder.Append(svgElement.text(x - 5, j + 2, "arial", 2, fill.red, page & "-" & Left(randomBookCode, 2)))
                    End If
                Next
            End If

        End Function
        '<summary>
        'gets the pageNo based on the x,Y (current)cord
        '</summary>
        '<param name="x"></param>
        '<param name="y"></param>
        '<returns></returns>
        '<remarks></remarks>

        Private Function getPageNo(ByVal x As Double, ByVal y As Double) As Int32
            ' The left edge is excluded (x <), so a point exactly on a page's left edge matches no
            ' page to its right. Returns 0 when nothing matches.
            Dim dRows As DataRow() = dtPages.Select(" x < " & x.ToString(CultureInfo.InvariantCulture) & " And x + width >= " & x.ToString(CultureInfo.InvariantCulture) & " And y <= " & y.ToString(CultureInfo.InvariantCulture) & " And y + height >= " & y.ToString(CultureInfo.InvariantCulture))
            Dim page As Int32 = 0
            For renum As Int16 = 0 To dRows.Length - 1
                page = CType(dRows(renum)("pageNo"), Int32)
                Exit For
            Next

            Return page
        End Function

    End Class
End Namespace

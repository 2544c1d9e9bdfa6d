' Builds an SVG ancestor chart: each ancestor row with a level above zero becomes a box, with x
' and width looked up by level in the supplied X table and y taken from a running cursor per level
' kept in dtLevel. getIndividualDetails fills each box with text and, while doing so, records
' anchor points for the cross-reference numbers in the shared parent and child coordinate tables.
' After all boxes are placed, createParentChildRelation joins those two tables on the number to
' draw connectors. The body goes to body.dat, and the whole document, wrapped in header and
' footer, goes to default.svgz.
Namespace svg
Public Class Ancestor_View
Dim dtIndiDetails As DataTable = Nothing
Dim dtAncestor As DataTable = Nothing
Dim dtLevel As DataTable = Nothing
''' <summary>
''' Shared by all instances and recreated by each constructor call, so anchors only cover the chart
''' currently being built.
''' </summary>
Dim Shared dtParentCoordinate As DataTable = Nothing
Dim Shared dtChildCoordinate As DataTable = Nothing
Dim Shared imageHeightPadding As Double = 15
Dim Shared imageWidthPadding As Double = 15
''' <summary>
''' Vertical step between text lines, also added to the level cursors between boxes.
''' </summary>
Dim Shared line_spacing As Double = 2
''' <summary>
''' Subtracted from the X-table width so neighbouring columns keep a gap.
''' </summary>
Dim Shared widthPadding As Int16 = 15
Dim Shared left_margin As Double = 5
Dim Shared right_margin As Double = 5

Public Sub New(ByVal Ancestor As DataTable, ByVal IndiDetails As DataTable, ByVal _dtXTable As DataTable)
Dim iLevelID As Integer = 0
Dim sBodyContent, sCombineContent As System.Text.StringBuilder
sBodyContent = New System.Text.StringBuilder
sCombineContent = New System.Text.StringBuilder
Dim sHeaderContent As New System.Text.StringBuilder
Dim dblWidth, dblHeight, dblY As Double
Dim dblX As Double = 0
' Must run before the row loop, because getIndividualDetails adds anchors to the coordinate tables
' this creates.
InitializedTable()
dtIndiDetails = New DataTable("table")
dtIndiDetails = IndiDetails
dtAncestor = New DataTable("table")
dtAncestor = Ancestor

sCombineContent.Append(svgElement.header("preview.css", 0, 0, 800, 500))
pageHeight = 0
pageWidth = 0

'using XTable
Dim iX As Double = 0
dblWidth = 0
dblHeight = 0
For Each dr As DataRow In dtAncestor.Rows
    iX = getX(_dtXTable, dr("LevelID"))
    dblHeight = dr("height")
    dblWidth = getWidth(_dtXTable, dr("LevelID"))
    ' Rows with LevelID 0 or below draw nothing and leave iLevelID and the cursors unchanged.
    If dr("LevelID") > 0 Then
        ' Moving to a higher level keeps dblY from the previous box, so the new box starts at the
        ' same height as the row just drawn.
        If dr("LevelID") > iLevelID Then
            sBodyContent.Append(svgElement.rect(iX, dblY, dblWidth - widthPadding, dblHeight, fill.none, stroke.black, 1, 0, 0))
            ' Together with updateLeftLevel below, this leaves the level cursor at y + height +
            ' 2*line_spacing; for y=10 and height=30, that is 12, then 44.
            Call updateLeftCurrentLevelID(dr("LevelID"), dblY)
        ElseIf dr("LevelID") = iLevelID Then
            ' Same or lower level: the y comes from getLevelID, so the box goes under whatever
            ' that level, or with a parent any higher level, already holds.
            dblY = getLevelID(dr("LevelID"), dr("hasParent"))
            sBodyContent.Append(svgElement.rect(iX, dblY, dblWidth - widthPadding, dblHeight, fill.none, stroke.black, 1, 0, 0))
            Call updateLeftCurrentLevelID(dr("LevelID"), dblY)
        ElseIf dr("LevelID") < iLevelID Then
            dblY = getLevelID(dr("LevelID"), dr("hasParent"))
            sBodyContent.Append(svgElement.rect(iX, dblY, dblWidth - widthPadding, dblHeight, fill.none, stroke.black, 1, 0, 0))
            Call updateLeftCurrentLevelID(dr("LevelID"), dblY)
        End If
        If dblY + dblHeight > pageHeight Then pageHeight = dblY + dblHeight
        If iX + dblWidth > pageWidth Then pageWidth = iX + dblWidth

        ' Text starts left_margin inside the box and is narrowed by the same amount.
        sBodyContent.Append(getIndividualDetails(dtIndiDetails, dr("FamilyRecordID"), iX + left_margin, dblY + line_spacing, dblWidth - widthPadding - left_margin))
        Call updateLeftLevel(dr("LevelID"), dblHeight)
        ' Remembered so the next row can be compared with this level to pick the branch above.
        iLevelID = dr("LevelID")
    End If
Next
' Added after the loop so that every parent and child anchor exists before the tables are joined.
sBodyContent.Append(createParentChildRelation)
svgElement.writeElement(WFStorePath & "\WinFam7Tree\body.dat", sBodyContent)

sCombineContent.Append(sHeaderContent.ToString)
sCombineContent.Append(sBodyContent.ToString)
sCombineContent.Append(svgElement.footer)

svgElement.writeElement(WFStorePath & "\WinFam7Tree\default.svgz", sCombineContent)
End Sub
''' <summary>
''' Rows.Find needs a primary key on the level in dtXTable; if no row matches, the function returns
''' 0.
''' </summary>
Private Function getX(ByVal dtXTable As DataTable, ByVal LevelID As Integer) As Double
Dim dr As DataRow = dtXTable.Rows.Find(LevelID)
If dr IsNot Nothing Then
    Return dr("x")
End If
End Function
Private Function getWidth(ByVal dtXTable As DataTable, ByVal LevelID As Integer) As Double
Dim dr As DataRow = dtXTable.Rows.Find(LevelID)
If dr IsNot Nothing Then
    Return dr("width")
End If
End Function
''' <summary>
''' Sets the cursor of an existing level, or adds a row for a level seen for the first time.
''' </summary>
Private Sub updateLeftCurrentLevelID(ByVal LevelID As Integer, ByVal y As Double)
For i As Int16 = 0 To dtLevel.Rows.Count - 1
    If dtLevel.Rows(i)("LevelID") = LevelID Then
        dtLevel.Rows(i).BeginEdit()
        dtLevel.Rows(i)("y") = y + line_spacing
        dtLevel.Rows(i).EndEdit()
        Exit Sub
    End If
Next
dtLevel.Rows.Add(LevelID, y + line_spacing)
End Sub
''' <summary>
''' Advances the level cursor past a box; for a new level it starts from the height alone.
''' </summary>
Private Sub updateLeftLevel(ByVal LevelID As Integer, ByVal height As Double)
For i As Int16 = 0 To dtLevel.Rows.Count - 1
    If dtLevel.Rows(i)("LevelID") = LevelID Then
        dtLevel.Rows(i).BeginEdit()
        dtLevel.Rows(i)("y") += height + line_spacing
        dtLevel.Rows(i).EndEdit()
        Exit Sub
    End If
Next
dtLevel.Rows.Add(LevelID, height + line_spacing)
End Sub
''' <summary>
''' Without a parent, returns that level's cursor, or 0 if the level has none. With a parent,
''' returns the largest cursor among this level and all higher ones; with level 2 at 44 and level 3
''' at 60, asking for level 2 gives 60.
''' </summary>
Private Function getLevelID(ByVal LevelID As Integer, ByVal hasParent As Boolean) As Double
Dim dblY As Double = 0
If hasParent = False Then
    For i As Int16 = 0 To dtLevel.Rows.Count - 1
        If dtLevel.Rows(i)("LevelID") = LevelID Then
            dblY = dtLevel.Rows(i)("y")
            Exit For
        End If
    Next
End If
If hasParent = True Then
    For i As Int16 = 0 To dtLevel.Rows.Count - 1
        If dtLevel.Rows(i)("LevelID") >= LevelID Then
            If dtLevel.Rows(i)("y") > dblY Then
                dblY = dtLevel.Rows(i)("y")
            End If
        End If
    Next
End If
Return dblY
End Function
Private Sub InitializedTable()
dtLevel = New DataTable("table")
dtLevel.Columns.Add("LevelID", GetType(Integer))
' Cursor values are stored as whole numbers.
dtLevel.Columns.Add("y", GetType(Integer))

dtParentCoordinate = New DataTable("table")
dtParentCoordinate.Columns.Add("xRefNo1", GetType(Integer))
dtParentCoordinate.Columns.Add("x1", GetType(Double))
dtParentCoordinate.Columns.Add("y1", GetType(Double))
dtParentCoordinate.Columns.Add("x2", GetType(Double))
dtParentCoordinate.Columns.Add("y2", GetType(Double))

dtChildCoordinate = New DataTable("table")
dtChildCoordinate.Columns.Add("xRefNo2", GetType(Integer))
dtChildCoordinate.Columns.Add("x3", GetType(Double))
dtChildCoordinate.Columns.Add("y3", GetType(Double))
dtChildCoordinate.Columns.Add("x4", GetType(Double))
dtChildCoordinate.Columns.Add("y4", GetType(Double))
End Sub
Public Shared Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Double, ByVal y3 As Double)
' The child anchor runs from 8 units right of the box edge back to the edge.
dtChildCoordinate.Rows.Add(xRefNo2, x3 + 8, y3, x3, y3)
End Sub
Public Shared Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Double, ByVal y1 As Double)
' The parent anchor runs from the box's left edge (x minus left_margin) out to 12 units left of
' the text start.
dtParentCoordinate.Rows.Add(xRefNo1, x1 - left_margin, y1, x1 - 12, y1)
End Sub
Private Function createParentChildRelation() As String
Dim sb As New System.Text.StringBuilder
For Each dr As DataRow In dtParentCoordinate.Rows
    ' Each child anchor with the same number gives one connector; a parent number with no matching
    ' child draws nothing.
    Dim drfRes() As DataRow = dtChildCoordinate.Select(" xRefNo2 = " & dr("xRefNo1"))
    For count As Int16 = 0 To drfRes.Length - 1
        sb.Append(svgElement.connector(dr("x1"), dr("y1"), dr("x2"), dr("y2"), drfRes(count)("x3"), drfRes(count)("y3"), drfRes(count)("x4"), drfRes(count)("y4"), styleSheet.line))
    Next
Next
Return sb.ToString
End Function
''' <summary>
''' Draws one family's rows from top to bottom, advancing dblY per line, and returns the SVG
''' fragment.
''' </summary>
Public Shared Function getIndividualDetails(ByVal dtIndiDetails As DataTable, ByVal FamilyRecordID As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double) As String
Dim idx As Integer
Dim sb As New System.Text.StringBuilder
Dim dblY As Double = y
Dim sTemp As String = String.Empty
Dim sSearch As String = " trim(xRefNo1) = " & FamilyRecordID
Dim drfRes() As DataRow = dtIndiDetails.Select(sSearch)
idx = 0
For i As Int16 = 0 To drfRes.Length - 1
    ' Only the first matching row prints the family number, which is hidden when it is 1000000,
    ' and records the parent anchor.
    If idx = 0 Then
        dblY -= 1
        sb.Append(svgElement.text(x, dblY + line_spacing, "arial", 2, fill.green, IIf(drfRes(i)("xRefNo1") = 1000000, "", drfRes(i)("xRefNo1"))))
        Call updateParentCoordinate(drfRes(i)("xRefNo1"), x, dblY + line_spacing)
        dblY += line_spacing
    End If
    idx += 1
    ' Spouse rows get a separator line and optional marriage date and place above the name; other
    ' rows print only the name.
    If drfRes(i)("Desc") = "isSpouse" Then
        sb.Append(svgElement.line(x + 1, dblY + line_spacing, x + width - 1, dblY + line_spacing))
        dblY += line_spacing
        If Len(drfRes(i)("MARRDATE")) > 0 Then
            sb.Append(svgElement.text(styleSheet.marriageText, x, dblY + line_spacing, drfRes(i)("MARRDATE")))
            dblY += line_spacing
        End If
        If Len(drfRes(i)("MARRADDR")) > 0 Then
            sb.Append(svgElement.text(styleSheet.marriageText, x, dblY + line_spacing, drfRes(i)("MARRADDR")))
            dblY += line_spacing
        End If
        dblY += line_spacing
        sb.Append(svgElement.text(styleSheet.spouseText, x, dblY + line_spacing, drfRes(i)("FullName")))
        ' The child number is shown at the right edge and anchored only when it is neither blank
        ' nor "0".
        If drfRes(i)("xRefNo2").trim <> "" AndAlso drfRes(i)("xRefNo2").trim <> "0" Then
            sb.Append(svgElement.text(x + width - 5, dblY + line_spacing, "arial", 2, fill.green, drfRes(i)("xRefNo2")))
            Call updateChildCoordinate(drfRes(i)("xRefNo2"), x + width, dblY + line_spacing)
        End If
    Else
        dblY += 1
        sb.Append(svgElement.text(styleSheet.text, x, dblY + line_spacing, drfRes(i)("FullName")))
        If drfRes(i)("xRefNo2").trim <> "" AndAlso drfRes(i)("xRefNo2").trim <> "0" Then
            sb.Append(svgElement.text(x + width - 5, dblY + line_spacing, "arial", 2, fill.green, drfRes(i)("xRefNo2")))
            Call updateChildCoordinate(drfRes(i)("xRefNo2"), x + width, dblY + line_spacing)
        End If
    End If
    dblY += line_spacing
    ' A photo is drawn only when its path exists on disk, and it pushes the following lines down
    ' by its height.
    If System.IO.File.Exists(drfRes(i)("Photo")) Then
        dblY += 1
        sb.Append(svgElement.image(x, dblY, imageWidthPadding, imageHeightPadding, drfRes(i)("Photo")))
        dblY += imageHeightPadding + line_spacing
    End If
    ' Columns 2 to 9 of the details table are printed in column order as indented lines, skipping
    ' blank values.
    For j As Int16 = 2 To 9
        If drfRes(i)(dtIndiDetails.Columns(j)) IsNot Nothing Then
            If drfRes(i)(dtIndiDetails.Columns(j)).trim <> "" Then
                sTemp = drfRes(i)(j)
                sb.Append(svgElement.text(styleSheet.indentText, x, dblY + line_spacing, sTemp))
                dblY += line_spacing
            End If
        End If
    Next
Next
Return sb.ToString
End Function

End Class
End Namespace

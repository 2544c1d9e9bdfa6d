' Renders an ancestor chart as SVG: each ancestor row becomes a rectangle in its generation's
' column, filled with the family's individuals and joined to related boxes by connector lines. The
' constructor walks the ancestor rows in order. It takes x and width per LevelID from the supplied
' X table and picks each box's top from per-level running positions kept in dtLevel. While boxes
' are filled, getIndividualDetails records connector end points in the shared parent and child
' coordinate tables, which createParentChildRelation then matches by reference number. The body is
' written on its own and also wrapped with header, descendant markup and footer into the chart
' file.
Imports System.Data.OleDb
Imports System.IO
Imports DAO


Namespace svg
Public Class Combination_Ancestor_View

    Dim dtIndiDetails As DataTable = Nothing
    Dim dtAncestor As DataTable = Nothing
    ''' <summary>
    ''' Per-level running position: for each LevelID, the y where the next box in that column may
    ''' start.
    ''' </summary>
    Dim dtLevel As DataTable = Nothing

    ''' <summary>
    ''' Right-edge stubs of family boxes, keyed by family number; filled while boxes are drawn and
    ''' consumed by createParentChildRelation.
    ''' </summary>
    Shared dtParentCoordinate As DataTable = Nothing
    ''' <summary>
    ''' Left-edge stubs for each individual whose xRefNo2 names another family.
    ''' </summary>
    Shared dtChildCoordinate As DataTable = Nothing

    ''' <summary>
    ''' Photo thumbnails are drawn 15 by 15 units.
    ''' </summary>
    Shared imageHeightPadding As Double = 15
    Shared imageWidthPadding As Double = 15
    Shared line_spacing As Double = 2
    ''' <summary>
    ''' Gap left between neighbouring columns: boxes are drawn this much narrower than the column
    ''' width.
    ''' </summary>
    Shared widthPadding As Int16 = 15
    Shared left_margin As Double = 5
    Shared right_margin As Double = 5

    ''' <summary>
    ''' Ancestor rows must arrive in drawing order and carry LevelID, height, hasParent and
    ''' FamilyRecordID. _dtXTable needs a primary key on LevelID because getX and getWidth use
    ''' Rows.Find. Rows with LevelID 0 or below are skipped.
    ''' </summary>
    Public Sub New(ByVal Ancestor As DataTable, ByVal IndiDetails As DataTable, _
                    ByVal _dtXTable As DataTable, ByVal DescendantDetails As System.Text.StringBuilder)

        Dim LevelID As Integer = 0

        Dim Strbuilder_AncestorDetails As New System.Text.StringBuilder
        Dim styleBegining_2 As New System.Text.StringBuilder
        Dim Strbuilder_Ancestor As New System.Text.StringBuilder

        Dim x As Double
        Dim width As Double
        Dim y As Double = 0
        Dim height As Double

        ' Must run first: it resets dtLevel and the shared coordinate tables, so stubs from an
        ' earlier chart are not joined into this one.
        Call InitializedTable()

        dtIndiDetails = New DataTable("table")
        dtIndiDetails = IndiDetails

        dtAncestor = New DataTable("table")
        dtAncestor = Ancestor

        ' The header gets fixed dimensions here; the page size computed below is stored only in
        ' SVGCONSTANT.
        styleBegining_2.Append(svgElement.header("preview.css", 0, 0, 800, 500))

        SVGCONSTANT.pageHeight = 0 : SVGCONSTANT.pageWidth = 0
        x = 0 : width = 0 : height = 0

        ' y carries over from the previous row. A row one level further out than the previous one
        ' keeps that y, so its box lines up with the box just drawn; any other row asks getLevelID
        ' for a free slot.
        For Each dr As DataRow In dtAncestor.Rows
            x = getX(_dtXTable, dr.Item("LevelID"))
            height = dr.Item("height")
            width = getWidth(_dtXTable, dr.Item("LevelID"))
            If dr.Item("LevelID") > 0 Then

                If dr.Item("LevelID") > LevelID Then
                    Strbuilder_Ancestor.Append(svgElement.rect(x, y, width - widthPadding, height, fill.none, stroke.black, 1, 0, 0))
                    updateLeftCurrentLevelID(dr.Item("LevelID"), y)
                ElseIf dr.Item("LevelID") = LevelID Then
                    ' hasParent decides between this level's own next slot and the lowest slot at
                    ' this or any further level.
                    y = getLevelID(dr.Item("LevelID"), dr.Item("hasParent"))
                    Strbuilder_Ancestor.Append(svgElement.rect(x, y, width - widthPadding, height, fill.none, stroke.black, 1, 0, 0))
                    updateLeftCurrentLevelID(dr.Item("LevelID"), y)
                ElseIf (dr.Item("LevelID") < LevelID) Then
                    y = getLevelID(dr.Item("LevelID"), dr.Item("hasParent"))
                    Strbuilder_Ancestor.Append(svgElement.rect(x, y, width - widthPadding, height, fill.none, stroke.black, 1, 0, 0))
                    updateLeftCurrentLevelID(dr.Item("LevelID"), y)
                End If
                ' Page extent is the largest box bottom and right edge seen, using the full column
                ' width including the gap.
                If y + height > SVGCONSTANT.pageHeight Then SVGCONSTANT.pageHeight = y + height
                If x + width > SVGCONSTANT.pageWidth Then SVGCONSTANT.pageWidth = x + width

                ' Text starts left_margin inside the box; e.g. column x 100, width 100 gives a
                ' rect from 100 to 185 and text from 105 with 80 units of width.
                Strbuilder_Ancestor.Append(getIndividualDetails(dtIndiDetails, dr.Item("FamilyRecordID"),
                                x + left_margin, y + line_spacing, width - widthPadding - left_margin))

                ' updateLeftCurrentLevelID stored top + line_spacing; adding height + line_spacing
                ' makes it the next box's top, e.g. y 0, height 20 gives 2 then 24.
                Call updateLeftLevel(dr.Item("LevelID"), height)
                LevelID = dr.Item("LevelID")

            End If
        Next

        ' Runs after every box is drawn, so all parent and child stubs exist before they are
        ' matched.
        Strbuilder_Ancestor.Append(createParentChildRelation())

        ' body.dat holds only the ancestor boxes and connectors, without header or footer.
        svgElement.writeElement(Globals.WFStorePath & "\WinFam7Tree\body.dat", Strbuilder_Ancestor)

        Strbuilder_AncestorDetails.Append(styleBegining_2.ToString())
        Strbuilder_AncestorDetails.Append(Strbuilder_Ancestor.ToString())
        ' The descendant markup is appended as given, after the ancestor boxes.
        Strbuilder_AncestorDetails.Append(DescendantDetails.ToString())
        Strbuilder_AncestorDetails.Append(svgElement.footer())

        svgElement.writeElement(Globals.WFStorePath & "\WinFam7Tree\default.svgz", Strbuilder_AncestorDetails)

    End Sub

    ''' <summary>
    ''' Level 1 is moved one column width left of its table x. When no row has this LevelID the
    ''' function falls through and returns 0.
    ''' </summary>
    Private Function getX(ByVal dtXTable As DataTable, ByVal LevelID As Integer) As Double

        Dim dr As DataRow = dtXTable.Rows.Find(LevelID)

        If Not dr Is Nothing Then
            If dr.Item("LevelID") = 1 Then
                Return dr.Item("x") - dr.Item("width")
            End If
            Return dr.Item("x")
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when the level has no row.
    ''' </summary>
    Private Function getWidth(ByVal dtXTable As DataTable, ByVal LevelID As Integer) As Double

        Dim dr As DataRow = dtXTable.Rows.Find(LevelID)

        If Not dr Is Nothing Then
            Return dr.Item("width")
        End If
    End Function

    ''' <summary>
    ''' Sets, or adds, the level's position as box top plus line_spacing; updateLeftLevel then adds
    ''' the box height, so the pair must run in this order for each box.
    ''' </summary>
    Private Sub updateLeftCurrentLevelID(ByVal LevelID As Integer, ByVal y As Double)

        For i As Int16 = 0 To dtLevel.Rows.Count - 1
            If dtLevel.Rows(i).Item("LevelID") = LevelID Then
                dtLevel.Rows(i).BeginEdit()
                dtLevel.Rows(i).Item("y") = y + line_spacing
                dtLevel.Rows(i).EndEdit()
                Exit Sub
            End If
        Next

        dtLevel.Rows.Add(LevelID, y + line_spacing)
    End Sub

    ''' <summary>
    ''' A level with no row yet stores height plus spacing, as though its box started at 0.
    ''' </summary>
    Private Sub updateLeftLevel(ByVal LevelID As Integer, ByVal height As Double)

        For i As Int16 = 0 To dtLevel.Rows.Count - 1
            If dtLevel.Rows(i).Item("LevelID") = LevelID Then
                dtLevel.Rows(i).BeginEdit()
                dtLevel.Rows(i).Item("y") += height + line_spacing
                dtLevel.Rows(i).EndEdit()
                Exit Sub
            End If
        Next
        dtLevel.Rows.Add(LevelID, height + line_spacing)

    End Sub

    ''' <summary>
    ''' Without a parent, returns the stored position for this level, or 0 if it has none. With a
    ''' parent, returns the largest position at this or any higher LevelID, so the box starts below
    ''' everything drawn in columns further out. Example: levels 1, 2, 3 at 30, 50, 80 give 50 for
    ''' level 2 without a parent and 80 with one.
    ''' </summary>
    Private Function getLevelID(ByVal LevelID As Integer, ByVal hasParent As Boolean) As Double

        Dim y As Double = 0

        If hasParent = False Then
            For i As Int16 = 0 To dtLevel.Rows.Count - 1
                If dtLevel.Rows(i).Item("LevelID") = LevelID Then
                    y = dtLevel.Rows(i).Item("y")
                    Exit For
                End If
            Next
        End If

        If hasParent = True Then
            For i As Int16 = 0 To dtLevel.Rows.Count - 1
                If dtLevel.Rows(i).Item("LevelID") >= LevelID Then
                    If dtLevel.Rows(i).Item("y") > y Then
                        y = dtLevel.Rows(i).Item("y")
                    End If
                End If
            Next
        End If
        Return y
    End Function

    Private Sub InitializedTable()

        dtLevel = New DataTable("table")
        dtLevel.Columns.Add("LevelID", GetType(Integer))
        ' The y column is Integer, so fractional positions are rounded when stored.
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

    ''' <summary>
    ''' Records a 10-unit horizontal stub ending at x3; InitializedTable must have run first, or the
    ''' table is Nothing.
    ''' </summary>
    Public Shared Sub updateChildCoordinate(ByVal xRefNo2 As String, ByVal x3 As Double, ByVal y3 As Double)

        dtChildCoordinate.Rows.Add(xRefNo2, x3 - 10, y3, x3, y3)

    End Sub

    ''' <summary>
    ''' Records a stub from x1 - left_margin to x1; with the coordinates getIndividualDetails
    ''' passes, it runs outward from the box's right edge, e.g. 185 to 190.
    ''' </summary>
    Public Shared Sub updateParentCoordinate(ByVal xRefNo1 As String, ByVal x1 As Double, ByVal y1 As Double)

        dtParentCoordinate.Rows.Add(xRefNo1, x1 - left_margin, y1, x1, y1)
    End Sub

    ''' <summary>
    ''' Draws one connector for every pairing of a parent stub with a child stub whose xRefNo2
    ''' equals its xRefNo1. A family number recorded twice yields repeated connectors, and a parent
    ''' with no matching child draws nothing.
    ''' </summary>
    Private Function createParentChildRelation() As String

        Dim strbuilder As New System.Text.StringBuilder
        Dim dr As DataRow()

        For Each dr2 As DataRow In dtParentCoordinate.Rows

            dr = dtChildCoordinate.Select(" xRefNo2 = " & dr2.Item("xRefNo1"))

            For i As Int16 = 0 To dr.Length - 1
                strbuilder.Append(svgElement.connector(dr2.Item("x1"), dr2.Item("y1"), dr2.Item("x2"), dr2.Item("y2"), _
                                     dr(i).Item("x3"), dr(i).Item("y3"), dr(i).Item("x4"), dr(i).Item("y4"), _
                                      styleSheet.line))
            Next
        Next

        Return strbuilder.ToString

    End Function

    ''' <summary>
    ''' Lays out the family's rows top to bottom, advancing cutoff_y_cordinate by line_spacing per
    ''' text line. The first row also labels the box with its family number and records the parent
    ''' stub. Each row that names another family in xRefNo2 gets that number at the left edge and a
    ''' child stub.
    ''' </summary>
    Public Shared Function getIndividualDetails(ByVal dtIndiDetails As DataTable, ByVal FamilyRecordID As Integer, _
                        ByVal x As Double, ByVal y As Double, ByVal width As Double) As String

        Dim j As Int32
        Dim value As String
        Dim cutoff_y_cordinate As Double
        Dim AttributeList As String
        Dim dr3 As DataRow()

        Dim Strbuilder_IndividualDetails As New System.Text.StringBuilder

        cutoff_y_cordinate = y

        value = String.Empty
        AttributeList = " trim(xRefNo1) = " & FamilyRecordID


        dr3 = dtIndiDetails.Select(AttributeList)

        j = 0
        For index As Int16 = 0 To (dr3.Length() - 1)

            If j = 0 Then
                Strbuilder_IndividualDetails.Append(svgElement.text(x + width - 5, cutoff_y_cordinate + line_spacing, _
                        "arial", 2, fill.green, dr3(index).Item("xRefNo1")))

                ' x and width arrive inset by left_margin and widthPadding, so x + width is the
                ' rect's right edge and the stub reaches left_margin beyond it.
                Call updateParentCoordinate(dr3(index).Item("xRefNo1"), x + width + left_margin, cutoff_y_cordinate + line_spacing)
                cutoff_y_cordinate += line_spacing
            End If

            j += 1

            ' Spouse rows are set off with a divider line and may show marriage date and place
            ' before the name.
            If dr3(index).Item("Desc") = "isSpouse" Then
                Strbuilder_IndividualDetails.Append(svgElement.line(x + 1, cutoff_y_cordinate + line_spacing, x + width - 1, cutoff_y_cordinate + line_spacing))
                cutoff_y_cordinate += line_spacing

                If Len(dr3(index).Item("MARRDATE")) > 0 Then
                    Strbuilder_IndividualDetails.Append(svgElement.text(styleSheet.smallText, x + 2, cutoff_y_cordinate + line_spacing, dr3(index).Item("MARRDATE")))
                    cutoff_y_cordinate += line_spacing
                End If
                If Len(dr3(index).Item("MARRADDR")) > 0 Then
                    Strbuilder_IndividualDetails.Append(svgElement.text(styleSheet.smallText, x + 2, cutoff_y_cordinate + line_spacing, dr3(index).Item("MARRADDR")))
                    cutoff_y_cordinate += line_spacing
                End If

                cutoff_y_cordinate += 1
                Strbuilder_IndividualDetails.Append(svgElement.text(styleSheet.rockWellsmall, x + 2, cutoff_y_cordinate + line_spacing, dr3(index).Item("FullName")))

                ' Blank and 0 both mean no linked family, so no label or stub is made.
                If dr3(index).Item("xRefNo2").trim <> "" AndAlso dr3(index).Item("xRefNo2").trim <> "0" Then

                    Strbuilder_IndividualDetails.Append(svgElement.text(x + 1 - left_margin, cutoff_y_cordinate + line_spacing, _
                            "arial", 2, fill.green, dr3(index).Item("xRefNo2")))

                    ' x - left_margin is the box's left edge, so the child stub runs from 10 units
                    ' outside the box up to the edge.
                    Call updateChildCoordinate(dr3(index).Item("xRefNo2"), x - left_margin, cutoff_y_cordinate + line_spacing)
                End If
            Else

                cutoff_y_cordinate += 1
                Strbuilder_IndividualDetails.Append(svgElement.text(styleSheet.rockWell, x + 2, cutoff_y_cordinate + line_spacing, dr3(index).Item("FullName")))
                If dr3(index).Item("xRefNo2").trim <> "" AndAlso dr3(index).Item("xRefNo2").trim <> "0" Then

                    Strbuilder_IndividualDetails.Append(svgElement.text(x + 1 - left_margin, cutoff_y_cordinate + line_spacing, _
                            "arial", 2, fill.green, dr3(index).Item("xRefNo2")))

                    Call updateChildCoordinate(dr3(index).Item("xRefNo2"), x - left_margin, cutoff_y_cordinate + line_spacing)
                End If
            End If

            cutoff_y_cordinate += line_spacing


            ' The photo path must name an existing file; the image takes 15 units plus a line
            ' before the next text.
            If File.Exists(dr3(index).Item("Photo")) Then
                cutoff_y_cordinate += 2
                Strbuilder_IndividualDetails.Append(svgElement.image(x + 2, cutoff_y_cordinate - 1, imageWidthPadding, imageHeightPadding, dr3(index).Item("Photo")))
                cutoff_y_cordinate += imageHeightPadding + line_spacing
            End If

            ' Columns 2 to 9 are taken by position, so the details table's column order decides
            ' which fields print; empty ones are skipped without using a line.
            For i As Int16 = 2 To 9

                If (dr3(index).Item(dtIndiDetails.Columns(i)) IsNot Nothing AndAlso dr3(index).Item(dtIndiDetails.Columns(i)).trim <> "") Then
                    value = dr3(index).Item(i)

                    Strbuilder_IndividualDetails.Append(svgElement.text(styleSheet.text, x + 2, cutoff_y_cordinate + line_spacing, value))
                    cutoff_y_cordinate += line_spacing
                End If
            Next
        Next

        Return Strbuilder_IndividualDetails.ToString
    End Function

End Class
End Namespace

' Builds in-memory layout tables for a family chart centred on one person. Descendants, siblings
' and their families go into dtIndividualDetails, which is then grouped into column/row cells in
' dtColumnRowLevel. Spouses, parents and earlier generations go into dtIndiDetails, which is
' grouped by family into dtAncestor. GetSibling runs every step in a fixed order, because each
' step reads columns that an earlier one fills: lineNo before rowLevel, rowLevel before cells,
' cells before column widths, and ancestor rows before family levels. All tables and counters are
' Shared fields, so each run replaces the previous run's tables. Family links are held as text:
' "H12~" or "W12~" in xRefNo1 marks a spouse in family 12, "C12" in xRefNo2 marks a child of it,
' and ancestor rows store the spouse family and the birth family instead.
Imports EvvoLin.businessDB
Imports WfTools7

Namespace svg
''' <summary>
''' Every member is Shared, so the class is used without creating an instance.
''' </summary>
Public Class Bloodrelative

    ''' <summary>
    ''' Family rows from the data layer, read through their HUSBID, WIFEID and FamilyRecordID
    ''' columns; every lookup of the families a person heads filters this table.
    ''' </summary>
    Shared dtSpouse As DataTable
    ''' <summary>
    ''' Child-to-family links (IndividualRecordID, FamilyRecordID), used both to find a family's
    ''' children and to find the family a person was born into.
    ''' </summary>
    Shared dtChild As DataTable
    Shared dtPersonalDetails As DataTable
    ''' <summary>
    ''' Descendant-side working table keyed by IndividualRecordID, so each person appears once;
    ''' xRefNo1 collects "H&lt;fam&gt;~"/"W&lt;fam&gt;~" tokens and xRefNo2 holds "C&lt;fam&gt; "
    ''' for a child.
    ''' </summary>
    Shared dtIndividualDetails As DataTable
    Shared dtMarriageDetails As DataTable
    ''' <summary>
    ''' One row per layout cell, identified by columnLevel, lineNo and rowLevel together, holding
    ''' the summed text height and the widest text length of the people in that cell.
    ''' </summary>
    Shared dtColumnRowLevel As DataTable
    ''' <summary>
    ''' Link table searched for siblings, meaning the other children of the same family.
    ''' </summary>
    Shared dtChildtoFamily As DataTable
    ''' <summary>
    ''' Ancestor-side working table, one row per person, where xRefNo1 is the family the person is a
    ''' spouse in and xRefNo2 the family they were born into.
    ''' </summary>
    Shared dtIndiDetails As DataTable
    ''' <summary>
    ''' One row per family taken from dtIndiDetails, with its generation level, box size and x
    ''' position.
    ''' </summary>
    Shared dtAncestor As DataTable
    Shared dtAncestorFull As DataTable
    ''' <summary>
    ''' Column-width table; tableConstructor gives it columnLevel/textLength/x for the descendant
    ''' pass, and initializedTable recreates it with LevelID/width/x for the ancestor pass.
    ''' </summary>
    Shared dtXTable As DataTable
    Shared dtFamily As DataTable
    ''' <summary>
    ''' Running sum of level widths while updateXPosition lays the levels side by side.
    ''' </summary>
    Shared _x As Integer
    ''' <summary>
    ''' View over a fresh copy of personal details; updatePersonalDetailsAnc re-filters it to one
    ''' person on each call.
    ''' </summary>
    Shared dvIndDetails As DataView = Nothing
    ''' <summary>
    ''' Text height given to an empty placeholder box in dtIndividualDetails.
    ''' </summary>
    Public Shared emptyBox As Double = 10

    ''' <summary>
    ''' Counter for child line numbers, raised once per child in descendantConstructor; GetSibling
    ''' does not reset it, so a later run continues from the last value unless a caller sets it.
    ''' </summary>
    Public Shared LineNo As Integer = 0
    ''' <summary>
    ''' Multipliers used in updateColumnRowLevel to turn line and character counts into sizes;
    ''' line_spacing also seeds each person's line count in updatePersonalDetails.
    ''' </summary>
    Shared line_spacing As Double = 2

    Shared letter_spacing As Double = 2
    Shared letter_spacingFullname As Double = 3
    Shared lineBreak As Double = 2
    Shared right_margin As Double = 5
    ''' <summary>
    ''' Passed to the thumbnail routine; the height value is also added to a cell whenever a
    ''' thumbnail is made.
    ''' </summary>
    Shared imageHeightPadding As Double = 10
    Shared imageWidthPadding As Double = 10


    ''' <summary>
    ''' _rowSpan is the height added per non-blank field of an ancestor box, padding the width per
    ''' character and widthPadding a fixed extra width; see InsertAncestor.
    ''' </summary>
    Shared _rowSpan As Int16 = 11
    Shared padding As Integer = 15
    Shared widthPadding As Integer = 20

    ''' <summary>
    ''' Runs the whole build for one person and returns no value. The descendant pass (rows, lineNo,
    ''' rowLevel, cells, column widths, hasChild flags) finishes before createTable, because
    ''' createTable starts the ancestor table that getSpouse, ancestor and the second sibling pass
    ''' fill, and initializedTable and updateXPosition read only that table.
    ''' </summary>
    Public Shared Function GetSibling(ByVal IndiID As Integer)

        ' Reloads the source data and recreates the working tables, discarding the previous run's
        ' rows (LineNo excepted).
        tableConstructor()

        ' A person who heads no family has already been added as a single row by getDescendant, so
        ' only heads of families need the recursive descent.
        If (getDescendant(IndiID)) Then
            descendantConstructor(IndiID)
        End If

        ' The person's siblings, and the families they head, join the same descendant table.
        GetBrother_Sister(GetChildFamID(IndiID), IndiID)

        ' Needs the xRefNo1 tokens and the columnLevel values written by the walks above.
        reArrangeFamilyDetails()
        updateLineNo()

        ' Reads lineNo and rowLevel, so it must follow updateLineNo.
        updateColumnRowLevel()

        ' Reads the cells built by updateColumnRowLevel.
        updateXPositionDesc()

        updatehasChild()
        createTable()
        ' Ancestor pass starts with the person's own couples, so later calls find them already
        ' present and skip them.
        getSpouse(IndiID)
        ancestor(IndiID)
        ' Siblings again, this time with isAnc True, so married siblings and their partners also
        ' enter the ancestor table.
        GetBrother_Sister(GetChildFamID(IndiID), IndiID, True)

        ' Groups the ancestor rows by family and assigns generation levels upward from the first
        ' family.
        initializedTable()
        updateXPosition()


        'For Testing Purpose
        Dim rpt As New frmTestingReport
        ' Shows dtIndiDetails in a modal grid; ShowDialog blocks until the form closes, and the
        ' form is then disposed.
        rpt.DataGrid1.DataSource = dtIndiDetails
        rpt.ShowDialog()
        rpt.Dispose()

    End Function
    ''' <summary>
    ''' Returns True when the person is husband or wife in at least one family. When not, the person
    ''' is added alone with the token "H0~", so a childless, unmarried root or sibling still gets a
    ''' box.
    ''' </summary>
    Private Shared Function getDescendant(ByVal IndiID As Integer) As Boolean
        Dim dr As DataRow()
        Dim hasData As Boolean = False

        Dim rowID As Int16

        dr = dtSpouse.Select("HUSBID=" & CStr(IndiID) & " or WIFEID = " & CStr(IndiID))

        For rowID = 0 To dr.Length - 1

            ' Lets the window process pending messages while the loop runs.
            System.Windows.Forms.Application.DoEvents()

            hasData = True

        Next

        If Not hasData Then updatePersonalDetails(IndiID, "H", 0, 0)

        Return hasData

    End Function

    ''' <summary>
    ''' Loads all families, links, personal details and marriage details at once; later steps filter
    ''' these tables in memory with DataTable.Select instead of querying again.
    ''' </summary>
    Private Shared Sub tableConstructor()
        dtSpouse = tblFamilyRecords.Familysel(True).Tables(0)
        dtChild = tblChildToFamilyLink.ChildToFamilyLink_Sel().Tables(0)
        dtPersonalDetails = tblIndividualRecords.GetPersonalDetails(0).Tables(0)
        dtMarriageDetails = tblFamilyRecords.MarriageDetails().Tables(0)
        dtChildtoFamily = tblChildToFamilyLink.GetBro_SisID().Tables(0)
        individualRecordTableConstructor()
        columnRowLevelTableConstructor()

        ' Descendant-pass version of the column table: the widest textLength for each columnLevel.
        dtXTable = New DataTable("XTable")
        dtXTable.Columns.Add("columnLevel", GetType(Integer))
        dtXTable.Columns.Add("textLength", GetType(Integer))
        dtXTable.Columns.Add("x", GetType(Integer))
    End Sub

    ''' <summary>
    ''' Depth-first walk down from one person. Both partners of each family the person heads are
    ''' added at levelID, then each child of those families gets the next LineNo, a "C" entry at
    ''' levelID + 1 and its own walk. Example: with LineNo at 0, the first child gets LineNo 1, that
    ''' child's own child gets 2, and the second child then gets 3.
    ''' </summary>
    Private Shared Sub descendantConstructor(ByVal IndiID As Integer, Optional ByVal isAnc As Boolean = False, Optional ByVal levelID As Integer = 0)

        Dim famID As Integer
        Dim FamID_C As New Collection
        Dim dr As DataRow()
        Dim dr_C As DataRow()
        Dim rowID As Int16
        Dim rowID_C As Int16
        Dim strFlag As Integer

        dr = dtSpouse.Select("HUSBID=" & CStr(IndiID) & " or WIFEID = " & CStr(IndiID))

        For rowID = 0 To dr.Length - 1
            ' With isAnc the partners go to the ancestor table instead, while the children below
            ' still go to the descendant table.
            If (isAnc) Then
                updatePersonalDetailsAnc(CInt(dr(rowID)("HUSBID")), "H", CInt(dr(rowID)("FamilyRecordID")), 0)
                updatePersonalDetailsAnc(CInt(dr(rowID)("WIFEID")), "W", CInt(dr(rowID)("FamilyRecordID")), 0)
            Else
                updatePersonalDetails(CInt(dr(rowID)("HUSBID")), "H", CInt(dr(rowID)("FamilyRecordID")), 0, levelID)
                updatePersonalDetails(CInt(dr(rowID)("WIFEID")), "W", CInt(dr(rowID)("FamilyRecordID")), 0, levelID)
            End If
            ' Family IDs are collected first, so children are handled only after every couple of
            ' this person has been recorded.
            famID = dr(rowID)("FamilyRecordID")
            FamID_C.Add(famID)
            System.Windows.Forms.Application.DoEvents()
        Next

        ' Children sit one column level to the right of their parents.
        levelID = levelID + 1

        For Each strFlag In FamID_C

            dr_C = dtChild.Select("FamilyRecordID=" & strFlag)

            For rowID_C = 0 To dr_C.Length - 1
                LineNo = LineNo + 1
                ' A child already in the table keeps its first values, because
                ' updatePersonalDetails does not overwrite an existing row.
                updatePersonalDetails(CInt(dr_C(rowID_C)("IndividualRecordID")), "C", strFlag, LineNo, levelID)
                ' The recursion ends at people who head no family. A child who is also a spouse is
                ' reached here as "H" or "W", which only appends the family token to the row it
                ' already has.
                descendantConstructor(CInt(dr_C(rowID_C)("IndividualRecordID")), False, levelID)
                System.Windows.Forms.Application.DoEvents()
            Next

        Next

    End Sub

    ''' <summary>
    ''' Lists the families the person was born into, each ID followed by "~", for example "12~15~";
    ''' returns an empty string when there are none.
    ''' </summary>
    Private Shared Function GetChildFamID(ByVal IndiID As Integer) As String
        Dim dtChildFamID As New DataTable
        Dim drChildFamID As DataRow()
        Dim rowID As Int16
        Dim childFAMID As String = String.Empty

        dtChildFamID = tblChildToFamilyLink.FamilyRecordID_Sel(IndiID, False).Tables(0)

        drChildFamID = dtChildFamID.Select

        For rowID = 0 To drChildFamID.Length - 1
            childFAMID &= drChildFamID(rowID)("FamilyRecordID") & "~"
        Next

        Return childFAMID
    End Function

    ''' <summary>
    ''' Takes a "~"-terminated family list and visits each family's other children; each one is
    ''' added through getDescendant and, when they head a family, expanded through
    ''' descendantConstructor. isAnc is passed only to descendantConstructor.
    ''' </summary>
    Private Shared Sub GetBrother_Sister(ByVal FamID As Object, ByVal IndiID As Integer, Optional ByVal isAnc As Boolean = False)
        Dim famID_S As String()
        Dim FamID_S2 As String
        Dim rowID As Integer
        Dim rowID_S As Int16
        Dim dr_S As DataRow()


        ' Splitting "12~15~" yields "12", "15" and a trailing empty piece; the check below stops
        ' at that last piece, so an empty list ends at once.
        famID_S = Split(FamID, "~")

        For Each FamID_S2 In famID_S

            If rowID = famID_S.Length - 1 Then
                Exit Sub
            End If

            dr_S = dtChildtoFamily.Select("FamilyRecordID=" & FamID_S2 & " and IndividualRecordID<>" & IndiID)

            For rowID_S = 0 To dr_S.Length - 1
                If getDescendant(CInt(dr_S(rowID_S)("IndividualRecordID"))) Then
                    descendantConstructor(CInt(dr_S(rowID_S)("IndividualRecordID")), isAnc)
                End If

            Next
            rowID = rowID + 1
        Next

    End Sub

    ''' <summary>
    ''' Climbs from a person to their parents and beyond. For each family the person was born into,
    ''' columnlevel drops by one, both parents go into the ancestor table at that level along with
    ''' the family's children, and each parent is then climbed from the lowered level. Example:
    ''' called for the root at 0, the parents go in at -1 and the grandparents at -2.
    ''' </summary>
    Private Shared Sub ancestor(ByVal IndiID As Integer, Optional ByVal columnlevel As Integer = 0)

        Dim dr_child As DataRow() = dtChild.Select("IndividualRecordID=" & IndiID)
        Dim dr_family As DataRow()
        Dim rowID_child As Int16
        Dim rowID_family As Int16

        Dim famID As Integer = 0
        Dim indi_C As New Collection
        Dim i As Integer

        For rowID_child = 0 To dr_child.Length - 1
            famID = CInt(dr_child(rowID_child)("FamilyRecordID"))
            dr_family = dtSpouse.Select("FamilyRecordID=" & famID)

            columnlevel = columnlevel - 1
            For rowID_family = 0 To dr_family.Length - 1
                updatePersonalDetailsAnc(CInt(dr_family(rowID_family)("HUSBID")), "H", CInt(dr_family(rowID_family)("FamilyRecordID")), 0, columnlevel)
                ' Called without isAnc, so this family's children (all whose ID differs from the
                ' husband's) and the families they head go to the descendant table.
                GetBrother_Sister(dr_family(rowID_family)("FamilyRecordID") & "~", dr_family(rowID_family)("HUSBID"))

                updatePersonalDetailsAnc(CInt(dr_family(rowID_family)("WIFEID")), "W", CInt(dr_family(rowID_family)("FamilyRecordID")), 0, columnlevel)
                GetBrother_Sister(dr_family(rowID_family)("FamilyRecordID") & "~", dr_family(rowID_family)("WIFEID"))

                ' Parents are collected here and climbed only after both partners of every
                ' matching family row have been recorded.
                indi_C.Add(dr_family(rowID_family)("HUSBID"))
                indi_C.Add(dr_family(rowID_family)("WIFEID"))
            Next

            For Each i In indi_C
                ancestor(i, columnlevel)
            Next

        Next


    End Sub

    ''' <summary>
    ''' Starts an empty ancestor table and a fresh view over personal details. It must run before
    ''' getSpouse, ancestor and the second sibling pass, which add rows to it; Desc holds "HUSB" or
    ''' "WIFE".
    ''' </summary>
    Private Shared Sub createTable()

        dvIndDetails = tblIndividualRecords.GetPersonalDetails(0).Tables(0).DefaultView

        dtIndiDetails = New DataTable("IndividualDetails")
        dtIndiDetails.Columns.Add("IndividualRecordID", GetType(Integer))
        dtIndiDetails.Columns.Add("Fullname", GetType(String))
        dtIndiDetails.Columns.Add("BIRTDATE", GetType(String))
        dtIndiDetails.Columns.Add("BIRTADDR", GetType(String))
        dtIndiDetails.Columns.Add("CHRDATE", GetType(String))
        dtIndiDetails.Columns.Add("CHRADDR", GetType(String))
        dtIndiDetails.Columns.Add("DEATDATE", GetType(String))
        dtIndiDetails.Columns.Add("DEATADDR", GetType(String))
        dtIndiDetails.Columns.Add("BURIDATE", GetType(String))
        dtIndiDetails.Columns.Add("BURIADDR", GetType(String))
        dtIndiDetails.Columns.Add("MARRDATE", GetType(String))
        dtIndiDetails.Columns.Add("MARRADDR", GetType(String))
        dtIndiDetails.Columns.Add("Photo", GetType(String))
        dtIndiDetails.Columns.Add("Desc", GetType(String))
        dtIndiDetails.Columns.Add("xRefNo1", GetType(String))
        dtIndiDetails.Columns.Add("xRefNo2", GetType(String))
        dtIndiDetails.Columns.Add("LineNo", GetType(Integer))
        dtIndiDetails.Columns.Add("columnLevel", GetType(Int16))
        dtIndiDetails.Columns.Add("rowLevel", GetType(Int16))
        dtIndiDetails.Columns.Add("isSpouse", GetType(Boolean))


    End Sub

    ''' <summary>
    ''' Builds the descendant table. The primary key on IndividualRecordID lets Rows.Find look a
    ''' person up and makes a second Add of the same ID fail, which is why updatePersonalDetails
    ''' checks first; updatePersonalDetails also adds rows by position, so the column order matters.
    ''' </summary>
    Private Shared Sub individualRecordTableConstructor()

        dtIndividualDetails = New DataTable("IndividualDetails")

        Dim dcPK As New DataColumn("IndividualRecordID")
        dcPK.DataType = GetType(Integer)

        Dim dcxRefNo1 As New DataColumn("xRefNo1")
        dcxRefNo1.DataType = GetType(String)

        Dim dcxRefNo2 As New DataColumn("xRefNo2")
        dcxRefNo2.DataType = GetType(String)

        Dim dcColumnLevel As New DataColumn("columnLevel")
        dcColumnLevel.DataType = GetType(Integer)

        Dim isSpouse As New DataColumn("isSpouse")
        isSpouse.DataType = GetType(Boolean)

        Dim Genid As New DataColumn("GenID")
        Genid.DataType = GetType(Integer)

        Dim dcLineNo As New DataColumn("LineNo")
        dcLineNo.DataType = GetType(Integer)

        Dim dcRowLevel As New DataColumn("rowLevel")
        dcRowLevel.DataType = GetType(Integer)

        Dim dcTextLength As New DataColumn("textLength")
        dcTextLength.DataType = GetType(Integer)

        Dim dcTextHeight As New DataColumn("textHeight")
        dcTextHeight.DataType = GetType(Integer)

        Dim dcFullname As New DataColumn("Fullname")
        dcFullname.DataType = GetType(String)


        Dim dcBirtDate As New DataColumn("BIRTDATE")
        dcBirtDate.DataType = GetType(String)

        Dim dcBirtAddr As New DataColumn("BIRTADDR")
        dcBirtAddr.DataType = GetType(String)

        Dim dcChrDate As New DataColumn("CHRDATE")
        dcChrDate.DataType = GetType(String)

        Dim dcChrAddr As New DataColumn("CHRADDR")
        dcChrAddr.DataType = GetType(String)

        Dim dcDeatDate As New DataColumn("DEATDATE")
        dcDeatDate.DataType = GetType(String)

        Dim dcDeatAddr As New DataColumn("DEATADDR")
        dcDeatAddr.DataType = GetType(String)

        Dim dcBuriDate As New DataColumn("BURIDATE")
        dcBuriDate.DataType = GetType(String)

        Dim dcBuriAddr As New DataColumn("BURIADDR")
        dcBuriAddr.DataType = GetType(String)

        Dim dcMarrDate As New DataColumn("MARRDATE")
        dcMarrDate.DataType = GetType(String)

        Dim dcMarrAddr As New DataColumn("MARRADDR")
        dcMarrAddr.DataType = GetType(String)

        Dim dcPhoto As New DataColumn("Photo")
        dcPhoto.DataType = GetType(String)

        Dim dcTextLengthFullname As New DataColumn("textLengthFullname")
        dcTextLengthFullname.DataType = GetType(Double)

        dtIndividualDetails.Columns.Add(dcPK)
        dtIndividualDetails.Columns.Add(dcxRefNo1)
        dtIndividualDetails.Columns.Add(dcxRefNo2)
        dtIndividualDetails.Columns.Add(dcColumnLevel)
        dtIndividualDetails.Columns.Add(isSpouse)
        dtIndividualDetails.Columns.Add(Genid)
        dtIndividualDetails.Columns.Add(dcLineNo)
        dtIndividualDetails.Columns.Add(dcRowLevel)
        dtIndividualDetails.Columns.Add(dcTextLength)
        dtIndividualDetails.Columns.Add(dcTextHeight)
        dtIndividualDetails.Columns.Add(dcFullname)
        dtIndividualDetails.Columns.Add(dcBirtDate)
        dtIndividualDetails.Columns.Add(dcBirtAddr)
        dtIndividualDetails.Columns.Add(dcChrDate)
        dtIndividualDetails.Columns.Add(dcChrAddr)
        dtIndividualDetails.Columns.Add(dcDeatDate)
        dtIndividualDetails.Columns.Add(dcDeatAddr)
        dtIndividualDetails.Columns.Add(dcBuriDate)
        dtIndividualDetails.Columns.Add(dcBuriAddr)
        dtIndividualDetails.Columns.Add(dcMarrDate)
        dtIndividualDetails.Columns.Add(dcMarrAddr)
        dtIndividualDetails.Columns.Add(dcPhoto)
        dtIndividualDetails.Columns.Add(dcTextLengthFullname)

        dtIndividualDetails.Constraints.Add("key1", dcPK, True)
    End Sub

    ''' <summary>
    ''' Cell table with an auto-numbered key, so a cell found by Select on its level values can be
    ''' fetched again with Rows.Find.
    ''' </summary>
    Private Shared Sub columnRowLevelTableConstructor()

        dtColumnRowLevel = New DataTable("ColumnRowLevel")


        Dim dcPK As New DataColumn("ID")
        Dim dcColumnLevel As New DataColumn("columnLevel")
        Dim dcLineNo As New DataColumn("lineNo")
        Dim dcRowLevel As New DataColumn("rowLevel")
        Dim dcX As New DataColumn("x")
        Dim dcY As New DataColumn("y")
        Dim dcWidth As New DataColumn("width")
        Dim dcHeight As New DataColumn("height")
        Dim dcGenid As New DataColumn("GenID")
        Dim dcHasChild As New DataColumn("hasChild")
        Dim dcTextLength As New DataColumn("textLength")
        Dim dcTextHeight As New DataColumn("textHeight")

        dcPK.DataType = GetType(Integer)
        dcPK.AutoIncrement = True

        dcColumnLevel.DataType = GetType(Integer)
        dcLineNo.DataType = GetType(Integer)
        dcRowLevel.DataType = GetType(Integer)
        dcX.DataType = GetType(Double)
        dcY.DataType = GetType(Double)
        dcWidth.DataType = GetType(Double)
        dcHeight.DataType = GetType(Double)
        dcGenid.DataType = GetType(Double)
        dcHasChild.DataType = GetType(Boolean)
        dcTextLength.DataType = GetType(Integer)
        dcTextHeight.DataType = GetType(Integer)


        dtColumnRowLevel.Columns.Add(dcPK)
        dtColumnRowLevel.Columns.Add(dcColumnLevel)
        dtColumnRowLevel.Columns.Add(dcLineNo)
        dtColumnRowLevel.Columns.Add(dcRowLevel)
        dtColumnRowLevel.Columns.Add(dcX)
        dtColumnRowLevel.Columns.Add(dcY)
        dtColumnRowLevel.Columns.Add(dcWidth)
        dtColumnRowLevel.Columns.Add(dcHeight)
        dtColumnRowLevel.Columns.Add(dcGenid)
        dtColumnRowLevel.Columns.Add(dcHasChild)
        dtColumnRowLevel.Columns.Add(dcTextLength)
        dtColumnRowLevel.Columns.Add(dcTextHeight)


        dtColumnRowLevel.Constraints.Add("key1", dcPK, True)

    End Sub

    ''' <summary>
    ''' Adds or updates one person in the descendant table. Description is "H", "W" or "C": a spouse
    ''' gets the token Description &amp; FamID &amp; "~" in xRefNo1, and a child gets "C" &amp;
    ''' FamID &amp; " " in xRefNo2. A person already present is never added again; a spouse only
    ''' gains the extra token, and a repeated child changes nothing.
    ''' </summary>
    Private Shared Sub updatePersonalDetails(ByVal IndiID As Integer, ByVal Description As String, ByVal FamID As Integer, ByVal LineNo As Integer, Optional ByVal ColumnLevel As Integer = 0)

        Dim drPK As DataRow
        Dim drPersonalDetails As DataRow()
        Dim strxRefNo1 As String
        Dim strxRefNo2 As String
        Dim rowPersonalDetails As Int16
        Dim i As Int16
        Dim newIndiID As Integer
        Dim IndiID_Temp As Integer

        If IndiID = 0 Then
            ' A placeholder takes the first ID from 200000 upward not yet in the table. This
            ' keeps it clear of the primary key of real records.
            newIndiID = 200000
            ' The range holds one more candidate than the table has rows, so a free ID is always
            ' found.
            For IndiID_Temp = 200000 To 200000 + dtIndividualDetails.Rows.Count

                drPK = dtIndividualDetails.Rows.Find(IndiID_Temp)
                If drPK Is Nothing Then
                    newIndiID = IndiID_Temp
                    Exit For
                End If
            Next

            drPK = dtIndividualDetails.NewRow()
            drPK("IndividualRecordID") = newIndiID
            ' The placeholder keeps the family token, so the later token searches still pair it
            ' with its partner.
            drPK("xRefNo1") = Description & FamID & "~"
            drPK("xRefNo2") = " "
            drPK("columnLevel") = 0
            drPK("isSpouse") = False
            drPK("GenID") = 0
            drPK("LineNo") = 0
            drPK("rowLevel") = 0
            ' Fixed small size: two characters wide and emptyBox lines high.
            drPK("textLength") = 2
            drPK("textHeight") = emptyBox
            drPK("Fullname") = "?"
            drPK("BIRTDATE") = ""
            drPK("BIRTADDR") = ""
            drPK("CHRDATE") = ""
            drPK("CHRADDR") = ""
            drPK("DEATDATE") = ""
            drPK("DEATADDR") = ""
            drPK("BURIDATE") = ""
            drPK("BURIADDR") = ""
            drPK("MARRDATE") = ""
            drPK("MARRADDR") = ""
            drPK("Photo") = ""
            drPK("textLengthFullname") = 2

            dtIndividualDetails.Rows.Add(drPK)
            Exit Sub
        End If

        strxRefNo1 = ""
        strxRefNo2 = ""

        If Description = "C" Then
            strxRefNo2 = "C" & CStr(FamID) & " "
        Else
            strxRefNo1 = Description & FamID & "~"
        End If

        ' The token is appended only to an existing row; a new row takes it from strxRefNo1 below.
        If Description <> "C" Then
            drPK = dtIndividualDetails.Rows.Find(CInt(IndiID))
            If Not drPK Is Nothing Then
                drPK("xRefNo1") &= Description & CStr(FamID) & "~"
            End If
        End If

        drPK = dtIndividualDetails.Rows.Find(CInt(IndiID))

        If Not drPK Is Nothing Then Exit Sub

        drPersonalDetails = dtPersonalDetails.Select("IndividualRecordID = " & CStr(IndiID))
        Dim maxlenBirthPlace As Short = 0
        Dim maxLine As Short = 0
        Dim lenFullname As Short = 0
        ' Sizes the box from the source row. textHeight counts line_spacing plus one line per
        ' non-blank field at ordinals 3 to 9, and textLength is the longest of those fields or the
        ' full name. Example: a 12-character name, one 4-character date and one 20-character place
        ' give textLength 20, textHeight 4 and textLengthFullname 12.
        For rowPersonalDetails = 0 To drPersonalDetails.Length - 1
            maxlenBirthPlace = 0
            maxLine = 0
            lenFullname = 0
            maxLine = maxLine + line_spacing
            lenFullname = drPersonalDetails(rowPersonalDetails)("Fullname").length
            For i = 3 To 9

                If Not IsDBNull(drPersonalDetails(rowPersonalDetails)(i)) Then
                    If drPersonalDetails(rowPersonalDetails)(i).trim <> "" Then
                        If drPersonalDetails(rowPersonalDetails)(i).length > maxlenBirthPlace Then
                            maxlenBirthPlace = CShort(drPersonalDetails(rowPersonalDetails)(i).length)
                        End If
                        maxLine = maxLine + 1
                    End If
                End If

            Next

            If lenFullname > maxlenBirthPlace Then
                maxlenBirthPlace = lenFullname
            End If

            ' Values follow the column order of individualRecordTableConstructor; GenID and
            ' rowLevel start at 0, and the marriage fields stay blank until
            ' updatecolumnLevelSpouse fills them.
            dtIndividualDetails.Rows.Add(drPersonalDetails(rowPersonalDetails)("IndividualRecordID"), strxRefNo1, strxRefNo2, ColumnLevel, False, 0, LineNo, 0, maxlenBirthPlace, maxLine, drPersonalDetails(rowPersonalDetails)("Fullname"), drPersonalDetails(rowPersonalDetails)("BIRTDATE"), drPersonalDetails(rowPersonalDetails)("BIRTADDR"), drPersonalDetails(rowPersonalDetails)("CHRDATE"), drPersonalDetails(rowPersonalDetails)("CHRADDR"), drPersonalDetails(rowPersonalDetails)("DEATDATE"), drPersonalDetails(rowPersonalDetails)("DEATADDR"), drPersonalDetails(rowPersonalDetails)("BURIDATE"), drPersonalDetails(rowPersonalDetails)("BURIADDR"), "", "", drPersonalDetails(rowPersonalDetails)("Photo"), lenFullname)

        Next

    End Sub

    ''' <summary>
    ''' Adds one person to the ancestor table unless a row with that ID is already there, so a
    ''' person reached through several families keeps the first family and level. xRefNo1 is the
    ''' family the person is a spouse in, xRefNo2 the family they were born into or "0", and Desc is
    ''' "HUSB" for "H" and "WIFE" for anything else.
    ''' </summary>
    Private Shared Sub updatePersonalDetailsAnc(ByVal IndiID As Integer, ByVal Description As String, ByVal FamID As Integer, ByVal LineNo As Integer, Optional ByVal columnLevel As Integer = 0)

        Dim drPersonalDetails As DataRow() = dtIndiDetails.Select("IndividualRecordID = " & CStr(IndiID))
        Dim rowPersonalDetails As Int16
        Dim rowPersonal As Int16

        Dim strxRefNo1 As String
        Dim strxRefNo2 As String

        ' Any existing row for this ID ends the call.
        For rowPersonal = 0 To drPersonalDetails.Length - 1
            Exit Sub
        Next

        strxRefNo1 = CStr(IIf(FamID = 0, 0, FamID))
        strxRefNo1 = CStr(FamID)
        strxRefNo2 = GetChildID(IndiID)
        strxRefNo2 = CStr(IIf(strxRefNo2.Trim = "", 0, strxRefNo2))

        ' An absent partner becomes a "?" row with ID 0 and a blank Desc, so InsertAncestor counts
        ' it as neither husband nor wife. Because the check above also matches ID 0, only the
        ' first absent partner of a run gets such a row.
        If IndiID = 0 Then
            dtIndiDetails.Rows.Add(0, "?", "", "", "", "", "", "", "", "", "", "", "", "", CStr(FamID) & " ", "", 0, -1, 0, False)
            Exit Sub
        End If

        ' RowFilter narrows the shared view to this one person; DBNull fields are written as empty
        ' strings.
        dvIndDetails.RowFilter = "IndividualRecordID = " & CStr(IndiID)

        For rowPersonalDetails = 0 To dvIndDetails.Count - 1

            dtIndiDetails.Rows.Add(dvIndDetails(rowPersonalDetails)("IndividualRecordID"), dvIndDetails(rowPersonalDetails)("Fullname"), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("BirtDate")), "", dvIndDetails(rowPersonalDetails)("BirtDate")), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("BirtAddr")), "", dvIndDetails(rowPersonalDetails)("BirtAddr")), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("ChrDate")), "", dvIndDetails(rowPersonalDetails)("ChrDate")), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("ChrAddr")), "", dvIndDetails(rowPersonalDetails)("ChrAddr")), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("DeatDate")), "", dvIndDetails(rowPersonalDetails)("DeatDate")), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("DeatAddr")), "", dvIndDetails(rowPersonalDetails)("DeatAddr")), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("BuriDate")), "", dvIndDetails(rowPersonalDetails)("BuriDate")), IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("BuriAddr")), "", dvIndDetails(rowPersonalDetails)("BuriAddr")), "", "", IIf(IsDBNull(dvIndDetails(rowPersonalDetails)("Photo")), "", dvIndDetails(rowPersonalDetails)("Photo")), IIf(Description = "H", "HUSB", "WIFE"), strxRefNo1, strxRefNo2, LineNo, columnLevel, 0, False)

        Next

    End Sub

    ''' <summary>
    ''' Returns the last family in dtChild where the person is a child, or an empty string when
    ''' there is none.
    ''' </summary>
    Private Shared Function GetChildID(ByVal IndiID As Integer) As String
        Dim dr As DataRow() = dtChild.Select("IndividualRecordID = " & CStr(IndiID))
        Dim rowID_child As Int16
        Dim childID As String = String.Empty

        For rowID_child = 0 To dr.Length - 1
            childID = CStr(dr(rowID_child)("FamilyRecordID"))
        Next

        Return childID
    End Function

    ''' <summary>
    ''' Adds both partners of each family the person heads to the ancestor table at column level 0.
    ''' </summary>
    Private Shared Sub getSpouse(ByVal IndiID As Integer)
        Dim dr As DataRow() = dtSpouse.Select("HUSBID = " & CStr(IndiID) & " or WIFEID = " & CStr(IndiID))
        Dim rowID_spouse As Int16

        For rowID_spouse = 0 To dr.Length - 1
            updatePersonalDetailsAnc(CInt(dr(rowID_spouse)("HUSBID")), "H", CInt(dr(rowID_spouse)("FamilyRecordID")), 0)
            updatePersonalDetailsAnc(CInt(dr(rowID_spouse)("WIFEID")), "W", CInt(dr(rowID_spouse)("FamilyRecordID")), 0)
        Next
    End Sub

    ''' <summary>
    ''' Child generation numbers are set before spouse marriage details; both steps read the tokens
    ''' in xRefNo1.
    ''' </summary>
    Private Shared Sub reArrangeFamilyDetails()

        updateChildLevel()
        updateSpouseLevel()

    End Sub

    ''' <summary>
    ''' For each family token of a person placed right of column 0, gives that family's children
    ''' still at column 0 the next generation number from getGenID. Example: with no GenID above 1
    ''' yet, getGenID returns 1 and the matched children get 2; if any matched, the next family gets
    ''' 3.
    ''' </summary>
    Private Shared Sub updateChildLevel()
        Dim columnLevel As Int16 = 0
        Dim dr As DataRow() = dtIndividualDetails.Select("trim(xRefNo1) <> '' ")
        Dim arrxRefNo As String()
        Dim rowId As Int16
        Dim rowId_F As Int16

        For rowId = 0 To dtIndividualDetails.Rows.Count - 1

            If dtIndividualDetails.Rows(rowId)("xRefNo1").trim <> "" Then

                arrxRefNo = System.Text.RegularExpressions.Regex.Split(dtIndividualDetails.Rows(rowId)("xRefNo1").trim, "~")

                For rowId_F = 0 To arrxRefNo.Length - 1

                    If arrxRefNo(rowId_F).Trim = "" Then Continue For
                    ' Mid(..., 2) drops the H/W letter, leaving the family ID; the level itself
                    ' comes from the current row.
                    columnLevel = getcolumnLevel(Mid(arrxRefNo(rowId_F).Trim, 2), rowId)

                    If columnLevel > 0 Then

                        updatecolumnLevelChild(Mid(arrxRefNo(rowId_F).Trim, 2), columnLevel, getGenID() + 1)

                    End If

                Next

            End If

        Next


    End Sub

    ''' <summary>
    ''' Sets GenID on every row still at columnLevel 0 whose trimmed xRefNo2 equals "C" plus the
    ''' family ID.
    ''' </summary>
    Private Shared Sub updatecolumnLevelChild(ByVal xRefNo1 As String, ByVal columnLevel As Integer, ByVal GenID As Integer)
        Dim searchString As String
        Dim DR As DataRow()
        Dim row As Int16
        Dim drPK As DataRow

        searchString = "columnLevel = 0 and trim(xRefNo2) =  'C" & Trim(xRefNo1) & "' "

        DR = dtIndividualDetails.Select(searchString)

        For row = 0 To DR.Length - 1

            drPK = dtIndividualDetails.Rows.Find(DR(row)("IndividualRecordID"))
            If Not drPK Is Nothing Then
                drPK("GenID") = GenID

            End If

        Next

    End Sub

    ''' <summary>
    ''' For each family token of a person at a columnLevel above 0, marks the opposite partner in
    ''' that family as a spouse and copies the marriage details onto them.
    ''' </summary>
    Private Shared Sub updateSpouseLevel()
        Dim columnLevel As Int16 = 0
        Dim dr As DataRow() = dtIndividualDetails.Select(" columnLevel > 0 and trim(xRefNo1) <> '' ")
        Dim arrxRefNo As String()
        Dim rowId As Int16
        Dim rowId_F As Int16

        For rowId = 0 To dtIndividualDetails.Rows.Count - 1
            arrxRefNo = System.Text.RegularExpressions.Regex.Split(dtIndividualDetails.Rows(rowId)("xRefNo1"), "~")

            For rowId_F = 0 To arrxRefNo.Length - 1

                If arrxRefNo(rowId_F).Trim = "" Then Continue For
                columnLevel = getcolumnLevel(Mid(arrxRefNo(rowId_F).Trim, 2), rowId)
                If columnLevel > 0 Then
                    ' Passes the whole token, for example "H12", together with its first letter.
                    updatecolumnLevelSpouse(arrxRefNo(rowId_F).Trim, columnLevel, Mid(arrxRefNo(rowId_F).Trim, 1, 1))
                End If
            Next
        Next


    End Sub

    ''' <summary>
    ''' Turns "H12" into the key "W12~" (and "W12" into "H12~") and finds the rows carrying that
    ''' key. Only rows with a blank xRefNo2, meaning people not entered as children, receive
    ''' MARRDATE and MARRADDR from the marriage table, one extra text line per non-blank value, and
    ''' the isSpouse flag.
    ''' </summary>
    Private Shared Sub updatecolumnLevelSpouse(ByVal xRefNo1 As String, ByVal columnLevel As Integer, ByVal Desc As String)
        Dim searchString As String
        Dim DR As DataRow()
        Dim row As Int16
        Dim drPK As DataRow
        Dim IndiID As Integer
        Dim Men As MarrDetailsInfo
        Dim dblHeight As Double

        Dim key As String

        ' The trailing "~" keeps the key "W12~" from matching inside a longer token such as
        ' "W123~".
        key = IIf(Mid(xRefNo1, 1, 1) = "H", "W" & Mid(xRefNo1, 2), "H" & Mid(xRefNo1, 2)) & "~"

        searchString = "xRefNo1 like '%" & key & "%'"
        DR = dtIndividualDetails.Select(searchString)

        Men = New MarrDetailsInfo
        dblHeight = 0
        For row = 0 To DR.Length - 1

            If DR(row)("xRefNo2").trim = "" Then

                IndiID = DR(row)("IndividualRecordID")
                drPK = dtIndividualDetails.Rows.Find(IndiID)
                Men = MarrDetails.getMarrDetails(dtMarriageDetails, Mid(xRefNo1, 2))
                If Men.MARRDATE.Trim <> "" Then
                    drPK("MARRDATE") = Men.MARRDATE
                    dblHeight = dblHeight + 1
                End If

                If Men.MARRADDR.Trim <> "" Then
                    drPK("MARRADDR") = Men.MARRADDR
                    dblHeight = dblHeight + 1
                End If

                drPK("textHeight") = IIf(IsDBNull(drPK("textHeight")), 0, drPK("textHeight")) + dblHeight
                drPK("isSpouse") = True
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns the columnLevel of the row at position ID when it is above 0; zero and negative
    ''' levels both give 0.
    ''' </summary>
    Private Shared Function getcolumnLevel(ByVal xRefNo1 As String, ByVal ID As Integer) As Int16

        Dim columnLevel As Int16 = 0
        If dtIndividualDetails.Rows(ID)("columnLevel") > columnLevel Then
            columnLevel = dtIndividualDetails.Rows(ID)("columnLevel")
        End If

        Return columnLevel

    End Function

    ''' <summary>
    ''' Returns the largest GenID in the table, but never less than 1; the filter already skips
    ''' values of 1 or below.
    ''' </summary>
    Private Shared Function getGenID() As Integer
        Dim maxGenID As Integer = 1
        Dim dr As DataRow()
        Dim rowID As Int16

        dr = dtIndividualDetails.Select("GenID > " & maxGenID)

        For rowID = 0 To dr.Length - 1
            If dr(rowID)("GenID") > maxGenID Then
                maxGenID = dr(rowID)("GenID")
            End If
        Next

        Return maxGenID

    End Function

#Region "updateLineNo"

    Private Shared Function updateLineNo()

        Dim LineNo As Integer = 0
        Dim lineNo_Bfr As Integer = 0

        Dim row As Int16
        Dim arrxref As String()
        Dim row_F As Int16
        Dim IndiID As Integer
        Dim i As Integer

        For row = 0 To dtIndividualDetails.Rows.Count - 1

            IndiID = dtIndividualDetails.Rows(row)("IndividualRecordID")

            If row = 0 Then
                dtIndividualDetails.Rows(row).BeginEdit()
                dtIndividualDetails.Rows(row)("lineNo") = 1
                dtIndividualDetails.Rows(row).EndEdit()
            End If

            If dtIndividualDetails.Rows(row)("xRefNo1").trim <> "" Then
                arrxref = System.Text.RegularExpressions.Regex.Split(dtIndividualDetails.Rows(row)("xRefNo1").Trim, "~")

                For row_F = 0 To arrxref.Length - 1
                    If arrxref(row_F).Trim <> "" Then
                        updateLineNo(arrxref(row_F).Trim.Substring(1), dtIndividualDetails.Rows(row)("lineno"))
                    End If
                Next

            End If

        Next

        For i = 0 To dtIndividualDetails.Rows.Count - 1

            IndiID = dtIndividualDetails.Rows(i)("IndividualRecordID")
            If i = 0 Then
                LineNo = 1
            End If

            If (dtIndividualDetails.Rows(i)("lineNo") <> lineNo_Bfr) Then
                lineNo_Bfr = CInt(dtIndividualDetails.Rows(i)("lineNo"))

                If Not dtIndividualDetails.Rows(i)("lineNo") = 1 Then
                    LineNo = LineNo + 1

                End If
                If dtIndividualDetails.Rows(i)("rowLevel") = 0 Then
                    Dim dr As DataRow = dtIndividualDetails.Rows.Find(IndiID)
                    dr("rowLevel") = LineNo
                End If

            End If

            ' This sets rowLevel on every row, including rows whose lineNo matches the row before.
            updateRowLevelDraft(IndiID, LineNo)

        Next


    End Function

    Private Shared Function updateRowLevelDraft(ByVal IndiID As Integer, ByVal rowLevel As Integer)
        Dim dr As DataRow = dtIndividualDetails.Rows.Find(IndiID)
        dr("rowLevel") = rowLevel
    End Function

    Private Shared Function updateLineNo(ByVal xRefNo1 As Integer, ByVal lineNo As Integer)
        Dim searchString As String
        Dim DR As DataRow()
        Dim row As Int16
        Dim drPK As DataRow
        Dim IndiID As Integer
        Dim key As String
        Dim key1 As String

        key = "H" & xRefNo1
        key1 = "W" & xRefNo1
        searchString = "lineno = 0 AND (xRefNo1 like '%" & key & "~%' OR xRefNo1 like '%" & key1 & "~%')"
        DR = dtIndividualDetails.Select(searchString)

        For row = 0 To DR.Length - 1

            If DR(row)("lineno") = 0 Then

                IndiID = CInt(DR(row)("IndividualRecordID"))
                drPK = dtIndividualDetails.Rows.Find(IndiID)
                drPK("lineno") = lineNo

            End If
        Next
    End Function

#End Region

    ''' <summary>
    ''' Turns each person into a size and merges it into their cell. Height is textHeight times
    ''' line_spacing, plus imageHeightPadding when a thumbnail is made, plus three line spacings.
    ''' Width is textLength times letter_spacing when it exceeds the name length, otherwise times
    ''' letter_spacingFullname, plus right_margin. Example: textHeight 4 with a photo gives 4*2 + 10
    ''' + 6 = 24; textLength 20 against a 12-character name gives 20*2 + 5 = 45.
    ''' </summary>
    Private Shared Function updateColumnRowLevel()

        Dim columnLevel As Integer
        Dim textLength As Double = 0
        Dim maxTextHeigt As Double = 0
        Dim lineNo As Integer
        Dim imageHeight As Double = 0
        Dim row As Int16
        Dim photo As String
        Dim rowLevel As Integer
        Dim genid As Integer

        For row = 0 To dtIndividualDetails.Rows.Count - 1

            genid = CInt(dtIndividualDetails.Rows(row)("GenID"))

            imageHeight = 0

            maxTextHeigt = 0

            photo = IIf(IsDBNull(dtIndividualDetails.Rows(row)("Photo")), "", dtIndividualDetails.Rows(row)("Photo"))

            ' The result of creatingThumbnail decides whether the box reserves room for a photo.
            If svgImage.creatingThumbnail(photo, imageWidthPadding, imageHeightPadding, "") Then imageHeight = imageHeightPadding

            maxTextHeigt = dtIndividualDetails.Rows(row)("textHeight") * line_spacing + imageHeight + (line_spacing * 3)
            If dtIndividualDetails.Rows(row)("textLength") > dtIndividualDetails.Rows(row)("textLengthFullname") Then
                textLength = dtIndividualDetails.Rows(row)("textLength") * letter_spacing


            Else
                textLength = dtIndividualDetails.Rows(row)("textLength") * letter_spacingFullname

            End If

            columnLevel = CInt(dtIndividualDetails.Rows(row)("columnLevel"))
            lineNo = CInt(dtIndividualDetails.Rows(row)("lineNo"))
            rowLevel = CInt(dtIndividualDetails.Rows(row)("rowLevel"))

            ' Both sizes are narrowed to Integer by the overload's parameter types.
            updateColumnRowLevel(columnLevel, lineNo, rowLevel, genid, textLength + right_margin, maxTextHeigt)

        Next
    End Function
    ''' <summary>
    ''' Merges into the cell with the same columnLevel, lineNo and rowLevel: heights add up, so
    ''' people sharing a cell stack, and the width keeps the larger value. A new cell starts with x,
    ''' y, width and height at 0 and hasChild False.
    ''' </summary>
    Private Shared Function updateColumnRowLevel(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer, ByVal GenID As Integer, ByVal textLength As Integer, ByVal textHeight As Integer)

        Dim DR As DataRow
        Dim rows As DataRow()
        Dim row As Int16

        rows = dtColumnRowLevel.Select(" columnLevel = " & columnLevel & " and lineNo = " & lineNo & " and rowLevel = " & rowLevel)

        For row = 0 To rows.Length - 1

            DR = dtColumnRowLevel.Rows.Find(rows(row)("ID"))
            DR("textHeight") += textHeight

            If textLength > DR("textLength") Then DR("textLength") = textLength


            Exit Function

        Next
        ' Cells in column 1 always take GenID 1.
        If columnLevel = 1 Then GenID = 1
        DR = dtColumnRowLevel.NewRow

        DR("columnLevel") = columnLevel
        DR("lineNo") = lineNo
        DR("rowLevel") = rowLevel
        DR("x") = 0
        DR("y") = 0
        DR("width") = 0
        DR("height") = 0
        DR("GenID") = GenID
        DR("hasChild") = False
        DR("textLength") = textLength
        DR("textHeight") = textHeight

        dtColumnRowLevel.Rows.Add(DR)

    End Function
    ''' <summary>
    ''' Reduces the cells to one width per column level in dtXTable, the widest textLength of that
    ''' level; x stays 0 at this stage.
    ''' </summary>
    Private Shared Sub updateXPositionDesc()
        Dim row As Int16

        For row = 0 To dtColumnRowLevel.Rows.Count - 1
            updateXPositionDesc(dtColumnRowLevel.Rows(row)("columnLevel"), dtColumnRowLevel.Rows(row)("textLength"))
        Next
    End Sub
    ''' <summary>
    ''' Raises the existing row for this level when the new length is larger, or appends a row if
    ''' the level is new.
    ''' </summary>
    Private Shared Sub updateXPositionDesc(ByVal columnLevel As Integer, ByVal textLength As Integer)
        Dim row As Int16

        For row = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(row)("columnLevel") = columnLevel Then
                If textLength > dtXTable.Rows(row)("textLength") Then
                    dtXTable.Rows(row).BeginEdit()
                    dtXTable.Rows(row)("textLength") = textLength
                    dtXTable.Rows(row).EndEdit()

                End If
                Exit Sub
            End If
        Next

        dtXTable.Rows.Add(columnLevel, textLength, 0)

    End Sub

    ''' <summary>
    ''' Marks a person's cell hasChild when any family they are a spouse in has at least one child
    ''' row; one such family is enough, so the search stops there.
    ''' </summary>
    Private Shared Sub updatehasChild()

        Dim arrxRefNo1 As String()
        Dim rowID As Int16
        Dim rowID_F As Int16

        For rowID = 0 To dtIndividualDetails.Rows.Count - 1

            If dtIndividualDetails.Rows(rowID)("xRefNo1").trim <> "" Then

                arrxRefNo1 = System.Text.RegularExpressions.Regex.Split(dtIndividualDetails.Rows(rowID)("xRefNo1").trim, "~")

                For rowID_F = 0 To arrxRefNo1.Length - 1

                    If arrxRefNo1(rowID_F).Trim = "" Then Continue For
                    If hasChild(Mid(arrxRefNo1(rowID_F).Trim, 2)) Then
                        updatehasChild(dtIndividualDetails.Rows(rowID)("columnLevel"), dtIndividualDetails.Rows(rowID)("lineNo"), dtIndividualDetails.Rows(rowID)("rowLevel"))
                        Exit For
                    End If

                Next

            End If

        Next
    End Sub

    ''' <summary>
    ''' Flags every cell that matches all three coordinates.
    ''' </summary>
    Private Shared Sub updatehasChild(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer)
        Dim row As Integer

        For row = 0 To dtColumnRowLevel.Rows.Count - 1
            If dtColumnRowLevel.Rows(row)("columnLevel") = columnLevel And dtColumnRowLevel.Rows(row)("lineNo") = lineNo And dtColumnRowLevel.Rows(row)("rowLevel") = rowLevel Then
                dtColumnRowLevel.Rows(row).BeginEdit()
                dtColumnRowLevel.Rows(row)("hasChild") = True
                dtColumnRowLevel.Rows(row).EndEdit()

            End If
        Next

    End Sub

    ''' <summary>
    ''' True when some row's trimmed xRefNo2 equals "C" plus the family ID; the pattern has no
    ''' wildcard, so LIKE acts as an exact match and family 12 does not match "C123".
    ''' </summary>
    Private Shared Function hasChild(ByVal xRefNo1 As String) As Boolean
        Dim hasData As Boolean = False

        Dim DR As DataRow()
        Dim searchString As String
        Dim KeyString As String
        Dim row As Integer

        KeyString = "C" & xRefNo1
        searchString = "trim(xRefNo2) like '" & RTrim(KeyString) & "'"

        DR = dtIndividualDetails.Select(searchString)

        For row = 0 To DR.Length - 1
            hasData = True

            Exit For

        Next

        Return hasData
    End Function

    ''' <summary>
    ''' Sets x for each generation level. Each level's width comes from the first ancestor row at
    ''' that level; the levels are then placed side by side in the order they were added, each
    ''' starting where the earlier ones end, with level 1 at 0. Example: widths 230, 180 and 200 for
    ''' levels 1, 2 and 3 give x 0, 230 and 410.
    ''' </summary>
    Private Shared Sub updateXPosition()
        Dim row As Int16

        For row = 0 To dtAncestor.Rows.Count - 1
            updateXPosition(dtAncestor.Rows(row)("LevelID"), dtAncestor.Rows(row)("width"), 7)
        Next

        _x = 0

        For row = 0 To dtXTable.Rows.Count - 1
            _x += dtXTable.Rows(row)("width")
            If dtXTable.Rows(row)("LevelID") = CInt(1) Then
                updateXPosition(dtXTable.Rows(row)("LevelID"), 0)
            Else
                updateXPosition(dtXTable.Rows(row)("LevelID"), _x - dtXTable.Rows(row)("width"))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds the level with this width only if dtXTable does not have it yet, so the first family of
    ''' a level sets that level's width.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal width As Integer, ByVal padding As Integer)
        Dim row As Int16

        For row = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(row)("LevelID") = LevelID Then
                Exit Sub
            End If

        Next

        dtXTable.Rows.Add(LevelID, width, 0)
    End Sub

    ''' <summary>
    ''' Stores x for the level and copies it, shifted by 30, to every family of that level together
    ''' with the level's width, so all boxes of one generation share the same width.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal x As Integer)
        Dim rowDr As Int16
        Dim rowDtAncestor As Int16
        Dim width As Integer = 0

        For rowDr = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(rowDr)("LevelID") = LevelID Then
                dtXTable.Rows(rowDr).BeginEdit()
                dtXTable.Rows(rowDr)("x") = CInt(x)
                dtXTable.Rows(rowDr).EndEdit()
                width = dtXTable.Rows(rowDr)("width")
                Exit For
            End If
        Next

        For rowDtAncestor = 0 To dtAncestor.Rows.Count - 1
            If dtAncestor.Rows(rowDtAncestor)("LevelID") = LevelID Then
                dtAncestor.Rows(rowDtAncestor).BeginEdit()
                dtAncestor.Rows(rowDtAncestor)("x") = x + 30
                dtAncestor.Rows(rowDtAncestor)("width") = width
                dtAncestor.Rows(rowDtAncestor).EndEdit()

            End If
        Next

    End Sub

#Region "Count LevelID"

    ''' <summary>
    ''' Builds the ancestor-pass tables and fills them from dtIndiDetails: distinct families first,
    ''' then one dtAncestor row per family, then levels and parent flags. dtXTable is recreated here
    ''' with the LevelID/width/x columns that updateXPosition reads.
    ''' </summary>
    Private Shared Sub initializedTable()

        '================================================================
        dtAncestor = New DataTable("Ancestor")

        dtAncestor.Columns.Add("ID", GetType(Integer))
        dtAncestor.Columns.Add("LevelID", GetType(Integer))
        dtAncestor.Columns.Add("FamilyRecordID", GetType(Integer))
        dtAncestor.Columns.Add("HUSBID", GetType(Integer))
        dtAncestor.Columns.Add("WIFEID", GetType(Integer))
        dtAncestor.Columns.Add("HUSB_ChildID", GetType(Integer))
        dtAncestor.Columns.Add("WIFE_ChildID", GetType(Integer))
        dtAncestor.Columns.Add("width", GetType(Integer))
        dtAncestor.Columns.Add("height", GetType(Integer))
        dtAncestor.Columns.Add("x", GetType(Integer))
        dtAncestor.Columns.Add("hasParent", GetType(Boolean))
        '================================================================
        dtAncestorFull = New DataTable("Ancestor")

        dtAncestorFull.Columns.Add("ID", GetType(Integer))
        dtAncestorFull.Columns.Add("LevelID", GetType(Integer))
        dtAncestorFull.Columns.Add("FamilyRecordID", GetType(Integer))
        dtAncestorFull.Columns.Add("HUSBID", GetType(Integer))
        dtAncestorFull.Columns.Add("WIFEID", GetType(Integer))
        dtAncestorFull.Columns.Add("HUSB_ChildID", GetType(Integer))
        dtAncestorFull.Columns.Add("WIFE_ChildID", GetType(Integer))
        dtAncestorFull.Columns.Add("width", GetType(Integer))
        dtAncestorFull.Columns.Add("height", GetType(Integer))
        dtAncestorFull.Columns.Add("x", GetType(Integer))
        dtAncestorFull.Columns.Add("hasParent", GetType(Boolean))

        '================================================================
        dtFamily = New DataTable("Family")

        dtFamily.Columns.Add("FamilyRecordID", GetType(Integer))

        '================================================================

        dtXTable = New DataTable("XTable")

        dtXTable.Columns.Add("LevelID", GetType(Integer))
        dtXTable.Columns.Add("width", GetType(Integer))
        dtXTable.Columns.Add("x", GetType(Integer))

        '================================================================


        InsertFamilyRecordID()

        Dim drFamily As DataRow

        For Each drFamily In dtFamily.Rows
            InsertAncestor(drFamily("FamilyRecordID"))
        Next

        updateLevelID()
        updateHasParent()

    End Sub

    ''' <summary>
    ''' Collects each distinct family ID from the xRefNo1 values of the ancestor table; the text is
    ''' converted to Integer by the parameter type.
    ''' </summary>
    Private Shared Sub InsertFamilyRecordID()

        Dim drIndiDetails As DataRow
        For Each drIndiDetails In dtIndiDetails.Rows

            InsertFamilyRecordID(drIndiDetails("Desc"), drIndiDetails("xRefNo1"))

        Next

    End Sub

    ''' <summary>
    ''' A linear scan keeps dtFamily free of duplicates.
    ''' </summary>
    Private Shared Sub InsertFamilyRecordID(ByVal Desc As String, ByVal FamilyRecordID As Integer)
        Dim drFamily As DataRow

        For Each drFamily In dtFamily.Rows
            If drFamily("FamilyRecordID") = FamilyRecordID Then Exit Sub
        Next

        dtFamily.Rows.Add(FamilyRecordID)

    End Sub

    ''' <summary>
    ''' Builds one box per family from its spouse rows in dtIndiDetails. Each non-blank field from
    ''' Fullname through MARRADDR, on either partner, adds _rowSpan to the height, and the longest
    ''' such field sets the width. Example: five non-blank fields, the longest 14 characters, give
    ''' width 14*15 + 20 = 230 and height 5*11 + 20 = 75.
    ''' </summary>
    Private Shared Sub InsertAncestor(ByVal FamilyRecordID As Integer)
        Dim wife_ChildID As String
        Dim husb_ChildID As String
        Dim husbID As String
        Dim wifeID As String
        Dim drDetails As DataRow()
        Dim dr As DataRow
        Dim x1 As Int16
        Dim x2 As Int16
        Dim width As Integer
        Dim height As Integer
        Dim searchString As String

        For Each dr In dtAncestor.Rows
            If dr("FamilyRecordID") = FamilyRecordID Then Exit Sub

        Next

        '///get Husb and wife ID

        searchString = "trim(xRefNo1) = " & FamilyRecordID
        drDetails = dtIndiDetails.Select(searchString)

        height = 0
        width = 0

        For x1 = 0 To drDetails.Length - 1

            ' Desc "HUSB" or "WIFE" picks the partner; the placeholder's blank Desc matches
            ' neither branch.
            If Mid(drDetails(x1)("Desc"), 1, 1) = "H" Then
                husbID = CStr(drDetails(x1)("IndividualRecordID"))
                ' The partner's birth family, which updateLevelID and updateHasParent use to link
                ' this family to the one above it.
                husb_ChildID = CStr(drDetails(x1)("xRefNo2"))
            ElseIf Mid(drDetails(x1)("Desc"), 1, 1) = "W" Then
                wifeID = CStr(drDetails(x1)("IndividualRecordID"))
                wife_ChildID = CStr(drDetails(x1)("xRefNo2"))
            End If

            ' Ordinals 1 to 11 are Fullname through MARRADDR in createTable's column order.
            For x2 = 1 To 11
                If drDetails(x1)(dtIndiDetails.Columns(x2)) Is Nothing Then
                ElseIf drDetails(x1)(dtIndiDetails.Columns(x2)).trim <> "" Then
                    height = height + _rowSpan
                    If drDetails(x1)(dtIndiDetails.Columns(x2)).length > width Then
                        width = drDetails(x1)(dtIndiDetails.Columns(x2)).length
                    End If
                End If
            Next
        Next


        '///Add Row

        dtAncestor.Rows.Add(0, 0, FamilyRecordID, husbID, wifeID, husb_ChildID, wife_ChildID, width * padding + widthPadding, height + 20, 0, False)

    End Sub

    ''' <summary>
    ''' The first family gets level 1, then each family in table order passes its level plus one to
    ''' the birth families of its husband and wife. Levels pass on in this single pass, so a
    ''' family's level is right only when the families below it come earlier in the table; rows
    ''' never reached keep 0. Example: if F1's husband was born in F2 and its wife in F3, F2 and F3
    ''' get level 2.
    ''' </summary>
    Private Shared Sub updateLevelID()
        Dim row As Int16
        Dim husbChildID As Integer
        Dim wifeChildID As Integer

        For row = 0 To dtAncestor.Rows.Count - 1
            dtAncestor.Rows(row).BeginEdit()
            dtAncestor.Rows(row)("LevelID") = 1
            dtAncestor.Rows(row)("x") = 0
            dtAncestor.Rows(row).EndEdit()
            ' Only the first row is set.
            Exit For
        Next


        For row = 0 To dtAncestor.Rows.Count - 1
            husbChildID = IIf(IsDBNull(dtAncestor.Rows(row)("HUSB_ChildID")), 0, dtAncestor.Rows(row)("HUSB_ChildID"))
            wifeChildID = IIf(IsDBNull(dtAncestor.Rows(row)("WIFE_ChildID")), 0, dtAncestor.Rows(row)("WIFE_ChildID"))
            updateLevelID(husbChildID, dtAncestor.Rows(row)("LevelID"))
            updateLevelID(wifeChildID, dtAncestor.Rows(row)("LevelID"))
        Next

    End Sub

    Private Shared Sub updateLevelID(ByVal ChildID As Integer, ByVal LevelID As Integer)
        Dim row As Integer

        For row = 0 To dtAncestor.Rows.Count - 1
            If dtAncestor.Rows(row)("FamilyRecordID") = ChildID Then
                dtAncestor.Rows(row).BeginEdit()
                dtAncestor.Rows(row)("LevelID") = LevelID + 1
                dtAncestor.Rows(row).EndEdit()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Flags a family when the husband's or wife's birth family is itself one of the ancestor
    ''' families; a DBNull birth family is looked up as 0.
    ''' </summary>
    Private Shared Sub updateHasParent()
        Dim row As Int16
        Dim ID As Integer

        For row = 0 To dtAncestor.Rows.Count - 1
            ID = 0

            ID = IIf(IsDBNull(dtAncestor.Rows(row)("HUSB_ChildID")), 0, dtAncestor.Rows(row)("HUSB_ChildID"))
            If dtAncestor.Rows(row)("hasParent") = False Then
                If hasParent(ID) Then
                    dtAncestor.Rows(row).BeginEdit()
                    dtAncestor.Rows(row)("hasParent") = True
                    dtAncestor.Rows(row).EndEdit()

                End If
            End If

            ID = IIf(IsDBNull(dtAncestor.Rows(row)("WIFE_ChildID")), 0, dtAncestor.Rows(row)("WIFE_ChildID"))
            If dtAncestor.Rows(row)("hasParent") = False Then
                If hasParent(ID) Then
                    dtAncestor.Rows(row).BeginEdit()
                    dtAncestor.Rows(row)("hasParent") = True
                    dtAncestor.Rows(row).EndEdit()

                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' True when dtAncestor holds a family with this ID.
    ''' </summary>
    Private Shared Function hasParent(ByVal ChildID As Integer) As Boolean
        Dim hasData As Boolean = False
        Dim DR As DataRow()
        Dim row As Int16

        DR = dtAncestor.Select("FamilyRecordID = " & CStr(ChildID))

        For row = 0 To DR.Length - 1
            hasData = True
            Exit For

        Next

        Return hasData

    End Function

#End Region

End Class
End Namespace

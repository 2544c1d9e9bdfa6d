' Builds the tables behind an ancestor chart. Starting from one individual, it walks up through
' each family in which a person is a child and records both partners' display details. It then
' turns each parents' family into a sized box, assigns boxes to generation levels and flags boxes
' whose partners have parents of their own. Each level is placed in its own column. All working
' tables are shared fields that the constructor rebuilds on every call and fills in a fixed order,
' because each step reads columns that the step before it wrote. The finished ancestor,
' individual-details and per-level tables go to Combination_Ancestor_View together with the
' caller's StringBuilder.
Imports EvvoLin.svg
Imports EvvoLin.businessDB
Namespace svg
Public Class Combination_Ancestor

    ''' <summary>
    ''' Spouse, child-link and marriage rows come from the business layer, while the individual,
    ''' ancestor, family and level tables are built here; every constructor call replaces all of
    ''' them.
    ''' </summary>
    Shared dtSpouse As DataTable = Nothing
    Shared dtChild As DataTable = Nothing
    Shared dtIndiDetails As DataTable = Nothing
    Shared dtMarrDetails As DataTable = Nothing
    ''' <summary>
    ''' One row per parents' family: its two partners, each partner's own child-family ID, box size,
    ''' x position, and whether either partner has a box of parents.
    ''' </summary>
    Shared dtAncestor As DataTable = Nothing
    Shared dvIndDetails As DataView = Nothing
    Shared dtFamily As DataTable = Nothing
    ''' <summary>
    ''' One row per generation level, keyed on LevelID, holding the widest box width of that level
    ''' and the level's x offset.
    ''' </summary>
    Shared dtXTable As DataTable = Nothing
    Shared Symbols As Collection

    ''' <summary>
    ''' Running left edge while level columns are laid out; it only decreases, so older generations
    ''' get more negative x.
    ''' </summary>
    Shared _x As Double
    ''' <summary>
    ''' Each text line adds line_spacing to a box height, each character of the longest line adds
    ''' letter_spacing to its width, and widthPadding is added both to widths and to every box x.
    ''' </summary>
    Shared line_spacing As Double = 2.0
    Shared letter_spacing As Double = 2.0
    Shared letter_spacingFullname As Double = 2.0
    Shared widthPadding As Double = 15
    Shared right_margin As Double = 5

    ''' <summary>
    ''' Thumbnail size passed to svgImage.creatingThumbnail; a box with a photo grows by
    ''' imageHeightPadding plus one line.
    ''' </summary>
    Shared imageHeightPadding As Double = 15
    Shared imageWidthPadding As Double = 15


    Sub New(ByVal IndiID As Integer, ByVal DescendantDetails As System.Text.StringBuilder)

        ' The individual table must exist before ancestor runs, and the ancestor tables must exist
        ' before InsertAncestor, so this order is fixed.
        tableConstructor()

        Symbols = New Collection
        Symbols = tblEvents.getSymbols

        ancestorTableConstructor()

        dtSpouse = tblFamilyRecords.Familysel(True).Tables(0)
        dtChild = tblChildToFamilyLink.ChildToFamilyLink_Sel.Tables(0)
        dtMarrDetails = tblFamilyRecords.MarriageDetails.Tables(0)

        ' Fills dtIndiDetails with the ancestors of IndiID; IndiID gets no row of its own, only
        ' the partners of the families it descends from.
        ancestor(IndiID)

        ' Each distinct family ID in xRefNo1 becomes one box, in first-seen order, so the first
        ' box is the starting individual's parents.
        InsertFamilyRecordID()
        For Each drFam As DataRow In dtFamily.Rows
            InsertAncestor(drFam.Item("FamilyRecordID"))
        Next

        ' Levels must exist before x positions are set, because updateXPosition groups boxes by
        ' LevelID.
        updateLevelID()
        updateHasParent()
        updateXPosition()

        Dim f As New Combination_Ancestor_View(dtAncestor, dtIndiDetails, dtXTable, DescendantDetails)

    End Sub

    ''' <summary>
    ''' dvIndDetails holds all personal details and is narrowed per lookup by RowFilter. Column
    ''' order matters: InsertAncestor reads columns 1 to 11 by index as box text, and
    ''' xRefNo1/xRefNo2 carry family IDs.
    ''' </summary>
    Private Shared Sub tableConstructor()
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
        dtIndiDetails.Columns.Add("LevelID", GetType(Short))
        dtIndiDetails.Columns.Add("rowLevel", GetType(Short))
        dtIndiDetails.Columns.Add("isSpouse", GetType(Boolean))
    End Sub

    ''' <summary>
    ''' Adds both partners of every family in which IndiID is husband or wife, with line number 0.
    ''' </summary>
    Private Shared Sub getSpouse(ByVal IndiID As Integer)

        Dim ind2 As DataRow() = dtSpouse.Select("HUSBID = " & IndiID & " or WIFEID = " & IndiID)

        For ind2Count As Int16 = 0 To ind2.Length - 1
            updatePersonalDetails(ind2(ind2Count).Item("HUSBID"), "H", ind2(ind2Count).Item("FamilyRecordID"), 0)
            updatePersonalDetails(ind2(ind2Count).Item("WIFEID"), "W", ind2(ind2Count).Item("FamilyRecordID"), 0)
        Next

    End Sub

    ''' <summary>
    ''' Depth-first upward walk: for each family listing IndiID as a child, both partners are
    ''' recorded and then walked in turn; updatePersonalDetails ignores IDs already recorded, so a
    ''' person reached twice gets one row.
    ''' </summary>
    Private Shared Sub ancestor(ByVal IndiID As Integer)
        Dim ind1 As DataRow() = dtChild.Select("IndividualRecordID=" & IndiID)
        Dim childID As Integer = 0

        Dim ancestorID As New Collection

        For ind1Count As Int16 = 0 To ind1.Length - 1
            childID = ind1(ind1Count).Item("FamilyRecordID")
            Dim ind2 As DataRow() = dtSpouse.Select("FamilyRecordID=" & childID)
            For ind2Count As Int16 = 0 To ind2.Length - 1
                updatePersonalDetails(ind2(ind2Count).Item("HUSBID"), "H", ind2(ind2Count).Item("FamilyRecordID"), 0)
                updatePersonalDetails(ind2(ind2Count).Item("WIFEID"), "W", ind2(ind2Count).Item("FamilyRecordID"), 0)

                ancestorID.Add(ind2(ind2Count).Item("HUSBID"))
                ancestorID.Add(ind2(ind2Count).Item("WIFEID"))
            Next

            For Each ancestorIndiID As Integer In ancestorID
                ancestor(ancestorIndiID)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds one display row per individual not yet recorded. xRefNo1 gets FamID, the family where
    ''' the person is a partner, and xRefNo2 the family where the person is a child, or 0; later
    ''' passes link boxes through these two values.
    ''' </summary>
    Private Shared Sub updatePersonalDetails(ByVal IndiID As Integer, ByVal Description As String, ByVal FamID As Integer, ByVal LineNo As Integer)
        Dim ind As DataRow() = dtIndiDetails.Select("IndividualRecordID = " & IndiID)
        Dim birtDate As String, marrDate As String
        If ind.Length <= 0 Then
            birtDate = "" : marrDate = ""
            ' After these two lines birtDate is simply FamID, which is stored in xRefNo1.
            birtDate = IIf(FamID = 0, 0, FamID)
            birtDate = FamID
            marrDate = GetChildID(IndiID)
            marrDate = IIf(marrDate.Trim = "", 0, marrDate)

            ' A partner ID of 0 becomes a "?" row with empty Desc, so InsertAncestor assigns it to
            ' neither side. The trailing space after FamID is why InsertAncestor matches on
            ' trim(xRefNo1). Once this row exists, later IDs of 0 find it and add nothing.
            If IndiID = 0 Then
                dtIndiDetails.Rows.Add(0, "?", "", "", "", "", "", "", "", "", "", "", "", "", FamID & " ", "", 0, 0, 0, False)
                Exit Sub
            End If

            dvIndDetails.RowFilter = "IndividualRecordID = " & IndiID

            For dvIndCount As Int16 = 0 To dvIndDetails.Count - 1
                ' Each event field is the symbol, two spaces, then the value. A null value gives
                ' an empty string, and an unknown tag makes getSymbol return Nothing, which &
                ' treats as empty.
                Dim birthDate As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("BIRTDATE")), "", getSymbol("BIRT") & "  " & dvIndDetails(dvIndCount).Item("BIRTDATE"))
                Dim birthAddr As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("BIRTADDR")), "", getSymbol("BIRT") & "  " & dvIndDetails(dvIndCount).Item("BIRTADDR"))
                Dim chrDate As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("CHRDATE")), "", getSymbol("CHR") & "  " & dvIndDetails(dvIndCount).Item("CHRDATE"))
                Dim chrAddr As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("CHRADDR")), "", getSymbol("CHR") & "  " & dvIndDetails(dvIndCount).Item("CHRADDR"))
                Dim deatDate As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("DEATDATE")), "", getSymbol("DEAT") & "  " & dvIndDetails(dvIndCount).Item("DEATDATE"))
                Dim deatAddr As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("DEATADDR")), "", getSymbol("DEAT") & "  " & dvIndDetails(dvIndCount).Item("DEATADDR"))
                Dim buriDate As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("BURIDATE")), "", getSymbol("BURI") & "  " & dvIndDetails(dvIndCount).Item("BURIDATE"))
                Dim buriAddr As String = IIf(IsDBNull(dvIndDetails(dvIndCount).Item("BURIADDR")), "", getSymbol("BURI") & "  " & dvIndDetails(dvIndCount).Item("BURIADDR"))
                Dim imgFile As String = svgImage.updatePhoto((IIf(IsDBNull(dvIndDetails(dvIndCount).Item("Photo")), "", dvIndDetails(dvIndCount).Item("Photo"))), IIf(IsDBNull(dvIndDetails(dvIndCount).Item("isLink")), False, dvIndDetails(dvIndCount).Item("isLink")))


                ' Text that trims to one character or less is dropped, which removes an entry made
                ' of a one-character symbol with no value. The name carries the record ID, e.g.
                ' "Fullname (12)".
                dtIndiDetails.Rows.Add(dvIndDetails(dvIndCount).Item("IndividualRecordID"), _
                                       dvIndDetails(dvIndCount).Item("Fullname") & " (" & dvIndDetails(dvIndCount).Item("IndividualRecordID") & ")", _
                                       IIf(birthDate.Trim.Length > 1, birthDate, ""), _
                                       IIf(birthAddr.Trim.Length > 1, birthAddr, ""), _
                                       IIf(chrDate.Trim.Length > 1, chrDate, ""), _
                                       IIf(chrAddr.Trim.Length > 1, chrAddr, ""), _
                                       IIf(deatDate.Trim.Length > 1, deatDate, ""), _
                                       IIf(deatAddr.Trim.Length > 1, deatAddr, ""), _
                                       IIf(buriDate.Trim.Length > 1, buriDate, ""), _
                                       IIf(buriAddr.Trim.Length > 1, buriAddr, ""), _
                                       "", _
                                       "", _
                                       imgFile, _
                                       IIf(Description = "H", "HUSB", "WIFE"), _
                                       birtDate, _
                                       marrDate, _
                                       LineNo, _
                                       0, 0, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Linear search of Symbols in which the first matching tag wins; with no match the function
    ''' returns Nothing.
    ''' </summary>
    Private Shared Function getSymbol(ByVal tag As String) As String
        For Each e As businessInfo.tblEvents In Symbols
            If e.Tag = tag Then
                Return e.Symbol
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns, as text, the FamilyRecordID of the last child-link row for IndiID, or an empty
    ''' string if none exists; with several parent families only the last is kept.
    ''' </summary>
    Private Shared Function GetChildID(ByVal IndiID As Integer) As String
        Dim chdID As DataRow() = dtChild.Select("IndividualRecordID = " & IndiID)
        Dim childID As String = String.Empty
        For ind1Count As Int16 = 0 To chdID.Length - 1
            childID = chdID(ind1Count).Item("FamilyRecordID")
        Next
        Return childID
    End Function

    ''' <summary>
    ''' The unique key on LevelID lets Rows.Find look up a level and stops a level from being added
    ''' twice.
    ''' </summary>
    Private Shared Sub ancestorTableConstructor()
        dtAncestor = New DataTable("Ancestor")
        dtAncestor.Columns.Add("ID", GetType(Integer))
        dtAncestor.Columns.Add("LevelID", GetType(Integer))
        dtAncestor.Columns.Add("FamilyRecordID", GetType(Integer))
        dtAncestor.Columns.Add("HUSBID", GetType(Integer))
        dtAncestor.Columns.Add("WIFEID", GetType(Integer))
        dtAncestor.Columns.Add("HUSB_ChildID", GetType(Integer))
        dtAncestor.Columns.Add("WIFE_ChildID", GetType(Integer))
        dtAncestor.Columns.Add("width", GetType(Double))
        dtAncestor.Columns.Add("height", GetType(Double))
        dtAncestor.Columns.Add("x", GetType(Double))
        dtAncestor.Columns.Add("hasParent", GetType(Boolean))

        dtFamily = New DataTable("Family")
        dtFamily.Columns.Add("FamilyRecordID", GetType(Integer))

        dtXTable = New DataTable("XTable")
        Dim col1 As New DataColumn("LevelID")
        col1.DataType = GetType(Integer)
        Dim col2 As New DataColumn("width")
        col2.DataType = GetType(Double)
        Dim col3 As New DataColumn("x")
        col3.DataType = GetType(Double)
        Dim col4 As New DataColumn("hasNewPage")
        col4.DataType = GetType(Boolean)
        dtXTable.Columns.Add(col1)
        dtXTable.Columns.Add(col2)
        dtXTable.Columns.Add(col3)
        dtXTable.Columns.Add(col4)
        dtXTable.Constraints.Add("Key1", col1, True)
    End Sub

    ''' <summary>
    ''' Gathers each distinct partner family, in the order its first member appears in
    ''' dtIndiDetails.
    ''' </summary>
    Private Shared Sub InsertFamilyRecordID()
        For Each drDesc As DataRow In dtIndiDetails.Rows
            InsertFamilyRecordID(drDesc.Item("xRefNo1"))
        Next
    End Sub

    ''' <summary>
    ''' The xRefNo1 text, possibly with a trailing space, is converted to Integer when passed in; an
    ''' ID already present is skipped.
    ''' </summary>
    Private Shared Sub InsertFamilyRecordID(ByVal FamilyRecordID As Integer)
        Dim drFam As DataRow() = dtFamily.Select(" FamilyRecordID = " & FamilyRecordID)

        If drFam.Length <= 0 Then
            dtFamily.Rows.Add(FamilyRecordID)
        End If
    End Sub


    ''' <summary>
    ''' One box per family; families already present are skipped. Example: partners with 7 non-blank
    ''' lines in all, longest 20 characters, no photos, give height 7*2+2*7 = 28 and width 20*2+15 =
    ''' 55.
    ''' </summary>
    Private Shared Sub InsertAncestor(ByVal FamilyRecordID As Integer)

        Dim drAnce As DataRow() = dtAncestor.Select(" FamilyRecordID = " & FamilyRecordID)
        If drAnce.Length <= 0 Then
            Dim sqlFam As String = "trim(xRefNo1) = " & FamilyRecordID
            Dim drDesc As DataRow() = dtIndiDetails.Select(sqlFam)
            Dim maxCount As Integer = 0
            Dim maxLen As Double = 0, maxWidth As Double = 0
            Dim lhSpouse As String, rhSpouse As String
            Dim hID As String, wID As String
            Dim colName As String
            For drDescCount As Int16 = 0 To drDesc.Length - 1


                Dim imgFile As String = IIf(IsDBNull(drDesc(drDescCount).Item("Photo")), "", drDesc(drDescCount).Item("Photo"))
                If svgImage.creatingThumbnail(imgFile, imageWidthPadding, imageHeightPadding, "") Then
                    maxCount += imageHeightPadding + line_spacing
                End If

                ' Desc starting with H or W picks the partner slot for this person's ID and
                ' child-family ID. A "?" row fills neither slot.
                If Mid(drDesc(drDescCount).Item("Desc"), 1, 1) = "H" Then
                    hID = drDesc(drDescCount).Item("IndividualRecordID")
                    lhSpouse = drDesc(drDescCount).Item("xRefNo2")
                ElseIf Mid(drDesc(drDescCount).Item("Desc"), 1, 1) = "W" Then
                    wID = drDesc(drDescCount).Item("IndividualRecordID")
                    rhSpouse = drDesc(drDescCount).Item("xRefNo2")
                End If
                ' Columns 1 to 11 are Fullname through MARRADDR; each non-blank one is a line of
                ' box text, and the longest one sets the width.
                For tTable As Int16 = 1 To 11
                    If Not drDesc(drDescCount).Item(dtIndiDetails.Columns(tTable)) Is Nothing Then
                        If drDesc(drDescCount).Item(dtIndiDetails.Columns(tTable)).trim <> "" Then
                            maxCount += line_spacing
                            If drDesc(drDescCount).Item(dtIndiDetails.Columns(tTable)).length > maxLen Then
                                colName = drDesc(drDescCount).Item(dtIndiDetails.Columns(tTable))
                                maxLen = drDesc(drDescCount).Item(dtIndiDetails.Columns(tTable)).length
                            End If
                        End If
                    End If
                Next
            Next
            ' Partner slots never set go in as Nothing; updateLevelID and updateHasParent read a
            ' DBNull child-family ID as 0.
            dtAncestor.Rows.Add(0, _
                                0, _
                                FamilyRecordID, _
                                hID, _
                                wID, _
                                lhSpouse, _
                                rhSpouse, _
                                (maxLen * letter_spacing) + widthPadding, _
                                maxCount + (line_spacing * 7), _
                                0, _
                                False)
        End If

    End Sub

    ''' <summary>
    ''' Seeds the first box as level 1, then in one forward pass gives each partner's parent family
    ''' this box's level plus one. This relies on the order of the upward walk, where a parent
    ''' family comes after its child's family; boxes never reached keep level 0.
    ''' </summary>
    Private Shared Sub updateLevelID()
        Dim LHChildID As Integer, RHChildID As Integer
        For t1 As Int16 = 0 To dtAncestor.Rows.Count - 1
            dtAncestor.Rows(t1).BeginEdit()
            dtAncestor.Rows(t1).Item("LevelID") = 1
            dtAncestor.Rows(t1).Item("x") = 0
            dtAncestor.Rows(t1).EndEdit()
            ' Exit For limits this loop to row 0, and with no rows it does nothing.
            Exit For
        Next
        For t1 As Int16 = 0 To dtAncestor.Rows.Count - 1
            LHChildID = IIf(IsDBNull(dtAncestor.Rows(t1).Item("HUSB_ChildID")), 0, dtAncestor.Rows(t1).Item("HUSB_ChildID"))
            RHChildID = IIf(IsDBNull(dtAncestor.Rows(t1).Item("WIFE_ChildID")), 0, dtAncestor.Rows(t1).Item("WIFE_ChildID"))


            updateLevelID(LHChildID, dtAncestor.Rows(t1).Item("LevelID"))
            updateLevelID(RHChildID, dtAncestor.Rows(t1).Item("LevelID"))
        Next
    End Sub

    ''' <summary>
    ''' Sets every box whose FamilyRecordID equals ChildID to LevelID + 1; if two children reach the
    ''' same family, the later call decides its level.
    ''' </summary>
    Private Shared Sub updateLevelID(ByVal ChildID As Integer, ByVal LevelID As Integer)
        For t2 As Integer = 0 To dtAncestor.Rows.Count - 1
            If dtAncestor.Rows(t2).Item("FamilyRecordID") = ChildID Then
                dtAncestor.Rows(t2).BeginEdit()
                dtAncestor.Rows(t2).Item("LevelID") = LevelID + 1
                dtAncestor.Rows(t2).EndEdit()
            End If
        Next
    End Sub

    ''' <summary>
    ''' First records each level's widest box, then lays levels out right to left: level 1 at 0,
    ''' every other level at the running edge minus its own width. For example, widths 55, 60 and 40
    ''' for levels 1 to 3 give x values of 0, -115 and -155. Levels are processed in dtXTable row
    ''' order, which follows their first appearance in dtAncestor.
    ''' </summary>
    Private Shared Sub updateXPosition()
        For t1 As Int16 = 0 To dtAncestor.Rows.Count - 1
            updateXPosition(dtAncestor.Rows(t1).Item("LevelID"), dtAncestor.Rows(t1).Item("width"), 7)
        Next
        _x = 0

        For t1 As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(t1).Item("LevelID") = 1 Then
                updateXPosition(dtXTable.Rows(t1).Item("LevelID"), 0)
            Else
                updateXPosition(dtXTable.Rows(t1).Item("LevelID"), _x - dtXTable.Rows(t1).Item("width"))
            End If

            _x = _x - dtXTable.Rows(t1).Item("width")
        Next

    End Sub

    ''' <summary>
    ''' Keeps the largest width seen for each level; a new level row starts with this width and x 0,
    ''' and hasNewPage is left unset.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal width As Double, ByVal padding As Double)
        Dim dr As DataRow = dtXTable.Rows.Find(LevelID)
        If Not dr Is Nothing Then
            If width > dr.Item("width") Then
                dr.Item("width") = width
            End If
        Else
            dtXTable.Rows.Add(LevelID, width, 0)
        End If
    End Sub

    ''' <summary>
    ''' Stores the level's x and moves every box of that level to x + widthPadding, widening each to
    ''' the level width so the boxes in a column match. If no level row is found, x is still applied
    ''' and widths stay as they are.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal x As Double)
        Dim drW As DataRow

        Dim drWidth As Double = 0
        drW = dtXTable.Rows.Find(LevelID)
        If Not drW Is Nothing Then
            drW.Item("x") = x
            drWidth = drW.Item("width")
        End If

        For t1 As Int16 = 0 To dtAncestor.Rows.Count - 1
            If dtAncestor.Rows(t1).Item("LevelID") = LevelID Then
                dtAncestor.Rows(t1).BeginEdit()
                dtAncestor.Rows(t1).Item("x") = x + widthPadding
                If drWidth > dtAncestor.Rows(t1).Item("width") Then
                    dtAncestor.Rows(t1).Item("width") = drWidth
                End If
                dtAncestor.Rows(t1).EndEdit()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks a box when the husband's or wife's child-family is itself a box; the wife check is
    ''' skipped once the husband check has set the flag.
    ''' </summary>
    Private Shared Sub updateHasParent()
        Dim PID As Integer
        For fCount As Int16 = 0 To dtAncestor.Rows.Count - 1
            PID = 0
            PID = IIf(IsDBNull(dtAncestor.Rows(fCount).Item("HUSB_ChildID")), 0, dtAncestor.Rows(fCount).Item("HUSB_ChildID"))
            If dtAncestor.Rows(fCount).Item("hasParent") = False Then
                If hasParent(PID) Then
                    dtAncestor.Rows(fCount).BeginEdit()
                    dtAncestor.Rows(fCount).Item("hasParent") = True
                    dtAncestor.Rows(fCount).EndEdit()
                End If
            End If

            PID = IIf(IsDBNull(dtAncestor.Rows(fCount).Item("WIFE_ChildID")), 0, dtAncestor.Rows(fCount).Item("WIFE_ChildID"))
            If dtAncestor.Rows(fCount).Item("hasParent") = False Then
                If hasParent(PID) Then
                    dtAncestor.Rows(fCount).BeginEdit()
                    dtAncestor.Rows(fCount).Item("hasParent") = True
                    dtAncestor.Rows(fCount).EndEdit()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when some ancestor box has FamilyRecordID equal to ChildID; the loop returns on its
    ''' first row, so only the existence of a match is tested.
    ''' </summary>
    Private Shared Function hasParent(ByVal ChildID As Integer) As Boolean
        Dim drPocket As DataRow() = dtAncestor.Select("FamilyRecordID = " & ChildID)
        For drCount As Int16 = 0 To drPocket.Length - 1
            Return True
        Next
        Return False
    End Function


End Class
End Namespace

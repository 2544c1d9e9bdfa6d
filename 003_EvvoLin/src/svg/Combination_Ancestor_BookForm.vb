' Builds the layout data for one individual's ancestor chart. Starting from that person, it climbs
' through the families in which each person is a child and collects every parent couple's display
' details. Each couple's family then becomes one row with a generation level, a box width and
' height, and an x coordinate. All state is held in shared DataTables, so the constructor's call
' order matters: lookup tables are loaded, the recursive walk fills the individual table, distinct
' family IDs are gathered, one ancestor row is sized per family, and only then are levels, parent
' flags and x positions filled in. The finished tables go to Combination_Ancestor_BookForm_View
' along with the caller's descendant text and book-form table.
Namespace svg
Public Class Combination_Ancestor_BookForm

    ''' <summary>
    ''' Running x offset used only by the layout pass in updateXPosition, which resets it to 0 and
    ''' subtracts each level's width so that later levels move left.
    ''' </summary>
    Private Shared _x As Double

    ''' <summary>
    ''' Event entries searched by getSymbol; they must be loaded before updatePersonalDetails runs,
    ''' since every event string is prefixed with a symbol.
    ''' </summary>
    Private Shared Symbols As Collection

    '=========================================================================
    'Constructor
    '=========================================================================
    Sub New(ByVal IndiID As Integer, ByVal DescendantDetails As Text.StringBuilder, ByVal BookForm As DataTable)
        Symbols = New Collection
        Symbols = businessDB.tblEvents.getSymbols
        ' Both table builders must run before the walk, because ancestor reads dtChild and
        ' dtSpouse, and updatePersonalDetails reads dvIndDetails and writes dtIndiDetails.
        AncestorTableConstructor()
        TableConstructor()
        Ancestor(IndiID)
        InsertFamilyRecordID()

        ' dtFamily holds each distinct family ID found in dtIndiDetails, in first-seen order, so
        ' ancestor rows are added in the order the walk met their couples.
        For Each dr As DataRow In dtFamily.Rows
            InsertAncestor(dr.Item("FamilyRecordID"))
        Next

        ' Levels must exist before updateXPosition, which groups widths by LevelID; hasParent only
        ' needs the ancestor rows, so its place between them is free.
        updateLevelID()
        updateHasParent()
        updateXPosition()
        Dim frmSVG As New Combination_Ancestor_BookForm_View(dtAncestor, dtIndiDetails, dtXTable, DescendantDetails, BookForm)
    End Sub
    ''' <summary>
    ''' Set variable values
    ''' </summary> 
    Private Shared line_spacing As Double = 2
    ''' <summary>
    ''' Each character of a box's longest text line adds letter_spacing to its width, and each
    ''' counted line adds line_spacing to its height; widthPadding is added to both box widths and
    ''' row x values.
    ''' </summary>
    Private Shared letter_spacing As Double = 2
    Private Shared letter_spacingFullname As Double = 2
    Private Shared widthPadding As Double = 20
    Private Shared right_margin As Double = 5
    ''' <summary>
    ''' Used as the thumbnail size, and the height padding plus one line_spacing is added to a box's
    ''' height for each photo.
    ''' </summary>
    Private Shared imageHeightPadding As Double = 15
    Private Shared imageWidthPadding As Double = 15

    ''' <summary>
    ''' Shared tables that each construction rebuilds, so two charts built one after another do not
    ''' mix rows.
    ''' </summary>
    Private Shared dtSpouse As DataTable = Nothing
    Private Shared dtChild As DataTable = Nothing
    Private Shared dtIndiDetails As DataTable = Nothing
    Private Shared dtMarrDetails As DataTable = Nothing
    Private Shared dtAncestor As DataTable = Nothing
    Private Shared dvIndDetails As DataView = Nothing
    Private Shared dtFamily As DataTable = Nothing
    Private Shared dtXTable As DataTable = Nothing

    '=========================================================================
    'Table Constructor
    '=========================================================================
    Private Shared Sub TableConstructor()
        ' This single view is refiltered for every individual in updatePersonalDetails, so its
        ' RowFilter always reflects the last person looked up.
        dvIndDetails = businessDB.tblIndividualRecords.GetPersonalDetails(0).Tables(0).DefaultView
        ' Column order matters: updatePersonalDetails adds rows by position, and InsertAncestor
        ' reads columns 1 to 11 (Fullname through MARRADDR) by index.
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
        dtIndiDetails.Columns.Add("LevelID", GetType(Int16))
        dtIndiDetails.Columns.Add("rowLevel", GetType(Int16))
        dtIndiDetails.Columns.Add("isSpouse", GetType(Boolean))
        dtSpouse = businessDB.tblFamilyRecords.Familysel(True).Tables(0)
        dtChild = businessDB.tblChildToFamilyLink.ChildToFamilyLink_Sel.Tables(0)
        dtMarrDetails = businessDB.tblFamilyRecords.MarriageDetails.Tables(0)
    End Sub


    ''' <summary>
    ''' Adds both partners of every family in which the individual is husband or wife, each tagged
    ''' with that family ID and LineNo 0; people already listed are skipped by
    ''' updatePersonalDetails.
    ''' </summary>
    Private Shared Sub getSpouse(ByVal IndiID As Integer)
        Dim DrSpouse() As DataRow = dtSpouse.Select("HUSBID = " & IndiID & " or WIFEID = " & IndiID)

        For index As Int16 = 0 To DrSpouse.Length - 1
            updatePersonalDetails(DrSpouse(index)("HUSBID"), "H", DrSpouse(index)("FamilyRecordID"), 0)
            updatePersonalDetails(DrSpouse(index)("WIFEID"), "W", DrSpouse(index)("FamilyRecordID"), 0)
        Next
    End Sub

    '=========================================================================
    'Ancestor
    '=========================================================================
    Private Shared Sub ancestor(ByVal IndiID As Integer)
        'Query Chiildtofamilylink Table
        Dim drChild() As DataRow = dtChild.Select("IndividualRecordID=" & _
                                        IndiID)
        Dim ChildID As Integer = 0
        Dim col As New Collection

        ' Each family in which IndiID is a child yields its couple, and each collected parent ID
        ' is then walked in turn, so the recursion climbs depth first until it reaches people with
        ' no birth family; col is declared outside this loop, so it keeps IDs from earlier birth
        ' families.
        For rowIndex As Int16 = 0 To drChild.Length - 1
            ChildID = drChild(rowIndex)("FamilyRecordID")
            Dim drSpouse() As DataRow = dtSpouse.Select("FamilyRecordID=" & _
                        ChildID)

            ' The couple is added before recursing into their parents, so a child's family reaches
            ' dtIndiDetails ahead of the parents' families, and updateLevelID depends on that
            ' order.
            For colIndex As Int16 = 0 To drSpouse.Length - 1
                updatePersonalDetails(drSpouse(colIndex)("HUSBID"), "H", drSpouse(colIndex)("FamilyRecordID"), 0)
                updatePersonalDetails(drSpouse(colIndex)("WIFEID"), "W", drSpouse(colIndex)("FamilyRecordID"), 0)
                col.Add(drSpouse(colIndex)("HUSBID"), )
                col.Add(drSpouse(colIndex)("WIFEID"), )
            Next

            For Each itm As Integer In col
                ancestor(itm)
            Next
        Next
    End Sub

    '=========================================================================
    'Updating Personal Details
    '=========================================================================
    Private Shared Sub updatePersonalDetails(ByVal IndiID As Integer, ByVal Description As String, ByVal FamID As Integer, ByVal LineNo As Integer)

        Dim Dr() As DataRow = dtIndiDetails.Select("IndividualRecordID = " & IndiID)

        ' Exits on the first match, so a person is listed once and keeps the family under which
        ' they were first added.
        For index As Int16 = 0 To Dr.Length - 1
            Exit Sub
        Next

        Dim sXRefNo1 As String = ""
        Dim sXRefNo2 As String = ""

        sXRefNo1 = IIf(FamID = 0, 0, FamID)
        sXRefNo1 = FamID

        ' The person's own birth family becomes xRefNo2; an empty result becomes "0" on the next
        ' line.
        sXRefNo2 = GetChildID(IndiID)
        sXRefNo2 = IIf(sXRefNo2.Trim = "", 0, sXRefNo2)


        ' A missing partner (ID 0) becomes a "?" placeholder; its xRefNo1 has a trailing space,
        ' which is why InsertAncestor compares trim(xRefNo1).
        If IndiID = 0 Then
            dtIndiDetails.Rows.Add(0, "?", "", "", "", "", "", "", "", "", "", "", "", "", FamID & " ", "", 0, 0, 0, False)
            Exit Sub
        End If

        dvIndDetails.RowFilter = "IndividualRecordID = " & IndiID

        For index1 As Int16 = 0 To dvIndDetails.Count - 1
            ' Each event becomes symbol, two spaces, then value; a DBNull gives an empty string,
            ' which InsertAncestor does not count as a line.
            Dim BirtDate As String = IIf(IsDBNull(dvIndDetails(index1)("BIRTDATE")), "", getSymbol("BIRT") + "  " & dvIndDetails(index1)("BIRTDATE"))
            Dim BirtAddr As String = IIf(IsDBNull(dvIndDetails(index1)("BIRTADDR")), "", getSymbol("BIRT") + "  " & dvIndDetails(index1)("BIRTADDR"))
            Dim ChrDate As String = IIf(IsDBNull(dvIndDetails(index1)("CHRDATE")), "", getSymbol("CHR") + "  " & dvIndDetails(index1)("CHRDATE"))
            Dim ChrAddr As String = IIf(IsDBNull(dvIndDetails(index1)("CHRADDR")), "", getSymbol("CHR") + "  " & dvIndDetails(index1)("CHRADDR"))
            Dim DeatDate As String = IIf(IsDBNull(dvIndDetails(index1)("DEATDATE")), "", getSymbol("DEAT") + "  " & dvIndDetails(index1)("DEATDATE"))
            Dim DeatAddr As String = IIf(IsDBNull(dvIndDetails(index1)("DEATADDR")), "", getSymbol("DEAT") + "  " & dvIndDetails(index1)("DEATADDR"))
            Dim BuriDate As String = IIf(IsDBNull(dvIndDetails(index1)("BURIDATE")), "", getSymbol("BURI") + "  " & dvIndDetails(index1)("BURIDATE"))
            Dim BuriAddr As String = IIf(IsDBNull(dvIndDetails(index1)("BURIADDR")), "", getSymbol("BURI") + "  " & dvIndDetails(index1)("BURIADDR"))
            ' A DBNull photo or isLink is passed as an empty string or False.
            Dim Photo As String = svgImage.updatePhoto(IIf(IsDBNull(dvIndDetails(index1)("Photo")), "", dvIndDetails(index1)("Photo")), IIf(IsDBNull(dvIndDetails(index1)("isLink")), False, dvIndDetails(index1)("isLink")))

            ' Marriage columns stay empty here; Desc is "HUSB" or "WIFE", and InsertAncestor reads
            ' its first letter. LevelID, rowLevel and isSpouse start at 0, 0 and False.
            dtIndiDetails.Rows.Add(dvIndDetails(index1)("IndividualRecordID"), _
                                       dvIndDetails(index1)("Fullname"), _
                                       BirtDate, _
                                       BirtAddr, _
                                       ChrDate, _
                                       ChrAddr, _
                                       DeatDate, _
                                       DeatAddr, _
                                       BuriDate, _
                                       BuriAddr, _
                                       "", _
                                       "", _
                                       Photo, _
                                       IIf(Description = "H", "HUSB", "WIFE"), _
                                       sXRefNo1, _
                                       sXRefNo2, _
                                       LineNo, _
                                       0, _
                                       0, _
                                       False)
        Next
    End Sub
    '=========================================================================
    'Symbols
    '=========================================================================
    Private Shared Function getSymbol(ByVal tag As String) As String
        ' Linear search in which the first matching tag wins; with no match the function returns
        ' Nothing, which concatenation treats as empty, leaving only the two spaces before the
        ' value.
        For Each intm As businessInfo.tblEvents In Symbols
            If intm.Tag = tag Then
                Return intm.Symbol
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the FamilyRecordID of the last matching child link, or an empty string when the
    ''' person is no family's child.
    ''' </summary>
    Private Shared Function GetChildID(ByVal IndiID As Integer) As String
        Dim DrChild() As DataRow = dtChild.Select("IndividualRecordID = " & IndiID)

        Dim ChildID As String = String.Empty
        For index As Int16 = 0 To DrChild.Length - 1
            ChildID = DrChild(index)("FamilyRecordID")
        Next

        Return ChildID
    End Function

    ''' <summary>
    ''' One row per family couple; LevelID, x and hasParent are filled in later by the update
    ''' passes.
    ''' </summary>
    Private Shared Sub ancestorTableConstructor()
        dtAncestor = New DataTable("Ancestor")
        dtAncestor.Columns.Add("ID", GetType(Integer))  'Identify the row
        dtAncestor.Columns.Add("LevelID", GetType(Integer)) ' set the level ID 1 for the first level 2 for the second level ....
        dtAncestor.Columns.Add("FamilyRecordID", GetType(Integer)) ' table ChildToFamilyLink
        dtAncestor.Columns.Add("HUSBID", GetType(Integer)) ' table ChildToFamilyLink
        dtAncestor.Columns.Add("WIFEID", GetType(Integer)) ' table ChildToFamilyLink
        dtAncestor.Columns.Add("HUSB_ChildID", GetType(Integer)) 'table ChildToFamilyLink
        dtAncestor.Columns.Add("WIFE_ChildID", GetType(Integer)) ' table ChildToFamilyLink
        dtAncestor.Columns.Add("width", GetType(Double)) ' set the width of each level
        dtAncestor.Columns.Add("height", GetType(Double)) ' set the hight of each row
        dtAncestor.Columns.Add("x", GetType(Double)) ' set starting coordinate of the row
        dtAncestor.Columns.Add("hasParent", GetType(Boolean))

        dtFamily = New DataTable("Family")
        dtFamily.Columns.Add("FamilyRecordID", GetType(Integer))


        dtXTable = New DataTable("XTable")
        Dim column1 As New DataColumn("LevelID")
        column1.DataType = GetType(Integer)
        Dim column2 As New DataColumn("width")
        column2.DataType = GetType(Double)
        Dim column3 As New DataColumn("x")
        column3.DataType = GetType(Double)
        Dim column4 As New DataColumn("hasNewPage")
        column4.DataType = GetType(Boolean)

        dtXTable.Columns.Add(column1)
        dtXTable.Columns.Add(column2)
        dtXTable.Columns.Add(column3)
        dtXTable.Columns.Add(column4)


        ' True makes LevelID the primary key, which lets Rows.Find locate a level and makes a
        ' duplicate level raise an error.
        dtXTable.Constraints.Add("Key1", column1, True)
    End Sub



    Private Shared Sub InsertFamilyRecordID()
        For Each dr As DataRow In dtIndiDetails.Rows
            InsertFamilyRecordID(dr.Item("xRefNo1"))
        Next

    End Sub

    ''' <summary>
    ''' The Select-then-exit check keeps dtFamily free of duplicates.
    ''' </summary>
    Private Shared Sub InsertFamilyRecordID(ByVal FamilyRecordID As Integer)

        Dim Dr() As DataRow = dtFamily.Select(" FamilyRecordID = " & FamilyRecordID)

        For index As Int16 = 0 To Dr.Length - 1
            Exit Sub
        Next
        dtFamily.Rows.Add(FamilyRecordID)
    End Sub

    Private Shared Sub InsertAncestor(ByVal FamilyRecordID As Integer)

        ' A family that already has an ancestor row is not sized again.
        Dim Dr() As DataRow = dtAncestor.Select(" FamilyRecordID = " & FamilyRecordID)

        For index As Int16 = 0 To Dr.Length - 1
            Exit Sub
        Next

        Dim sChildID As String = "trim(xRefNo1) = " & FamilyRecordID
        Dim DrInd() As DataRow = dtIndiDetails.Select(sChildID)
        Dim count As Integer = 0
        Dim aWidth As Double = 0.0
        Dim curLine As Double = 0.0
        Dim hID As String
        Dim wID As String
        Dim hxRefNo2 As String
        Dim wxRefNo2 As String

        For innerloop As Int16 = 0 To DrInd.Length - 1
            'Check for Image

            Dim photoName As String = IIf(IsDBNull(DrInd(innerloop).Item("Photo")), "", DrInd(innerloop).Item("Photo"))
            ' Each successful thumbnail adds 15 + 2 = 17 to the height count.
            If svgImage.creatingThumbnail(photoName, imageWidthPadding, imageHeightPadding, "") = True Then
                count = count + (imageHeightPadding + line_spacing)
            End If

            ' The first letter of Desc decides whether this person fills the husband or the wife
            ' slot; a later row with the same letter overwrites the earlier one.
            If Mid(DrInd(innerloop).Item("Desc"), 1, 1) = "H" Then
                hID = DrInd(innerloop).Item("IndividualRecordID")
                hxRefNo2 = DrInd(innerloop).Item("xRefNo2")

            ElseIf Mid(DrInd(innerloop).Item("Desc"), 1, 1) = "W" Then
                wID = DrInd(innerloop).Item("IndividualRecordID")
                wxRefNo2 = DrInd(innerloop).Item("xRefNo2")
            End If
            Dim I As Int16 = 0
            ' Indexes 1 to 11 cover Fullname and the ten event and marriage columns; Photo, Desc
            ' and the ID columns are excluded.
            For I = 1 To 11

                If Not DrInd(innerloop).Item(dtIndiDetails.Columns(I)) Is Nothing Then
                    If DrInd(innerloop).Item(dtIndiDetails.Columns(I)).trim <> "" Then
                        ' Only values longer than one character count: each adds line_spacing to
                        ' the height, and the longest one sets aWidth in characters.
                        If DrInd(innerloop).Item(dtIndiDetails.Columns(I)).length > 1 Then
                            count = count + line_spacing
                            If DrInd(innerloop).Item(dtIndiDetails.Columns(I)).length > aWidth Then
                                aWidth = DrInd(innerloop).Item(dtIndiDetails.Columns(I)).length
                            End If
                        End If
                    End If
                End If
            Next I
        Next

        ' Example: if the longest line has 30 characters, the width is 30*2+20 = 80; if husband
        ' and wife have four counted lines each and no photos, count is 16 and the height is
        ' 16+2*7 = 30.
        dtAncestor.Rows.Add( _
                              0, _
                              0, _
                              FamilyRecordID, _
                              hID, _
                              wID, _
                              hxRefNo2, _
                              wxRefNo2, _
                              aWidth * letter_spacing + widthPadding, _
                              count + line_spacing * 7, _
                              0, _
                              False)
    End Sub
    '=========================================================================
    'Update Level ID
    '=========================================================================
    Private Shared Sub updateLevelID()
        Dim husbChildid As Integer
        Dim wifeChildid As Integer

        ' Only the first row gets level 1 and x 0, because of Exit For; with the walk's order that
        ' row is the starting individual's birth family. All other rows start at level 0.
        For index As Int16 = 0 To dtAncestor.Rows.Count - 1 Step 1
            dtAncestor.Rows(index).BeginEdit()
            dtAncestor.Rows(index).Item("LevelID") = 1
            dtAncestor.Rows(index).Item("x") = 0
            dtAncestor.Rows(index).EndEdit()
            Exit For
        Next

        ' A single pass gives the husband's and wife's birth families this row's level plus one.
        ' This works because the walk adds a child's family ahead of its parents' families, so a
        ' row's level is already set when the loop reaches it. DBNull child IDs become 0.
        For index As Int16 = 0 To dtAncestor.Rows.Count - 1 Step 1
            husbChildid = IIf(IsDBNull(dtAncestor.Rows(index).Item("HUSB_ChildID")), 0, dtAncestor.Rows(index).Item("HUSB_ChildID"))
            wifeChildid = IIf(IsDBNull(dtAncestor.Rows(index).Item("WIFE_ChildID")), 0, dtAncestor.Rows(index).Item("WIFE_ChildID"))
            updateLevelID(husbChildid, dtAncestor.Rows(index).Item("LevelID"))
            updateLevelID(wifeChildid, dtAncestor.Rows(index).Item("LevelID"))
        Next
    End Sub

    ''' <summary>
    ''' Every row whose FamilyRecordID matches is set, overwriting any level it already had.
    ''' </summary>
    Private Shared Sub updateLevelID(ByVal ChildID As Integer, ByVal LevelID As Integer)
        For index As Integer = 0 To dtAncestor.Rows.Count - 1
            If dtAncestor.Rows(index).Item("FamilyRecordID") = ChildID Then
                dtAncestor.Rows(index).BeginEdit()
                dtAncestor.Rows(index).Item("LevelID") = LevelID + 1
                dtAncestor.Rows(index).EndEdit()
            End If
        Next
    End Sub
    '=========================================================================
    'Update Level Width
    '=========================================================================
    Private Shared Sub updateXPosition()
        ' The first pass keeps the widest box per level in dtXTable, with levels in the order they
        ' first appear among ancestor rows.
        For index As Int16 = 0 To dtAncestor.Rows.Count - 1 Step 1
            updateXPosition(dtAncestor.Rows(index).Item("LevelID"), dtAncestor.Rows(index).Item("width"), 7)
        Next

        ' Example: for level widths 100, 80 and 120 in that order, level 1 gets x 0 and _x becomes
        ' -100; level 2 gets -100-80 = -180; level 3 gets -180-120 = -300.
        _x = 0
        For index As Int16 = 0 To dtXTable.Rows.Count - 1 Step 1
            If dtXTable.Rows(index).Item("LevelID") = 1 Then
                updateXPosition(dtXTable.Rows(index).Item("LevelID"), 0)
            Else
                updateXPosition(dtXTable.Rows(index).Item("LevelID"), _x - dtXTable.Rows(index).Item("width"))
            End If
            _x = _x - dtXTable.Rows(index).Item("width")
        Next
    End Sub

    ''' <summary>
    ''' Keeps the maximum width seen for a level; a new level starts with x 0, and hasNewPage is
    ''' left null.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal width As Double, ByVal padding As Double)
        Dim row As DataRow = dtXTable.Rows.Find(LevelID)
        If Not row Is Nothing Then
            If width > row.Item("width") Then
                row.Item("width") = width
            End If
        Else
            dtXTable.Rows.Add(LevelID, width, 0)
        End If
    End Sub

    ''' <summary>
    ''' Stores the level's x, then moves each of its ancestor rows to x + widthPadding and widens
    ''' them to the level width, so all boxes in a level are equally wide; an unknown level leaves
    ''' the width at 0 and the widths unchanged.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal x As Double)
        Dim width As Double = 0
        Dim row As DataRow = dtXTable.Rows.Find(LevelID)
        If Not row Is Nothing Then
            row.Item("x") = x
            width = row.Item("width")
        End If

        For index As Int16 = 0 To dtAncestor.Rows.Count - 1 Step 1
            If dtAncestor.Rows(index).Item("LevelID") = LevelID Then
                dtAncestor.Rows(index).BeginEdit()
                dtAncestor.Rows(index).Item("x") = x + widthPadding
                If width > dtAncestor.Rows(index).Item("width") Then
                    dtAncestor.Rows(index).Item("width") = width
                End If
                dtAncestor.Rows(index).EndEdit()
            End If
        Next
    End Sub
    '=========================================================================
    'Update the Has Parent
    '=========================================================================
    Private Shared Sub updateHasParent()
        Dim ChildID As Integer

        ' A row is flagged when the husband's or the wife's birth family also has a row; the
        ' husband is checked first, and once the flag is true the wife check is skipped.
        For index As Int16 = 0 To dtAncestor.Rows.Count - 1
            ChildID = 0
            ChildID = IIf(IsDBNull(dtAncestor.Rows(index).Item("HUSB_ChildID")), 0, dtAncestor.Rows(index).Item("HUSB_ChildID"))
            If dtAncestor.Rows(index).Item("hasParent") = False Then
                If hasParent(ChildID) Then
                    dtAncestor.Rows(index).BeginEdit()
                    dtAncestor.Rows(index).Item("hasParent") = True
                    dtAncestor.Rows(index).EndEdit()
                End If
            End If

            ChildID = IIf(IsDBNull(dtAncestor.Rows(index).Item("WIFE_ChildID")), 0, dtAncestor.Rows(index).Item("WIFE_ChildID"))
            If dtAncestor.Rows(index).Item("hasParent") = False Then
                If hasParent(ChildID) Then
                    dtAncestor.Rows(index).BeginEdit()
                    dtAncestor.Rows(index).Item("hasParent") = True
                    dtAncestor.Rows(index).EndEdit()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True on the first row whose FamilyRecordID matches, and False when none does.
    ''' </summary>
    Private Shared Function hasParent(ByVal ChildID As Integer) As Boolean
        Dim Dr() As DataRow = dtAncestor.Select("FamilyRecordID = " & ChildID)

        For index As Int16 = 0 To Dr.Length - 1
            Return True
        Next

        Return False
    End Function


End Class

End Namespace

' Builds the data for an ancestor chart of one person and opens it in a view or book form. It
' first collects the person's own families and, recursively, every parent family above them into a
' table of individuals. It then groups those individuals into one box per family and gives each
' box a generation level, a parent flag, a size and an x position. All working tables are shared
' fields that the constructor rebuilds in a fixed order: schemas, collection, boxes, levels,
' parent flags, positions. Box sizes are estimated from character counts and line counts.
Imports System.Data.OleDb
Imports EvvoLin.businessInfo
Imports System.Collections.ObjectModel


Namespace svg
Public Class Ancestor

#Region "Global Variables"
    ''' <summary>
    ''' Running sum of level widths while x positions are assigned; reset to 0 at the start of each
    ''' positioning pass.
    ''' </summary>
    Private Shared _x As Double
    ''' <summary>
    ''' tblEvents items searched by Tag in getSymbol to prefix event dates and places.
    ''' </summary>
    Private Shared Symbols As Collection
    ''' <summary>
    ''' Family records with HUSBID, WIFEID and FamilyRecordID, searched for a person's marriages and
    ''' for a family's parents.
    ''' </summary>
    Private Shared dtSpouse As DataTable = Nothing
    ''' <summary>
    ''' Child-to-family links; a person's rows here name the families in which they are a child.
    ''' </summary>
    Private Shared dtChild As DataTable = Nothing
    Private Shared dtIndiDetails As DataTable = Nothing
    Private Shared dtMarrDetails As DataTable = Nothing
    ''' <summary>
    ''' One row per family box, with its spouses, the families those spouses were born into, and its
    ''' size, level and position.
    ''' </summary>
    Private Shared dtAncestor As DataTable = Nothing
    Private Shared dvIndDetails As DataView = Nothing
    ''' <summary>
    ''' Distinct family IDs taken from xRefNo1 of the individuals, in first-seen order; this order
    ''' becomes the row order of dtAncestor.
    ''' </summary>
    Private Shared dtFamily As DataTable = Nothing
    ''' <summary>
    ''' One row per generation level, keyed on LevelID, holding the widest box of that level and the
    ''' level's x offset.
    ''' </summary>
    Private Shared dtXTable As DataTable = Nothing
    ''' <summary>
    ''' Layout units: each text line adds line_spacing to a box's height, and each character of the
    ''' longest line adds letter_spacing to its width.
    ''' </summary>
    Private Shared line_spacing As Double = 2
    Private Shared letter_spacing As Double = 2
    Private Shared letter_spacingFullname As Double = 2
    Private Shared widthPadding As Double = 15
    Private Shared right_margin As Double = 5
    Private Shared imageHeightPadding As Double = 15
    Private Shared imageWidthPadding As Double = 15

#End Region

    ''' <summary>
    ''' Order matters: the tables and Symbols must exist before updatePersonalDetails runs, and
    ''' levels must be set before x positions, because positions are grouped by LevelID.
    ''' </summary>
    Sub New(ByVal IndiID As Integer, Optional ByVal isBookForm As Boolean = False)

        tableConstructor()
        Symbols = New Collection
        Symbols = businessDB.tblEvents.getSymbols
        ancestorTableConstructor()

        dtSpouse = businessDB.tblFamilyRecords.Familysel(True).Tables(0)
        dtChild = businessDB.tblChildToFamilyLink.ChildToFamilyLink_Sel.Tables(0)
        dtMarrDetails = businessDB.tblFamilyRecords.MarriageDetails.Tables(0)


        ' Adds the root person's own families first, so the first dtAncestor row is the root's
        ' family, which updateLevelID treats as level 1.
        getSpouse(IndiID)  'tblIndividualRecord table
        ancestor(IndiID) 'tblFamilyRecord table

        InsertFamilyRecordID()  'Updating the @dtFamily
        ' Builds one box per distinct family; InsertAncestor skips a family that already has a
        ' row.
        For Each dr As DataRow In dtFamily.Rows
            InsertAncestor(dr("FamilyRecordID"))
        Next

        updateLevelID() 'Updating the @dtAncestor
        updateHasParent()  'Updating the @dtAncestor

        'New method of positioning in 'svg..
        updateXPosition() 'Updating the @dtAncestor


        ' The shared fields receive the same table objects that the form below receives, not
        ' copies.
        main._dtAncestor = New DataTable
        main._dtAncestor = dtAncestor

        main._dtIndividualDetails = New DataTable
        main._dtIndividualDetails = dtIndiDetails

        main._dtXTable = New DataTable
        main._dtXTable = dtXTable

        If isBookForm = False Then
            Dim frmAncestor_View As New Ancestor_View(dtAncestor, dtIndiDetails, dtXTable)
        Else
            Dim frmAncestor_BookForm As New Ancestor_BookForm(dtAncestor, dtIndiDetails, dtXTable)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the person is a husband or wife in any family; otherwise adds them as a
    ''' husband under family 0.
    ''' </summary>
    Private Shared Function getAncestor(ByVal IndiID As Integer) As Boolean
        Dim _result As Boolean = False
        Dim drFamilyRecord As DataRow() = dtSpouse.Select("HUSBID = " & IndiID & " or WIFEID = " & IndiID)
        For r As Int16 = 0 To drFamilyRecord.Length - 1
            Application.DoEvents()
            _result = True
        Next
        If Not _result Then
            updatePersonalDetails(IndiID, "H", 0, 0)
        End If
        Return _result
    End Function

    Private Shared Sub tableConstructor()

        ' Loads every person's personal details once; updatePersonalDetails narrows this view with
        ' RowFilter for each lookup.
        dvIndDetails = businessDB.tblIndividualRecords.GetPersonalDetails(0).Tables(0).DefaultView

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
        ' The columns above, from index 1 (Fullname) to 11 (MARRDATE), are the text lines
        ' InsertAncestor counts to size a box.
        dtIndiDetails.Columns.Add("LineNo", GetType(Integer))
        dtIndiDetails.Columns.Add("LevelID", GetType(Int16))
        dtIndiDetails.Columns.Add("rowLevel", GetType(Int16))
        dtIndiDetails.Columns.Add("isSpouse", GetType(Boolean))

    End Sub

    ''' <summary>
    ''' Adds both spouses of every family in which IndiID is a husband or wife. If there is none,
    ''' the person is added alone under family ID 1000000, so a box is still built for them.
    ''' </summary>
    Private Shared Sub getSpouse(ByVal IndiID As Integer)
        Dim drFamilyRecord As DataRow() = dtSpouse.Select("HUSBID = " & IndiID & " or WIFEID = " & IndiID)
        Dim isFound As Boolean = False
        For r As Int16 = 0 To drFamilyRecord.Length - 1
            updatePersonalDetails(CInt(drFamilyRecord(r)("HUSBID")), "H", CInt(drFamilyRecord(r)("FamilyRecordID")), 0) 'Update the details of the husband
            updatePersonalDetails(CInt(drFamilyRecord(r)("WIFEID")), "W", CInt(drFamilyRecord(r)("FamilyRecordID")), 0) 'Update the details of the Wife
            isFound = True
        Next
        If Not isFound Then
            updatePersonalDetails(IndiID, "H", 1000000, 0)
        End If
    End Sub

    ''' <summary>
    ''' Depth-first climb: for each family in which IndiID is a child, both parents are added and
    ''' then visited in turn. The climb stops at people with no child link. Because lst is shared
    ''' across all of IndiID's birth families, parents already in it are visited again for each
    ''' further family, but updatePersonalDetails adds nobody twice.
    ''' </summary>
    Private Shared Sub ancestor(ByVal IndiID As Integer)
        Dim FamilyRecordID As Integer
        Dim dr As DataRow() = dtChild.Select("IndividualRecordID=" & IndiID)
        FamilyRecordID = 0
        Dim lst As New Collection
        For rec As Int16 = 0 To dr.Length - 1
            FamilyRecordID = dr(rec)("FamilyRecordID")

            Dim drSpouse As DataRow() = dtSpouse.Select("FamilyRecordID=" & FamilyRecordID)
            For sp As Int16 = 0 To drSpouse.Length - 1
                updatePersonalDetails(CInt(drSpouse(sp)("HUSBID")), "H", CInt(drSpouse(sp)("FamilyRecordID")), 0) 'Update the details of the husband
                updatePersonalDetails(CInt(drSpouse(sp)("WIFEID")), "W", CInt(drSpouse(sp)("FamilyRecordID")), 0) 'Update the details of the Wife
                lst.Add(drSpouse(sp)("HUSBID"))
                lst.Add(drSpouse(sp)("WIFEID"))
            Next
            Dim temp As Integer
            For Each lst_item In lst
                temp = CInt(lst_item)
                ancestor(temp)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds a person only once, keyed on IndividualRecordID, so a person in several families keeps
    ''' the FamID of the first call. xRefNo1 holds the family they are a spouse in, and xRefNo2
    ''' holds the family they were born into, or 0.
    ''' </summary>
    Private Shared Sub updatePersonalDetails(ByVal IndiID As Integer, ByVal Description As String, ByVal FamID As Integer, ByVal LineNo As Integer)
        Dim drPersonalDetail As DataRow() = dtIndiDetails.Select("IndividualRecordID = " & IndiID)
        If drPersonalDetail.Length <= 0 Then
            Dim Husb_FamilyRecordID As String = ""
            Dim Wife_FamilyRecordID As String = ""
            Husb_FamilyRecordID = IIf(FamID = 0, 0, FamID)
            Husb_FamilyRecordID = FamID
            Wife_FamilyRecordID = GetChildID(IndiID)
            Wife_FamilyRecordID = IIf(Wife_FamilyRecordID.Trim = "", 0, Wife_FamilyRecordID)

            ' An unknown spouse (ID 0) gets a "?" row with an empty Desc. Its xRefNo1 has a
            ' trailing space, which InsertAncestor's trim(xRefNo1) filter removes.
            If IndiID = 0 Then
                dtIndiDetails.Rows.Add(0, "?", "", "", "", "", "", "", "", "", "", "", "", "", FamID & " ", "", 0, 0, 0, False)
                Exit Sub
            End If

            dvIndDetails.RowFilter = "IndividualRecordID = " & IndiID
            For r As Int16 = 0 To dvIndDetails.Count - 1
                ' Each event text is prefixed with the symbol for its tag and two spaces, or left
                ' empty when the source value is null.
                Dim i_BIRTDATE As String = IIf(IsDBNull(dvIndDetails(r)("BIRTDATE")) = True, "", getSymbol("BIRT") & "  " & dvIndDetails(r)("BIRTDATE"))
                Dim i_BIRTADDR As String = IIf(IsDBNull(dvIndDetails(r)("BIRTADDR")) = True, "", getSymbol("BIRT") & "  " & dvIndDetails(r)("BIRTADDR"))
                Dim i_CHRDATE As String = IIf(IsDBNull(dvIndDetails(r)("CHRDATE")) = True, "", getSymbol("CHR") & "  " & dvIndDetails(r)("CHRDATE"))
                Dim i_CHRADDR As String = IIf(IsDBNull(dvIndDetails(r)("CHRADDR")) = True, "", getSymbol("CHR") & "  " & dvIndDetails(r)("CHRADDR"))
                Dim i_DEATDATE As String = IIf(IsDBNull(dvIndDetails(r)("DEATDATE")) = True, "", getSymbol("DEAT") & "  " & dvIndDetails(r)("DEATDATE"))
                Dim i_DEATADDR As String = IIf(IsDBNull(dvIndDetails(r)("DEATADDR")) = True, "", getSymbol("DEAT") & "  " & dvIndDetails(r)("DEATADDR"))
                Dim i_BURIDATE As String = IIf(IsDBNull(dvIndDetails(r)("BURIDATE")) = True, "", getSymbol("BURI") & "  " & dvIndDetails(r)("BURIDATE"))
                Dim i_BURIADDR As String = IIf(IsDBNull(dvIndDetails(r)("BURIADDR")) = True, "", getSymbol("BURI") & "  " & dvIndDetails(r)("BURIADDR"))
                Dim i_Photo As String = svgImage.updatePhoto(IIf(IsDBNull(dvIndDetails(r)("Photo")) = True, "", dvIndDetails(r)("Photo")), IIf(IsDBNull(dvIndDetails(r)("isLink")) = True, False, dvIndDetails(r)("isLink")))

                ' The displayed name carries the record ID in brackets. Desc becomes HUSB or WIFE,
                ' and InsertAncestor reads only its first letter.
                dtIndiDetails.Rows.Add(dvIndDetails(r)("IndividualRecordID"), dvIndDetails(r)("Fullname") & " (" & dvIndDetails(r)("IndividualRecordID") & " )", i_BIRTDATE, i_BIRTADDR, i_CHRDATE, i_CHRADDR, i_DEATDATE, i_DEATADDR, i_BURIDATE, i_BURIADDR, "", "", i_Photo, IIf(Description = "H", "HUSB", "WIFE"), Husb_FamilyRecordID, Wife_FamilyRecordID, LineNo, 0, 0, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the FamilyRecordID of the last child link found, or an empty string when the person
    ''' is nobody's child.
    ''' </summary>
    Private Shared Function GetChildID(ByVal IndiID As Integer) As String
        Dim ret As String = String.Empty
        Dim dr As DataRow() = dtChild.Select("IndividualRecordID = " & IndiID)
        For r As Int16 = 0 To dr.Length - 1
            ret = dr(r)("FamilyRecordID")
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Returns the symbol of the first event whose Tag matches, or Nothing when no tag matches.
    ''' </summary>
    Private Shared Function getSymbol(ByVal tag As String) As String
        Dim ret As String
        For Each _item As tblEvents In Symbols
            If _item.Tag = tag Then
                ret = _item.Symbol
                Exit For
            End If
        Next
        Return ret
    End Function


    Private Shared Sub ancestorTableConstructor()      'Initialize Table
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
        Dim LevelID As New DataColumn("LevelID")
        LevelID.DataType = GetType(Integer)
        Dim _width As New DataColumn("width")
        _width.DataType = GetType(Double)
        Dim x As New DataColumn("x")
        x.DataType = GetType(Double)
        Dim hasNewPage As New DataColumn("hasNewPage")
        hasNewPage.DataType = GetType(Boolean)

        dtXTable.Columns.Add(LevelID)
        dtXTable.Columns.Add(_width)
        dtXTable.Columns.Add(x)
        dtXTable.Columns.Add(hasNewPage)
        ' Makes LevelID the primary key, so Rows.Find can look up a level directly in
        ' updateXPosition.
        dtXTable.Constraints.Add("Key1", LevelID, True)
    End Sub

    Private Shared Sub InsertFamilyRecordID()
        'Insert in to @dtFamily
        For Each dr As DataRow In dtIndiDetails.Rows
            InsertFamilyRecordID(dr("xRefNo1"))
        Next
    End Sub
    ''' <summary>
    ''' Adds the family ID only if it is not already present, keeping dtFamily distinct.
    ''' </summary>
    Private Shared Sub InsertFamilyRecordID(ByVal FamilyRecordID As Integer)
        'Insert the FamilyRecordID of the person in @dtFamily

        Dim drParent As DataRow() = dtFamily.Select(" FamilyRecordID = " & FamilyRecordID)
        If drParent.Length <= 0 Then
            dtFamily.Rows.Add(FamilyRecordID)
        End If


    End Sub

    ''' <summary>
    ''' Creates one box per family from the individuals whose xRefNo1 is that family. The box's
    ''' spouse IDs come from the Desc letter, and its HUSB_ChildID and WIFE_ChildID are each
    ''' spouse's birth family. A missing spouse leaves those columns null, which later code reads as
    ''' 0.
    ''' </summary>
    Private Shared Sub InsertAncestor(ByVal FamilyRecordID As Integer)
        Dim drParent As DataRow() = dtAncestor.Select(" FamilyRecordID = " & FamilyRecordID)

        If drParent.Length <= 0 Then

            '------------------------------------------------------------------------------------------
            '       Getting the Husband and Wife Details Fullname
            '------------------------------------------------------------------------------------------
            Dim HusbID_inString As String
            Dim WifeID_inString As String
            Dim HusbID_inInteger As String
            Dim WifeID_inInteger As String
            Dim drAncs As DataRow()

            Dim filter As String = "trim(xRefNo1) = " & FamilyRecordID
            drAncs = dtIndiDetails.Select(filter)

            Dim height As Integer = 0  'Total Height
            Dim width As Double = 0
            Dim widthTemp As Double = 0
            Dim FullNameTemp As String

            For rec As Int16 = 0 To drAncs.Length - 1
                Dim i_Photo As String = IIf(IsDBNull(drAncs(rec)("Photo")) = True, "", drAncs(rec)("Photo"))
                ' A photo for which a thumbnail is created adds imageHeightPadding (15) to the box
                ' height.
                If svgImage.creatingThumbnail(i_Photo, CInt(imageWidthPadding), CInt(imageHeightPadding), "") Then
                    height = height + imageHeightPadding
                End If

                If Mid(drAncs(rec)("Desc"), 1, 1) = "H" Then
                    HusbID_inInteger = drAncs(rec)("IndividualRecordID")
                    HusbID_inString = drAncs(rec)("xRefNo2")
                ElseIf Mid(drAncs(rec)("Desc"), 1, 1) = "W" Then
                    WifeID_inInteger = drAncs(rec)("IndividualRecordID")
                    WifeID_inString = drAncs(rec)("xRefNo2")
                End If

                ' Every non-empty text column adds one line to the height, and the longest text
                ' sets the width.
                For i As Int16 = 1 To 11
                    If Not drAncs(rec)(dtIndiDetails.Columns(i)) Is Nothing Then
                        If drAncs(rec)(dtIndiDetails.Columns(i)).trim <> "" Then
                            height = height + line_spacing
                            If drAncs(rec)(dtIndiDetails.Columns(i)).length > widthTemp Then
                                FullNameTemp = drAncs(rec)(dtIndiDetails.Columns(i))
                                widthTemp = drAncs(rec)(dtIndiDetails.Columns(i)).length
                            End If
                        End If
                    End If
                Next
            Next

            ' Example: two spouses with three non-empty lines each, no photos, and a longest text
            ' of 20 characters give width 20*2+15 = 55 and height 6*2 + 2*7 = 26.
            dtAncestor.Rows.Add(0, 0, FamilyRecordID, HusbID_inInteger, WifeID_inInteger, HusbID_inString, WifeID_inString, widthTemp * letter_spacing + widthPadding, height + line_spacing * 7, 0, False)
        End If
    End Sub

    ''' <summary>
    ''' The root family (first row) is set to level 1. Each row then pushes both spouses' birth
    ''' families to its own level plus one. One pass in table order is enough because the recursion
    ''' in ancestor adds parent families after their children. For example, root 1 sets the
    ''' husband's parents to 2, and that row later sets its own parents to 3.
    ''' </summary>
    Private Shared Sub updateLevelID()
        Dim ret As New Integer
        Dim retwife As New Integer
        For rec As Int16 = 0 To dtAncestor.Rows.Count - 1
            dtAncestor.Rows(rec).BeginEdit()
            dtAncestor.Rows(rec)("LevelID") = 1
            dtAncestor.Rows(rec)("x") = 0
            dtAncestor.Rows(rec).EndEdit()
            ' Only the first row is initialised.
            Exit For
        Next


        For rec As Int16 = 0 To dtAncestor.Rows.Count - 1
            ret = IIf(IsDBNull(dtAncestor.Rows(rec)("HUSB_ChildID")) = True, 0, dtAncestor.Rows(rec)("HUSB_ChildID"))
            retwife = IIf(IsDBNull(dtAncestor.Rows(rec)("WIFE_ChildID")) = True, 0, dtAncestor.Rows(rec)("WIFE_ChildID"))
            updateLevelID(ret, dtAncestor.Rows(rec)("LevelID"))
            updateLevelID(retwife, dtAncestor.Rows(rec)("LevelID"))
        Next
    End Sub

    ''' <summary>
    ''' Sets every box whose FamilyRecordID equals ChildID to one level above the given level; an ID
    ''' of 0 matches only a family numbered 0.
    ''' </summary>
    Private Shared Sub updateLevelID(ByVal ChildID As Integer, ByVal LevelID As Integer)
        For rec As Integer = 0 To dtAncestor.Rows.Count - 1
            If dtAncestor.Rows(rec)("FamilyRecordID") = ChildID Then
                dtAncestor.Rows(rec).BeginEdit()
                dtAncestor.Rows(rec)("LevelID") = LevelID + 1   'Increment by 1
                dtAncestor.Rows(rec).EndEdit()
            End If
        Next
    End Sub


    ''' <summary>
    ''' Two passes: first record the widest box of each level, then lay the levels out left to right
    ''' in dtXTable row order. Each level starts where the sum of the earlier levels' widths ends.
    ''' For example, widths 60, 80 and 70 for levels 1, 2 and 3 give offsets 0, 60 and 140.
    ''' </summary>
    Private Shared Sub updateXPosition()

        'Identify the width of each LevelID
        For rec As Int16 = 0 To dtAncestor.Rows.Count - 1
            updateXPosition(dtAncestor.Rows(rec)("LevelID"), dtAncestor.Rows(rec)("width"), 7)
        Next

        '---------------------

        'XTable now contains the unique levelID and the width
        '         (Combination of fullname width and the date width(which is half))

        'Identify the position of box in X coordinates
        _x = 0
        For rec As Int16 = 0 To dtXTable.Rows.Count - 1
            _x = _x + CDbl(dtXTable.Rows(rec)("width"))
            If dtXTable.Rows(rec)("LevelID") = 1 Then
                updateXPosition(dtXTable.Rows(rec)("LevelID"), 0)
            Else
                updateXPosition(dtXTable.Rows(rec)("LevelID"), _x - CDbl(dtXTable.Rows(rec)("width")))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Keeps the largest width seen for a level and adds the level the first time it appears, with
    ''' x 0.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal width As Double, ByVal padding As Double)
        Dim dr As DataRow = dtXTable.Rows.Find(LevelID)
        If Not dr Is Nothing Then
            If width > CDbl(dr("width")) Then
                dr("width") = width
            End If
        Else
            dtXTable.Rows.Add(LevelID, width, 0)
        End If
    End Sub

    ''' <summary>
    ''' Stores the level's offset and moves each of its boxes to offset + widthPadding. It also
    ''' widens each box to the level width, so all boxes in one column share a width.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal LevelID As Integer, ByVal x As Double)

        Dim _width As Double = 0
        Dim dr As DataRow = dtXTable.Rows.Find(LevelID)
        If Not dr Is Nothing Then
            dr("x") = x
            _width = dr("width")
        End If

        For rec As Int16 = 0 To dtAncestor.Rows.Count - 1
            If dtAncestor.Rows(rec)("LevelID") = LevelID Then
                dtAncestor.Rows(rec).BeginEdit()
                dtAncestor.Rows(rec)("x") = x + widthPadding
                If _width > dtAncestor.Rows(rec)("width") Then
                    dtAncestor.Rows(rec)("width") = _width
                End If
                dtAncestor.Rows(rec).EndEdit()
            End If
        Next
    End Sub

    ''' <summary>
    ''' A box is flagged when either spouse's birth family also has a box. The wife's check runs
    ''' only if the husband's check left the flag False.
    ''' </summary>
    Private Shared Sub updateHasParent()
        Dim FamilyRecordID As Integer
        For rec As Int16 = 0 To dtAncestor.Rows.Count - 1
            FamilyRecordID = 0

            FamilyRecordID = IIf(IsDBNull(dtAncestor.Rows(rec)("HUSB_ChildID")) = True, 0, dtAncestor.Rows(rec)("HUSB_ChildID"))
            If dtAncestor.Rows(rec)("hasParent") = False Then
                If hasParent(FamilyRecordID) Then
                    dtAncestor.Rows(rec).BeginEdit()
                    dtAncestor.Rows(rec)("hasParent") = True
                    dtAncestor.Rows(rec).EndEdit()
                End If
            End If

            FamilyRecordID = IIf(IsDBNull(dtAncestor.Rows(rec)("WIFE_ChildID")) = True, 0, dtAncestor.Rows(rec)("WIFE_ChildID"))
            If dtAncestor.Rows(rec)("hasParent") = False Then
                If hasParent(FamilyRecordID) Then
                    dtAncestor.Rows(rec).BeginEdit()
                    dtAncestor.Rows(rec)("hasParent") = True
                    dtAncestor.Rows(rec).EndEdit()
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' True when at least one box has the given FamilyRecordID.
    ''' </summary>
    Private Shared Function hasParent(ByVal ChildID As Integer) As Boolean
        Dim dr As DataRow() = dtAncestor.Select("FamilyRecordID = " & ChildID)
        For rec As Int16 = 0 To dr.Length - 1
            Return True
        Next
        Return False
    End Function

End Class
End Namespace

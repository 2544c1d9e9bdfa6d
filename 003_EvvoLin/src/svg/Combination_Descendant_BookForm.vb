' Builds the layout data for a book-form descendant chart of one person and hands it to
' Combination_Descendant_BookForm_View. The constructor reloads the family, child-link, personal
' and marriage tables into Shared fields. It then walks families depth first from that person,
' adding one row per person with family tokens that link partners and children. A fixed sequence
' of passes fills in each person's column, line and row numbers, merged layout cells with summed
' heights and widest widths, the widest cell per column, and which cells have children. Each pass
' reads what the previous one wrote.
Imports System.Text.RegularExpressions
Imports EvvoLin.businessInfo
Imports EvvoLin.businessDB

Namespace svg
Public Class Combination_Descendant_BookForm
    ''' <summary>
    ''' Event symbol objects from tblEvents.getSymbols; getSymbol scans them to prefix each event
    ''' line.
    ''' </summary>
    Private Shared symbols As Collection
    ''' <summary>
    ''' One row per person in the chart, keyed by IndividualRecordID. xRefNo1 holds one token per
    ''' family the person is a partner in, such as "H57~" or "W57~". xRefNo2 holds "C57 " for the
    ''' family they are a child of.
    ''' </summary>
    Private Shared dtIndividualDetails As DataTable = Nothing
    Private Shared dtPersonalDetails As DataTable = Nothing

    Private Shared dtSpouse As DataTable = Nothing
    Private Shared dtChild As DataTable = Nothing
    Private Shared dtMarriageDetails As DataTable = Nothing
    ''' <summary>
    ''' One row per layout cell, identified by (columnLevel, lineNo, rowLevel). Each cell's
    ''' textHeight is the summed height and its textLength the widest width of the people placed in
    ''' it.
    ''' </summary>
    Private Shared dtColumnRowLevel As DataTable = Nothing
    ''' <summary>
    ''' One row per columnLevel holding the widest cell width in that column.
    ''' </summary>
    Private Shared dtXTable As DataTable = Nothing
    ''' <summary>
    ''' Sizing factors: height is counted in line_spacing units, width in characters times
    ''' letter_spacing, or letter_spacingFullname when the name is the longest text.
    ''' </summary>
    Private Shared line_spacing As Double = 2
    Private Shared letter_spacing As Double = 2
    Private Shared letter_spacingFullname As Double = 3
    Private Shared lineBreak As Double = 2
    Private Shared right_margin As Double = 5
    Private Shared imageHeightPadding As Double = 15
    Private Shared imageWidthPadding As Double = 15
    ''' <summary>
    ''' Line count given to a placeholder partner box in place of measured text.
    ''' </summary>
    Public Shared emptyBox As Double = 10
    Private Shared dtBookForm As DataTable = Nothing

    ''' <summary>
    ''' The step order matters: each pass reads columns written by the one before it, and the
    ''' hasChild pass can only flag cells that updateColumnRowLevel has already created.
    ''' </summary>
    Public Sub New(ByVal IndiID As Integer)
        tableConstructor()
        symbols = New Collection
        symbols = businessDB.tblEvents.getSymbols

        If getDescendant(IndiID) Then
            descendantConstructor(IndiID)
        End If
        reArrangeFamilyDetails()
        updateLineNo()
        updateColumnRowLevel()
        updateXPosition()
        updatehasChild()

        ' The tables go to the view only after every pass has filled them, together with the
        ' starting person.
        Dim bookform_view As New Combination_Descendant_BookForm_View(IndiID, dtColumnRowLevel, dtIndividualDetails, dtXTable)

    End Sub

    ''' <summary>
    ''' Reassigns every Shared table, so rows from an earlier chart are dropped before a new one is
    ''' built.
    ''' </summary>
    Private Shared Sub tableConstructor()
        dtSpouse = businessDB.tblFamilyRecords.Familysel(1).Tables(0)
        dtChild = businessDB.tblChildToFamilyLink.ChildToFamilyLink_Sel.Tables(0)
        dtPersonalDetails = businessDB.tblIndividualRecords.GetPersonalDetails(0).Tables(0)
        dtMarriageDetails = businessDB.tblFamilyRecords.MarriageDetails.Tables(0)
        individualRecordTableConstructor()
        columnRowLevelTableConstructor()

        dtXTable = New DataTable("XTable")
        dtXTable.Columns.Add("columnLevel", GetType(System.Int32))
        dtXTable.Columns.Add("textLength", GetType(System.Int32))
        dtXTable.Columns.Add("x", GetType(System.Int32))
        dtXTable.Columns.Add("hasNewPage", GetType(System.Boolean))

    End Sub


    ''' <summary>
    ''' Column order here must match the positional Rows.Add call in updatePersonalDetails, which
    ''' supplies values by index.
    ''' </summary>
    Private Shared Sub individualRecordTableConstructor()
        Dim columnName As System.Data.DataColumn

        dtIndividualDetails = New DataTable("IndividualDetails")

        Dim dtc_IndividualRecordID As New DataColumn("IndividualRecordID")
        dtc_IndividualRecordID.DataType = GetType(System.Int32)

        Dim dtc_xRefNo1 As New DataColumn("xRefNo1")
        dtc_xRefNo1.DataType = GetType(System.String)

        Dim dtc_xRefNo2 As New DataColumn("xRefNo2")
        dtc_xRefNo2.DataType = GetType(System.String)

        Dim dtc_columnLevel As New DataColumn("columnLevel")
        dtc_columnLevel.DataType = GetType(System.Int32)

        Dim dtc_isSpouse As New DataColumn("isSpouse")
        dtc_isSpouse.DataType = GetType(System.Boolean)

        Dim dtc_GenID As New DataColumn("GenID")
        dtc_GenID.DataType = GetType(System.Int32)

        Dim dtc_LineNo As New DataColumn("LineNo")
        dtc_LineNo.DataType = GetType(System.Int32)

        Dim dtc_rowLevel As New DataColumn("rowLevel")
        dtc_rowLevel.DataType = GetType(System.Int32)

        Dim dtc_textLength As New DataColumn("textLength")
        dtc_textLength.DataType = GetType(System.Int32)

        Dim dtc_textHeight As New DataColumn("textHeight")
        dtc_textHeight.DataType = GetType(System.Int32)

        Dim dtc_Fullname As New DataColumn("Fullname")
        dtc_Fullname.DataType = GetType(System.String)

        Dim dtc_BIRTDATE As New DataColumn("BIRTDATE")
        dtc_BIRTDATE.DataType = GetType(System.String)

        Dim dtc_BIRTADDR As New DataColumn("BIRTADDR")
        dtc_BIRTADDR.DataType = GetType(System.String)

        Dim dtc_CHRDATE As New DataColumn("CHRDATE")
        dtc_CHRDATE.DataType = GetType(System.String)

        Dim dtc_CHRADDR As New DataColumn("CHRADDR")
        dtc_CHRADDR.DataType = GetType(System.String)

        Dim dtc_DEATDATE As New DataColumn("DEATDATE")
        dtc_DEATDATE.DataType = GetType(System.String)

        Dim dtc_DEATADDR As New DataColumn("DEATADDR")
        dtc_DEATADDR.DataType = GetType(System.String)

        Dim dtc_BURIDATE As New DataColumn("BURIDATE")
        dtc_BURIDATE.DataType = GetType(System.String)

        Dim dtc_BURIADDR As New DataColumn("BURIADDR")
        dtc_BURIADDR.DataType = GetType(System.String)

        Dim dtc_MARRDATE As New DataColumn("MARRDATE")
        dtc_MARRDATE.DataType = GetType(System.String)

        Dim dtc_MARRADDR As New DataColumn("MARRADDR")
        dtc_MARRADDR.DataType = GetType(System.String)

        Dim dtc_Photo As New DataColumn("Photo")
        dtc_Photo.DataType = GetType(System.String)

        Dim dtc_textLengthFullname As New DataColumn("textLengthFullname")
        dtc_textLengthFullname.DataType = GetType(System.Double)


        dtIndividualDetails.Columns.Add(dtc_IndividualRecordID)
        dtIndividualDetails.Columns.Add(dtc_xRefNo1)
        dtIndividualDetails.Columns.Add(dtc_xRefNo2)
        dtIndividualDetails.Columns.Add(dtc_columnLevel)
        dtIndividualDetails.Columns.Add(dtc_isSpouse)
        dtIndividualDetails.Columns.Add(dtc_GenID)
        dtIndividualDetails.Columns.Add(dtc_LineNo)
        dtIndividualDetails.Columns.Add(dtc_rowLevel)
        dtIndividualDetails.Columns.Add(dtc_textLength)
        dtIndividualDetails.Columns.Add(dtc_textHeight)
        dtIndividualDetails.Columns.Add(dtc_Fullname)
        dtIndividualDetails.Columns.Add(dtc_BIRTDATE)
        dtIndividualDetails.Columns.Add(dtc_BIRTADDR)

        dtIndividualDetails.Columns.Add(dtc_CHRDATE)
        dtIndividualDetails.Columns.Add(dtc_CHRADDR)
        dtIndividualDetails.Columns.Add(dtc_DEATDATE)

        dtIndividualDetails.Columns.Add(dtc_DEATADDR)
        dtIndividualDetails.Columns.Add(dtc_BURIDATE)
        dtIndividualDetails.Columns.Add(dtc_BURIADDR)
        dtIndividualDetails.Columns.Add(dtc_MARRDATE)
        dtIndividualDetails.Columns.Add(dtc_MARRADDR)
        dtIndividualDetails.Columns.Add(dtc_Photo)
        dtIndividualDetails.Columns.Add(dtc_textLengthFullname)

        ' Makes IndividualRecordID the primary key, which Rows.Find relies on and which rejects a
        ' second row for the same person.
        dtIndividualDetails.Constraints.Add("key1", dtc_IndividualRecordID, True)

    End Sub

    ''' <summary>
    ''' ID is an auto-incremented primary key so a cell found by Select can be fetched again with
    ''' Rows.Find.
    ''' </summary>
    Private Shared Sub columnRowLevelTableConstructor()
        Dim columnName As DataColumn

        dtColumnRowLevel = New DataTable("ColumnRowLevel")

        ' Primary Key
        columnName = New DataColumn("ID")
        columnName.DataType = GetType(System.Int32)
        columnName.AutoIncrement = True
        dtColumnRowLevel.Columns.Add(columnName) 'ID

        columnName = New DataColumn("columnLevel")
        columnName.DataType = GetType(System.Int32)
        dtColumnRowLevel.Columns.Add(columnName) 'columnLevel

        columnName = New DataColumn("lineNo")
        columnName.DataType = GetType(System.Int32)
        dtColumnRowLevel.Columns.Add(columnName) 'lineNo

        columnName = New DataColumn("rowLevel")
        columnName.DataType = GetType(System.Int32)
        dtColumnRowLevel.Columns.Add(columnName) 'rowLevel

        columnName = New DataColumn("x")
        columnName.DataType = GetType(System.Double)
        dtColumnRowLevel.Columns.Add(columnName) 'x

        columnName = New DataColumn("y")
        columnName.DataType = GetType(System.Double)
        dtColumnRowLevel.Columns.Add(columnName) 'y

        columnName = New DataColumn("width")
        columnName.DataType = GetType(System.Double)
        dtColumnRowLevel.Columns.Add(columnName) 'width

        columnName = New DataColumn("height")
        columnName.DataType = GetType(System.Double)
        dtColumnRowLevel.Columns.Add(columnName) 'height

        columnName = New DataColumn("GenID")
        columnName.DataType = GetType(System.Double)
        dtColumnRowLevel.Columns.Add(columnName) 'GenId


        columnName = New DataColumn("hasChild")
        columnName.DataType = GetType(System.Boolean)
        dtColumnRowLevel.Columns.Add(columnName) 'hasChild

        columnName = New DataColumn("textLength")
        columnName.DataType = GetType(System.Int32)
        dtColumnRowLevel.Columns.Add(columnName) 'textLength

        columnName = New DataColumn("textHeight")
        columnName.DataType = GetType(System.Int32)
        dtColumnRowLevel.Columns.Add(columnName) 'textHeight


        dtColumnRowLevel.Constraints.Add("key1", dtColumnRowLevel.Columns("ID"), True)

    End Sub
    ''' <summary>
    ''' Returns True when the person is a husband or wife in any family record. Otherwise it adds
    ''' the person alone with the token "H0~", so the later passes still have a first row to anchor
    ''' at column 1.
    ''' </summary>
    Private Shared Function getDescendant(ByVal IndiID As Integer) As Boolean

        Dim returnBoolean As Boolean = False
        Dim drsp() As DataRow
        Dim i As Int16

        drsp = dtSpouse.Select("HUSBID=" & IndiID.ToString + " or WIFEID = " & IndiID.ToString)

        For i = 0 To drsp.Length - 1

            ' DoEvents lets the Windows Forms message loop run during long scans.
            Application.DoEvents()
            returnBoolean = True

        Next i

        If returnBoolean = False Then
            updatePersonalDetails(IndiID, "H", 0, 0)
        End If
        Return returnBoolean

    End Function


    ''' <summary>
    ''' Adds a person's partners and then, depth first, each child with that child's own
    ''' descendants. Rows come out in tree order: a family's partners, then its first child followed
    ''' by that child's whole subtree, then the next child. The single forward passes in
    ''' updateChildLevel and updateLineNo depend on that order.
    ''' </summary>
    Private Shared Sub descendantConstructor(ByVal IndiID As Integer)
        Dim i, m As Int16
        Dim j, k As Integer
        Dim coll = New Collection
        Dim dr As System.Data.DataRow
        Dim drsc() As DataRow 'Spouse
        Dim drc() As DataRow 'Child
        Dim FamilyRecordID As Integer

        drsc = dtSpouse.Select("HUSBID=" + IndiID.ToString + " or WIFEID = " & IndiID.ToString)

        For i = 0 To drsc.Length - 1
            ' The husband is added before the wife, so for the starting person's first family the
            ' husband becomes row 0 even when the starting person is the wife.
            updatePersonalDetails(CInt(drsc(i)("HUSBID")), "H", CInt(drsc(i)("FamilyRecordID")), 0)
            updatePersonalDetails(CInt(drsc(i)("WIFEID")), "W", CInt(drsc(i)("FamilyRecordID")), 0)

            ' FamilyRecordID is read as a full Integer.
            FamilyRecordID = CInt(drsc(i)("FamilyRecordID"))
            coll.Add(FamilyRecordID)

            Application.DoEvents()
        Next i

        ' Children are handled only after all of this person's families are recorded, so every
        ' partner row precedes the children.
        For Each j In coll
            k = 0
            drc = dtChild.Select("FamilyRecordID=" + j.ToString)

            For m = 0 To drc.Length - 1
                ' k restarts at 1 for each family and is stored as the child's LineNo.
                k = k + 1
                updatePersonalDetails(CInt(drc(m)("IndividualRecordID")), "C", CInt(j), k)
                ' Recursing into a child adds the child's partners and grandchildren before the
                ' next sibling; the child's own row only gains a partner token.
                descendantConstructor(CInt(drc(m)("IndividualRecordID")))
                Application.DoEvents()
            Next m
        Next j
    End Sub
    ''' <summary>
    ''' Adds or extends the row for one person. Description is "H", "W" or "C", FamID is the family
    ''' being recorded, and LineNo is the child's position in it, or 0 for partners. An id of 0
    ''' always gets a new placeholder row. An existing person only gets another partner token. A new
    ''' person's event fields are read and measured.
    ''' </summary>
    Private Shared Sub updatePersonalDetails(ByVal IndiID As Integer, ByVal Description As String, ByVal FamID As Integer, ByVal LineNo As Integer)
        Dim dr As DataRow
        Dim drp() As DataRow

        Dim xRefNo1, xRefNo2, Fullname, BIRTADDR, BIRTDATE, CHRDATE, CHRADDR, DEATDATE, DEATADDR, BURIADDR, BURIDATE As String
        Dim MARRADDR, MARRDATE, Photo As String
        Dim i, m As Int16
        Dim textLength As Int16
        Dim textLengthFullname As Int16
        Dim textHeight As Int16
        xRefNo1 = ""
        xRefNo2 = ""
        ' Id 0 marks a missing partner. Placeholders take the first free id from 200000.
        If IndiID = 0 Then
            Dim ID As Int32 = 200000
            For idx As Int32 = 200000 To Int32.MaxValue 'Find the first free Id from 200000.
                dr = dtIndividualDetails.Rows.Find(idx)
                If dr Is Nothing Then
                    ID = idx
                    Exit For
                End If
            Next
            ' The placeholder still carries a partner token, for example "W57~", so
            ' updatecolumnLevelSpouse can find it as the partner of "H57".
            dr = dtIndividualDetails.NewRow()
            dr("IndividualRecordID") = ID
            dr("xRefNo1") = Description & FamID & "~"
            dr("xRefNo2") = " "
            dr("columnLevel") = 0
            dr("isSpouse") = False
            dr("GenID") = 0
            dr("LineNo") = 0
            dr("rowLevel") = 0
            dr("textLength") = 2
            dr("textHeight") = emptyBox

            dr("Fullname") = "?"
            dr("BIRTDATE") = ""
            dr("BIRTADDR") = ""
            dr("CHRDATE") = ""
            dr("CHRADDR") = ""
            dr("DEATDATE") = ""
            dr("DEATADDR") = ""
            dr("BURIDATE") = ""
            dr("BURIADDR") = ""
            dr("MARRDATE") = ""
            dr("MARRADDR") = ""
            dr("Photo") = ""
            dr("textLengthFullname") = 2
            dtIndividualDetails.Rows.Add(dr)
            Exit Sub
        End If

        ' A child's family goes to xRefNo2 with a trailing space, e.g. "C57 "; a partner's goes to
        ' xRefNo1 as "H57~" or "W57~".
        If Description = "C" Then
            xRefNo2 = "C" + FamID.ToString + " "
        Else
            xRefNo1 = Description & FamID & "~"
        End If


        ' A person already present, for instance added earlier as a child or married more than
        ' once, gains the extra token, so "H57~" becomes "H57~H63~".
        If Description <> "C" Then
            dr = dtIndividualDetails.Rows.Find(IndiID)

            If dr IsNot Nothing Then
                dr("xRefNo1") = dr("xRefNo1") & (Description & FamID & "~")
            End If
        End If


        ' Leaving existing rows as they are also prevents a duplicate-key add.
        dr = dtIndividualDetails.Rows.Find(IndiID)
        If dr IsNot Nothing Then
            Exit Sub
        End If

        drp = dtPersonalDetails.Select("IndividualRecordID = " & IndiID.ToString)
        For i = 0 To drp.Length - 1
            textLength = 0
            textLengthFullname = 0
            textHeight = 0
            ' Height starts at one line_spacing (2) and gains 1 per non-blank field in columns 3
            ' to 9. textLength becomes the longest of those fields and the full name. Example:
            ' four filled fields, longest 18 characters, name 22 characters, gives textHeight 6,
            ' textLength 22 and textLengthFullname 22.
            textHeight = textHeight + line_spacing

            textLengthFullname = drp(i)("Fullname").length
            For m = 3 To 9
                If Not IsDBNull(drp(i)(m)) Then
                    If drp(i)(m).trim <> "" Then
                        If drp(i)(m).length > textLength Then
                            textLength = drp(i)(m).length

                        End If
                        textHeight = textHeight + 1
                    End If
                End If
            Next

            If textLengthFullname > textLength Then
                textLength = textLengthFullname
            End If

            ' Each event line is the tag's symbol, two spaces, then the value; a null value gives
            ' an empty line.
            BIRTDATE = IIf(IsDBNull(drp(i)("BIRTDATE")), "", getSymbol("BIRT") & "  " & drp(i)("BIRTDATE"))
            BIRTADDR = IIf(IsDBNull(drp(i)("BIRTADDR")), "", getSymbol("BIRT") & "  " & drp(i)("BIRTADDR"))

            CHRDATE = IIf(IsDBNull(drp(i)("CHRDATE")), "", getSymbol("CHR") & "  " & drp(i)("CHRDATE"))
            CHRADDR = IIf(IsDBNull(drp(i)("CHRADDR")), "", getSymbol("CHR") & "  " & drp(i)("CHRADDR"))


            DEATDATE = IIf(IsDBNull(drp(i)("DEATDATE")), "", getSymbol("DEAT") & "  " & drp(i)("DEATDATE"))
            DEATADDR = IIf(IsDBNull(drp(i)("DEATADDR")), "", getSymbol("DEAT") & "  " & drp(i)("DEATADDR"))

            BURIDATE = IIf(IsDBNull(drp(i)("BURIDATE")), "", getSymbol("BURI") & "  " & drp(i)("BURIDATE"))
            BURIADDR = IIf(IsDBNull(drp(i)("BURIADDR")), "", getSymbol("BURI") & "  " & drp(i)("BURIADDR"))

            Photo = svgImage.updatePhoto(IIf(IsDBNull(drp(i)("Photo")), "", drp(i)("Photo")), IIf(IsDBNull(drp(i)("isLink")), False, drp(i)("isLink")))


            ' Values follow the column order of individualRecordTableConstructor. columnLevel,
            ' GenID and rowLevel start at 0 and the marriage fields start empty; the later passes
            ' fill them.
            dtIndividualDetails.Rows.Add(drp(i)("IndividualRecordID"), xRefNo1, xRefNo2, 0, False, 0, LineNo, 0, textLength, textHeight, drp(i)("Fullname"), BIRTDATE, BIRTADDR, CHRDATE, CHRADDR, DEATDATE, DEATADDR, BURIDATE, BURIADDR, "", "", Photo, textLengthFullname)


        Next i

    End Sub

    ''' <summary>
    ''' Returns the symbol of the first entry whose Tag matches. With no match the function falls
    ''' through and returns Nothing, which concatenates as an empty string.
    ''' </summary>
    Private Shared Function getSymbol(ByVal tag As String) As String

        For Each symbol As businessInfo.tblEvents In symbols
            If symbol.Tag = tag Then
                Return symbol.Symbol
            End If
        Next
    End Function

    ''' <summary>
    ''' Only the first row gets columnLevel 1, since the loop exits after one pass; an empty table
    ''' is left alone. Child levels come before spouse levels because updateSpouseLevel copies a
    ''' level from a partner that must already be placed.
    ''' </summary>
    Private Shared Sub reArrangeFamilyDetails()

        Dim i As Int16
        For i = 0 To dtIndividualDetails.Rows.Count - 1
            dtIndividualDetails.Rows(i).BeginEdit()

            dtIndividualDetails.Rows(i).Item("columnLevel") = 1

            dtIndividualDetails.Rows(i).EndEdit()
            Exit For
        Next i

        updateChildLevel()
        updateSpouseLevel()

    End Sub
    ''' <summary>
    ''' Single forward pass: for each family token of a row that already has a column, the unplaced
    ''' children of that family get the next column. Children follow their parents in row order, so
    ''' a child placed here is processed later in the same pass, carrying levels down the whole
    ''' tree. In-law partners are still at level 0 and their tokens are skipped, but the descendant
    ''' partner's token for the same family places the children.
    ''' </summary>
    Private Shared Sub updateChildLevel()

        Dim columnLevel As Int16 = 0
        Dim xRefNo1() As String

        Dim drsp = dtIndividualDetails.Select("trim(xRefNo1) <> '' ")

        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            If dtIndividualDetails.Rows(i)("xRefNo1").trim <> "" Then
                xRefNo1 = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1").trim, "~")
                For j As Int16 = 0 To xRefNo1.Length - 1
                    If xRefNo1(j).Trim <> "" Then
                        ' Mid(..., 2) drops the H or W letter, leaving the family id, e.g. "57";
                        ' the level comes from row i itself.
                        columnLevel = getcolumnLevel(Mid(xRefNo1(j).Trim, 2), i)
                        If columnLevel > 0 Then
                            ' GenID is one more than the largest GenID so far, so each family
                            ' whose children get placed receives the next number from 2 upward,
                            ' not a generation depth.
                            updatecolumnLevelChild(Mid(xRefNo1(j).Trim, 2), columnLevel, getGenID() + 1)
                        End If
                    End If

                Next j

            End If
        Next i

    End Sub

    ''' <summary>
    ''' Example: xRefNo1 "57" with level 2 moves each still-unplaced row whose xRefNo2 is "C57 " to
    ''' column 3. The columnLevel = 0 test leaves rows that are already placed untouched.
    ''' </summary>
    Private Shared Sub updatecolumnLevelChild(ByVal xRefNo1 As String, ByVal columnLevel As Int32, ByVal GenID As Int32)
        Dim Conditions As String
        Dim dr As DataRow
        Dim drsp() As DataRow
        Conditions = "columnLevel = 0 and trim(xRefNo2) =  'C" + Trim(xRefNo1) + "' "

        drsp = dtIndividualDetails.Select(Conditions)
        For i As Int16 = 0 To drsp.Length - 1
            dr = dtIndividualDetails.Rows.Find(drsp(i)("IndividualRecordID"))
            If dr IsNot Nothing Then
                dr("columnLevel") = columnLevel + 1
                dr("GenID") = GenID
            End If
        Next i


    End Sub

    ''' <summary>
    ''' Puts each unplaced partner in the same column as a placed partner of the same family. It
    ''' runs over every row and relies on the child pass having placed all descendants.
    ''' </summary>
    Private Shared Sub updateSpouseLevel()

        Dim columnLevel As Int16 = 0
        Dim xRefNo1() As String

        Dim drsp = dtIndividualDetails.Select(" columnLevel > 0 and trim(xRefNo1) <> '' ")
        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1

            xRefNo1 = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1"), "~")
            For j As Int16 = 0 To xRefNo1.Length - 1
                If xRefNo1(j).Trim <> "" Then
                    columnLevel = getcolumnLevel(Mid(xRefNo1(j).Trim, 2), i)
                    If columnLevel > 0 Then
                        updatecolumnLevelSpouse(xRefNo1(j).Trim, columnLevel, Mid((xRefNo1(j).Trim), 1, 1))
                    End If
                End If
            Next j

        Next i
    End Sub
    ''' <summary>
    ''' Example: token "H57" at level 2 finds rows whose xRefNo1 contains "W57~" and sets them to
    ''' level 2. It copies the marriage date and place for family 57 and raises textHeight by one
    ''' per filled marriage field, so the box has room for them.
    ''' </summary>
    Private Shared Sub updatecolumnLevelSpouse(ByVal xRefNo1 As String, ByVal columnLevel As Int32, ByVal Desc As String)
        Dim Conditions As String
        Dim drsp() As DataRow

        Dim dr As DataRow

        Dim marrDetailsObj As MarrDetailsInfo

        Dim marrDetailsC As Double


        Dim xRefNo2 As String = IIf(Mid(xRefNo1, 1, 1) = "H", "W" + Mid(xRefNo1, 2), "H" + Mid(xRefNo1, 2)) & "~"

        ' The trailing ~ stops "W57" from matching a token such as "W570~".
        Conditions = "xRefNo1 like '%" + xRefNo2 + "%'"


        drsp = dtIndividualDetails.Select(Conditions)

        marrDetailsObj = New MarrDetailsInfo

        marrDetailsC = 0

        For i As Int16 = 0 To drsp.Length - 1

            ' Only partners still at level 0 are changed, so a partner who is also a descendant
            ' keeps their own column and isSpouse False.
            If drsp(i)("columnLevel") = 0 Then
                Dim IndiID As Int32

                IndiID = drsp(i)("IndividualRecordID")
                dr = dtIndividualDetails.Rows.Find(IndiID)
                dr("columnLevel") = columnLevel

                marrDetailsObj = MarrDetails.getMarrDetails(dtMarriageDetails, Mid(xRefNo1, 2))

                If marrDetailsObj.MARRDATE.Trim <> "" Then


                    dr("MARRDATE") = marrDetailsObj.MARRDATE


                    marrDetailsC = marrDetailsC + 1
                End If
                If marrDetailsObj.MARRADDR.Trim <> "" Then

                    dr("MARRADDR") = marrDetailsObj.MARRADDR


                    marrDetailsC = marrDetailsC + 1
                End If


                dr("textHeight") = IIf(IsDBNull(dr("textHeight")), 0, dr("textHeight")) + marrDetailsC

                dr("isSpouse") = True
            End If
        Next i

    End Sub
    ''' <summary>
    ''' ID is a row index into dtIndividualDetails, not a record id. The result is that row's
    ''' columnLevel, or 0 when it is not positive.
    ''' </summary>
    Private Shared Function getcolumnLevel(ByVal xRefNo1 As String, ByVal ID As Int32) As Int16
        Dim columnLevel As Int16 = 0
        If dtIndividualDetails.Rows(ID)("columnLevel") > columnLevel Then
            columnLevel = dtIndividualDetails.Rows(ID)("columnLevel")
        End If

        Return columnLevel
    End Function

    ''' <summary>
    ''' Returns the largest GenID above 1, or 1 when none exceeds it; for example, with rows at 0, 2
    ''' and 3 it returns 3.
    ''' </summary>
    Private Shared Function getGenID() As Int32
        Dim GenID As Int32 = 1

        Dim drsp() As DataRow

        drsp = dtIndividualDetails.Select("GenID > " & GenID)

        For i As Int16 = 0 To drsp.Length - 1
            If drsp(i)("GenID") > GenID Then
                GenID = drsp(i)("GenID")
            End If
        Next i

        Return GenID

    End Function

    ''' <summary>
    ''' Two passes. The first gives row 0 lineNo 1 and copies each row's lineNo to its
    ''' still-unnumbered partners in each of its families; children already carry their 1-based
    ''' position from descendantConstructor. The second turns those numbers into rowLevel values.
    ''' </summary>
    Private Shared Function updateLineNo()
        Dim lineNo As Integer = 0

        Dim z As Integer = 0
        Dim xRefNo1() As String

        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            Dim IndiID As Int32 = dtIndividualDetails.Rows(i)("IndividualRecordID")

            If i = 0 Then
                dtIndividualDetails.Rows(i).BeginEdit()

                dtIndividualDetails.Rows(i).Item("lineNo") = 1

                dtIndividualDetails.Rows(i).EndEdit()
            End If

            If dtIndividualDetails.Rows(i)("xRefNo1").trim <> "" Then
                xRefNo1 = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1").trim, "~")

                For j As Int16 = 0 To xRefNo1.Length - 1
                    If xRefNo1(j).Trim <> "" Then

                        updateLineNo(CInt(Mid(xRefNo1(j).Trim, 2)), dtIndividualDetails.Rows(i)("lineno"))

                    End If
                Next j
            End If
        Next i

        ' A running counter advances whenever lineNo changes between consecutive rows to a value
        ' other than 1. Example: parents, first child and spouse, second child and spouse, then
        ' its first child have lineNo 1,1,1,1,2,2,1 and get rowLevel 1,1,1,1,2,2,2. So a first
        ' child stays on its parent's row and each later sibling opens a new one.
        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            Dim IndiID As Int32 = dtIndividualDetails.Rows(i)("IndividualRecordID")

            If i = 0 Then
                lineNo = 1
            End If


            If dtIndividualDetails.Rows(i).Item("lineNo") <> z Then
                z = CInt(dtIndividualDetails.Rows(i).Item("lineNo"))
                If Not dtIndividualDetails.Rows(i).Item("lineNo") = 1 Then
                    lineNo = lineNo + 1
                End If


                If dtIndividualDetails.Rows(i)("rowLevel") = 0 Then
                    Dim dr As DataRow

                    dr = dtIndividualDetails.Rows.Find(IndiID)
                    dr("rowLevel") = lineNo

                End If

            End If
            ' Every row ends up with the current counter as its rowLevel.
            updateRowLevelDraft(IndiID, lineNo)
        Next i
    End Function
    Private Shared Function updateRowLevelDraft(ByVal IndiID As Int32, ByVal rowLevel As Integer)
        Dim dr As DataRow

        dr = dtIndividualDetails.Rows.Find(IndiID)

        dr("rowLevel") = rowLevel

    End Function

    ''' <summary>
    ''' Only rows whose lineno is still 0 are changed, so the first number a partner receives is
    ''' kept. Example: 57 with lineNo 2 sets unnumbered rows containing "H57~" or "W57~" to 2.
    ''' </summary>
    Private Shared Function updateLineNo(ByVal xRefNo1 As Int32, ByVal lineNo As Integer)
        Dim IndiID As Integer = 0
        Dim conditions As String


        Dim drsp() As DataRow
        Dim dr As DataRow

        Dim xRefNo1Male As String
        Dim xRefNo1Female As String


        xRefNo1Male = "H" & xRefNo1
        xRefNo1Female = "W" & xRefNo1
        IndiID = 0
        conditions = "lineno = 0 AND (xRefNo1 like '%" + xRefNo1Male + "~%' OR xRefNo1 like '%" + xRefNo1Female + "~%')"

        drsp = dtIndividualDetails.Select(conditions)
        For i As Int16 = 0 To drsp.Length - 1
            If drsp(i)("lineno") = 0 Then
                IndiID = drsp(i)("IndividualRecordID")
                dr = dtIndividualDetails.Rows.Find(IndiID)

                dr("lineno") = lineNo
            End If
        Next i

    End Function

    ''' <summary>
    ''' Measures each person's box and merges it into its layout cell. Example: textHeight 6, no
    ''' thumbnail, and textLength 22 equal to the name length give height 6*2 + 0 + 6 = 18 and width
    ''' 22*3 + 5 = 71. A photo adds imageHeightPadding + line_spacing = 17 to the height.
    ''' </summary>
    Private Shared Function updateColumnRowLevel()
        Dim height As Double = 0
        Dim GenID As Int32

        Dim textLength As Double = 0
        Dim image_textHeight As Double
        image_textHeight = 0
        For x As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            GenID = CInt(dtIndividualDetails.Rows(x)("GenID"))
            height = 0
            image_textHeight = 0
            Dim Photo As String = IIf(IsDBNull(dtIndividualDetails.Rows(x)("Photo")), "", dtIndividualDetails.Rows(x)("Photo"))
            ' The result of svgImage.creatingThumbnail decides whether room is left for the
            ' picture.
            If svgImage.creatingThumbnail(Photo, imageWidthPadding, imageHeightPadding, "") Then
                image_textHeight = imageHeightPadding + line_spacing
            End If
            height = (dtIndividualDetails.Rows(x)("textHeight") * line_spacing) + image_textHeight + (line_spacing * 3)
            If dtIndividualDetails.Rows(x)("textLength") > dtIndividualDetails.Rows(x)("textLengthFullname") Then
                textLength = dtIndividualDetails.Rows(x)("textLength") * letter_spacing
            Else
                textLength = dtIndividualDetails.Rows(x)("textLength") * letter_spacingFullname
            End If
            updateColumnRowLevel(CInt(dtIndividualDetails.Rows(x)("columnLevel")), CInt(dtIndividualDetails.Rows(x)("lineNo")), CInt(dtIndividualDetails.Rows(x)("rowLevel")), GenID, textLength + right_margin, height)
        Next x
    End Function
    ''' <summary>
    ''' People sharing columnLevel, lineNo and rowLevel stack in one cell: heights add up and the
    ''' width becomes the widest. A new cell is created only when none matches, so each key has at
    ''' most one cell and the loop stops at the first hit.
    ''' </summary>
    Private Shared Function updateColumnRowLevel(ByVal columnLevel As Integer, ByVal lineNo As Integer, ByVal rowLevel As Integer, ByVal GenID As Int32, ByVal textLength As Integer, ByVal textHeight As Integer)
        Dim dr As DataRow
        Dim drsp() As DataRow


        drsp = dtColumnRowLevel.Select(" columnLevel = " + columnLevel.ToString + " and lineNo = " + lineNo.ToString + " and rowLevel = " + rowLevel.ToString)

        For i As Int16 = 0 To drsp.Length - 1
            dr = dtColumnRowLevel.Rows.Find(drsp(i)("ID"))

            dr("textHeight") = dr("textHeight") + textHeight
            If textLength > dr("textLength") Then

                dr("textLength") = textLength
                Exit Function
            Else
                Exit Function
            End If
        Next i

        ' Cells in the first column always get GenID 1; other cells keep the GenID of the person
        ' who created them.
        If columnLevel = 1 Then
            GenID = 1
        End If

        dr = dtColumnRowLevel.NewRow()
        dr("columnLevel") = columnLevel
        dr("lineNo") = lineNo
        dr("rowLevel") = rowLevel
        dr("x") = 0
        dr("y") = 0
        dr("width") = 0
        dr("height") = 0

        dr("GenID") = GenID
        dr("hasChild") = False
        dr("textLength") = textLength
        dr("textHeight") = textHeight
        dtColumnRowLevel.Rows.Add(dr)
    End Function
    Private Shared Sub updateXPosition()
        For i As Int16 = 0 To dtColumnRowLevel.Rows.Count - 1

            updateXPosition(CInt(dtColumnRowLevel.Rows(i)("columnLevel")), CInt(dtColumnRowLevel.Rows(i)("textLength")))
        Next i

    End Sub
    ''' <summary>
    ''' Keeps the widest cell per columnLevel in dtXTable, adding a row the first time a column is
    ''' seen with x set to 0. Example: cells 71 and 90 wide in column 2 leave one row with
    ''' textLength 90.
    ''' </summary>
    Private Shared Sub updateXPosition(ByVal columnLevel As Int32, ByVal textLength As Int32)
        Dim dr As DataRow


        For i As Int16 = 0 To dtXTable.Rows.Count - 1
            If dtXTable.Rows(i)("columnLevel") = columnLevel Then
                If textLength > dtXTable.Rows(i)("textLength") Then
                    dtXTable.Rows(i).BeginEdit()
                    dtXTable.Rows(i)("textLength") = textLength
                    dtXTable.Rows(i).EndEdit()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If

        Next i

        dtXTable.Rows.Add(columnLevel, textLength, 0)

    End Sub
    ''' <summary>
    ''' Flags the layout cell of every person with at least one family that has a child row; one
    ''' such family is enough, hence Exit For.
    ''' </summary>
    Private Shared Sub updatehasChild()

        Dim columnLevel As Int16 = 0
        Dim xRefNo1() As String

        For i As Int16 = 0 To dtIndividualDetails.Rows.Count - 1
            If dtIndividualDetails.Rows(i)("xRefNo1").trim <> "" Then

                xRefNo1 = Regex.Split(dtIndividualDetails.Rows(i)("xRefNo1").trim, "~")

                For j As Int16 = 0 To xRefNo1.Length - 1
                    If xRefNo1(j).Trim <> "" Then
                        If hasChild(Mid(xRefNo1(j).Trim, 2)) Then

                            updatehasChild(dtIndividualDetails.Rows(i)("columnLevel"), dtIndividualDetails.Rows(i)("lineNo"), dtIndividualDetails.Rows(i)("rowLevel"))
                            Exit For
                        End If
                    End If
                Next j


            End If
        Next i

    End Sub
    Private Shared Sub updatehasChild(ByVal columnLevel As Int32, ByVal lineNo As Integer, ByVal rowLevel As Integer)
        For i As Int32 = 0 To dtColumnRowLevel.Rows.Count - 1
            If (dtColumnRowLevel.Rows(i)("columnLevel") = columnLevel) And (dtColumnRowLevel.Rows(i)("lineNo") = lineNo) And (dtColumnRowLevel.Rows(i)("rowLevel") = rowLevel) Then
                dtColumnRowLevel.Rows(i).BeginEdit()

                dtColumnRowLevel.Rows(i)("hasChild") = True

                dtColumnRowLevel.Rows(i).EndEdit()
            End If
        Next i
    End Sub
    ''' <summary>
    ''' LIKE without wildcards matches the whole trimmed value, so "57" finds rows whose xRefNo2
    ''' trims to "C57"; the first hit decides.
    ''' </summary>
    Private Shared Function hasChild(ByVal xRefNo1 As String) As Boolean
        Dim dr As DataRow
        Dim drsp() As DataRow

        Dim foundChild As Boolean = False

        Dim xRefNo2 = "C" & xRefNo1


        Dim conditions = "trim(xRefNo2) like '" + RTrim(xRefNo2) + "'"
        drsp = dtIndividualDetails.Select(conditions)
        For i As Int16 = 0 To drsp.Length - 1

            foundChild = True
            Exit For

        Next i
        Return foundChild

    End Function
End Class
End Namespace

' Writes the genealogy database, or one person's part of it, to a GEDCOM text file while this
' window shows progress and offers Cancel. Button1_Click opens the file and writes HEAD. It takes
' the scope from the GEDCOM window (frmImportExport) when set, or else from frmfamilyTree. The
' Get* walkers then follow parent, spouse and child links, writing INDI and FAM records built by
' the Export* functions straight to wOutput. Those functions skip records already in hsWritten and
' collect cited source IDs in dtSource, whose SOUR records follow the tree, then TRLR. DoEvents
' calls in the loops let Cancel set boCancel, which the walkers check.
Imports System.Text
Imports EvvoLin.businessDB
Imports EvvoLin.businessInfo

Public Class frmExportWaitingTree

    ''' <summary>
    ''' Set by the GEDCOM window's Export; when set, Button1_Click reads the scope, the person and
    ''' the character set from it instead of frmfamilyTree.
    ''' </summary>
    Public frmImportExport As frmImportExport
    ''' <summary>
    ''' Read by Button1_Click only when frmImportExport is Nothing; its option buttons choose the
    ''' scope and the first selected row of its lstSearch supplies the record ID.
    ''' </summary>
    Public frmfamilyTree As frmFamilyTree

    ''' <summary>
    ''' Output path from the constructor; Button1_Click truncates the file if it exists, otherwise
    ''' creates it, and also hands the path to tblHeader.updateFilename.
    ''' </summary>
    Private stFile As String
    Private stTitle As String
    Private stText As String
    ''' <summary>
    ''' Filled by langSettings from the language tables at load time; stExportCompleted or
    ''' stOperationCancelled is shown when the export ends, chosen by boCancel.
    ''' </summary>
    Private stExportCompleted As String
    Private stOperationCancelled As String
    ''' <summary>
    ''' Shown in lblMessage once Button1 starts the export; stWantToContinue instead forms the
    ''' question built in the Load handler.
    ''' </summary>
    Private stExportOnProcess As String
    Private stWantToContinue As String

    ''' <summary>
    ''' Writer over fsOutput, created in Button1_Click with UTF-8 or the system default code page.
    ''' The walkers write through it directly, so they assume it is open. Closing it in
    ''' Button1_Click's Finally also closes fsOutput.
    ''' </summary>
    Private wOutput As System.IO.StreamWriter
    Private fsOutput As System.IO.FileStream

    ''' <summary>
    ''' One-column table (SourceRecordID, Int32, added in Button1_Click) of the distinct nonzero
    ''' source IDs met in citations. ExportSourceCitationTree appends to it and
    ''' ExportSourceRecordTree writes one SOUR record per row at the end, so a source appears once
    ''' however many citations point at it.
    ''' </summary>
    Dim dtSource As New DataTable
    ''' <summary>
    ''' Scratch row reused by ExportSourceCitationTree when it appends a new source ID to dtSource.
    ''' </summary>
    Dim dtrInSource As DataRow
    ''' <summary>
    ''' INDI and FAM records written so far in this run, as tag and ID ("INDI12", "FAM7"), so a
    ''' person or family reached through two lines of the tree is written once.
    ''' </summary>
    Dim hsWritten As New HashSet(Of String)
    ''' <summary>
    ''' Set by btnNo_Click and False until then. The walkers and the INDI and FAM builders test it
    ''' after pumping messages and stop; Button1_Click still writes TRLR and then reports the
    ''' cancellation.
    ''' </summary>
    Dim boCancel As Boolean

    ''' <summary>
    ''' Shared counter: ExportChildToFamilyLinkTree sets it to the number of FAMC rows it just
    ''' looped over (unchanged when there were none), and GetDescTree reads it to compute ctr1, so
    ''' its value depends on which INDI record was built last.
    ''' </summary>
    Public ctr As Short
    ''' <summary>
    ''' ctr + 1 + child-link index, computed per child row in GetDescTree; outside the GEDCOM window
    ''' the spouse INDI is written only while it is below 3.
    ''' </summary>
    Public ctr1 As Short
    ''' <summary>
    ''' Gates ExportSpouseToFamilyLinkTreeAncestor's FAMS lines the same way ctr gates FAMC lines.
    ''' </summary>
    Public ctr2 As Short

    ''' <summary>
    ''' Only stores the path; nothing is opened or written until Button1 is clicked. Button1_Click
    ''' reads frmImportExport or, failing that, frmfamilyTree, so the caller sets one of them before
    ''' showing the window.
    ''' </summary>
    Public Sub New(ByVal stFilename As String)

        MyBase.New()
        '
        Me.InitializeComponent()

        stFile = stFilename

    End Sub

    Public Function TaggingTree(ByVal stLevel As String, ByVal stTag As String, ByVal stValue As String,
                                Optional ByVal boEnter As Boolean = False, Optional ByVal boPointer As Boolean = False, Optional ByVal boRef As Boolean = False) As String
        Dim stEnter As String

        ' An empty value gives a bare "level tag" line such as "0 HEAD" or "1 MARR" with no
        ' trailing space; boPointer and boRef then have no effect.
        If stValue = "" Then
            TaggingTree = IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag
        Else
            If boRef = False Then
                TaggingTree = IIf(boEnter, vbCrLf, "") & stLevel & " " & stTag & " " &
                                        IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue))
            Else
                TaggingTree = IIf(boEnter, vbCrLf, "") & stLevel & " " & IIf(boPointer, "@" & Trim(stValue) & "@", Trim(stValue)) & " " & stTag
            End If
        End If

    End Function

    ''' <summary>
    ''' Formats a free-text field as "level tag text" plus continuation lines one level deeper, for
    ''' NOTE, TEXT, AUTH, TITL and PUBL. The result has no leading line break; callers prepend
    ''' vbCrLf. Text under 250 characters is split only at CRLF: at level 1, "a" &amp; CRLF &amp;
    ''' "b" becomes "1 NOTE a", CRLF, "2 CONT b". Longer text is also cut into 250-character CONC
    ''' pieces. Val(stLevel) + 1 is evaluated before &amp;, so level "1" yields "2 CONT ".
    ''' </summary>
    Public Function ParseChar(ByVal stWord As String, ByVal stTag As String, ByVal stLevel As String) As String
        Dim boParseLine As Boolean
        Dim stFullWord As String
        Dim stParsed As String
        boParseLine = False

        ' The 250-character limit applies to this whole line, the "level tag " prefix included.
        stFullWord = stLevel.Trim & " " & stTag.Trim & " " & stWord.Trim
        If Len(stFullWord) < 250 Then
            ' Only CRLF pairs become CONT lines here; a lone CR or LF stays inside the text,
            ' whereas the long branch turns them into spaces.
            ParseChar = Replace(stFullWord, vbCrLf, vbCrLf & Val(stLevel) + 1 & " CONT ")
        Else
            ' Long branch, worked through at level 1: 600 characters give the first 250 as the
            ' main line, then characters 251-500 and 501-600 each prefixed "2 CONC ". A piece that
            ' starts with CRLF gets no CONC prefix, because the CONT put in for that CRLF starts
            ' the new line instead.
            stParsed = Mid(stFullWord, 1, 250)
            stFullWord = Mid(stFullWord, 251)
            While Len(stFullWord) > 250
                If Mid(stFullWord, 1, 2) = vbCrLf Then
                    stParsed = stParsed & Mid(stFullWord, 1, 250)
                Else
                    stParsed = stParsed & Val(stLevel) + 1 & " CONC " & Mid(stFullWord, 1, 250)
                End If
                stFullWord = Mid(stFullWord, 251)
            End While
            If Len(stFullWord) <> 0 Then
                If Mid(stFullWord, 1, 2) = vbCrLf Then
                    stParsed = stParsed & stFullWord
                Else
                    stParsed = stParsed & Val(stLevel) + 1 & " CONC " & stFullWord
                End If
            End If
            ' Markers are first written inline, then lone LF and CR are blanked, and only then is
            ' a CRLF put before every CONC and CONT marker; doing the breaks last keeps the two
            ' blanking steps from turning them into spaces.
            stParsed = Replace(stParsed, vbCrLf, Val(stLevel) + 1 & " CONT ")
            stParsed = Replace(stParsed, vbLf, " ")
            stParsed = Replace(stParsed, vbCr, " ")
            stParsed = Replace(stParsed, Val(stLevel) + 1 & " CONC ", vbCrLf & Val(stLevel) + 1 & " CONC ")
            stParsed = Replace(stParsed, Val(stLevel) + 1 & " CONT ", vbCrLf & Val(stLevel) + 1 & " CONT ")
            Return stParsed
        End If

    End Function

    ''' <summary>
    ''' Writes the person's INDI record, then recurses into each parent row from GetParent, climbing
    ''' every line depth-first until a person has no parent link. It builds records with
    ''' ExportIndividualTree, so each ancestor keeps all of its own FAMS links. With boSiblings, the
    ''' children returned by ChildToFamily_Sel for the first parent row's family are written with
    ''' GetDescTree. Errors are logged and swallowed, so a failure in one branch leaves the other
    ''' branches running.
    ''' </summary>
    Private Sub GetAncestorTree(ByVal iIndividualRecordID As Integer, Optional ByVal boSiblings As Boolean = False)
        Dim dtsSpouseToFamilyLink As New DataSet
        Dim dtsChildToFamilyLink As New DataSet
        Dim iRow As Integer
        Dim boGetSiblings As Boolean
        Dim iRow2 As Integer

        Try
            boGetSiblings = boSiblings

            wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0 AND IndividualRecordID=" & iIndividualRecordID, 0))

            dtsSpouseToFamilyLink = businessDB.tblSpouseToFamilyLink.GetParent(iIndividualRecordID, True, False)
            For iRow = 0 To dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1
                ' Cancel is checked before each parent, so the climb stops between lines; INDI
                ' text already written stays in the file.
                If Me.boCancel = True Then Return
                GetAncestorTree(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("ParentID")), boGetSiblings)
            Next iRow

            ' Not (Count - 1) equals -Count, so this is true whenever at least one parent row
            ' exists; only row 0's family is used to find siblings.
            If boSiblings AndAlso Not dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1 Then
                dtsChildToFamilyLink = businessDB.tblChildToFamilyLink.ChildToFamily_Sel(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(0).Item("FamilyRecordID")), iIndividualRecordID, True)
                For iRow2 = 0 To dtsChildToFamilyLink.Tables(0).Rows.Count - 1
                    GetDescTree(CInt(dtsChildToFamilyLink.Tables(0).Rows(iRow2).Item("IndividualRecordID")))
                Next
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsSpouseToFamilyLink.Dispose()
            dtsChildToFamilyLink.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Writes the person's INDI record, then recurses into each parent, so the output runs
    ''' depth-first up each line. Recursion stops at a person with no parent link. An ancestor
    ''' reached through two lines is written only the first time (hsWritten). iFamilyRecordID is
    ''' the family through which a parent was reached, the one GetAncestorFamilyTree exports.
    ''' </summary>
    Private Sub GetAncestorTreeAncestor(ByVal iIndividualRecordID As Integer, Optional ByVal boSiblings As Boolean = False, Optional ByVal iFamilyRecordID As Integer = 0)
        Dim dtsSpouseToFamilyLink As New DataSet
        Dim dtsChildToFamilyLink As New DataSet
        Dim iRow As Integer
        Dim boGetSiblings As Boolean
        Dim iRow2 As Integer

        Try
            boGetSiblings = boSiblings

            ' Top 1 keeps the query to a single row, so each call produces at most one INDI
            ' record.
            wOutput.Write(ExportIndividualTreeAncestor("SELECT Top 1 * FROM tbl_IndividualRecords WHERE Del=0 AND IndividualRecordID=" & iIndividualRecordID, 0, iFamilyRecordID))

            dtsSpouseToFamilyLink = businessDB.tblSpouseToFamilyLink.GetParent(iIndividualRecordID, True, False)
            For iRow = 0 To dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1
                If Me.boCancel = True Then Return
                ' The parent row's FamilyRecordID travels with the recursion. When an ancestor is
                ' reached a second time through another family, that family's FAMS is not added,
                ' because the INDI text was already written on the first visit.
                GetAncestorTreeAncestor(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("ParentID")), boGetSiblings, CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")))
            Next iRow

            ' Same sibling rule as GetAncestorTree: true when the person has any parent row, using
            ' row 0's family.
            If boSiblings AndAlso Not dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1 Then
                dtsChildToFamilyLink = businessDB.tblChildToFamilyLink.ChildToFamily_Sel(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(0).Item("FamilyRecordID")), iIndividualRecordID, True)
                For iRow2 = 0 To dtsChildToFamilyLink.Tables(0).Rows.Count - 1
                    GetDescTree(CInt(dtsChildToFamilyLink.Tables(0).Rows(iRow2).Item("IndividualRecordID")))
                Next
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsSpouseToFamilyLink.Dispose()
            dtsChildToFamilyLink.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Writes the FAM records above a person: each family in which the person is a child, then
    ''' recursively the families of that family's parents, pairing with the INDI records
    ''' GetAncestorTree or GetAncestorTreeAncestor wrote. Without boSiblings each FAM lists only
    ''' this person as CHIL (iChildID); with it all children are listed, and the siblings'
    ''' descendant families follow through GetDescFamilyTree. Because hsWritten skips a family
    ''' already written, the child filter of its first visit decides its CHIL lines.
    ''' </summary>
    Public Sub GetAncestorFamilyTree(ByVal iIndividualRecordID As Integer, Optional ByVal boSiblings As Boolean = False)
        Dim dtsChildToFamilyLink As New DataSet
        Dim iRow As Integer

        Dim dtsSpouseToFamilyLink As New DataSet
        Dim iRow1 As Integer
        Dim boGetSiblings As Boolean
        Dim dtsChildToFamilyLink2 As New DataSet
        Dim iRow2 As Integer

        Try
            boGetSiblings = boSiblings
            dtsChildToFamilyLink = businessDB.tblChildToFamilyLink.FamilyRecordID_Sel(iIndividualRecordID, False)
            For iRow = 0 To dtsChildToFamilyLink.Tables(0).Rows.Count - 1
                If Me.boCancel = True Then Return
                If boSiblings = False Then
                    wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0 AND FamilyRecordID=" & dtsChildToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID"), 0, iIndividualRecordID, 0))
                Else
                    wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0 AND FamilyRecordID=" & dtsChildToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID"), 0, 0, 0))
                End If

                ' Parents_sel gives the family's parents by IndividualRecordID; each is climbed
                ' before the next family row, so output runs depth-first per line.
                dtsSpouseToFamilyLink = businessDB.tblPersonalName.Parents_sel(CInt(dtsChildToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")))
                For iRow1 = 0 To dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1
                    GetAncestorFamilyTree(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow1).Item("IndividualRecordID")), boGetSiblings)
                Next

                If boSiblings Then
                    dtsChildToFamilyLink2 = businessDB.tblChildToFamilyLink.ChildToFamily_Sel(CInt(dtsChildToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")), iIndividualRecordID, True)
                    For iRow2 = 0 To dtsChildToFamilyLink2.Tables(0).Rows.Count - 1
                        GetDescFamilyTree(CInt(dtsChildToFamilyLink2.Tables(0).Rows(iRow2).Item("IndividualRecordID")))
                    Next
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsChildToFamilyLink.Dispose()
            dtsSpouseToFamilyLink.Dispose()
            dtsChildToFamilyLink2.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Writes the person, then for each child link optionally writes the other spouse of that
    ''' family and recurses into the child. A spouse is reached only through a child row, so a
    ''' family without children adds no spouse INDI here. People reached twice are written once
    ''' (hsWritten).
    ''' </summary>
    Private Sub GetDescTree(ByVal iIndividualRecordID As Integer,
                            Optional ByVal boSpouse As Boolean = False, Optional ByVal boSpouseParents As Boolean = False)
        Dim dtsChildToFamilyLink As New DataSet
        Dim iRow As Integer
        Dim dtsSpouseToFamilyLink As New DataSet
        Dim boGetSpouse As Boolean
        Dim boGetSpouseParents As Boolean

        boGetSpouse = boSpouse
        boGetSpouseParents = boSpouseParents

        Try
            wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0 And IndividualRecordID=" & iIndividualRecordID, 0))

            dtsChildToFamilyLink = businessDB.tblChildToFamilyLink.GetChild(iIndividualRecordID, True, False, 0)
            For iRow = 0 To dtsChildToFamilyLink.Tables(0).Rows.Count - 1
                If Me.boCancel = True Then Return
                ' ctr holds the FAMC count of the INDI record built most recently: this person's,
                ' or the spouse's and descendants' built in earlier iterations. Example: a person
                ' with one FAMC link leaves ctr at 1, so the first child row gives ctr1 = 2 and
                ' passes the test below, while the second gives 3 unless records built in between
                ' changed ctr.
                ctr1 = CShort(Me.ctr + 1 + iRow)
                If boGetSpouse Then
                    dtsSpouseToFamilyLink = businessDB.tblSpouseToFamilyLink.SpouseToFamily_Sel(CInt(dtsChildToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")), iIndividualRecordID)
                    ' Not binds tighter than And, and And is bitwise here. Not (Count - 1) is
                    ' nonzero when a row exists, and the comparison is -1 or 0, so the spouse is
                    ' written only when a row exists and ctr1 is below 3 (from the GEDCOM window, whenever
                    ' a row exists, followed there by the spouse's parents with boSpouseParents).
                    If Not dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1 And (ctr1 < 3 Or frmImportExport IsNot Nothing) Then
                        wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0 AND IndividualRecordID=" & dtsSpouseToFamilyLink.Tables(0).Rows(0).Item("IndividualRecordID"), 0))
                        ' The extra frmImportExport check means the spouse's parents are written
                        ' only for the GEDCOM window's scope, not for frmfamilyTree's descendant
                        ' option, which also passes boSpouseParents True.
                        If boGetSpouseParents And frmImportExport IsNot Nothing Then GetParentsTree(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(0).Item("IndividualRecordID")))
                    End If
                End If

                ' The flags pass down unchanged, so spouses and their parents are gathered at
                ' every generation; the recursion ends at a person with no child rows.
                GetDescTree(CInt(dtsChildToFamilyLink.Tables(0).Rows(iRow).Item("ChildID")), boGetSpouse, boGetSpouseParents)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsChildToFamilyLink.Dispose()
            dtsSpouseToFamilyLink.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Writes the FAM records below a person: every family in which the person is a spouse, then
    ''' recursively the families of each child, matching the INDI records GetDescTree wrote. Without
    ''' boSpouse each FAM lists only this person as parent (iSpouseID); with it both spouses appear.
    ''' boSpouseFamily adds, per family, the families in which the other spouse is a child.
    ''' </summary>
    Private Sub GetDescFamilyTree(ByVal iIndividualRecordID As Integer, Optional ByVal boSpouse As Boolean = False, Optional ByVal boSpouseFamily As Boolean = False)
        Dim dtsSpouseToFamilyLink As New DataSet
        Dim iRow As Integer

        Dim dtsChildToFamilyLink As New DataSet
        Dim iRow1 As Integer

        Dim dtsSpouseToFamilyLink2 As New DataSet
        Dim boGetSpouse As Boolean
        Dim boGetSpouseFamily As Boolean

        boGetSpouse = boSpouse
        boGetSpouseFamily = boSpouseFamily

        Try
            dtsSpouseToFamilyLink = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(iIndividualRecordID)
            For iRow = 0 To dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1
                If Me.boCancel = True Then Return
                If boGetSpouse = False Then
                    wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0 AND FamilyRecordID=" & dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID"), 0, 0, iIndividualRecordID))
                Else
                    wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0 AND FamilyRecordID=" & dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID"), 0, 0, 0))
                End If

                If boGetSpouseFamily = True Then
                    dtsSpouseToFamilyLink2 = businessDB.tblSpouseToFamilyLink.SpouseToFamily_Sel(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")), iIndividualRecordID)
                    ' True when the family has another spouse row; only the first such row is
                    ' followed.
                    If Not dtsSpouseToFamilyLink2.Tables(0).Rows.Count - 1 Then
                        GetSpouseFamilyTree(CInt(dtsSpouseToFamilyLink2.Tables(0).Rows(0).Item("IndividualRecordID")))
                    End If
                End If

                ' ChildToFamily_Sel with only the family ID lists its children; each recursion
                ' applies the same flags one generation down.
                dtsChildToFamilyLink = businessDB.tblChildToFamilyLink.ChildToFamily_Sel(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")))
                For iRow1 = 0 To dtsChildToFamilyLink.Tables(0).Rows.Count - 1
                    GetDescFamilyTree(CInt(dtsChildToFamilyLink.Tables(0).Rows(iRow1).Item("IndividualRecordID")), boGetSpouse, boGetSpouseFamily)
                Next
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsSpouseToFamilyLink.Dispose()
            dtsChildToFamilyLink.Dispose()
            dtsSpouseToFamilyLink2.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Writes only the INDI records of a person's parents, with no families and no further climb;
    ''' GetDescTree uses it for a spouse's parents.
    ''' </summary>
    Private Sub GetParentsTree(ByVal iIndividualRecordID As Integer)
        Dim dtsSpouseToFamilyLink As New DataSet
        Dim iIndex As Integer

        Try
            dtsSpouseToFamilyLink = businessDB.tblSpouseToFamilyLink.GetParent(CStr(iIndividualRecordID), True, False)

            For iIndex = 0 To dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1
                wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0 AND IndividualRecordID=" & dtsSpouseToFamilyLink.Tables(0).Rows(iIndex).Item("ParentID"), 0))
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsSpouseToFamilyLink.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Writes each family in which the given person is a child, with all spouse and child lines
    ''' (both filters 0). GetDescFamilyTree calls it for the other spouse, so these FAM records pair
    ''' with the INDI records GetParentsTree wrote for that spouse's parents.
    ''' </summary>
    Private Sub GetSpouseFamilyTree(ByVal iIndividualRecordID As Integer)
        Dim dtsChildToFamilyLink As New DataSet
        Dim iIndex As Integer

        Try
            dtsChildToFamilyLink = businessDB.tblChildToFamilyLink.FamilyRecordID_Sel(iIndividualRecordID, False)
            For iIndex = 0 To dtsChildToFamilyLink.Tables(0).Rows.Count - 1
                wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0 AND FamilyRecordID=" & dtsChildToFamilyLink.Tables(0).Rows(iIndex).Item("FamilyRecordID"), 0, 0, 0))
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsChildToFamilyLink.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Exports one household: the person, and for each family in which the person is a spouse, the
    ''' other spouse and every child as INDI records; a second pass over the same family rows then
    ''' writes those families' FAM records with all links. All INDI records of this scope therefore
    ''' precede its FAM records. Nothing above or below the household is followed.
    ''' </summary>
    Private Sub GetPersonFamilyTree(ByVal iIndividualRecordID As Integer)
        Dim dtsSpouseToFamilyLink As New DataSet
        Dim dtsSpouseToFamilyLink2 As New DataSet
        Dim dtsChildToFamilyLink As New DataSet

        Dim iRow As Integer
        Dim iRow1 As Integer

        Try
            wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0 AND IndividualRecordID=" & iIndividualRecordID, 0))

            dtsSpouseToFamilyLink = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(iIndividualRecordID)
            For iRow = 0 To dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1
                If Me.boCancel = True Then Return
                dtsSpouseToFamilyLink2 = businessDB.tblSpouseToFamilyLink.SpouseToFamily_Sel(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")), iIndividualRecordID)
                ' Writes only the first other-spouse row, when one exists.
                If Not dtsSpouseToFamilyLink2.Tables(0).Rows.Count - 1 Then
                    wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0 AND IndividualRecordID=" & dtsSpouseToFamilyLink2.Tables(0).Rows(0).Item("IndividualRecordID"), 0))
                End If
                dtsChildToFamilyLink = businessDB.tblChildToFamilyLink.ChildToFamily_Sel(CInt(dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID")))
                For iRow1 = 0 To dtsChildToFamilyLink.Tables(0).Rows.Count - 1
                    wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0 AND IndividualRecordID=" & dtsChildToFamilyLink.Tables(0).Rows(iRow1).Item("IndividualRecordID"), 0))
                Next
            Next

            For iRow = 0 To dtsSpouseToFamilyLink.Tables(0).Rows.Count - 1
                If Me.boCancel = True Then Return
                wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0 AND FamilyRecordID=" & dtsSpouseToFamilyLink.Tables(0).Rows(iRow).Item("FamilyRecordID"), 0, 0, 0))
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            dtsSpouseToFamilyLink.Dispose()
            dtsSpouseToFamilyLink2.Dispose()
            dtsChildToFamilyLink.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Builds the HEAD record from the first row of the query. Unlike the other Export functions
    ''' its text starts without a line break, because it opens the file; later lines get their CRLF
    ''' from TaggingTree. Empty fields are left out. When the table has no rows the If is skipped
    ''' and the function returns Nothing, which StreamWriter.Write writes as nothing.
    ''' </summary>
    Public Function ExportHeaderTree(ByVal strSQL As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)
            If Not dtsTable.Tables(0).Rows.Count - 1 Then

                strBuilder.Append(TaggingTree("0", Tags.HEAD.ToString, ""))
                If dtsTable.Tables(0).Rows(0)("HeaderSourceID").ToString.Trim <> "" Then
                    ' VERS is written at level 2 so that it nests under this level-1 SOUR line.
                    strBuilder.Append(TaggingTree(1, Tags.SOUR.ToString, dtsTable.Tables(0).Rows(0)("HeaderSourceID"), True))
                End If
                If dtsTable.Tables(0).Rows(0)("SourceVersion").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(2, Tags.VERS.ToString, dtsTable.Tables(0).Rows(0)("SourceVersion"), True))
                End If
                If dtsTable.Tables(0).Rows(0)("RecvSystemName").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(1, Tags.DEST.ToString, dtsTable.Tables(0).Rows(0)("RecvSystemName"), True))
                End If
                If dtsTable.Tables(0).Rows(0)("TransmissionDate").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(1, "DATE", dtsTable.Tables(0).Rows(0)("TransmissionDate"), True))
                End If
                If dtsTable.Tables(0).Rows(0)("FileName").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(1, Tags.FILE.ToString, dtsTable.Tables(0).Rows(0)("FileName"), True))
                End If
                ' Button1_Click passes "ANSI" or "ANSEL" to tblHeader.updateFilename just before
                ' this header is read back from tbl_Header.
                If dtsTable.Tables(0).Rows(0)("CharacterSet").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(1, "CHAR", dtsTable.Tables(0).Rows(0)("CharacterSet"), True))
                End If

                Return strBuilder.ToString
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try
    End Function

    Private Function ExportAddressTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Address"
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

            Next iRow
            ExportAddressTree = strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' PLAC goes at the caller's level, beside the event's DATE, with its note one level deeper,
    ''' split by ParseChar into CONT and CONC lines like every other note.
    ''' </summary>
    Private Function ExportPlaceTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Place"
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                ' Each export loop pumps window messages once per row, so the label repaints and a
                ' click on Cancel can run btnNo_Click while the export is still going.
                System.Windows.Forms.Application.DoEvents()

                If dtsTable.Tables(0).Rows(iRow)("PlaceName").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.PLAC.ToString, dtsTable.Tables(0).Rows(iRow)("PlaceName"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("SubmitterTextTemp").ToString.Trim <> "" Then
                    strBuilder.Append(vbCrLf & Me.ParseChar(dtsTable.Tables(0).Rows(iRow)("SubmitterTextTemp").ToString, Tags.NOTE.ToString, Val(stLevel) + 1))
                End If

            Next iRow
            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes the detail lines under one event or attribute line: TYPE (events only), DATE, PLAC
    ''' with its note, CAUS, then the owner's source citations, media and notes, all at stLevel,
    ''' which callers set one below the event tag. Citations, media and notes are looked up by
    ''' OwnType and OwnID, the event or attribute row, not by the detail row. boAttr suppresses TYPE
    ''' because ExportIndividualAttributesTree already put EventDetailDesc on the attribute line.
    ''' </summary>
    Private Function ExportEventsDetailsTree(ByVal strSQL As String, ByVal stLevel As String, ByVal OwnType As OwnerType, ByVal OwnID As Integer, Optional ByVal boAttr As Boolean = False) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If boAttr = False Then
                    If dtsTable.Tables(0).Rows(iRow)("EventDetailDesc").ToString.Trim <> "" Then
                        strBuilder.Append(TaggingTree(stLevel, Tags.TYPE.ToString, dtsTable.Tables(0).Rows(iRow)("EventDetailDesc"), True))
                    End If

                End If

                If dtsTable.Tables(0).Rows(iRow)("EventDate").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(stLevel, "DATE", dtsTable.Tables(0).Rows(iRow)("EventDate"), True))
                End If

                ' A PlaceID that is 0, empty or not numeric makes Val return 0, so no place is
                ' written.
                If Val(dtsTable.Tables(0).Rows(iRow)("PlaceID").ToString) <> 0 Then
                    strBuilder.Append(ExportPlaceTree("SELECT * FROM tbl_Places WHERE PlaceID=" & dtsTable.Tables(0).Rows(iRow)("PlaceID"), stLevel))
                End If

                If dtsTable.Tables(0).Rows(iRow)("CauseOfEvent").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.CAUS.ToString, dtsTable.Tables(0).Rows(iRow)("CauseOfEvent"), True))
                End If

                ' OwnType.ToString gives the enum member's name, which is the text compared with
                ' the OwnerType column.
                strBuilder.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnType.ToString & "' AND OwnerID=" & OwnID, stLevel))
                strBuilder.Append(ExportMultiMediaLinkTree(OwnType, OwnID, stLevel))
                strBuilder.Append(ExportNoteTree(OwnType, OwnID, stLevel))

            Next iRow
            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try
    End Function

    ''' <summary>
    ''' Builds INDI records for every row the query returns: one person from the walkers, or all
    ''' persons for the whole-database scopes. Per record the order is names, SEX, events,
    ''' attributes, FAMC, FAMS, citations, media, notes, address, REFN and _FILENAME, all one level
    ''' below stLevel. On cancel it leaves through Exit Function and returns Nothing, so records
    ''' already built in this call are not written.
    ''' </summary>
    Private Function ExportIndividualTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Integer

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)
            lblField.Text = "Individual"
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()
                If Me.boCancel = True Then Exit Function
                ' HashSet.Add returns False for a key already present, so "INDI12" reached again
                ' through another line is skipped; FAM records share the set under "FAM" keys, so
                ' the two kinds never clash.
                If Not hsWritten.Add(Tags.INDI.ToString & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID").ToString) Then Continue For
                ' This break plus the record line below, built without boEnter, gives for example
                ' CRLF & "0 @12@ INDI".
                strBuilder.Append(vbCrLf)

                strBuilder.Append(TaggingTree(stLevel, Tags.INDI.ToString, dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), , True, True))
                strBuilder.Append(ExportPersonalNameTree("SELECT * FROM tbl_PersonalName WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID") & " ORDER BY isDefault", Val(stLevel) + 1))

                If dtsTable.Tables(0).Rows(iRow)("Sex").ToString.Trim <> "" Then
                    ' MALE and FEMALE, in any letter case, map to M and F; any other text is
                    ' written as stored.
                    If UCase(dtsTable.Tables(0).Rows(iRow)("Sex")) = "MALE" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "M", True))
                    ElseIf UCase(dtsTable.Tables(0).Rows(iRow)("Sex")) = "FEMALE" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "F", True))
                    Else
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, dtsTable.Tables(0).Rows(iRow)("Sex"), True))
                    End If
                End If
                strBuilder.Append(ExportIndividualEventsTree("SELECT * FROM tbl_IndividualEvents WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), Val(stLevel) + 1))
                strBuilder.Append(ExportIndividualAttributesTree("SELECT * FROM tbl_IndividualAttributes WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), Val(stLevel) + 1))
                ' ExportChildToFamilyLinkTree also updates Me.ctr, which GetDescTree reads after
                ' this record is built.
                strBuilder.Append(ExportChildToFamilyLinkTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID") & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                strBuilder.Append(ExportSpouseToFamilyLinkTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID") & " ORDER BY LineNo", Val(stLevel) + 1))
                strBuilder.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.IndRec.ToString & "' AND OwnerID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), Val(stLevel) + 1))
                strBuilder.Append(ExportMultiMediaLinkTree(OwnerType.IndRec, CInt(dtsTable.Tables(0).Rows(iRow)("IndividualRecordID")), Val(stLevel) + 1))
                strBuilder.Append(ExportNoteTree(OwnerType.IndRec, CInt(dtsTable.Tables(0).Rows(iRow)("IndividualRecordID")), Val(stLevel) + 1))

                If Val(dtsTable.Tables(0).Rows(iRow)("AddressID").ToString) <> 0 Then
                    strBuilder.Append(ExportAddressTree("SELECT * FROM tbl_Addresses WHERE Del=0 AND AddressID=" & dtsTable.Tables(0).Rows(iRow)("AddressID"), Val(stLevel) + 1))
                End If

                If dtsTable.Tables(0).Rows(iRow)("Refn").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.REFN.ToString, dtsTable.Tables(0).Rows(iRow)("Refn"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("Filename").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags._FILENAME.ToString, dtsTable.Tables(0).Rows(iRow)("Filename"), True))
                End If

            Next iRow
            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Differs from ExportIndividualTree only in spouse links: the one FAMS written is
    ''' iFamilyRecordID, the family through which the ancestor was reached and which is exported;
    ''' the person the export starts from (0) gets none.
    ''' </summary>
    Private Function ExportIndividualTreeAncestor(ByVal strSQL As String, ByVal stLevel As String, ByVal iFamilyRecordID As Integer) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Individual"

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If Me.boCancel = True Then Exit Function
                If Not hsWritten.Add(Tags.INDI.ToString & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID").ToString) Then Continue For

                strBuilder.Append(vbCrLf)
                strBuilder.Append(TaggingTree(stLevel, Tags.INDI.ToString, dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), , True, True))
                strBuilder.Append(ExportPersonalNameTree("SELECT * FROM tbl_PersonalName WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID") & " ORDER BY isDefault", Val(stLevel) + 1))

                If dtsTable.Tables(0).Rows(iRow)("Sex").ToString.Trim <> "" Then
                    If UCase(dtsTable.Tables(0).Rows(iRow)("Sex")) = "MALE" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "M", True))
                    ElseIf UCase(dtsTable.Tables(0).Rows(iRow)("Sex")) = "FEMALE" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, "F", True))
                    Else
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.SEX.ToString, dtsTable.Tables(0).Rows(iRow)("Sex"), True))
                    End If
                End If
                strBuilder.Append(ExportIndividualEventsTree("SELECT * FROM tbl_IndividualEvents WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), Val(stLevel) + 1))
                strBuilder.Append(ExportIndividualAttributesTree("SELECT * FROM tbl_IndividualAttributes WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), Val(stLevel) + 1))
                strBuilder.Append(ExportChildToFamilyLinkTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID") & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                ' FAMS takes the place ExportSpouseToFamilyLinkTree has in ExportIndividualTree,
                ' after FAMC and before citations.
                If iFamilyRecordID <> 0 Then strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.FAMS.ToString, iFamilyRecordID, True, True))
                strBuilder.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.IndRec.ToString & "' AND OwnerID=" & dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), Val(stLevel) + 1))
                strBuilder.Append(ExportMultiMediaLinkTree(OwnerType.IndRec, CInt(dtsTable.Tables(0).Rows(iRow)("IndividualRecordID")), Val(stLevel) + 1))
                strBuilder.Append(ExportNoteTree(OwnerType.IndRec, CInt(dtsTable.Tables(0).Rows(iRow)("IndividualRecordID")), Val(stLevel) + 1))

                If Val(dtsTable.Tables(0).Rows(iRow)("AddressID").ToString) <> 0 Then
                    strBuilder.Append(ExportAddressTree("SELECT * FROM tbl_Addresses WHERE Del=0 AND AddressID=" & dtsTable.Tables(0).Rows(iRow)("AddressID"), Val(stLevel) + 1))
                End If

                If dtsTable.Tables(0).Rows(iRow)("Refn").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.REFN.ToString, dtsTable.Tables(0).Rows(iRow)("Refn"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("Filename").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags._FILENAME.ToString, dtsTable.Tables(0).Rows(iRow)("Filename"), True))
                End If

            Next iRow
            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try
    End Function

    ''' <summary>
    ''' Writes a NAME line at stLevel for each name row in the queried isDefault order, with prefix,
    ''' nickname, surname prefix and suffix one level deeper; several names give several NAME
    ''' structures in that order.
    ''' </summary>
    Private Function ExportPersonalNameTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Name"
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If dtsTable.Tables(0).Rows(iRow)("Fullname").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.NAME.ToString, dtsTable.Tables(0).Rows(iRow)("Fullname"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("NamePrefix").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.NPFX.ToString, dtsTable.Tables(0).Rows(iRow)("NamePrefix"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("Nickname").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.NICK.ToString, dtsTable.Tables(0).Rows(iRow)("Nickname"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("SurnamePrefix").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.SPFX.ToString, dtsTable.Tables(0).Rows(iRow)("SurnamePrefix"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("NameSuffix").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.NSFX.ToString, dtsTable.Tables(0).Rows(iRow)("NameSuffix"), True))
                End If
            Next iRow
            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' The stored EventDescription text is used directly as the GEDCOM tag, with no value on the
    ''' line, and its detail lines go one level deeper with the event row's ID as owner. Rows with a
    ''' blank description are skipped together with their details.
    ''' </summary>
    Private Function ExportIndividualEventsTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)
            lblField.Text = "Individual Events"

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1

                System.Windows.Forms.Application.DoEvents()

                If dtsTable.Tables(0).Rows(iRow)("EventDescription").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(stLevel, dtsTable.Tables(0).Rows(iRow)("EventDescription"), "", True))
                    strBuilder.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & dtsTable.Tables(0).Rows(iRow)("EventDetailID"), Val(stLevel) + 1, OwnerType.IndEve, dtsTable.Tables(0).Rows(iRow)("IndividualEventID")))
                End If

            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' For each attribute row, AttrDescription becomes the tag and the linked detail's
    ''' EventDetailDesc becomes the value, found by a join on EventDetailID; with no match the tag
    ''' is written bare. The details follow with boAttr True so that description is not repeated as
    ''' TYPE.
    ''' </summary>
    Private Function ExportIndividualAttributesTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Dim dtsEventDetail As New DataSet
        Dim stDescription As String

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Individual Attributes"
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                dtsEventDetail = OleDbProvider.ExecuteDataset("SELECT EventDetailDesc FROM tbl_EventDetails AS ED INNER JOIN tbl_IndividualAttributes AS IA ON ED.EventDetailID=IA.EventDetailID WHERE IA.EventDetailID=" & dtsTable.Tables(0).Rows(iRow)("EventDetailID"), False)
                ' Not (Count - 1) is nonzero, hence true, whenever the join returns a row; the
                ' first row's description is taken.
                If Not dtsEventDetail.Tables(0).Rows.Count - 1 Then
                    stDescription = dtsEventDetail.Tables(0).Rows(0).Item("EventDetailDesc").ToString
                Else
                    stDescription = ""
                End If
                strBuilder.Append(TaggingTree(stLevel, dtsTable.Tables(0).Rows(iRow)("AttrDescription"), stDescription, True))
                strBuilder.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & dtsTable.Tables(0).Rows(iRow)("EventDetailID"), Val(stLevel) + 1, OwnerType.IndAtt, dtsTable.Tables(0).Rows(iRow)("IndividualAttributeID"), True))

            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()
            dtsEventDetail.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes FAMC links. Me.ctr starts at 0 and is never reset. A row is written only when ctr is
    ''' already at least 1 (from the GEDCOM window, always), and after each row ctr becomes iRow + 1.
    ''' </summary>
    Private Function ExportChildToFamilyLinkTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                ' Worked example outside the GEDCOM window: the first person built has two FAMC
                ' rows; ctr is 0, so row 0 is left out and ctr becomes 1; row 1 is written and ctr
                ' becomes 2. The next person's row 0 is then written because ctr is 2. A
                ' FamilyRecordID of 0 is never written.
                If Val(dtsTable.Tables(0).Rows(iRow)("FamilyRecordID").ToString) <> 0 And (Me.ctr >= 1 Or frmImportExport IsNot Nothing) Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.FAMC.ToString, dtsTable.Tables(0).Rows(iRow)("FamilyRecordID"), True, True))
                End If

                Me.ctr = CShort(iRow + 1)

            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes one FAMS pointer per spouse link in LineNo order, skipping a family ID of 0; no
    ''' counter gate applies here.
    ''' </summary>
    Private Function ExportSpouseToFamilyLinkTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If Val(dtsTable.Tables(0).Rows(iRow)("FamilyRecordID").ToString) <> 0 Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.FAMS.ToString, dtsTable.Tables(0).Rows(iRow)("FamilyRecordID"), True, True))
                End If

            Next iRow
            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Same as ExportSpouseToFamilyLinkTree but gated by ctr2 the way ExportChildToFamilyLinkTree
    ''' is gated by ctr: a row is written only when ctr2 is already at least 1, and afterwards ctr2
    ''' is the row index plus one.
    ''' </summary>
    Private Function ExportSpouseToFamilyLinkTreeAncestor(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If Val(dtsTable.Tables(0).Rows(iRow)("FamilyRecordID").ToString) <> 0 And Me.ctr2 >= 1 Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.FAMS.ToString, dtsTable.Tables(0).Rows(iRow)("FamilyRecordID"), True, True))
                End If

                Me.ctr2 = CShort(iRow + 1)
            Next iRow
            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Builds FAM records for every row of the query: one family from the walkers, or all families
    ''' for the whole-database scopes. Each record holds family events, spouse lines, CHIL lines,
    ''' citations, media and notes one level below stLevel. A nonzero iSpouseID or iChildID narrows
    ''' the spouse or child lines to that one person; 0 lists all. Duplicate families are skipped
    ''' through hsWritten, and on cancel it returns Nothing, dropping what this call built.
    ''' </summary>
    Public Function ExportFamilyTree(ByVal strSQL As String, ByVal stLevel As String, Optional ByVal iChildID As Integer = 0,
                                     Optional ByVal iSpouseID As Integer = 0) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Integer

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Family"

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If Me.boCancel = True Then Exit Function
                If Not hsWritten.Add(Tags.FAM.ToString & dtsTable.Tables(0).Rows(iRow)("FamilyRecordID").ToString) Then Continue For

                strBuilder.Append(vbCrLf)
                ' boEnter is False because the CRLF was appended just above; boRef puts the
                ' pointer first, as in "0 @7@ FAM".
                strBuilder.Append(TaggingTree(stLevel, Tags.FAM.ToString, dtsTable.Tables(0).Rows(iRow)("FamilyRecordID"), False, True, True))
                ' Event rows whose description is "0" are excluded by the query itself.
                strBuilder.Append(ExportFamilyEventsTree("SELECT * FROM tbl_FamilyEvents WHERE Del=0 AND EventDescription<>'0' AND FamilyRecordID=" & dtsTable.Tables(0).Rows(iRow)("FamilyRecordID"), Val(stLevel) + 1))

                If iSpouseID = 0 Then
                    ' Rows are sorted by Description, whose text ExportParentsTree writes as the
                    ' tag, so the spouse lines come out grouped by that text.
                    strBuilder.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & dtsTable.Tables(0).Rows(iRow)("FamilyRecordID") & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1))
                Else
                    strBuilder.Append(ExportParentsTree("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0 AND FamilyRecordID=" & dtsTable.Tables(0).Rows(iRow)("FamilyRecordID") & " AND IndividualRecordID=" & iSpouseID & " ORDER BY FamilyRecordID, Description", Val(stLevel) + 1))
                End If

                If iChildID = 0 Then
                    strBuilder.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & dtsTable.Tables(0).Rows(iRow)("FamilyRecordID") & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                Else
                    strBuilder.Append(ExportChildTree("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & dtsTable.Tables(0).Rows(iRow)("FamilyRecordID") & " AND IndividualRecordID=" & iChildID & " ORDER BY isFamilyDefault, LineNo", Val(stLevel) + 1))
                End If

                strBuilder.Append(ExportSourceCitationTree("SELECT * FROM tbl_SourceCitation WHERE Del=0 AND OwnerType='" & OwnerType.FamRec.ToString & "' AND OwnerID=" & dtsTable.Tables(0).Rows(iRow)("FamilyRecordID"), Val(stLevel) + 1))
                strBuilder.Append(ExportMultiMediaLinkTree(OwnerType.FamRec, CInt(dtsTable.Tables(0).Rows(iRow)("FamilyRecordID")), Val(stLevel) + 1))
                strBuilder.Append(ExportNoteTree(OwnerType.FamRec, CInt(dtsTable.Tables(0).Rows(iRow)("FamilyRecordID")), Val(stLevel) + 1))
            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Relationship codes collapse to GEDCOM events: LVIN, FRND, OTRM, UNKM and REGP are written as
    ''' MARR; CANC, SEPD, OTRD, UNKD and ENDD as DIV; any other description is used as the tag as
    ''' stored. Details follow one level deeper, owned by the family event row. Example: under a
    ''' level-0 FAM, a row with ENDD yields "1 DIV" with its DATE at level 2.
    ''' </summary>
    Public Function ExportFamilyEventsTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short
        Dim stEventDescription As String = ""

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Family Events"

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1

                System.Windows.Forms.Application.DoEvents()
                stEventDescription = dtsTable.Tables(0).Rows(iRow)("EventDescription").ToString.Trim

                If stEventDescription <> "" Then
                    Select Case stEventDescription
                        Case Tags.LVIN.ToString, Tags.FRND.ToString, Tags.OTRM.ToString, Tags.UNKM.ToString, Tags.REGP.ToString
                            strBuilder.Append(TaggingTree(stLevel, Tags.MARR.ToString, "", True))
                        Case Tags.CANC.ToString, Tags.SEPD.ToString, Tags.OTRD.ToString, Tags.UNKD.ToString, Tags.ENDD.ToString
                            strBuilder.Append(TaggingTree(stLevel, Tags.DIV.ToString, "", True))
                        Case Else
                            strBuilder.Append(TaggingTree(stLevel, stEventDescription, "", True))
                    End Select

                    strBuilder.Append(ExportEventsDetailsTree("SELECT * FROM tbl_EventDetails WHERE Del=0 AND EventDetailID=" & dtsTable.Tables(0).Rows(iRow)("EventDetailID"), Val(stLevel) + 1, OwnerType.FamEve, dtsTable.Tables(0).Rows(iRow)("FamilyEventID")))
                End If

            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    Public Function ExportParentsTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If Val(dtsTable.Tables(0).Rows(iRow)("IndividualRecordID").ToString) <> 0 Then
                    strBuilder.Append(TaggingTree(stLevel, dtsTable.Tables(0).Rows(iRow)("Description").ToString, dtsTable.Tables(0).Rows(iRow)("IndividualRecordID"), True, True))
                End If

            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    Public Function ExportChildTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                If Val(dtsTable.Tables(0).Rows(iRow)("IndividualRecordID").ToString) <> 0 Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.CHIL.ToString, dtsTable.Tables(0).Rows(iRow)("IndividualRecordID").ToString, True, True))
                End If

            Next iRow
            Return strBuilder.ToString


        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes each note owned by the given type and ID as a NOTE at stLevel, with CONT and CONC
    ''' lines from ParseChar, each note preceded by a line break. iRow counts alongside the For Each
    ''' so the text is read from the same row whose NoteID is checked.
    ''' </summary>
    Public Function ExportNoteTree(ByVal NoteOwnerType As OwnerType, ByVal NoteOwnerID As Integer, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Integer

        Try
            dtsTable = businessDB.tblNotes.NotesSel(NoteOwnerType, NoteOwnerID, True)
            lblField.Text = "Notes"
            iRow = 0

            For Each dtrRow As DataRow In dtsTable.Tables(0).Rows
                System.Windows.Forms.Application.DoEvents()
                ' From the GEDCOM window, private notes are written only when it asks for them.
                If frmImportExport Is Nothing OrElse frmImportExport.cbexpprivatenote.Checked OrElse Not businessDB.tblNotes.isPrivateNote(CInt(dtrRow("NoteID"))) Then
                    strBuilder.Append(vbCrLf & Me.ParseChar(Trim(dtsTable.Tables(0).Rows(iRow)("SubmitterTextTemp").ToString), Tags.NOTE.ToString, stLevel))
                End If
                iRow = iRow + 1
            Next

            Return strBuilder.ToString
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Tells whether dtSource already holds the ID, using DataTable.Select with a filter
    ''' expression; this keeps ExportSourceCitationTree from adding a source twice.
    ''' </summary>
    Private Function LookSource(ByVal iID As Integer) As Boolean
        Dim boFound As Boolean = False
        Dim drRows() As DataRow = dtSource.Select("SourceRecordID=" & iID)
        Dim iRows As Integer

        For iRows = 0 To drRows.Length - 1
            boFound = True
            Exit For
        Next

        Return boFound
    End Function

    ''' <summary>
    ''' Writes a SOUR pointer at stLevel for each citation row, then PAGE, EVEN with its ROLE, DATA
    ''' with DATE and TEXT, QUAY, and the citation's own notes and media, each level counted from
    ''' stLevel. Along the way it records each new nonzero SourceRecordID in dtSource, which
    ''' ExportSourceRecordTree turns into SOUR records at the end of the file.
    ''' </summary>
    Public Function ExportSourceCitationTree(ByVal strSQL As String, ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short

        Try
            dtsTable = OleDbProvider.ExecuteDataset(strSQL, False)

            lblField.Text = "Source Citation"
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                strBuilder.Append(TaggingTree(stLevel, Tags.SOUR.ToString, dtsTable.Tables(0).Rows(iRow)("SourceRecordID"), True, True))
                ' AndAlso skips LookSource for ID 0. A SourceRecordID text that CDbl cannot read,
                ' such as an empty value, throws, and the Catch then returns an empty string for
                ' all citations of this owner.
                If CDbl(dtsTable.Tables(0).Rows(iRow)("SourceRecordID").ToString) <> 0 AndAlso LookSource(CInt(dtsTable.Tables(0).Rows(iRow)("SourceRecordID"))) = False Then
                    dtrInSource = dtSource.NewRow()
                    dtrInSource("SourceRecordID") = dtsTable.Tables(0).Rows(iRow)("SourceRecordID").ToString
                    dtSource.Rows.Add(dtrInSource)
                End If

                If dtsTable.Tables(0).Rows(iRow)("Page").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.PAGE.ToString, dtsTable.Tables(0).Rows(iRow)("Page"), True))
                End If

                If dtsTable.Tables(0).Rows(iRow)("EventType").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.EVEN.ToString, dtsTable.Tables(0).Rows(iRow)("EventType"), True))
                    ' ROLE is written only under an EVEN, two levels below the citation line.
                    If dtsTable.Tables(0).Rows(iRow)("EventRole").ToString.Trim <> "" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 2, Tags.ROLE.ToString, dtsTable.Tables(0).Rows(iRow)("EventRole"), True))
                    End If
                End If

                ' DATA is written when either its date or its text is present; DATE goes two
                ' levels down, and TEXT runs through ParseChar so long text becomes CONC and CONT
                ' lines.
                If dtsTable.Tables(0).Rows(iRow)("DataDate").ToString.Trim <> "" Or _
                    dtsTable.Tables(0).Rows(iRow)("DataText").ToString.Trim <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.DATA.ToString, "", True))
                    If dtsTable.Tables(0).Rows(iRow)("DataDate").ToString.Trim <> "" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 2, "DATE", dtsTable.Tables(0).Rows(iRow)("DataDate"), True))
                    End If
                    If dtsTable.Tables(0).Rows(iRow)("DataText").ToString.Trim <> "" Then
                        strBuilder.Append(vbCrLf & Me.ParseChar(dtsTable.Tables(0).Rows(iRow)("DataText"), Tags.TEXT.ToString, Val(stLevel) + 2))
                    End If
                End If

                If dtsTable.Tables(0).Rows(iRow)("Quay").ToString <> "" Then
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.QUAY.ToString, dtsTable.Tables(0).Rows(iRow)("Quay"), True))
                End If

                strBuilder.Append(ExportNoteTree(OwnerType.SouCit, CInt(dtsTable.Tables(0).Rows(iRow)("SourceCitationID")), Val(stLevel) + 1))
                strBuilder.Append(ExportMultiMediaLinkTree(OwnerType.SouCit, CInt(dtsTable.Tables(0).Rows(iRow)("SourceCitationID")), Val(stLevel) + 1))
            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes one level-0 SOUR record per ID gathered in dtSource, so it has to run after every
    ''' walker that can write citations; Button1_Click calls it just before the trailer. An ID with
    ''' no row in tbl_SourceRecords produces nothing. AUTH, TITL, PUBL and TEXT go through ParseChar
    ''' so long text is split, and media and notes owned by the source follow.
    ''' </summary>
    Private Function ExportSourceRecordTree(ByVal stLevel As String) As String
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Integer

        Try
            lblField.Text = "Source Record"

            For iRow = 0 To dtSource.Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                dtsTable = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_SourceRecords WHERE SourceRecordID=" & dtSource.Rows(iRow)("SourceRecordID"), False)
                If Not dtsTable.Tables(0).Rows.Count - 1 Then
                    strBuilder.Append(vbCrLf)
                    strBuilder.Append(TaggingTree(stLevel, Tags.SOUR.ToString, dtsTable.Tables(0).Rows(0)("SourceRecordID"), , True, True))
                    ' DATA appears when either DataEvent or DataAgency has text; DataEventDate and
                    ' DataEventPlace are written only under an EVEN, three levels below the record
                    ' line.
                    If dtsTable.Tables(0).Rows(0)("DataEvent").ToString.Trim <> "" Or _
                        dtsTable.Tables(0).Rows(0)("DataAgency").ToString.Trim <> "" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.DATA.ToString, "", True))
                        If dtsTable.Tables(0).Rows(0)("DataEvent").ToString.Trim <> "" Then
                            strBuilder.Append(TaggingTree(Val(stLevel) + 2, Tags.EVEN.ToString, dtsTable.Tables(0).Rows(0)("DataEvent"), True))
                            If dtsTable.Tables(0).Rows(0)("DataEventDate").ToString.Trim <> "" Then
                                strBuilder.Append(TaggingTree(Val(stLevel) + 3, "DATE", dtsTable.Tables(0).Rows(0)("DataEventDate"), True))
                            End If
                            If dtsTable.Tables(0).Rows(0)("DataEventPlace").ToString.Trim <> "" Then
                                strBuilder.Append(TaggingTree(Val(stLevel) + 3, Tags.PLAC.ToString, dtsTable.Tables(0).Rows(0)("DataEventPlace"), True))
                            End If
                        End If
                        If dtsTable.Tables(0).Rows(0)("DataAgency").ToString.Trim <> "" Then
                            strBuilder.Append(TaggingTree(Val(stLevel) + 2, Tags.AGNC.ToString, dtsTable.Tables(0).Rows(0)("DataAgency"), True))
                        End If
                    End If

                    If dtsTable.Tables(0).Rows(0)("SourceOriginator").ToString.Trim <> "" Then
                        strBuilder.Append(vbCrLf & Me.ParseChar(dtsTable.Tables(0).Rows(0)("SourceOriginator"), Tags.AUTH.ToString, Val(stLevel) + 1))
                    End If

                    If dtsTable.Tables(0).Rows(0)("Title").ToString.Trim <> "" Then
                        strBuilder.Append(vbCrLf & Me.ParseChar(dtsTable.Tables(0).Rows(0)("Title"), Tags.TITL.ToString, Val(stLevel) + 1))
                    End If

                    If dtsTable.Tables(0).Rows(0)("Abbr").ToString <> "" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.ABBR.ToString, dtsTable.Tables(0).Rows(0)("Abbr"), True))
                    End If

                    If dtsTable.Tables(0).Rows(0)("PublicationFacts").ToString.Trim <> "" Then
                        strBuilder.Append(vbCrLf & Me.ParseChar(dtsTable.Tables(0).Rows(0)("PublicationFacts"), Tags.PUBL.ToString, Val(stLevel) + 1))
                    End If

                    If dtsTable.Tables(0).Rows(0)("Text").ToString.Trim <> "" Then
                        strBuilder.Append(vbCrLf & Me.ParseChar(dtsTable.Tables(0).Rows(0)("Text"), Tags.TEXT.ToString, Val(stLevel) + 1))
                    End If

                    strBuilder.Append(ExportMultiMediaLinkTree(OwnerType.SouRec, CInt(dtsTable.Tables(0).Rows(0)("SourceRecordID")), Val(stLevel) + 1))

                    strBuilder.Append(ExportNoteTree(OwnerType.SouRec, CInt(dtsTable.Tables(0).Rows(0)("SourceRecordID")), Val(stLevel) + 1))
                End If

            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Writes an OBJE structure for each multimedia link of the owner, with FORM, TITL, FILE,
    ''' _ISLINK and an optional NOTE one level below OBJE. Links whose record has an empty File are
    ''' skipped. For stored files, FILE is the multimedia directory for that format and the
    ''' configured family followed by the file name; for links, the File value is written as stored.
    ''' </summary>
    Private Function ExportMultiMediaLinkTree(ByVal MultiMediaLinkOwnerType As OwnerType, ByVal MultiMediaLinkOwnerID As Integer, ByVal stLevel As String) As String
        Dim MultimediaRecord As New businessInfo.tblMultimediaRecords
        Dim strBuilder As New StringBuilder
        Dim dtsTable As New DataSet
        Dim iRow As Short


        Try
            dtsTable = OleDbProvider.ExecuteDataset("SELECT MultimediaLinkID FROM tbl_MultimediaLinks WHERE Del=0 AND OwnerType='" & MultiMediaLinkOwnerType.ToString & "' AND OwnerID=" & CStr(MultiMediaLinkOwnerID), False)

            lblField.Text = "Multimedia"
            For iRow = 0 To dtsTable.Tables(0).Rows.Count - 1
                System.Windows.Forms.Application.DoEvents()

                MultimediaRecord = businessDB.tblMultimediaLinks.sel(CInt(dtsTable.Tables(0).Rows(iRow)("MultimediaLinkID")))
                If MultimediaRecord.File <> "" Then
                    strBuilder.Append(TaggingTree(stLevel, Tags.OBJE.ToString, "", True))
                    If MultimediaRecord.Format <> "" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.FORM.ToString, MultimediaRecord.Format, True))
                    End If
                    If MultimediaRecord.Title <> "" Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.TITL.ToString, MultimediaRecord.Title, True))
                    End If
                    If MultimediaRecord.isLink = False Then
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.FILE.ToString, BusinessRules.getMultimediaDirectory(MultimediaRecord.Format, appSettings.f("family")) & MultimediaRecord.File, True))
                    Else
                        strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags.FILE.ToString, MultimediaRecord.File, True))
                    End If
                    ' isLink is a Boolean passed to a String parameter, so the value written is
                    ' "True" or "False".
                    strBuilder.Append(TaggingTree(Val(stLevel) + 1, Tags._ISLINK.ToString, MultimediaRecord.isLink, True))
                    If MultimediaRecord.MultimediaDesc <> "" Then
                        strBuilder.Append(vbCrLf & Me.ParseChar(MultimediaRecord.MultimediaDesc, Tags.NOTE.ToString, Val(stLevel) + 1))
                    End If
                End If
            Next iRow

            Return strBuilder.ToString

        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""

        Finally
            dtsTable.Dispose()
        End Try


    End Function

    ''' <summary>
    ''' Closes the window, lets pending messages run, then sets boCancel. Clicked during an export,
    ''' this handler runs inside one of the export loops' DoEvents calls, so the flag is seen at the
    ''' loops' next check; Button1_Click then writes TRLR and shows the cancellation message.
    ''' </summary>
    Private Sub btnNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Me.Close()
        Application.DoEvents()
        Me.boCancel = True
    End Sub

    ''' <summary>
    ''' langSettings runs first because the question is built from stWantToContinue and from the
    ''' caption it sets. lblExporting stays hidden until Button1 starts the export.
    ''' </summary>
    Private Sub frmExportWaiting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        lblMessage.Text = stWantToContinue & " " & LCase(Me.Text) & "?"
        lblExporting.Visible = False

    End Sub


    ''' <summary>
    ''' Reads the language and family settings into Globals, then fills the caption, the Cancel
    ''' button and the four messages from the language tables. A failure is logged and leaves the
    ''' strings not yet assigned at Nothing.
    ''' </summary>
    Private Sub langSettings()
        Try
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")

            Me.Text = language.d(Globals.lang, langType.app, "exporting", False)
            btnNo.Text = language.d(Globals.lang, langType.app, "cancel", False)
            stExportCompleted = language.d(Globals.lang, langType.err, "export_completed", False)
            stOperationCancelled = language.d(Globals.lang, langType.err, "operation_cancelled", False)
            stExportOnProcess = language.d(Globals.lang, langType.err, "export_on_process", False)
            stWantToContinue = language.d(Globals.lang, langType.err, "want_to_continue", False)
        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Runs the whole export on the UI thread. It disables Button1, opens the file and writes HEAD,
    ''' then the records for the chosen scope, the collected SOUR records and TRLR. It then reports
    ''' completion or cancellation and closes the window. Any exception is logged, and Finally
    ''' closes the writer whether or not the export finished.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim strCharacter As String
        Dim iID As Integer

        ' ExportSourceCitationTree, LookSource and ExportSourceRecordTree all rely on this column;
        ' Button1 is disabled right after, so it is added once per window.
        dtSource.Columns.Add("SourceRecordID", Type.GetType("System.Int32"))
        Try
            lblMessage.Text = stExportOnProcess
            lblExporting.Visible = True
            Button1.Enabled = False

            ' Truncate empties an existing file so none of its old content remains after the new
            ' text; OpenOrCreate covers a file that does not exist yet.
            If System.IO.File.Exists(Me.stFile) = True Then
                Me.fsOutput = New System.IO.FileStream(stFile, System.IO.FileMode.Truncate)
            Else
                Me.fsOutput = New System.IO.FileStream(stFile, System.IO.FileMode.OpenOrCreate)
            End If

            ' Encoding.UTF8 makes the writer emit a UTF-8 byte order mark first. Closing the
            ' writer in Finally also closes fsOutput. The GEDCOM window's ASCII option writes ANSI.
            If frmImportExport IsNot Nothing AndAlso frmImportExport.optAscii.Checked Then
                strCharacter = "ANSI"
                Me.wOutput = New System.IO.StreamWriter(Me.fsOutput, System.Text.Encoding.Default)
            Else
                Me.wOutput = New System.IO.StreamWriter(Me.fsOutput, System.Text.Encoding.UTF8)
                strCharacter = "ANSEL"
            End If

            ' The path and character-set name are handed to updateFilename before the header is
            ' read back from tbl_Header on the next line.
            businessDB.tblHeader.updateFilename(Me.stFile, strCharacter)
            Me.wOutput.Write(ExportHeaderTree("SELECT * FROM tbl_Header"))

            ' The tree modes take the record ID from the first subitem of the first selected row
            ' in lstSearch, so a row must be selected. From the GEDCOM window every scope but "all
            ' persons" takes the person selected in its lstIndividual; btnExport makes sure of one.
            If frmImportExport IsNot Nothing Then
                If frmImportExport.optAllPerson.Checked Then
                    ' Whole-database scope: every INDI record, then every FAM record, each from
                    ' one query over its table.
                    Me.wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0", 0))
                    Me.wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0", 0))
                Else
                    iID = CInt(frmImportExport.lstIndividual.SelectedItems.Item(0).subitems(0).text)
                    ' Ancestors: the INDI records come first through GetAncestorTree, then the FAM
                    ' records above the person.
                    If frmImportExport.optAncOfPerson.Checked Then
                        Me.GetAncestorTree(iID)
                        Me.GetAncestorFamilyTree(iID)
                    ElseIf frmImportExport.optAncAndDes.Checked Then
                        ' The person comes with the ancestors, so the descendants start at the children.
                        Me.GetAncestorTree(iID)
                        For Each drChild As DataRow In businessDB.tblChildToFamilyLink.GetChild(iID, True, False, 0).Tables(0).Rows
                            Me.GetDescTree(CInt(drChild("ChildID")))
                        Next
                        Me.GetAncestorFamilyTree(iID)
                        Me.GetDescFamilyTree(iID)
                    ElseIf frmImportExport.optDesSpouse.Checked Then
                        Me.GetDescTree(iID, True)
                        Me.GetDescFamilyTree(iID, True)
                    ElseIf frmImportExport.optDesSpouseParents.Checked Then
                        Me.GetDescTree(iID, True, True)
                        Me.GetDescFamilyTree(iID, True, True)
                    ElseIf frmImportExport.optFamily.Checked Then
                        Me.GetPersonFamilyTree(iID)
                    End If
                End If
                ' Source records come after the tree because dtSource is only filled while
                ' citations are being written.
                Me.wOutput.Write(ExportSourceRecordTree(0))
            ElseIf frmfamilyTree.optAllPersons.Checked Then
                Me.wOutput.Write(ExportIndividualTree("SELECT * FROM tbl_IndividualRecords WHERE Del=0", 0))
                Me.wOutput.Write(ExportFamilyTree("SELECT * FROM tbl_FamilyRecords WHERE Del=0", 0))
                Me.wOutput.Write(ExportSourceRecordTree(0))
            ElseIf frmfamilyTree.optTree_Ancestor.Checked Then
                Me.GetAncestorTreeAncestor(CInt(frmfamilyTree.lstSearch.SelectedItems.Item(0).subitems(0).text))
                Me.GetAncestorFamilyTree(CInt(frmfamilyTree.lstSearch.SelectedItems.Item(0).subitems(0).text))
                Me.wOutput.Write(ExportSourceRecordTree(0))
            ElseIf frmfamilyTree.optTree_Descendant.Checked Then
                Me.GetDescTree(CInt(frmfamilyTree.lstSearch.SelectedItems.Item(0).subitems(0).text), True, True)
                Me.GetDescFamilyTree(CInt(frmfamilyTree.lstSearch.SelectedItems.Item(0).subitems(0).text), True, True)
                Me.wOutput.Write(ExportSourceRecordTree(0))
            End If

            ' TRLR is written even after a cancel, so a cancelled file still ends with a trailer
            ' line.
            Me.wOutput.Write(vbCrLf)
            Me.wOutput.Write(TaggingTree("0", Tags.TRLR.ToString, ""))
            If Me.boCancel = False Then
                MsgBox(Me.stExportCompleted, MsgBoxStyle.Information)
            Else
                MsgBox(Me.stOperationCancelled, MsgBoxStyle.Information)
            End If

            Me.Close()


        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            ' Closing the writer flushes buffered text and closes fsOutput; the check covers a
            ' failure before the writer was created.
            If Me.wOutput IsNot Nothing Then Me.wOutput.Close()

        End Try
    End Sub
End Class

' Lets the user pick two individuals from two searchable lists, finds a family they share through
' their ancestry, then shows that family's spouses and the line of descent from it to each person.
' btnSearch_Click drives the search. Individual 1's own families and ancestor families go into
' dtInFamily. Individual 2's families and ancestors are then checked against that set until a
' match lands in iFamilyRecordID. Descent lines come from depth-first recursion over child links,
' where GetDesc, SearchingDesc and FilllstSearch coordinate through the shared boDescFound flag,
' and dtDesc collects the path rows that FillList copies into a list box.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Public Class frmCommonAncestor
    ''' <summary>
    ''' Localized message texts filled by langSettings and shown by btnSearch_Click; they stay
    ''' Nothing until langSettings has run.
    ''' </summary>
    Dim stNoAncestor As String
    Dim stSelectRec As String
    ''' <summary>
    ''' Family record IDs reachable from individual 1: its own families plus ancestor families. Rows
    ''' are added without a duplicate check, since LookOnAncestor1 only tests whether an ID exists.
    ''' </summary>
    Dim dtInFamily As New DataTable
    ''' <summary>
    ''' Scratch rows reused by dtAdd and dtAddDesc.
    ''' </summary>
    Dim dtrInFamily As DataRow
    Dim dtrDesc As DataRow
    ''' <summary>
    ''' Common family found for the current search, where 0 means none yet. GetAncestor2 stops as
    ''' soon as it is nonzero, and btnSearch_Click resets it to 0 in Finally.
    ''' </summary>
    Dim iFamilyRecordID As Integer = 0
    ''' <summary>
    ''' Shared result flag of the descendant search. GetDesc returns at once when it is True, so
    ''' FilllstSearch and SearchingDesc set it False before each new search.
    ''' </summary>
    Dim boDescFound As Boolean
    ''' <summary>
    ''' Ordered descent path with one display string per row, filled by SearchingDesc and emptied
    ''' before each use.
    ''' </summary>
    Private dtDesc As New DataTable
    Private Sub frmCommonAncestor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet

        ' Three column names (indices 0 to 2), in the same order as the combo entries built in
        ' langSettings: ID, given name, surname.
        Dim Search(2) As String

        ' Columns are added once here; the later Clear calls remove rows but keep this schema.
        dtInFamily.Columns.Add("FamilyRecordID", System.Type.GetType("System.Int32"))
        dtDesc.Columns.Add("PersonalName", System.Type.GetType("System.String"))
        Search(0) = "IndividualRecordID"
        Search(1) = "GivenName"
        Search(2) = "Surname"
        ' Both lists are filled from the one DataSet, which is disposed only after both are
        ' populated.
        ds = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True)
        BusinessRules.populateGlacialList(lstIndividual1, Search, "IndividualRecordID", ds, True, False)
        BusinessRules.populateGlacialList(lstIndividual2, Search, "IndividualRecordID", ds, True, False)
        ds.Dispose()

        ' langSettings must run before SelectedIndex is set, because it is what adds the combo
        ' items; setting the index can then raise SelectedIndexChanged and clear the search box.
        langSettings()
        cboSearch1.SelectedIndex = main._SearchFor
        cboSearch2.SelectedIndex = main._SearchFor

    End Sub

    ''' <summary>
    ''' Reads the language and family settings into Globals, then localizes captions, column headers
    ''' and the two messages. The second list copies the first list's headers so both stay
    ''' identical. Any failure is logged and the cursor restored.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")
            XpCaptionPane1.CaptionText = language.d(Globals.lang, langType.app, "common_ancestor", False)
            lblSearchFor1.Text = language.d(Globals.lang, langType.app, "search_for", False) & ":"
            lblSearchFor2.Text = lblSearchFor1.Text
            Me.btnmnuClose.Text = language.d(Globals.lang, langType.app, "close", False)
            XpCaptionPane1.CaptionText = language.d(Globals.lang, langType.app, "common_ancestor", False)

            lstIndividual1.Columns.Item("colID").Text = language.d(Globals.lang, langType.app, "id", False)
            lstIndividual2.Columns.Item("colID").Text = lstIndividual1.Columns.Item("colID").Text
            lstIndividual1.Columns.Item("colGivenName").Text = language.d(Globals.lang, langType.app, "given_name", False)
            lstIndividual2.Columns.Item("colGivenName").Text = lstIndividual1.Columns.Item("colGivenName").Text
            lstIndividual1.Columns.Item("colSurname").Text = language.d(Globals.lang, langType.app, "surname", False)
            lstIndividual2.Columns.Item("colSurname").Text = lstIndividual1.Columns.Item("colSurname").Text
            btnSearch.Text = language.d(Globals.lang, langType.app, "search", False)

            stSelectRec = language.d(Globals.lang, langType.err, "select_different_record", False)
            stNoAncestor = language.d(Globals.lang, langType.err, "no_common_ancestor", False)

            ' Items follow column order, so a SelectedIndex of 0, 1 or 2 means ID, given name or
            ' surname.
            cboSearch1.Items.Clear()
            cboSearch1.Items.Add(lstIndividual1.Columns.Item("colID").Text)
            cboSearch1.Items.Add(lstIndividual1.Columns.Item("colGivenName").Text)
            cboSearch1.Items.Add(lstIndividual1.Columns.Item("colSurname").Text)

            cboSearch2.Items.Clear()
            cboSearch2.Items.Add(lstIndividual1.Columns.Item("colID").Text)
            cboSearch2.Items.Add(lstIndividual1.Columns.Item("colGivenName").Text)
            cboSearch2.Items.Add(lstIndividual1.Columns.Item("colSurname").Text)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cboSearch1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearch1.SelectedIndexChanged
        ' Clearing the text raises txtSearch1_TextChanged, which refreshes the list for the newly
        ' chosen field.
        txtSearch1.Text = ""
        txtSearch1.Focus()
    End Sub

    Private Sub cboSearch2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearch2.SelectedIndexChanged
        txtSearch2.Text = ""
        txtSearch2.Focus()
    End Sub

    Private Sub txtSearch1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch1.TextChanged
        ' Field index and text are stored on main before BusinessRules.populateIndividualRecord
        ' refills the list. Both lists share these main values, so the box edited last sets them.
        main._SearchFor = cboSearch1.SelectedIndex
        main._SearchString = txtSearch1.Text
        BusinessRules.populateIndividualRecord(lstIndividual1, False, False)
    End Sub

    Private Sub txtSearch2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch2.TextChanged
        main._SearchFor = cboSearch2.SelectedIndex
        main._SearchString = txtSearch2.Text
        BusinessRules.populateIndividualRecord(lstIndividual2, False, False)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' A selection in each list and two different people are both required; otherwise the
            ' same select-different-record message is shown.
            If lstIndividual1.SelectedItems.Count = 0 Or lstIndividual2.SelectedItems.Count = 0 Then
                MsgBox(stSelectRec, MsgBoxStyle.Information)
                Exit Sub
            End If
            lstSearch1.Items.Clear()
            lstSearch2.Items.Clear()
            cboCommonAnc.Items.Clear()
            cboCommonAnc.Text = ""
            ' The wait cursor set here is restored in Finally, even on the early exit below.
            Me.Cursor = Cursors.WaitCursor
            If lstIndividual1.SelectedItems(0).tag = lstIndividual2.SelectedItems(0).tag Then
                MsgBox(stSelectRec, MsgBoxStyle.Information)
                Exit Sub
            End If
            ' Builds the ancestor set for individual 1: its own families first, then the families
            ' up its parent chain.
            dtInFamily.Clear()
            GetIndiFamilyRecordID(lstIndividual1.SelectedItems(0).tag)
            GetAncestor1(lstIndividual1.SelectedItems(0).tag)
            ' Must be 0 before side 2, since GetAncestor2 returns at once when it is nonzero.
            ' Individual 2's own families are tested before its ancestors, so one of those wins
            ' when it matches.
            iFamilyRecordID = 0
            GetIndiFamilyRecordID2(lstIndividual2.SelectedItems(0).tag)
            If iFamilyRecordID = 0 Then
                GetAncestor2(lstIndividual2.SelectedItems(0).tag)
            End If
            If iFamilyRecordID = 0 Then
                MsgBox(stNoAncestor, MsgBoxStyle.Information)
                Exit Sub
            End If

            ' When both people appear among the matched family's spouses, the no-ancestor message
            ' is shown instead of a result.
            If IsRelated(iFamilyRecordID) = True Then
                MsgBox(stNoAncestor, MsgBoxStyle.Information)
                Exit Sub
            End If
            FillcboCommonAncestor()
            ' Only a 0 result from tblSpouseToFamilyLink.sel for this person and the common family
            ' builds a descent path into lstSearch1; the same test then runs for individual 2.
            Dim iDescNo As Integer = businessDB.tblSpouseToFamilyLink.sel(lstIndividual1.SelectedItems(0).tag, iFamilyRecordID)
            If iDescNo = 0 Then
                FilllstSearch(lstIndividual1, lstSearch1)
            End If
            iDescNo = businessDB.tblSpouseToFamilyLink.sel(lstIndividual2.SelectedItems(0).tag, iFamilyRecordID)
            If iDescNo = 0 Then
                FilllstSearch(lstIndividual2, lstSearch2)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
            iFamilyRecordID = 0
        End Try
    End Sub

    ''' <summary>
    ''' Finds which child of the common family leads down to the person selected in lstFamily and
    ''' writes that line of descent into lstSearch. Each child is tested with GetDesc, and the first
    ''' one that reaches the person is listed; SearchingDesc then fills dtDesc with the remaining
    ''' steps. Example: family child A, A's child B and B's child T (selected) give lstSearch
    ''' entries A, B, T.
    ''' </summary>
    Private Sub FilllstSearch(ByVal lstFamily As GlacialComponents.Controls.GlacialList, ByVal lstSearch As ListBox)
        Dim ds As New DataSet
        Dim iSearcIndiRecordID As Integer
        Dim stDesc As String
        Try
            boDescFound = False
            iSearcIndiRecordID = 0
            ds = businessDB.tblChildToFamilyLink.ChildToFamily_Sel(iFamilyRecordID)
            Dim f As Int16
            For f = 0 To ds.Tables(0).Rows.Count - 1
                If boDescFound = True Then
                    Exit For
                End If
                ' A child equal to the selected person ends the loop with iSearcIndiRecordID still
                ' 0. The Else branch below then lists only the person's given name, surname and
                ' ID, as it does when no child leads to them.
                If lstFamily.SelectedItems(0).tag <> ds.Tables(0).Rows(f).Item("IndividualRecordID") Then
                    GetDesc(ds.Tables(0).Rows(f).Item("IndividualRecordID"), lstFamily.SelectedItems(0).tag)
                    If boDescFound = True Then
                        iSearcIndiRecordID = ds.Tables(0).Rows(f).Item("IndividualRecordID")
                        stDesc = ds.Tables(0).Rows(f).Item("Name") & " (" & ds.Tables(0).Rows(f).Item("IndividualRecordID") & ")"
                        Exit For
                    End If
                Else
                    boDescFound = True
                    Exit For
                End If
            Next f

            If iSearcIndiRecordID <> 0 Then
                lstSearch.Items.Add(stDesc)
                dtDesc.Clear()
                SearchingDesc(iSearcIndiRecordID, lstFamily.SelectedItems(0).tag)
                FillList(lstSearch)
            Else
                lstSearch.Items.Add(lstFamily.SelectedItems(0).subitems(1).text & " " & lstFamily.SelectedItems(0).subitems(2).text & " (" & lstFamily.SelectedItems(0).tag & ")")
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when both selected individuals appear among the spouses of family iFamID.
    ''' On an exception it logs the error and falls through, returning the default False.
    ''' </summary>
    Private Function IsRelated(ByVal iFamID As Integer) As Boolean
        Dim ds As New DataSet
        Dim iInd1 As Boolean
        Dim iInd2 As Boolean
        Try
            ds = businessDB.tblSpouseToFamilyLink.SpouseToFamily_Sel(iFamID)
            Dim f As Int16

            For f = 0 To ds.Tables(0).Rows.Count - 1
                If lstIndividual1.SelectedItems(0).tag = ds.Tables(0).Rows(f).Item("IndividualRecordID") Then
                    iInd1 = True
                End If
                If lstIndividual2.SelectedItems(0).tag = ds.Tables(0).Rows(f).Item("IndividualRecordID") Then
                    iInd2 = True
                End If
            Next f
            If iInd1 = True And iInd2 = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Shows the spouses of the common family in cboCommonAnc, with the first spouse's name and ID
    ''' as the initial text and the family ID in Tag. Spouses are added in row order until one of
    ''' the two selected individuals is met; that person then becomes the only item and the text.
    ''' stDesc stays Nothing when neither is a spouse, and VB compares Nothing as equal to an empty
    ''' string, so the full list is kept.
    ''' </summary>
    Private Sub FillcboCommonAncestor()
        Dim ds As New DataSet
        Dim stDesc As String
        Try
            ds = businessDB.tblSpouseToFamilyLink.SpouseToFamily_Sel(iFamilyRecordID)
            If ds.Tables(0).Rows.Count - 1 <> -1 Then
                cboCommonAnc.Text = ds.Tables(0).Rows(0).Item("Name").ToString & " (" & ds.Tables(0).Rows(0).Item("IndividualRecordID").ToString & ")"
                cboCommonAnc.Tag = iFamilyRecordID
                Dim f As Int16
                For f = 0 To ds.Tables(0).Rows.Count - 1
                    If lstIndividual1.SelectedItems(0).tag = ds.Tables(0).Rows(f).Item("IndividualRecordID") _
                    Or lstIndividual2.SelectedItems(0).tag = ds.Tables(0).Rows(f).Item("IndividualRecordID") Then
                        stDesc = ds.Tables(0).Rows(f).Item("Name") _
                        & " (" & ds.Tables(0).Rows(f).Item("IndividualRecordID").ToString & ")"
                        Exit For
                    End If
                    cboCommonAnc.Items.Add(ds.Tables(0).Rows(f).Item("Name") _
                        & " (" & ds.Tables(0).Rows(f).Item("IndividualRecordID").ToString & ")")
                Next f
            End If
            If stDesc <> "" Then
                cboCommonAnc.Items.Clear()
                cboCommonAnc.Items.Add(stDesc)
                cboCommonAnc.Text = stDesc
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends dtDesc rows in the order they were added, so the descent path reads from top to
    ''' bottom.
    ''' </summary>
    Private Sub FillList(ByVal lstFamily As ListBox)
        Dim s As Int16
        For s = 0 To dtDesc.Rows.Count - 1
            lstFamily.Items.Add(dtDesc.Rows(s).Item("PersonalName").ToString)
        Next s
    End Sub

    ''' <summary>
    ''' Adds to dtDesc each step from the children of iIndividualRecordID down to iID, including iID
    ''' but not the starting person. The first child for which GetDesc reaches iID is recorded, and
    ''' the walk recurses from it, resetting boDescFound at each level. If iID is a direct child, it
    ''' is added and the walk stops.
    ''' </summary>
    Private Sub SearchingDesc(ByVal iIndividualRecordID As Integer, ByVal iID As Integer)
        Dim ds As New DataSet
        Try
            boDescFound = False
            ds = businessDB.tblChildToFamilyLink.GetChild(iIndividualRecordID, True, False, 0)
            Dim a As Int16
            For a = 0 To ds.Tables(0).Rows.Count - 1
                If boDescFound = True Then
                    Exit Sub
                End If
                If iID <> ds.Tables(0).Rows(a).Item("ChildID") Then
                    GetDesc(ds.Tables(0).Rows(a).Item("ChildID"), iID)
                    If boDescFound = True Then
                        dtAddDesc(ds.Tables(0).Rows(a).Item("Name") & " (" & ds.Tables(0).Rows(a).Item("ChildID") & ")")
                        SearchingDesc(ds.Tables(0).Rows(a).Item("ChildID"), iID)
                        Exit Sub
                    End If
                Else
                    dtAddDesc(ds.Tables(0).Rows(a).Item("Name") & " (" & ds.Tables(0).Rows(a).Item("ChildID") & ")")
                    boDescFound = True
                    Exit For
                End If
            Next a
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search of the child links below iIndividualRecordID that sets boDescFound when
    ''' iIDSearch is reached; callers read the flag rather than a return value. Once the flag is
    ''' set, every further recursive call returns at its first check, so no more of the tree is
    ''' read.
    ''' </summary>
    Private Sub GetDesc(ByVal iIndividualRecordID As Integer, ByVal iIDSearch As Integer)
        Dim ds As New DataSet
        Try
            If boDescFound = True Then
                Exit Sub
            End If
            ds = businessDB.tblChildToFamilyLink.GetChild(iIndividualRecordID, True, False, 0)
            Dim f As Integer
            For f = 0 To ds.Tables(0).Rows.Count - 1
                If ds.Tables(0).Rows(f).Item("ChildID") = iIDSearch Then
                    boDescFound = True
                    Exit Sub
                Else
                    GetDesc(ds.Tables(0).Rows(f).Item("ChildID"), iIDSearch)
                End If
            Next f
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    Private Sub btnmnuClose_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnmnuClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds each family linked to the individual through tblSpouseToFamilyLink to dtInFamily.
    ''' </summary>
    Private Sub GetIndiFamilyRecordID(ByVal iIndividualRecordID As Integer)
        Dim ds As New DataSet
        Try
            ds = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(iIndividualRecordID)
            Dim iR As Int16
            For iR = 0 To ds.Tables(0).Rows.Count - 1
                dtAdd(ds.Tables(0).Rows(iR).Item("FamilyRecordID"))
            Next iR
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks individual 2's own families, in row order, against dtInFamily and stores the first
    ''' match in iFamilyRecordID.
    ''' </summary>
    Private Sub GetIndiFamilyRecordID2(ByVal iIndividualRecordID As Integer)
        Dim ds As New DataSet
        Try
            ds = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(iIndividualRecordID)
            Dim iR As Int16
            For iR = 0 To ds.Tables(0).Rows.Count - 1
                If LookOnAncestor1(ds.Tables(0).Rows(iR).Item("FamilyRecordID")) = True Then
                    iFamilyRecordID = ds.Tables(0).Rows(iR).Item("FamilyRecordID")
                    Exit Sub
                End If
            Next iR
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks up the parent links, adding a family ID at each level and recursing into each
    ''' ParentID. iR is still 0 when dtAdd runs, so only the first parent row's FamilyRecordID is
    ''' added per level. A person with no parent rows ends the branch.
    ''' </summary>
    Private Sub GetAncestor1(ByVal iIndividualRecordID As Integer)
        Dim ds As New DataSet
        Dim iR As Integer
        Try
            ds = businessDB.tblSpouseToFamilyLink.GetParent(iIndividualRecordID, True, False)
            If Not ds.Tables(0).Rows.Count - 1 = -1 Then
                dtAdd(ds.Tables(0).Rows(iR).Item("FamilyRecordID"))
                For iR = 0 To ds.Tables(0).Rows.Count - 1
                    GetAncestor1(ds.Tables(0).Rows(iR).Item("ParentID"))
                Next iR
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of GetAncestor1 for individual 2. At each level it tests the first parent row's
    ''' family against dtInFamily and stops the whole walk on a match; otherwise it recurses into
    ''' each parent. The result is the first match in depth-first order, which need not be the
    ''' nearest overall.
    ''' </summary>
    Private Sub GetAncestor2(ByVal iIndividualRecordID As Integer)
        Dim ds As New DataSet
        Dim iR As Integer
        Try
            If iFamilyRecordID <> 0 Then
                Exit Sub
            End If
            ds = businessDB.tblSpouseToFamilyLink.GetParent(iIndividualRecordID, True, False)
            If Not ds.Tables(0).Rows.Count - 1 = -1 Then
                If LookOnAncestor1(ds.Tables(0).Rows(iR).Item("FamilyRecordID")) = True Then
                    iFamilyRecordID = ds.Tables(0).Rows(iR).Item("FamilyRecordID")
                    Exit Sub
                Else
                    For iR = 0 To ds.Tables(0).Rows.Count - 1
                        GetAncestor2(ds.Tables(0).Rows(iR).Item("ParentID"))
                    Next iR
                End If
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when dtInFamily holds a row with this family ID; when Select finds none, the
    ''' function's default False is returned.
    ''' </summary>
    Private Function LookOnAncestor1(ByVal iID As Integer) As Boolean
        Dim dataR() As DataRow
        dataR = dtInFamily.Select("FamilyRecordID=" & iID)
        Dim iR As Short
        For iR = 0 To dataR.Length - 1
            LookOnAncestor1 = True
            Exit For
        Next iR
    End Function

    Private Sub dtAdd(ByVal iID As Integer)
        dtrInFamily = dtInFamily.NewRow()
        dtrInFamily("FamilyRecordID") = iID
        dtInFamily.Rows.Add(dtrInFamily)
    End Sub

    Private Sub dtAddDesc(ByVal stName As String)
        dtrDesc = dtDesc.NewRow()
        dtrDesc("PersonalName") = stName
        dtDesc.Rows.Add(dtrDesc)
    End Sub
End Class

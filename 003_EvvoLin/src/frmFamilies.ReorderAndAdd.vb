' Handles the family view's reorder, printout, visibility and add-relative actions. The Up and
' Down menu items work on whichever list `stObjectName` names, and `txtIndividual.Tag` holds the
' current individual's ID. They swap the stored LineNo of the selected partner or child with its
' neighbour through the two Update helpers, then reload the lists from the database. Each add
' button clears `frmMain._IndividualRecordID`, sets one Add flag plus the relatives' IDs on
' `frmMain`, and then calls `mnuIndRecord_Activate` to open the record screen.
Imports GlacialComponents.Controls
Imports EvvoLin.businessDB

Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves the selected row up by swapping numbers. For example, if the selected partner has
    ''' LineNo 3, the row holding 2 is set to 3 and the selected row is set to 2. If no row holds
    ''' the adjacent number, only the selected row changes.
    ''' </summary>
    Private Sub mnuUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUp.Click
        Dim iSelectedNo As Short
        Dim iMaxNo As Short
        Dim iFamilyID As Integer

        If stObjectName = "lstPartner" Then
            ' Subitem 1 of a partner row is its LineNo, compared as a number. Row 1 is already
            ' first, so nothing happens for it.
            If lstPartner.SelectedItems(0).subitems(1).text > 1 Then
                iSelectedNo = lstPartner.SelectedItems(0).subitems(1).text
                ' `iMaxNo` is only the loop index over all rows here, not a maximum.
                For iMaxNo = 0 To lstPartner.Items.Count - 1
                    ' Partner rows need no family filter, since every row belongs to the current
                    ' individual.
                    If lstPartner.Items(iMaxNo).SubItems(1).Text = iSelectedNo - 1 Then
                        ' Subitem 3 is the family ID. The partner link row is keyed by that family
                        ' and the current individual, not by the partner shown.
                        UpdatePartnerLineNo(lstPartner.Items(iMaxNo).SubItems(3).Text, CType(txtIndividual.Tag, Integer), iSelectedNo)
                        Exit For
                    End If
                Next
                UpdatePartnerLineNo(lstPartner.SelectedItems(0).subitems(3).text, txtIndividual.Tag, iSelectedNo - 1)
                ' Both lists are reloaded so their displayed numbers reflect the new order.
                GetPartner(CInt(txtIndividual.Tag))
                GetChildren(CInt(txtIndividual.Tag))
            End If
        ElseIf stObjectName = "lstChildren" Then
            ' In the children list, subitem 3 is the LineNo and subitem 4 is the family ID.
            ' Numbering is per family, so a child numbered 1 in its family cannot move up.
            If lstChildren.SelectedItems(0).subitems(3).text > 1 Then
                iFamilyID = lstChildren.SelectedItems(0).subitems(4).text
                iSelectedNo = lstChildren.SelectedItems(0).subitems(3).text
                For iMaxNo = 0 To lstChildren.Items.Count - 1
                    ' The neighbour must share the selected child's family, because another family
                    ' can use the same numbers.
                    If lstChildren.Items(iMaxNo).SubItems(3).Text = iSelectedNo - 1 And lstChildren.Items(iMaxNo).SubItems(4).Text = iFamilyID Then
                        ' Subitem 0 is the child's individual ID, which forms the row key together
                        ' with the family ID.
                        UpdateChildLineNo(lstChildren.Items(iMaxNo).SubItems(4).Text, lstChildren.Items(iMaxNo).SubItems(0).Text, iSelectedNo)
                        Exit For
                    End If
                Next
                UpdateChildLineNo(lstChildren.SelectedItems(0).subitems(4).text, lstChildren.SelectedItems(0).subitems(0).text, iSelectedNo - 1)
                GetChildren(CInt(txtIndividual.Tag))
            End If
        End If
    End Sub

    Private Sub mnuDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDown.Click
        Dim iSelectedNo As Short
        Dim iMaxNo As Short
        Dim iFamilyID As Integer

        If stObjectName = "lstPartner" Then
            ' The upper bound comes from `tblSpouseToFamilyLink.GetPartnerLineNo` for the current
            ' individual. A row whose number is not below that value does not move down.
            If lstPartner.SelectedItems(0).subitems(1).text < tblSpouseToFamilyLink.GetPartnerLineNo(CInt(txtIndividual.Tag)) Then
                iSelectedNo = lstPartner.SelectedItems(0).subitems(1).text
                For iMaxNo = 0 To lstPartner.Items.Count - 1
                    If lstPartner.Items(iMaxNo).SubItems(1).Text = iSelectedNo + 1 Then
                        UpdatePartnerLineNo(lstPartner.Items(iMaxNo).SubItems(3).Text, CType(txtIndividual.Tag, Integer), iSelectedNo)
                        Exit For
                    End If
                Next
                UpdatePartnerLineNo(lstPartner.SelectedItems(0).subitems(3).text, txtIndividual.Tag, iSelectedNo + 1)
                GetPartner(CInt(txtIndividual.Tag))
                GetChildren(CInt(txtIndividual.Tag))
            End If
        ElseIf stObjectName = "lstChildren" Then
            ' The bound is looked up per family, using the selected child's family ID from subitem
            ' 4.
            If lstChildren.SelectedItems(0).subitems(3).text < tblChildToFamilyLink.GetChildLineNo(CInt(lstChildren.SelectedItems(0).subitems(4).text)) Then
                iFamilyID = lstChildren.SelectedItems(0).subitems(4).text
                iSelectedNo = lstChildren.SelectedItems(0).subitems(3).text
                For iMaxNo = 0 To lstChildren.Items.Count - 1
                    If lstChildren.Items(iMaxNo).SubItems(3).Text = iSelectedNo + 1 And lstChildren.Items(iMaxNo).SubItems(4).Text = iFamilyID Then
                        UpdateChildLineNo(lstChildren.Items(iMaxNo).SubItems(4).Text, lstChildren.Items(iMaxNo).SubItems(0).Text, iSelectedNo)
                        Exit For
                    End If
                Next
                UpdateChildLineNo(lstChildren.SelectedItems(0).subitems(4).text, lstChildren.SelectedItems(0).subitems(0).text, iSelectedNo + 1)
                GetChildren(CInt(txtIndividual.Tag))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds the UPDATE by concatenation into the form-level `stSQL`. The parameters are Integers,
    ''' so only digits reach the statement. Every row matching the family and individual pair gets
    ''' the new LineNo.
    ''' </summary>
    Private Sub UpdatePartnerLineNo(ByVal iFamilyID As Integer, ByVal iIndividualID As Integer, ByVal iLineNo As Integer)
        stSQL = "UPDATE tbl_SpouseToFamilyLink SET LineNo=" & iLineNo & " WHERE FamilyRecordID=" & iFamilyID & " AND IndividualRecordID=" & iIndividualID
        OleDbProvider.ExecuteOleDbCommand(stSQL)
    End Sub
    ''' <summary>
    ''' Works the same way as `UpdatePartnerLineNo`, but on the child-to-family link rows.
    ''' </summary>
    Private Sub UpdateChildLineNo(ByVal iFamilyID As Integer, ByVal iIndividualID As Integer, ByVal iLineNo As Integer)
        stSQL = "UPDATE tbl_ChildToFamilyLink SET LineNo=" & iLineNo & " WHERE FamilyRecordID=" & iFamilyID & " AND IndividualRecordID=" & iIndividualID
        OleDbProvider.ExecuteOleDbCommand(stSQL)
    End Sub


    ''' <summary>
    ''' Creates a fresh `frmReports` and asks it for the family group printout of the current
    ''' individual.
    ''' </summary>
    Private Sub btnPrintout_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintout.Click
        Dim frmReports As New frmReports
        frmReports.FamilyGroupFormPrintout(CInt(txtIndividual.Tag))
    End Sub

    ''' <summary>
    ''' Sets `Visible` to `boVisible` on every text box and picture box in the panel except the
    ''' named ones, which are left as they are. Controls of other types are not touched.
    ''' </summary>
    Private Sub Customize(ByVal boVisible As Boolean)
        Dim ctl As Windows.Forms.Control

        For Each ctl In pnlFamilyView.Controls
            If TypeOf ctl Is TextBox Then
                Select Case ctl.Name
                    ' The empty Case branches are the exclusions: a matching name falls through
                    ' with no action, so the individual, parent and grandparent boxes keep their
                    ' visibility.
                    Case "txtIndividual"
                    Case "txtF"
                    Case "txtM"
                    Case "txtFF"
                    Case "txtFM"
                    Case "txtMF"
                    Case "txtMM"
                    Case Else
                        ctl.Visible = boVisible
                End Select
            ElseIf TypeOf ctl Is PictureBox Then
                Select Case ctl.Name
                    Case "PictureBox7"
                    Case "PictureBox13"
                    Case "PictureBox5"
                    Case "PictureBox6"
                    Case "PictureBox4"
                    Case "PictureBox3"
                    Case "PictureBox1"
                    Case "PictureBox2"
                    Case Else
                        ctl.Visible = boVisible
                End Select
            End If
        Next
    End Sub

    Private Sub btnAddIndividual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddIndividual.Click
        ' Opens the record screen with no relationship set up: an Add flag left by an earlier
        ' add (its record left unsaved) is reset first.
        frmMain._IndividualRecordID = Nothing
        frmMain.ClearAddRelationeFamily()
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    'Create Partner's Record
    Private Sub btnAddPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdPartner.Click
        ' Clearing the record ID means the record screen is opened without an existing individual.
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        ' Exactly one Add flag ends up True and the others False, so a flag left by an earlier
        ' button cannot leak into this add.
        frmMain.AddPartner = True
        frmMain.AddFather = False
        frmMain.AddMother = False
        frmMain.AddChildren = False
        frmMain.AddFatherfather = False
        frmMain.AddFathermother = False
        frmMain.AddMothersFather = False
        frmMain.AddMothersmothers = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub

    'Create Children Record
    Private Sub btnAddChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdChildren.Click
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        frmMain.AddChildren = True
        ' The children count is read from the list's own `Count`, while the partner count comes
        ' from `Items.Count`.
        frmMain.lstchildrencount = lstChildren.Count
        frmMain.lstpartner = lstPartner.Items.Count
        frmMain.currentindi = txtIndividual.Text
        frmMain.AddChildren = True
        frmMain.AddFather = False
        frmMain.AddMother = False
        frmMain.AddPartner = False
        frmMain.AddFatherfather = False
        frmMain.AddFathermother = False
        frmMain.AddMothersFather = False
        frmMain.AddMothersmothers = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub


    'Create Father Record
    Private Sub btnAddF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddF.Click
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        frmMain.currentindi = txtIndividual.Text
        ' The mother's ID is handed over with the father add. `CInt` gives 0 for an empty Tag
        ' (Nothing) but throws on non-numeric text.
        frmMain.motherid = CInt(txtM.Tag)
        frmMain.AddFather = True
        frmMain.AddMother = False
        frmMain.AddChildren = False
        frmMain.AddPartner = False
        frmMain.AddFatherfather = False
        frmMain.AddFathermother = False
        frmMain.AddMothersFather = False
        frmMain.AddMothersmothers = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    'Create Mother Record
    Private Sub btnAddM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddM.Click
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        frmMain.currentindi = txtIndividual.Text
        ' Mirrors the father add: the current father's ID from `txtF.Tag` is passed.
        frmMain.fatherid = CInt(txtF.Tag)
        frmMain.AddMother = True
        frmMain.AddFather = False
        frmMain.AddChildren = False
        frmMain.AddPartner = False
        frmMain.AddFatherfather = False
        frmMain.AddFathermother = False
        frmMain.AddMothersFather = False
        frmMain.AddMothersmothers = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub

    'Create..Father.. Father's FATHER Record
    Private Sub btnAddFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFF.Click
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        ' For the father's father, the father's ID goes in `fathersid`, and the father's mother
        ' from `txtFM` goes in `mothermotherid`.
        frmMain.fathersid = CInt(txtF.Tag)
        frmMain.currentindi = txtIndividual.Text
        frmMain.mothermotherid = CInt(txtFM.Tag)
        frmMain.AddFatherfather = True
        frmMain.AddFathermother = False
        frmMain.AddMothersFather = False
        frmMain.AddMothersmothers = False
        frmMain.AddMother = False
        frmMain.AddFather = False
        frmMain.AddChildren = False
        frmMain.AddPartner = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    'Create..Father.. Father's MOTHER Record
    Private Sub btnAddFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFM.Click
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        frmMain.fathersid = CInt(txtF.Tag)
        frmMain.currentindi = txtIndividual.Text
        ' `txtFF.Tag` is assigned without `CInt`, so any conversion happens implicitly on
        ' assignment.
        frmMain.fatherfatherid = txtFF.Tag
        frmMain.AddMothersFather = False
        frmMain.AddFathermother = True
        frmMain.AddFatherfather = False
        frmMain.AddMothersmothers = False
        frmMain.AddMother = False
        frmMain.AddFather = False
        frmMain.AddChildren = False
        frmMain.AddPartner = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    'Create..Mother.. Mother's FATHER Record
    Private Sub btnAddMF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMF.Click
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        ' For the mother's father, the mother's ID goes in `mothersid`, and the mother's mother
        ' from `txtMM` goes in `mothersmotherid`.
        frmMain.mothersid = CInt(txtM.Tag)
        frmMain.currentindi = txtIndividual.Text
        frmMain.mothersmotherid = CInt(txtMM.Tag)
        frmMain.AddMothersFather = True
        frmMain.AddFathermother = False
        frmMain.AddFatherfather = False
        frmMain.AddMothersmothers = False
        frmMain.AddMother = False
        frmMain.AddFather = False
        frmMain.AddChildren = False
        frmMain.AddPartner = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    'Create..Mother.. Mother's MOTHER Record
    Private Sub btnAddMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMM.Click
        frmMain._IndividualRecordID = Nothing
        'Set necessary variables
        frmMain.HUSWIFEid = txtIndividual.Tag
        ' For the mother's mother, the mother's ID goes in `mothersid`, and the mother's father
        ' from `txtMF` goes in `mothersfatherid`.
        frmMain.mothersid = CInt(txtM.Tag)
        frmMain.currentindi = txtIndividual.Text
        frmMain.mothersfatherid = CInt(txtMF.Tag)
        frmMain.AddMothersmothers = True
        frmMain.AddMothersFather = False
        frmMain.AddFathermother = False
        frmMain.AddFatherfather = False
        frmMain.AddMother = False
        frmMain.AddFather = False
        frmMain.AddChildren = False
        frmMain.AddPartner = False

        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub


    ''' <summary>
    ''' Clicking one of the first three column headers selects the matching search field in
    ''' `cboSearch`, with column index equal to combo index. Other columns are ignored.
    ''' </summary>
    Private Sub lstIndividual_ColumnClickedEvent(ByVal source As Object, ByVal e As GLClickEventArgs) Handles lstIndividual.ColumnClickedEvent
        ' The Finally block is empty, so an exception here still propagates.
        Try
            If e.ColumnIndex > -1 AndAlso e.ColumnIndex < 3 Then cboSearch.SelectedIndex = e.ColumnIndex
        Finally
        End Try
    End Sub

    Private Sub pnlFamilyView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFamilyView.Resize
        ' Once the panel is shorter than 613 pixels, it scrolls so that `txtIndividual` is in
        ' view.
        If pnlFamilyView.Height < 613 Then
            pnlFamilyView.ScrollControlIntoView(txtIndividual)
        End If
    End Sub

End Class

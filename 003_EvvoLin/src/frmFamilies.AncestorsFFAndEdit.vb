' The partial form fills the father's father's ancestor boxes down to the fifth generation, passes
' a displayed person's ID to the main form's individual-record menu handler, and handles a person
' dropped onto the father box by checking age and sex and then linking that person as husband to a
' new or existing family record. These parts share form state: each person text box keeps a record
' ID in its Tag, which later lookups and the edit buttons read; iFamilyRecordID(0) holds the
' current family; and frmMain._IndividualRecordID is set just before mnuIndRecord_Activate is
' called. ParentsFF needs txtFF.Tag to be filled first. The drop handler only acts when
' boOnFamilyView is true.
Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
#Region "global vars/object/flags"
#End Region

#Region "Private Variables"
#End Region


    ''' <summary>
    ''' Walks up from the person in txtFF. Each GetParent row goes to a father-side box when its
    ''' Description equals the HUSB tag and to a mother-side box otherwise. Each deeper lookup reads
    ''' the Tag of the box just filled, so it depends on GetParentsName having put the parent's ID
    ''' there. For example, a HUSB row fills txtFFF, and that person's parents then go to txtFFFF or
    ''' txtFFFM.
    ''' </summary>
    Private Sub ParentsFF()

        ' All three datasets are created before the Try, so the Finally block can dispose them
        ' even when the first GetParent call throws before anything is assigned.
        dsParents3 = New DataSet()
        dsParents4 = New DataSet()
        dsParents5 = New DataSet()

        Try
            ' The wait cursor stays on through every nested lookup and is put back to the default
            ' only in Finally.
            Cursor = Cursors.WaitCursor

            dsParents3 = businessDB.tblSpouseToFamilyLink.GetParent(txtFF.Tag, True, True)

            ' No rows means no boxes are touched. If two rows share a description, the later row
            ' overwrites the same box.
            For iParents3 = 0 To dsParents3.Tables(0).Rows.Count - 1

                ' The match is an exact string comparison with the HUSB tag name. Any other
                ' description, including an empty one, takes the mother branch.
                If dsParents3.Tables(0).Rows(iParents3).Item("Description") = Tags.HUSB.ToString Then

                    GetParentsName(dsParents3.Tables(0).Rows(iParents3).Item("Name"), _
                                    dsParents3.Tables(0).Rows(iParents3).Item("ParentID"), _
                                    txtFFF)

                    ' Third generation on the paternal side: the parents of the person just
                    ' written to txtFFF.
                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtFFF.Tag, True, True)

                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1

                        If dsParents4.Tables(0).Rows(iParents4).Item("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4).Item("Name"), _
                                            dsParents4.Tables(0).Rows(iParents4).Item("ParentID"), _
                                            txtFFFF)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFFFF.Tag, True, True)

                            ' This is the fifth and deepest level. Names are only displayed here,
                            ' and no further GetParent call is made.
                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1

                                If dsParents5.Tables(0).Rows(iParents5).Item("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFFFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFFFM)
                                End If

                            Next

                        Else
                            ' A non-husband row at this level fills txtFFFM, and her parents are
                            ' looked up next through its Tag.
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4).Item("Name"), _
                                            dsParents4.Tables(0).Rows(iParents4).Item("ParentID"), _
                                            txtFFFM)
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFFFM.Tag, True, True)

                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5).Item("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFFMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFFMM)
                                End If
                            Next
                        End If
                    Next

                Else

                    ' The mother of the txtFF person goes to txtFFM. Her subtree is filled with
                    ' the same nested pattern as the father's, into the txtFFM* boxes.
                    GetParentsName(dsParents3.Tables(0).Rows(iParents3).Item("Name"), _
                                    dsParents3.Tables(0).Rows(iParents3).Item("ParentID"), _
                                    txtFFM)

                    dsParents4 = businessDB.tblSpouseToFamilyLink.GetParent(txtFFM.Tag, True, True)

                    For iParents4 = 0 To dsParents4.Tables(0).Rows.Count - 1

                        If dsParents4.Tables(0).Rows(iParents4).Item("Description") = Tags.HUSB.ToString Then
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4).Item("Name"), _
                                            dsParents4.Tables(0).Rows(iParents4).Item("ParentID"), _
                                            txtFFMF)

                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFFMF.Tag, True, True)

                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5).Item("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFMFF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFMFM)
                                End If
                            Next
                        Else
                            GetParentsName(dsParents4.Tables(0).Rows(iParents4).Item("Name"), _
                                            dsParents4.Tables(0).Rows(iParents4).Item("ParentID"), _
                                            txtFFMM)
                            dsParents5 = businessDB.tblSpouseToFamilyLink.GetParent(txtFFMM.Tag, True, True)

                            For iParents5 = 0 To dsParents5.Tables(0).Rows.Count - 1
                                If dsParents5.Tables(0).Rows(iParents5).Item("Description") = Tags.HUSB.ToString Then
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFMMF)
                                Else
                                    GetParentsName(dsParents5.Tables(0).Rows(iParents5).Item("Name"), _
                                                    dsParents5.Tables(0).Rows(iParents5).Item("ParentID"), _
                                                    txtFFMMM)
                                End If
                            Next
                        End If
                    Next
                End If

            Next
        Catch ex As Exception
            ' The exception is logged and not rethrown. Boxes filled before the failure keep their
            ' values.
            ErrorLog.Log(ex)
        Finally
            ' The datasets are disposed in reverse order of creation, whether the lookups finished
            ' or failed.
            dsParents5.Dispose()
            dsParents4.Dispose()
            dsParents3.Dispose()
            Cursor = Cursors.Default
        End Try

    End Sub


#Region "Method - Popup Relation Menu"

    ''' <summary>
    ''' Every edit button follows the same two steps: it copies the shown person's Tag into
    ''' frmMain._IndividualRecordID, then calls the main form's record menu handler with this
    ''' click's sender and arguments.
    ''' </summary>
    Private Sub btnEditIndividual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditIndividual.Click
        frmMain._IndividualRecordID = txtIndividual.Tag
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub

    Private Sub btnEditFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFF.Click
        frmMain._IndividualRecordID = txtFF.Tag
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        frmMain._IndividualRecordID = txtF.Tag
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    Private Sub btnEditFM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFM.Click
        frmMain._IndividualRecordID = txtFM.Tag
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    Private Sub btnEditMF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditMF.Click
        frmMain._IndividualRecordID = txtMF.Tag
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    Private Sub btnEditMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditMM.Click
        frmMain._IndividualRecordID = txtMM.Tag
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    Private Sub btnEditM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditM.Click
        frmMain._IndividualRecordID = txtM.Tag
        frmMain.mnuIndRecord_Activate(sender, e)
    End Sub
    ''' <summary>
    ''' The partner's ID is read from the first subitem of the first selected row. An empty ID or no
    ''' selection gives the same "select on list" message.
    ''' </summary>
    Private Sub btnEditPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPartner.Click

        If lstPartner.SelectedItems.Count > 0 Then
            ' Because this line is only reached when Count is above zero, indexing
            ' SelectedItems(0) is safe even though And evaluates both operands.
            If lstPartner.SelectedItems.Count >= 1 And _
                    lstPartner.SelectedItems(0).subitems(0).text <> "" Then
                frmMain._IndividualRecordID = lstPartner.SelectedItems(0).subitems(0).text
                frmMain.mnuIndRecord_Activate(sender, e)
            Else
                MsgBox(stSelectOnList & " " & lblPartner.Text.Trim, MsgBoxStyle.Information)
            End If
        Else
            MsgBox(stSelectOnList & " " & lblPartner.Text.Trim, MsgBoxStyle.Information)
        End If

    End Sub
    Private Sub btnEditChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditChildren.Click
        ' Exactly one child must be selected. Selecting several children shows the message instead
        ' of picking the first.
        If lstChildren.SelectedItems.Count = 1 Then
            frmMain._IndividualRecordID = lstChildren.SelectedItems(0).subitems(0).text
            frmMain.mnuIndRecord_Activate(sender, e)
        Else
            MsgBox(stSelectOnList & " " & lblChildren.Text.Trim, MsgBoxStyle.Information)
        End If
    End Sub
#End Region


    ''' <summary>
    ''' The dragged data is read as plain text and used as the individual's record ID. Nothing
    ''' happens unless the form is in family view, and a current individual must be shown. All
    ''' prompts allow the user to stop before any link is written.
    ''' </summary>
    Private Sub txtF_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtF.DragDrop

        Dim iAge As Short
        Dim iTempAge As Short
        Dim frm As frmParentsLink

        Try

            If boOnFamilyView Then
                If txtIndividual.Text.Trim <> "" Then
                    ' The age of the dragged person is fetched once and compared with both
                    ' configurable limits below.
                    iAge = businessDB.tblIndividualRecords.GetAge(e.Data.GetData(DataFormats.Text.Trim))

                    '---------------- Should Check Restriction
                    If CBool(appSettings.validation("Person_Not_Have_ChildrenB4")) Then
                        ' If the minimum-age setting is 15 and the dropped person is 12, then 15 >
                        ' 12 and the user is asked. Answering Yes continues anyway.
                        iTempAge = appSettings.validation("Not_Have_ChildrenB4")
                        If iTempAge > iAge Then
                            If MsgBox(businessDB.tblPersonalName.selName(e.Data.GetData(DataFormats.Text.Trim)) & " cannot have children before the age of " & _
                                 CStr(iTempAge) & "  " & stWantToContinue, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If

                    If CBool(appSettings.validation("Person_Not_Have_ChildrenAfter")) Then
                        iTempAge = appSettings.validation("Not_Have_ChildrenAfter")
                        ' If the maximum-age setting is 70 and the person is 75, the prompt
                        ' appears. An age equal to the limit passes.
                        If iAge > iTempAge Then
                            If MsgBox(businessDB.tblPersonalName.selName(e.Data.GetData(DataFormats.Text.Trim)) & " cannot have children after the age of " & _
                                CStr(iTempAge) & "  " & stWantToContinue, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                    '----------------
                    If LookIndiOnFam(e.Data.GetData(DataFormats.Text.Trim)) = True Then
                        ' A person already on this family is rejected outright, with no option to
                        ' continue.
                        MsgBox(stAlreadyExist, MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    stSex = GetSex(e.Data.GetData(DataFormats.Text.Trim))
                    ' Only a sex value that reads FEMALE in any letter case triggers the warning.
                    ' Any other value passes without a prompt.
                    If UCase(stSex) = "FEMALE" Then
                        If MsgBox(stWrongSex, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    ' When the father box is empty, the person is placed there directly. When it
                    ' is already filled, the link dialog is used instead.
                    If txtF.Text.Trim = "" Then
                        Call GetPersonName(e.Data.GetData(DataFormats.Text.Trim), txtF, btnAddF, btnEditF, btnDisF)


                        ' If the mother box is empty and the new father has partners, the user may
                        ' choose one. The code then reads boCancel, iFamID and iSpouseID, which it
                        ' expects ShowPartners to have set.
                        If txtM.Text.Trim = "" And CheckPartner(txtF.Tag) = True Then
                            ShowPartners(txtF, lblFather.Text)
                            If boCancel = True Then
                                ' On cancel, the father box and its buttons are reset using the
                                ' dropped ID, and nothing is linked.
                                SetObjectsDefault(e.Data.GetData(DataFormats.Text.Trim), txtF, btnAddF, btnEditF, btnDisF)
                                Exit Sub
                            End If
                            Parents2(txtF)
                            ' A nonzero iFamID means an existing family was chosen. Its spouse
                            ' fills the mother box and that family is reused. Otherwise a new
                            ' family is created with the father as HUSB.
                            If iFamID <> 0 Then
                                GetPersonName(iSpouseID, txtM, btnAddM, btnEditM, btnDisM)
                                Parents2(txtM)
                                iFamilyRecordID(0) = iFamID
                            Else
                                tblFamilyRecords = New businessInfo.tblFamilyRecords
                                iFamilyRecordID(0) = businessDB.tblFamilyRecords.add(False)
                                businessDB.tblSpouseToFamilyLink.AddParent(txtF.Tag, Tags.HUSB, iFamilyRecordID(0))
                            End If
                            ' The child link uses stLinkageType here, while the branch below
                            ' always links with "Birth".
                            businessDB.tblChildToFamilyLink.AddChild(txtIndividual.Tag, iFamilyRecordID(0), stLinkageType)
                            businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(0), txtIndividual.Tag)

                        Else
                            ' If CheckPartner returns a non-empty string for the existing mother
                            ' and the new father, the user must confirm. Answering No resets the
                            ' father box.
                            If txtM.Text.Trim <> "" And CheckPartner(txtM.Tag, txtF.Tag) <> "" Then
                                If MsgBox(stConnectedPersons, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No Then
                                    SetObjectsDefault(e.Data.GetData(DataFormats.Text.Trim), txtF, btnAddF, btnEditF, btnDisF)
                                    Exit Sub
                                End If
                            End If
                            Parents2(txtF)
                            ' A zero family ID means no family exists yet. The family is created,
                            ' the child is linked, the father is added as HUSB and the family is
                            ' marked as the child's default, in that order. Otherwise only the
                            ' father is added to the existing family.
                            If iFamilyRecordID(0) = 0 Then
                                tblFamilyRecords = New businessInfo.tblFamilyRecords
                                iFamilyRecordID(0) = businessDB.tblFamilyRecords.add(False)
                                businessDB.tblChildToFamilyLink.AddChild(txtIndividual.Tag, iFamilyRecordID(0), "Birth")
                                businessDB.tblSpouseToFamilyLink.AddParent(txtF.Tag, Tags.HUSB, iFamilyRecordID(0))
                                businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(0), txtIndividual.Tag)
                            Else
                                businessDB.tblSpouseToFamilyLink.AddParent(txtF.Tag, Tags.HUSB, iFamilyRecordID(0))
                            End If
                        End If
                    ElseIf txtF.Text.Trim <> "" Then
                        ' With a father already shown, the choice is left to frmParentsLink, which
                        ' gets this form as a back reference and runs modally. It is disposed
                        ' after it closes, and focus goes back to the father box.
                        frm = New frmParentsLink(txtIndividual, e.Data.GetData(DataFormats.Text.Trim), 0, 0)
                        frm.frmFamilies = Me
                        frm.ShowDialog()
                        frm.Dispose()
                        Call txtF.Focus()
                    End If
                Else
                    ' Parents cannot be added until a current individual is on the form.
                    MsgBox(lblCurrentIndividual.Text.Trim & " " & stMustHave, MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Finally also runs after every Exit Sub inside the Try, so the lists are refreshed
            ' even when the user cancels a prompt.
            If (boOnFamilyView = True) Then
                Call lstRefresh()
            End If
        End Try

    End Sub

End Class

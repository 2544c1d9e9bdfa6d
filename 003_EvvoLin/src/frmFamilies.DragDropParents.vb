' Handles drops of a person ID onto three parent slots of frmFamilies: the current individual's
' mother (txtM), the father's father (txtFF) and the father's mother (txtFM). Each handler runs
' the same steps. It checks the dropped person's age against the optional child-bearing limits in
' appSettings.validation, refuses a person already on the family, and warns on a sex mismatch. It
' then either fills the empty slot and creates or reuses a family record, or opens frmParentsLink
' when the slot is already filled. iFamilyRecordID(0) holds the current individual's parent family
' and iFamilyRecordID(1) the father's parent family. boCancel, iFamID and iSpouseID carry the
' partner choice, and nothing happens unless boOnFamilyView is True.
Imports EvvoLin.businessDB
Imports EvvoLin.businessInfo
Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mother slot handler. The drag payload is text holding a person ID, converted again by each
    ''' CInt(e.Data.GetData(...)) call. The mother is joined as WIFE to the family in
    ''' iFamilyRecordID(0), whose child is the current individual (txtIndividual.Tag).
    ''' </summary>
    Private Sub txtM_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtM.DragDrop
        'txtM_Mother
        Dim iAge As Short
        Dim iMinagePers As Short = 0
        iAge = 0

        Try

            If boOnFamilyView = True Then
                If txtIndividual.Text.Trim <> "" Then
                    ' This age drives both range checks below. An age of 0 fails any positive
                    ' minimum and can never exceed a maximum.
                    iAge = businessDB.tblIndividualRecords.GetAge(CInt(e.Data.GetData(DataFormats.Text.Trim)))
                    'Need to look what is the minimal age to have a son/daughter
                    If CBool(appSettings.validation("Person_Not_Have_ChildrenB4")) = True Then
                        ' The comparison is strict: with Not_Have_ChildrenB4 = 14, an age of 12
                        ' prompts and an age of 14 passes. Answering No aborts before any link is
                        ' written, and Yes carries on.
                        iMinagePers = CShort(appSettings.validation("Not_Have_ChildrenB4"))
                        If iMinagePers > iAge Then
                            If MsgBox(businessDB.tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim))) & " cannot have children before the age of " & CStr(iMinagePers) & "  " & stWantToContinue, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                    If CBool(appSettings.validation("Person_Not_Have_ChildrenAfter")) = True Then
                        ' The same variable now holds the upper limit: with Not_Have_ChildrenAfter
                        ' = 60, an age of 65 prompts and 60 passes. Each setting is switched on
                        ' independently, so either, both or neither check may run.
                        iMinagePers = CShort(appSettings.validation("Not_Have_ChildrenAfter"))
                        If iAge > iMinagePers Then
                            If MsgBox(businessDB.tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim))) & " cannot have children after the age of " & CStr(iMinagePers) & "  " & stWantToContinue, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If

                    ' Unlike the age and sex checks, which the user can override, a person
                    ' reported by LookIndiOnFam is refused outright.
                    If LookIndiOnFam(CInt(e.Data.GetData(DataFormats.Text.Trim))) = True Then
                        MsgBox(stAlreadyExist, MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    'after being in this codition we need also to check if the individual to be selected is a 
                    'Mother (female)
                    stSex = GetSex(CInt(e.Data.GetData(DataFormats.Text.Trim)))
                    ' Only MALE in any letter case triggers the warning, so an empty or other
                    ' stored value passes silently. stSex is a form field overwritten on every
                    ' drop.
                    If UCase(stSex) = "MALE" Then
                        If MsgBox(stWrongSex, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If

                    ' An empty slot is filled here; an occupied slot is handed to frmParentsLink
                    ' in the Else branch.
                    If txtM.Text.Trim = "" Then
                        ' This must run first, since every step below reads txtM.Tag as the
                        ' mother's ID.
                        GetPersonName(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtM, btnAddM, btnEditM, btnDisM)
                        'spouce not selected and father selected
                        If txtF.Text.Trim = "" And CheckPartner(CInt(txtM.Tag)) = True Then
                            ShowPartners(txtM, lblMother.Text)
                            If boCancel = True Then
                                ' Cancelling resets the slot through SetObjectsDefault before this
                                ' handler has written any family or link record.
                                SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtM, btnAddM, btnEditM, btnDisM)
                                Exit Sub
                            Else
                                Parents2(txtM)

                                ' A nonzero iFamID reuses an existing family: the spouse iSpouseID
                                ' fills the father slot and that family becomes slot 0 without
                                ' creating a new record.
                                If iFamID <> 0 Then
                                    GetPersonName(iSpouseID, txtF, btnAddF, btnEditF, btnDisF)
                                    Parents2(txtF)
                                    iFamilyRecordID(0) = iFamID

                                Else

                                    ' With no family chosen, a new family record is added with
                                    ' only the mother, as WIFE, and the father slot stays empty.
                                    tblFamilyRecords = New businessInfo.tblFamilyRecords()
                                    iFamilyRecordID(0) = businessDB.tblFamilyRecords.add(False)
                                    businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtM.Tag), Tags.WIFE, iFamilyRecordID(0))
                                End If
                                ' Both paths then attach the current individual as a child with
                                ' stLinkageType and call updateDefault with True for that family
                                ' and individual.
                                businessDB.tblChildToFamilyLink.AddChild(CInt(txtIndividual.Tag), iFamilyRecordID(0), stLinkageType)
                                businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(0), CInt(txtIndividual.Tag))
                            End If

                        Else

                            ' When a father is shown, a non-empty string from the two-argument
                            ' CheckPartner marks the pair as already connected. No resets the
                            ' mother slot; Yes goes on to link her.
                            If txtF.Text.Trim <> "" And Not CheckPartner(CInt(txtF.Tag), CInt(txtM.Tag)) = "" Then
                                If MsgBox(stConnectedPersons, MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
                                    SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtM, btnAddM, btnEditM, btnDisM)
                                    Exit Sub
                                End If
                            End If
                            Parents2(txtM)

                            ' A zero in slot 0 means no parent family exists yet. It is created
                            ' with the current individual as a child, the mother as WIFE and an
                            ' updateDefault call. This path uses the fixed linkage Birth, not
                            ' stLinkageType.
                            If iFamilyRecordID(0) = 0 Then
                                tblFamilyRecords = New businessInfo.tblFamilyRecords()
                                iFamilyRecordID(0) = businessDB.tblFamilyRecords.add(False)

                                businessDB.tblChildToFamilyLink.AddChild(CInt(txtIndividual.Tag), iFamilyRecordID(0), "Birth")
                                businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtM.Tag), Tags.WIFE, iFamilyRecordID(0))
                                businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(0), CInt(txtIndividual.Tag))
                            Else
                                ' An existing slot 0 family only gains the mother's WIFE link; the
                                ' child link is not added again.
                                businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtM.Tag), Tags.WIFE, iFamilyRecordID(0))
                            End If

                        End If
                    Else

                        If txtM.Text.Trim <> "" Then
                            'since the individuals are different we ask the person to put the link right
                            Dim frm As New frmParentsLink(txtIndividual, 0, CInt(e.Data.GetData(DataFormats.Text.Trim)), 0)
                            frm.frmFamilies = CType(Me, frmFamilies)
                            frm.ShowDialog()
                            frm.Dispose()
                            txtM.Focus()
                        End If
                    End If

                Else
                    ' Without a current individual there is no child to attach a mother to, so
                    ' only a message is shown.
                    MsgBox(lblCurrentIndividual.Text.Trim & " " & stMustHave, MsgBoxStyle.Information)
                End If

            End If
        Catch ex As Exception
            ' Any exception is logged and not rethrown, so the drop ends silently for the user.
            ErrorLog.Log(ex)
        Finally
            ' Finally also runs after each Exit Sub, so the list refreshes after aborts and
            ' cancels as well as after successful links.
            If boOnFamilyView = True Then
                lstRefresh()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Father's-father handler. It runs the mother slot's checks but needs txtF filled, warns on
    ''' FEMALE and joins the dropped person as HUSB. It works on iFamilyRecordID(1), whose child is
    ''' the father (txtF.Tag), not the current individual.
    ''' </summary>
    Private Sub txtFF_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFF.DragDrop
        'txtFF_FatherofFather
        Dim iPersonAge As Short
        Dim iMinAgePers As Short = 0

        Try
            If boOnFamilyView = True Then
                If txtF.Text.Trim <> "" Then
                    'here the process will be the follow: 1)curnt ind. must have Fa/Mo but is not mandatory so.. start
                    ' to check with the current individual if have father
                    iPersonAge = businessDB.tblIndividualRecords.GetAge(CInt(e.Data.GetData(DataFormats.Text.Trim)))
                    If CBool(appSettings.validation("Person_Not_Have_ChildrenB4")) = True Then
                        iMinAgePers = CShort(appSettings.validation("Not_Have_ChildrenB4"))
                        If iMinAgePers > iPersonAge Then
                            If MsgBox(businessDB.tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim))) & " cannot have children before the age of " & CStr(iMinAgePers) & "  " & stWantToContinue, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                    If CBool(appSettings.validation("Person_Not_Have_ChildrenAfter")) = True Then
                        iMinAgePers = CShort(appSettings.validation("Not_Have_ChildrenAfter"))
                        If iPersonAge > iMinAgePers Then
                            If MsgBox(businessDB.tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim))) & " cannot have children after the age of " & CStr(iMinAgePers) & "  " & stWantToContinue, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If

                    ' A person already present is refused with no option to continue.
                    If LookIndiOnFam(CInt(e.Data.GetData(DataFormats.Text.Trim))) = True Then
                        MsgBox(stAlreadyExist, MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    'after being in this codition we need also to check if the individual to be selected is a 
                    'father (male)
                    stSex = GetSex(CInt(e.Data.GetData(DataFormats.Text.Trim)))
                    ' Only FEMALE in any letter case warns; any other value passes.
                    If UCase(stSex) = "FEMALE" Then
                        If MsgBox(stWrongSex, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If

                    If txtFF.Text.Trim = "" Then
                        ' txtFF.Tag holds the grandfather's ID from here on, for the partner and
                        ' link calls below.
                        GetPersonName(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtFF, btnAddFF, btnEditFF, btnDisFF)
                        'spouce not selected and father selected
                        If txtFM.Text.Trim = "" And CheckPartner(CInt(txtFF.Tag)) = True Then
                            ShowPartners(txtFF, lblFFather.Text)
                            If boCancel = True Then
                                SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtFF, btnAddFF, btnEditFF, btnDisFF)
                                Exit Sub
                            Else
                                ParentsFF()

                                If iFamID <> 0 Then
                                    GetPersonName(iSpouseID, txtFM, btnAddFM, btnEditFM, btnDisFM)
                                    ParentsFM()
                                    iFamilyRecordID(1) = iFamID
                                Else

                                    tblFamilyRecords = New businessInfo.tblFamilyRecords()
                                    iFamilyRecordID(1) = businessDB.tblFamilyRecords.add(False)
                                    businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtFF.Tag), Tags.HUSB, iFamilyRecordID(1))
                                End If

                                ' The father, not the current individual, is attached as the child
                                ' of the grandparents' family.
                                businessDB.tblChildToFamilyLink.AddChild(CInt(txtF.Tag), iFamilyRecordID(1), stLinkageType)
                                businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(1), CInt(txtF.Tag))
                            End If

                        Else

                            ' With a grandmother already shown, a non-empty CheckPartner result
                            ' asks before linking a pair that is already connected.
                            If txtFM.Text.Trim <> "" And Not CheckPartner(CInt(txtFM.Tag), CInt(txtFF.Tag)) = "" Then
                                If MsgBox(stConnectedPersons, MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
                                    SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtFF, btnAddFF, btnEditFF, btnDisFF)
                                    Exit Sub
                                End If
                            End If
                            ParentsFF()
                            ' An empty slot 1 gets a new family with the father as Birth child and
                            ' the grandfather as HUSB. Otherwise only the HUSB link is added to
                            ' the existing family.
                            If iFamilyRecordID(1) = 0 Then
                                tblFamilyRecords = New businessInfo.tblFamilyRecords()
                                iFamilyRecordID(1) = businessDB.tblFamilyRecords.add(False)
                                businessDB.tblChildToFamilyLink.AddChild(CInt(txtF.Tag), iFamilyRecordID(1), "Birth")
                                businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtFF.Tag), Tags.HUSB, iFamilyRecordID(1))
                                businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(1), CInt(txtF.Tag))
                            Else
                                businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtFF.Tag), Tags.HUSB, iFamilyRecordID(1))
                            End If
                        End If
                    Else
                        'since the individuals are different we ask the person to put the link right
                        If txtFF.Text.Trim <> "" Then
                            ' The dropped ID goes in the second argument, with txtF as the box
                            ' passed first.
                            Dim frm As New frmParentsLink(txtF, CInt(e.Data.GetData(DataFormats.Text.Trim)), 0, 0)
                            frm.frmFamilies = CType(Me, frmFamilies)
                            frm.ShowDialog()
                            frm.Dispose()
                            txtFF.Focus()
                        End If
                    End If

                Else
                    ' The father label is shown because the father slot must be filled before his
                    ' parents can be set.
                    MsgBox(lblFather.Text.Trim & " " & stMustHave, MsgBoxStyle.Information)
                End If

            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If boOnFamilyView = True Then
                lstRefresh()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Father's-mother handler, the mirror of txtFF with the roles swapped. It requires txtF, warns
    ''' on MALE, joins as WIFE into iFamilyRecordID(1) and pairs with txtFF through ParentsFF.
    ''' </summary>
    Private Sub txtFM_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFM.DragDrop
        'txtFM_MotherofFather
        Dim iAge As Short = 0
        Dim iMinagePers As Short = 0

        Try
            If boOnFamilyView = True Then
                If txtF.Text.Trim <> "" Then
                    iAge = businessDB.tblIndividualRecords.GetAge(CInt(e.Data.GetData(DataFormats.Text.Trim)))
                    'Need to look what is the minimal age to have a son/daughter
                    If CBool(appSettings.validation("Person_Not_Have_ChildrenB4")) = True Then
                        iMinagePers = CShort(appSettings.validation("Not_Have_ChildrenB4"))
                        ' Strict before-age test: a minimum of 14 prompts at age 13 but not at 14.
                        If iMinagePers > iAge Then
                            If MsgBox(businessDB.tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim))) & " cannot have children before the age of " & CStr(iMinagePers) & "  " & stWantToContinue, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                    If CBool(appSettings.validation("Person_Not_Have_ChildrenAfter")) = True Then
                        iMinagePers = CShort(appSettings.validation("Not_Have_ChildrenAfter"))
                        ' Strict after-age test: a maximum of 60 prompts at 61 but not at 60.
                        If iAge > iMinagePers Then
                            If MsgBox(businessDB.tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim))) & " cannot have children after the age of " & CStr(iMinagePers) & "  " & stWantToContinue, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If

                    ' Refused outright, as in the other slots.
                    If LookIndiOnFam(CInt(e.Data.GetData(DataFormats.Text.Trim))) = True Then
                        MsgBox(stAlreadyExist, MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    'after being in this codition we need also to check if the individual to be selected is a 
                    'Mother (female)
                    stSex = GetSex(CInt(e.Data.GetData(DataFormats.Text.Trim)))
                    ' Only MALE in any letter case warns; any other value passes.
                    If UCase(stSex) = "MALE" Then
                        If MsgBox(stWrongSex, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If

                    If txtFM.Text.Trim = "" Then
                        GetPersonName(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtFM, btnAddFM, btnEditFM, btnDisFM)
                        'spouce not selected and father selected
                        If txtFF.Text.Trim = "" And CheckPartner(CInt(txtFM.Tag)) = True Then
                            ShowPartners(txtFM, lblFMother.Text)
                            If boCancel = True Then
                                ' The cancelled fill is reset before any family record is written
                                ' by this handler.
                                SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtFM, btnAddFM, btnEditFM, btnDisFM)
                                Exit Sub
                            Else
                                ParentsFM()

                                If iFamID <> 0 Then
                                    GetPersonName(iSpouseID, txtFF, btnAddFF, btnEditFF, btnDisFF)
                                    ParentsFF()
                                    iFamilyRecordID(1) = iFamID
                                Else

                                    tblFamilyRecords = New businessInfo.tblFamilyRecords()
                                    iFamilyRecordID(1) = businessDB.tblFamilyRecords.add(False)
                                    businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtFM.Tag), Tags.WIFE, iFamilyRecordID(1))
                                End If

                                ' The father becomes the child of the chosen or new family, linked
                                ' with stLinkageType.
                                businessDB.tblChildToFamilyLink.AddChild(CInt(txtF.Tag), iFamilyRecordID(1), stLinkageType)
                                businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(1), CInt(txtF.Tag))
                            End If

                        Else

                            ' With a grandfather shown, a non-empty CheckPartner result asks
                            ' before linking a connected pair. No resets only the grandmother
                            ' slot.
                            If txtFF.Text.Trim <> "" And Not CheckPartner(CInt(txtFF.Tag), CInt(txtFM.Tag)) = "" Then
                                If MsgBox(stConnectedPersons, MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
                                    SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim)), txtFM, btnAddFM, btnEditFM, btnDisFM)
                                    Exit Sub
                                End If
                            End If
                            ParentsFM()

                            ' An empty slot 1 gets a new family with the father as Birth child and
                            ' the grandmother as WIFE. Otherwise only her WIFE link is added.
                            If iFamilyRecordID(1) = 0 Then
                                tblFamilyRecords = New businessInfo.tblFamilyRecords()
                                iFamilyRecordID(1) = businessDB.tblFamilyRecords.add(False)
                                businessDB.tblChildToFamilyLink.AddChild(CInt(txtF.Tag), iFamilyRecordID(1), "Birth")
                                businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtFM.Tag), Tags.WIFE, iFamilyRecordID(1))
                                businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(1), CInt(txtF.Tag))
                            Else
                                businessDB.tblSpouseToFamilyLink.AddParent(CInt(txtFM.Tag), Tags.WIFE, iFamilyRecordID(1))
                            End If
                        End If
                    Else
                        'since the individuals are different we ask the person to put the link right
                        If txtFM.Text.Trim <> "" Then
                            ' The dropped ID goes in the third argument here, matching the mother
                            ' slot's use.
                            Dim frm As New frmParentsLink(txtF, 0, CInt(e.Data.GetData(DataFormats.Text.Trim)), 0)
                            frm.frmFamilies = CType(Me, frmFamilies)
                            frm.ShowDialog()
                            frm.Dispose()
                            txtFM.Focus()
                        End If
                    End If

                Else
                    ' The father label is shown because the grandparents attach to the father.
                    MsgBox(lblFather.Text.Trim & " " & stMustHave, MsgBoxStyle.Information)
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' This refresh runs on every exit path once the family view is active.
            If boOnFamilyView = True Then
                lstRefresh()
            End If
        End Try
    End Sub

End Class

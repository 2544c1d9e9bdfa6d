' Loads a chosen person into the family form and fills in two generations of ancestors.
' Double-clicks on the individual, partner or children lists, or on a text box with a nonzero Tag,
' pass a record ID and a display name to Parents1. Parents1 stores the ID, resets the controls,
' shows the person, fills the partner and children grids and looks up the person's parents. Each
' parent found is passed to Parents2, which repeats the lookup one generation up on that side.
' Family record IDs go into iFamilyRecordID slots 0, 1 and 2 for the person, the father and the
' mother, and Parents1 then enables Add buttons by which name boxes are still empty.
Imports GlacialComponents.Controls

Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

#Region "UI"

    ''' <summary>
    ''' One handler serves all three lists, so the branch on the sender's name decides which columns
    ''' hold the display name.
    ''' </summary>
    Private Sub lstIndividual_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndividual.DoubleClick, lstChildren.DoubleClick, lstPartner.DoubleClick
        Try
            Me.Cursor = Cursors.WaitCursor
            ' sender is typed Object, so selecteditems, name, tag and subitems are resolved late,
            ' at run time. A control without them throws, and the Catch logs the error. With zero
            ' or several rows selected, nothing is loaded.
            If sender.selecteditems.count = 1 Then
                If sender.name = "lstIndividual" Then
                    ' For the individual list, the name is the text of columns 1 and 2 joined by
                    ' one space. The partner and children lists below use column 2 alone.
                    Parents1(sender.selecteditems(0).tag, sender.SelectedItems(0).subitems(1).text & " " & sender.SelectedItems(0).subitems(2).text)
                Else
                    ' A partner or child row whose Tag is 0 carries no record to open, so it is
                    ' ignored.
                    If Not sender.selecteditems(0).tag = 0 Then
                        Parents1(sender.selecteditems(0).tag, sender.SelectedItems(0).subitems(2).text)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' There is no Handles clause, so this runs only for controls attached to it with AddHandler.
    ''' It expects the Tag to hold a record ID and the Text to hold the name to show.
    ''' </summary>
    Private Sub txt_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not sender.tag = 0 Then
            Parents1(CInt(sender.tag), CStr(sender.text))
        End If
    End Sub
#End Region

    ''' <summary>
    ''' stName is optional; when it is blank, the name is looked up from the ID. Nearly every step
    ''' is inside the Try, so a failure partway through is logged and leaves the form only partly
    ''' filled.
    ''' </summary>
    Sub Parents1(ByVal iID As Integer, Optional ByVal stName As String = "")
        Dim rsFT As New DataSet
        Dim iRow As Integer
        Try
            ' The ID is stored before InitializeControl so that the reset and later steps work on
            ' the new person.
            _IndividualRecordID = iID
            InitializeControl()

            ' VB's Trim treats Nothing as an empty string, so a null, empty or all-space name all
            ' fall back to the database lookup.
            If Trim(stName) <> "" Then
                txtIndividual.Text = stName
            Else
                txtIndividual.Text = businessDB.tblPersonalName.selName(iID)
            End If

            Me.Cursor = Cursors.WaitCursor
            ' The Tag carries the record ID. Parents2 reads the father and mother boxes' Tags the
            ' same way to find the next generation.
            txtIndividual.Tag = iID

            dtAdd(CInt(txtIndividual.Tag))

            ' ID 0 means no person is loaded, so the Add and Edit buttons keep the state the reset
            ' gave them.
            If iID <> 0 Then
                btnAddIndividual.Enabled = False
                btnEditIndividual.Enabled = True
            End If
            ' Each Get call runs just before the FillGridToDT call for its own list. The button
            ' checks below therefore see the freshly filled item counts.
            GetPartner(iID)
            FillGridToDT(lstPartner)

            GetChildren(iID)
            FillGridToDT(lstChildren)

            If lstPartner.Items.Count > 0 Then
                btnEditPartner.Enabled = True
                btnDisPartner.Enabled = True
            End If

            If lstChildren.Items.Count > 0 Then
                btnEditChildren.Enabled = True
                btnDisChildren.Enabled = True
            End If


            ' Only row 0 supplies the family record ID and the linkage type, and both parent
            ' labels get that same type.
            rsFT = businessDB.tblSpouseToFamilyLink.GetParent(CStr(iID), True, True)
            If rsFT.Tables(0).Rows.Count <> 0 Then
                iFamilyRecordID(0) = CInt(rsFT.Tables(0).Rows(0).Item("FamilyRecordID"))
                LabelLinkageType(CStr(rsFT.Tables(0).Rows(0).Item("LinkageType")), lblFather)
                LabelLinkageType(CStr(rsFT.Tables(0).Rows(0).Item("LinkageType")), lblMother)
                For iRow = 0 To (rsFT.Tables(0).Rows.Count - 1)
                    ' A row counts as the father only when Description equals the enum name of
                    ' Tags.HUSB. Every other description, WIFE included, is treated as the mother.
                    If rsFT.Tables(0).Rows(iRow).Item("Description") = (CType(Tags.HUSB, Tags)).ToString Then
                        GetParentsName(CStr(rsFT.Tables(0).Rows(iRow).Item("Name")), CInt(rsFT.Tables(0).Rows(iRow).Item("ParentID")), txtF, btnAddF, btnEditF, btnDisF)
                        ' Called after GetParentsName so that the box passed in already holds this
                        ' parent's details before the grandparent lookup reads its Tag.
                        Parents2(txtF)
                    Else
                        GetParentsName(CStr(rsFT.Tables(0).Rows(iRow).Item("Name")), CInt(rsFT.Tables(0).Rows(iRow).Item("ParentID")), txtM, btnAddM, btnEditM, btnDisM)
                        Parents2(txtM)
                    End If
                Next
            End If

            '---
            '--- Set the fields for adding parents
            '---
            If txtIndividual.Text = "" Then
                ' With no individual name shown, no Add button is changed. If the father box is
                ' empty too, the method returns at once, and Finally still disposes the DataSet
                ' and restores the cursor.
                If txtF.Text = "" Then
                    Exit Sub
                End If
                '--- Means we have to add the whole family
            ElseIf txtF.Text = "" Then
                ' This is the no-father branch, and its buttons depend on the mother and the
                ' maternal grandparents. For example, with mother, MF and MM all empty, Add
                ' partner, Add children, Add mother and Add father are enabled, and all four
                ' grandparent Add buttons are disabled.
                If txtM.Text = "" Then
                    If txtMF.Text = "" Then
                        If txtMM.Text = "" Then
                            btnAdPartner.Enabled = True
                            btnAdChildren.Enabled = True
                            btnAddM.Enabled = True
                            btnAddF.Enabled = True

                            btnAddMF.Enabled = False
                            btnAddMM.Enabled = False
                            btnAddFF.Enabled = False
                            btnAddFM.Enabled = False
                        Else
                            btnAdPartner.Enabled = True
                            btnAdChildren.Enabled = True
                            btnAddM.Enabled = True

                            btnAddMF.Enabled = False
                            btnAddMM.Enabled = True
                            btnAddFF.Enabled = False
                            btnAddFM.Enabled = False
                        End If
                    Else
                        If txtMM.Text = "" Then
                            btnAdPartner.Enabled = True
                            btnAdChildren.Enabled = True
                            btnAddM.Enabled = False

                            btnAddMF.Enabled = False
                            btnAddMM.Enabled = True
                            btnAddFF.Enabled = False
                            btnAddFM.Enabled = False
                        Else
                            btnAdPartner.Enabled = True
                            btnAdChildren.Enabled = True
                            btnAddM.Enabled = True

                            btnAddMF.Enabled = False
                            btnAddMM.Enabled = False
                            btnAddFF.Enabled = False
                            btnAddFM.Enabled = False

                        End If
                    End If
                ElseIf txtMF.Text = "" Then
                    ' Here the mother is known but her father is not. Example: with MM also empty,
                    ' Add MF, Add MM and Add father are enabled, and Add mother is disabled.
                    If txtMM.Text = "" Then
                        btnAdPartner.Enabled = True
                        btnAdChildren.Enabled = True
                        btnAddM.Enabled = False

                        btnAddMF.Enabled = True
                        btnAddMM.Enabled = True
                        btnAddFF.Enabled = False
                        btnAddFM.Enabled = False
                        btnAddF.Enabled = True
                    Else
                        btnAdPartner.Enabled = True
                        btnAdChildren.Enabled = True
                        btnAddM.Enabled = False

                        btnAddMF.Enabled = False
                        btnAddMM.Enabled = False
                        btnAddFF.Enabled = False
                        btnAddFM.Enabled = False
                        btnAddF.Enabled = True
                    End If
                ElseIf txtMM.Text = "" Then
                    ' The father is unknown, and the mother and her father are known, so Add MM is
                    ' the only grandparent button enabled.
                    btnAdPartner.Enabled = True
                    btnAdChildren.Enabled = True
                    btnAddM.Enabled = False

                    btnAddMF.Enabled = False
                    btnAddMM.Enabled = True
                    btnAddFF.Enabled = False
                    btnAddFM.Enabled = False
                    btnAddF.Enabled = True
                Else
                    btnAdPartner.Enabled = True
                    btnAdChildren.Enabled = True
                    btnAddM.Enabled = False

                    btnAddMF.Enabled = False
                    btnAddMM.Enabled = False
                    btnAddFF.Enabled = False
                    btnAddFM.Enabled = False
                    btnAddF.Enabled = True
                End If
            ElseIf txtM.Text = "" Then 'means no Mother
                ' The father is known and the mother is not. With both maternal grandparents also
                ' empty, Add mother is enabled, Add father is disabled, and the paternal
                ' grandparent buttons follow the nested checks below.
                If txtMF.Text = "" Then
                    If txtMM.Text = "" Then
                        btnAdPartner.Enabled = True
                        btnAdChildren.Enabled = True
                        btnAddM.Enabled = True
                        btnAddF.Enabled = False

                        btnAddMF.Enabled = False
                        btnAddMM.Enabled = False
                        btnAddFF.Enabled = False
                        btnAddFM.Enabled = False

                        ' Each paternal grandparent's Add button is enabled exactly when its own
                        ' box is empty. For example, FF filled and FM empty gives Add FM on and
                        ' Add FF off. The same four-way check recurs in the later branches.
                        If txtFF.Text = "" Then
                            If txtFM.Text = "" Then
                                btnAddFM.Enabled = True
                                btnAddFF.Enabled = True
                            Else
                                btnAddFM.Enabled = False
                                btnAddFF.Enabled = True
                            End If
                        Else
                            If txtFM.Text = "" Then
                                btnAddFM.Enabled = True
                                btnAddFF.Enabled = False
                            Else
                                btnAddFM.Enabled = False
                                btnAddFF.Enabled = False
                            End If
                        End If
                    Else
                        btnAdPartner.Enabled = True
                        btnAdChildren.Enabled = True
                        btnAddM.Enabled = True

                        btnAddMF.Enabled = False
                        btnAddMM.Enabled = True
                        btnAddFF.Enabled = False
                        btnAddFM.Enabled = False
                    End If
                Else
                    If txtMM.Text = "" Then
                        btnAdPartner.Enabled = True
                        btnAdChildren.Enabled = True
                        btnAddM.Enabled = False

                        btnAddMF.Enabled = False
                        btnAddMM.Enabled = True
                        btnAddFF.Enabled = False
                        btnAddFM.Enabled = False
                    Else
                        btnAdPartner.Enabled = True
                        btnAdChildren.Enabled = True
                        btnAddM.Enabled = True

                        btnAddMF.Enabled = False
                        btnAddMM.Enabled = False
                        btnAddFF.Enabled = False
                        btnAddFM.Enabled = False
                    End If
                End If
            ElseIf txtMF.Text = "" Then 'Means no Mother's father
                ' Both parents are known and the mother's father is missing. Add MF is enabled in
                ' both sub-branches, and Add MM depends on whether the MM box is empty.
                If txtMM.Text = "" Then
                    btnAdPartner.Enabled = True
                    btnAdChildren.Enabled = True
                    btnAddM.Enabled = False

                    btnAddMF.Enabled = True
                    btnAddMM.Enabled = True
                    btnAddFF.Enabled = False
                    btnAddFM.Enabled = False

                    If txtFF.Text = "" Then
                        If txtFM.Text = "" Then
                            btnAddFM.Enabled = True
                            btnAddFF.Enabled = True
                        Else
                            btnAddFM.Enabled = False
                            btnAddFF.Enabled = True
                        End If
                    Else
                        If txtFM.Text = "" Then
                            btnAddFM.Enabled = True
                            btnAddFF.Enabled = False
                        Else
                            btnAddFM.Enabled = False
                            btnAddFF.Enabled = False
                        End If
                    End If
                Else
                    ' Example: F, M and MM are known, MF is empty, FF is filled and FM is empty.
                    ' Add MF and Add FM end up enabled, and Add M, Add MM and Add FF are disabled.
                    btnAdPartner.Enabled = True
                    btnAdChildren.Enabled = True
                    btnAddM.Enabled = False

                    btnAddMF.Enabled = True
                    btnAddMM.Enabled = False
                    btnAddFF.Enabled = False
                    btnAddFM.Enabled = False
                    If txtFF.Text = "" Then
                        If txtFM.Text = "" Then
                            btnAddFM.Enabled = True
                            btnAddFF.Enabled = True
                        Else
                            btnAddFM.Enabled = False
                            btnAddFF.Enabled = True
                        End If
                    Else
                        If txtFM.Text = "" Then
                            btnAddFM.Enabled = True
                            btnAddFF.Enabled = False
                        Else
                            btnAddFM.Enabled = False
                            btnAddFF.Enabled = False
                        End If
                    End If
                End If
            ElseIf txtMM.Text = "" Then
                ' Both parents and the maternal grandfather are known, so only Add MM stays on for
                ' the mother's side.
                btnAdPartner.Enabled = True
                btnAdChildren.Enabled = True
                btnAddM.Enabled = False

                btnAddMF.Enabled = False
                btnAddMM.Enabled = True
                btnAddFF.Enabled = False
                btnAddFM.Enabled = True
                btnAddF.Enabled = False
                ' The FF and FM settings above are overwritten here, so only these nested checks
                ' decide those two buttons.
                If txtFF.Text = "" Then
                    If txtFM.Text = "" Then
                        btnAddFM.Enabled = True
                        btnAddFF.Enabled = True
                    Else
                        btnAddFM.Enabled = False
                        btnAddFF.Enabled = True
                    End If
                Else
                    If txtFM.Text = "" Then
                        btnAddFM.Enabled = True
                        btnAddFF.Enabled = False
                    Else
                        btnAddFM.Enabled = False
                        btnAddFF.Enabled = False
                    End If
                End If
            Else 'If all people are known
                ' Father, mother and both maternal grandparents are known. Only the paternal
                ' grandparent buttons can still be enabled.
                btnAdPartner.Enabled = True
                btnAdChildren.Enabled = True
                btnAddM.Enabled = False

                btnAddMF.Enabled = False
                btnAddMM.Enabled = False
                btnAddFF.Enabled = False
                btnAddFM.Enabled = False
                btnAddF.Enabled = False
                If txtFF.Text = "" Then
                    If txtFM.Text = "" Then
                        btnAddFM.Enabled = True
                        btnAddFF.Enabled = True
                    Else
                        btnAddFM.Enabled = False
                        btnAddFF.Enabled = True
                    End If
                Else
                    If txtFM.Text = "" Then
                        btnAddFM.Enabled = True
                        btnAddFF.Enabled = False
                    Else
                        btnAddFM.Enabled = False
                        btnAddFF.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' This disposes whichever DataSet rsFT refers to at that point: the GetParent result,
            ' or the initial empty one if the call failed first.
            rsFT.Dispose()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Does for one parent box what Parents1 does for the person. txtF fills the paternal
    ''' grandparent boxes and labels plus iFamilyRecordID(1); any other box is treated as the
    ''' mother, filling the maternal side and iFamilyRecordID(2).
    ''' </summary>
    Private Sub Parents2(ByVal txtBox As TextBox)
        Dim rsFT As New DataSet
        Dim iRow As Integer = 0
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The parent's record ID comes from the box's Tag, so the box must already be filled
            ' before this is called.
            rsFT = businessDB.tblSpouseToFamilyLink.GetParent(CStr(txtBox.Tag), True, True)
            If rsFT.Tables(0).Rows.Count <> 0 Then
                ' As in Parents1, row 0's linkage type is applied to both grandparent labels on
                ' the chosen side.
                If txtBox.Name = "txtF" Then
                    LabelLinkageType(CStr(rsFT.Tables(0).Rows(0).Item("LinkageType")), lblFFather)
                    LabelLinkageType(CStr(rsFT.Tables(0).Rows(0).Item("LinkageType")), lblFMother)
                Else
                    LabelLinkageType(CStr(rsFT.Tables(0).Rows(0).Item("LinkageType")), lblMFather)
                    LabelLinkageType(CStr(rsFT.Tables(0).Rows(0).Item("LinkageType")), lblMMother)
                End If
            End If

            ' An empty result skips the loop, so the grandparent boxes keep whatever state they
            ' had before this call.
            For iRow = 0 To (rsFT.Tables(0).Rows.Count - 1)
                '--- Means F
                If txtBox.Name = "txtF" Then
                    ' This is assigned on every row, so with several rows the last row's family
                    ' record ID is kept.
                    iFamilyRecordID(1) = CInt(rsFT.Tables(0).Rows(iRow).Item("FamilyRecordID"))
                    ' On the father's side, only HUSB and WIFE rows are used. A row with any other
                    ' description is skipped.
                    If rsFT.Tables(0).Rows(iRow).Item("Description") = (CType(Tags.HUSB, Tags)).ToString Then
                        GetParentsName(CStr(rsFT.Tables(0).Rows(iRow).Item("Name")), CInt(rsFT.Tables(0).Rows(iRow).Item("ParentID")), txtFF, btnAddFF, btnEditFF, btnDisFF)
                        ParentsFF()
                    ElseIf rsFT.Tables(0).Rows(iRow).Item("Description") = (CType(Tags.WIFE, Tags)).ToString Then
                        GetParentsName(CStr(rsFT.Tables(0).Rows(iRow).Item("Name")), CInt(rsFT.Tables(0).Rows(iRow).Item("ParentID")), txtFM, btnAddFM, btnEditFM, btnDisFM)
                        ParentsFM()
                    End If
                    '--- Then must be M
                Else
                    ' On the mother's side, every row that is not HUSB fills the maternal
                    ' grandmother box, whatever its description says.
                    iFamilyRecordID(2) = CInt(rsFT.Tables(0).Rows(iRow).Item("FamilyRecordID"))
                    If rsFT.Tables(0).Rows(iRow).Item("Description") = (CType(Tags.HUSB, Tags)).ToString Then
                        GetParentsName(CStr(rsFT.Tables(0).Rows(iRow).Item("Name")), CInt(rsFT.Tables(0).Rows(iRow).Item("ParentID")), txtMF, btnAddMF, btnEditMF, btnDisMF)
                        ParentsMF()
                    Else
                        GetParentsName(CStr(rsFT.Tables(0).Rows(iRow).Item("Name")), CInt(rsFT.Tables(0).Rows(iRow).Item("ParentID")), txtMM, btnAddMM, btnEditMM, btnDisMM)
                        ParentsMM()
                    End If
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Finally resets to the default cursor, including when this is called from inside
            ' Parents1's loop.
            rsFT.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

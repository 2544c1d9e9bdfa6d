' Form drag-and-drop handlers that turn a dropped individual ID into family links in the database.
' txtMF and txtMM take a parent for the person in txtM, lstPartner takes a partner for
' txtIndividual, and lstChildren takes a child for txtIndividual. Each handler checks the
' configured parenting ages where they apply, rejects people already on the family, and warns
' about unexpected sexes. It then reuses or creates a family record through tblFamilyRecords,
' tblSpouseToFamilyLink and tblChildToFamilyLink. The handlers share form state that dialogs fill
' in (boCancel, iFamID, iSpouseID, stLinkageType and iFamilyRecordID(2)), and each one ends by
' calling lstRefresh when boOnFamilyView is set.
Imports EvvoLin.businessDB

Partial Public Class frmFamilies
	Inherits System.Windows.Forms.Form

#Region "                             Form Control / Drag/Drop Events"

	''' <summary>
	''' Handles a person dropped on txtMF, who becomes a HUSB parent in the family where txtM is a
	''' child. It only acts in family view and only when txtM already holds someone.
	''' </summary>
	Private Sub txtMF_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtMF.DragDrop
		Dim iAgeParent As Short
		Dim iAge As Short = 0
		iAgeParent = 0

		' Any exception is logged rather than shown, and because Exit Sub inside Try still runs
		' Finally, every early exit below still refreshes the lists.
		Try
			If Me.boOnFamilyView = True Then
				If txtM.Text.Trim() <> "" Then
					' The drag payload is read in the "Text" format and converted with CInt into
					' an individual ID, which every later step reads again the same way.
					iAgeParent = tblIndividualRecords.GetAge(CInt(e.Data.GetData(DataFormats.Text.Trim())))
					' Age rules only warn and never block. If Not_Have_ChildrenB4 is 15 and the
					' dropped person is 12, then 15 > 12 and the user is asked whether to
					' continue; answering No abandons the drop.
					If CBool(appSettings.validation("Person_Not_Have_ChildrenB4")) = True Then
						'Get age from database
						iAge = CShort(appSettings.validation("Not_Have_ChildrenB4"))
						If iAge > iAgeParent Then
							Dim mesg As String
							mesg = tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim()))) & " cannot have children before the age of " & iAge & "  " & Me.stWantToContinue
							If MsgBox(mesg, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Exit Sub
							End If
						End If
					End If

					' Same warning for the upper limit: with Not_Have_ChildrenAfter at 60, a
					' person aged 70 gives 70 > 60 and triggers the prompt.
					If CBool(appSettings.validation("Person_Not_Have_ChildrenAfter")) Then
						'Get age
						iAge = CShort(appSettings.validation("Not_Have_ChildrenAfter"))
						If iAgeParent > iAge Then
							Dim mesg As String
							mesg = tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim()))) & " cannot have children after the age of " & iAge & "  " & Me.stWantToContinue
							If MsgBox(mesg, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Exit Sub
							End If
						End If
					End If


					'Check individual existance
					If LookIndiOnFam(CInt(e.Data.GetData(DataFormats.Text.Trim()))) Then
						' The dropped person is already shown on this family, so the drop is
						' refused outright with no option to continue.
						MsgBox(Me.stAlreadyExist, vbInformation)
						Exit Sub
					End If

					' Only a FEMALE result triggers the wrong-sex prompt here; any other value,
					' including an unknown sex, passes without a question.
					Me.stSex = Me.GetSex(CInt(e.Data.GetData(DataFormats.Text.Trim())))
					If UCase(Me.stSex) = "FEMALE" Then
						If MsgBox(Me.stWrongSex, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
							Exit Sub
						End If
					End If

					' An empty txtMF means a new parent is being placed. An occupied txtMF leads
					' instead to the frmParentsLink dialog further down.
					If txtMF.Text.Trim() = "" Then
						GetPersonName(CInt(e.Data.GetData(DataFormats.Text.Trim())), Me.txtMF, btnAddMF, btnEditMF, btnDisMF)
						' VB's And evaluates both sides, so the one-argument CheckPartner runs
						' even when txtMM is filled. Its Boolean result decides whether the
						' partner picker is offered.
						If txtMM.Text.Trim() = "" And CheckPartner(CInt(txtMF.Tag)) Then
							'Show possible partners 
							Me.ShowPartners(txtMF, Me.lblMFather.Text)
							' boCancel is set by the partner dialog. On cancel, SetObjectsDefault
							' restores txtMF and its buttons so nothing is left half-filled.
							If Me.boCancel = True Then
								Me.SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim())), Me.txtMF, Me.btnAddMF, Me.btnEditMF, Me.btnDisMF)
								Exit Sub
							Else
								Me.ParentsMF()
								' A nonzero iFamID means the user picked an existing partnership.
								' The partner in iSpouseID is shown in txtMM, and that family
								' becomes slot 2 of iFamilyRecordID.
								If Me.iFamID <> 0 Then
									GetPersonName(Me.iSpouseID, Me.txtMM, Me.btnAddMM, Me.btnEditMM, Me.btnDisMM)
									Me.ParentsMM()
									Me.iFamilyRecordID(2) = Me.iFamID
								Else
									Me.tblFamilyRecords = New businessInfo.tblFamilyRecords
									' No partnership was picked, so a new family record is created
									' with only the dropped person as HUSB.
									Me.iFamilyRecordID(2) = businessDB.tblFamilyRecords.add(False)
									tblSpouseToFamilyLink.AddParent(CInt(Me.txtMF.Tag), Tags.HUSB, Me.iFamilyRecordID(2))
								End If
								' Both branches then link txtM as a child of the slot-2 family
								' with the current stLinkageType and mark that family as txtM's
								' default.
								tblChildToFamilyLink.AddChild(CInt(Me.txtM.Tag), Me.iFamilyRecordID(2), Me.stLinkageType)
								businessDB.tblFamilyRecords.updateDefault(True, Me.iFamilyRecordID(2), CInt(Me.txtM.Tag))
							End If
						Else
							'check partner of mother
							If txtMM.Text.Trim() <> "" And CheckPartner(CInt(txtMM.Tag), CInt(txtMF.Tag)) <> "" Then
								' The two-argument CheckPartner returns text, and a non-empty
								' result means the two parents are already connected. Declining
								' clears txtMF again.
								If MsgBox(Me.stConnectedPersons, CType(vbYesNo + MsgBoxStyle.Critical, MsgBoxStyle)) = MsgBoxResult.No Then
									Me.SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim())), Me.txtMF, Me.btnAddMF, Me.btnEditMF, Me.btnDisMF)
									Exit Sub
								End If
							End If
							Me.ParentsMF()
							' A zero in slot 2 means txtM has no family yet. One is created and
							' txtM is linked with the literal "Birth" type before the parent is
							' added.
							If iFamilyRecordID(2) = 0 Then
								Me.tblFamilyRecords = New businessInfo.tblFamilyRecords
								Me.iFamilyRecordID(2) = businessDB.tblFamilyRecords.add(False)
								tblChildToFamilyLink.AddChild(CInt(txtM.Tag), iFamilyRecordID(2), "Birth")
								tblSpouseToFamilyLink.AddParent(CInt(txtMF.Tag), Tags.HUSB, Me.iFamilyRecordID(2))
								businessDB.tblFamilyRecords.updateDefault(True, Me.iFamilyRecordID(2), CInt(txtM.Tag))
							Else
								' A family already exists in slot 2, so only the dropped person is
								' added to it as HUSB.
								tblSpouseToFamilyLink.AddParent(CInt(txtMF.Tag), Tags.HUSB, Me.iFamilyRecordID(2))
							End If
						End If
					Else
						'Edit Control
						If txtMF.Text.Trim() <> "" Then
							' txtMF is occupied, so the dropped ID goes into the first ID argument
							' of frmParentsLink. The dialog gets a back-reference to this form,
							' runs modally and is disposed before focus returns.
							Dim frmParents As New frmParentsLink(Me.txtM, CInt(e.Data.GetData(DataFormats.Text.Trim())), 0, 0)
							frmParents.frmFamilies = Me
							frmParents.ShowDialog()
							frmParents.Dispose()
							Me.txtMF.Focus()
						End If
					End If

				Else
					' Reached when txtM is empty; the message is built from lblMother's caption.
					MsgBox(Me.lblMother.Text.Trim + " " + Me.stMustHave, vbInformation)
				End If

			End If
		Catch ex As System.Exception
			ErrorLog.Log(ex)
		Finally
			' Refreshing depends only on boOnFamilyView, not on whether the drop succeeded.
			If Me.boOnFamilyView = True Then
				Me.lstRefresh()
			End If
		End Try
	End Sub

	''' <summary>
	''' Mirror of txtMF_DragDrop for txtMM. Here the warned sex is MALE, the role is Tags.WIFE,
	''' txtMF is the partner slot, and the dropped ID goes into the second argument of
	''' frmParentsLink.
	''' </summary>
	Private Sub txtMM_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtMM.DragDrop
		Dim iAgeParent As Short
		Dim iAge As Short = 0
		iAgeParent = 0

		Try
			If Me.boOnFamilyView = True Then
				If txtM.Text.Trim() <> "" Then
					'Check if parent is older than specified age
					iAgeParent = tblIndividualRecords.GetAge(CInt(e.Data.GetData(DataFormats.Text.Trim())))
					If CBool(appSettings.validation("Person_Not_Have_ChildrenB4")) = True Then
						'Get age from database
						iAge = CShort(appSettings.validation("Not_Have_ChildrenB4"))
						If iAge > iAgeParent Then
							Dim mesg As String
							mesg = tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim()))) & " cannot have children before the age of " & iAge & "  " & Me.stWantToContinue
							If MsgBox(mesg, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Exit Sub
							End If
						End If
					End If

					If CBool(appSettings.validation("Person_Not_Have_ChildrenAfter")) Then
						'Get age
						iAge = CShort(appSettings.validation("Not_Have_ChildrenAfter"))
						If iAgeParent > iAge Then
							Dim mesg As String
							mesg = tblPersonalName.selName(CInt(e.Data.GetData(DataFormats.Text.Trim()))) & " cannot have children after the age of " & iAge & "  " & Me.stWantToContinue
							If MsgBox(mesg, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Exit Sub
							End If
						End If
					End If


					'Check indiv existance
					If LookIndiOnFam(CInt(e.Data.GetData(DataFormats.Text.Trim()))) = True Then
						MsgBox(Me.stAlreadyExist, vbInformation)
						Exit Sub
					End If

					Me.stSex = Me.GetSex(CInt(e.Data.GetData(DataFormats.Text.Trim())))
					' The wrong-sex prompt fires only for MALE; unknown sexes pass silently.
					If UCase(Me.stSex) = "MALE" Then
						If MsgBox(Me.stWrongSex, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
							Exit Sub
						End If
					End If

					If txtMM.Text.Trim() = "" Then
						GetPersonName(CInt(e.Data.GetData(DataFormats.Text.Trim())), Me.txtMM, Me.btnAddMM, Me.btnEditMM, Me.btnDisMM)
						' Both sides of And are evaluated, and the partner picker is offered only
						' when txtMF is empty and CheckPartner reports partners.
						If txtMF.Text.Trim() = "" And CheckPartner(CInt(txtMM.Tag)) = True Then
							Me.ShowPartners(txtMM, Me.lblMMother.Text)
							If Me.boCancel = True Then
								Me.SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim())), Me.txtMM, Me.btnAddMM, Me.btnEditMM, Me.btnDisMM)
								Exit Sub
							Else
								Me.ParentsMM()
								If Me.iFamID <> 0 Then
									' The chosen partner, in iSpouseID, fills txtMF before that
									' family is stored in slot 2.
									GetPersonName(Me.iSpouseID, Me.txtMF, Me.btnAddMF, Me.btnEditMF, Me.btnDisMF)
									Me.ParentsMF()
									Me.iFamilyRecordID(2) = Me.iFamID
								Else
									Me.tblFamilyRecords = New businessInfo.tblFamilyRecords
									Me.iFamilyRecordID(2) = businessDB.tblFamilyRecords.add(False)
									' A new family is started with the dropped person as WIFE
									' only.
									tblSpouseToFamilyLink.AddParent(CInt(Me.txtMM.Tag), Tags.WIFE, Me.iFamilyRecordID(2))
								End If
								tblChildToFamilyLink.AddChild(CInt(Me.txtM.Tag), Me.iFamilyRecordID(2), Me.stLinkageType)
								businessDB.tblFamilyRecords.updateDefault(True, Me.iFamilyRecordID(2), CInt(Me.txtM.Tag))
							End If
						Else
							' A non-empty CheckPartner string means the existing txtMF person is
							' already connected to the dropped person, so the user must confirm.
							If txtMF.Text.Trim() <> "" And CheckPartner(CInt(txtMF.Tag), CInt(txtMM.Tag)) <> "" Then
								If MsgBox(Me.stConnectedPersons, CType(vbYesNo + MsgBoxStyle.Critical, MsgBoxStyle)) = MsgBoxResult.No Then
									Me.SetObjectsDefault(CInt(e.Data.GetData(DataFormats.Text.Trim)), Me.txtMM, Me.btnAddMM, Me.btnEditMM, Me.btnDisMM)
									Exit Sub
								End If
							End If

							Me.ParentsMM()
							' As in the txtMF handler, a missing slot-2 family is created, with
							' txtM linked as a "Birth" child.
							If iFamilyRecordID(2) = 0 Then
								Me.tblFamilyRecords = New businessInfo.tblFamilyRecords
								iFamilyRecordID(2) = businessDB.tblFamilyRecords.add(False)
								tblChildToFamilyLink.AddChild(CInt(txtM.Tag), iFamilyRecordID(2), "Birth")
								tblSpouseToFamilyLink.AddParent(CInt(txtMM.Tag), Tags.WIFE, iFamilyRecordID(2))
								businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID(2), CInt(txtM.Tag))
							Else
								tblSpouseToFamilyLink.AddParent(CInt(txtMM.Tag), Tags.WIFE, iFamilyRecordID(2))
							End If
						End If
					Else
						'Edit control
						If txtMM.Text.Trim() <> "" Then
							' The dropped ID goes into the second ID argument, the mirror of the
							' txtMF case.
							Dim frmParents As New frmParentsLink(Me.txtM, 0, CInt(e.Data.GetData(DataFormats.Text.Trim())), 0)
							frmParents.frmFamilies = Me
							frmParents.ShowDialog()
							frmParents.Dispose()
							Me.txtMM.Focus()
						End If
					End If
				Else
					' The message also uses lblMother, since txtM is the required person for both
					' parent slots.
					MsgBox(Me.lblMother.Text.Trim + " " + Me.stMustHave, vbInformation)
				End If
			End If
		Catch ex As System.Exception
			ErrorLog.Log(ex)
		Finally
			If Me.boOnFamilyView = True Then
				Me.lstRefresh()
			End If
		End Try
	End Sub

	''' <summary>
	''' Adds a dropped person as a partner of txtIndividual. The partner goes into a new family
	''' record or into a single-parent family the user picks.
	''' </summary>
	Private Sub lstPartner_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstPartner.DragDrop
		Dim iFamily As Integer = 0
		Dim boSingleParentRecord As Boolean = False
		Dim dsSingleParentRecord As New DataSet
		Dim i As Integer
		Try
			' An empty txtIndividual gives a message; when the form is not in family view, nothing
			' happens at all.
			If Me.txtIndividual.Text.Trim <> "" Then 'add partner to current indiv
				If Me.boOnFamilyView = True Then
					'check duplicity before adding
					If LookIndiOnFam(CInt(e.Data.GetData(DataFormats.Text.Trim()))) = True Then
						MsgBox(Me.stAlreadyExist, vbInformation)
						Exit Sub
					End If
					Dim iPartner As Integer = CInt(e.Data.GetData(DataFormats.Text.Trim()))
					Me.stSex = Me.GetSex(CInt(Me.txtIndividual.Tag()))
					Dim xIndiv_sex As String = Me.stSex
					' MaritalDesc maps a sex string to a Tags role, which is then used as the
					' spouse role in tblSpouseToFamilyLink.
					Dim xIndiv_marital As Tags = CType(CInt(MaritalDesc(xIndiv_sex)), Tags)
					Me.stSex = Me.GetSex(iPartner)
					Dim xPartner_marital As Tags = CType(CInt(MaritalDesc(stSex)), Tags)
					'Check sexes
					If xIndiv_marital = Tags.UNKM And xPartner_marital = Tags.UNKM Then  'Sex unavailable   
						MsgBox(Me.stUndefinedSex, vbInformation)
						Exit Sub
					ElseIf xIndiv_marital = Tags.UNKM Then
						If xPartner_marital = Tags.HUSB Then
							xIndiv_marital = Tags.WIFE
						Else
							xIndiv_marital = Tags.HUSB
						End If
					ElseIf xPartner_marital.ToString = Tags.UNKM.ToString Then
						If xIndiv_marital = Tags.HUSB Then
							xPartner_marital = Tags.WIFE
						Else
							xPartner_marital = Tags.HUSB
						End If
					End If

					' Identical sex strings need confirmation. If the user continues, the
					' partner's role is forced opposite to the individual's sex string: MALE gives
					' the partner WIFE, anything else gives HUSB.
					If xIndiv_sex = Me.stSex Then
						If MsgBox(Me.stWrongSex, vbYesNo + MsgBoxStyle.Information) = MsgBoxResult.No Then
							Exit Sub
						Else
							If UCase(xIndiv_sex) = "MALE" Then
								xPartner_marital = Tags.WIFE
							Else
								xPartner_marital = Tags.HUSB
							End If
						End If
					End If

					'Check single parent record for individual
					dsSingleParentRecord = tblSpouseToFamilyLink.FamilyRecordID_Sel(CInt(txtIndividual.Tag))
					' The scan stops at the first family of the individual that
					' tblSpouseToFamilyLink reports as a single-parent record.
					For i = 0 To dsSingleParentRecord.Tables(0).Rows.Count - 1
						If tblSpouseToFamilyLink.isSingleParentRec(CInt(dsSingleParentRecord.Tables(0).Rows(i).Item("FamilyRecordID"))) Then
							boSingleParentRecord = True
							Exit For
						End If
					Next


					' When such a family exists, frmChildren lets the user choose. It reports back
					' through boCancel and iFamID, where zero means a new family is wanted.
					If boSingleParentRecord Then
						'Ask the user wheather he wants the single parent record
						Dim frmChld As New frmChildren(Me.txtIndividual)
						frmChld.frmFamilies = Me
						frmChld.ShowDialog()
						If Me.boCancel Then
							Exit Sub
						Else
							' iFamID of zero creates a family holding both people; otherwise only
							' the partner is added to the chosen single-parent family.
							If iFamID = 0 Then
								tblFamilyRecords = New businessInfo.tblFamilyRecords
								iFamily = businessDB.tblFamilyRecords.add(False)
								tblSpouseToFamilyLink.AddParent(CInt(Me.txtIndividual.Tag()), xIndiv_marital, iFamily)
								tblSpouseToFamilyLink.AddParent(iPartner, xPartner_marital, iFamily)
							Else
								tblSpouseToFamilyLink.AddParent(iPartner, xPartner_marital, iFamID)
							End If
						End If
					Else
						'Create new family mybe not forever 
						tblFamilyRecords = New businessInfo.tblFamilyRecords
						' With no single-parent family, a fresh family record always holds both
						' people with the roles resolved above.
						iFamily = businessDB.tblFamilyRecords.add(False)

						tblSpouseToFamilyLink.AddParent(CInt(Me.txtIndividual.Tag()), xIndiv_marital, iFamily)
						tblSpouseToFamilyLink.AddParent(iPartner, xPartner_marital, iFamily)
					End If
					' The partner list is reloaded and the new partner added before the Edit and
					' Remove buttons are enabled for a non-empty list.
					Me.GetPartner(CInt(Me.txtIndividual.Tag))
					dtAdd(iPartner)
					Me.lstPartner.Refresh()
					If Me.lstPartner.Items.Count > 0 Then
						btnEditPartner.Enabled = True
						btnDisPartner.Enabled = True
					End If
				End If
			Else
				MsgBox(Me.lblCurrentIndividual.Text.Trim + " " + Me.stMustHave, vbInformation)
			End If
		Catch ex As System.Exception
			ErrorLog.Log(ex)
		Finally
			' The DataSet is disposed on every path, including early exits and exceptions.
			dsSingleParentRecord.Dispose()
			If Me.boOnFamilyView = True Then
				Me.lstRefresh()
			End If
		End Try
	End Sub

	''' <summary>
	''' Adds a dropped person as a child of txtIndividual. The local iFamilyRecordID Integer hides
	''' the form's iFamilyRecordID array inside this method.
	''' </summary>
	Private Sub lstChildren_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstChildren.DragDrop
		Dim iFamilyRecordID As Integer = 0
		Dim iAge As Short = 0
		Dim iAgeParent As Short = 0
		Try
			If Me.txtIndividual.Text.Trim <> "" Then 'Add child to current indiv
				If Me.boOnFamilyView = True Then
					'Check if parent is older than specified age
					iAgeParent = tblIndividualRecords.GetAge(CInt(Me.txtIndividual.Tag))
					' The age checks here apply to txtIndividual as the parent, not to the dropped
					' child; the same 15/60 style comparisons only prompt.
					If CBool(appSettings.validation("Person_Not_Have_ChildrenB4")) = True Then
						'Get age from database
						iAge = CShort(appSettings.validation("Not_Have_ChildrenB4"))
						If iAge > iAgeParent Then
							Dim mesg As String
							mesg = tblPersonalName.selName(CInt(Me.txtIndividual.Tag)) & " cannot have children before the age of " & iAge & "  " & Me.stWantToContinue
							If MsgBox(mesg, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Exit Sub
							End If
						End If
					End If

					If CBool(appSettings.validation("Person_Not_Have_ChildrenAfter")) Then
						'Get age
						iAge = CShort(appSettings.validation("Not_Have_ChildrenAfter"))
						If iAgeParent > iAge Then
							Dim mesg As String
							mesg = tblPersonalName.selName(CInt(Me.txtIndividual.Tag)) & " cannot have children after the age of " & iAge & "  " & Me.stWantToContinue
							If MsgBox(mesg, vbInformation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Exit Sub
							End If
						End If
					End If


					'Check indi existance
					If LookIndiOnFam(CInt(e.Data.GetData(DataFormats.Text.Trim()))) Then
						' The dropped child is refused if already on the family view.
						MsgBox(Me.stAlreadyExist, vbInformation)
						Exit Sub
					End If

					Dim iChild As Integer
					iChild = CInt(e.Data.GetData(DataFormats.Text.Trim()))

					'Check partners
					If Me.lstPartner.Items.Count() <> 0 Then
						' With partners listed, ShowPartners picks the other parent and sets
						' iSpouseID and iFamID; without partners, iSpouseID is cleared so a
						' single-parent family is built.
						Me.ShowPartners(txtIndividual, "Current Individual")
						If Me.boCancel = True Then
							Exit Sub
						End If
					Else
						Me.iSpouseID = 0
					End If
					' A single-parent family needs the individual's role, so an unknown sex (UNKM)
					' stops the drop.
					If Me.iSpouseID = 0 Then
						Me.stSex = Me.GetSex(CInt(Me.txtIndividual.Tag))
						Dim iMarital As Tags = CType(CInt(MaritalDesc(stSex)), Tags)
						If iMarital = Tags.UNKM Then
							MsgBox(Me.stNoSex, vbInformation)
							Exit Sub
						Else
							'Create new family (Single parent)
							Me.tblFamilyRecords = New businessInfo.tblFamilyRecords
							iFamilyRecordID = businessDB.tblFamilyRecords.add(False)
							' An empty stLinkageType falls back to "Birth" for the child link.
							If Me.stLinkageType = "" Then
								tblChildToFamilyLink.AddChild(iChild, iFamilyRecordID, "Birth")
							Else
								tblChildToFamilyLink.AddChild(iChild, iFamilyRecordID, Me.stLinkageType)
							End If
							tblSpouseToFamilyLink.AddParent(CInt(Me.txtIndividual.Tag), iMarital, iFamilyRecordID)
							businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecordID, iChild)

							'Add record to list
							Me.GetChildren(CInt(Me.txtIndividual.Tag))
							Me.GetPartner(CInt(Me.txtIndividual.Tag))
							dtAdd(iChild)
						End If
					Else
						' A chosen partnership already has family iFamID, so the child is linked
						' there and that family is made the child's default.
						tblChildToFamilyLink.AddChild(iChild, iFamID, Me.stLinkageType)
						businessDB.tblFamilyRecords.updateDefault(True, Me.iFamID, iChild)

						'Add record to list
						Me.GetChildren(CInt(Me.txtIndividual.Tag))
						dtAdd(iChild)
					End If

					' The Edit and Remove child buttons are enabled only once the list shows at
					' least one child.
					Me.lstChildren.Refresh()
					If Me.lstChildren.Items.Count > 0 Then
						btnEditChildren.Enabled = True
						btnDisChildren.Enabled = True
					End If
				End If
			Else
				MsgBox(Me.lblCurrentIndividual.Text.Trim + " " + Me.stMustHave, vbInformation)
			End If

		Catch ex As System.Exception
			ErrorLog.Log(ex)
		Finally
			If Me.boOnFamilyView = True Then
				Me.lstRefresh()
			End If
		End Try
	End Sub

#End Region

End Class

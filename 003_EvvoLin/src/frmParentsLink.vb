' Dialog for linking a child to a parent family, editing the link type, or removing the link, with
' changes saved through the businessDB table helpers. The constructor parks the child and parent
' IDs in control Tags; Load then localises the form with langSettings, fills the father and mother
' combos with ParentsInfo, and lists the child's current families with FillParentsList. Two
' integer fields share the state: iFamilyRecordID, the family link being edited (0 when a new link
' is being made), and iFamID, a couple family picked in a combo (0 when none). OK, Remove, list
' double-clicks and combo changes branch on these two values, and the parent form's family view is
' refreshed through frmFamilies.Parents1.
Imports EvvoLin.businessDB

Public Class frmParentsLink
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Family whose link to the child is being edited; 0 makes OK create a new link instead of
    ''' changing one.
    ''' </summary>
    Dim iFamilyRecordID As Integer
    ''' <summary>
    ''' Must be set by the caller before OK or Close runs, since both call Parents1 on it.
    ''' </summary>
    Public frmFamilies As frmFamilies
    ''' <summary>
    ''' Family record of a couple picked in a parent combo; nonzero makes OK attach the child to
    ''' that existing family.
    ''' </summary>
    Dim iFamID As Integer = 0
    'language
    Dim stDisconnectMsg As String
    Dim stDisconnectedMsg As String
    Dim stRelationship As String
    Dim stBirthRelationship As String
    ''' <summary>
    ''' Set after a removal so Close refreshes the parent form, which OK does on its own path.
    ''' </summary>
    Dim boRemove As Boolean = False

#Region " Costruttori "

    ''' <summary>
    ''' Child ID comes from the text box's Tag and its name from its Text; father and mother IDs are
    ''' stored in the combo Tags and read back by Load.
    ''' </summary>
    Public Sub New(ByVal txtIndividualRecordID As TextBox, Optional ByVal iFather As Integer = 0, Optional ByVal iMother As Integer = 0, Optional ByVal iFamilyID As Integer = 0)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        iFamilyRecordID = iFamilyID
        txtChild.Tag = txtIndividualRecordID.Tag
        txtChild.Text = txtIndividualRecordID.Text

        cboFather.Tag = iFather
        cboMother.Tag = iMother
    End Sub

#End Region

    ''' <summary>
    ''' Maps a stored link type to display text: "Birth" in any case uses the "birt" key, "adopted",
    ''' "foster" or "sealing" use a language key equal to the given text with its case kept, and
    ''' anything else, including empty, is returned unchanged.
    ''' </summary>
    Private Function TraslateLink(ByVal english As String) As String
        'language
        If Not english = "" Then
            If english.ToLower = "birth" Then
                Return language.d(lang, langType.app, "birt", False)
            ElseIf english.ToLower = "adopted" Or english.ToLower = "foster" Or english.ToLower = "sealing" Then
                Return language.d(lang, langType.app, english, False)
            Else
                Return english
            End If
        Else
            Return english
        End If
    End Function

    ''' <summary>
    ''' Order matters: langSettings sets lang and fills cboLinkageType before any TraslateLink call,
    ''' and ParentsInfo reads the Tags the constructor stored.
    ''' </summary>
    Private Sub frmParentsLink_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            langSettings()

            ' Called without a family ID, so the link type it sets is looked up for family 0; the
            ' block below then replaces it when a family is being edited.
            ParentsInfo(cboFather.Tag, cboMother.Tag)

            FillParentsList(txtChild.Tag)

            If Not iFamilyRecordID = 0 Then
                'language
                cboLinkageType.Text = TraslateLink(tblChildToFamilyLink.FindChildLinkType(iFamilyRecordID))
                lstParents.Enabled = True
            Else
                lstParents.Enabled = False
                btnRemove.Enabled = False
            End If

            ' Clears any value the combo change handlers may have written while the combos were
            ' filled, so OK starts with no picked couple.
            iFamID = 0

        Catch ex As Exception
            errProvider(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills both parent combos and locks each one that already has a known parent or offers only
    ''' the "?" entry. The father combo lists partners of the mother and the mother combo partners
    ''' of the father's Tag. For example, with father 0 and mother 12, the father combo lists 12's
    ''' spouses; if she has none only "?" remains and the combo is disabled.
    ''' </summary>
    Private Sub ParentsInfo(Optional ByVal iFatherID As Integer = 0, Optional ByVal iMotherID As Integer = 0, Optional ByVal iFamilyID As Integer = 0)
        'father
        cboFather.Tag = iFatherID
        cboMother.Tag = iMotherID
        FillPartners(cboFather, iMotherID)
        If iFatherID <> 0 Then
            cboFather.Text = tblPersonalName.selName(iFatherID)
            cboFather.Tag = iFatherID
            cboFather.Enabled = False
        ElseIf cboFather.Items.Count = 1 Then
            cboFather.Enabled = False
        Else
            cboFather.Enabled = True
        End If
        'mother
        FillPartners(cboMother, cboFather.Tag)
        If iMotherID <> 0 Then
            cboMother.Text = tblPersonalName.selName(iMotherID)
            cboMother.Tag = iMotherID
            cboMother.Enabled = False
        ElseIf cboMother.Items.Count = 1 Then
            cboMother.Enabled = False
        Else
            cboMother.Enabled = True
        End If
        ' Shows the link type of the given family; iFamilyRecordID changes only when a nonzero
        ' family is passed.
        cboLinkageType.Text = TraslateLink(tblChildToFamilyLink.FindChildLinkType(iFamilyID))
        If iFamilyID <> 0 Then
            iFamilyRecordID = iFamilyID
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list of the child's families, looked up by the child ID in txtChild.Tag, with
    ''' each family's husband and wife IDs and names.
    ''' </summary>
    Private Sub FillParentsList(ByVal iIndividualRecordID As Integer)
        Dim iRow As Integer
        Dim iCol As Short

        Dim ds As New DataSet
        Dim pIR As businessInfo.tblIndividualRecords
        Dim iFatherRecID, iMotherRecID As Integer
        Dim stFather, stMother As String

        Dim gCh(4) As GlacialComponents.Controls.GLSubItem
        Dim gItem As GlacialComponents.Controls.GLItem
        Dim iPos As Int16 = 0

        Try
            ds = tblChildToFamilyLink.FamilyRecordID_Sel(txtChild.Tag, False)
            lstParents.Items.Clear()

            For iRow = 0 To ds.Tables(0).Rows.Count - 1
                'father
                pIR = tblPersonalName.sel(ds.Tables(0).Rows(iRow).Item("FamilyRecordID"), Tags.HUSB)
                stFather = pIR.GivenName & " " & pIR.Surname 'retrieve father rec id
                iFatherRecID = pIR.IndividualRecordID
                'mother
                pIR = tblPersonalName.sel(ds.Tables(0).Rows(iRow).Item("FamilyRecordID"), Tags.WIFE)
                stMother = pIR.GivenName & " " & pIR.Surname 'retrieve mother rec id
                iMotherRecID = pIR.IndividualRecordID
                'added items
                gItem = New GlacialComponents.Controls.GLItem()
                'add subitems
                For iCol = 0 To 4
                    gCh(iCol) = New GlacialComponents.Controls.GLSubItem()
                    If iCol = 0 Then 'family id
                        gCh(iCol).Text = ds.Tables(0).Rows(iRow).Item("FamilyRecordID")
                    ElseIf iCol = 1 Then 'father id
                        gCh(iCol).Text = iFatherRecID
                    ElseIf iCol = 2 Then 'father name
                        gCh(iCol).Text = stFather
                    ElseIf iCol = 3 Then 'mother id
                        gCh(iCol).Text = iMotherRecID
                    ElseIf iCol = 4 Then 'mother name
                        gCh(iCol).Text = stMother
                    End If

                Next

                gItem.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {gCh(0), gCh(1), gCh(2), gCh(3), gCh(4)})
                ' Every row goes in at position 0, so the list shows families in reverse of the
                ' dataset order; the row Tag keeps the family ID.
                lstParents.Items.Insert(iPos, gItem)
                lstParents.Items(iPos).Tag = ds.Tables(0).Rows(iRow).Item("FamilyRecordID")

            Next

            ' With a single linked family Remove is disabled.
            If lstParents.Items.Count = 1 Then
                btnRemove.Enabled = False
            End If

        Catch ex As Exception
            errProvider(ex.Message)
        Finally
            ' Disposes the DataSet returned by FamilyRecordID_Sel, which replaced the one created
            ' at declaration.
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the spouses of one person as combo items after a leading "?" entry built with IDs 0.
    ''' Each item carries the name, spouse ID and the couple's family record ID, which the combo
    ''' change handlers read back. Errors are only logged, leaving the combo with whatever was
    ''' added.
    ''' </summary>
    Private Sub FillPartners(ByVal cboPartners As MTGCComboBox, ByVal iIndividualRecordID As Integer)
        Dim ct As Integer
        Dim sName, sStringID As String
        Dim ds As New DataSet

        Try
            cboPartners.Items.Clear()
            cboPartners.Items.Add(New MTGCComboBoxItem("?", 0, 0, ""))

            ds = tblSpouseToFamilyLink.GetSpouse(iIndividualRecordID, True)
            'fill couple combo
            For ct = 0 To ds.Tables(0).Rows.Count - 1
                sName = ds.Tables(0).Rows(ct).Item("Name")
                sStringID = ds.Tables(0).Rows(ct).Item("SpouseID")
                cboPartners.Items.Add(New MTGCComboBoxItem(sName, sStringID, ds.Tables(0).Rows(ct).Item("SpouseFamRecID"), ""))
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the link. With no edited family it either joins the picked couple's family or creates
    ''' a new family record and attaches the chosen parents; with an edited family it either moves
    ''' the child to the picked couple's family or only changes the link type.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If cboLinkageType.Text = "" Then
                MsgBox(stRelationship, MsgBoxStyle.Information)
                Exit Sub
            End If

            ' SelectedIndex 0 to 3 follow the item order added in langSettings: birth, adopted,
            ' foster, sealing.
            If cboLinkageType.SelectedIndex = 0 Then 'birth
                ' Any non-empty result from GetLinkType for the child, "Birth" and the current
                ' family stops the save with the message.
                If tblChildToFamilyLink.GetLinkType(txtChild.Tag, "Birth", iFamilyRecordID) <> "" Then
                    MsgBox(stBirthRelationship, MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If

            ' updateDefault is called with False here and later with True for the family the child
            ' ends up in.
            tblFamilyRecords.updateDefault(False, 0, txtChild.Tag)

            If iFamilyRecordID = 0 Then

                If iFamID <> 0 Then
                    Select Case cboLinkageType.SelectedIndex
                        Case 0 'birth
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Birth")
                        Case 1 'adopted
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Adopted")
                        Case 2 'foster
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Foster")
                        Case 3 'sealing
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Sealing")
                    End Select

                    tblFamilyRecords.updateDefault(True, iFamID, txtChild.Tag)
                Else
                    Dim familyData As New businessInfo.tblFamilyRecords
                    ' The new family is stored in iFamilyRecordID so the AddChild, AddParent and
                    ' updateDefault calls below all use it.
                    iFamilyRecordID = tblFamilyRecords.add(False) 'create null family

                    Select Case cboLinkageType.SelectedIndex
                        Case 0 'birth
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamilyRecordID, "Birth")
                        Case 1 'adopted
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamilyRecordID, "Adopted")
                        Case 2 'foster
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamilyRecordID, "Foster")
                        Case 3 'sealing
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamilyRecordID, "Sealing")
                    End Select

                    ' A parent Tag of 0 means "?" or no parent, so that spouse link is skipped.
                    If cboFather.Tag <> 0 Then
                        tblSpouseToFamilyLink.AddParent(cboFather.Tag, Tags.HUSB, iFamilyRecordID)
                    End If

                    If cboMother.Tag <> 0 Then
                        tblSpouseToFamilyLink.AddParent(cboMother.Tag, Tags.WIFE, iFamilyRecordID)
                    End If

                    tblFamilyRecords.updateDefault(True, iFamilyRecordID, txtChild.Tag)
                End If
            Else ' change link
                ' The child moves to a picked couple family. The old family record and its spouse
                ' link are removed before the new link is added, only when no child and a single
                ' parent are left in it.
                If iFamID <> 0 Then
                    tblChildToFamilyLink.disconnect(txtChild.Tag, iFamilyRecordID)
                    If tblChildToFamilyLink.ChildCount(iFamilyRecordID) = 0 AndAlso tblSpouseToFamilyLink.isSingleParentRec(iFamilyRecordID) Then
                        tblSpouseToFamilyLink.disconnect(iFamilyRecordID)
                        tblFamilyRecords.delete(iFamilyRecordID)
                    End If

                    Select Case cboLinkageType.SelectedIndex
                        Case 0 'birth
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Birth")
                        Case 1 'adopted
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Adopted")
                        Case 2 'foster
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Foster")
                        Case 3 'sealing
                            tblChildToFamilyLink.AddChild(txtChild.Tag, iFamID, "Sealing")
                    End Select

                    tblFamilyRecords.updateDefault(True, iFamID, txtChild.Tag)
                Else
                    Select Case cboLinkageType.SelectedIndex
                        Case 0 'birth
                            tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Birth")
                        Case 1 'adopted
                            tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Adopted")
                        Case 2 'foster
                            tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Foster")
                        Case 3 'sealing
                            tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Sealing")
                    End Select
                    tblFamilyRecords.updateDefault(True, iFamilyRecordID, txtChild.Tag)
                End If
            End If

            'update family info
            frmFamilies.Parents1(frmFamilies.txtIndividual.Tag, frmFamilies.txtIndividual.Text)

            Me.Close()

        Catch ex As Exception
            errProvider(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies col2 into the combo Tag and col3 into iFamID; FillPartners builds items with the
    ''' spouse ID and the couple's family record ID in the second and third places.
    ''' </summary>
    Private Sub cboMother_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMother.SelectedIndexChanged
        cboMother.Tag = CType(cboMother.SelectedItem, Object).col2
        iFamID = CType(cboMother.SelectedItem, Object).col3
    End Sub

    Private Sub cboFather_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFather.SelectedIndexChanged
        cboFather.Tag = CType(cboFather.SelectedItem, Object).col2
        iFamID = CType(cboFather.SelectedItem, Object).col3
    End Sub

    ''' <summary>
    ''' When an existing link is being edited, the new type is written at once rather than on OK;
    ''' for a new link nothing is saved here and OK applies the type.
    ''' </summary>
    Private Sub cboLinkageType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLinkageType.SelectionChangeCommitted
        If iFamilyRecordID <> 0 Then
            If cboLinkageType.SelectedIndex = 0 Then 'birth
                If tblChildToFamilyLink.GetLinkType(txtChild.Tag, "Birth", iFamilyRecordID) <> "" Then
                    MsgBox(stBirthRelationship, MsgBoxStyle.Information)
                    ' Restores the displayed type from the stored link so the combo does not show
                    ' the rejected birth type.
                    cboLinkageType.Text = TraslateLink(tblChildToFamilyLink.FindChildLinkType(iFamilyRecordID))
                    Exit Sub
                End If
            End If
            Select Case cboLinkageType.SelectedIndex
                Case 0 'birth
                    tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Birth")
                Case 1 'adopted
                    tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Adopted")
                Case 2 'foster
                    tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Foster")
                Case 3 'sealing
                    tblChildToFamilyLink.editLink(iFamilyRecordID, txtChild.Tag, "Sealing")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation naming the parents, disconnects the child from the edited family, then
    ''' switches the form to another family link and reloads combos and list.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim stParents As String
        Dim pIR As businessInfo.tblIndividualRecords
        Dim ds As DataSet
        Dim iRecID As Integer
        Dim iFatherFamRecID As Integer
        Dim iMotherFamRecID As Integer

        Try
            Me.Cursor = Cursors.WaitCursor
            stParents = ""
            ' Builds the prompt names, e.g. father "A" and mother "B" give "A, B"; with one parent
            ' only that name is used.
            If Not cboFather.Text = "" Then
                stParents = cboFather.Text
            End If
            If Not cboMother.Text = "" Then
                If Not stParents = "" Then
                    stParents = stParents & ", " & cboMother.Text
                Else
                    stParents = cboMother.Text
                End If
            End If
            If MsgBox(stDisconnectMsg & " " & stParents & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                ds = New DataSet
                ds = tblChildToFamilyLink.FamilyRecordID_Sel(txtChild.Tag, True) 'delete imediately
                If ds.Tables(0).Rows.Count() <> 0 Then
                    ' iRecID keeps the first family returned with the True flag, and stays 0 when
                    ' no row comes back.
                    iRecID = ds.Tables(0).Rows(0).Item("FamilyRecordID")
                End If
                ds.Dispose()

                tblChildToFamilyLink.disconnect(txtChild.Tag, iFamilyRecordID)
                ' And binds tighter than Or, so the bracket is true when exactly one parent is set. A
                ' one-parent family left with no child is deleted together with its spouse link.
                If (cboFather.Tag <> 0 And cboMother.Tag = 0 Or cboFather.Tag = 0 And cboMother.Tag <> 0) AndAlso tblChildToFamilyLink.ChildCount(iFamilyRecordID) = 0 Then
                    tblFamilyRecords.delete(iFamilyRecordID)
                    tblSpouseToFamilyLink.disconnect(iFamilyRecordID)
                Else
                    'Delete family link
                    tblFamilyRecords.updateDefault(False, iFamilyRecordID, txtChild.Tag)
                End If

                'set default
                If iRecID = iFamilyRecordID Then 'se ci sono più link di famiglia resetta il default
                    ds = tblChildToFamilyLink.FamilyRecordID_Sel(txtChild.Tag, False)
                    If ds.Tables(0).Rows.Count() <> 0 Then
                        iFamilyRecordID = ds.Tables(0).Rows(0).Item("FamilyRecordID")
                    End If
                    ds.Dispose()
                    tblFamilyRecords.updateDefault(True, iFamilyRecordID, txtChild.Tag)
                Else
                    iFamilyRecordID = iRecID
                End If
                ' Parent IDs of the family now shown are read from its HUSB and WIFE spouses; a 0
                ' ID leaves that combo as it was before ParentsInfo refills it.
                pIR = tblPersonalName.sel(iFamilyRecordID, Tags.HUSB)
                iFatherFamRecID = pIR.IndividualRecordID
                If iFatherFamRecID <> 0 Then
                    FillPartners(cboFather, iFatherFamRecID)
                End If
                pIR = tblPersonalName.sel(iFamilyRecordID, Tags.WIFE)
                iMotherFamRecID = pIR.IndividualRecordID
                If iMotherFamRecID <> 0 Then
                    FillPartners(cboMother, iMotherFamRecID)
                End If
                FillParentsList(txtChild.Tag)
                ParentsInfo(iFatherFamRecID, iMotherFamRecID, iFamilyRecordID)
                boRemove = True
                MsgBox(stDisconnectedMsg, MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            errProvider(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the language and family settings into the shared lang and glbfamily values, then sets
    ''' every caption and message from the language tables.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor

            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            Me.Text = language.d(lang, langType.app, "parents_link", False)
            Me.grpFamilyInfo.Text = language.d(lang, langType.app, "family_details", False)
            Me.lblFather.Text = language.d(lang, langType.app, "father", False)
            Me.lblMother.Text = language.d(lang, langType.app, "mother", False)
            Me.lblChild.Text = language.d(lang, langType.app, "child", False)
            Me.lblRelationship.Text = language.d(lang, langType.app, "relationship_to_child", False)
            Me.btnOk.Text = language.d(lang, langType.app, "ok", False)
            Me.btnClose.Text = language.d(lang, langType.app, "close", False)
            Me.btnRemove.Text = language.d(lang, langType.app, "remove", False)
            Me.lstParents.Columns.Item("colID").Text = language.d(lang, langType.app, "id", False)
            Me.lstParents.Columns.Item("colFathersName").Text = language.d(lang, langType.app, "fathers_name", False)
            Me.lstParents.Columns.Item("colMothersName").Text = language.d(lang, langType.app, "mothers_name", False)
            'error message
            stDisconnectMsg = language.d(lang, langType.err, "disconnect", False)
            stDisconnectedMsg = language.d(lang, langType.err, "disconnected", False)
            stRelationship = language.d(lang, langType.err, "relationship", False)
            stBirthRelationship = language.d(lang, langType.err, "birth_relationship", False)

            ' This item order fixes the SelectedIndex values used by btnOk_Click and
            ' cboLinkageType_SelectionChangeCommitted.
            Me.cboLinkageType.Items.Clear()
            Me.cboLinkageType.Items.Add(language.d(lang, langType.app, "birt", False))
            Me.cboLinkageType.Items.Add(language.d(lang, langType.app, "adopted", False))
            Me.cboLinkageType.Items.Add(language.d(lang, langType.app, "foster", False))
            Me.cboLinkageType.Items.Add(language.d(lang, langType.app, "sealing", False))

        Catch ex As Exception
            errProvider(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the parent form only after a removal, since a link-type change made in the combo
    ''' is not followed by a refresh here.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If boRemove Then
            frmFamilies.Parents1(txtChild.Tag, txtChild.Text)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the double-clicked family into the combos: subitems 1, 3 and 0 hold father ID, mother
    ''' ID and family ID as FillParentsList built them, so that family becomes the one being edited.
    ''' </summary>
    Private Sub lstParents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstParents.DoubleClick
        If sender.SelectedItems.Count = 0 Then Exit Sub
        ParentsInfo(sender.SelectedItems(0).subitems(1).text, sender.SelectedItems(0).subitems(3).text, sender.SelectedItems(0).subitems(0).text)
        ' Resetting iFamID makes OK edit the chosen family's link instead of moving the child to a
        ' picked couple.
        iFamID = 0
    End Sub
End Class

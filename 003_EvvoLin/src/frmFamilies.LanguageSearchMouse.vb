' Sets up the family editor form's captions and messages, fills and filters the individual list,
' starts drag operations from the lists and relative boxes, and handles closing and the
' parents-link dialog. langSettings fills the column headers before the cboSearch entries are
' copied from them, so the combo index can serve as the search field. Before
' populateIndividualRecord refills lstIndividual, _SearchOption, _SearchFor and _SearchString are
' set. Mouse-down handlers set boOnFamilyView before a drag. GotFocus stores the focused control's
' name in stObjectName, and btnParentsLink reads it to choose which generation to open the link
' dialog for.
Imports System.Data.OleDb
Imports PublicModules.appSettings
Imports PublicModules.language
Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the localized "disconnect" error text, loaded by langSettings.
    ''' </summary>
    Dim stDisconnectMsg As String


#Region "Language & Properties"

    ''' <summary>
    ''' Reads the language and family settings, then writes the results of d into every caption,
    ''' column header, message string and tooltip. Any exception is logged, and the controls after
    ''' the failing one keep their old text.
    ''' </summary>
    Private Sub langSettings()
        Try
            ' The Finally block restores the default cursor whether the loading succeeds or fails.
            Cursor = Cursors.WaitCursor
            lang = f("language")
            glbfamily = f("family")
            btnPrintout.Text = d(lang, langType.app, "printouts", False)
            btnParentsLink.Text = d(lang, langType.app, "parents_link", False)
            btnClose.Text = d(lang, langType.app, "close", False)

            TabPage1.Text = d(lang, langType.app, "family_relation", False)
            XpCaptionPane1.CaptionText = TabPage1.Text
            TabPage2.Text = d(lang, langType.app, "family_partnerinformation", False)
            lblPartner.Text = d(lang, langType.app, "partners", False)
            ' Each relative label gets a copy of its caption in Tag as well as in Text.
            lblPartner.Tag = lblPartner.Text
            lblCurrentIndividual.Text = d(lang, langType.app, "current_individual", False)
            lblCurrentIndividual.Tag = lblCurrentIndividual.Text
            lblChildren.Text = d(lang, langType.app, "children", False)
            lblChildren.Tag = lblChildren.Text
            lblFather.Text = d(lang, langType.app, "father", False)
            lblFather.Tag = lblFather.Text
            lblMother.Text = d(lang, langType.app, "mother", False)
            lblMother.Tag = lblMother.Text

            lblFFather.Text = d(lang, langType.app, "fathers_father", False)
            lblFFather.Tag = lblFFather.Text
            lblFMother.Text = d(lang, langType.app, "fathers_mother", False)
            lblFMother.Tag = lblFMother.Text

            lblMFather.Text = d(lang, langType.app, "mothers_father", False)
            lblMFather.Tag = lblMFather.Text
            lblMMother.Text = d(lang, langType.app, "mothers_mother", False)
            lblMMother.Tag = lblMMother.Text

            lblSearch.Text = d(lang, langType.app, "search", False)
            ' The caption pane takes the "search" text here, before lblSearch.Text is replaced
            ' with the "search_for" text a few lines below, so this order matters.
            XpCaptionPane2.CaptionText = lblSearch.Text
            grpOptions.Text = d(lang, langType.app, "options", False)
            rdbAllPerson.Text = d(lang, langType.app, "all_persons", False)
            rdbAllMen.Text = d(lang, langType.app, "all_men", False)
            rdbAllWomen.Text = d(lang, langType.app, "all_women", False)
            rdbUnconnected.Text = d(lang, langType.app, "unconnected_person", False)
            lblSearch.Text = d(lang, langType.app, "search_for", False) & ":"
            lstIndividual.Columns("colID").Text = d(lang, langType.app, "id", False)
            lstIndividual.Columns("colGivenName").Text = d(lang, langType.app, "given_name", False)
            lstIndividual.Columns("colSurname").Text = d(lang, langType.app, "surname", False)
            lstIndividual.Columns("colBirthDate").Text = d(lang, langType.app, "birth_date", False)
            lstIndividual.Columns("colDeathDate").Text = d(lang, langType.app, "death_date", False)
            ' The combo entries are copied from the column headers just set, in the order ID,
            ' given name, surname. The resulting SelectedIndex 0, 1 or 2 is what
            ' txtSearch_TextChanged stores as _SearchFor.
            cboSearch.Items.Clear()
            cboSearch.Items.Add(lstIndividual.Columns("colID").Text)
            cboSearch.Items.Add(lstIndividual.Columns("colGivenName").Text)
            cboSearch.Items.Add(lstIndividual.Columns("colSurname").Text)

            stDisconnectMsg = d(lang, langType.err, "disconnect", False)
            stDisconnectedMsg = d(lang, langType.err, "disconnected", False)
            stWrongSex = d(lang, langType.err, "wrong_sex", False)
            stMustHave = d(lang, langType.err, "must_have_value", False)
            stUndefinedSex = d(lang, langType.err, "undefined_sex", False)
            stSelectOnList = d(lang, langType.err, "select_on_list", False)
            stNoSex = d(lang, langType.err, "no_sex", False)
            stAlreadyExist = d(lang, langType.err, "already_exist", False)
            stConnectedPersons = d(lang, langType.err, "connected_persons", False)
            stCurrentRecord = d(lang, langType.err, "current_record", False)
            stExitCurrentModule = d(lang, langType.err, "exit_current_module", False)
            ' This one message gets a question mark appended, so it can be shown as a question.
            stWantToContinue = d(lang, langType.err, "want_to_continue", False) + "?"

            Dim stAddNewIndividual As String = d(lang, langType.app, "add_new_individual", False)
            Dim stEditIndividual As String = d(lang, langType.app, "edit_individual", False)
            Dim stDeleteIndividual As String = d(lang, langType.app, "disconnect_individual", False)

            ' All add buttons share one tooltip text, and so do all edit buttons and all
            ' disconnect buttons.
            ToolTip1.SetToolTip(btnAddIndividual, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAdPartner, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAdChildren, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAddF, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAddFF, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAddFM, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAddMF, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAddM, stAddNewIndividual)
            ToolTip1.SetToolTip(btnAddMM, stAddNewIndividual)

            ToolTip1.SetToolTip(btnEditPartner, stEditIndividual)
            ToolTip1.SetToolTip(btnEditIndividual, stEditIndividual)
            ToolTip1.SetToolTip(btnEditChildren, stEditIndividual)
            ToolTip1.SetToolTip(btnEditFF, stEditIndividual)
            ToolTip1.SetToolTip(btnEditF, stEditIndividual)
            ToolTip1.SetToolTip(btnEditFM, stEditIndividual)
            ToolTip1.SetToolTip(btnEditMF, stEditIndividual)
            ToolTip1.SetToolTip(btnEditM, stEditIndividual)
            ToolTip1.SetToolTip(btnEditMM, stEditIndividual)

            ToolTip1.SetToolTip(btnDisPartner, stDeleteIndividual)
            ToolTip1.SetToolTip(btnDisChildren, stDeleteIndividual)
            ToolTip1.SetToolTip(btnDisFF, stDeleteIndividual)
            ToolTip1.SetToolTip(btnDisF, stDeleteIndividual)
            ToolTip1.SetToolTip(btnDisFM, stDeleteIndividual)
            ToolTip1.SetToolTip(btnDisMF, stDeleteIndividual)
            ToolTip1.SetToolTip(btnDisM, stDeleteIndividual)
            ToolTip1.SetToolTip(btnDisMM, stDeleteIndividual)

            mnuUp.Text = d(lang, langType.app, "move_up", False)
            mnuDown.Text = d(lang, langType.app, "move_down", False)
        Catch ex As Exception
            Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Returns one relative slot to its empty state: Tag 0 with no text, only the add button
    ''' enabled, and then dtDelete for the given record ID.
    ''' </summary>
    Private Sub SetObjectsDefault(ByVal iIndividualRecordID As Integer, ByVal txtBox As TextBox, ByVal btnAdd As Button, ByVal btnEdit As Button, ByVal btnDis As Button)
        txtBox.Tag = 0
        txtBox.Text = ""
        btnAdd.Enabled = True
        btnEdit.Enabled = False
        btnDis.Enabled = False
        ''Delete the individual record whether the dislink button was press/unsave data
        dtDelete(iIndividualRecordID)
    End Sub
#End Region

#Region "Searching"
    ''' <summary>
    ''' Maps the option string to _SearchOption and repopulates lstIndividual. The match is
    ''' case-sensitive and has no Case Else, so an unknown string such as "male" keeps the previous
    ''' option but still triggers a refill.
    ''' </summary>
    Private Sub lstFill(Optional ByVal stOption As String = "")
        Try
            Select Case stOption
                Case ""
                    _SearchOption = SearchOption.AllPerson
                Case "Male"
                    _SearchOption = SearchOption.AllMen
                Case "Female"
                    _SearchOption = SearchOption.AllWomen
                Case "Unconnected"
                    _SearchOption = SearchOption.UnconnectedPerson
            End Select
            populateIndividualRecord(lstIndividual, True, False)
        Catch ex As Exception
            Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Calls loadIndividualRecord first, then refills the list for whichever radio button is
    ''' checked. If none is checked, the data is reloaded but the list is not refilled.
    ''' </summary>
    Private Sub lstRefresh()
        Try
            loadIndividualRecord()
            If rdbAllPerson.Checked = True Then
                lstFill()
            ElseIf rdbAllMen.Checked = True Then
                lstFill("Male")
            ElseIf rdbAllWomen.Checked = True Then
                lstFill("Female")
            ElseIf rdbUnconnected.Checked = True Then
                lstFill("Unconnected")
            End If
        Catch ex As Exception
            Log(ex)
        End Try
    End Sub

    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearch.SelectedIndexChanged
        txtSearch.Focus()
    End Sub

    ''' <summary>
    ''' Besides text changes, this also handles the four radio clicks, so one radio click runs both
    ''' this method and that button's own click handler, and each calls populateIndividualRecord.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged, rdbAllPerson.Click, rdbAllMen.Click, rdbAllWomen.Click, rdbUnconnected.Click
        ' Pending window messages are processed before the search state is read.
        System.Windows.Forms.Application.DoEvents()
        ' With no combo entry selected, SelectedIndex is -1, so _SearchFor becomes -1.
        _SearchFor = CShort(cboSearch.SelectedIndex)
        _SearchString = txtSearch.Text
        populateIndividualRecord(lstIndividual, True, False)
    End Sub

    Private Sub rdbAllPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAllPerson.Click
        Try
            Cursor = Cursors.WaitCursor
            lstFill()
        Catch ex As Exception
            Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other radio handlers, this one does not show the wait cursor, but the Finally
    ''' still resets it.
    ''' </summary>
    Private Sub rdbAllMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAllMen.Click
        Try
            lstFill("Male")
        Catch ex As Exception
            Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub rdbAllWomen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAllWomen.Click
        Try
            Cursor = Cursors.WaitCursor
            lstFill("Female")
        Catch ex As Exception
            Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub rdbUnconnected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbUnconnected.Click
        Try
            Cursor = Cursors.WaitCursor
            lstFill("Unconnected")
        Catch ex As Exception
            Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Mouse"
    ''' <summary>
    ''' Starts a copy-drag that carries the sender's Tag as a string. This relies on late binding,
    ''' so the sender only needs DoDragDrop and Tag members.
    ''' </summary>
    Private Sub txt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' A double click (Clicks = 2) returns early, so it is not turned into a drag.
            If e.Clicks = 2 Then Exit Sub
            boOnFamilyView = False
            ' Any failure here is swallowed without logging.
            sender.dodragdrop(CStr(sender.tag), DragDropEffects.Copy)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Drag-Drop of Individual from Lstbox to the Partners GlacialList
    ''' Note: Copying individual record to familyrecRef and Individual table will be done under setPartners Function
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstPartner_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstIndividual.MouseDown, lstPartner.MouseDown, lstChildren.MouseDown

        Try
            Dim sPartnerName As String = Nothing
            If e.Clicks = 2 Then Exit Sub
            ' A left press drags the Tag of the first selected item. boOnFamilyView is True only
            ' when the drag starts from lstIndividual.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If sender.name = "lstIndividual" Then
                    boOnFamilyView = True
                Else
                    boOnFamilyView = False
                End If
                sender.DoDragDrop(CStr(sender.SelectedItems(0).tag), DragDropEffects.Copy)
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                If sender.name = "lstIndividual" Then
                    boOnFamilyView = True
                Else
                    boOnFamilyView = False
                    ' A right press on the partner or children list shows the context menu only
                    ' when exactly one item is selected and the list holds more than one item.
                    ' With a single item, the first two menu items are disabled instead, since
                    ' there is nothing to reorder against.
                    If sender.SelectedItems.Count = 1 Then
                        If sender.name = "lstPartner" Then
                            If lstPartner.Items.Count > 1 Then
                                lstPartner.ContextMenu.Show(lstPartner, New Point(e.X, e.Y))
                                sPartnerName = lblPartner.Name.ToString
                            Else
                                lstPartner.ContextMenu.MenuItems(0).Enabled = False
                                lstPartner.ContextMenu.MenuItems(1).Enabled = False
                            End If
                        ElseIf sender.name = "lstChildren" Then
                            If lstChildren.Items.Count > 1 Then
                                lstChildren.ContextMenu.Show(lstChildren, New Point(e.X, e.Y))
                                sPartnerName = lblChildren.Name.ToString
                            Else
                                lstChildren.ContextMenu.MenuItems(0).Enabled = False
                                lstChildren.ContextMenu.MenuItems(1).Enabled = False
                            End If
                        End If
                    Else
                        ' With no selection or a multiple selection, the message names the list by
                        ' its label text, for example stSelectOnList followed by the partners
                        ' caption.
                        If sender.name = "lstPartner" Then sPartnerName = lblPartner.Text Else sPartnerName = lblChildren.Text
                        MsgBox(stSelectOnList + " " + sPartnerName, MsgBoxStyle.Information)
                    End If
                End If
            End If

        Catch ex As Exception
            'Catch if there is no Item on gllist box
            If Err.Number <> 5 Then Log(ex)
        End Try
    End Sub

    Private Sub txt_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstIndividual.DragEnter, lstPartner.DragEnter, lstChildren.DragEnter, txtF.DragEnter,
                                    txtFF.DragEnter, txtFM.DragEnter, txtM.DragEnter, txtMF.DragEnter, txtMM.DragEnter, txtIndividual.DragEnter
        ' The drop effect is set to Copy only when text data is offered. Otherwise the effect
        ' stays at its default, and the drop is refused.
        If e.Data.GetDataPresent(DataFormats.Text.Trim) Then e.Effect = DragDropEffects.Copy

    End Sub

    ''' <summary>
    ''' Records the focused control in stObjectName for btnParentsLink. Buttons are not in this
    ''' handler list, so clicking the link button leaves the last box's name in place.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstIndividual.GotFocus, lstPartner.GotFocus, lstChildren.GotFocus, txtF.GotFocus,
                                        txtFF.GotFocus, txtFM.GotFocus, txtM.GotFocus, txtMF.GotFocus, txtMM.GotFocus, txtIndividual.GotFocus
        stObjectName = sender.name
        lstIndividual.Items.ClearSelection()
        ' InStr returns a position, and any nonzero position counts as True. List names begin with
        ' "lst", so lists take the final Else branch and disable the link button.
        If InStr(stObjectName, "txt") Then
            ' Only the six ancestor boxes turn blue and enable the link button, and only when they
            ' hold a name. txtIndividual never does either.
            If stObjectName <> "txtIndividual" Then
                sender.forecolor = Color.Blue
                If sender.text <> "" Then
                    btnParentsLink.Enabled = True
                Else
                    btnParentsLink.Enabled = False
                End If
            Else
                btnParentsLink.Enabled = False
            End If
        Else
            btnParentsLink.Enabled = False
        End If

    End Sub
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtF.LostFocus, txtFF.LostFocus,
        txtFM.LostFocus, txtM.LostFocus, txtMF.LostFocus, txtMM.LostFocus

        ' Restores the colour that GotFocus set to blue. txtIndividual is not listed because it is
        ' never recoloured.
        sender.forecolor = Color.Black
    End Sub

    ''' <summary>
    ''' Opens the partners dialog modally for the given box. The back-reference is set before
    ''' ShowDialog, which blocks until the dialog closes.
    ''' </summary>
    Private Sub ShowPartners(ByVal txtBox As TextBox, Optional ByVal stCaption As String = "Current Individual")
        Dim frmPartners As New frmPartners(txtBox, stCaption)
        frmPartners.frmFamilies = Me
        frmPartners.ShowDialog()
    End Sub

#End Region

#Region "Tab and Form"

    Private Sub tabFamilies_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabFamilies.SelectedIndexChanged
        ' Index 1 is the second tab, the partner-information page. Its data is wired to
        ' txtIndividual each time that tab is selected.
        If tabFamilies.SelectedIndex = 1 Then
            frmFamilyInfo.wireFamilyInformation(txtIndividual)
        End If
    End Sub

    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' With unsaved changes, Yes saves through frmFamilyInfo and then closes, No clears the
        ' flag and closes, and Cancel returns and leaves the form open.
        If _isChange = True Then
            Select Case MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                Case Windows.Forms.DialogResult.Yes
                    frmFamilyInfo.btnSave_Click(sender, e)
                Case Windows.Forms.DialogResult.No
                    _isChange = False
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
        End If
        Me.Close()
        ' After closing, the main form's reference to this form is disposed and cleared, and then
        ' ClearAddRelationeFamily is called.
        If frmMain.frmFamilies IsNot Nothing Then
            frmMain.frmFamilies.Dispose()
            frmMain.frmFamilies = Nothing
            frmMain.ClearAddRelationeFamily()
        End If
    End Sub

    ''' <summary>
    ''' Chooses the generation from stObjectName. Father or mother opens the link around
    ''' txtIndividual with family record index 0, the father's parents open it around txtF with
    ''' index 1, and the mother's parents open it around txtM with index 2. For example, with
    ''' stObjectName "txtFM" and a name in that box, the dialog gets txtF, the tags of txtFF and
    ''' txtFM, and iFamilyRecordID(1).
    ''' </summary>
    Private Sub btnParentsLink_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParentsLink.Click
        Try
            Dim frmParentsLink As frmParentsLink
            If (stObjectName = "txtF" And txtF.Text <> "") Or _
                (stObjectName = "txtM" And txtM.Text <> "") Then
                Cursor = Cursors.WaitCursor
                'declare form
                frmParentsLink = New frmParentsLink( _
                    txtIndividual, CInt(txtF.Tag), CInt(txtM.Tag), iFamilyRecordID(0))
                frmParentsLink.frmFamilies = Me
                frmParentsLink.ShowDialog()
                ' Focus goes back to the box the user started from, which runs txt_GotFocus again
                ' and recomputes the link button's state.
                If stObjectName = "txtF" Then
                    txtF.Focus()
                Else
                    txtM.Focus()
                End If
            ElseIf (stObjectName = "txtFF" And txtFF.Text <> "") Or _
                (stObjectName = "txtFM" And txtFM.Text <> "") Then
                Cursor = Cursors.WaitCursor
                'declare form
                frmParentsLink = New frmParentsLink( _
                txtF, CInt(txtFF.Tag), CInt(txtFM.Tag), iFamilyRecordID(1))
                frmParentsLink.frmFamilies = Me
                frmParentsLink.ShowDialog()

                If stObjectName = "txtFF" Then
                    txtFF.Focus()
                Else
                    txtFM.Focus()
                End If
            ElseIf (stObjectName = "txtMF" And txtMF.Text <> "") Or _
                (stObjectName = "txtMM" And txtMM.Text <> "") Then
                Cursor = Cursors.WaitCursor
                'declare form
                frmParentsLink = New frmParentsLink( _
                txtM, CInt(txtMF.Tag), CInt(txtMM.Tag), iFamilyRecordID(2))
                frmParentsLink.frmFamilies = Me
                frmParentsLink.ShowDialog()
                If stObjectName = "txtMF" Then
                    txtMF.Focus()
                Else
                    txtMM.Focus()
                End If
            End If
        Catch ex As Exception
            Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region
End Class

' Disconnects partners, children and parents from their family records and fills the form's
' partner list, children list and parent boxes. Each disconnect asks the user to confirm, unlinks
' through the businessDB spouse and child link tables, and deletes a family record left without
' children. It then reloads the affected lists and calls CheckConnection. The form-level
' dtInFamily table holds one IndividualRecordID per person shown; dtAdd fills it as people are
' displayed, and CheckConnection marks anyone in it who has no remaining spouse or child link as
' unconnected. Load must add that table's column before anything is displayed.
Imports System.Data.OleDb
Imports GlacialComponents.Controls
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports EvvoLin.businessInfo
Imports EvvoLin.businessDB
Imports WFTools.WFtools

Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

#Region "      ***** Buttons *****       "
    '*****************************
    '******** D I S C O N N E C T

    Private Sub btnDisPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDisPartner.Click
        Dim dswork As New DataSet
        Dim dsSharedFamily As New DataSet

        Dim iSharedFamilyRecNo As Integer
        Dim iPartnerID As Integer
        Dim iFamilyRecNo As Integer
        Dim i As Integer, stDescription As String = ""

        ' Only the first selected row is used; the Count = 1 test below rejects multi-selection
        ' with a message instead.
        If lstPartner.SelectedItems.Count = 0 Then Exit Sub

        ' Placeholder single-parent rows added by GetPartner carry Tag 0, so iPartnerID can be 0
        ' here.
        iPartnerID = lstPartner.SelectedItems(0).tag
        Try
            Cursor = Cursors.WaitCursor
            If lstPartner.SelectedItems.Count = 1 Then
                If MsgBox(stDisconnectMsg & " " & lstPartner.SelectedItems(0).subitems(2).text & "?", _
                    MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Disconnect person") _
                    = MsgBoxResult.Yes Then

                    ' Lists every family record the partner is a spouse in, and the loop keeps the
                    ' first one the current individual (txtIndividual.Tag) also belongs to.
                    dsSharedFamily = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(iPartnerID)

                    For i = 0 To dsSharedFamily.Tables(0).Rows.Count - 1
                        iSharedFamilyRecNo = businessDB.tblSpouseToFamilyLink.sel( _
                            CInt(txtIndividual.Tag), _
                            CInt(dsSharedFamily.Tables(0).Rows(i)("FamilyRecordID")))

                        ' sel returns an Integer, so comparing with Nothing is a test against 0,
                        ' meaning no shared record.
                        If iSharedFamilyRecNo <> Nothing Then
                            iFamilyRecNo = iSharedFamilyRecNo
                            stDescription = dsSharedFamily.Tables(0).Rows(i)("Description")
                            Exit For
                        End If
                    Next

                    ' Only the partner's link is removed first, so the family record still exists
                    ' when its Description is written back.
                    businessDB.tblSpouseToFamilyLink.disconnect(iPartnerID, iFamilyRecNo)
                    If stDescription <> "" Then
                        businessDB.tblFamilyRecords.UpdateFamily(iFamilyRecNo, Nothing, stDescription)
                    End If

                    ' With no child left in the family, the current individual's link is removed
                    ' as well and the empty family record is deleted.
                    If businessDB.tblChildToFamilyLink.FindChild(iFamilyRecNo) = Nothing Then
                        businessDB.tblSpouseToFamilyLink.disconnect(txtIndividual.Tag, iFamilyRecNo)
                        businessDB.tblFamilyRecords.delete(iFamilyRecNo)
                    End If

                    lstPartner.Items.Clear()
                    GetPartner(txtIndividual.Tag)
                    ' CheckConnection runs while the partner is still in dtInFamily, so the
                    ' partner is flagged as unconnected if no links remain; dtDelete then drops
                    ' them from tracking.
                    CheckConnection()
                    dtDelete(iPartnerID)
                    MsgBox(stDisconnectedMsg, MsgBoxStyle.Information)
                End If
            Else
                MsgBox(stSelectOnList & " " & lblPartner.Text.Trim, MsgBoxStyle.Information)
            End If

            '               Button buttons for the Partner
            If lstPartner.Items.Count <= 0 Then
                ' Editing or disconnecting is impossible once no partner rows remain after the
                ' reload.
                btnEditPartner.Enabled = False
                btnDisPartner.Enabled = False
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' dswork is not disposed here, only the shared-family set.
            dsSharedFamily.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected child from its birth family and deletes that family record when it ends
    ''' up with no children and only one spouse, i.e. a single-parent record that would otherwise be
    ''' empty.
    ''' </summary>
    Private Sub btnDisChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDisChildren.Click
        Dim dswork As New DataSet
        Dim iChildrenCount As Integer = 0

        If lstChildren.SelectedItems.Count = 0 Then Exit Sub

        Dim iChildID As Integer = lstChildren.SelectedItems(0).tag
        Dim iFamilyRecNo As Integer
        Try
            Cursor = Cursors.WaitCursor
            If lstChildren.SelectedItems.Count = 1 Then
                If MsgBox(stDisconnectMsg & " " & lstChildren.SelectedItems(0).subitems(2).text & "?", _
                    MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Disconnect person") _
                    = MsgBoxResult.Yes Then

                    '            Find the FamilyRecNo of the disconnecting Child
                    dswork = businessDB.tblChildToFamilyLink.FamilyRecordID_Sel(iChildID, True)
                    ' Not on an Integer is bitwise: a count of 0 gives Not -1 = 0 (False), and a
                    ' count of 1 gives Not 0 = -1 (True), so the first row is read whenever at
                    ' least one row exists.
                    If Not dswork.Tables(0).Rows.Count - 1 Then _
                       iFamilyRecNo = dswork.Tables(0).Rows(0)("FamilyRecordID")
                    dswork.Dispose()
                    ' The child is unlinked before ChildCount runs, so the count reflects the
                    ' remaining siblings.
                    businessDB.tblChildToFamilyLink.disconnect(iChildID)

                    '           Find children count
                    iChildrenCount = businessDB.tblChildToFamilyLink.ChildCount(iFamilyRecNo)
                    ' ChildCount is an Integer, so this is true when it returns 0.
                    If iChildrenCount = Nothing Then
                        dswork = businessDB.tblSpouseToFamilyLink.SpouseToFamily_Sel(iFamilyRecNo)
                        ' A family with two spouses is kept even without children; only a lone
                        ' spouse's record is removed.
                        If dswork.Tables(0).Rows.Count = 1 Then
                            businessDB.tblSpouseToFamilyLink.disconnect(dswork.Tables(0).Rows(0)("IndividualRecordID"), iFamilyRecNo)
                            businessDB.tblFamilyRecords.delete(iFamilyRecNo)
                        End If
                        dswork.Dispose()
                    End If

                    lstChildren.Items.Clear()
                    GetChildren(txtIndividual.Tag)
                    ' Partners are reloaded too, because a deleted single-parent family drops its
                    ' "?" placeholder row from lstPartner.
                    GetPartner(txtIndividual.Tag)
                    CheckConnection()
                    dtDelete(iChildID)

                    MsgBox(stDisconnectedMsg, MsgBoxStyle.Information)
                End If
            Else
                MsgBox(stSelectOnList & " " & lblChildren.Text.Trim, MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Disposing a set that was already disposed inside the Try is harmless for a DataSet.
            dswork.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Disconnects a parent shown in txtPerson, with txtFamily as the other parent box. A nonzero
    ''' iGrandParent also removes the family in which txtPerson is a child and unlinks the
    ''' grandparent from it. boSingleParent instead removes the single-parent family found through
    ''' txtFamily's child link. Afterwards the parent view is rebuilt through Parents1.
    ''' </summary>
    Private Sub Disconnect(ByVal txtPerson As TextBox, ByVal txtFamily As TextBox, _
        Optional ByVal iGrandParent As Integer = Nothing, Optional ByVal boSingleParent As Boolean = False)
        Dim dswork As New DataSet
        Dim iFamilyRecNo, iSharedFamilyRecNo As Integer

        Dim i As Integer, stDescription As String = ""

        Try
            Cursor = Cursors.WaitCursor
            If MsgBox(stDisconnectMsg & " " & txtPerson.Text.Trim & "?", _
                MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "Disconnect person") _
                    = MsgBoxResult.Yes Then

                'If iGrandParent is NOT null than it's going down the level to disconnect the Parents
                If iGrandParent <> Nothing Then
                    'Find his Family Rec No,
                    dswork = businessDB.tblChildToFamilyLink.FamilyRecordID_Sel(txtPerson.Tag, True)
                    ' Same bitwise Not test as in btnDisChildren_Click: true when one or more rows
                    ' came back.
                    If Not dswork.Tables(0).Rows.Count - 1 Then _
                        iFamilyRecNo = dswork.Tables(0).Rows(0)("FamilyRecordID")

                    '           Delete and Disconnect Family Record
                    businessDB.tblSpouseToFamilyLink.disconnect(iGrandParent, iFamilyRecNo)
                    ' The family record is deleted right after the grandparent's link, so
                    ' txtPerson's own child link to it is only removed later by the general
                    ' disconnect below.
                    businessDB.tblFamilyRecords.delete(iFamilyRecNo)
                End If

                ' For a couple, the family record both parents share is located the same way
                ' btnDisPartner_Click does it.
                If boSingleParent = False Then
                    dswork = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(txtPerson.Tag)

                    For i = 0 To dswork.Tables(0).Rows.Count - 1
                        iSharedFamilyRecNo = businessDB.tblSpouseToFamilyLink.sel( _
                            CInt(txtFamily.Tag), _
                            CInt(dswork.Tables(0).Rows(i)("FamilyRecordID")))

                        If iSharedFamilyRecNo <> Nothing Then
                            iFamilyRecNo = iSharedFamilyRecNo
                            stDescription = dswork.Tables(0).Rows(i)("Description")
                            Exit For
                        End If
                    Next
                Else
                    ' In single-parent mode the record is taken from txtFamily's child link,
                    ' cleared with SingleParentDisconnect and deleted before the general unlinking
                    ' below.
                    dswork = businessDB.tblChildToFamilyLink.FamilyRecordID_Sel(txtFamily.Tag, True)
                    If Not dswork.Tables(0).Rows.Count - 1 Then _
                        iFamilyRecNo = dswork.Tables(0).Rows(0)("FamilyRecordID")

                    businessDB.tblChildToFamilyLink.SingleParentDisconnect(iFamilyRecNo)
                    businessDB.tblFamilyRecords.delete(iFamilyRecNo)
                End If


                '          Disconnect person and family records
                businessDB.tblChildToFamilyLink.disconnect(txtPerson.Tag)
                ' These two calls run in every branch; iFamilyRecNo is whichever record the branch
                ' above selected.
                businessDB.tblSpouseToFamilyLink.disconnect(txtPerson.Tag, iFamilyRecNo)

                ' Runs before the description update, so connection flags are recalculated while
                ' the family record still lacks its restored Description.
                CheckConnection()

                If stDescription <> "" Then
                    businessDB.tblFamilyRecords.UpdateFamily(iFamilyRecNo, Nothing, stDescription)
                End If

                '       Reset Single Parent Rec to Mother/Father if it's not already Mother/Father
                If boSingleParent Then
                    ' The False flag looks up txtFamily's other family record, which is then
                    ' marked as the default.
                    dswork = businessDB.tblChildToFamilyLink.FamilyRecordID_Sel(txtFamily.Tag, False)
                    If Not dswork.Tables(0).Rows.Count - 1 Then _
                                        iFamilyRecNo = dswork.Tables(0).Rows(0)("FamilyRecordID")
                    businessDB.tblFamilyRecords.updateDefault(True, iFamilyRecNo, 0)
                End If

                MsgBox(stDisconnectedMsg, MsgBoxStyle.Information)
                ' Reloads the whole parent view for the individual in txtIndividual, not for the
                ' person just disconnected.
                Parents1(txtIndividual.Tag, txtIndividual.Text)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            dswork.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "  ******   Display Personal Information           *****       "
    ''' <summary>
    ''' Fills lstPartner with the individual's spouses and then appends one row per single-parent
    ''' family record. Each appended row has an empty SpouseID cell, "?" as the name, the record ID
    ''' in the SpouseFamRecID column and Tag 0.
    ''' </summary>
    Private Sub GetPartner(ByVal IndividualRecordID As Integer)
        Dim dsPartner As New DataSet
        Dim item As GlacialComponents.Controls.GLItem
        Dim i, iCount As Integer
        Dim Subitem1, Subitem2, Subitem3, Subitem4 As GlacialComponents.Controls.GLSubItem

        Dim stHeaderArr(3) As String
        Dim dsFamilyID As New DataSet

        stHeaderArr(0) = "SpouseID"
        stHeaderArr(1) = "LineNo"
        stHeaderArr(2) = "Name"
        stHeaderArr(3) = "SpouseFamRecID"

        Try
            dsPartner = businessDB.tblSpouseToFamilyLink.GetSpouse(IndividualRecordID, True)
            ' The header array names the four columns in order, and the GLSubItem order below has
            ' to match it.
            BusinessRules.populateGlacialList(Me.lstPartner, stHeaderArr, "SpouseID", dsPartner, True, False)

            dsFamilyID = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(IndividualRecordID)

            i = 0
            For Each dr As DataRow In dsFamilyID.Tables(0).Rows
                ' Stops at the first row whose FamilyRecordID is null, skipping any rows after it.
                If IsDBNull(dsFamilyID.Tables(0).Rows(i)("FamilyRecordID")) Then Exit For

                If businessDB.tblSpouseToFamilyLink.isSingleParentRec(dsFamilyID.Tables(0).Rows(i)("FamilyRecordID")) Then
                    item = New GlacialComponents.Controls.GLItem
                    Subitem4 = New GlacialComponents.Controls.GLSubItem
                    Subitem2 = New GlacialComponents.Controls.GLSubItem
                    Subitem3 = New GlacialComponents.Controls.GLSubItem
                    Subitem1 = New GlacialComponents.Controls.GLSubItem

                    ' An empty first cell lets FillGridToDT skip this row, so placeholders never
                    ' enter dtInFamily.
                    Subitem4.Text = ""
                    Subitem2.Text = dsFamilyID.Tables(0).Rows(i)("LineNo")
                    Subitem3.Text = "?"
                    Subitem1.Text = dsFamilyID.Tables(0).Rows(i)("FamilyRecordID")
                    item.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() { _
                        Subitem4, Subitem2, Subitem3, Subitem1})

                    iCount = Me.lstPartner.Items.Count
                    Me.lstPartner.Items.Insert(iCount, item)
                    Me.lstPartner.Items(iCount).Tag = 0
                End If
                i = i + 1
            Next

            ' Sorting on LineNo interleaves the placeholder rows with the real spouses in line
            ' order.
            lstPartner.Columns(1).SortDirection = System.DirectoryServices.SortDirection.Ascending
            lstPartner.Columns(1).Sort()
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            dsPartner.Dispose()
            dsFamilyID.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the individual's children and renumbers ChildLineNo by parsed birth date before
    ''' filling lstChildren.
    ''' </summary>
    Private Sub GetChildren(ByVal IndividualRecordID As Integer)
        Dim dsChild As New DataSet
        Dim stHeaderArr(4) As String
        Dim i As Integer


        stHeaderArr(0) = "ChildID"
        stHeaderArr(1) = "ParentLineNo"
        stHeaderArr(2) = "Name"
        stHeaderArr(3) = "ChildLineNo"
        stHeaderArr(4) = "FamilyRecordID"

        dsChild = businessDB.tblChildToFamilyLink.GetChild(IndividualRecordID, True, False, 0)

        ' An extra typed date column gives the Select below a true date order rather than a text
        ' order of the raw BIRTDATE value.
        dsChild.Tables(0).Columns.Add("BirthDate", GetType(System.DateTime))

        Dim drw, drw1 As DataRow
        For Each drw In dsChild.Tables(0).Select("", "ChildID ASC")
            ' Only values that getEventDate turns into a valid date are copied; the rest leave
            ' BirthDate null.
            If Not IsDBNull(drw("BIRTDATE")) OrElse drw("BIRTDATE").ToString.Trim <> "" Then
                If IsDate(DateFormater.getEventDate(drw("BIRTDATE"))) Then
                    drw("BirthDate") = DateFormater.getEventDate(drw("BIRTDATE"))
                End If
            End If
        Next

        ' Numbers from Count-1 down along descending dates. For example, births in 1995, 1990 and
        ' 1985 get 2, 1 and 0, so ascending ChildLineNo lists the eldest first.
        i = dsChild.Tables(0).Rows.Count - 1
        For Each drw1 In dsChild.Tables(0).Select("", "BirthDate DESC")
            drw1("ChildLineNo") = i
            i = i - 1
        Next
        BusinessRules.populateGlacialList(Me.lstChildren, stHeaderArr, "ChildID", dsChild, True, False)

        lstChildren.Columns(3).SortDirection = System.DirectoryServices.SortDirection.Ascending
        lstChildren.Columns(3).Sort()

        ' The ParentLineNo sort is applied after the ChildLineNo sort.
        lstChildren.Columns(1).SortDirection = System.DirectoryServices.SortDirection.Ascending
        lstChildren.Columns(1).Sort()

        dsChild.Dispose()
    End Sub


    ''' <summary>
    ''' Builds the caption from the label's Tag, which holds its base text. "Birth" shows the Tag
    ''' unchanged, "Adopted" prefixes "Adoptive", and any other type is prefixed as given, e.g.
    ''' "Foster" with Tag "Mother" gives "Foster Mother".
    ''' </summary>
    Private Sub LabelLinkageType(ByVal stLinkagetype As String, ByVal lbl As Label)

        If stLinkagetype = "Birth" Then
            lbl.Text = lbl.Tag
        ElseIf stLinkagetype = "Adopted" Then
            lbl.Text = "Adoptive " & lbl.Tag
        Else
            lbl.Text = stLinkagetype & " " & lbl.Tag
        End If
    End Sub

#End Region

#Region "   ****   Parents Family Information           ****    "
    ''' <summary>
    ''' Shows a parent name, keeps the ID in the box's Tag and records the ID in dtInFamily for
    ''' CheckConnection.
    ''' </summary>
    Private Sub GetParentsName(ByVal stName As String, ByVal iID As Integer, ByVal txtBox As TextBox)
        txtBox.Text = stName
        txtBox.Tag = iID
        dtAdd(iID)
    End Sub

    Private Sub GetParentsName(ByVal stName As String, ByVal iID As Integer, ByVal txtBox As TextBox, _
                     ByVal btnAdd As System.Windows.Forms.Button, ByVal btnEdit As System.Windows.Forms.Button, _
                     ByVal btnDis As System.Windows.Forms.Button)
        txtBox.Text = stName
        txtBox.Tag = iID

        dtAdd(iID)

        ' With a real ID the box is occupied, so Add is disabled and Edit and Disconnect enabled;
        ' with ID 0 the buttons are left unchanged.
        If txtBox.Tag <> 0 Then
            '               Button buttons for the Parents
            btnAdd.Enabled = False
            btnEdit.Enabled = True
            btnDis.Enabled = True
        End If
    End Sub

    Private Sub GetPersonName(ByVal iIndividualRecordID As Integer, ByVal txtBox As TextBox, _
                     ByVal btnAdd As System.Windows.Forms.Button, ByVal btnEdit As System.Windows.Forms.Button, _
                     ByVal btnDis As System.Windows.Forms.Button)

        ' Same as the button overload of GetParentsName, but the name is looked up from the ID.
        txtBox.Text = businessDB.tblPersonalName.selName(iIndividualRecordID)
        txtBox.Tag = iIndividualRecordID

        dtAdd(iIndividualRecordID)

        If txtBox.Tag <> 0 Then
            '               Button buttons for the Parents
            btnAdd.Enabled = False
            btnEdit.Enabled = True
            btnDis.Enabled = True
        End If
    End Sub


#End Region

    ''' <summary>
    ''' For each ID in dtInFamily, clears the individual's connected flag when neither link table
    ''' reports a connection, then refreshes the search list so the flag change is visible.
    ''' </summary>
    Private Sub CheckConnection()
        Dim i As Integer

        For i = 0 To dtInFamily.Rows.Count - 1
            ' Both connected calls are compared with Nothing, so a 0 result from each means the
            ' person has no link left.
            If businessDB.tblSpouseToFamilyLink.connected((dtInFamily.Rows(i)("IndividualRecordID"))) = Nothing AndAlso _
            businessDB.tblChildToFamilyLink.connected(dtInFamily.Rows(i)("IndividualRecordID")) = Nothing Then
                businessDB.tblIndividualRecords.updateConnection(dtInFamily.Rows(i)("IndividualRecordID"), False)
            End If
        Next i

        lstRefresh()
    End Sub

    ''' <summary>
    ''' Reads the Sex field with a direct OleDb query and returns it trimmed; a null field gives an
    ''' empty string, and an exception is logged and returns Nothing.
    ''' </summary>
    Private Function GetSex(ByVal iIndividualRecordID As Integer) As String
        Dim dr As OleDbDataReader
        Dim stTemp As String
        stTemp = ""
        ' Concatenation is limited to an Integer here; stSQL is a field shared with other form
        ' code.
        stSQL = "SELECT Sex FROM tbl_IndividualRecords WHERE IndividualRecordID=" & iIndividualRecordID
        Try
            dr = OleDbProvider.ExecuteOleDbDataReader(stSQL)
            If dr.Read Then
                stTemp = IIf(IsDBNull(dr("Sex")), "", dr("Sex"))
            End If
            Return stTemp.Trim
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If dr IsNot Nothing Then dr.Close()
            dr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Case-insensitive match; anything other than male or female, including an empty string from
    ''' GetSex, maps to Partner.
    ''' </summary>
    Private Function MaritalDesc(ByVal stSex As String) As String
        If UCase(stSex) = "MALE" Then
            Return RelationshipType.Husband
        ElseIf UCase(stSex) = "FEMALE" Then
            Return RelationshipType.Wife
        Else
            Return RelationshipType.Partner
        End If
    End Function

    Private Function CheckPartner(ByVal iIndividualRecordID As Integer) As Boolean
        Dim dsPartner As New DataSet

        Try
            dsPartner = businessDB.tblSpouseToFamilyLink.GetSpouse(iIndividualRecordID, True)
            ' Bitwise Not again: True when at least one spouse row exists; otherwise the function
            ' falls through and returns False.
            If Not dsPartner.Tables(0).Rows.Count - 1 Then Return True
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            dsPartner.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the Name of the matching spouse, or Nothing when iSpouseID is not among the
    ''' individual's spouses or the query fails.
    ''' </summary>
    Private Function CheckPartner(ByVal iIndividualRecordID As Integer, ByVal iSpouseID As Integer) As String
        Dim dsPartner As New DataSet, i As Integer

        Try
            dsPartner = businessDB.tblSpouseToFamilyLink.GetSpouse(iIndividualRecordID, True)

            For i = 0 To dsPartner.Tables(0).Rows.Count - 1
                If iSpouseID = dsPartner.Tables(0).Rows(i)("SpouseID") Then
                    Return dsPartner.Tables(0).Rows(i)("Name")
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            dsPartner.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Appends without checking for duplicates, so one ID shown in two places is tracked twice.
    ''' </summary>
    Private Sub dtAdd(ByVal iID As Integer)

        ' Reuses the form-level dtrInFamily row variable.
        dtrInFamily = dtInFamily.NewRow
        dtrInFamily("IndividualRecordID") = iID
        dtInFamily.Rows.Add(dtrInFamily)
    End Sub

    ''' <summary>
    ''' Removes only the first matching row, so a duplicate added by dtAdd stays tracked.
    ''' </summary>
    Private Sub dtDelete(ByVal iIndividualRecordID As Integer)

        Dim i As Integer

        For i = 0 To dtInFamily.Rows.Count - 1
            If iIndividualRecordID = dtInFamily.Rows(i)("IndividualRecordID") Then
                dtInFamily.Rows(i).Delete()
                ' The rows are never accepted, so Delete removes an Added row from Rows outright;
                ' stopping here avoids indexing past the shrunken collection.
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds the ID in each row's first column to dtInFamily; the empty-text check skips
    ''' GetPartner's single-parent placeholders.
    ''' </summary>
    Private Sub FillGridToDT(ByVal list As GlacialList)
        Dim i As Integer

        Cursor = Cursors.WaitCursor

        For i = 0 To list.Items.Count - 1
            If Not list.Items(i).SubItems(0).Text = "" Then _
                dtAdd(list.Items(i).SubItems(0).Text)
        Next
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' True when dtInFamily holds at least one row for the ID; the loop only tests that the Select
    ''' result is non-empty.
    ''' </summary>
    Private Function LookIndiOnFam(ByVal iID As Integer) As Boolean
        Dim dr() As DataRow = dtInFamily.Select("IndividualRecordID=" & iID)
        Dim i As Integer

        LookIndiOnFam = False

        For i = 0 To dr.Length - 1
            LookIndiOnFam = True
            Exit Function
        Next
    End Function

    ''' <summary>
    ''' Resets the family panel to an empty state: boxes get empty text and Tag 0, labels return to
    ''' their base text, and the lists, dtInFamily and the three family record IDs are cleared.
    ''' </summary>
    Private Sub InitializeControl()
        Dim ctl As Control
        For Each ctl In pnlFamilyView.Controls
            If TypeOf ctl Is TextBox Then
                ctl.Text = ""
                ctl.Tag = 0

            ElseIf TypeOf ctl Is Label Then
                ' Labels keep their base caption in Tag, the same value LabelLinkageType builds
                ' on.
                ctl.Text = ctl.Tag
                If ctl.Name = "btnLinkage" Then
                    ctl.Enabled = True
                End If
            End If
        Next ctl
        lstChildren.Items.Clear()
        lstPartner.Items.Clear()

        dtInFamily.Clear()
        iFamilyRecordID(RelationshipLevel.Biological) = 0
        iFamilyRecordID(RelationshipLevel.Step) = 0
        iFamilyRecordID(RelationshipLevel.Adoptive) = 0
    End Sub

#Region "   ****   L o a d i n g      P r o c e d u r e                  ****    "
    '*****************************
    '*********** L O A D I N G

    Private Sub frmFamilies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Cursor = Cursors.WaitCursor

        ' Language settings are applied first, before any text is loaded.
        langSettings()

        ' The column must exist before Parents1 below calls dtAdd, or adding the ID field would
        ' fail.
        dtInFamily.Columns.Add("IndividualRecordID", Type.GetType("System.Int32"))
        Dim ctl As Control
        For Each ctl In pnlFamilyView.Controls
            ' txtIndividual is excluded, so only parent and related boxes react to double-click
            ' and mouse-down.
            If TypeOf ctl Is TextBox AndAlso Not ctl.Name = "txtIndividual" Then
                AddHandler ctl.DoubleClick, AddressOf txt_DoubleClick
                AddHandler ctl.MouseDown, AddressOf txt_MouseDown
            End If
        Next ctl

        ' Comparing with Nothing is a test against 0, so a parent view is only loaded for a
        ' positive ID.
        If _IndividualRecordID > Nothing Then _
            Parents1(_IndividualRecordID, _stName)

        ' Restores the search criteria stored on main before filling the search list.
        cboSearch.SelectedIndex = main._SearchFor
        txtSearch.Text = main._SearchString
        lstFill("")

        GetResolution()
        Cursor = Cursors.Default
    End Sub

    Private Sub GetResolution()
        Dim rectScreenResolution As Rectangle
        rectScreenResolution = Screen.PrimaryScreen.WorkingArea

        ' On working areas 570 pixels high or less, the form switches to its compact layout
        ' through Customize(False).
        If rectScreenResolution.Height <= 570 Then _
            Customize(False)
    End Sub
#End Region
End Class

''' <summary>
''' Lets the user pick the partner or family through which a child is linked, and how the child
''' relates to that family. On load, the partner list is filled from two sources: the spouse records
''' of frmIndividualRec.HusbWifeId, and the single-parent family records of spouID. The linkage list
''' is filled with localized terms. OK writes the chosen spouse ID, family ID and linkage type back
''' into frmIndividualRec and sets its boCancel to False, while Cancel sets boCancel to True.
''' frmIndividualRec, and spouID where needed, must be set before the form loads, because Load and
''' both buttons use them.
''' </summary>
Public Class frmPartnersAdd
    Public frmFamilies As frmFamilies
    Public frmIndividualRec As frmIndividualRec
    Public frmMain As frmMain
    Public fromindi As Boolean = False
    Public spouID As Integer = 0
    Public curentid As Integer = 0
    ''' <summary>
    ''' Localized message shown when OK is pressed with no linkage type chosen; it is filled by
    ''' langSettings, so it is empty until the form has loaded.
    ''' </summary>
    Private stRelationship As String
    Public Sub New(ByVal txtBox As TextBox, ByVal stCurrentText As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Copies the caller's text box tag and text, so the dialog shows the individual it was
        ' opened for.
        txtIndividual.Tag = txtBox.Tag
        txtIndividual.Text = txtBox.Text
        lblCurrentIndividual.Text = language.d(lang, langType.app, "current_individual", False)
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' Nothing is written back until a linkage type is chosen.
            If cboLinkageType.Text = "" Then
                MsgBox(stRelationship, MsgBoxStyle.Information)
                Exit Sub
            End If

            ' The "?" placeholder or a blank entry means no partner, so only frmFamilies is reset
            ' and frmIndividualRec's spouse and family IDs stay as they were.
            If cboPartners.Text = "?" Or cboPartners.Text = "" Then
                If Not IsNothing(frmFamilies) Then frmFamilies.iSpouseID = 0
                If Not IsNothing(frmFamilies) Then frmFamilies.iFamID = 0
            Else
                ' Each item holds col2 as the spouse ID and col3 as the family record ID.
                ' Single-parent entries have col2 = 0, so their family record ID is used as the
                ' spouse ID as well. For example, the item ("(2) ?", 0, 57, "2") sets both
                ' iSpouseID and iFamID to 57.
                If cboPartners.SelectedItem.col2 = 0 And _
                cboPartners.SelectedItem.col3 <> 0 Then
                    frmIndividualRec.iSpouseID = cboPartners.SelectedItem.col3
                Else
                    frmIndividualRec.iSpouseID = cboPartners.SelectedItem.col2
                End If
                frmIndividualRec.iFamID = cboPartners.SelectedItem.col3
            End If

            ' The index order must match the order in which langSettings adds the items. The
            ' stored values are fixed English words, whatever the display language.
            Select Case cboLinkageType.SelectedIndex
                Case 0
                    frmIndividualRec.stLinkageType = "Birth"
                Case 1
                    frmIndividualRec.stLinkageType = "Adopted"
                Case 2
                    frmIndividualRec.stLinkageType = "Foster"
                Case 3
                    frmIndividualRec.stLinkageType = "Sealing"
            End Select

            frmIndividualRec.boCancel = False
            Me.Close()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub frmPartners_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iRow As Integer
        Dim sqlGetSpouse As DataSet = New DataSet
        Dim sqlds As DataSet = New DataSet
        Try
            Cursor = Cursors.WaitCursor
            langSettings()
            With cboPartners
                .Items.Clear()
                ' This placeholder with zero IDs is the "no partner" choice that btnOk checks for.
                .Items.Add(New MTGCComboBoxItem("?", 0, 0, 0))
                sqlGetSpouse = businessDB.tblSpouseToFamilyLink.GetSpouse(frmIndividualRec.HusbWifeId, True)
                Dim iLineNo As Integer
                For iRow = 0 To sqlGetSpouse.Tables(0).Rows.Count - 1
                    iLineNo = sqlGetSpouse.Tables(0).Rows(iRow)("LineNo")
                    ' The display text puts the line number in parentheses before the name, e.g.
                    ' "(1)Name", and the fourth value repeats the line number as a string.
                    .Items.Add(New MTGCComboBoxItem("(" & CType(iLineNo, String) & ")" & sqlGetSpouse.Tables(0).Rows(iRow)("Name"), _
                                                     sqlGetSpouse.Tables(0).Rows(iRow)("SpouseID"), _
                                                     sqlGetSpouse.Tables(0).Rows(iRow)("SpouseFamRecID"), _
                                                     CType(iLineNo, String)))
                Next
                sqlds = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(Me.spouID)
                For iRow = 0 To sqlds.Tables(0).Rows.Count - 1
                    ' Only single-parent family records are added. They show as "(n) ?" with a
                    ' spouse ID of 0.
                    Dim bo As Boolean = businessDB.tblSpouseToFamilyLink.isSingleParentRec(sqlds.Tables(0).Rows(iRow)("FamilyRecordID"))
                    If bo = True Then
                        iLineNo = sqlds.Tables(0).Rows(iRow)("LineNo")
                        .Items.Add(New MTGCComboBoxItem("(" & CType(iLineNo, String) & ")" & " ?", _
                                                                0 _
                                                                , sqlds.Tables(0).Rows(iRow)("FamilyRecordID") _
                                                                 , CType(iLineNo, String)))
                    End If
                Next
                ' The list is sorted after all items are added, so index 0 selects whichever entry
                ' sorts first.
                .Sorted = True
                .SelectedIndex = 0
            End With
            cboLinkageType.SelectedIndex = 0
        Catch ex As Exception
            BusinessRules.errProvider(ex.Message)
        Finally
            ' Both data sets are disposed and the cursor is restored, even when a lookup fails.
            sqlds.Dispose()
            sqlGetSpouse.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.frmIndividualRec.boCancel = True
        Me.Close()
    End Sub

    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            ' Also refreshes the global lang and glbfamily values from app settings, which the
            ' lookups below rely on.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            Me.Text = language.d(lang, langType.app, "partners", False)
            lblPartner.Text = Text
            lblCurrentIndividual.Text = language.d(lang, langType.app, "current_individual", False)
            lblRelationship.Text = language.d(lang, langType.app, "relationship_to_child", False)
            btnOk.Text = language.d(lang, langType.app, "ok", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)
            stRelationship = language.d(lang, langType.err, "relationship", False)
            ' The list is cleared first so it always holds exactly these four entries, in the
            ' order btnOk's Select Case expects.
            cboLinkageType.Items.Clear()
            cboLinkageType.Items.Add(language.d(lang, langType.app, "birt", False))
            cboLinkageType.Items.Add(language.d(lang, langType.app, "adopted", False))
            cboLinkageType.Items.Add(language.d(lang, langType.app, "foster", False))
            cboLinkageType.Items.Add(language.d(lang, langType.app, "sealing", False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

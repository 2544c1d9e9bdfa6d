' Lets the user choose which partner of an individual a child is linked through, and with what
' kind of linkage, then hands the choice back through fields on the calling frmFamilies. The
' constructor copies the individual's ID (Tag) and name from the caller's text box. Load fills the
' partner list from the individual's spouse links and any single-parent family records. OK or
' Cancel then writes iSpouseID, iFamID, stLinkageType and boCancel. The caller must set
' frmFamilies before either button is clicked.
Imports WFTools
Public Class frmPartners
    Public frmFamilies As frmFamilies
    Public frmIndividualRec As frmIndividualRec
    Public fromindi As Boolean = False
    Public spouID As Integer = 0

    Public Sub New(ByVal txtBox As System.Windows.Forms.TextBox, ByVal stCurrentText As String)
        InitializeComponent()
        ' The Tag carries the individual's ID, which Load later passes to every database query.
        txtIndividual.Tag = txtBox.Tag
        txtIndividual.Text = txtBox.Text
        lblCurrentIndividual.Text = stCurrentText
        stCurrentIndividual = stCurrentText
    End Sub
    Private stRelationship As String
    Private stCurrentIndividual As String

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' With no linkage type chosen, the localized message from langSettings is shown and the
        ' form stays open with nothing written back.
        If cboLinkageType.Text = "" Then
            MsgBox(stRelationship, MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The "?" placeholder from Load, or an empty entry, means no partner, so both IDs go back
        ' as 0.
        If cboPartners.Text = "?" Or cboPartners.Text = "" Then
            frmFamilies.iSpouseID = 0
            frmFamilies.iFamID = 0
        Else
            ' Example: col2 = 0 and col3 = 57 gives iSpouseID = 57 and iFamID = 57, while col2 =
            ' 12 and col3 = 57 gives 12 and 57.
            If cboPartners.SelectedItem.col2 = 0 And cboPartners.SelectedItem.col3 <> 0 Then
                'indicator that this is a single parent record
                frmFamilies.iSpouseID = cboPartners.SelectedItem.col3
            Else
                frmFamilies.iSpouseID = cboPartners.SelectedItem.col2
            End If
            frmFamilies.iFamID = cboPartners.SelectedItem.col3
        End If
        ' Fixed English values are stored whatever the display language, so this index order must
        ' match the order in which langSettings adds the items.
        Select Case cboLinkageType.SelectedIndex
            Case 0
                frmFamilies.stLinkageType = "Birth"
            Case 1
                frmFamilies.stLinkageType = "Adopted"
            Case 2
                frmFamilies.stLinkageType = "Foster"
            Case 3
                frmFamilies.stLinkageType = "Sealing"
        End Select
        frmFamilies.boCancel = False
        Me.Close()
    End Sub

    Private Sub frmPartners_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DSSpouses As New DataSet, DSSingleParent As New DataSet
        Try
            Dim intChildLineNo As Integer
            Me.Cursor = Cursors.WaitCursor
            ' Must run before the lists are filled, since it loads the language and fills
            ' cboLinkageType.
            langSettings()
            cboPartners.Items.Clear()
            ' An all-zero entry that stands for an unknown partner, and is selected by reference
            ' at the end of Load.
            Dim noPartner As New MTGCComboBoxItem("?", 0, 0, 0)
            cboPartners.Items.Add(noPartner)

            DSSpouses = EvvoLin.businessDB.tblSpouseToFamilyLink.GetSpouse(txtIndividual.Tag, True)
            For intSpouID As Integer = 0 To DSSpouses.Tables(0).Rows.Count - 1
                intChildLineNo = CInt(DSSpouses.Tables(0).Rows(intSpouID)("LineNo"))
                ' Shown as "(line number)name", for example "(2)Jane".
                cboPartners.Items.Add(New MTGCComboBoxItem("(" & intChildLineNo & ")" & DSSpouses.Tables(0).Rows(intSpouID)("Name"), _
                                                            DSSpouses.Tables(0).Rows(intSpouID)("SpouseID"), _
                                                            DSSpouses.Tables(0).Rows(intSpouID)("SpouseFamRecID"), _
                                                            intChildLineNo))
            Next

            'check for single parent records
            DSSingleParent = EvvoLin.businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(txtIndividual.Tag)
            For iParent As Integer = 0 To DSSingleParent.Tables(0).Rows.Count - 1
                ' Rows without a family record ID are skipped before the single-parent check is
                ' made.
                If IsDBNull(DSSingleParent.Tables(0).Rows(iParent)("FamilyRecordID")) = False Then
                    If EvvoLin.businessDB.tblSpouseToFamilyLink.isSingleParentRec(DSSingleParent.Tables(0).Rows(iParent)("FamilyRecordID")) = True Then
                        intChildLineNo = CInt(DSSingleParent.Tables(0).Rows(iParent)("LineNo"))
                        cboPartners.Items.Add(New MTGCComboBoxItem("(" & intChildLineNo & ") " & "?", _
                                                                    0, _
                                                                    DSSingleParent.Tables(0).Rows(iParent)("FamilyRecordID"), _
                                                                    intChildLineNo))
                    End If
                End If
            Next
            ' Sorting happens only after every item has been added, so all entries are ordered by
            ' their display text.
            cboPartners.Sorted = True
            cboPartners.SelectedItem = noPartner
            cboLinkageType.Text = language.d(lang, langType.app, "BIRT", False)
        Catch ex As Exception
            errProvider(ex.Message)
        Finally
            ' Both DataSets are built where they are declared, so they can be disposed here even
            ' when a query throws.
            DSSingleParent.Dispose()
            DSSpouses.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Tells the caller to ignore the fields that OK would have set.
        frmFamilies.boCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the language and family settings into shared values and localizes every caption and
    ''' the four linkage types, in the order btnOk_Click relies on. Errors are logged, not shown.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbFamily = appSettings.f("family")
            Me.Text = language.d(lang, langType.app, "partners", False)
            lblPartner.Text = Me.Text
            ' Falls back to a generic caption when the caller passed no name.
            If String.IsNullOrEmpty(stCurrentIndividual) Then
                lblCurrentIndividual.Text = language.d(lang, langType.app, "current_individual", False)
            Else
                lblCurrentIndividual.Text = stCurrentIndividual
            End If
            lblRelationship.Text = language.d(lang, langType.app, "relationship_to_child", False)
            btnOk.Text = language.d(lang, langType.app, "ok", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)
            stRelationship = language.d(lang, langType.err, "relationship", False)

            cboLinkageType.Items.Clear()
            cboLinkageType.Items.Add(language.d(lang, langType.app, "birt", False))
            cboLinkageType.Items.Add(language.d(lang, langType.app, "adopted", False))
            cboLinkageType.Items.Add(language.d(lang, langType.app, "foster", False))
            cboLinkageType.Items.Add(language.d(lang, langType.app, "sealing", False))
        Catch ex As Exception
            EvvoLin.ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class

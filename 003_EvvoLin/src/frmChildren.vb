''' <summary>
''' Lets the user pick, for the individual passed in, one of that individual's single-parent family
''' records, each listed by its children's names, and hands the choice back to the owning
''' frmFamilies. The constructor copies the caller's text box, Load fills the combo, and OK or
''' Cancel write iFamID and boCancel on frmFamilies before closing, so the caller must set
''' frmFamilies before showing the form.
''' </summary>
Public Class frmChildren
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


#End Region

    ''' <summary>
    ''' Owner that receives the result; if it is Nothing, either button throws.
    ''' </summary>
    Public frmFamilies As frmFamilies

    Sub New(ByVal txtBox As TextBox)
        MyBase.New()

        InitializeComponent()

        ' The Tag carries the individual's ID, which Load uses as its query key.
        txtIndividual.Tag = txtBox.Tag
        txtIndividual.Text = txtBox.Text
    End Sub

    Private Sub langSettings()
        Try
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            Me.Text = language.d(lang, langType.app, "add", False) & " " & language.d(lang, langType.app, "partners", False)

            lblCurrentIndividual.Text = language.d(lang, langType.app, "current_individual", False)
            lblPartner.Text = language.d(lang, langType.app, "partners", False)
            txtUnknown.Text = language.d(lang, langType.app, "unkm", False)
            lblChildren.Text = language.d(lang, langType.app, "children", False)

            btnOk.Text = language.d(lang, langType.app, "ok", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        frmFamilies.boCancel = True
        Me.Close()
    End Sub

    Private Sub frmChildren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds, ds2 As New DataSet
        Dim spouseFor, i As Short
        Dim children As String

        Try

            Me.Cursor = Cursors.WaitCursor
            Call langSettings()

            Me.cboChildren.Items.Clear()
            ' The "?" entry has value 0, which btnOk_Click turns into iFamID 0, meaning no family.
            Me.cboChildren.Items.Add(New MTGCComboBoxItem("?", 0, "", ""))

            ds2 = businessDB.tblSpouseToFamilyLink.FamilyRecordID_Sel(Me.txtIndividual.Tag)

            For i = 0 To ds2.Tables(0).Rows.Count - 1
                ' Only single-parent family records are offered.
                If businessDB.tblSpouseToFamilyLink.isSingleParentRec(ds2.Tables(0).Rows(i)("FamilyRecordID")) Then

                    ds = businessDB.tblChildToFamilyLink.ChildToFamily_Sel(ds2.Tables(0).Rows(i)("FamilyRecordID"))
                    children = ""
                    For spouseFor = 0 To ds.Tables(0).Rows.Count - 1
                        children = children & ds.Tables(0).Rows(spouseFor)("Name") & ", "
                    Next
                    ds.Dispose()
                    ' Drops the trailing ", ", so "Ann, Bob, " becomes "Ann, Bob". A family with
                    ' no children gets an empty label.
                    If Len(children) >= 2 Then children = Mid(children, 1, Len(children) - 2)
                    Me.cboChildren.Items.Add(New MTGCComboBoxItem(children, ds2.Tables(0).Rows(i)("FamilyRecordID"), "", ""))

                End If
            Next
            ' Sorting can move "?" away from the top, so setting Text afterwards selects it by its
            ' text.
            Me.cboChildren.Sorted = True
            Me.cboChildren.Text = "?"
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds2.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If cboChildren.Text = "?" Or cboChildren.SelectedItem Is Nothing Then
            Me.frmFamilies.iFamID = 0
        Else
            ' col2 holds the FamilyRecordID that Load stored for the chosen family.
            Me.frmFamilies.iFamID = CType((cboChildren.SelectedItem.col2), Integer)
        End If

        Me.frmFamilies.boCancel = False
        Me.Close()
    End Sub

End Class

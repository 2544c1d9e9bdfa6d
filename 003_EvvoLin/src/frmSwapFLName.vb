''' <summary>
''' Lists every personal name with its ID, given name, surname and a "*" default marker, and swaps
''' the given name and surname of each checked row through businessDB.tblPersonalName.SwapName. The
''' constructor runs langSettings, which sets captions, the search column choices and the two
''' messages kept in stSelect and stUpdated, before Load fills the list through ListFill. Typing or
''' changing the search column calls Searching, which selects the first matching row. A swap writes
''' to the database, refills the list and sets main._dtIndividualRecord to Nothing, and closing
''' disposes the instance that frmMain refers to.
''' </summary>
Public Class frmSwapFLName
    ''' <summary>
    ''' Localized messages filled by langSettings and shown by the swap button, one when no row was
    ''' checked and one after a swap.
    ''' </summary>
    Dim stSelect As String, stUpdated As String

    ''' <summary>
    ''' Must be assigned before the close button is used, because btnClose reads its frmSwapFLName
    ''' field without checking frmMain itself.
    ''' </summary>
    Public frmMain As frmMain = Nothing

    Public Sub New()
        InitializeComponent()
        langSettings()
    End Sub

    Private Sub frmSwapFLName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListFill()
    End Sub

    Private Sub ListFill()
        Dim dsPersonalName As New DataSet
        Dim oItem As GlacialComponents.Controls.GLItem
        Dim i As Short
        ' Maps list columns 1 to 4 to data columns: column j reads arFieldName(j - 1), so column
        ' 0, the check box column, has no field.
        Dim arFieldName(3) As String
        ' i is never changed, so each row is inserted at position 0 and the rows end up in reverse
        ' order of the data set.
        i = 0
        Dim oSub(4) As GlacialComponents.Controls.GLSubItem

        Try
            arFieldName(0) = "IndividualRecordID"
            arFieldName(1) = "GivenName"
            arFieldName(2) = "Surname"
            arFieldName(3) = "isDefault"

            dsPersonalName = businessDB.tblPersonalName.Names()

            ' Cleared first so that the refill after a swap does not add the rows a second time.
            lstIndividual.Items.Clear()

            For Each dr As DataRow In dsPersonalName.Tables(0).Rows
                oItem = New GlacialComponents.Controls.GLItem
                For j As Short = 0 To 4
                    oSub(j) = New GlacialComponents.Controls.GLSubItem
                    If j = 0 Then
                        oSub(j).Text = ""
                    ElseIf j = 4 Then
                        ' isDefault goes through its string form, so a value of True shows "*". A
                        ' DBNull gives an empty string, which CBool rejects, so the exception ends
                        ' the fill and is logged.
                        If CBool(dr.Item(arFieldName(j - 1)).ToString) Then
                            oSub(j).Text = "*"
                        Else
                            oSub(j).Text = ""
                        End If
                    Else
                        ' DBNull values show as empty text instead of throwing.
                        oSub(j).Text = IIf(IsDBNull(dr.Item(arFieldName(j - 1))), "", dr.Item(arFieldName(j - 1)).ToString)
                    End If
                Next j
                oItem.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {oSub(0), _
                                                                                    oSub(1), _
                                                                                    oSub(2), _
                                                                                    oSub(3), _
                                                                                    oSub(4)})
                lstIndividual.Items.Insert(i, oItem)
                ' The PersonalNameID kept in Tag is the key that the swap button passes to
                ' SwapName.
                lstIndividual.Items(i).Tag = dr.Item("PersonalNameID")
            Next dr
            dsPersonalName.Dispose()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Sets the shared lang and glbFamily values, and every lookup below uses that lang.
            lang = appSettings.f("language")
            glbFamily = appSettings.f("family")

            btnSwapGivenNameSurname.Text = language.d(lang, langType.app, "swap_givenname_surname", False)
            XpCaptionPane1.CaptionText = btnSwapGivenNameSurname.Text
            btnSwap.Text = btnSwapGivenNameSurname.Text
            btnClose.Text = language.d(lang, langType.app, "close", False)

            lblSearch.Text = language.d(lang, langType.app, "search_for", False) & ":"
            lstIndividual.Columns("colID").Text = language.d(lang, langType.app, "id", False)
            lstIndividual.Columns("colGivenName").Text = language.d(lang, langType.app, "given_name", False)
            lstIndividual.Columns("colSurname").Text = language.d(lang, langType.app, "surname", False)
            lstIndividual.Columns("colDefaultName").Text = language.d(lang, langType.app, "default", False)
            ' The order ID, given name, surname matters: Searching treats choice 0, 1 and 2 as
            ' list subitems 1, 2 and 3.
            With Me.cboSearch
                .Items.Clear()
                .Items.Add(lstIndividual.Columns("colID").Text)
                .Items.Add(lstIndividual.Columns("colGivenName").Text)
                .Items.Add(lstIndividual.Columns("colSurname").Text)
            End With
            stSelect = language.d(lang, langType.err, "select", False)
            stUpdated = language.d(lang, langType.err, "updated", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' If no row matches, the loop ends with i equal to Items.Count, so Items(i) throws and the
    ''' Catch clears the selection. With 3 rows and no match, i is 3 and Items(3) is out of range.
    ''' </summary>
    Private Sub Searching()
        Dim i As Integer
        Try
            If cboSearch.SelectedIndex = 0 Then
                ' The ID search needs an exact text match and runs only for numeric input. An
                ' empty box is not numeric, so it clears the selection.
                If IsNumeric(txtSearch.Text) Then
                    If txtSearch.Text.Trim <> "" Then
                        For i = 0 To lstIndividual.Items.Count - 1
                            If lstIndividual.Items(i).SubItems(1).Text = txtSearch.Text Then
                                Exit For
                            End If
                        Next
                        lstIndividual.Items(i).Selected = True
                        lstIndividual.Refresh()
                    End If
                Else
                    lstIndividual.Items.ClearSelection()
                    lstIndividual.Refresh()
                End If

            ElseIf cboSearch.SelectedIndex = 1 Then
                If txtSearch.Text.Trim <> "" Then
                    For i = 0 To lstIndividual.Items.Count - 1
                        ' InStr with CompareMethod.Text finds the text anywhere in the name,
                        ' ignoring case, and any position above 0 counts as a match. For example,
                        ' "an" in "Anna" returns 1.
                        If InStr(lstIndividual.Items(i).SubItems(2).Text.Trim, txtSearch.Text.Trim, CompareMethod.Text) Then
                            Exit For
                        End If
                    Next
                    lstIndividual.Items(i).Selected = True
                    lstIndividual.Refresh()
                End If
            ElseIf cboSearch.SelectedIndex = 2 Then
                If txtSearch.Text.Trim <> "" Then
                    For i = 0 To lstIndividual.Items.Count - 1
                        If InStr(lstIndividual.Items(i).SubItems(3).Text.Trim, txtSearch.Text.Trim, CompareMethod.Text) Then
                            Exit For
                        End If
                    Next
                    lstIndividual.Items(i).Selected = True
                    lstIndividual.Refresh()
                End If
            End If
        Catch ex As Exception
            lstIndividual.Items.ClearSelection()
            lstIndividual.Refresh()
        End Try
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Searching()
    End Sub

    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearch.SelectedIndexChanged
        ' Runs the search again for the newly chosen column and puts focus back on the search box.
        Searching()
        txtSearch.Focus()
    End Sub

    Private Sub chkSelect_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelect.CheckStateChanged
        Dim i As Integer

        ' An indeterminate state falls into the Else branch and unchecks every row.
        If chkSelect.CheckState = CheckState.Checked Then
            For i = 0 To lstIndividual.Items.Count - 1
                lstIndividual.Items(i).SubItems(0).Checked = True
            Next i
        Else
            For i = 0 To lstIndividual.Items.Count - 1
                lstIndividual.Items(i).SubItems(0).Checked = False
            Next i
        End If
    End Sub

    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' If the reference is already Nothing, the form stays open.
        If Me.frmMain.frmSwapFLName Is Nothing Then Exit Sub
        Me.frmMain.frmSwapFLName.Dispose()
        Me.frmMain.frmSwapFLName = Nothing
        Me.Close()
    End Sub

    ''' <summary>
    ''' bln records whether any row was checked. If SwapName throws partway through, the swaps
    ''' already made stay, the list is not refilled and the error is logged.
    ''' </summary>
    Private Sub btnSwapGivenNameSurname_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwapGivenNameSurname.Click
        Dim i As Integer, bln As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            For i = 0 To lstIndividual.Items.Count - 1
                If lstIndividual.Items(i).SubItems(0).Checked Then
                    businessDB.tblPersonalName.SwapName(CInt(lstIndividual.Items(i).Tag))
                    bln = True
                End If
            Next i
            If bln Then
                ' The refill builds new items, so all check marks are cleared. Unchecking
                ' chkSelect then resets the header box, and it raises CheckStateChanged only if it
                ' was checked.
                ListFill()
                chkSelect.Checked = False
                MsgBox(stUpdated, MsgBoxStyle.Information)
                main._dtIndividualRecord = Nothing
            Else
                MsgBox(stSelect, MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

End Class

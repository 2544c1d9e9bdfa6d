''' <summary>
''' Shows the stored addresses in a list and lets the user add, view, edit and delete them,
''' switching between the list panel (pnlAddress) and the entry panel (pnlAddressEntry). _AddressID
''' carries the record being worked on between handlers: 0 means a new record, otherwise it comes
''' from the selected list item's tag and decides whether Save adds or edits. On load, captions are
''' localised before the list is filled. On close, the address combo on the owner form picked by
''' _OwnerType is refreshed, so the caller must set the matching public form field.
''' </summary>
Public Class frmAddress
    ''' <summary>
    ''' Zero means nothing is loaded, so the next save inserts a new record; a non-zero value makes
    ''' save update that record.
    ''' </summary>
    Private _AddressID As Integer = 0
    ''' <summary>
    ''' Set only by the constructor; it picks which owner form's address combo btnClose_Click
    ''' refreshes.
    ''' </summary>
    Private _OwnerType As OwnerType
    Public frmIndividualEvent As frmIndividualEvent
    Public frmAttributes As frmAttributes
    Public frmSourceEntry As frmSourceEntry
    Public frmIndividualRec As frmIndividualRec = Nothing
    ''' <summary>
    ''' Localised "select on list" text, filled by langSettings; it stays Nothing until the form has
    ''' loaded.
    ''' </summary>
    Dim stSelectOnList As String

    Sub New(Optional ByVal OwnerType As OwnerType = OwnerType.None)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _OwnerType = OwnerType
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Returns to the list without saving; the entry boxes keep their text until the next Add
        ' clears them.
        pnlAddress.Visible = True
        pnlAddressEntry.Visible = False
        BtnVisible(True)

    End Sub

    Private Sub PopulateAddresses()
        Dim dts As New DataSet
        Try
            ' The array has bounds 0 to 7, so it holds eight column names, with AddressID passed
            ' separately as the key field.
            Dim stCols(7) As String
            stCols(0) = "Address"
            stCols(1) = "Address1"
            stCols(2) = "Address2"
            stCols(3) = "City"
            stCols(4) = "State"
            stCols(5) = "Country"
            stCols(6) = "PostCode"
            stCols(7) = "Phone"
            dts = businessDB.tblAddresses.Address_Sel(False)
            BusinessRules.populateGlacialList(Me.lstAddress, stCols, "AddressID", dts, True, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Runs even when the fetch fails; dts starts as a new DataSet, so it is never Nothing
            ' here.
            dts.Dispose()
            dts = Nothing
        End Try
    End Sub

    Private Sub frmAddress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Captions must be set first, because later code reads the localised column headers back
        ' for labels and messages.
        langSettings()
        PopulateAddresses()
    End Sub

    Private Sub clearAddresses()
        ' Resetting the id makes a later save take the add path instead of overwriting the last
        ' edited record.
        _AddressID = 0
        ' Only direct TextBox children are cleared; controls of other types keep their content.
        For Each c As Control In pnlAddressEntry.Controls
            If TypeOf c Is TextBox Then
                c.Text = ""

            End If
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' After closing, the owner's combo is reloaded. This needs the matching public form field
        ' set by the caller; IndRec and None reload nothing.
        Me.Close()
        Select Case _OwnerType
            Case EvvoLin.OwnerType.IndEve
                BusinessRules.PopulateAddress(Me.frmIndividualEvent.cboAddress)
            Case EvvoLin.OwnerType.IndAtt
                BusinessRules.PopulateAddress(Me.frmAttributes.radcboAddress)
            Case EvvoLin.OwnerType.SouRec
                BusinessRules.PopulateAddress(Me.frmSourceEntry.cboAddress)
            Case EvvoLin.OwnerType.IndRec
        End Select

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            ' With no selection, SelectedItems(0) throws, and the handler shows a message and
            ' stops.
            _AddressID = CInt(lstAddress.SelectedItems(0).tag)
        Catch ex As Exception
            BusinessRules.infoProvider(language.d(Globals.lang, langType.err, "select_on_list", False) & " " & language.d(Globals.lang, langType.app, "address", False))

            Exit Sub
        End Try

        Try
            ' The delete runs only if the user confirms the prompt.
            If BusinessRules.errProviderOkCancel(language.d(Globals.lang, langType.err, "are_you_sure", False)) Then
                EvvoLin.businessDB.tblAddresses.delete(_AddressID)
                ' Clears main's cached individual record after a delete.
                main._dtIndividualRecord = Nothing
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
            Exit Sub
        End Try

        ' Refreshes the list whether or not the user confirmed, then drops the id so a later save
        ' cannot target the deleted record.
        PopulateAddresses()
        _AddressID = 0
    End Sub

    ''' <summary>
    ''' Handles both Edit and Show; the sender's name decides whether the fields are read-only. A
    ''' double-click passes lstAddress, whose name is not btnShow, so it opens in edit mode.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, btnShow.Click
        If lstAddress.SelectedItems.Count = 0 Then
            MsgBox(stSelectOnList & " " & lstAddress.Columns("colAddress").Text, MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        ' Reuses Add to clear the fields and switch panels before the selected record is loaded
        ' over them.
        btnAdd_Click(sender, e)
        Dim addressInfo As New businessInfo.tblAddresses
        With Me
            Try
                ._AddressID = CInt(lstAddress.SelectedItems(0).tag)
            Catch ex As Exception

                ' If the tag cannot be converted, the entry panel is already open and empty, with
                ' _AddressID left at 0.
                Exit Sub
            End Try
            For Each txtBox As Object In .pnlAddressEntry.Controls
                If TypeOf txtBox Is TextBox Then
                    ' Late-bound name check: for btnShow, every TextBox becomes read-only and Save
                    ' is disabled.
                    If sender.name = "btnShow" Then
                        txtBox.ReadOnly = True
                        .btnSave.Enabled = False
                    Else
                        txtBox.ReadOnly = False
                        .btnSave.Enabled = True
                    End If
                End If
            Next
            ' Fetches the full record by id so every field, including those not shown as list
            ' columns, is filled.
            addressInfo = businessDB.tblAddresses.sel(._AddressID)
            .txtAddress.Text = addressInfo.Address
            .txtAddress1.Text = addressInfo.Address1
            .txtAddress2.Text = addressInfo.Address2
            .txtCity.Text = addressInfo.City
            .txtState.Text = addressInfo.State
            .txtPostalCode.Text = addressInfo.PostCode
            .cboCountry.Text = addressInfo.Country
            .txtPhoneNo.Text = addressInfo.Phone
        End With

        BtnVisible(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With Me
            ' Clears any earlier error so a now-valid address does not keep the marker.
            .ErrProvider.SetError(.txtAddress, Nothing)
            ' Address is the only required field; whitespace alone counts as empty.
            If .txtAddress.Text.Trim = "" Then
                .ErrProvider.SetError(.txtAddress, "TESTING...")
                Exit Sub
            End If
            Dim addressInfo As New businessInfo.tblAddresses
            Try
                addressInfo.AddressID = ._AddressID
                addressInfo.Address = .txtAddress.Text
                addressInfo.Address1 = .txtAddress1.Text
                addressInfo.Address2 = .txtAddress2.Text
                addressInfo.City = .txtCity.Text
                addressInfo.State = .txtState.Text
                addressInfo.PostCode = .txtPostalCode.Text
                addressInfo.Country = .cboCountry.Text
                addressInfo.Phone = .txtPhoneNo.Text

                ' The id returned by add is kept, so saving again in the same session edits that
                ' record instead of adding a duplicate.
                If ._AddressID = 0 Then
                    ._AddressID = EvvoLin.businessDB.tblAddresses.add(addressInfo)
                Else
                    EvvoLin.businessDB.tblAddresses.edit(addressInfo)
                End If

            Catch ex As Exception
                ErrorLog.Log(ex)
                ' On failure the entry panel stays open, so the typed values are not lost.
                Exit Sub
            Finally
                addressInfo = Nothing
            End Try

            .pnlAddress.Visible = True
            .pnlAddressEntry.Visible = False
            BtnVisible(True)
            .PopulateAddresses()
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        clearAddresses()
        pnlAddress.Visible = False
        pnlAddressEntry.Visible = True
        ' Makes every TextBox editable again, because an earlier Show may have left them
        ' read-only.
        For Each txtBox As Object In pnlAddressEntry.Controls
            If TypeOf txtBox Is TextBox Then
                txtBox.ReadOnly = False
            End If
        Next
        btnSave.Enabled = True
        BtnVisible(False)
    End Sub

    ''' <summary>
    ''' The list buttons are hidden while the entry panel is shown, leaving Save and Cancel as the
    ''' only ways back.
    ''' </summary>
    Private Sub BtnVisible(ByVal boVisible As Boolean)
        btnShow.Visible = boVisible
        btnAdd.Visible = boVisible
        btnEdit.Visible = boVisible
        btnDelete.Visible = boVisible
        btnClose.Visible = boVisible
    End Sub

    Private Sub lstAddress_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddress.DoubleClick
        btnEdit_Click(sender, e)
    End Sub
    
#Region "Language Settings"
    ''' <summary>
    ''' Loads the language and family settings into Globals, then sets every caption. Each field
    ''' label reuses its column header plus a colon, so both always show the same text.
    ''' </summary>
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")

            '----------- SET CAPTIONS based upon language selected ---------------------------
            XpCaptionPane1.CaptionText = language.d(Globals.lang, langType.app, "address_list", False)
            ' The window title copies the caption pane text.
            Text = XpCaptionPane1.CaptionText
            'columns
            lstAddress.Columns("colAddress").Text = language.d(Globals.lang, langType.app, "address", False)
            lblAddress.Text = lstAddress.Columns("colAddress").Text & ":"
            lstAddress.Columns("colAddress1").Text = language.d(Globals.lang, langType.app, "address1", False)
            lblAddress1.Text = lstAddress.Columns("colAddress1").Text & ":"
            lstAddress.Columns("colAddress2").Text = language.d(Globals.lang, langType.app, "address2", False)
            lblAddress2.Text = lstAddress.Columns("colAddress2").Text & ":"
            lstAddress.Columns("colCity").Text = language.d(Globals.lang, langType.app, "city", False)
            lblCity.Text = lstAddress.Columns("colCity").Text & ":"
            lstAddress.Columns("colState").Text = language.d(Globals.lang, langType.app, "state", False)
            lblState.Text = lstAddress.Columns("colState").Text & ":"
            lstAddress.Columns("colCountry").Text = language.d(Globals.lang, langType.app, "country", False)
            lblCountry.Text = lstAddress.Columns("colCountry").Text & ":"
            lstAddress.Columns("colPostalCode").Text = language.d(Globals.lang, langType.app, "postal_code", False)
            lblPostal.Text = lstAddress.Columns("colPostalCode").Text & ":"
            lstAddress.Columns("colPhone").Text = language.d(Globals.lang, langType.app, "phone", False)
            ' The phone label gets " #:" instead of the plain colon.
            lblPhone.Text = lstAddress.Columns("colPhone").Text & " #:"
            'button
            btnShow.Text = language.d(Globals.lang, langType.app, "show", False)
            btnAdd.Text = language.d(Globals.lang, langType.app, "add", False)
            btnEdit.Text = language.d(Globals.lang, langType.app, "edit", False)
            btnDelete.Text = language.d(Globals.lang, langType.app, "delete", False)
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)
            btnSave.Text = language.d(Globals.lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(Globals.lang, langType.app, "cancel", False)

            'error and information messages
            stSelectOnList = language.d(Globals.lang, langType.err, "select_on_list", False)
            '----------------- END LANGUAGE SENSITIVE ------------------------------------------  
        Catch ex As Exception
            ErrorLog.Log(ex)
            Exit Sub
        Finally
            ' Restores the normal cursor even when a lookup throws.
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region
End Class

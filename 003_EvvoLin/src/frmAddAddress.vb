''' <summary>
''' A form that collects address fields, inserts or updates one address record, and then refreshes
''' the address picker on the form that opened it. The constructor records an owner kind, and both
''' save and cancel branch on it to reach the matching public owner form field, which the caller
''' must assign before either button is clicked. The current record ID persists across saves until
''' it is reset to zero after each save, so the next entry is inserted as a new row.
''' </summary>
Public Class frmAddAddress
    Inherits System.Windows.Forms.Form

    Public frmIndividualRec As frmIndividualRec = Nothing
    Public frmAttributes As frmAttributes = Nothing
    Public frmSourceEntry As frmSourceEntry = Nothing

    Private _OwnerType As OwnerType = OwnerType.None
    ''' <summary>
    ''' Zero means nothing is stored yet: a save with zero adds a row and keeps the returned ID,
    ''' while any other value edits that row.
    ''' </summary>
    Private _AddressID As Integer = 0

    Sub New(ByVal OwnerType As OwnerType)

        InitializeComponent()

        _OwnerType = OwnerType
        langSettings()
        Me.txtAddress1.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The family source owner has no branch body, so cancelling for it hides nothing.
        Select Case _OwnerType
            Case OwnerType.IndRec
                Me.frmIndividualRec.pnlAddress.Visible = False
                PopulateAddressTCb(Me.frmIndividualRec.RadcboAddress)
            Case OwnerType.FamSource

            Case OwnerType.IndAtt
                Me.frmAttributes.pnlAddress.Visible = False
            Case OwnerType.SouRec
                Me.frmSourceEntry.pnlAddress.Visible = False
        End Select
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Insert adress into database

        With Me
            Dim tblAddresses As New businessInfo.tblAddresses
            Try

                ' Only the address, first and second address lines, city and state boxes are
                ' tested, so an entry holding just a postal code, country or phone is still
                ' rejected as blank.
                If .txtAddress.Text.Trim = "" And
                   .txtAddress1.Text.Trim = "" And
                   .txtAddress2.Text.Trim = "" And
                   .txtCity.Text.Trim = "" And
                   .txtState.Text.Trim = "" And
                   .txtCity.Text.Trim = "" Then

                    infoProvider(language.d(lang, langType.err, "blank_record", False))
                    Exit Sub

                End If
                tblAddresses.AddressID = ._AddressID
                tblAddresses.Address = .txtAddress.Text
                tblAddresses.Address1 = .txtAddress1.Text
                tblAddresses.Address2 = .txtAddress2.Text
                tblAddresses.City = .txtCity.Text
                tblAddresses.State = .txtState.Text
                tblAddresses.PostCode = .txtPostalCode.Text
                tblAddresses.Country = .cboCountry.Text
                tblAddresses.Phone = .txtPhoneNo.Text

                ' The ID returned by add is kept so the owner combo below can select the new row.
                If ._AddressID = 0 Then

                    ._AddressID = businessDB.tblAddresses.add(tblAddresses)

                Else

                    businessDB.tblAddresses.edit(tblAddresses)

                End If

            Catch ex As Exception

                ErrorLog.Log(ex)
                ' On a database failure the owner forms are left untouched and the typed text
                ' stays on screen for another try.
                Exit Sub

            Finally

                tblAddresses = Nothing

            End Try

            Select Case ._OwnerType
                Case OwnerType.IndAtt
                    PopulateAddressTCb(.frmAttributes.radcboAddress)
                    .frmAttributes.radcboAddress.SelectedValue = ._AddressID

                Case OwnerType.IndRec
                    PopulateAddressTCb(.frmIndividualRec.RadcboAddress)
                    .frmIndividualRec.pnlAddress.Visible = False
                    .frmIndividualRec.RadcboAddress.SelectedValue = ._AddressID
                    ' Dropping the owner's stored instance of this form means the owner has to
                    ' create a fresh one the next time it shows an add-address form.
                    If Not .frmIndividualRec.frmAddAddress Is Nothing Then .frmIndividualRec.frmAddAddress = Nothing
                Case OwnerType.FamSource
                Case OwnerType.SouRec
                    ' The source entry combo is refilled, but unlike the other owners no selection
                    ' is set on it.
                    PopulateAddress(.frmSourceEntry.cboAddress)
                    If Not .frmSourceEntry.frmAddAddress Is Nothing Then .frmSourceEntry.frmAddAddress = Nothing
            End Select

            'clear textboxes for next record
            ._AddressID = 0
            ' Only TextBox children of the entry panel are cleared, so the country combo keeps its
            ' last text.
            For Each C As Control In .pnlAddressEntry.Controls
                If TypeOf C Is TextBox Then C.Text = String.Empty
            Next
            ' The cancel handler is reused to hide the owner's address panel after a save; the
            ' individual record form's panel is hidden above so its combo keeps the new address.
            If ._OwnerType <> OwnerType.IndRec Then btnCancel_Click(sender, e)
        End With
    End Sub

    Private Sub langSettings()

        Try

            Me.Cursor = Cursors.WaitCursor

            ' The language and family settings are reloaded into globals before the labels are
            ' localized, so every label follows the current language setting.
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")

            With Me
                .Text = language.d(lang, langType.app, "add_address", False)

                .lblAddress.Text = language.d(lang, langType.app, "address", False) & ":"

                .lblAddress1.Text = language.d(lang, langType.app, "address1", False) & ":"

                .lblAddress2.Text = language.d(lang, langType.app, "address2", False) & ":"

                .lblCity.Text = language.d(lang, langType.app, "city", False) & ":"

                .lblState.Text = language.d(lang, langType.app, "state", False) & ":"

                .lblCountry.Text = language.d(lang, langType.app, "country", False) & ":"

                .lblPhone.Text = language.d(lang, langType.app, "phone", False) & " #:"

                .lblPostalCode.Text = language.d(lang, langType.app, "postal_code", False) & ":"

                .btnSave.Text = language.d(lang, langType.app, "save_record", False)

                .btnCancel.Text = language.d(lang, langType.app, "cancel", False)
            End With
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Runs even when a lookup throws, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class

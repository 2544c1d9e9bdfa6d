''' <summary>
''' Shown when the trial is over and from Help > Register. It stores the user name and key where
''' keygen.VerifyRegistration reads them and keeps them only when that check passes. Buy goes to
''' PurchaseBilling.
''' </summary>
Public Class frmPurchase

    Private stKeyNotValid As String = "The registration key is not valid."
    Private stNotPaid As String = "The purchase was not completed."
    Private stPaid As String = "Thank you for your purchase. Enter your user name and the key you receive."

    Private Sub frmPurchase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        txtUserName.Text = BusinessRules.RegistryRead("", "username")
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        ' A value never stored reads as Nothing; it is put back as "", which the check reads the same.
        Dim stOldUser As String = If(BusinessRules.RegistryRead("", "username"), "")
        Dim stOldKey As String = If(BusinessRules.RegistryRead("", "key"), "")
        BusinessRules.RegistryWrite("", "username", txtUserName.Text.Trim)
        BusinessRules.RegistryWrite("", "key", txtKey.Text.Trim)
        If keygen.VerifyRegistration() Then
            MsgBox(language.d(Globals.lang, langType.app, "registered_to", False) & " " & txtUserName.Text.Trim, MsgBoxStyle.Information)
            Me.Close()
        Else
            ' A wrong key must not replace a name and key that were stored before.
            BusinessRules.RegistryWrite("", "username", stOldUser)
            BusinessRules.RegistryWrite("", "key", stOldKey)
            MsgBox(stKeyNotValid, MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuy.Click
        If PurchaseBilling.Buy(txtUserName.Text.Trim) Then
            MsgBox(stPaid, MsgBoxStyle.Information)
        Else
            MsgBox(stNotPaid, MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub langSettings()
        Try
            Me.Text = language.d(Globals.lang, langType.app, "register_winfamily", False)
            If main.boExceedTrial OrElse BusinessRules.RegistryRead("", "trial") = "Locked" Then
                lblMessage.Text = language.d(Globals.lang, langType.app, "trial_period_expired", False)
            End If
            btnRegister.Text = language.d(Globals.lang, langType.app, "register_winfamily", False)
            btnBuy.Text = language.d(Globals.lang, langType.app, "purchase", False)
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Stands in for the online shop's billing, where the program would be bought. It takes no
''' payment, hands out no key and answers unpaid; only a test's own call may set Paid.
''' </summary>
Public Class PurchaseBilling
    Public Shared Paid As Boolean = False

    Public Shared Function Buy(ByVal username As String) As Boolean
        Return Paid
    End Function
End Class

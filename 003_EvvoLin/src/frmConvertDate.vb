''' <summary>
''' Tools > Convert date: turns a Gregorian date into its Julian day number and back, through
''' GregToJulianConvertion.
''' </summary>
Public Class frmConvertDate

    Private Sub frmConvertDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
    End Sub

    Private Sub btnToJulian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToJulian.Click
        ' An unreadable date is reported by convertGregorianToJulian itself and leaves the field
        ' empty.
        txtJulian.Text = GregToJulianConvertion.convertGregorianToJulian(txtGregorian.Text.Trim)
    End Sub

    Private Sub btnToGregorian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToGregorian.Click
        If IsNumeric(txtJulian.Text.Trim) Then
            txtGregorian.Text = GregToJulianConvertion.convertJulianToGregorian(CDbl(txtJulian.Text.Trim))
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub langSettings()
        Try
            Me.Text = language.d(Globals.lang, langType.app, "convert_date_format", False)
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Asks for one value, such as a new family's name. The caller sets Text and Label1, shows the
''' form with ShowDialog and then reads txtValue. isCancel stays True unless OK is pressed, so
''' closing the window counts as Cancel.
''' </summary>
Public Class frmInputBox

    Public isCancel As Boolean = True

    Private Sub frmInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        isCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        isCancel = True
        Me.Close()
    End Sub

    Private Sub langSettings()
        Try
            btnOK.Text = language.d(Globals.lang, langType.app, "ok", False)
            btnCancel.Text = language.d(Globals.lang, langType.app, "cancel", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

End Class

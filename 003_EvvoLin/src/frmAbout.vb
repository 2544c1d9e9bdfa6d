''' <summary>
''' Help > About: the program's title, version and copyright from the assembly, and the name it is
''' registered to.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = My.Application.Info.Version.ToString
        lblCopyright.Text = My.Application.Info.Copyright
        ' The registration line is filled only when VerifyRegistration passes; otherwise
        ' lblRegistered keeps the text it has from the designer.
        If keygen.VerifyRegistration() Then
            ' The name comes from the registry value username and follows the translated label,
            ' separated by one space.
            lblRegistered.Text = language.d(Globals.lang, langType.app, "registered_to", False) & " " & BusinessRules.RegistryRead("", "username")
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub langSettings()
        ' A failed lookup is logged and the form still opens, keeping its designer caption and
        ' button text.
        Try
            Me.Text = language.d(Globals.lang, langType.app, "about", False)
            btnOK.Text = language.d(Globals.lang, langType.app, "ok", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

End Class

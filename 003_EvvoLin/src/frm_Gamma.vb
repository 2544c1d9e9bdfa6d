''' <summary>
''' Keeps red, green and blue gamma factors in shared fields that outlive the form, and edits them
''' with three sliders at 0.2 per tick. Load sets the sliders from the stored factors, and each
''' scroll writes its factor back at once.
''' </summary>
Public Class frm_Gamma

    Public Shared nRed As Double
    Public Shared nGreen As Double
    Public Shared nBlue As Double

    Private Sub tbRed_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRed.Scroll
        nRed = (tbRed.Value * 0.2)
        lblRed.Text = "Red: " & nRed
    End Sub

    Private Sub tbGreen_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGreen.Scroll
        nGreen = (tbGreen.Value * 0.2)
        lblGreen.Text = "Green: " & nGreen
    End Sub

    Private Sub tbBlue_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBlue.Scroll
        nBlue = (tbBlue.Value * 0.2)
        lblBlue.Text = "Blue: " & nBlue
    End Sub

    Private Sub frm_ColorGamma_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call langSettings()
        ' A zero factor counts as never set and becomes 0.2, which is one tick. A slider left at
        ' tick 0 stores 0.0, so it comes back as 0.2 the next time the form loads.
        If nRed = 0 Then nRed = 0.2
        If nGreen = 0 Then nGreen = 0.2
        If nBlue = 0 Then nBlue = 0.2

        ' Multiplying by 5 undoes the scroll mapping, so a stored 1.4 lands on tick 7.
        tbRed.Value = CInt(nRed * 5)
        tbGreen.Value = CInt(nGreen * 5)
        tbBlue.Value = CInt(nBlue * 5)

        ' These lines replace the label captions that langSettings just set, so only the title and
        ' buttons keep the translated text.
        lblRed.Text = "Red: " & nRed
        lblGreen.Text = "Green: " & nGreen
        lblBlue.Text = "Blue: " & nBlue
    End Sub
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbFamily = appSettings.f("family")
            Me.Text = language.d(lang, langType.app, "adjust_color", False)
            lblRed.Text = language.d(lang, langType.app, "red", False)
            lblGreen.Text = language.d(lang, langType.app, "green", False)
            lblBlue.Text = language.d(lang, langType.app, "blue", False)
            btnOk.Text = language.d(lang, langType.app, "ok", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)
        Catch ex As Exception
            Call ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
End Class

''' <summary>
''' The start page shown in the main window when no web page is shown: the program's title and
''' the family that is open.
''' </summary>
Public Class frmLogo

    Private Sub frmLogo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = My.Application.Info.Title
        lblFamily.Text = Globals.familyname
    End Sub

End Class

''' <summary>
''' Preview window of every printout: the caller hands the filled report to crviewer.ReportSource
''' and shows the form, usually with ShowDialog.
''' </summary>
Public Class frmReportPreview

    Private Sub frmReportPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = language.d(Globals.lang, langType.app, "print_preview", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class

''' <summary>
''' Tools > Calendar: a month calendar that shows the picked day in the date format set in the
''' options.
''' </summary>
Public Class frmCalendar

    Private Sub frmCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        ShowDate(MonthCalendar1.SelectionStart)
    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ShowDate(e.Start)
    End Sub

    Private Sub ShowDate(ByVal dDate As Date)
        lblDate.Text = DateFormater.Dateformat(appSettings.f("dateformat"), dDate)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub langSettings()
        Try
            Me.Text = language.d(Globals.lang, langType.app, "calendar", False)
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

End Class

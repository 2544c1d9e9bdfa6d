''' <summary>
''' Tools > Calendar: a month calendar that shows the picked day in the date format set in the
''' options, marks the days with events and lists the family's events of that day and month
''' (businessDB.qryCalendarEvent).
''' </summary>
Public Class frmCalendar

    ''' <summary>
    ''' Filled once in frmCalendar_Load and read by ShowDate on every date change, so ShowDate
    ''' relies on Load having run first.
    ''' </summary>
    Private events As DataTable

    Private Sub frmCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        events = businessDB.qryCalendarEvent.sel().Tables(0)
        For Each row As DataRow In events.Rows
            ' Rows whose EventDate is not a date are skipped; the rest bold the same day and month
            ' in every year.
            If IsDate(row("EventDate")) Then MonthCalendar1.AddAnnuallyBoldedDate(CDate(row("EventDate")))
        Next
        ' The bolded dates added above only appear after this refresh.
        MonthCalendar1.UpdateBoldedDates()
        ShowDate(MonthCalendar1.SelectionStart)
    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ShowDate(e.Start)
    End Sub

    Private Sub ShowDate(ByVal dDate As Date)
        lblDate.Text = DateFormater.Dateformat(appSettings.f("dateformat"), dDate)
        lstEvents.Items.Clear()
        For Each row As DataRow In events.Rows
            ' Comparing "MMdd" ignores the year: an event on 7 March 1950 and a picked 7 March
            ' 2024 both give "0307", so it is listed.
            If IsDate(row("EventDate")) AndAlso Format(CDate(row("EventDate")), "MMdd") = Format(dDate, "MMdd") Then
                ' Trim drops only the outer spaces left when trailing fields are empty.
                lstEvents.Items.Add((DateFormater.Dateformat(appSettings.f("dateformat"), CDate(row("EventDate"))) & "  " & row("GivenName") & " " & row("Surname") & "  " & row("Description") & "  " & row("Place")).Trim)
            End If
        Next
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

''' <summary>
''' Lets the user choose which shared data and which printout type to use, and keeps each choice in
''' a tblReportType row whose category is SharedData. The constructor calls langSettings and then
''' PopulateData after InitializeComponent, because both of them work on designer controls.
''' PopulateData checks the stored buttons and puts each row's ID in that button's Tag. Only after
''' that does it set bol, so that later CheckedChanged events write each change back through
''' editReport.
''' </summary>
Public Class frmSharedOption

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        langSettings()
        PopulateData()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Stays False while PopulateData sets Checked, so that loading the stored state does not
    ''' immediately write it back to the table.
    ''' </summary>
    Dim bol As Boolean = False
#Region "PopulateData"
    Private Sub PopulateData()
        Dim LDs As New DataSet
        LDs = businessDB.tblReportType.sel("Where Category='SharedData'")
        For Each la_Row As DataRow In LDs.Tables(0).Rows
            ' Rows with any other ReportDescription are skipped. A button that has no row keeps an
            ' empty Tag, which CInt turns into 0.
            Select Case la_Row.Item("ReportDescription")
                Case "Places"
                    If la_Row.Item("ReportSel") = True Then rdbPlace.Checked = True
                    rdbPlace.Tag = la_Row.Item("ID")
                Case "Source"
                    If la_Row.Item("ReportSel") = True Then rdbSource.Checked = True
                    rdbSource.Tag = la_Row.Item("ID")
                Case "Notes"
                    If la_Row.Item("ReportSel") = True Then rdbNotes.Checked = True
                    rdbNotes.Tag = la_Row.Item("ID")
                Case "Detail"
                    If la_Row.Item("ReportSel") = True Then rdbDetail.Checked = True
                    rdbDetail.Tag = la_Row.Item("ID")
                Case "Overview"
                    If la_Row.Item("ReportSel") = True Then rdbOverview.Checked = True
                    rdbOverview.Tag = la_Row.Item("ID")
            End Select
        Next
        bol = True
    End Sub
#End Region
    Private Sub rdbDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDetail.CheckedChanged, rdbNotes.CheckedChanged, rdbPlace.CheckedChanged, rdbSource.CheckedChanged, rdbOverview.CheckedChanged
        If bol = False Then Exit Sub
        ' When a radio button becomes checked, the button it replaces in the same container also
        ' raises this event. So one click saves two rows: False for the old button and True for
        ' the new one.
        businessDB.tblReportType.editReport(CInt(sender.tag), CBool(sender.checked), "SharedData", "ID=@ID")
    End Sub
#Region "langSettings"
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor

            lang = appSettings.f("language")
            glbFamily = appSettings.f("family")
            GroupBox1.Text = language.d(lang, langType.app, "data", False)
            rdbPlace.Text = language.d(lang, langType.app, "place", False)
            rdbSource.Text = language.d(lang, langType.app, "source", False)
            rdbNotes.Text = language.d(lang, langType.app, "notes", False)
            GroupBox2.Text = language.d(lang, langType.app, "type_of_printout", False)
            rdbDetail.Text = language.d(lang, langType.app, "detail", False)
            rdbOverview.Text = language.d(lang, langType.app, "overview", False)
        Catch ex As Exception
            ' An exception here skips the label assignments that follow it, so those controls keep
            ' their designer text and the form still opens.
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region
End Class

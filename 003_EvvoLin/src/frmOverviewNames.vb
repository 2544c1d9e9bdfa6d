' A form that lets the user choose whether the overview report covers all names or only a range
' between a start value and an end value. The constructor first sets the localized captions and
' then restores the saved choice. To do that it reads the rows of tbl_ReportType that are selected
' and in the Overview category, and maps each row's Tag to the radio buttons and text boxes.
' Saving clears the overview selection and then writes either the All marker or the upper-cased
' start and end values.
Imports System.Data.OleDb
Public Class frmOverviewNames

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' langSettings runs before PopulateInfo and sets the shared lang, which btnSave_Click
        ' later uses for its message.
        langSettings()
        'Add any initialization after the InitializeComponent() call

        PopulateInfo()
    End Sub

    Private Sub PopulateInfo()
        Dim dset As New DataSet
        dset = businessDB.tmpAddress.sel("Select * from tbl_ReportType where ReportSel=True and Category='Overview'")
        For Each dRow As DataRow In dset.Tables(0).Rows
            ' Tags other than Start, End or All are ignored, and either a Start row or an End row
            ' selects the range option.
            Select Case dRow("Tag")
                Case "Start"
                    rdbFrom.Checked = True
                    txtStart.Text = dRow("ReportDescription")
                Case "End"
                    rdbFrom.Checked = True
                    txtEnd.Text = dRow("ReportDescription")
                Case "All"
                    rdbAll.Checked = True
            End Select
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Both branches call SetFalseOverview before any SetTrueOverview, so the earlier selection
        ' is cleared before the new one is written.
        If rdbAll.Checked = True Then
            'set all false for overview
            businessDB.tblReportType.SetFalseOverview()
            'set filter for all
            businessDB.tblReportType.SetTrueOverview("All", "All")
        Else
            'set all false for overview
            businessDB.tblReportType.SetFalseOverview()
            ' The values are upper-cased again here because text entered without a key release,
            ' such as a mouse paste, skips the KeyUp conversion.
            businessDB.tblReportType.SetTrueOverview(txtStart.Text.ToUpper, "Start")
            businessDB.tblReportType.SetTrueOverview(txtEnd.Text.ToUpper, "End")
        End If
        MsgBox(language.d(lang, langType.err, "config_saved", False), MsgBoxStyle.Information, language.d(lang, langType.err, "option_saved", False))
    End Sub

    Private Sub txtStart_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStart.KeyUp
        txtStart.Text = txtStart.Text.ToUpper
    End Sub

    Private Sub txtEnd_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnd.KeyUp
        txtEnd.Text = txtEnd.Text.ToUpper
    End Sub


    Private Sub langSettings()
        ' If reading settings or captions fails, the error is logged and the remaining captions
        ' are left unset, and Finally always restores the cursor.
        Try
            Cursor = Cursors.WaitCursor
            'work out which language to display the menu options in

            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            Label1.Text = language.d(lang, langType.app, "which_names", False)
            rdbAll.Text = language.d(lang, langType.app, "all", False)
            rdbFrom.Text = language.d(lang, langType.app, "from", False)
            Label2.Text = language.d(lang, langType.app, "to", False)
            btnSave.Text = language.d(lang, langType.app, "save_record", False)


        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try


    End Sub


End Class

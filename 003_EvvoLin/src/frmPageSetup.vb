' A dialog that shows and saves the sort order and page options for reports. The constructor sets
' translated captions, then reads the saved rows for both categories from the report-type table.
' Each control's Tag is set to its row ID, and the control is checked if its row is selected. The
' flag bol stays False while loading, so the change handlers do not write the initial state back.
' After loading, each user change is written at once through editReport, keyed by the sender's
' Tag.
Option Explicit On

Imports Telerik.WinControls

Public Class frmPageSetup
    Inherits System.Windows.Forms.Form
    Public frmreports As frmReports
    ''' <summary>
    ''' Guard flag: False until LoadSelection finishes, so CheckedChanged events raised by setting
    ''' Checked during loading are ignored.
    ''' </summary>
    Dim bol As Boolean = False

    ''' <summary>
    ''' Passing 1 disables the sort group; any other value enables it.
    ''' </summary>
    Public Sub New(ByVal strReport As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        langSettings()
        LoadSelection()
        'if  printing anc lines
        If strReport = 1 Then
            grpSort.Enabled = False
        Else
            grpSort.Enabled = True
        End If
    End Sub

    Sub LoadSelection()
        Dim ds As New DataSet
        ds = businessDB.tblReportType.sel("Where Category='Sort' or Category='Page Option'")
        For Each dr As DataRow In ds.Tables(0).Rows
            ' Descriptions not listed here are skipped, and a control with no matching row keeps
            ' an empty Tag.
            Select Case dr("ReportDescription")
                Case Is = "Givenname"
                    rdbFirstname.Tag = dr("ID")
                    ' Any ReportSel value other than False counts as selected.
                    If Not dr("ReportSel") = False Then rdbFirstname.Checked = True
                Case Is = "Surname"
                    rdbSurname.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then rdbSurname.Checked = True
                Case Is = "BirthDate"
                    rdbBirth.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then rdbBirth.Checked = True
                Case Is = "ID #"
                    rdbID.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then rdbID.Checked = True
                Case Is = "Generation"
                    rdbGeneration.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then rdbGeneration.Checked = True
                Case Is = "Ancestor #"
                    rdbAnc.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then rdbAnc.Checked = True
                Case Is = "Page Num"
                    chkPageNum.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then chkPageNum.Checked = True
                Case Is = "Header"
                    chkHeader.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then chkHeader.Checked = True
                Case Is = "Date"
                    chkDate.Tag = dr("ID")
                    If Not dr("ReportSel") = False Then chkDate.Checked = True
            End Select
        Next
        bol = True
    End Sub

    ''' <summary>
    ''' One handler serves all six sort buttons, because the sort choice is exclusive.
    ''' </summary>
    Private Sub rdbFirstname_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbFirstname.CheckedChanged, rdbSurname.CheckedChanged, rdbBirth.CheckedChanged, rdbID.CheckedChanged, rdbGeneration.CheckedChanged, rdbAnc.CheckedChanged
        If bol = False Then Exit Sub
        ' Switching buttons raises CheckedChanged twice: once on the button being cleared and once
        ' on the one being set. Only the newly checked button writes, so each switch makes one
        ' pair of updates.
        If sender.checked = False Then Exit Sub
        'First make sure all sort criteria are unselected
        businessDB.tblReportType.editReport(sender.Tag, False, "Sort", "ID<>@ID")
        'Then update the selected option
        businessDB.tblReportType.editReport(sender.Tag, sender.checked, "Sort", "ID=@ID")
    End Sub

    ''' <summary>
    ''' Page options are independent, so both checking and clearing write the new state to that
    ''' control's own row only.
    ''' </summary>
    Private Sub chkDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPageNum.CheckedChanged, chkHeader.CheckedChanged, chkDate.CheckedChanged
        If bol = False Then Exit Sub
        businessDB.tblReportType.editReport(sender.Tag, sender.checked, "Page Option", "ID=@ID")
    End Sub

    Private Sub langSettings()
        Try
            ' A wait cursor is shown while captions load. Finally restores it even if a lookup
            ' throws, though captions after the failing one keep their designer text.
            Cursor = Cursors.WaitCursor
            'Language Settings
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            grpSort.Text = language.d(lang, langType.app, "sort", False)
            rdbFirstname.Text = language.d(lang, langType.app, "firstname", False)
            rdbSurname.Text = language.d(lang, langType.app, "surname", False)
            rdbBirth.Text = language.d(lang, langType.app, "birth_date", False)
            rdbID.Text = language.d(lang, langType.app, "id_number", False)
            rdbGeneration.Text = language.d(lang, langType.app, "generation", False)
            rdbAnc.Text = language.d(lang, langType.app, "anc", False)
            grpOthers.Text = language.d(lang, langType.app, "others", False)
            chkPageNum.Text = language.d(lang, langType.app, "page_number", False)
            chkHeader.Text = language.d(lang, langType.app, "header", False)
            chkDate.Text = language.d(lang, langType.app, "date", False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class

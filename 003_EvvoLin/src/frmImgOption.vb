' Shows the "Mosaic" report-type rows as four layout radio buttons and two data check boxes, and
' saves each change to the table. The constructor loads the rows, sets each control's checked
' state, and stores the row ID in the control's Tag. It then sets the ready flag, and only after
' that does the shared CheckedChanged handler write changes back by ID. Captions are localized
' afterwards.
Imports System.Data
Imports EvvoLin.businessDB
Imports WFTools

Public Class frmImgOption
    ''' <summary>
    ''' Ready flag: False while PopulateData sets Checked. Setting Checked raises CheckedChanged,
    ''' and without this guard loading the form would write every loaded value straight back to the
    ''' table.
    ''' </summary>
    Dim bol As Boolean = False

    Public Sub New()
        InitializeComponent()
        PopulateData()
        langSettings()
    End Sub
    Private Sub PopulateData()
        Dim ds As New DataSet
        ' Each row is matched to its control by ReportDescription. Rows with any other description
        ' are ignored, and a control with no matching row keeps its designer state.
        ds = tblReportType.sel("Where Category='Mosaic'")
        For Each drRow As DataRow In ds.Tables(0).Rows
            Select Case drRow!ReportDescription
                Case "Thumbnail"
                    If drRow!ReportSel = True Then
                        rdbThumbnail.Checked = True
                    End If
                    rdbThumbnail.Tag = drRow!ID
                Case "4Image"
                    If drRow!ReportSel = True Then
                        rdb4Image.Checked = True
                    End If
                    rdb4Image.Tag = drRow!ID
                Case "2Image"
                    If drRow!ReportSel = True Then
                        rdb2Image.Checked = True
                    End If
                    rdb2Image.Tag = drRow!ID
                Case "1Image"
                    If drRow!ReportSel = True Then
                        rdb1Image.Checked = True
                    End If
                    rdb1Image.Tag = drRow!ID
                Case "IndividualPictures"
                    If drRow!ReportSel = True Then
                        chkIndividual.Checked = True
                    End If
                    chkIndividual.Tag = drRow!ID
                Case "FamilyPictures"
                    If drRow!ReportSel = True Then
                        chkFamily.Checked = True
                    End If
                    chkFamily.Tag = drRow!ID
            End Select
        Next
        ' Set only after the loop finishes, so only changes the user makes later reach the
        ' handler.
        bol = True
    End Sub

    ''' <summary>
    ''' One handler serves all six controls. sender's Tag holds the row ID and its Checked holds the
    ''' new ReportSel value. A radio button being cleared also raises CheckedChanged, so its row is
    ''' written as unchecked too.
    ''' </summary>
    Private Sub chkFamily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIndividual.CheckedChanged, chkFamily.CheckedChanged, rdb1Image.CheckedChanged, rdb2Image.CheckedChanged, rdb4Image.CheckedChanged, rdbThumbnail.CheckedChanged
        If bol = False Then Exit Sub
        tblReportType.editReport(sender.tag, sender.checked, "Mosaic", "ID=@ID")
    End Sub

    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Reads the language and family settings into shared variables, then fetches each
            ' caption by key. If any lookup fails, the exception is logged, and the captions set
            ' before the failure stay. The cursor is restored either way.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            GroupBox1.Text = language.d(lang, langType.app, "image_report_type", False)
            rdbThumbnail.Text = language.d(lang, langType.app, "thumbnail", False)
            rdb4Image.Text = language.d(lang, langType.app, "four_image", False)
            rdb2Image.Text = language.d(lang, langType.app, "two_image", False)
            rdb1Image.Text = language.d(lang, langType.app, "one_image", False)

            grpData.Text = language.d(lang, langType.app, "data", False)
            chkIndividual.Text = language.d(lang, langType.app, "individual_pictures", False)
            chkFamily.Text = language.d(lang, langType.app, "family_pictures", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

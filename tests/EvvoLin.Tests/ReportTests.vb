Imports System.IO
Imports Xunit

Public Class ReportTests

    ''' <summary>
    ''' The person's data sheet (frmReports.GenerateIndividualReport) of a one-person family made
    ''' here opens frmReportPreview, whose viewer shows the row the report code computed.
    ''' </summary>
    <Fact>
    Public Sub PersonDataSheetReachesTheViewer()
        TestFamily.Open("Report")
        Dim id As Integer = TestFamily.AddPerson("Ada", "Lovell")
        main.loadIndividualRecord()

        ' The preview is modal: a timer running in its message loop reads the viewer's grid and
        ' closes it.
        Dim shown As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each preview As frmReportPreview In Application.OpenForms.OfType(Of frmReportPreview)().ToList()
                                       If Not preview.Visible Then Continue For
                                       Dim viewer As Control = preview.Controls("crviewer")
                                       Dim grid As DataGridView = viewer.Controls.OfType(Of DataGridView)().Single()
                                       For Each row As DataGridViewRow In grid.Rows
                                           shown.Add(row.Cells("IndividualID").Value & " " & row.Cells("Givenname").Value & " " & row.Cells("Surname").Value)
                                       Next
                                       preview.Close()
                                   Next
                               End Sub
        timer.Start()
        Using reports As New frmReports
            reports.GenerateIndividualReport(id)
        End Using
        timer.Stop()

        Assert.Equal({id & " Ada Lovell"}, shown.ToArray())
    End Sub
End Class

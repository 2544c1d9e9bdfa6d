Imports System.IO
Imports Xunit

Public Class ReportTests

    ''' <summary>
    ''' The person's data sheet (frmReports.GenerateIndividualReport) of a one-person family made
    ''' here opens frmReportPreview, whose viewer shows the row the report code computed.
    ''' </summary>
    <Fact>
    Public Sub PersonDataSheetReachesTheViewer()
        ' A new family as frmMain.CreateNewFamily makes one: the empty template copied into a
        ' folder of the same name, beside the shared winconfig.ge7.
        OleDbProvider.disposeConnection()
        Globals.WFAppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        Globals.WFFamilyPath = Path.Combine(Path.GetTempPath(), "evvolin-report-" & Guid.NewGuid.ToString("N")) & "/"
        Globals.familyname = "Report"
        Globals.glbfamily = Globals.WFFamilyPath & Globals.familyname
        Directory.CreateDirectory(Globals.glbfamily)
        File.Copy(Path.Combine(Globals.WFAppPath, "winconfig.ge7"), Globals.WFFamilyPath & "winconfig.ge7")
        Dim familyFile As String = Path.Combine(Globals.glbfamily, Globals.familyname & Globals.Extension)
        File.Copy(Path.Combine(Globals.WFAppPath, "ralnoria.ge7"), familyFile)
        For Each table As String In {"tbl_events", "tbl_dateformat", "tbl_Backup", "tbl_Report", "tbl_ReportType", "tmpPersonalData"}
            BusinessRules.NewFamily(familyFile, table)
        Next
        Globals.lang = "english"
        main.dsLangApp = New DataSet
        main.dsLangApp.ReadXml(Path.Combine(Globals.WFAppPath, "language", "english", "english_app.xml"))

        Dim person As New businessInfo.tblIndividualRecords
        person.Sex = "Female"
        Dim id As Integer = businessDB.tblIndividualRecords.add(person)
        Dim name As New businessInfo.tblPersonalName
        name.GivenName = "Ada"
        name.Surname = "Lovell"
        name.IndividualRecordID = id
        businessDB.tblPersonalName.add(name)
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

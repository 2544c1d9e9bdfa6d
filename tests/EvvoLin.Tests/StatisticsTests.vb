Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Microsoft.Tools.Graphs.Bars
Imports Microsoft.Tools.Graphs.Legends

''' <summary>
''' View > Statistics (frmStatistics): a graph chosen by its option and drawn with
''' btnGenerateGraph on families made here; the assertions read the graph's bars and legend, or
''' the rows the report viewer shows.
''' </summary>
Public Class StatisticsTests


    ''' <summary>A person born on a date.</summary>
    Private Shared Function Born(ByVal given As String, ByVal surname As String, ByVal sex As String, ByVal birth As String) As Integer
        Dim id As Integer = TestFamily.AddPerson(given, surname, sex)
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET BIRTDATE = @d WHERE IndividualRecordID = @id", birth, id)
        Return id
    End Function

    ''' <summary>A couple married on a date, with the given number of children.</summary>
    Private Shared Function Couple(ByVal husband As Integer, ByVal wife As Integer, ByVal married As String, ByVal children As Integer) As Integer
        Dim family As Integer = MainWindow.Exec("INSERT INTO tbl_FamilyRecords (HUSBID, WIFEID, MARRDATE) VALUES (@h, @w, @d)", husband, wife, married)
        MainWindow.Exec("INSERT INTO tbl_SpouseToFamilyLink (IndividualRecordID, FamilyRecordID, Description, [LineNo]) VALUES (@i, @f, 'HUSB', 1)", husband, family)
        MainWindow.Exec("INSERT INTO tbl_SpouseToFamilyLink (IndividualRecordID, FamilyRecordID, Description, [LineNo]) VALUES (@i, @f, 'WIFE', 1)", wife, family)
        For n As Integer = 1 To children
            Dim child As Integer = Born("Child" & n, "Of" & family, "Male", "01 Jan " & (Year(CDate(married)) + n))
            MainWindow.Exec("INSERT INTO tbl_ChildToFamilyLink (IndividualRecordID, FamilyRecordID, LinkageType, [LineNo], isFamilyDefault) VALUES (@i, @f, 'Birth', @n, 1)", child, family, n)
        Next
        Return family
    End Function

    ''' <summary>
    ''' Three marriages: Carl (born 1948) and Mary (born 1950) in 1970 with one child, Paul and Anna
    ''' in 1975 with two, Jim and Eve in 2010 with two. Carl died in 2000.
    ''' </summary>
    Private Shared Sub MakeFamilies()
        TestFamily.Open("Statistics")
        Dim carl As Integer = Born("Carl", "Adams", "Male", "01 Mar 1948")
        Couple(carl, Born("Mary", "Baker", "Female", "05 May 1950"), "10 Jun 1970", 1)
        Couple(Born("Paul", "Clark", "Male", "01 Apr 1950"), Born("Anna", "Dale", "Female", "01 Apr 1952"), "01 Jul 1975", 2)
        Couple(Born("Jim", "Ford", "Male", "01 Apr 1980"), Born("Eve", "Gray", "Female", "01 Apr 1982"), "01 Jul 2010", 2)
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET DEATDATE = @d WHERE IndividualRecordID = @id", "01 Jan 2000", carl)
        main.loadIndividualRecord()
    End Sub

    ''' <summary>View > Statistics: the statistics window the menu opens.</summary>
    Private Shared Function OpenStatistics(ByVal f As frmMain) As frmStatistics
        MainWindow.Click(f, "mnuView2", "mnuStatistics2")
        Return MainWindow.Child(Of frmStatistics)(f)
    End Function

    ''' <summary>The bars (colour name, value and label) and legend (colour name and text) of the graph preview btnGenerateGraph opens.</summary>
    Private Shared Function Graph(ByVal statistics As frmStatistics, ByVal legend As List(Of String)) As List(Of String)
        Dim bars As New List(Of String)
        MainWindow.Respond = Function(box)
                                 Dim preview As frmStatisticsPreview = TryCast(box, frmStatisticsPreview)
                                 If preview Is Nothing Then Return False
                                 Dim current As BarGraph = CType(GetType(frmStatisticsPreview).GetField("currentGraph", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(preview), BarGraph)
                                 bars.AddRange(current.BarSliceCollection.Cast(Of BarSlice)().Select(Function(s) s.Color.Name & "|" & s.Value & "|" & s.Text))
                                 Dim entries As LegendEntryCollection = CType(GetType(frmStatisticsPreview).GetField("lec", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(preview), LegendEntryCollection)
                                 If entries IsNot Nothing Then legend.AddRange(entries.Select(Function(e) e.Color.Name & "|" & e.Text))
                                 Return False
                             End Function
        MainWindow.ToolItem(statistics, "btnGenerateGraph").PerformClick()
        Return bars
    End Function

    ''' <summary>
    ''' View > Statistics opens the window; children per marriage counts each marriage
    ''' once (one with 1 child, two with 2); age at first marriage by year of birth counts the
    ''' marriages in 30-year bands; in the age graph the red bars count the men (Carl alone at
    ''' 20-24), the blue the women (Mary and Anna), as the legend says.
    ''' </summary>
    <Fact>
    Public Sub BarGraphsCountTheFamilysMarriages()
        MakeFamilies()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim statistics As frmStatistics = OpenStatistics(f)
            Dim legend As New List(Of String)
            statistics.optChildrenPerMarriage.Checked = True
            Assert.Equal({"Red|1|1", "Red|2|2"}, Graph(statistics, legend))

            statistics.optAgeAtFirstMarriage.Checked = True
            statistics.chkDistributedByYearOfBirth.Checked = True
            Assert.Equal({"Red|4|1970-2000", "Red|2|2010"}, Graph(statistics, legend))

            statistics.chkDistributedByYearOfBirth.Checked = False
            Dim ages As List(Of String) = Graph(statistics, legend)
            Assert.Equal({"Red|1|", "Blue|2|20-24"}, ages.Skip(8).Take(2))
            Assert.Equal({"Red|Male", "Blue|Female"}, legend)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>A child taken out of a family is no longer counted for that marriage.</summary>
    <Fact>
    Public Sub ChildrenPerMarriageSkipsARemovedChild()
        MakeFamilies()
        Dim family As Integer = MainWindow.Scalar("SELECT MAX(FamilyRecordID) FROM tbl_FamilyRecords")
        Dim child As Integer = MainWindow.Scalar("SELECT IndividualRecordID FROM tbl_ChildToFamilyLink WHERE FamilyRecordID = @f AND [LineNo] = 2", family)
        businessDB.tblChildToFamilyLink.disconnect(child, family)
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim statistics As frmStatistics = OpenStatistics(f)
            statistics.optChildrenPerMarriage.Checked = True
            Assert.Equal({"Red|2|1", "Red|1|2"}, Graph(statistics, New List(Of String)))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The graph's print preview shows the graph's picture and its legend.</summary>
    <Fact>
    Public Sub GraphPrintPreviewShowsThePictureAndLegend()
        MakeFamilies()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim statistics As frmStatistics = OpenStatistics(f)
            statistics.optAgeAtFirstMarriage.Checked = True
            Dim shown As DataRowView = Nothing
            Dim printed As Boolean = False
            MainWindow.Respond = Function(box)
                                     If TypeOf box Is frmReportPreview Then
                                         shown = CType(MainWindow.AllControls(box).OfType(Of DataGridView)().First().DataSource, DataView)(0)
                                         Return False
                                     End If
                                     Dim preview As frmStatisticsPreview = TryCast(box, frmStatisticsPreview)
                                     If preview Is Nothing OrElse printed Then Return preview IsNot Nothing AndAlso shown Is Nothing
                                     printed = True
                                     ' Clicked from the preview's own loop, so that the report viewer it opens is answered too.
                                     preview.BeginInvoke(New Action(AddressOf MainWindow.ToolItem(preview, "btnPrintPreview").PerformClick))
                                     Return True
                                 End Function
            MainWindow.ToolItem(statistics, "btnGenerateGraph").PerformClick()

            Assert.NotNull(shown)
            For Each column As String In {"Picture", "Legend"}
                Assert.IsType(Of Byte())(shown(column))
                Using picture As Image = Image.FromStream(New MemoryStream(CType(shown(column), Byte())))
                    Assert.True(picture.Width > 0)
                End Using
            Next
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The time lines list every person with the years of birth and death.</summary>
    <Fact>
    Public Sub TimeLinesListEachPersonsYears()
        MakeFamilies()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim statistics As frmStatistics = OpenStatistics(f)
            statistics.optTimeLines.Checked = True
            MainWindow.Respond = Function(box) TypeOf box Is frmReportPreview
            Dim rows As List(Of String) = MainWindow.ReportRows(Sub() MainWindow.ToolItem(statistics, "btnGenerateGraph").PerformClick())
            Assert.Equal(11, rows.Count)
            Assert.Contains(rows, Function(r) r.StartsWith("1|Carl Adams|1948|2000|"))
            Assert.Contains(rows, Function(r) r.StartsWith("2|Mary Baker|1950||"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Time lines from 1900 to 2000 have the spans 1900-1925, 1925-1950, 1950-1975 and 1975-2000:
    ''' Adam (1900-1950) and Ruth (1930-1950), who died in the boundary year 1950, are drawn in the
    ''' span that ends then.
    ''' </summary>
    <Fact>
    Public Sub TimeLinesDrawADeathInTheSpansLastYear()
        TestFamily.Open("TimeLines")
        Dim adam As Integer = Born("Adam", "Hill", "Male", "01 Mar 1900")
        Dim ruth As Integer = Born("Ruth", "Hill", "Female", "01 Mar 1930")
        Born("Lea", "Hill", "Female", "01 Mar 1990")
        MainWindow.Exec("UPDATE tbl_IndividualRecords SET DEATDATE = @d WHERE IndividualRecordID IN (@a, @r)", "01 Jun 1950", adam, ruth)
        main.loadIndividualRecord()
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim statistics As frmStatistics = OpenStatistics(f)
            statistics.optTimeLines.Checked = True
            MainWindow.Respond = Function(box) TypeOf box Is frmReportPreview
            Dim rows As List(Of String) = MainWindow.ReportRows(Sub() MainWindow.ToolItem(statistics, "btnGenerateGraph").PerformClick())
            Assert.Equal("3333333   ", rows.Single(Function(r) r.StartsWith(adam & "|Adam Hill|1900|1950|")).Split("|"c)(5))
            Assert.Equal("   333333", rows.Single(Function(r) r.StartsWith(ruth & "|Ruth Hill|1930|1950|")).Split("|"c)(5))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

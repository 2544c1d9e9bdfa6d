''' <summary>
''' Draws a statistics table as a bar graph, with a male/female legend for some options, and can
''' send both images to a printable report. The constructor stores the table and chosen option and
''' adds every plotted cell into _highValue. Load then applies translated captions and builds the
''' graph and legend. loadBarGraph turns each cell into a bar slice scaled by loadBarGraphValue, and
''' it runs again whenever the amount/percent choice changes. Resizing the graph label redraws
''' currentGraph at the new size, and printing saves both images as JPEG files, reads them back as
''' bytes and binds them to a one-row report table.
''' </summary>
Public Class frmStatisticsPreview

    ''' <summary>
    ''' currentGraph stays Nothing until loadBarGraph runs, and lblGraph_SizeChanged uses that to
    ''' skip redrawing before any graph exists.
    ''' </summary>
    Dim currentGraph As Microsoft.Tools.Graphs.GraphBase = Nothing
    Dim l As Microsoft.Tools.Graphs.Legends.Legend = New Microsoft.Tools.Graphs.Legends.Legend(Size.Empty)
    Dim bg As New Microsoft.Tools.Graphs.Bars.BarGraph
    Dim lec As Microsoft.Tools.Graphs.Legends.LegendEntryCollection

    Dim _Options As Options
    Dim _dtTable As DataTable
    Dim _caption As String = String.Empty
    ''' <summary>
    ''' Denominator for percent mode: the sum of the plotted values, computed once here in the
    ''' constructor and not recomputed by loadBarGraph.
    ''' </summary>
    Dim _highValue As Integer = 0

    'Options
    Public Sub New(ByVal Options As Options, ByVal dtTable As DataTable, ByVal caption As String, Optional ByVal Timeline As Boolean = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Options = Options
        _dtTable = dtTable
        _caption = caption
        Text = caption

        ' Column layout per option must match loadBarGraph: age options read M0..M19 and F0..F19,
        ' duration reads twenty columns and month options read columns named "1" to "12".
        Select Case Options
            Case Options.Graph_ChildrenPerMarriage
                For Each dr As DataRow In _dtTable.Rows
                    ' Adds the ID column of each row, the same column loadBarGraph plots as slice
                    ' height, while "count" only supplies the slice text.
                    _highValue += dr.Item("ID")
                Next
            Case Options.Graph_AgeOfDeath, Options.Graph_AgeAtFirstMarriage, Options.Graph_AgeAtFirstChild, Options.Graph_AgeAtLastChild
                For Each dr As DataRow In _dtTable.Rows
                    For n As Int16 = 0 To 19
                        _highValue += dr("M" & n) + dr("F" & n)
                    Next
                Next
            Case Options.Graph_DurationOfMarriage
                For Each dr As DataRow In _dtTable.Rows
                    For n As Int16 = 0 To 19
                        ' An Int16 index reads the column by position, whereas loadBarGraph reads
                        ' dr(n.ToString) by column name. Both reach the same cell only when column
                        ' n is named with those digits.
                        _highValue += dr(n)
                    Next
                Next

                lblGraph.Dock = DockStyle.Fill
                lblGraph.BringToFront()
                lblGraph.Refresh()

            Case Options.Graph_MonthOfBirth, Options.Graph_MonthOfDeath
                For Each dr As DataRow In _dtTable.Rows
                    For n As Int16 = 1 To 12
                        _highValue += dr(n.ToString)
                    Next
                Next

                lblGraph.Dock = DockStyle.Fill
                lblGraph.BringToFront()
                lblGraph.Refresh()
        End Select
    End Sub

    ''' <summary>
    ''' Maps a bucket index to a five-year label, e.g. 3 gives "15-19", and 19 covers 95 and up. Any
    ''' index outside 0..19 matches no case and returns Nothing. The duration graph uses the same
    ''' labels.
    ''' </summary>
    Private Function getAgeofDeathRange(ByVal i As Integer) As String
        Select Case i
            Case 0
                Return "0-4"
            Case 1
                Return "5-9"
            Case 2
                Return "10-14"
            Case 3
                Return "15-19"
            Case 4
                Return "20-24"
            Case 5
                Return "25-29"
            Case 6
                Return "30-34"
            Case 7
                Return "35-39"
            Case 8
                Return "40-44"
            Case 9
                Return "45-49"
            Case 10
                Return "50-54"
            Case 11
                Return "55-59"
            Case 12
                Return "60-64"
            Case 13
                Return "65-69"
            Case 14
                Return "70-74"
            Case 15
                Return "75-79"
            Case 16
                Return "80-84"
            Case 17
                Return "85-89"
            Case 18
                Return "90-94"
            Case 19
                Return "95 > "
        End Select
    End Function

    Private Sub frmStatisticsPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()

        ' Without a table the captions are still translated, but no graph or legend is built.
        If _dtTable Is Nothing Then Exit Sub

        Call loadBarGraph()
        Call loadBarGraphLegend()
    End Sub

    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub loadBarGraph()
        ' A fresh BarGraph sized to the label is created on every call, so toggling amount/percent
        ' rebuilds the whole graph.
        bg = New Microsoft.Tools.Graphs.Bars.BarGraph(lblGraph.Size)

        bg.MinScaleValue = 0
        bg.Text = _caption
        bg.Color = Color.White
        bg.ColorGradient = Color.Olive
        bg.MarginForTextOnAxis = 20
        bg.MultiBarDisplayStyle = Microsoft.Tools.Graphs.Bars.MultiBarDisplayStyle.Stacked
        bg.ShowBarSliceText = True

        bg.ShowGrid = True
        bg.GridSpacingValue = 0
        bg.RoundOffGridHeight = True

        '- Create BarSlices collection
        Dim b As New Microsoft.Tools.Graphs.Bars.BarSliceCollection


        Select Case _Options
            Case Options.Graph_ChildrenPerMarriage
                For Each dr As DataRow In _dtTable.Rows

                    ' A zero value is plotted as 0.09 instead of going through loadBarGraphValue.
                    ' Nonzero IDs are scaled to a count or a percentage.
                    b.Add(New Microsoft.Tools.Graphs.Bars.BarSlice(IIf(dr("ID") = 0, 0.09, loadBarGraphValue(CInt(dr("ID")))), Color.Red, Color.White, CStr(dr("count"))))
                Next
            Case Options.Graph_AgeOfDeath, Options.Graph_AgeAtFirstMarriage, Options.Graph_AgeAtFirstChild, Options.Graph_AgeAtLastChild
                For Each dr As DataRow In _dtTable.Rows
                    For n As Int16 = 0 To 19
                        ' Each of the twenty buckets adds two slices, a red male slice with no
                        ' text and then a blue female slice labelled with its range, so one row
                        ' yields 40 slices.
                        b.Add(New Microsoft.Tools.Graphs.Bars.BarSlice(IIf(dr("M" & n) = 0, 0.09, loadBarGraphValue(CInt(dr("M" & n)))), Color.Red, Color.White, ""))
                        b.Add(New Microsoft.Tools.Graphs.Bars.BarSlice(IIf(dr("F" & n) = 0, 0.09, loadBarGraphValue(CInt(dr("F" & n)))), Color.Blue, Color.White, getAgeofDeathRange(n)))
                    Next
                Next
            Case Options.Graph_DurationOfMarriage
                For Each dr As DataRow In _dtTable.Rows
                    For n As Int16 = 0 To 19
                        b.Add(New Microsoft.Tools.Graphs.Bars.BarSlice(IIf(dr(n.ToString) = 0, 0.09, loadBarGraphValue(CInt(dr(n.ToString)))), Color.Blue, Color.White, getAgeofDeathRange(n)))
                    Next
                Next
            Case Options.Graph_MonthOfBirth, Options.Graph_MonthOfDeath
                For Each dr As DataRow In _dtTable.Rows
                    For n As Int16 = 1 To 12
                        ' MonthName(n, True) gives the abbreviated month name in the current
                        ' culture, e.g. 1 gives "Jan" under English settings.
                        b.Add(New Microsoft.Tools.Graphs.Bars.BarSlice(IIf(dr(n.ToString) = 0, 0.09, loadBarGraphValue(CInt(dr(n.ToString)))), Color.Blue, Color.White, MonthName(n, True)))
                    Next
                Next
        End Select


        '- Assign BarSlices collection to BarGraph object
        bg.BarSliceCollection = b

        '- Resize control to fit graph and legend
        lblGraph.Size = bg.Size

        ' Keeping the graph here lets lblGraph_SizeChanged render it again, and the resize just
        ' above can already raise that event.
        currentGraph = bg


        lblGraph.Image = Microsoft.Tools.Graphs.GraphRenderer.DrawGraph(currentGraph)

        lblGraph.Refresh()
    End Sub

    Private Sub loadBarGraphLegend()
        Select Case _Options
            Case Options.Graph_AgeOfDeath, Options.Graph_AgeAtFirstMarriage, Options.Graph_AgeAtFirstChild, Options.Graph_AgeAtLastChild
                ' Only the four age options get a legend, with red and blue matching the male and
                ' female slices.
                l = New Microsoft.Tools.Graphs.Legends.Legend(lblLegend.Size)

                lec = New Microsoft.Tools.Graphs.Legends.LegendEntryCollection
                lec.Add(New Microsoft.Tools.Graphs.Legends.LegendEntry(Color.Red, language.d(lang, langType.app, "Male", False)))
                lec.Add(New Microsoft.Tools.Graphs.Legends.LegendEntry(Color.Blue, language.d(lang, langType.app, "Female", False)))

                l.LegendEntryCollection = lec

                ' The heading is fixed text, unlike the entry names, which go through the
                ' translation lookup.
                l.Text = "Legend"

                lblLegend.Image = Microsoft.Tools.Graphs.GraphRenderer.DrawLegend(l)
                lblLegend.BorderStyle = BorderStyle.FixedSingle
            Case Else
                lblGraph.Dock = DockStyle.Fill
                lblGraph.BringToFront()
                lblGraph.Refresh()
        End Select

    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object. Amount mode returns the count
    ''' unchanged. Percent mode returns value / _highValue * 100, e.g. 25 out of a total of 200
    ''' gives 12.5. Callers replace zero with 0.09 before calling.
    ''' </summary>
    Private Function loadBarGraphValue(ByVal value As Integer)
        If optAmount.Checked Then
            Return value
        ElseIf optPercent.Checked Then
            If value > 0 Then
                Return (value / _highValue) * 100
            End If
        End If
    End Function

    ''' <summary>
    ''' Handles both radio buttons, so switching the choice raises CheckedChanged on each and
    ''' rebuilds the graph twice. The legend is left as it is because it does not depend on the
    ''' scaling.
    ''' </summary>
    Private Sub optAmount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAmount.CheckedChanged, optPercent.CheckedChanged
        If _dtTable Is Nothing Then Exit Sub

        Cursor = Cursors.WaitCursor
        Call loadBarGraph()
        Cursor = Cursors.Default
    End Sub

    Private Sub lblGraph_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGraph.SizeChanged
        If currentGraph Is Nothing Then Exit Sub

        ' Only the size of the existing graph changes before it is rendered again, so the slices
        ' stay the same.
        currentGraph.Size = lblGraph.Size
        lblGraph.Image = Microsoft.Tools.Graphs.GraphRenderer.DrawGraph(currentGraph)
    End Sub

    Private Sub btnPrintPreview_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click

        Dim dtReport As DataTable = New DataTable
        Try


            ' create a datatable to store the 3 columns
            dtReport.Columns.Add("Title", GetType(System.String))
            ' Picture and Legend hold raw JPEG bytes read back from the files saved below.
            dtReport.Columns.Add("Picture", GetType(System.Byte()))
            dtReport.Columns.Add("Legend", GetType(Byte()))

            ' create a row and fill it with data
            Dim drNew As DataRow = dtReport.NewRow
            ' First save the picture and legend graph to the store directory
            lblGraph.Image.Save(IO.Path.Combine(WFStorePath, "stat.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
            ' The legend image exists only for the age options. For the other options the Legend
            ' column is left unset.
            If lblLegend.Image IsNot Nothing Then lblLegend.Image.Save(IO.Path.Combine(WFStorePath, "statLegend.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
            ' Now read the picture and legend image into the datarow
            drNew.Item("Picture") = GetImageData(IO.Path.Combine(WFStorePath, "stat.jpg"))
            If lblLegend.Image IsNot Nothing Then drNew.Item("Legend") = GetImageData(IO.Path.Combine(WFStorePath, "statLegend.jpg"))
            ' add the newly filled row to the datatable
            dtReport.Rows.Add(drNew)

            ' Now the datatable is ready to pass to the report and to the viewer form
            Dim frmReportViewer As New frmReportPreview
            Dim rpt As New rptStatistics
            ' The report binds to this single row holding the title, picture and legend columns.
            rpt.SetDataSource(dtReport)
            rpt.Refresh()

            frmReportViewer.crviewer.ReportSource = rpt

            ' Show the report in a new form
            frmReportViewer.ShowDialog()
            ' Disposal happens only after the modal viewer closes.
            dtReport.Dispose()
            rpt.Dispose()
            frmReportViewer.Dispose()
        Catch ex As Exception
            ' Any failure while saving, reading or showing the report is logged, and no report
            ' appears.
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Function GetImageData(ByVal fileName As String) As Byte()
        ' A missing file leaves the empty branch and returns Nothing.
        If Not IO.File.Exists(fileName) Then
        Else
            Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                Dim br As New IO.BinaryReader(fs)
                ' Reads the whole file in one call. Convert.ToInt32 throws if the length exceeds
                ' Int32 range.
                Return br.ReadBytes(Convert.ToInt32(br.BaseStream.Length))
            End Using
        End If
    End Function

    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            'Language
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            ' Replaces the caption that the constructor put in Text, so the window shows the
            ' translated preview title while the caption stays on the graph.
            Me.Text = language.d(lang, langType.app, "preview", False)

            btnRefresh.Text = language.d(lang, langType.app, "refresh", False)
            btnPrintPreview.Text = language.d(lang, langType.app, "print_preview", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)

            optAmount.Text = language.d(lang, langType.app, "amount", False)
            optPercent.Text = language.d(lang, langType.app, "percent", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Restores the cursor even when a lookup throws.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class

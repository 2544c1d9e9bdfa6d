' Windows form that builds family statistics charts and a lifespan timeline report for either all
' persons or the ancestors or descendants of one person picked from a search list. On load it
' localises its captions, restores the last search and fills lstSearch; clicking a row stores that
' person's ID and name for scoped queries. The Generate button fetches a table through
' Includes.populate or the children-per-marriage source, may reshape it with
' GenerateChildPerFamily, ComputeAgeTimeLine or GraphTimeline, and shows it in a preview form.
' GraphTimeline calls rtnTimeGraph once per row for each of four year spans, and the two share the
' isEnd flag. GraphTimeline also leaves the span boundaries in statDates for the report title.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports GlacialComponents.Controls
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmStatistics
    ''' <summary>
    ''' Must be assigned by whoever opens this form: btnClose reads frmMain.frmStatistics, so a
    ''' Nothing here makes the close handler throw after the form has closed.
    ''' </summary>
    Public frmMain As frmMain = Nothing
    ''' <summary>
    ''' Tag of the last clicked lstSearch row. It stays 0 until a row with a nonzero tag is clicked,
    ''' and it is the person passed to Includes.populate for every ancestor or descendant query.
    ''' </summary>
    Private _IndividualRecordID As Integer = 0
    ''' <summary>
    ''' "SubItems(2) SubItems(3)" of the clicked row, appended to chart titles for the ancestor and
    ''' descendant scopes; empty until a row is clicked.
    ''' </summary>
    Dim _PersonalName As String = String.Empty
    ''' <summary>
    ''' Shared between GraphTimeline and rtnTimeGraph across the four span calls made for one row.
    ''' rtnTimeGraph sets it and GraphTimeline clears it after each row that has a start year.
    ''' </summary>
    Dim isEnd As Boolean = False
    ''' <summary>
    ''' Span width computed by the latest GraphTimeline run.
    ''' </summary>
    Dim iInterval As Short = 0
    Dim second As Boolean = False
    ''' <summary>
    ''' Boundaries "T1|T2|T3|T4" from the latest GraphTimeline run. The timeline report title is
    ''' built from it, so it is only current once GraphTimeline has run for the same data.
    ''' </summary>
    Dim statDates As String
#Region "Generate Graph"
    ''' <summary>
    ''' Turns a table with a "count" column into a frequency table. Column ID receives how many rows
    ''' share a value and column count receives the value itself. Example: counts 0, 2, 2, 3 give
    ''' rows (1, 0), (2, 2), (1, 3).
    ''' </summary>
    Private Function GenerateChildPerFamily(ByVal DT As DataTable) As DataTable
        Dim temp As New DataTable
        temp.Columns.Add("ID", GetType(Integer))
        temp.Columns.Add("count", GetType(Integer))
        Dim prev As Integer
        Dim count As Integer
        Dim dr As DataRow
        ' Sorting by count makes equal values adjacent. This is required because each row is only
        ' compared with the row before it, so unsorted input would split one value into several
        ' rows.
        For Each dr In DT.Select("", "count")
            If prev = dr("Count") Then
                count += 1
            Else
                ' A row is written each time the sorted value changes, and once more after the
                ' loop for the last value; nothing is counted before the first value.
                If count > 0 Then temp.Rows.Add(count, prev)
                count = 1
            End If
            prev = dr("count")
        Next
        ' Writes the group still open when the loop ends. An empty input skips the loop and still
        ' yields one row (0, 0).
        temp.Rows.Add(count, prev)
        Return temp
    End Function
    ''' <summary>
    ''' Groups sorted values into windows 30 wide, and each window starts at the first value not
    ''' covered by the previous one. Each output row holds the number of values in the window and a
    ''' label "low-high". Example: 12, 20, 45, 50, 80 give (2, "12-42"), (2, "45-75"), then (1,
    ''' "80").
    ''' </summary>
    Private Function ComputeAgeTimeLine(ByVal DT As DataTable) As DataTable
        Dim temp As New DataTable
        temp.Columns.Add("ID", GetType(Integer))
        temp.Columns.Add("count", GetType(String))
        Dim prev As Integer
        Dim lowerLimit As Integer
        Dim count As Integer
        Dim dr As DataRow
        For Each dr In DT.Select("", "count")
            ' The window is inclusive at both ends, so with lowerLimit 12 a value of 42 still
            ' counts. Before the first window both limits are 0, so leading zero values are
            ' counted into a window labelled 0-0.
            If dr("Count") >= lowerLimit And dr("Count") <= prev Then
                count += 1
            Else
                If count > 0 Then temp.Rows.Add(count, (lowerLimit & "-" & prev))
                count = 1
                lowerLimit = dr("count")
                prev = dr("Count") + 30
            End If
        Next
        ' The final window is labelled with its lower limit only, not a range. An empty input
        ' yields one row (0, "0"), and the integer is converted into the string column.
        temp.Rows.Add(count, lowerLimit)
        Return temp
    End Function
    ''' <summary>
    ''' Builds the data source for the timeline report. It finds the earliest nonzero start year and
    ''' a finish year and splits that range into four spans. It then copies each row's ID, name and
    ''' years and fills Dateline1 to Dateline4 with one rtnTimeGraph bar per span, calling the spans
    ''' left to right. Columns are read by name in the loop, but by index 2 (start year) and 3 (end
    ''' year) when fixing start and finish.
    ''' </summary>
    Private Function GraphTimeline(ByVal DT As DataTable) As DataTable
        Try
            Dim T1 As Integer
            Dim T2 As Integer
            Dim T3 As Integer
            Dim T4 As Integer
            ' Rows with start year 0 are filtered out so that the earliest real year becomes
            ' start. If the first such row has no start value, start stays 0.
            Dim d As DataRow() = DT.Select("YearStart<>0", "YearStart")
            Dim start As Integer
            Dim byEnd As DataRow() = DT.Select("", "YearEnd DESC")
            Dim finish As Int32
            Dim OCtable As New DataTable
            OCtable.Columns.Add("IndividualID", GetType(Integer))
            OCtable.Columns.Add("Name", GetType(String))
            OCtable.Columns.Add("YearStart", GetType(Integer))
            OCtable.Columns.Add("YearEnd", GetType(Integer))
            OCtable.Columns.Add("Dateline1", GetType(String))
            OCtable.Columns.Add("Dateline2", GetType(String))
            OCtable.Columns.Add("Dateline3", GetType(String))
            OCtable.Columns.Add("Dateline4", GetType(String))
            ' With an empty DT, start and finish both stay 0, it is 0, and an empty table is
            ' returned.
            If d.Length <> 0 Then
                If Not IsDBNull(d(0)(2)) Then
                    start = d(0)(2)
                End If
            End If
            ' finish ends the chart ten years after the latest year found. Sorting by YearEnd
            ' descending puts the latest end first, and if the latest start is later than that,
            ' the latest start is used instead. Example: latest end 1990 and latest start 1995
            ' give finish 2005. When the top YearEnd is DBNull, only start years set finish.
            If byEnd.Length <> 0 Then
                If Not IsDBNull(byEnd(0)(3)) Then
                    finish = byEnd(0)(3)
                    d = DT.Select("", "YearStart DESC")
                    If d(0)(2) > finish Then
                        finish = CInt(d(0)(2)) + 10
                    Else
                        finish += 10
                    End If

                Else
                    d = DT.Select("", "YearStart DESC")
                    finish = CInt(d(0)(2)) + 10
                End If
            End If
            ' The range from start to finish is cut into four spans of width it. T4 is set to finish
            ' rather than T3 + it, so the last span absorbs any rounding. Math.Round rounds halves
            ' to even: start 1800 and finish 2002 give 202 / 4 = 50.5, so it = 50 and the boundaries
            ' are 1850, 1900, 1950 and 2002.
            Dim it As Int32 = Math.Round((Val(finish - start) / 4)) 'inc.
            T1 = start + it
            T2 = T1 + it
            T3 = T2 + it
            T4 = finish
            iInterval = it
            statDates = T1 & "|" & T2 & "|" & T3 & "|" & T4
            ' Every source row produces exactly one output row in the same order. Missing years
            ' are passed to rtnTimeGraph as 0, which it treats as unknown.
            For Each dr As DataRow In DT.Rows
                Dim symbol As String = "3"
                Dim sign As Char = Convert.ToChar("3")
                Dim br As DataRow = OCtable.NewRow
                br("IndividualID") = dr("IndividualID")
                br("Name") = dr("Name")
                br("YearStart") = dr("YearStart")
                br("YearEnd") = dr("YearEnd")
                ' Worked case with spans 1800-1850-1900-1950-2002 and a person born 1860 who died
                ' 1920. The spans give ten spaces, then four spaces and six fill characters, then
                ' three fill characters and seven spaces, and finally Nothing because death
                ' precedes 1950 and isEnd is set.
                If Not IsDBNull(dr("YearStart")) Then
                    br("Dateline1") = rtnTimeGraph(start, dr("YearStart"), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T1)
                    br("Dateline2") = rtnTimeGraph(T1, dr("YearStart"), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T2)
                    br("Dateline3") = rtnTimeGraph(T2, dr("YearStart"), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T3)
                    br("Dateline4") = rtnTimeGraph(T3, dr("YearStart"), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T4)
                    ' Clears the flag so the next person starts unaffected. The branch for rows
                    ' without a start year does not clear it.
                    isEnd = False
                Else
                    ' Rows that have only an end year are drawn with birth 0, which takes
                    ' rtnTimeGraph's death-only path. Rows with neither year keep empty Dateline
                    ' columns but are still added.
                    If Not IsDBNull(dr("YearEnd")) Then
                        br("Dateline1") = rtnTimeGraph(start, IIf(IsDBNull(dr("YearStart")), 0, dr("YearStart")), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T1)

                        br("Dateline2") = rtnTimeGraph(T1, IIf(IsDBNull(dr("YearStart")), 0, dr("YearStart")), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T2)
                        br("Dateline3") = rtnTimeGraph(T2, IIf(IsDBNull(dr("YearStart")), 0, dr("YearStart")), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T3)
                        br("Dateline4") = rtnTimeGraph(T3, IIf(IsDBNull(dr("YearStart")), 0, dr("YearStart")), IIf(IsDBNull(dr("YearEnd")), 0, dr("YearEnd")), T4)
                    End If

                End If
                OCtable.Rows.Add(br)
            Next

            Return OCtable
        Catch ex As Exception
            ' After logging, the function falls out of the Try without a Return, so the caller
            ' receives Nothing as the report data source.
            ErrorLog.Log(ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns one cell of the timeline, a string of up to ten characters. Fill characters ("3")
    ''' show the part of the span [iStart, iEnd] the person covers, and spaces show the rest. The
    ''' branch depends on where birth and death fall relative to the span, and 0 means unknown. The
    ''' result is assigned through the function name, so any path that assigns nothing returns
    ''' Nothing and leaves the cell blank.
    ''' </summary>
    Private Function rtnTimeGraph(ByVal iStart As Integer, ByVal iBirth As Integer, ByVal iDeath As Integer, ByVal iEnd As Integer) As String
        Try
            Dim str As String = ""
            Dim sign As Char = Convert.ToChar("3")
            Dim space As Char = Convert.ToChar(" ")
            Dim a1 As Integer = 0
            Dim a3 As String = ""
            Dim a4 As String = ""
            Dim a2 As String = ""
            Dim a5 As Integer = 0
            Dim idiff As Integer = 0
            Dim year As Integer = 0
            Dim icheck As Integer = 0
            Dim nm As Integer = 0
            Dim dm As Integer = 0
            Dim iy As Integer = 0
            Dim yr As Integer = 0
            Dim sp As Integer = 0
            If iBirth <= iStart And iDeath >= iEnd And iBirth > iEnd Then
                a3 = str.PadLeft(10, sign)
            Else
                ' Both years unknown: nothing is assigned, so the cell is Nothing.
                If iBirth = 0 And iDeath = 0 Then
                Else
                    ' Only the death year is known. A death after the span leaves the cell blank,
                    ' and a death inside it draws a short mark whose position depends on which
                    ' half of the span holds the death.
                    If iBirth = 0 Then
                        If iDeath > iStart And iDeath > iEnd Then

                        ElseIf iDeath >= iStart And iDeath <= iEnd Then
                            ' d1 is the distance from death to the span end and d2 the distance
                            ' from the span start; d1 > d2 means death fell in the first half.
                            Dim d1 As Integer = iEnd - iDeath
                            Dim d2 As Integer = iDeath - iStart
                            If d1 > d2 Then
                                ' Dividing with / gives a Double, and assigning it to an Integer
                                ' rounds half to even, so d1 = 5 gives h1 = 2 and d1 = 7 gives h1
                                ' = 4. The same holds for yr and every other halving below.
                                Dim h1 As Integer = d1 / 2
                                Dim h2 As Integer = d2 / 2
                                year = iEnd - iStart
                                yr = year / 2
                                If h1 > yr Then
                                    a1 = 8
                                    a2 = str.PadLeft(2, space)
                                    a3 = str.PadLeft(a1, sign) & a2
                                    rtnTimeGraph = a3
                                ElseIf iStart = iDeath Then
                                    a1 = 1
                                    a2 = str.PadLeft(9, space)
                                    a3 = str.PadLeft(a1, sign) & a2
                                    rtnTimeGraph = a3
                                Else
                                    ' Example for span 1850-1900 with death 1860: d1 = 40, d2 =
                                    ' 10, h1 = 20, yr = 25, so neither earlier case holds and the
                                    ' result is two spaces, three fill characters and four spaces.
                                    a1 = 3
                                    a2 = str.PadLeft(2, space)
                                    a4 = str.PadLeft(4, space)
                                    a3 = a2 & str.PadLeft(a1, sign) & a4
                                    rtnTimeGraph = a3
                                End If
                            Else
                                ' Death in the second half. Example for span 1850-1900 with death
                                ' 1890: h1 = 5 is outside 1 to 3, and either inner case gives
                                ' three spaces, four fill characters and three spaces.
                                Dim h1 As Integer = d1 / 2
                                Dim h2 As Integer = d2 / 2
                                year = iEnd - iStart
                                yr = year / 2
                                If h1 > yr Then
                                    a1 = 8
                                    a2 = str.PadLeft(2, space)
                                    a3 = a2 & str.PadLeft(a1, sign)
                                    rtnTimeGraph = a3
                                ElseIf iStart = iDeath Then
                                    a1 = 1
                                    a2 = str.PadLeft(9, space)
                                    a3 = a2 & str.PadLeft(a1, sign)
                                    rtnTimeGraph = a3
                                Else
                                    If h1 >= 1 And h1 <= 3 Then
                                        a1 = 4
                                        a2 = str.PadLeft(3, space)
                                        a4 = str.PadLeft(3, space)
                                        a3 = a2 & str.PadLeft(a1, sign) & a4
                                        rtnTimeGraph = a3
                                    Else
                                        a1 = 4
                                        a2 = str.PadLeft(3, space)
                                        a4 = str.PadLeft(3, space)
                                        a3 = a4 & str.PadLeft(a1, sign) & a2
                                        rtnTimeGraph = a3
                                    End If
                                End If
                            End If
                        End If
                    ElseIf iBirth >= iStart And iDeath <= iEnd Then
                        ' Born inside the span and dead by its end, or with death unknown (0
                        ' always passes the iDeath <= iEnd test). A birth exactly at the span
                        ' start fills all ten characters.
                        If iBirth = iStart Then
                            a1 = 10
                            a3 = str.PadLeft(a1, sign)
                            rtnTimeGraph = a3
                        Else
                            Dim d1 As Integer = iEnd - iBirth
                            Dim d2 As Integer = iBirth - iStart
                            ' A birth at or after the span end means no part of the span is
                            ' covered, so ten spaces are returned. This is how people with no
                            ' death year show blank cells in spans before their birth.
                            If d1 <= 0 Then
                                a1 = 10
                                a3 = str.PadLeft(a1, space)
                                rtnTimeGraph = a3
                            ElseIf d1 > d2 Then
                                ' Born in the first half. Example for span 1850-1900 with birth
                                ' 1860: h1 = 20 < yr = 25, so the result is three spaces and six
                                ' fill characters, nine characters in all.
                                Dim h1 As Integer = d1 / 2
                                Dim h2 As Integer = d2 / 2
                                year = iEnd - iStart
                                yr = year / 2
                                If h1 >= yr Then
                                    If h1 >= 1 And h1 <= 3 Then
                                        a1 = 7
                                        a2 = str.PadLeft(1, space)
                                        a4 = str.PadLeft(2, space)
                                        a3 = a2 & str.PadLeft(a1, sign) & a4
                                        rtnTimeGraph = a3
                                    ElseIf h1 = yr Then
                                        a1 = 7
                                        a2 = str.PadLeft(1, space)
                                        a4 = str.PadLeft(2, space)
                                        a3 = a2 & str.PadLeft(a1, sign) & a4
                                        rtnTimeGraph = a3
                                    Else
                                        a1 = 6
                                        a2 = str.PadLeft(2, space)
                                        a3 = a2 & str.PadLeft(a1, sign)
                                        rtnTimeGraph = a3
                                    End If
                                Else
                                    a1 = 6
                                    a2 = str.PadLeft(3, space)
                                    a3 = a2 & str.PadLeft(a1, sign)
                                    rtnTimeGraph = a3
                                End If
                            Else
                                ' Born in the second half. With no death year the bar runs to the
                                ' span end. Example for span 1850-1900 with birth 1880: d1 = 20,
                                ' so the result is three spaces, five fill characters and one
                                ' space. With a known death the result is five spaces, three fill
                                ' characters and two spaces.
                                If iDeath = 0 Then
                                    If d1 = 1 Then
                                        a1 = 3
                                        a2 = str.PadLeft(5, space)
                                        a3 = a2 & str.PadLeft(a1, sign)
                                        rtnTimeGraph = a3
                                    Else
                                        a1 = 5
                                        a2 = str.PadLeft(3, space)
                                        a4 = str.PadLeft(1, space)
                                        a3 = a2 & str.PadLeft(a1, sign) & a4
                                        rtnTimeGraph = a3
                                    End If
                                Else
                                    a1 = 3
                                    a2 = str.PadLeft(5, space)
                                    a4 = str.PadLeft(2, space)
                                    a3 = a2 & str.PadLeft(a1, sign) & a4
                                    rtnTimeGraph = a3
                                End If

                            End If
                        End If
                    ElseIf iBirth >= iStart And iDeath > iEnd Then
                        ' Born inside the span and alive past its end. A birth at the start gives
                        ' a full bar, and a birth after the end gives ten spaces.
                        If iBirth = iStart Then
                            a1 = 10
                            a3 = str.PadLeft(a1, sign)
                            rtnTimeGraph = a3
                        Else
                            Dim d1 As Integer = iEnd - iBirth
                            Dim d2 As Integer = iBirth - iStart
                            If d1 < 0 Then
                                a1 = 10
                                a3 = str.PadLeft(a1, space)
                                rtnTimeGraph = a3
                            ElseIf d1 > d2 Then
                                Dim h1 As Integer = d1 / 2
                                Dim h2 As Integer = d2 / 2
                                year = iEnd - iStart
                                yr = year / 2
                                If h1 > yr Then
                                    a1 = 8
                                    a2 = str.PadLeft(2, space)
                                    a3 = a2 & str.PadLeft(a1, sign)
                                    rtnTimeGraph = a3
                                Else
                                    ' Example for span 1850-1900 with birth 1860 and death 1950:
                                    ' h1 = 20 does not exceed yr = 25, so the result is four
                                    ' spaces and six fill characters.
                                    a1 = 6
                                    a2 = str.PadLeft(4, space)
                                    a3 = a2 & str.PadLeft(a1, sign)
                                    rtnTimeGraph = a3
                                End If
                            Else
                                ' A birth in the second half, such as 1880 in 1850-1900 (d1 = 20
                                ' <= d2 = 30), gives five spaces and four fill characters.
                                a1 = 4
                                a2 = str.PadLeft(5, space)
                                a3 = a2 & str.PadLeft(a1, sign)
                                rtnTimeGraph = a3
                            End If
                        End If
                    ElseIf iBirth < iEnd And iDeath > iEnd Then
                        ' Reached only when birth is before the span start, because earlier
                        ' branches took births at or after it, and the person lives past the span
                        ' end. nm is years lived up to the span end, capped at 10.
                        nm = iEnd - iBirth
                        If nm > 10 Then
                            nm = 10
                        ElseIf nm < 5 Then
                            ' Fewer than five years before the span end gives a short mark at the
                            ' right: seven spaces and three fill characters.
                            nm = 3
                            a2 = str.PadLeft(7, space)
                            a3 = a2 & str.PadLeft(nm, sign)
                            rtnTimeGraph = a3
                            Exit Function

                        End If
                        ' Example for birth 1820, span 1850-1900 and death 1950: nm = 80 is capped
                        ' to 10, giving a full bar. A value from 5 to 10 is used as is, so a
                        ' narrow span can give a bar shorter than ten characters.
                        a3 = str.PadLeft(nm, sign)
                        If iBirth = iStart Then
                            rtnTimeGraph = a3
                        Else
                            If iStart < iEnd Then
                                a3 = str.PadLeft(nm, sign)
                                rtnTimeGraph = a3
                            Else
                                If iBirth = iStart Then
                                    a1 = 10
                                    a3 = str.PadLeft(a1, sign)
                                    rtnTimeGraph = a3
                                Else
                                    Dim d1 As Integer = iEnd - iBirth
                                    Dim d2 As Integer = iBirth - iStart
                                    If d1 < 0 Then
                                        a1 = 10
                                        a3 = str.PadLeft(a1, space)
                                        rtnTimeGraph = a3
                                    ElseIf d1 > d2 Then
                                        Dim h1 As Integer = d1 / 2
                                        Dim h2 As Integer = d2 / 2
                                        year = iEnd - iStart
                                        yr = year / 2
                                        If h1 > yr Then
                                            a1 = 8
                                            a2 = str.PadLeft(2, space)
                                            a3 = a2 & str.PadLeft(a1, sign)
                                            rtnTimeGraph = a3
                                        Else
                                            a1 = 6
                                            a2 = str.PadLeft(4, space)
                                            a3 = a2 & str.PadLeft(a1, sign)
                                            rtnTimeGraph = a3
                                        End If
                                    Else
                                        a1 = 4
                                        a2 = str.PadLeft(6, space)
                                        a3 = a2 & str.PadLeft(a1, sign)
                                        rtnTimeGraph = a3
                                    End If
                                End If
                            End If
                        End If
                    ElseIf iBirth < iStart And iDeath <= iEnd Then
                        ' Born before the span and dead by its end, or with death unknown. Once an
                        ' earlier span has set isEnd, this branch returns Nothing at once.
                        If isEnd = True Then
                            Exit Function
                        End If
                        If iDeath >= iStart And iDeath <= iEnd Then
                            Dim d1 As Integer = iEnd - iDeath
                            Dim d2 As Integer = iDeath - iStart
                            nm = iEnd - iDeath
                            If nm < 0 Then
                                nm = 0
                                a2 = str.PadLeft(10, space)
                                a3 = str.PadLeft(nm, sign) & a2
                                rtnTimeGraph = a3
                                Exit Function
                            Else
                                ' Death inside the span. Example for span 1900-1950 with death
                                ' 1920: d1 = 30 > d2 = 20, giving three fill characters and seven
                                ' spaces. A death in the second half gives seven fill characters
                                ' and three spaces.
                                If d1 > d2 Then
                                    nm = 3
                                    a2 = str.PadLeft(7, space)
                                    a3 = str.PadLeft(nm, sign) & a2
                                    rtnTimeGraph = a3
                                Else
                                    nm = 7
                                    a2 = str.PadLeft(3, space)
                                    a3 = str.PadLeft(nm, sign) & a2
                                    rtnTimeGraph = a3
                                End If
                                Exit Function
                            End If
                        ElseIf iDeath = 0 Then
                            ' Born before the span with no death year gives ten spaces here.
                            nm = 0
                            a2 = str.PadLeft(10, space)
                            a3 = str.PadLeft(nm, sign) & a2
                            rtnTimeGraph = a3
                            Exit Function
                        Else
                            ' Death came before this span began. The flag is set and the cell
                            ' stays Nothing, and GraphTimeline clears the flag after the row.
                            isEnd = True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
#End Region
    Private Sub frmStatistics_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs first because it clears and refills cboSearchFor. Setting SelectedIndex before that
        ' would be lost or refer to an item that does not yet exist.
        langSettings()

        cboSearchFor.SelectedIndex = _SearchFor
        ' Assigning a different text raises TextChanged, whose handler also refills lstSearch. The
        ' list can therefore be filled twice during load.
        txtSearchString.Text = _SearchString
        ' Clears any stored individual-record table before the list is filled for this form.
        _dtIndividualRecord = Nothing
        populateIndividualRecord(lstSearch, False, True)
    End Sub
    ''' <summary>
    ''' Refills lstSearch from the current search values and logs instead of raising on failure.
    ''' </summary>
    Private Sub PopulateAllRecords()
        Try
            populateIndividualRecord(lstSearch, False, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Localises the form for the language read from appSettings and also stores the family setting
    ''' in Globals.glbfamily. The combo items are added in the order ID, given name, surname, and
    ''' that index is what the TextChanged handler saves as _SearchFor.
    ''' </summary>
    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")
            Text = language.d(lang, langType.app, "statistics", False)

            btnGenerateGraph.Text = language.d(lang, langType.app, "generate_graph", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)

            XpCaptionPane3.CaptionText = language.d(lang, langType.app, "options", False)
            XpCaptionPane2.CaptionText = language.d(lang, langType.app, "include", False)
            optChildrenPerMarriage.Text = language.d(lang, langType.app, "children_per_marriage", False)
            optDurationOfMarriage.Text = language.d(lang, langType.app, "duration_of_marriage", False)
            optAgeOfDeath.Text = language.d(lang, langType.app, "age_of_death", False)
            optAgeAtFirstMarriage.Text = language.d(lang, langType.app, "age_at_first_marriage", False)
            optAgeAtFirstChild.Text = language.d(lang, langType.app, "age_at_first_child", False)
            optAgeAtLastChild.Text = language.d(lang, langType.app, "age_at_last_child", False)
            chkDistributedByYearOfBirth.Text = language.d(lang, langType.app, "distributed_by", False)
            optMonthOfBirth.Text = language.d(lang, langType.app, "month_of_birth", False)
            optMonthOfDeath.Text = language.d(lang, langType.app, "month_of_death", False)
            optTimeLines.Text = language.d(lang, langType.app, "timelines", False)
            optAllPersons.Text = language.d(lang, langType.app, "all_persons", False)
            optAncestor.Text = language.d(lang, langType.app, "ancestor_of", False)
            optDescendant.Text = language.d(lang, langType.app, "descendants_of", False)

            Label3.Text = language.d(lang, langType.app, "search_for", False) & ":"

            lstSearch.Columns("ID").Text = language.d(lang, langType.app, "id", False)
            lstSearch.Columns("colFirstName").Text = language.d(lang, langType.app, "given_name", False)
            lstSearch.Columns("colSurname").Text = language.d(lang, langType.app, "surname", False)
            lstSearch.Columns("BirthDate").Text = language.d(lang, langType.app, "birth_date", False)
            lstSearch.Columns("DeathDate").Text = language.d(lang, langType.app, "death_date", False)

            cboSearchFor.Items.Clear()
            cboSearchFor.Items.Add(language.d(lang, langType.app, "id", False))
            cboSearchFor.Items.Add(language.d(lang, langType.app, "given_name", False))
            cboSearchFor.Items.Add(language.d(lang, langType.app, "Surname", False))

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Restores the cursor even when a lookup fails partway, so a missing translation key
            ' cannot leave the wait cursor showing.
            Cursor = Cursors.Default

        End Try
    End Sub
    ''' <summary>
    ''' Closes the form and then releases the instance that frmMain keeps. After this,
    ''' frmMain.frmStatistics is Nothing.
    ''' </summary>
    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

        If Me.frmMain.frmStatistics IsNot Nothing Then
            Me.frmMain.frmStatistics.Dispose()
            Me.frmMain.frmStatistics = Nothing
        End If
    End Sub
    Private Sub txtSearchString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchString.TextChanged
        ' Processes pending window messages before reading the controls and refilling the list.
        Application.DoEvents()
        ' Saves the search field and text into the shared values that the Load handler restores,
        ' so a later instance of the form starts with the same search.
        _SearchFor = cboSearchFor.SelectedIndex
        _SearchString = txtSearchString.Text
        populateIndividualRecord(lstSearch, False, True)
    End Sub
    ''' <summary>
    ''' Builds the chosen statistic for the chosen scope and shows it modally. Ancestor and
    ''' descendant scopes use _IndividualRecordID and _PersonalName from the last list click.
    ''' Timeline and "distributed by" paths show their own window and exit early; every other path
    ''' only sets f and title and falls through to the single ShowDialog at the end.
    ''' </summary>
    Private Sub btnGenerateGraph_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateGraph.Click
        Dim DT As DataTable
        Dim f As frmStatisticsPreview
        Dim title As String

        If optTimeLines.Checked Then
            If optAllPersons.Checked Then
                DT = Includes.populate(Options.Graph_TimeLines, Include.AllPerson, Nothing, False)
            ElseIf optAncestor.Checked Then
                DT = Includes.populate(Options.Graph_TimeLines, Include.Ancestor, _IndividualRecordID, False)

            ElseIf optDescendant.Checked Then
                DT = Includes.populate(Options.Graph_TimeLines, Include.Descendant, _IndividualRecordID, False)
            End If

            Dim frm1 As New frmReportPreview
            Dim frm As New frmReports
            Dim rpt As New rptTimeLine
            ' GraphTimeline must run before the title is built on the next lines, because it sets
            ' statDates.
            rpt.SetDataSource(GraphTimeline(DT))
            rpt.Refresh()
            ' The report receives the localised heading and the four span boundaries joined by
            ' "|".
            Dim title1 As String = language.d(lang, langType.app, "timelines", False) & "|" & statDates
            ' frm receives the report and title but is never shown. The report itself is displayed
            ' through frm1's viewer.
            frm.LoadMultilingualReport(rpt, title1)
            frm1.crviewer.ReportSource = rpt
            frm1.ShowDialog()
            Exit Sub
        ElseIf optChildrenPerMarriage.Checked Then

            ' Children per marriage ignores the scope options. Its raw table is reshaped by
            ' GenerateChildPerFamily into (frequency, value) rows before preview.
            DT = EvvoLin.Graph.ChildrenPerMarriage.populateChildrenPerMarriageTable()
            title = language.d(lang, langType.app, "children_per_marriage", False)
            f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, GenerateChildPerFamily(DT), title, False)

        ElseIf optDurationOfMarriage.Checked Then
            DT = Includes.populate(Options.Graph_DurationOfMarriage, Include.AllPerson, Nothing, False)
            title = language.d(lang, langType.app, "duration_of_marriage", False)
            f = New frmStatisticsPreview(Options.Graph_DurationOfMarriage, DT, title, False)

        ElseIf optAgeOfDeath.Checked Then
            If optAllPersons.Checked Then
                ' The "distributed by" variants fetch data with the last argument True and bucket
                ' it with ComputeAgeTimeLine. Because that output has the same ID/count layout as
                ' GenerateChildPerFamily, it is previewed under Options.Graph_ChildrenPerMarriage
                ' rather than the option of the statistic itself.
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeOfDeath, Include.AllPerson, Nothing, True)
                    title = language.d(lang, langType.app, "age_of_death_for_all_person", False)
                    title &= " - " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeOfDeath, Include.AllPerson, Nothing, False)
                    title = language.d(lang, langType.app, "age_of_death_for_all_person", False)
                End If
            ElseIf optAncestor.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeOfDeath, Include.Ancestor, _IndividualRecordID, True)
                    title = language.d(lang, langType.app, "age_of_death_for_anc_of", False) & " " & _PersonalName & " - " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub

                Else
                    DT = Includes.populate(Options.Graph_AgeOfDeath, Include.Ancestor, _IndividualRecordID, False)
                    title = language.d(lang, langType.app, "age_of_death_for_anc_of", False) & " " & _PersonalName
                End If
            ElseIf optDescendant.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeOfDeath, Include.Descendant, _IndividualRecordID, True)
                    title = language.d(lang, langType.app, "age_of_death_for_desc_of", False) & " " & _PersonalName & " - " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeOfDeath, Include.Descendant, _IndividualRecordID, False)
                    title = language.d(lang, langType.app, "age_of_death_for_desc_of", False) & " " & _PersonalName
                End If
            End If
            ' Reached only by the undistributed age-of-death cases, which pass the table from
            ' Includes.populate unchanged.
            f = New frmStatisticsPreview(Options.Graph_AgeOfDeath, DT, title, False)
        ElseIf optAgeAtFirstMarriage.Checked Then
            If optAllPersons.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtFirstMarriage, Include.AllPerson, Nothing, True)

                    title = language.d(lang, langType.app, "age_at_first_marr_for_all_person", False) & " " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeAtFirstMarriage, Include.AllPerson, Nothing, False)
                    title = language.d(lang, langType.app, "age_at_first_marr_for_all_person", False)
                End If
            ElseIf optAncestor.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtFirstMarriage, Include.Ancestor, _IndividualRecordID, True)
                    title = language.d(lang, langType.app, "age_at_first_marr_for_anc_of", False) & " " & _PersonalName & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub

                Else
                    DT = Includes.populate(Options.Graph_AgeAtFirstMarriage, Include.Ancestor, _IndividualRecordID, False)
                    title = language.d(lang, langType.app, "age_at_first_marr_for_anc_of", False) & " " & _PersonalName
                End If
            ElseIf optDescendant.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtFirstMarriage, Include.Descendant, _IndividualRecordID, True)
                    title = language.d(lang, langType.app, "age_at_first_marr_for_desc_of", False) & " " & _PersonalName & language.d(lang, langType.app, "distributed_by", False)

                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub

                Else
                    DT = Includes.populate(Options.Graph_AgeAtFirstMarriage, Include.Descendant, _IndividualRecordID, False)
                    title = language.d(lang, langType.app, "age_at_first_marr_for_desc_of", False) & " " & _PersonalName
                End If
            End If
            f = New frmStatisticsPreview(Options.Graph_AgeAtFirstMarriage, DT, title, False)
        ElseIf optAgeAtFirstChild.Checked Then
            If optAllPersons.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtFirstChild, Include.AllPerson, Nothing, True)
                    title = language.d(lang, langType.app, "age_at_first_child_for_all_person", False) & " - " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeAtFirstChild, Include.AllPerson, Nothing, False)
                    title = language.d(lang, langType.app, "age_at_first_child_for_all_person", False)
                End If
            ElseIf optAncestor.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtFirstChild, Include.Ancestor, _IndividualRecordID, True)
                    title = language.d(lang, langType.app, "age_at_first_child_for_anc_of", False) & _PersonalName & " " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeAtFirstChild, Include.Ancestor, _IndividualRecordID, False)
                    title = language.d(lang, langType.app, "age_at_first_child_for_anc_of", False) & " " & _PersonalName
                End If
            ElseIf optDescendant.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtFirstChild, Include.Descendant, _IndividualRecordID, True)
                    title = language.d(lang, langType.app, "age_at_first_child_for_desc_of", False) & " " & _PersonalName & " - " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeAtFirstChild, Include.Descendant, _IndividualRecordID, False)
                    title = language.d(lang, langType.app, "age_at_first_child_for_desc_of", False) & " " & _PersonalName
                End If
            End If
            f = New frmStatisticsPreview(Options.Graph_AgeAtFirstChild, DT, title, False)
        ElseIf optAgeAtLastChild.Checked Then
            If optAllPersons.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtLastChild, Include.AllPerson, Nothing, True)
                    title = language.d(lang, langType.app, "age_at_last_child_for_all_person", False) & " - " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeAtLastChild, Include.AllPerson, Nothing, False)
                    title = language.d(lang, langType.app, "age_at_last_child_for_all_person", False)
                End If
            ElseIf optAncestor.Checked Then
                If chkDistributedByYearOfBirth.Checked Then
                    DT = Includes.populate(Options.Graph_AgeAtLastChild, Include.Ancestor, _IndividualRecordID, True)
                    title = language.d(lang, langType.app, "age_at_last_child_for_anc_of", False) & " " & _PersonalName & " - " & language.d(lang, langType.app, "distributed_by", False)
                    f = New frmStatisticsPreview(Options.Graph_ChildrenPerMarriage, ComputeAgeTimeLine(DT), title, False)
                    f.ShowDialog()
                    Exit Sub
                Else
                    DT = Includes.populate(Options.Graph_AgeAtLastChild, Include.Ancestor, _IndividualRecordID, False)
                    title = language.d(lang, langType.app, "age_at_last_child_for_anc_of", False) & " " & _PersonalName
                End If
            ElseIf optDescendant.Checked Then
                ' The descendant scope of age at last child has no "distributed by" path here, so
                ' the checkbox has no effect on it.
                DT = Includes.populate(Options.Graph_AgeAtLastChild, Include.Descendant, _IndividualRecordID, False)
                title = language.d(lang, langType.app, "age_at_last_child_for_desc_of", False) & " " & _PersonalName

            End If
            f = New frmStatisticsPreview(Options.Graph_AgeAtLastChild, DT, title, False)


        ElseIf optMonthOfBirth.Checked Then
            If optAllPersons.Checked Then
                ' Month of birth and month of death ignore chkDistributedByYearOfBirth and always
                ' preview the raw table.
                DT = Includes.populate(Options.Graph_MonthOfBirth, Include.AllPerson, Nothing, False)
                title = language.d(lang, langType.app, "month_of_birth_for_all_person", False)
            ElseIf optAncestor.Checked Then
                DT = Includes.populate(Options.Graph_MonthOfBirth, Include.Ancestor, _IndividualRecordID, False)
                title = language.d(lang, langType.app, "month_of_birth_for_anc_of", False) & " " & _PersonalName
            ElseIf optDescendant.Checked Then
                DT = Includes.populate(Options.Graph_MonthOfBirth, Include.Descendant, _IndividualRecordID, False)
                title = language.d(lang, langType.app, "month_of_birth_for_desc_of", False) & " " & _PersonalName
            End If
            f = New frmStatisticsPreview(Options.Graph_MonthOfBirth, DT, title, False)
        ElseIf optMonthOfDeath.Checked Then
            If optAllPersons.Checked Then
                DT = Includes.populate(Options.Graph_MonthOfDeath, Include.AllPerson, Nothing, False)
                title = language.d(lang, langType.app, "month_of_death_for_all_person", False)
            ElseIf optAncestor.Checked Then
                DT = Includes.populate(Options.Graph_MonthOfDeath, Include.Ancestor, _IndividualRecordID, False)
                title = language.d(lang, langType.app, "month_of_death_for_anc_of", False) & " " & _PersonalName
            ElseIf optDescendant.Checked Then
                DT = Includes.populate(Options.Graph_MonthOfDeath, Include.Descendant, _IndividualRecordID, False)
                title = language.d(lang, langType.app, "month_of_death_for_desc_of", False) & " " & _PersonalName
            End If
            f = New frmStatisticsPreview(Options.Graph_MonthOfDeath, DT, title, False)
        End If
        f.ShowDialog()
    End Sub
    ''' <summary>
    ''' One handler for nine statistic options. Children per marriage and duration of marriage are
    ''' always computed over all persons, so the scope options are disabled for them and enabled for
    ''' the other seven.
    ''' </summary>
    Private Sub optChildrenPerMarriage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optChildrenPerMarriage.CheckedChanged, optDurationOfMarriage.CheckedChanged, optTimeLines.CheckedChanged, optAgeAtFirstMarriage.CheckedChanged, optAgeAtFirstChild.CheckedChanged, optAgeAtLastChild.CheckedChanged, optMonthOfDeath.CheckedChanged, optMonthOfBirth.CheckedChanged, optAgeOfDeath.CheckedChanged
        ' The decision uses only the name of the control raising the event, through late binding,
        ' and never its Checked value.
        If sender.name = optChildrenPerMarriage.Name Or sender.name = optDurationOfMarriage.Name Then
            optAllPersons.Enabled = False
            optAncestor.Enabled = False
            optDescendant.Enabled = False
        Else
            optAllPersons.Enabled = True
            optAncestor.Enabled = True
            optDescendant.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Records the clicked person for later ancestor or descendant graphs. Rows whose tag is
    ''' Nothing or 0 are ignored, and so is a click with no selected item, which throws and is
    ''' caught.
    ''' </summary>
    Private Sub lstSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSearch.Click
        Cursor = Cursors.WaitCursor
        Try
            If lstSearch.SelectedItems(0).tag Is Nothing Or lstSearch.SelectedItems(0).tag = 0 Then
                Cursor = Cursors.Default
                Exit Sub
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The ID comes from the first selected item, while the name comes from the item at
        ' LastSelectedIndex; with a single selection both are the same row.
        _IndividualRecordID = lstSearch.SelectedItems(0).tag
        ' The name is SubItems 2 and 3 joined by one space, and it is used verbatim in chart
        ' titles.
        _PersonalName = lstSearch.Items(lstSearch.LastSelectedIndex).SubItems(2).Text & " " & lstSearch.Items(lstSearch.LastSelectedIndex).SubItems(3).Text
        Cursor = Cursors.Default
    End Sub

End Class

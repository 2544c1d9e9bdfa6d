' Counts, for each sex and five-year age band, how old each individual was at the event rows
' returned for Reference.FirstMarriage, or lists the year of each such event for a timeline.
' createTable or CreateTableTimeline must run first: it builds the shared result table dtTable,
' the seen-ID table dtIndiID and the two DataViews that later calls read. allpersons or
' allpersonsTimeline then walks the individuals and passes each ID to ageOfEvent. ageOfEvent
' filters the event view to that person and works out the dates, then either adds to a band
' counter through updateTable or appends a year row. All state is Shared, so a new build replaces
' the tables of the previous one.
Namespace Graph
Public Class AgeAtFirstMarriage


#Region " Variables Declaration "
    ''' <summary>
    ''' Result table: after createTable it holds one row of 40 Int16 band counters, and after
    ''' CreateTableTimeline a growing list of (year, 0) rows; both walkers and retDataTable hand
    ''' back this same object.
    ''' </summary>
    Private Shared dtTable As DataTable
    ''' <summary>
    ''' IDs already handled in the current build; ageOfEvent returns early for any ID found here, so
    ''' a person listed twice is counted once.
    ''' </summary>
    Private Shared dtIndiID As DataTable

    ''' <summary>
    ''' The single counter row of the banded table; updateTable increments its columns in place.
    ''' </summary>
    Private Shared dtRow As DataRow

    ''' <summary>
    ''' createTable loads this only while it is Nothing, so the view is reused by later builds.
    ''' </summary>
    Private Shared dvIndividual As DataView = Nothing
    Private Shared dvIndividualEvents As DataView = Nothing
    Private Shared strSQL As String = String.Empty
#End Region

    'return data table with all individual in file - used in individual events report.
    Public Shared Function allpersons() As DataTable

        ' The counter is Integer, so the view can be walked well past 32767 rows.
        Dim iCount As Integer

        ' Each ID goes to ageOfEvent in default mode, which adds to the band counters; a failure
        ' for one person is logged inside ageOfEvent and the loop goes on.
        For iCount = 0 To dvIndividual.Count - 1
            ageOfEvent(dvIndividual(iCount)("IndividualRecordID"))
        Next iCount

        Return dtTable
    End Function

    ''' <summary>
    ''' Walks the rows of the view's underlying table rather than the view, so any filter or sort on
    ''' dvIndividual has no effect here, and calls ageOfEvent in timeline mode; CreateTableTimeline
    ''' must have run first.
    ''' </summary>
    Public Shared Function allpersonsTimeline() As DataTable

        Dim row As DataRow
        For Each row In dvIndividual.Table.Rows
            ageOfEvent(row("IndividualRecordID"), True)
        Next

        Return dtTable
    End Function

    Public Shared Sub createTable()
        ' Column pair M n and F n counts ages in band n, that is 5n to 5n+4, with band 19
        ' open-ended; the sex letter comes first in each name.
        dtTable = New DataTable

        Dim i As Int16
        For i = 0 To 19
            dtTable.Columns.Add("M" & i, Type.GetType("System.Int16"))
            dtTable.Columns.Add("F" & i, Type.GetType("System.Int16"))
        Next
        ' The row is added before it is filled; every counter is then set to 0 so that
        ' updateTable's "+ 1" starts from a number rather than DBNull.
        dtRow = dtTable.NewRow()
        dtRow(0) = 0

        dtTable.Rows.Add(dtRow)

        For i = 0 To 19
            dtRow.BeginEdit()
            dtRow("M" & i) = 0
            dtRow("F" & i) = 0
            dtRow.EndEdit()

        Next

        dtIndiID = New DataTable("IndividualRecordID")

        dtIndiID.Columns.Add("IndividualRecordID", GetType(System.Int32))

        If dvIndividual Is Nothing Then
            ' Individuals are loaded on the first build only, while the event view below is
            ' reloaded on every call.
            dvIndividual = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView
        End If
        dvIndividualEvents = businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.FirstMarriage).Tables(0).DefaultView
    End Sub

    Public Shared Sub CreateTableTimeline()
        dtTable = New DataTable
        dtTable.Columns.Add("count", GetType(System.Int32))
        dtTable.Columns.Add("NoPerson", GetType(System.Int32))

        dtIndiID = New DataTable("IndividualRecordID")
        dtIndiID.Columns.Add("IndividualRecordID", GetType(System.Int32))

        ' Clearing the view first makes the If below always true, so each timeline build reloads
        ' both views.
        dvIndividual = Nothing

        If dvIndividual Is Nothing Then
            dvIndividual = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView
            dvIndividualEvents = businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.FirstMarriage).Tables(0).DefaultView
        End If

    End Sub

  
    ''' <summary>
    ''' Takes the first Case that matches, so age 4, which also falls in "4 To 9", goes to band 0.
    ''' Ages 5 to 94 go to band age \ 5, so 27 goes to column sex &amp; "5", and 95 or more goes to
    ''' band 19. A negative age matches no Case and is not counted.
    ''' </summary>
    Private Shared Sub updateTable(ByVal sex As String, ByVal ageOfevent As Int32)

        Select Case ageOfevent

            Case 0 To 4
                dtRow.BeginEdit()
                dtRow(sex.Trim & "0") = dtRow(sex.Trim & "0") + 1
                dtRow.EndEdit()
            Case 4 To 9
                dtRow.BeginEdit()
                dtRow(sex.Trim & "1") = dtRow(sex.Trim & "1") + 1
                dtRow.EndEdit()

         
            Case 10 To 14
                dtRow.BeginEdit()
                dtRow(sex.Trim & "2") = dtRow(sex.Trim & "2") + 1
                dtRow.EndEdit()
            Case 15 To 19
                dtRow.BeginEdit()
                dtRow(sex.Trim & "3") = dtRow(sex.Trim & "3") + 1
                dtRow.EndEdit()
            Case 20 To 24
                dtRow.BeginEdit()
                dtRow(sex.Trim & "4") = dtRow(sex.Trim & "4") + 1
                dtRow.EndEdit()
            Case 25 To 29
                dtRow.BeginEdit()
                dtRow(sex.Trim & "5") = dtRow(sex.Trim & "5") + 1
                dtRow.EndEdit()
            Case 30 To 34
                dtRow.BeginEdit()
                dtRow(sex.Trim & "6") = dtRow(sex.Trim & "6") + 1
                dtRow.EndEdit()
            Case 35 To 39
                dtRow.BeginEdit()
                dtRow(sex.Trim & "7") = dtRow(sex.Trim & "7") + 1
                dtRow.EndEdit()
            Case 40 To 44
                dtRow.BeginEdit()
                dtRow(sex.Trim & "8") = dtRow(sex.Trim & "8") + 1
                dtRow.EndEdit()
            Case 45 To 49
                dtRow.BeginEdit()
                dtRow(sex.Trim & "9") = dtRow(sex.Trim & "9") + 1
                dtRow.EndEdit()
            Case 50 To 54
                dtRow.BeginEdit()
                dtRow(sex.Trim & "10") = dtRow(sex.Trim & "10") + 1
                dtRow.EndEdit()
            Case 55 To 59
                dtRow.BeginEdit()
                dtRow(sex.Trim & "11") = dtRow(sex.Trim & "11") + 1
                dtRow.EndEdit()
            Case 60 To 64
                dtRow.BeginEdit()
                dtRow(sex.Trim & "12") = dtRow(sex.Trim & "12") + 1
                dtRow.EndEdit()
            Case 65 To 69
                dtRow.BeginEdit()
                dtRow(sex.Trim & "13") = dtRow(sex.Trim & "13") + 1
                dtRow.EndEdit()
            Case 70 To 74
                dtRow.BeginEdit()
                dtRow(sex.Trim & "14") = dtRow(sex.Trim & "14") + 1
                dtRow.EndEdit()
            Case 75 To 79
                dtRow.BeginEdit()
                dtRow(sex.Trim & "15") = dtRow(sex.Trim & "15") + 1
                dtRow.EndEdit()
            Case 80 To 84
                dtRow.BeginEdit()
                dtRow(sex.Trim & "16") = dtRow(sex.Trim & "16") + 1
                dtRow.EndEdit()
            Case 85 To 89
                dtRow.BeginEdit()
                dtRow(sex.Trim & "17") = dtRow(sex.Trim & "17") + 1
                dtRow.EndEdit()
            Case 90 To 94
                dtRow.BeginEdit()
                dtRow(sex.Trim & "18") = dtRow(sex.Trim & "18") + 1
                dtRow.EndEdit()
            Case Is >= 95
                dtRow.BeginEdit()
                dtRow(sex.Trim & "19") = dtRow(sex.Trim & "19") + 1
                dtRow.EndEdit()
                
        End Select
    End Sub

    ''' <summary>
    ''' Handles one individual: it skips IDs already seen, records the ID and reads every event row
    ''' for that person. Each loop pass overwrites sex, start date and end date, so the last row
    ''' that supplies a value decides them. Only M or F with two parseable dates is recorded.
    ''' ageofevent is a String, turned into a number by CInt for the arithmetic and implicitly when
    ''' passed to updateTable.
    ''' </summary>
    Public Shared Sub ageOfEvent(ByVal IndiID As Integer, Optional ByVal sTimeline As Boolean = False)

        Dim k As Int16, ar() As Data.DataRow
        Dim strSex As String = String.Empty
        Dim strStartDate As String = String.Empty
        Dim strEndDate As String = String.Empty, ageofevent As String = String.Empty
        Dim rows As DataRowCollection

        Try
            ar = dtIndiID.Select("IndividualRecordID = " & IndiID)
            ' Any match means this person was handled earlier in the build, so the method leaves
            ' at once.
            For k = 0 To ar.Length - 1

                Return
            Next

            rows = dtIndiID.Rows
            rows.Add(IndiID)

            strSex = String.Empty
            strStartDate = String.Empty
            strEndDate = String.Empty
            ageofevent = String.Empty
            ' Restricts the shared event view to this person; the filter stays in place after the
            ' call until the next person replaces it.
            dvIndividualEvents.RowFilter = "IndividualRecordID=" & IndiID

            For k = 0 To dvIndividualEvents.Count - 1
                ' Only the first character of Sex is kept, which is what the M/F test below
                ' compares.
                strSex = IIf(IsDBNull(dvIndividualEvents(k)("Sex")) = True, _
                           "", Microsoft.VisualBasic.Left((dvIndividualEvents(k)("Sex")), 1))
                '*********************
                '  get index date
                If dvIndividualEvents(k)("BirthDate") <> "" Then
                    strStartDate = DateFormater.getEventDate(dvIndividualEvents(k)("BirthDate"))
                End If
                '*********************
                '*********************
                '  get end Date
                If Not IsDBNull(dvIndividualEvents(k)("MARRDATE")) Then
                    ' The end date comes from the first column that is not null, in the order
                    ' MARRDATE, LVINDATE, FRNDDATE, OTRMDATE, UNKMDATE, REGPDATE. If that column
                    ' holds an empty string, the later columns are not tried and strEndDate keeps
                    ' its earlier value.
                    If dvIndividualEvents(k)("MARRDATE") <> "" Then
                        strEndDate = DateFormater.getEventDate(dvIndividualEvents(k)("MARRDATE"))
                    End If


                ElseIf Not IsDBNull(dvIndividualEvents(k)("LVINDATE")) Then
                    If dvIndividualEvents(k)("LVINDATE") <> "" Then
                        strEndDate = DateFormater.getEventDate(dvIndividualEvents(k)("LVINDATE"))
                    End If


                ElseIf Not IsDBNull(dvIndividualEvents(k)("FRNDDATE")) Then
                    If dvIndividualEvents(k)("FRNDDATE") <> "" Then
                        strEndDate = DateFormater.getEventDate(dvIndividualEvents(k)("FRNDDATE"))
                    End If


                ElseIf Not IsDBNull(dvIndividualEvents(k)("OTRMDATE")) Then
                    If dvIndividualEvents(k)("OTRMDATE") <> "" Then
                        strEndDate = DateFormater.getEventDate(dvIndividualEvents(k)("OTRMDATE"))
                    End If

                ElseIf Not IsDBNull(dvIndividualEvents(k)("UNKMDATE")) Then
                    If dvIndividualEvents(k)("UNKMDATE") <> "" Then
                        strEndDate = DateFormater.getEventDate(dvIndividualEvents(k)("UNKMDATE"))

                    End If

                ElseIf Not IsDBNull(dvIndividualEvents(k)("REGPDATE")) Then
                    If dvIndividualEvents(k)("REGPDATE") <> "" Then
                        strEndDate = DateFormater.getEventDate(dvIndividualEvents(k)("REGPDATE"))

                    End If
                End If

                '*********************
            Next
            If Not strStartDate.Trim = "" And Not strEndDate.Trim = "" Then
                If strSex = "M" Or strSex = "F" Then
                    If IsDate(strStartDate) And IsDate(strEndDate) Then

                        ' DateDiff counts calendar-year boundaries, so one is taken off when the
                        ' birthday has not come yet. Born 20 Dec 1990 and married 10 Jan 2015 gives 24.
                        ageofevent = DateDiff(DateInterval.Year, DateValue(strStartDate), _
                                               DateValue(strEndDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                        If DateValue(strEndDate) < DateAdd(DateInterval.Year, CInt(ageofevent), DateValue(strStartDate)) Then ageofevent = CInt(ageofevent) - 1

                        ' Timeline mode appends the event year with 0 in the second column instead
                        ' of counting a band; years are not merged, so each qualifying person adds
                        ' one row.
                        If sTimeline = True Then

                            rows = dtTable.Rows
                            rows.Add(DateAndTime.Year(CDate(strEndDate.Trim)), 0)
                        Else
                            updateTable(strSex, ageofevent)

                        End If
                    End If
                End If
            End If
        Catch ex As Exception

            ' Logging and swallowing the exception lets allpersons carry on with the remaining
            ' individuals.
            ErrorLog.Log(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Returns whichever table the last createTable or CreateTableTimeline built, with everything
    ''' added to it since.
    ''' </summary>
    Public Shared Function retDataTable() As DataTable
        Return dtTable
    End Function
End Class

End Namespace

' Tallies how old each individual's father and mother were when that individual was born, in
' five-year bands kept separately by sex, or instead lists the parents' birth years for a
' timeline. A setup routine (createTable or CreateTableTimeline) must run first, because it builds
' the shared result table and the ID tracker and loads the individual and event views. allpersons
' or allpersonsTimeline then walks the individuals and calls ageOfEvent for each one. That routine
' reads birth dates from the event view and either raises a band counter through updateTable or
' appends a row. All state is Shared, so both modes write into the same dtTable.
Namespace Graph

Public Class AgeAtFirstChild

#Region " datamodule "
    ''' <summary>
    ''' Event rows for every individual; ageOfEvent narrows this view with RowFilter, so its filter
    ''' changes on each call.
    ''' </summary>
    Private Shared dvIndividualEvents As DataView = Nothing
    Private Shared dvIndividual As DataView = Nothing
    Private Shared dtTable As DataTable
    ''' <summary>
    ''' Holds each IndividualRecordID already handled, so an individual met twice is counted once
    ''' per table build.
    ''' </summary>
    Private Shared dtIndiID As DataTable
    ''' <summary>
    ''' The single counter row of the band table; updateTable increments its cells in place.
    ''' </summary>
    Private Shared dtRow As DataRow
    Private Shared strSQL As String = String.Empty
#End Region

    Public Shared Function allpersons() As DataTable

        ' Walks the view rather than the underlying table, so any filter or sort on dvIndividual
        ' applies here.
        For i As Integer = 0 To dvIndividual.Count - 1
            Call ageOfEvent(dvIndividual(i)("IndividualRecordID"))
        Next
        Return dtTable

    End Function

    Public Shared Function allpersonsTimeline() As DataTable

        ' Iterates the underlying table's rows directly, so the view's filter and sort are
        ' bypassed.
        For Each dr As DataRow In dvIndividual.Table.Rows
            Call ageOfEvent(dr("IndividualRecordID"), True)
        Next
        Return dtTable

    End Function

    Public Shared Sub createTable()

        dtTable = New DataTable
        ' Builds 40 Int16 columns in pairs M0, F0 up to M19, F19; column i counts ages 5*i to
        ' 5*i+4, and column 19 takes 95 and over.
        For i As Int16 = 0 To 19
            dtTable.Columns.Add("M" & i, Type.GetType("System.Int16"))
            dtTable.Columns.Add("F" & i, Type.GetType("System.Int16"))
        Next i

        ' The row is added before its other cells are set to 0, so every counter starts at 0
        ' rather than DBNull before updateTable adds to it.
        dtRow = dtTable.NewRow
        dtRow(0) = 0
        dtTable.Rows.Add(dtRow)

        For i As Int16 = 0 To 19
            dtRow.BeginEdit()
            dtRow("M" & i) = 0
            dtRow("F" & i) = 0
            dtRow.EndEdit()
        Next

        dtIndiID = New DataTable("IndividualRecordID")
        dtIndiID.Columns.Add("IndividualRecordID", GetType(System.Int32))

        ' Views are loaded only on first use, and later createTable calls reuse them.
        If dvIndividual Is Nothing Then
            dvIndividual = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView
            dvIndividualEvents = businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.FirstChild).Tables(0).DefaultView
        End If

    End Sub

    Public Shared Sub CreateTableTimeline()

        dtTable = New DataTable
        dtTable.Columns.Add("count", GetType(System.Int32))
        dtTable.Columns.Add("NoPerson", GetType(System.Int32))

        dtIndiID = New DataTable("IndividualRecordID")
        dtIndiID.Columns.Add("IndividualRecordID", GetType(System.Int32))

        ' Clearing the view first forces a fresh load on every timeline setup.
        dvIndividual = Nothing
        If dvIndividual Is Nothing Then
            dvIndividual = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView
            dvIndividualEvents = businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.FirstChild).Tables(0).DefaultView
        End If

    End Sub
    ''' <summary>
    ''' Picks the band column from the sex prefix and the age: a father aged 27 matches Case 25 To
    ''' 29 and increments M5. Age 4 matches the first case, so band 1 receives only 5 to 9. Negative
    ''' ages match no case and are not counted.
    ''' </summary>
    Private Shared Sub updateTable(ByVal sex As String, ByVal ageOfevent As Integer)

        Select Case ageOfevent
            Case 0 To 4
                dtRow.BeginEdit()
                dtRow(sex.Trim & "0") += 1
                dtRow.EndEdit()
            Case 4 To 9
                dtRow.BeginEdit()
                dtRow(sex.Trim & "1") += 1
                dtRow.EndEdit()
            Case 10 To 14
                dtRow.BeginEdit()
                dtRow(sex.Trim & "2") += 1
                dtRow.EndEdit()
            Case 15 To 19
                dtRow.BeginEdit()
                dtRow(sex.Trim & "3") += 1
                dtRow.EndEdit()
            Case 20 To 24
                dtRow.BeginEdit()
                dtRow(sex.Trim & "4") += 1
                dtRow.EndEdit()
            Case 25 To 29
                dtRow.BeginEdit()
                dtRow(sex.Trim & "5") += 1
                dtRow.EndEdit()
            Case 30 To 34
                dtRow.BeginEdit()
                dtRow(sex.Trim & "6") += 1
                dtRow.EndEdit()
            Case 35 To 39
                dtRow.BeginEdit()
                dtRow(sex.Trim & "7") += 1
                dtRow.EndEdit()
            Case 40 To 44
                dtRow.BeginEdit()
                dtRow(sex.Trim & "8") += 1
                dtRow.EndEdit()
            Case 45 To 49
                dtRow.BeginEdit()
                dtRow(sex.Trim & "9") += 1
                dtRow.EndEdit()
            Case 50 To 54
                dtRow.BeginEdit()
                dtRow(sex.Trim & "10") += 1
                dtRow.EndEdit()
            Case 55 To 59
                dtRow.BeginEdit()
                dtRow(sex.Trim & "11") += 1
                dtRow.EndEdit()
            Case 60 To 64
                dtRow.BeginEdit()
                dtRow(sex.Trim & "12") += 1
                dtRow.EndEdit()
            Case 65 To 69
                dtRow.BeginEdit()
                dtRow(sex.Trim & "13") += 1
                dtRow.EndEdit()
            Case 70 To 74
                dtRow.BeginEdit()
                dtRow(sex.Trim & "14") += 1
                dtRow.EndEdit()
            Case 75 To 79
                dtRow.BeginEdit()
                dtRow(sex.Trim & "15") += 1
                dtRow.EndEdit()
            Case 80 To 84
                dtRow.BeginEdit()
                dtRow(sex.Trim & "16") += 1
                dtRow.EndEdit()
            Case 85 To 89
                dtRow.BeginEdit()
                dtRow(sex.Trim & "17") += 1
                dtRow.EndEdit()
            Case 90 To 94
                dtRow.BeginEdit()
                dtRow(sex.Trim & "18") += 1
                dtRow.EndEdit()
            Case Is >= 95
                dtRow.BeginEdit()
                dtRow(sex.Trim & "19") += 1
                dtRow.EndEdit()

        End Select

    End Sub
    ''' <summary>
    ''' The local dtRow declared below shadows the shared counter row, so updateTable still writes
    ''' to the shared one.
    ''' </summary>
    Public Shared Sub ageOfEvent(ByVal IndiID As Integer, Optional ByVal sTimeline As Boolean = False)

        Dim dtRow() As DataRow

        ' An ID already present jumps straight to skipit, so nothing is counted again in the
        ' current build.
        dtRow = dtIndiID.Select("IndividualRecordID = " & IndiID)
        If dtRow.Length = 0 Then
            dtIndiID.Rows.Add(IndiID)
        Else
            GoTo Skipit
        End If

        ' Limits the shared event view to this individual's rows.
        dvIndividualEvents.RowFilter = "IndividualRecordID=" & IndiID
        Dim dtBirthDate_Child As String = String.Empty
        Dim dtBirthdate_Husb As String = String.Empty
        Dim dtBirthdate_Wife As String = String.Empty
        Dim ageOfEvent As String = String.Empty


        ' Each pass overwrites all three dates, so only the last matching event row's values are
        ' used.
        For j As Int16 = 0 To dvIndividualEvents.Count - 1


            dtBirthDate_Child = DateFormater.getEventDate(dvIndividualEvents(j)("BirthDate_Child"))
            dtBirthdate_Husb = DateFormater.getEventDate(dvIndividualEvents(j)("BirthDate_Husb"))
            dtBirthdate_Wife = DateFormater.getEventDate(dvIndividualEvents(j)("BirthDate_Wife"))


        Next

        ' The father's age is computed only when both dates are non-blank and parse as dates.
        If Trim(dtBirthDate_Child) <> "" And Trim(dtBirthdate_Husb) <> "" Then
            If IsDate(dtBirthDate_Child) And IsDate(dtBirthdate_Husb) Then
                ' DateDiff by year counts calendar-year boundaries crossed, so one is taken off
                ' when the birthday has not come yet: a father born 31 Dec 1900 with a child born
                ' 1 Jan 1925 counts as 24.
                ageOfEvent = DateDiff(DateInterval.Year, DateValue(dtBirthdate_Husb), DateValue(dtBirthDate_Child), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                If DateValue(dtBirthDate_Child) < DateAdd(DateInterval.Year, CInt(ageOfEvent), DateValue(dtBirthdate_Husb)) Then ageOfEvent = CInt(ageOfEvent) - 1
                If Not sTimeline Then
                    updateTable("M", ageOfEvent)
                Else
                    ' In timeline mode the father's birth year goes into the count column with
                    ' NoPerson 0; a father born 1900 adds the row 1900, 0.
                    dtTable.Rows.Add(Year(CDate(dtBirthdate_Husb.Trim)), 0)
                End If
            End If
        End If

        ' Repeats the same steps for the mother under the F columns, so an individual with dates
        ' for both parents contributes twice.
        If Trim(dtBirthDate_Child) <> "" And Trim(dtBirthdate_Wife) <> "" Then
            If IsDate(dtBirthDate_Child) And IsDate(dtBirthdate_Wife) Then
                ageOfEvent = DateDiff(DateInterval.Year, DateValue(dtBirthdate_Wife), DateValue(dtBirthDate_Child), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                If DateValue(dtBirthDate_Child) < DateAdd(DateInterval.Year, CInt(ageOfEvent), DateValue(dtBirthdate_Wife)) Then ageOfEvent = CInt(ageOfEvent) - 1
                If Not sTimeline Then
                    updateTable("F", ageOfEvent)
                Else
                    dtTable.Rows.Add(Year(CDate(dtBirthdate_Wife.Trim)), 0)
                End If
            End If
        End If
skipit:

    End Sub

    ''' <summary>
    ''' Returns whichever table was last built, without recomputing it.
    ''' </summary>
    Public Shared Function retDataTable() As DataTable
        Return dtTable
    End Function

End Class

End Namespace

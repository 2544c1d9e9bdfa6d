' Counts, for each sex and five-year age band, how old the people in BirthDate_Husb and
' BirthDate_Wife were at the date in BirthDate_Child, using the event rows returned for
' Reference.LastChild. For a timeline it lists those parents' birth years instead. The call order
' matches the first-marriage graph: createTable or CreateTableTimeline builds the shared tables
' and views, then allpersons or allpersonsTimeline feeds each individual ID to ageOfEvent.
' ageOfEvent skips IDs already seen and reads the three dates from that person's event rows. It
' then sends up to two ages through updateTable, one into the M columns and one into the F
' columns.
Namespace Graph
Public Class AgeAtLastChild


#Region " Variables Declaration "
    ''' <summary>
    ''' Holds 40 Int16 band counters in one row after createTable, or (year, 0) rows after
    ''' CreateTableTimeline.
    ''' </summary>
    Private Shared dtTable As DataTable
    ''' <summary>
    ''' IDs handled in the current build; ageOfEvent ignores a repeated ID.
    ''' </summary>
    Private Shared dtIndiID As DataTable

    Private Shared dtRow As DataRow

    ''' <summary>
    ''' createTable loads this only while it is Nothing, so it persists between builds, while
    ''' CreateTableTimeline always reloads it.
    ''' </summary>
    Private Shared dvIndividual As DataView = Nothing
    Private Shared dvIndividualEvents As DataView = Nothing
    Private Shared strSQL As String = String.Empty
#End Region

    'return data table with all individual in file - used in individual events report.
    Public Shared Function allpersons() As DataTable

        Dim iCount As Integer

        ' ageOfEvent here has no Try, so an exception for one person ends the whole walk.
        For iCount = 0 To dvIndividual.Count - 1
            ageOfEvent(dvIndividual(iCount)("IndividualRecordID"))
        Next iCount

        Return dtTable
    End Function

    Public Shared Function allpersonsTimeline() As DataTable

        Dim row As DataRow
        ' Iterates the underlying table's rows, so any filter or sort on the view has no effect.
        For Each row In dvIndividual.Table.Rows
            ageOfEvent(row("IndividualRecordID"), True)
        Next


        Return dtTable
    End Function

    Public Shared Sub createTable()
        dtTable = New DataTable

        Dim i As Int16
        For i = 0 To 19
            dtTable.Columns.Add("M" & i, Type.GetType("System.Int16"))
            dtTable.Columns.Add("F" & i, Type.GetType("System.Int16"))
        Next
        dtRow = dtTable.NewRow()
        ' The counters are zeroed after the row is added so that "+ 1" in updateTable works on
        ' numbers rather than DBNull.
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
            dvIndividual = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView
        End If
        ' Event rows are reloaded on every createTable call.
        dvIndividualEvents = businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.LastChild).Tables(0).DefaultView
    End Sub

    Public Shared Sub CreateTableTimeline()
        dtTable = New DataTable
        dtTable.Columns.Add("count", GetType(System.Int32))
        dtTable.Columns.Add("NoPerson", GetType(System.Int32))

        dtIndiID = New DataTable("IndividualRecordID")
        dtIndiID.Columns.Add("IndividualRecordID", GetType(System.Int32))

        ' Forces the reload below, so a timeline build never reuses an older individual view.
        dvIndividual = Nothing

        If dvIndividual Is Nothing Then
            dvIndividual = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView
            ' The timeline is built from LastChild events, as createTable is.
            dvIndividualEvents = businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.LastChild).Tables(0).DefaultView
        End If

    End Sub


    ''' <summary>
    ''' Uses the first matching Case: 4 goes to band 0, 5 to 94 go to band age \ 5 (33 goes to
    ''' column sex &amp; "6"), and 95 and over go to band 19. Negative ages match nothing and are
    ''' dropped.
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
    ''' Records the ID, then uses the last event row's dates to compute up to two parent ages. Any
    ''' exception reaches the caller.
    ''' </summary>
    Public Shared Sub ageOfEvent(ByVal IndiID As Integer, Optional ByVal sTimeline As Boolean = False)

        Dim k As Int16, ar() As Data.DataRow
        Dim rows As DataRowCollection

        ar = dtIndiID.Select("IndividualRecordID = " & IndiID)
        ' Any match means the ID was already handled in this build, so the method returns.
        For k = 0 To ar.Length - 1

            Return
        Next

            rows = dtIndiID.Rows
            rows.Add(IndiID)

            ' Only this person's event rows stay visible, and the filter persists until the next
            ' call.
            dvIndividualEvents.RowFilter = "IndividualRecordID=" & IndiID

            Dim sBirthDate As String = String.Empty
            Dim sFirstBirthDate As String = String.Empty
        Dim sSecondBirthDate As String = String.Empty
        Dim sAge As String = String.Empty

            Dim Im As Int16

            ' Each pass overwrites the three dates, so only the last event row's values are used
            ' below; with no rows all three stay empty and nothing is recorded.
            For Im = 0 To dvIndividualEvents.Count - 1

            sBirthDate = DateFormater.getEventDate(dvIndividualEvents(Im)("BirthDate_Child"))
            sFirstBirthDate = DateFormater.getEventDate(dvIndividualEvents(Im)("BirthDate_Husb"))
            sSecondBirthDate = DateFormater.getEventDate(dvIndividualEvents(Im)("BirthDate_Wife"))

        Next

        ' IsDate checks the text itself, so an unparseable date makes the test false.
        If Not Trim(sBirthDate) = "" And Not Trim(sFirstBirthDate) = "" _
               AndAlso (IsDate(sBirthDate) _
               And IsDate(sFirstBirthDate)) Then

            ' Gives the husband's age in whole years. Husband born 1960 and child born 2001
            ' after his birthday gives 41, which lands in band "M8".
            sAge = DateDiff(DateInterval.Year, DateValue(sFirstBirthDate), DateValue(sBirthDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            If DateValue(sBirthDate) < DateAdd(DateInterval.Year, CInt(sAge), DateValue(sFirstBirthDate)) Then sAge = CInt(sAge) - 1

            If sTimeline = False Then
                updateTable("M", sAge)
            Else
                ' Timeline mode records the parent's own birth year, not the child's, with 0 in
                ' the second column.
                rows = dtTable.Rows
                rows.Add(DateAndTime.Year(CDate(sFirstBirthDate.Trim)), 0)
            End If
        End If

        ' Repeats the steps for BirthDate_Wife into the F bands; both blocks can run for one
        ' person, giving up to two counts or two timeline rows.
        If Not Trim(sBirthDate) = "" And Not Trim(sSecondBirthDate) = "" _
               AndAlso (IsDate(sBirthDate) _
               And IsDate(sSecondBirthDate)) Then

            sAge = DateDiff(DateInterval.Year, DateValue(sSecondBirthDate), DateValue(sBirthDate), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            If DateValue(sBirthDate) < DateAdd(DateInterval.Year, CInt(sAge), DateValue(sSecondBirthDate)) Then sAge = CInt(sAge) - 1
            If sTimeline = False Then
                updateTable("F", sAge)
            Else
                rows = dtTable.Rows
                rows.Add(DateAndTime.Year(CDate(sSecondBirthDate.Trim)), 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the table built by the latest createTable or CreateTableTimeline call.
    ''' </summary>
    Public Shared Function retDataTable() As DataTable
        Return dtTable
    End Function
End Class

End Namespace

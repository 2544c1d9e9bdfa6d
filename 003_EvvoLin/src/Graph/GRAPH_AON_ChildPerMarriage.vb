' Builds chart data from individual and family records. AgeofDeath either counts deaths per sex in
' five-year age bands or lists death years for a timeline, and ChildrenPerMarriage copies
' per-family child counts into a numbered table. AgeofDeath keeps all its state in shared fields,
' so createTable must run before allpersons, and CreateTableTimeline before allpersonsTimeline.
' Each setup replaces the result table and reloads the individual view. allpersons passes each
' individual ID to AgeofDeathEvent, which skips IDs already seen and increments one cell of the
' single counting row through updateTable.
Imports EvvoLin.testshow


Namespace Graph
	Public Class AgeofDeath
		''' <summary>
		''' Result table shared by both modes: a one-row grid of counters after createTable, or a
		''' list of year rows after CreateTableTimeline.
		''' </summary>
		Private Shared dtTable As DataTable
 		''' <summary>
 		''' Holds the IDs already handled by AgeofDeathEvent, so an individual passed twice is
 		''' counted once until createTable replaces this table.
 		''' </summary>
 		Private Shared dtIndiID As DataTable
		''' <summary>
		''' The single counting row that updateTable increments; only createTable assigns it.
		''' </summary>
		Private Shared dtRow As DataRow
		Private Shared dvIndividualEvents As DataView = Nothing
		Private Shared dvIndividual As DataView = Nothing
		Private Shared strSQL As String = String.Empty

        ''' <summary>
        ''' Requires createTable first; otherwise dvIndividual and dtTable are Nothing and the first
        ''' access throws.
        ''' </summary>
        Public Shared Function allpersons() As DataTable
            Dim sdttable_1 As DataTable
			sdttable_1 = dvIndividual.Table
            For i As Integer = 0 To sdttable_1.Rows.Count - 1
                AgeofDeathEvent(CInt(sdttable_1.Rows(i)("IndividualRecordID")))
            Next
            Return dtTable
        End Function
        Public Shared Function allpersonsTimeline() As DataTable
            Dim sdttable_1 As DataTable
			sdttable_1 = dvIndividual.Table
			' Individuals are visited from latest to earliest BirthDate, so the timeline rows are
			' appended in that order.
			For Each drv As DataRow In sdttable_1.Select("", "BirthDate DESC")
				AgeofDeathEventTimeline(drv("IndividualRecordID"))
            Next
            Return dtTable
        End Function

        Public Shared Sub createTable()

            dtTable = Nothing
            dtTable = New DataTable
            ' Columns are interleaved as M0, F0, M1, F1 and so on up to M19, F19, giving 40 Int16
            ' counters with one pair per age band.
            For i As Int16 = 0 To 19
                dtTable.Columns.Add("M" & i, System.Type.GetType("System.Int16"))
                dtTable.Columns.Add("F" & i, System.Type.GetType("System.Int16"))
            Next
            ' All counters live in this one row, and dtRow keeps a reference to it so that
            ' updateTable edits the row already in the table.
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
			dvIndividual = EvvoLin.businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView

			dvIndividualEvents = EvvoLin.businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.BirthDeathEvent).Tables(0).DefaultView
        End Sub
        Public Shared Sub CreateTableTimeline()
            dtTable = New DataTable
            ' The count column receives the death or burial year, and NoPerson receives the
            ' counter passed from AgeofDeathEventTimeline.
            dtTable.Columns.Add("count", GetType(System.Int32))
            dtTable.Columns.Add("NoPerson", GetType(System.Int32))

            dtIndiID = New DataTable("IndividualRecordID")
            dtIndiID.Columns.Add("IndividualRecordID", GetType(System.Int32))
            ' Clearing the view first makes the following If always true, so each call reloads
            ' both views.
            dvIndividual = Nothing
            If dvIndividual Is Nothing Then
                dvIndividual = EvvoLin.businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView

                dvIndividualEvents = EvvoLin.businessDB.tblIndividualEvents.IndividualEvents_Sel(Reference.BirthDeathEvent).Tables(0).DefaultView
            End If
        End Sub

        ''' <summary>
        ''' Maps an age to a five-year band index and increments the column named by the sex letter
        ''' plus that index. For example, "M" with age 37 matches Case 35 To 39 and updates "M7".
        ''' Select Case takes the first matching case, so age 4 goes to band 0, every age of 95 or
        ''' more lands in band 19, and negative ages match nothing. Any sex other than M or F names
        ''' no column, and the exception is caught and logged in AgeofDeathEvent.
        ''' </summary>
        Private Shared Sub updateTable(ByVal sex As String, ByVal ageofdeath As Integer)
            Select Case ageofdeath
                Case 0 To 4
                    dtRow.BeginEdit()
                    ' The cell is an Object, so the + 1 is late-bound and the sum is converted
                    ' back to Int16 when stored.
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

        Public Shared Sub AgeofDeathEvent(ByVal IndiID As Integer)


            Dim sex As String
            Try
                 Dim drv() As DataRow
                ' Any match makes the loop exit on its first pass, so each ID is counted at most
                ' once per createTable.
                drv = dtIndiID.Select("IndividualRecordID = " & IndiID)
                For i As Int16 = 0 To drv.Length - 1
                    Exit Sub
                Next
                ' The ID is recorded before its row is read, so an individual who ends up not
                ' counted is still not examined again.
                dtIndiID.Rows.Add(IndiID)

                dvIndividual.RowFilter = "IndividualRecordID=" & IndiID
                sex = String.Empty
                Dim t As Int16 = 0
				' This selects from the underlying table, so the RowFilter set above does not
				' narrow the lookup.
				For Each indiRow1 As DataRow In dvIndividual.Table.Select("IndividualRecordID=" & IndiID)
                    ' Only the first character of Sex is kept, to match the M and F column
                    ' prefixes.
                    sex = IIf(IsDBNull(indiRow1.Item("Sex")), "", Mid(indiRow1.Item("Sex"), 1, 1))
                    ' A person is counted only when Age is present, DeathDate is not empty and Age
                    ' is positive. When Age is null, the AndAlso stops before CInt runs.
                    If Not IsDBNull(indiRow1.Item("Age")) And indiRow1.Item("DeathDate").ToString <> "" AndAlso (CInt(indiRow1.Item("Age")) > 0) Then
                        updateTable(sex, CInt(indiRow1.Item("Age")))
                    End If
                    t = t + 1
                Next
			Catch ex As Exception
				' A failure for one individual is logged, and allpersons still goes on to the
				' remaining individuals.
				ErrorLog.Log(ex)
            End Try

        End Sub
        ''' <summary>
        ''' Appends one row per matching individual with the year of death, or the burial year when
        ''' there is no death date; with neither date, nothing is added. count stays 0, so NoPerson
        ''' is always 0, and unlike AgeofDeathEvent there is no duplicate check.
        ''' </summary>
        Public Shared Sub AgeofDeathEventTimeline(ByVal IndiID As Integer)
			Dim count As Integer = 0
            Dim yearValue As Integer = 0

			For Each indiRow1 As DataRow In dvIndividual.Table.Select("IndividualRecordID=" & IndiID)
                If IsDate(indiRow1.Item("DeathDate")) Then
                    dtTable.Rows.Add(Year(CDate(indiRow1.Item("DeathDate"))), count)
                ElseIf IsDate(indiRow1.Item("BurialDate")) Then
                    dtTable.Rows.Add(Year(CDate(indiRow1.Item("BurialDate"))), count)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns the current shared table without rebuilding it.
        ''' </summary>
        Public Shared Function retDataTable() As DataTable
            Return dtTable
        End Function

    End Class

    Public Class ChildrenPerMarriage

        Private Shared dtTable As DataTable

        ''' <summary>
        ''' Rebuilds the table on each call. ID is the 0-based position of each row returned by the
        ''' family query and count is its CountOfChildToFamily; for example, a third row with 4
        ''' children becomes (2, 4).
        ''' </summary>
        Public Shared Function populateChildrenPerMarriageTable() As DataTable

			dtTable = New DataTable("ChildrenPerMarriage")
			dtTable.Columns.Add("ID", GetType(System.Int32))
            dtTable.Columns.Add("count", GetType(System.Int32))
			Dim ds As New DataSet
            ds = EvvoLin.businessDB.tblFamilyRecords.ChildrenPerMarriage()
            For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                dtTable.Rows.Add(i, ds.Tables(0).Rows(i).Item("CountOfChildToFamily"))
            Next

            Return dtTable
        End Function

    End Class

End Namespace

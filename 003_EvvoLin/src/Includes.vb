''' <summary>
''' Builds the table a statistic of frmStatistics is drawn from, for all persons or only for the
''' ancestors or descendants of one person. The age and marriage statistics are counted by the
''' Graph builders; months of birth and death and the timelines are tallied here.
''' </summary>
Public Class Includes

    ''' <summary>
    ''' For Include.Ancestor and Include.Descendant the person itself is counted too, then every
    ''' parent (or child) reached from it, each person once. IndividualRecordID is not read for
    ''' Include.AllPerson. Timeline asks the builders for their year rows (column "count") instead
    ''' of the five-year bands. Returns Nothing after a logged error.
    ''' </summary>
    Public Shared Function populate(ByVal iOption As Options, ByVal iInclude As Include, ByVal IndividualRecordID As Integer, ByVal Timeline As Boolean) As DataTable
        Dim IDs As List(Of Integer) = Nothing
        Try
            If iInclude <> Include.AllPerson Then
                IDs = Relatives(IndividualRecordID, iInclude = Include.Ancestor)
            End If

            Select Case iOption
                Case Options.Graph_AgeOfDeath
                    If Timeline Then
                        Graph.AgeofDeath.CreateTableTimeline()
                        If IDs Is Nothing Then Return Graph.AgeofDeath.allpersonsTimeline()
                        For Each id As Integer In IDs
                            Graph.AgeofDeath.AgeofDeathEventTimeline(id)
                        Next
                    Else
                        Graph.AgeofDeath.createTable()
                        If IDs Is Nothing Then Return Graph.AgeofDeath.allpersons()
                        For Each id As Integer In IDs
                            Graph.AgeofDeath.AgeofDeathEvent(id)
                        Next
                    End If
                    Return Graph.AgeofDeath.retDataTable()

                Case Options.Graph_AgeAtFirstMarriage
                    If Timeline Then
                        Graph.AgeAtFirstMarriage.CreateTableTimeline()
                        If IDs Is Nothing Then Return Graph.AgeAtFirstMarriage.allpersonsTimeline()
                    Else
                        Graph.AgeAtFirstMarriage.createTable()
                        If IDs Is Nothing Then Return Graph.AgeAtFirstMarriage.allpersons()
                    End If
                    For Each id As Integer In IDs
                        Graph.AgeAtFirstMarriage.ageOfEvent(id, Timeline)
                    Next
                    Return Graph.AgeAtFirstMarriage.retDataTable()

                Case Options.Graph_AgeAtFirstChild
                    If Timeline Then
                        Graph.AgeAtFirstChild.CreateTableTimeline()
                        If IDs Is Nothing Then Return Graph.AgeAtFirstChild.allpersonsTimeline()
                    Else
                        Graph.AgeAtFirstChild.createTable()
                        If IDs Is Nothing Then Return Graph.AgeAtFirstChild.allpersons()
                    End If
                    For Each id As Integer In IDs
                        Graph.AgeAtFirstChild.ageOfEvent(id, Timeline)
                    Next
                    Return Graph.AgeAtFirstChild.retDataTable()

                Case Options.Graph_AgeAtLastChild
                    If Timeline Then
                        Graph.AgeAtLastChild.CreateTableTimeline()
                        If IDs Is Nothing Then Return Graph.AgeAtLastChild.allpersonsTimeline()
                    Else
                        Graph.AgeAtLastChild.createTable()
                        If IDs Is Nothing Then Return Graph.AgeAtLastChild.allpersons()
                    End If
                    For Each id As Integer In IDs
                        Graph.AgeAtLastChild.ageOfEvent(id, Timeline)
                    Next
                    Return Graph.AgeAtLastChild.retDataTable()

                Case Options.Graph_DurationOfMarriage
                    ' The builder has no timeline form.
                    Graph.DurationOfMarriage.createTable()
                    If IDs Is Nothing Then Return Graph.DurationOfMarriage.allpersons()
                    For Each id As Integer In IDs
                        Graph.DurationOfMarriage.ageOfEvent(id)
                    Next
                    Return Graph.DurationOfMarriage.retDataTable()

                Case Options.Graph_MonthOfBirth
                    ' BirthMo is 1 to 12, or 0 when BIRTDATE is not a date.
                    Return MonthTable(businessDB.tblIndividualEvents.MonthOfBirth(), "BirthMo", IDs)

                Case Options.Graph_MonthOfDeath
                    Return MonthTable(businessDB.tblIndividualEvents.MonthOfDeath(), "Death", IDs)

                Case Options.Graph_TimeLines
                    Return TimeLines(IDs)
            End Select
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' The person first, then its parents (isAncestor) or its children, generation by generation.
    ''' A person reached twice, as in a marriage of cousins, is listed once.
    ''' </summary>
    Private Shared Function Relatives(ByVal IndividualRecordID As Integer, ByVal isAncestor As Boolean) As List(Of Integer)
        Dim IDs As New List(Of Integer)
        Dim queue As New Queue(Of Integer)
        queue.Enqueue(IndividualRecordID)
        Do While queue.Count > 0
            Dim id As Integer = queue.Dequeue()
            If IDs.Contains(id) Then Continue Do
            IDs.Add(id)
            If isAncestor Then
                For Each dr As DataRow In businessDB.tblSpouseToFamilyLink.GetParent(id, True, False).Tables(0).Rows
                    queue.Enqueue(CInt(dr("ParentID")))
                Next
            Else
                For Each dr As DataRow In businessDB.tblChildToFamilyLink.GetChild(id, True, False, 0).Tables(0).Rows
                    queue.Enqueue(CInt(dr("ChildID")))
                Next
            End If
        Loop
        Return IDs
    End Function

    ''' <summary>
    ''' One row with columns "1" to "12", as frmStatisticsPreview reads them: the number of persons
    ''' per month. The month column holds a month number or a date text; anything else is skipped.
    ''' </summary>
    Private Shared Function MonthTable(ByVal ds As DataSet, ByVal monthColumn As String, ByVal IDs As List(Of Integer)) As DataTable
        Dim dtTable As New DataTable
        For i As Integer = 1 To 12
            dtTable.Columns.Add(CStr(i), GetType(System.Int32))
        Next
        Dim dtRow As DataRow = dtTable.NewRow
        For i As Integer = 1 To 12
            dtRow(CStr(i)) = 0
        Next
        dtTable.Rows.Add(dtRow)

        For Each dr As DataRow In ds.Tables(0).Rows
            If IDs IsNot Nothing AndAlso Not IDs.Contains(CInt(dr("IndividualRecordID"))) Then Continue For
            Dim iMonth As Integer = 0
            If IsNumeric(dr(monthColumn)) Then
                iMonth = CInt(dr(monthColumn))
            ElseIf IsDate(dr(monthColumn)) Then
                iMonth = Month(CDate(dr(monthColumn)))
            End If
            If iMonth >= 1 And iMonth <= 12 Then
                dtRow(CStr(iMonth)) += 1
            End If
        Next
        Return dtTable
    End Function

    ''' <summary>
    ''' One row per person, in the column order frmStatistics.GraphTimeline reads by position:
    ''' IndividualID, Name, YearStart (birth) and YearEnd (death, else burial). A year that cannot
    ''' be read from the date stays DBNull.
    ''' </summary>
    Private Shared Function TimeLines(ByVal IDs As List(Of Integer)) As DataTable
        Dim dtTable As New DataTable
        dtTable.Columns.Add("IndividualID", GetType(System.Int32))
        dtTable.Columns.Add("Name", GetType(System.String))
        dtTable.Columns.Add("YearStart", GetType(System.Int32))
        dtTable.Columns.Add("YearEnd", GetType(System.Int32))

        For Each dr As DataRow In businessDB.tblIndividualRecords.Individual_Sel().Tables(0).Rows
            If IDs IsNot Nothing AndAlso Not IDs.Contains(CInt(dr("IndividualRecordID"))) Then Continue For
            Dim br As DataRow = dtTable.NewRow
            br("IndividualID") = dr("IndividualRecordID")
            br("Name") = Trim(dr("GivenName").ToString & " " & dr("Surname").ToString)
            br("YearStart") = EventYear(dr("BirthDate").ToString)
            br("YearEnd") = EventYear(dr("DeathDate").ToString)
            If IsDBNull(br("YearEnd")) Then br("YearEnd") = EventYear(dr("BurialDate").ToString)
            dtTable.Rows.Add(br)
        Next
        Return dtTable
    End Function

    ''' <summary>
    ''' "05 MAR 1905" and "ABT 1905" both give 1905; text with no year gives DBNull.
    ''' </summary>
    Private Shared Function EventYear(ByVal EventDate As String) As Object
        If EventDate.Trim = "" Then Return DBNull.Value
        Dim d As String = DateFormater.getEventDate(EventDate)
        If IsDate(d) Then Return Year(CDate(d))
        Return DBNull.Value
    End Function

End Class

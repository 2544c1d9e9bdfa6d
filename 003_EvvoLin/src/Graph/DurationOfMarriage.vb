' Builds a count of how many whole years each marriage or partnership lasted, in twenty five-year
' bands, as a single-row table for a graph. createTable must run first: it sets up the count row,
' a table of families already counted, and the individual and family views that the other methods
' read. allpersons then calls ageOfEvent once per individual; ageOfEvent finds that person's
' families, picks a start and an end date for each, turns them into full years and hands the
' number to updateTable, which adds one to the matching band cell. All state is Shared, so the
' counts keep growing until createTable is called again.
Imports System
Imports System.Data
Imports EvvoLin.businessDB
Namespace Graph
Public Class DurationOfMarriage


    ''' <summary>
    ''' Count table with Int16 columns named "0" to "19" and one row; column n counts durations from
    ''' 5n to 5n+4 years, except "19", which counts 95 and over.
    ''' </summary>
    Private Shared dtTable As DataTable
    ''' <summary>
    ''' Holds the FamilyRecordID of every family already counted, in the IndividualRecordID column,
    ''' so a couple reached first through the husband and then through the wife adds only one count.
    ''' </summary>
    Private Shared dtIndiID As DataTable
    ''' <summary>
    ''' Loaded only while Nothing, so after the first createTable the same individual list is reused
    ''' by later calls.
    ''' </summary>
    Private Shared dvIndividual As DataView = Nothing
    ''' <summary>
    ''' Family rows reloaded on every createTable; ageOfEvent overwrites its RowFilter for each
    ''' person, so only one person's families are visible at a time.
    ''' </summary>
    Private Shared dvIndividualEvents As DataView = Nothing
    ''' <summary>
    ''' The single row of dtTable; updateTable adds to its cells in place.
    ''' </summary>
    Private Shared dtRow As DataRow
    Private Shared strSQL As String = String.Empty

    ''' <summary>
    ''' Relies on createTable having run, since it reads dvIndividual and through ageOfEvent uses
    ''' dtRow and dvIndividualEvents. A second call without createTable adds nothing for families
    ''' already listed in dtIndiID.
    ''' </summary>
    Public Shared Function allpersons() As DataTable
        Dim iCode As Integer
        For iCode = 0 To (dvIndividual.Count - 1)
            ageOfEvent(dvIndividual(iCode)("IndividualRecordID"))
        Next
        Return dtTable
    End Function

    ''' <summary>
    ''' Resets both the counts and the list of counted families, so each call starts a fresh
    ''' histogram.
    ''' </summary>
    Public Shared Sub createTable()
        dtTable = New DataTable
        For i As Short = 0 To 19
            dtTable.Columns.Add(CStr(i), Type.GetType("System.Int16"))
        Next
        dtRow = dtTable.NewRow
        dtRow.Item(0) = 0
        dtTable.Rows.Add(dtRow)
        ' Every cell is set to 0 so that the additions in updateTable start from a number and not
        ' from an empty cell.
        For i As Short = 0 To 19
            dtRow.BeginEdit()
            dtRow.Item(i) = 0
            dtRow.EndEdit()
        Next
        dtIndiID = New DataTable("IndividualRecordID")
        ' The Sex column is never filled by ageOfEvent, which adds rows with the family ID only.
        dtIndiID.Columns.Add("IndividualRecordID", GetType(Integer))
        dtIndiID.Columns.Add("Sex", GetType(Integer))

        If dvIndividual Is Nothing Then
            dvIndividual = tblIndividualRecords.Individual_Sel(0, "", "", "", True).Tables(0).DefaultView
        End If
        dvIndividualEvents = tblFamilyRecords.Familysel(True).Tables(0).DefaultView
    End Sub

    ''' <summary>
    ''' Reads the marriage events flagged "Start" and "End" from tblFamilyEvents and walks both sets
    ''' in FamilyRecordID order, adding counter and year-span pairs to the local table dt.
    ''' </summary>
    Private Shared Function GenerateDT()
        Dim ds As New DataSet
        Dim dse As New DataSet
        Dim dsl As New DataSet
        Dim dt As New DataTable
        Dim retvalue
        Dim icntr As Integer = 0
        Dim timespan As String = String.Empty
        ds = tblFamilyEvents.selMarriageEvent("Start")
        dse = tblFamilyEvents.selMarriageEvent("End")
        dt.Columns.Add("icnt", GetType(Integer))
        dt.Columns.Add("iYear", GetType(Integer))
        Dim dr As DataRow
        Dim drf As DataRow
        For Each dr In ds.Tables(0).Select("", "FamilyRecordID")
            For Each drf In dse.Tables(0).Select("", "FamilyRecordID")
                If dr("FamilyRecordID") = dr("FamilyRecordID") Then
                    timespan = DateDiff(DateInterval.Year, dr("EventDate"), dr("EventDate"))
                    icntr = 0
                    dt.Rows.Add(New Object() {icntr, timespan})
                Else
                    icntr += 1
                End If
            Next
        Next
        ds.Dispose()
        Return retvalue
    End Function

    ''' <summary>
    ''' Select Case takes the first Case that matches, so the value picks exactly one column. For
    ''' example, 12 years falls in 10 To 14 and adds one to column "2".
    ''' </summary>
    Private Shared Sub updateTable(ByVal ageOfevent As Integer)
        Dim iEvent As Integer = ageOfevent
        Select Case iEvent
            ' The value 4 also fits 4 To 9, but this Case comes first, so 4 goes to column "0" and
            ' column "1" gets only 5 to 9.
            Case 0 To 4
                dtRow.BeginEdit()
                dtRow.Item("0") = dtRow.Item("0") + 1
                dtRow.EndEdit()
            Case 4 To 9
                dtRow.BeginEdit()
                dtRow.Item("1") = dtRow.Item("1") + 1
                dtRow.EndEdit()
            Case 10 To 14
                dtRow.BeginEdit()
                dtRow.Item("2") = dtRow.Item("2") + 1
                dtRow.EndEdit()
            Case 15 To 19
                dtRow.BeginEdit()
                dtRow.Item("3") = dtRow.Item("3") + 1
                dtRow.EndEdit()
            Case 20 To 24
                dtRow.BeginEdit()
                dtRow.Item("4") = dtRow.Item("4") + 1
                dtRow.EndEdit()
            Case 25 To 29
                dtRow.BeginEdit()
                dtRow.Item("5") = dtRow.Item("5") + 1
                dtRow.EndEdit()
            Case 30 To 34
                dtRow.BeginEdit()
                dtRow.Item("6") = dtRow.Item("6") + 1
                dtRow.EndEdit()
            Case 35 To 39
                dtRow.BeginEdit()
                dtRow.Item("7") = dtRow.Item("7") + 1
                dtRow.EndEdit()
            Case 40 To 44
                dtRow.BeginEdit()
                dtRow.Item("8") = dtRow.Item("8") + 1
                dtRow.EndEdit()
            Case 45 To 49
                dtRow.BeginEdit()
                dtRow.Item("9") = dtRow.Item("9") + 1
                dtRow.EndEdit()
            Case 50 To 54
                dtRow.BeginEdit()
                dtRow.Item("10") = dtRow.Item("10") + 1
                dtRow.EndEdit()
            Case 55 To 59
                dtRow.BeginEdit()
                dtRow.Item("11") = dtRow.Item("11") + 1
                dtRow.EndEdit()
            Case 60 To 64
                dtRow.BeginEdit()
                dtRow.Item("12") = dtRow.Item("12") + 1
                dtRow.EndEdit()
            Case 65 To 69
                dtRow.BeginEdit()
                dtRow.Item("13") = dtRow.Item("13") + 1
                dtRow.EndEdit()
            Case 70 To 74
                dtRow.BeginEdit()
                dtRow.Item("14") = dtRow.Item("14") + 1
                dtRow.EndEdit()
            Case 75 To 79
                dtRow.BeginEdit()
                dtRow.Item("15") = dtRow.Item("15") + 1
                dtRow.EndEdit()
            Case 80 To 84
                dtRow.BeginEdit()
                dtRow.Item("16") = dtRow.Item("16") + 1
                dtRow.EndEdit()
            Case 85 To 89
                dtRow.BeginEdit()
                dtRow.Item("17") = dtRow.Item("17") + 1
                dtRow.EndEdit()
            Case 90 To 94
                dtRow.BeginEdit()
                dtRow.Item("18") = dtRow.Item("18") + 1
                dtRow.EndEdit()
            ' Anything from 95 up lands in the last column; a negative value, from an end date
            ' before the start date, matches no Case and is not counted.
            Case Is >= 95
                dtRow.BeginEdit()
                dtRow.Item("19") = dtRow.Item("19") + 1
                dtRow.EndEdit()
        End Select
    End Sub

    ''' <summary>
    ''' Counts each of this person's families once at most, and only when both a start and an end
    ''' date can be read as dates.
    ''' </summary>
    Public Shared Sub ageOfEvent(ByVal IndiID As Integer)

        Dim i As Short
        Dim marrdat, diedate As String
        Dim iFamilyid As Integer = 0
        Dim dra() As DataRow
        marrdat = String.Empty
        diedate = String.Empty
        ' The filter matches families where the person is either spouse, so a person with several
        ' marriages yields several rows.
        dvIndividualEvents.RowFilter = " HUSBID = " & IndiID & " or WIFEID = " & IndiID
        ' marrdat and diedate are reset for each family row, so each of this person's families
        ' is checked and counted with its own dates.
        For i = 0 To dvIndividualEvents.Count - 1
            marrdat = String.Empty
            diedate = String.Empty
            iFamilyid = dvIndividualEvents(i)("FamilyRecordID")
            ' The start date comes from the first of these columns that is not null; if that
            ' column holds an empty string, the later columns are not tried and marrdat stays
            ' empty.
            If Not IsDBNull(dvIndividualEvents(i)("MARRDATE")) Then
                If dvIndividualEvents(i)("MARRDATE") <> "" Then
                    marrdat = DateFormater.getEventDate(dvIndividualEvents(i)("MARRDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("LVINDATE")) Then
                If dvIndividualEvents(i)("LVINDATE") <> "" Then
                    marrdat = DateFormater.getEventDate(dvIndividualEvents(i)("LVINDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("FRNDDATE")) Then
                If dvIndividualEvents(i)("FRNDDATE") <> "" Then
                    marrdat = DateFormater.getEventDate(dvIndividualEvents(i)("FRNDDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("OTRMDATE")) Then
                If dvIndividualEvents(i)("OTRMDATE") <> "" Then
                    marrdat = DateFormater.getEventDate(dvIndividualEvents(i)("OTRMDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("UNKMDATE")) Then
                If dvIndividualEvents(i)("UNKMDATE") <> "" Then
                    marrdat = DateFormater.getEventDate(dvIndividualEvents(i)("UNKMDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("REGPDATE")) Then
                If dvIndividualEvents(i)("REGPDATE") <> "" Then
                    marrdat = DateFormater.getEventDate(dvIndividualEvents(i)("REGPDATE"))
                End If
            End If

            ' The end date is chosen the same way, from the first non-null column in this order;
            ' an empty string there leaves diedate empty and the family is skipped.
            If Not IsDBNull(dvIndividualEvents(i)("CANCDATE")) Then
                If dvIndividualEvents(i)("CANCDATE") <> "" Then
                    diedate = DateFormater.getEventDate(dvIndividualEvents(i)("CANCDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("ONPDDATE")) Then
                If dvIndividualEvents(i)("ONPDDATE") <> "" Then
                    diedate = DateFormater.getEventDate(dvIndividualEvents(i)("ONPDDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("DIVDATE")) Then
                If dvIndividualEvents(i)("DIVDATE") <> "" Then
                    diedate = DateFormater.getEventDate(dvIndividualEvents(i)("DIVDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("SEPDDATE")) Then
                If dvIndividualEvents(i)("SEPDDATE") <> "" Then
                    diedate = DateFormater.getEventDate(dvIndividualEvents(i)("SEPDDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("OTRDDATE")) Then
                If dvIndividualEvents(i)("OTRDDATE") <> "" Then
                    diedate = DateFormater.getEventDate(dvIndividualEvents(i)("OTRDDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("UNKDDATE")) Then
                If dvIndividualEvents(i)("UNKDDATE") <> "" Then
                    diedate = DateFormater.getEventDate(dvIndividualEvents(i)("UNKDDATE"))
                End If
            ElseIf Not IsDBNull(dvIndividualEvents(i)("ENDDATE")) Then
                If dvIndividualEvents(i)("ENDDATE") <> "" Then
                    diedate = DateFormater.getEventDate(dvIndividualEvents(i)("ENDDATE"))
                End If
            End If
        ' An empty result means this family has not been counted yet, either for this person or
        ' for the spouse.
        dra = dtIndiID.Select("IndividualRecordID = " & iFamilyid)
        Dim iCnt As Short = 0
        If iCnt > dra.Length - 1 Then
            Dim icntr As Integer
            ' A family with only one usable date adds nothing and is not recorded, so it is
            ' checked again when the spouse comes up.
            If Trim(marrdat) <> "" And Trim(diedate) <> "" Then
                If IsDate(marrdat) And IsDate(diedate) Then
                    ' The family is recorded before it is counted, so the spouse's later call
                    ' finds it in dtIndiID and skips it.
                    dtIndiID.Rows.Add(New Object() {iFamilyid})
                    ' DateDiff by year counts calendar-year boundaries crossed, so one is taken
                    ' off when the anniversary has not come yet. For example, 31 Dec 1950 to
                    ' 1 Jan 1951 gives 0, and 1950 to 1987 gives 37, which updateTable tallies
                    ' in band "7".
                    icntr = DateDiff(DateInterval.Year, DateValue(marrdat), DateValue(diedate))
                    If DateValue(diedate) < DateAdd(DateInterval.Year, icntr, DateValue(marrdat)) Then icntr = icntr - 1
                    Call updateTable(icntr)

                End If
            End If
        End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the same shared table that allpersons fills, without running the count again.
    ''' </summary>
    Public Shared Function retDataTable() As DataTable
        Return dtTable
    End Function

End Class
End Namespace

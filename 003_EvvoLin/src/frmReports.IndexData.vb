' Builds the data and Crystal Reports settings for a genealogy index report. The sort and
' page-option methods read the user's selections from tbl_ReportType and apply them to a
' ReportDocument: they pick a sort field, set its direction, and unsuppress the header text
' objects. The GetFamily, GetAncestor and GetDescendant methods walk the relation rows in DTFam
' (IndividualRecordID, Description, LinkID) and pass each related person to InsertToTable with a
' running level number. GenerateIndexreportNew flattens DTIndividual rows into DTIndex, uses
' colIndividual to skip repeated IDs, and sets sPersonName. Exceptions are logged through
' ErrorLog.Log and not rethrown.
Imports WfComps
Imports WFTools
Imports System.Data.OleDb, System.Drawing.Printing
Imports System.io
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region " Declare variables "
#End Region


#Region " Index-Hierarchical by Surname"

    ''' <summary>
    ''' Chooses one sort field and one direction for the report; when a document is passed, it also
    ''' writes them into the document. Every selected row overwrites strField and iSort, so the last
    ''' matching row returned by sel decides. If nothing matches, the field stays empty and the
    ''' direction stays ascending. On an exception the function logs it and returns Nothing.
    ''' </summary>
    Private Function IndexSorting(Optional ByVal crReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing, Optional ByVal staticField As String = Nothing) As ReportInfo.rptPersonalData
        Dim SortDs As New DataSet
        Dim field As FieldDefinition
        Dim strField As String = String.Empty 'Sort by Given name, Surname Birtdate 
        Dim iSort As CrystalDecisions.Shared.SortDirection = CrystalDecisions.Shared.SortDirection.AscendingOrder
        Dim Rpt As New ReportInfo.rptPersonalData
        Try
            ' Page Option rows are fetched with the sort rows, so this one pass also unsuppresses
            ' header objects, just as PageOption does.
            SortDs = businessDB.tblReportType.sel("Where ReportSel=True and (Category='Sort' or Category='Page Option') ")
            For Each row As DataRow In SortDs.Tables(0).Rows
                ' Inside the loop, a non-null staticField replaces the field only for the name and
                ' birth-date cases. The block after the loop overrides strField again whenever
                ' staticField is non-empty.
                Select Case row.Item("ReportDescription")
                    Case "Givenname"
                        strField = CType(row.Item("ReportDescription"), String)
                        If Not staticField Is Nothing Then strField = staticField
                        iSort = CrystalDecisions.Shared.SortDirection.AscendingOrder
                    Case "Surname"
                        strField = CType(row.Item("ReportDescription"), String)
                        If Not staticField Is Nothing Then strField = staticField
                        iSort = CrystalDecisions.Shared.SortDirection.AscendingOrder
                    Case "BirthDate"
                        strField = "_Age"
                        If Not staticField Is Nothing Then strField = staticField
                        iSort = CrystalDecisions.Shared.SortDirection.AscendingOrder
                    Case "ID #"
                        strField = "IndividualID"
                        iSort = CrystalDecisions.Shared.SortDirection.AscendingOrder
                    Case "Generation"
                        strField = "LevelID"
                        iSort = CrystalDecisions.Shared.SortDirection.AscendingOrder
                    Case "Ancestor #"
                        strField = "LevelID"
                        iSort = CrystalDecisions.Shared.SortDirection.DescendingOrder
                    ' Page options change only the report layout, so without a document there is
                    ' nothing to change and the row is skipped.
                    Case "Page Num"
                        If crReportDocument Is Nothing Then Continue For
                        crReportDocument.ReportDefinition.Sections("Section2").ReportObjects("txtPage").ObjectFormat.EnableSuppress = False
                    Case "Header"
                        If crReportDocument Is Nothing Then Continue For
                        crReportDocument.ReportDefinition.Sections("Section2").ReportObjects("txtHeader").ObjectFormat.EnableSuppress = False
                    Case "Date"
                        If crReportDocument Is Nothing Then Continue For
                        crReportDocument.ReportDefinition.Sections("Section2").ReportObjects("txtDate").ObjectFormat.EnableSuppress = False

                End Select
            Next
            ' A non-empty staticField always wins over the table selection. The three names listed
            ' here are used as given. Any other value, for example "Surname", sorts on the column
            ' "FieldforSorting" instead. An empty or Nothing staticField leaves the loop's choice
            ' in place, because VB compares Nothing equal to "".
            If staticField = "LevelID" Or staticField = "LevelID2" Or staticField = "Sort" Then
                strField = staticField
                iSort = CrystalDecisions.Shared.SortDirection.AscendingOrder
            ElseIf staticField <> Nothing Then
                ' Callers that pass an arbitrary staticField need the report's table to have a
                ' FieldforSorting column holding the values to sort by.
                strField = "FieldforSorting"
                iSort = CrystalDecisions.Shared.SortDirection.AscendingOrder
            End If
            'For Page Option
            If Not crReportDocument Is Nothing Then Rpt.crReportDocument = crReportDocument
            Rpt.strField = strField
            Rpt.sortField = iSort
            ' The lookup goes by name in the first database table, and it replaces only the first
            ' sort field already defined in the report. strField must therefore match a field in
            ' that table.
            If Not crReportDocument Is Nothing Then
                field = crReportDocument.Database.Tables(0).Fields(strField)
                crReportDocument.DataDefinition.SortFields(0).Field = field
                crReportDocument.DataDefinition.SortFields(0).SortDirection = iSort
                Rpt.crReportDocument = crReportDocument
            End If
            SortDs.Dispose()
            Return Rpt
        Catch ex As Exception
            ' After logging, the function falls through and returns Nothing, so callers get no
            ' ReportInfo object.
            ErrorLog.Log(ex)
        End Try
    End Function
#End Region

#Region "PageOption"
    ''' <summary>
    ''' Applies only the Page Option selections. The function is declared without a return type, so
    ''' it returns an Object: the same document it received, or Nothing when none was passed or an
    ''' error occurred.
    ''' </summary>
    Private Function PageOption(Optional ByVal crReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing)
        Dim SortDs As New DataSet
        Try
            ' Unlike IndexSorting, this query leaves out Sort rows, so the document's sort fields
            ' are not touched.
            SortDs = businessDB.tblReportType.sel("Where ReportSel=True and Category='Page Option' ")
            For Each row As DataRow In SortDs.Tables(0).Rows
                Select Case row.Item("ReportDescription")
                    Case "Page Num"
                        If crReportDocument Is Nothing Then Continue For
                        crReportDocument.ReportDefinition.Sections("Section2").ReportObjects("txtPage").ObjectFormat.EnableSuppress = False
                    Case "Header"
                        If crReportDocument Is Nothing Then Continue For
                        crReportDocument.ReportDefinition.Sections("Section2").ReportObjects("txtHeader").ObjectFormat.EnableSuppress = False
                    Case "Date"
                        If crReportDocument Is Nothing Then Continue For
                        crReportDocument.ReportDefinition.Sections("Section2").ReportObjects("txtDate").ObjectFormat.EnableSuppress = False

                End Select
            Next
            SortDs.Dispose()
            ' The document is changed in place, so the return value is the same instance the
            ' caller already holds.
            Return crReportDocument
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

#End Region

#Region "Overview Option"

    ''' <summary>
    ''' Builds the overview range text from the selected Overview rows. A Start row "A" and an End
    ''' row "M" give "A-M". No selected rows give an empty string.
    ''' </summary>
    Private Function OverviewOption() As String
        Dim SortDs As New DataSet
        Dim overview As String = String.Empty
        ' This helper receives a complete SELECT statement, whereas the other methods pass only a
        ' WHERE clause to tblReportType.sel.
        SortDs = businessDB.tmpAddress.sel("Select * from tbl_ReportType where ReportSel=True and Category='Overview'")
        For Each row As DataRow In SortDs.Tables(0).Rows
            ' Rows are handled in the order the query returns them. An End row seen before its
            ' Start row produces text that begins with "-", and a Start row after an "All" row is
            ' appended to "All".
            Select Case row.Item("Tag")
                Case "Start"
                    overview = overview & row.Item("ReportDescription")
                Case "End"
                    overview = overview & "-" & row.Item("ReportDescription")
                ' "All" throws away any text built so far instead of being appended to it.
                Case "All"
                    overview = "All"
            End Select
        Next
        SortDs.Dispose()
        Return overview
    End Function

#End Region

#Region "CountUp-down for Level or Generation"
    ''' <summary>
    ''' Moves a level one step. A Sel of 0 counts down and any other value counts up, so 5 becomes 4
    ''' when Sel is 0 and 6 otherwise.
    ''' </summary>
    Private Function RecordLevel(ByVal Sel As Integer, ByVal iVal As Integer) As Integer
        If Sel = 0 Then
            iVal = iVal - 1
        Else
            iVal = iVal + 1
        End If
        Return iVal
    End Function
#End Region

#Region "Get Ancestor"

    ''' <summary>
    ''' Inserts the parents of IndividualRecordID, and optionally that person's Children rows, into
    ''' Table, then recurses on each parent. Levelid works as a running sequence number rather than
    ''' a generation depth. It rises for every relation row, even rows that are not parents. For
    ''' example, with rows Father and Mother starting from 2, they get 3 and 4, and the recursive
    ''' calls start at 5 and 6. Levelid is passed ByVal, so numbers can repeat across branches, and
    ''' nothing is ever assigned to the result.
    ''' </summary>
    Private Function GetAncestor(ByVal Table As String, ByVal IndividualRecordID As Integer, ByVal Siblings As Boolean, Optional ByVal Levelid As Integer = 2) As Object
        Dim coll As New Collection
        Try
            If Siblings Then
                Dim row As DataRow
                ' The children are inserted in _BirtDate order, so later birth dates get higher
                ' level numbers.
                Dim rows() As DataRow = DTFam.Select("IndividualRecordID=" & IndividualRecordID & " And Description='Children'", "_BirtDate")
                For Each row In rows
                    Levelid = Levelid + 1
                    InsertToTable(Table, CType(row.Item("LinkID"), Integer), Levelid, 0)
                Next
            End If
            Dim Parentrow As DataRow
            Dim rows2() As DataRow = DTFam.Select("IndividualRecordId=" & IndividualRecordID)
            For Each Parentrow In rows2
                ' The counter moves before the Description test, so Spouse and Children rows also
                ' use up level numbers.
                Levelid = Levelid + 1
                If Parentrow.Item("Description") = "Father" Or Parentrow.Item("Description") = "Mother" Then

                    InsertToTable(Table, CType(Parentrow.Item("LinkID"), Integer), Levelid, 0)
                    coll.Add(Parentrow.Item("LinkID"))
                End If
            Next

            Dim sItem As String
            ' Parents are collected first and visited afterwards, so all of one person's parents
            ' are inserted before any grandparents.
            For Each sItem In coll
                Levelid = Levelid + 1
                GetAncestor(Table, CType(sItem, Integer), Siblings, Levelid)
            Next

        Catch exc As Exception
            ErrorLog.Log(exc)
        End Try
    End Function


#End Region

#Region "Get Descendant"
    ''' <summary>
    ''' Inserts a person's spouses and children into Table, optionally also inserts that person's
    ''' parents, and then recurses into each child. Levelid is a ByVal counter that increases with
    ''' every insert and every recursion step.
    ''' </summary>
    Private Sub GetDescendant(ByVal Table As String, ByVal IndividualRecordID As Integer, ByVal Spouse As Boolean, ByVal Parent As Boolean, ByVal Levelid As Integer)
        Dim coll, ListIndividualID As New Collection
        Try
            If Spouse Then
                Dim Spouserow As DataRow
                ' Spouse IDs are kept in coll, which the Parent step below uses as its loop count.
                Dim rows() As DataRow = DTFam.Select("IndividualRecordID=" & IndividualRecordID & " And Description='Spouse'")
                For Each Spouserow In rows
                    Levelid = Levelid + 1
                    InsertToTable(Table, CType(Spouserow.Item("LinkID"), Integer), Levelid, 0)
                    coll.Add(Spouserow.Item("LinkID"))
                Next
            End If

            Dim FatherOrMother As DataRow, ChildrenRow As DataRow
            ' The parent rows are looked up for IndividualRecordID itself, once per collected
            ' spouse. When Spouse is False, coll is empty and no parents are inserted.
            If Parent Then
                For Each strSpouse As String In coll
                    Levelid = Levelid + 1
                    Dim rows2() As DataRow = DTFam.Select("IndividualRecordID=" & IndividualRecordID)
                    For Each FatherOrMother In rows2
                        If FatherOrMother.Item("Description") = "Father" Or FatherOrMother.Item("Description") = "Mother" Then
                            Levelid = Levelid + 1
                            InsertToTable(Table, CType(FatherOrMother.Item("LinkID"), Integer), Levelid, 0)
                        End If
                    Next
                Next
            End If


            ' Children are inserted in _BirtDate order, and their IDs are kept so they can be
            ' recursed into after all the siblings are in.
            Dim Rows3() As DataRow = DTFam.Select("IndividualRecordID=" & IndividualRecordID & " And Description='Children'", "_BirtDate")
            For Each ChildrenRow In Rows3
                Levelid = Levelid + 1
                InsertToTable(Table, CType(ChildrenRow.Item("LinkID"), Integer), Levelid, 0)
                ListIndividualID.Add(ChildrenRow.Item("LinkID"))
            Next
            Dim ChildID As String
            For Each ChildID In ListIndividualID
                Levelid = Levelid + 1
                ' The current level is passed down, so a Levelid of 7 becomes 8 here, and the
                ' recursive call starts at 8.
                GetDescendant(Table, CInt(ChildID), Spouse, Parent, Levelid)
            Next

        Catch exc As Exception
            ErrorLog.Log(exc)
        End Try
    End Sub
#End Region

#Region " Get Family "
    ''' <summary>
    ''' Inserts one person's immediate family into Table. The person goes in at level 1, each spouse
    ''' at the next number up, and then each child one number lower than the one before. With one
    ''' spouse and two children the levels are 1, 2, 1, 0, so a child can share a level with the
    ''' person.
    ''' </summary>
    Private Sub GetFamily(ByVal Table As String, ByVal IndividualID As Integer)

        Dim Levelid As Integer = 1
        Try
            ' The person is inserted at a fixed level of 1, while Levelid also starts at 1 and
            ' goes on counting from there.
            InsertToTable(Table, IndividualID, 1, 0)
            Dim row As DataRow
            Dim rows() As DataRow = DTFam.Select("IndividualRecordID=" & IndividualID)

            For Each row In rows
                If row.Item("Description") = "Spouse" Then
                    Levelid = Levelid + 1
                    InsertToTable(Table, CType(row.Item("LinkID"), Integer), Levelid, 0)
                End If
            Next

            Dim Rowchild As DataRow
            ' This query is sorted by BIRTDATE descending, while the ancestor and descendant
            ' methods sort ascending on _BirtDate.
            Dim rows2() As DataRow = DTFam.Select("IndividualRecordID=" & IndividualID, "BIRTDATE DESC")

            For Each Rowchild In rows2
                If Rowchild.Item("Description") = "Children" Then
                    ' Each child lowers the counter, so a person with many children and few
                    ' spouses ends with zero or negative levels.
                    Levelid = Levelid - 1
                    InsertToTable(Table, CType(Rowchild.Item("LinkID"), Integer), Levelid, 0)
                End If
            Next

        Catch exc As Exception
            ErrorLog.Log(exc)
        End Try

    End Sub
#End Region

#Region "  Check Individual Record ID"

    ''' <summary>
    ''' Linear search of the 1-based colIndividual collection, comparing string forms. An empty
    ''' collection leaves the result at its default of False.
    ''' </summary>
    Private Function CheckIndividualRec(ByVal id As String) As Boolean

        ' An earlier non-match sets False, but Exit For stops at the first match, so a True result
        ' is never overwritten.
        For xlno As Integer = 1 To colIndividual.Count
            If id = colIndividual.Item(xlno).ToString Then
                CheckIndividualRec = True
                Exit For
            Else : CheckIndividualRec = False
            End If
        Next
    End Function


#End Region

#Region "  Populate Ancestor/Descendant Data  "

    ''' <summary>
    ''' Adds index rows to DTIndex. A zero IndividualRecordID, the default, takes every row in
    ''' DTIndividual. A non-zero ID takes only that person, and only once. Each row holds the
    ''' person's names, dates, tab-separated Father, Mother, Spouse and Children link IDs, a level,
    ''' a year and a WfDate.
    ''' </summary>
    Private Sub GenerateIndexreportNew(Optional ByVal IndividualRecordID As Integer = 0, Optional ByVal LevelID As Integer = 0)
        Dim strCriteria As String = ""
        Dim strtmpID As Integer = 0
        Dim strGiven As String = String.Empty
        Dim strSurname As String = String.Empty
        Dim strBirth As String = String.Empty
        Dim strDeath As String = String.Empty
        Dim iLevelID As Integer = LevelID 'Ancestor/Descendant
        Dim strAge As String
        Try
            ' For an Integer, Nothing means 0, so ID 0 leaves the criteria empty and Select("")
            ' returns all rows.
            If IndividualRecordID <> Nothing Then

                strCriteria = "IndividualRecordID=" & IndividualRecordID
            End If

            If IndividualRecordID <> Nothing Then
                ' colIndividual persists between calls, so an ID that has already been added is
                ' skipped until the collection is emptied. This is what keeps repeat calls on the
                ' same person from duplicating rows.
                If CheckIndividualRec(IndividualRecordID) = True Then Exit Sub
                colIndividual.Add(IndividualRecordID)
            End If

            For Each row As DataRow In DTIndividual.Select(strCriteria)
                Dim strFatherID As String = String.Empty
                Dim strMotherID As String = String.Empty
                Dim strSpouseID As String = String.Empty
                Dim strChildID As String = String.Empty

                ' DBNull values become 0 or "", so the rows added to DTIndex never hold DBNull in
                ' these columns.
                strtmpID = CType(IIf(Not IsDBNull(row("IndividualRecordID")), row("IndividualRecordID"), 0), Integer)
                strGiven = CType(IIf(Not IsDBNull(row("Givenname")), row("Givenname"), ""), String)
                strSurname = CType(IIf(Not IsDBNull(row("Surname")), row("Surname"), ""), String)
                strBirth = CType(IIf(Not IsDBNull(row("BirthDate")), row("BirthDate"), ""), String)
                strDeath = CType(IIf(Not IsDBNull(row("DeathDate")), row("DeathDate"), ""), String)
                ' When LevelID is 0 and every row is read, each row overwrites sPersonName, so the
                ' last individual's name is kept.
                If LevelID = 0 Then
                    sPersonName = strGiven & " " & strSurname
                End If
                DTFam.DefaultView.Sort = "Description"
                ' The IDs are joined with a trailing tab after each one. Children 12 and 15 give
                ' "12" & vbTab & "15" & vbTab, in descending BIRTDATE order.
                For Each relcode As DataRow In DTFam.Select("IndividualRecordID=" & strtmpID, "BIRTDATE DESC")
                    If relcode.Item("Description") = "Father" Then
                        strFatherID += relcode.Item("LinkID") & vbTab
                    ElseIf relcode.Item("Description") = "Mother" Then
                        strMotherID += relcode.Item("LinkID") & vbTab
                    ElseIf relcode.Item("Description") = "Spouse" Then
                        strSpouseID += relcode.Item("LinkID") & vbTab
                    ElseIf relcode.Item("Description") = "Children" Then
                        strChildID += relcode.Item("LinkID") & vbTab
                    End If
                Next

                ' The record ID is passed as the direction. The all-rows case (ID 0) counts
                ' iLevelID down from LevelID for each row, giving 0, -1, -2 and so on from a start
                ' of 1, while a single ID gives LevelID + 1.
                iLevelID = RecordLevel(IndividualRecordID, iLevelID)
                Dim _WfDate As New WfComps.WfDate
                _WfDate.dateformat = appSettings.f("dateformat").ToString
                _WfDate.Value = row.Item("BirthDate")
                ' The year is taken from the raw BirthDate value, while the WfDate object carries
                ' the same value with the application's date format.
                strAge = DateFormater.getYear(row.Item("BirthDate"))
                ' The values are positional and must match DTIndex's column order: ID, given name,
                ' surname, birth, death, father, mother, spouse, child, level, age, date.
                DTIndex.Rows.Add(strtmpID, strGiven, strSurname, strBirth, strDeath, strFatherID, strMotherID, strSpouseID, strChildID, iLevelID, strAge, _WfDate)
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
#End Region

End Class

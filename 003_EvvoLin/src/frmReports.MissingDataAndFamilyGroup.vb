' Builds two Crystal report previews from family data: a missing-data report and a family group
' sheet. Each selection routine resets its working table and picks a scope from iValue: 1 is the
' selected person, 2 is everyone, 3 to 7 are ancestor or descendant variants, and 8 is family
' information. It then fills rows through its Populate routine and, for some scopes, calls
' GetAncestor, GetDescendant or GetFamily with the report's key string. The routines share
' form-level tables (DTIndividual, DTFam, DTNotes, DsMissingEvent) and the title fields sTitle and
' sPersonName. With Option Strict Off, the Object Tag can be passed as an Integer and an Integer
' can be tested as a Boolean.
Option Strict Off
Option Explicit On
Imports Telerik.WinControls.UI
Imports Microsoft.VisualBasic
Imports System.data.oledb
Imports System.Data.SqlClient
Imports WinFamily.PublicClass
Partial Public Class frmReports
	Inherits System.Windows.Forms.Form
	
#Region " Missing Data Report "
	
	Private Sub MissingData(ByVal iValue As Integer)
		
		' dtMissingHeader is later put in the DataSet handed to CrystalLoginInfo, while DTMissing
		' becomes the report's detail data source.
		dtMissingHeader = MissingDataHeader()
		CreateDTMissing()
		
		Try
			
			If Not DsMissingEvent Is Nothing Then
				DsMissingEvent = Nothing
			End If
			
			DsMissingEvent = New DataSet
			' Every individual record is loaded, ordered by ID, before any Populate call, because
			' PopulateMissingData filters the first table of this DataSet per person. The New
			' DataSet on the previous line is replaced at once.
			DsMissingEvent = businessDB.tblEvents.selRpt("Select * from tbl_IndividualRecords order by IndividualRecordID")
			
			' An iValue outside 1 to 8 adds no rows here, but the report is still built and shown.
			Select Case iValue
				Case 1
					' With nothing selected, Exit Sub leaves the routine before the preview, so no
					' report appears.
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					
					sTitle = LangConvert("missing_data")
					PopulateMissingData(lstIndividual.SelectedItems(0).tag, 1)
					
				Case 2
					
					' With no ID, every person is added at LevelID 0, so sPersonName is not set
					' inside PopulateMissingData; it is set to the all-persons text just after.
					PopulateMissingData()
					sTitle = LangConvert("missing_data")
					sPersonName = LangConvert("all_person")
					
				Case 3
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					
					sTitle = LangConvert("missing_data") & " " & LangConvert("ancestor_of")
					' The selected person is added first at LevelID 1, which also records the name
					' for the title; the traversal call that follows is passed 2.
					PopulateMissingData(lstIndividual.SelectedItems(0).tag, 1)
					GetAncestor("MissingData", lstIndividual.SelectedItems(0).tag, False, 2)
					
				Case 4
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("missing_data") & " " & LangConvert("anc_desc_person")
					PopulateMissingData(lstIndividual.SelectedItems(0).tag, 1)
					GetAncestor("MissingData", lstIndividual.SelectedItems(0).tag, True, 2)
					
				Case 5
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("missing_data") & " " & LangConvert("descendant_of")
					PopulateMissingData(lstIndividual.SelectedItems(0).tag, 1)
					GetDescendant("MissingData", lstIndividual.SelectedItems(0).Tag, False, False, 1)
					
				Case 6
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("missing_data") & " " & LangConvert("desc_w_spouse")
					PopulateMissingData(lstIndividual.SelectedItems(0).tag, 1)
					GetDescendant("MissingData", lstIndividual.SelectedItems(0).Tag, True, False, 1)
					
				Case 7
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("missing_data") & " " & LangConvert("desc_spouse_parent")
					PopulateMissingData(lstIndividual.SelectedItems(0).tag, 1)
					GetDescendant("MissingData", lstIndividual.SelectedItems(0).Tag, True, True, 1)
					
				Case 8
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("missing_data") & " " & LangConvert("family_information")
					' This case does not call PopulateMissingData, so sPersonName keeps whatever
					' value it held before, unless GetFamily changes it.
					GetFamily("MissingData", lstIndividual.SelectedItems(0).tag)
			End Select
			
			Dim frm As New frmReportPreview
			Dim rpt As New rptMissing
			Dim ds As New DataSet
			ds.Tables.Add(dtMissingHeader)
			' Only the header table travels through CrystalLoginInfo; the detail rows are attached
			' separately on the next line.
			rpt = CrystalLoginInfo(rpt, False, ds)
			rpt.SetDataSource(DTMissing)
			rpt = IndexSorting(rpt, Nothing).crReportDocument
			rpt.Refresh()
			' For a title T and a name N, the report title is "T (N)".
			Dim stitle_date As String = sTitle & " (" & sPersonName & ")"
			LoadMultilingualReport(rpt, stitle_date)
			frm.crviewer.ReportSource = PageOption(rpt)
			frm.ShowDialog()
			
			' ShowDialog is modal, so these objects are disposed only after the preview is closed.
			DTMissing.Dispose()
			DsMissingEvent.Dispose()
            dtMissingHeader.Dispose()
			rpt.Dispose()
			rpt = Nothing
			frm.crviewer.Dispose()
			frm.Dispose()
		Catch ex As Exception
			ErrorLog.Log(ex)
		
		End Try
	End Sub
	
	
	''' <summary>
	''' Defaults of 0 mean every individual is processed; a nonzero ID limits the work to that
	''' person. A LevelID of 1 marks the row and sets the title name.
	''' </summary>
	Private Sub PopulateMissingData(Optional ByVal IndividualRecordID As Integer = 0, Optional ByVal LevelID As Integer = 0)
		
		Dim ds As New DataSet
		
		Dim iIndividualID As Integer = 0
		Dim sFullName As String = String.Empty
		Dim iAge As Integer = 0
		
		Dim sSubmitterText As String
		
		Dim sSQL As String
		
		Dim dRows() As DataRow
		Dim dRow As DataRow
		
		Try
			' Under Option Strict Off, any nonzero ID counts as True. With 0, sSQL stays Nothing,
			' and DataTable.Select(Nothing) returns all rows.
			If IndividualRecordID Then
				sSQL = "IndividualRecordID=" & IndividualRecordID
			End If
			
			If IndividualRecordID <> 0 Then
				
				' When CheckIndividualRec returns True nothing is added; otherwise the ID is
				' recorded in colIndividual before the rows are written.
				If CheckIndividualRec(IndividualRecordID) Then Exit Sub
				colIndividual.Add(IndividualRecordID)
				
			End If
			
			dRows = DTIndividual.Select(sSQL)
			
			For Each dRow In dRows
				iIndividualID = dRow.Item("IndividualRecordID")
				sFullName = dRow("Givenname") & " " & dRow("Surname")
				' Only a LevelID 1 call sets the name shown in the title.
				If LevelID = 1 Then
					sPersonName = sFullName
				End If
				
				sSubmitterText = String.Empty
				Dim dIndRows() As DataRow
				Dim MissingRow As DataRow
				
				' Each matching event row yields one DTMissing row; a person with no matching row
				' in this table adds nothing.
				dIndRows = DsMissingEvent.Tables(0).Select("IndividualRecordID=" & iIndividualID)
				For Each MissingRow In dIndRows
					
					Dim dNotesRows() As DataRow
					Dim dNotesRow As DataRow
					' The notes are scanned again for every event row. The last non-null
					' SubmitterText wins, and the value is reset per person, not per event row.
					dNotesRows = DTNotes.Select("IndividualID=" & iIndividualID)
					For Each dNotesRow In dNotesRows
						If Not IsDBNull(dNotesRow("SubmitterText")) Then
							sSubmitterText = dNotesRow("SubmitterText")
						End If
					Next
					
					' Rows.Add is positional, so these 35 values must follow the column order of
					' DTMissing. Each event tag is passed through MissingTagValue with its
					' record's ID column; the last values are the raw given name, surname, LevelID
					' and birth year.
					DTMissing.Rows.Add(MissingTagValue("IndividualID", iIndividualID), MissingTagValue("Fullname", sFullName), MissingTagValue("BIRT", MissingRow("BIRTID")), MissingTagValue("CHR", MissingRow("CHRID")), MissingTagValue("DEAT", MissingRow("DEATID")), MissingTagValue("BURI", MissingRow("BURIID")), MissingTagValue("CREM", MissingRow("CREMID")), MissingTagValue("ADOP", MissingRow("ADOPID")), MissingTagValue("BAPM", MissingRow("BAPMID")), MissingTagValue("CHRA", MissingRow("CHRAID")), MissingTagValue("CONF", MissingRow("CONFID")), MissingTagValue("IMMI", MissingRow("IMMIID")), MissingTagValue("CENS", MissingRow("CENSID")), MissingTagValue("PROB", MissingRow("PROBID")), MissingTagValue("WILL", MissingRow("WILLID")), MissingTagValue("GRAD", MissingRow("GRADID")), MissingTagValue("RETI", MissingRow("RETIID")), MissingTagValue("CAST", MissingRow("CASTID")), MissingTagValue("DSCR", MissingRow("DSCRID")), MissingTagValue("EDUC", MissingRow("EDUCID")), MissingTagValue("IDNO", MissingRow("IDNOID")), MissingTagValue("NATI", MissingRow("NATIID")), MissingTagValue("NCHI", MissingRow("NCHIID")), MissingTagValue("NMR", MissingRow("NMRID")), MissingTagValue("OCCU", MissingRow("OCCUID")), MissingTagValue("PROP", MissingRow("PROPID")), MissingTagValue("RELI", MissingRow("RELIID")), MissingTagValue("RESI", MissingRow("RESIID")), MissingTagValue("SSN", MissingRow("SSNID")), MissingTagValue("TITL", MissingRow("TITLID")), MissingTagValue("Pnotes", sSubmitterText), dRow("Givenname"), dRow("Surname"), LevelID, DateFormater.getYear(dRow.Item("BirthDate")))
				Next
				
			Next
			
			ds.Dispose()
			
		Catch ex As Exception
			ErrorLog.Log(ex)
		End Try
		
	End Sub
	
#End Region
	
#Region " Family Group Sheet Report "
	''' <summary>
	''' The 13 columns defined below must stay in this order, because PopulateFamilyGroup adds a
	''' separator row positionally.
	''' </summary>
	Private Sub FamilyGroupSelection(ByVal iValue As Integer)
		
		If Not DTFamilyGroup Is Nothing Then
			DTFamilyGroup = Nothing
		End If
		
		DTFamilyGroup = New DataTable
		Dim crReportDocument As rptFamilyGroup
		Dim frm As frmReportPreview
		Dim sPageTitle As String
		Try
			DTFamilyGroup.Columns.Add("IndividualID", GetType(Integer))
			DTFamilyGroup.Columns.Add("Givenname", GetType(String))
			DTFamilyGroup.Columns.Add("Surname", GetType(String))
			DTFamilyGroup.Columns.Add("Sex", GetType(String))
			DTFamilyGroup.Columns.Add("Age", GetType(String))
			
			DTFamilyGroup.Columns.Add("Description", GetType(String))
			DTFamilyGroup.Columns.Add("ValueField", GetType(String))
			DTFamilyGroup.Columns.Add("dDate", GetType(String))
			
			DTFamilyGroup.Columns.Add("Address", GetType(String))
			DTFamilyGroup.Columns.Add("LongDescription", System.Type.GetType("System.Object"))
			
			DTFamilyGroup.Columns.Add("switch", GetType(Integer))
			DTFamilyGroup.Columns.Add("LevelID", GetType(Integer))
			DTFamilyGroup.Columns.Add("FamilyID", GetType(Integer))
			DTFamilyGroup.Columns.Add("_Age", GetType(String))
			
			
			Select Case iValue
				Case 1
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					
					sTitle = LangConvert("family_group")
					' LevelID 0 makes PopulateFamilyGroup set sPersonName from the person;
					' FamilyID starts at 1.
					PopulateFamilyGroup(lstIndividual.SelectedItems(0).tag, 0, 1)
					
				Case 2
					
					' With ID 0, every individual is processed, and each one overwrites
					' sPersonName at level 0; the next line then replaces it with the all-persons
					' text.
					PopulateFamilyGroup(0, 0, 1)
					sTitle = LangConvert("family_group")
					sPersonName = LangConvert("all_person")
					
				Case 3
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("family_group") & " " & LangConvert("ancestor_of")
					PopulateFamilyGroup(lstIndividual.SelectedItems(0).tag, 0, 1)
					GetAncestor("FamilyGroup", lstIndividual.SelectedItems(0).tag, False, 2)
					
				Case 4
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("family_group") & " " & LangConvert("anc_desc_person")
					PopulateFamilyGroup(lstIndividual.SelectedItems(0).tag, 0, 1)
					GetAncestor("FamilyGroup", lstIndividual.SelectedItems(0).tag, True, 2)
					
				Case 5
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("family_group") & " " & LangConvert("descendant_of")
					PopulateFamilyGroup(lstIndividual.SelectedItems(0).tag, 0, 1)
					GetDescendant("FamilyGroup", lstIndividual.SelectedItems(0).Tag, False, False, 1)
					
				Case 6
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("family_group") & " " & LangConvert("desc_w_spouse")
					PopulateFamilyGroup(lstIndividual.SelectedItems(0).tag, 0, 1)
					GetDescendant("FamilyGroup", lstIndividual.SelectedItems(0).Tag, True, False, 1)
					
				Case 7
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("family_group") & " " & LangConvert("desc_spouse_parent")
					PopulateFamilyGroup(lstIndividual.SelectedItems(0).tag, 0, 1)
					GetDescendant("FamilyGroup", lstIndividual.SelectedItems(0).Tag, True, True, 1)
					
				Case 8
					If lstIndividual.SelectedItems.Count = 0 Then Exit Sub
					sTitle = LangConvert("family_group") & " " & LangConvert("family_information")
					GetFamily("FamilyGroup", lstIndividual.SelectedItems(0).tag)
					
			End Select
			
			frm = New frmReportPreview
			crReportDocument = New rptFamilyGroup
			
			
			crReportDocument.SetDataSource(DTFamilyGroup)
			crReportDocument.Refresh()
			' The main title and the translated children label are joined with "|" into one string
			' for LoadMultilingualReport.
			sPageTitle = sTitle & " (" & sPersonName & ")|" & LangConvert("Children")
			LoadMultilingualReport(crReportDocument, sPageTitle)
			frm.crviewer.ReportSource = PageOption(crReportDocument)
			frm.ShowDialog()
			
			crReportDocument.Dispose()
			frm.crviewer.Dispose()
			frm.Dispose()
			
			DTFamilyGroup.Dispose()
			
			
		Catch ex As Exception
			ErrorLog.Log(ex)
			
		End Try
		
	End Sub
	
	
	''' <summary>
	''' For each matched person, the routine writes the person, then each spouse at LevelID+1, then
	''' that spouse's children at LevelID+2, and ends with a blank row. Spouse and child rows carry
	''' the spouse link's FamilyRecordID.
	''' </summary>
	Private Sub PopulateFamilyGroup(ByVal IndividualID As Integer, ByVal LevelID As Integer, ByVal FamilyID As Integer)
		
		Dim sSQL As String
		Dim sTraverseType As String = "Child"
		
		Dim dRows() As DataRow
		Dim dRow As DataRow
		
		Dim dSpouseRows() As DataRow
		Dim dSpouseRow As DataRow
		
		Dim dChildRows() As DataRow
		Dim dChildRow As DataRow
		
		Try
			
			
			' As in PopulateMissingData, an ID of 0 leaves sSQL as Nothing, and every row of
			' DTIndividual is selected.
			If IndividualID Then
				sSQL = "IndividualRecordID=" & IndividualID
			End If
			
			dRows = DTIndividual.Select(sSQL)
			For Each dRow In dRows
				
				If LevelID = 0 Then
					sPersonName = dRow("Givenname") & " " & dRow("Surname")
				End If
				
				' The person's own row uses the FamilyID passed in by the caller, which is 1 from
				' FamilyGroupSelection.
				PopulateIndividualData(dRow.Item("IndividualRecordID"), LevelID, FamilyID, "Individual")
				
				dSpouseRows = DTFam.Select("IndividualRecordID=" & dRow.Item("IndividualRecordID") & " And Description='Spouse'")
				
				For Each dSpouseRow In dSpouseRows
					
					PopulateIndividualData(dSpouseRow.Item("LinkID"), LevelID + 1, dSpouseRow.Item("FamilyRecordID"), "Spouse")
					
					' The children are looked up by the spouse's ID (LinkID), not the person's,
					' and are sorted by _BirtDate.
					dChildRows = DTFam.Select("IndividualRecordID=" & dSpouseRow("LinkID") & " And Description='Children'", "_BirtDate")
					
					For Each dChildRow In dChildRows
						
						PopulateIndividualData(dChildRow("LinkID"), LevelID + 2, dSpouseRow("FamilyRecordID"), sTraverseType)
						' Only the first child of each spouse is written as "Child"; for three
						' children the types run Child, Child2, Child2.
						sTraverseType = "Child2"
						
					Next
					' The type is reset so that the next spouse's first child is again written as
					' "Child".
					sTraverseType = "Child"
				Next
				
				' The 13 values fill every column with blanks or zeros, giving an empty row after
				' each person's group.
				DTFamilyGroup.Rows.Add(0, "", "", "", "", "", "", "", "", "", 0, 0, 0)
			Next
			
		Catch ex As Exception
			ErrorLog.Log(ex)
		End Try
		
	End Sub
#End Region
	
End Class

' Data access for the tbl_Places table through OleDbProvider: adding, editing and soft-deleting
' places, listing them, checking whether a name exists, and searching for individuals linked to
' places by name. Each shared method writes its SQL into the shared strSQL, binds values as an
' OleDbParameter array, and passes both to OleDbProvider. Deleting only sets Del=1, and every read
' here filters on Del=0. Exceptions go to ErrorLog.Log and are not rethrown, so on failure callers
' receive the type's default value (0, False or Nothing).
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Information

Imports EvvoLin.businessInfo

Namespace businessDB

Public Class tblPlaces
#Region "Global Variable"
  ''' <summary>
  ''' Holds the SQL text for the current call; each method overwrites it before use, so nothing
  ''' carries over between calls.
  ''' </summary>
  Private Shared strSQL As String
#End Region
  ''' <summary>
  ''' Inserts a place and returns what ExecuteOleDbCommand yields when its third argument is True;
  ''' if an exception occurs the result is 0.
  ''' </summary>
  Shared Function add(ByVal e As businessInfo.tblPlaces) As Integer
    strSQL = "INSERT INTO tbl_Places(PlaceName, SubmitterTextTemp, PlaceIDRef)"
    strSQL &= "VALUES(@PlaceName, @SubmitterTextTemp, @PlaceIDRef)"

    Try
      Dim prmArray() As OleDbParameter
      ' OleDb binds parameters by position, so the array order must match the placeholder order in
      ' the VALUES list.
      ReDim prmArray(2)
      prmArray(0) = New OleDbParameter("@PlaceName", e.PlaceName)
      prmArray(1) = New OleDbParameter("@SubmitterTextTemp", e.SubmitterTextTemp)
      prmArray(2) = New OleDbParameter("@PlaceIDRef", e.PlaceIDRef)

      Return OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray, True)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  Shared Sub edit(ByVal e As businessInfo.tblPlaces)
    strSQL = "UPDATE tbl_Places SET PlaceName=@PlaceName,SubmitterTextTemp=@SubmitterTextTemp WHERE PlaceID=@PlaceID"
    Try
      Dim prmArray(2) As OleDbParameter
      prmArray(0) = New OleDbParameter("@PlaceName", e.PlaceName)
      prmArray(1) = New OleDbParameter("@SubmitterTextTemp", e.SubmitterTextTemp)
      prmArray(2) = New OleDbParameter("@PlaceID", e.PlaceID)

      OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Soft delete: the row stays in the table with del=1, and the Del=0 filters in every query here
  ''' hide it.
  ''' </summary>
  Shared Sub delete(ByVal PlaceID As Integer)
    strSQL = "UPDATE tbl_Places SET del=1 WHERE PlaceID=" & PlaceID
    Try
      OleDbProvider.ExecuteOleDbCommand(strSQL)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
  ''' <summary>
  ''' With concat True only PlaceID and the name, aliased as Place, are returned; otherwise all
  ''' columns are. Both list non-deleted places sorted by name.
  ''' </summary>
  Shared Function Place_Sel(Optional ByVal concat As Boolean = False) As DataSet
    If concat Then
      strSQL = " SELECT PlaceID, PlaceName AS Place FROM tbl_Places AS P Where P.Del=0 Order By PlaceName"
    Else
      strSQL = " SELECT * FROM tbl_Places WHERE Del=0 Order By PlaceName"
    End If
    Try
      Place_Sel = OleDbProvider.ExecuteDataset(strSQL)
    Catch ex As Exception
      ErrorLog.Log(ex)
    Finally
    End Try
  End Function
  ''' <summary>
  ''' Finds individuals with an individual event at a place whose name contains the search text,
  ''' giving one distinct row per individual, place name and default personal name. The Description
  ''' and Fullname aliases match the column shape of the other two search methods.
  ''' </summary>
  Shared Function IndiPlaceEventSel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
    strSQL = "SELECT DISTINCT IR.IndividualRecordID, P.PlaceName AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname " & _
             "FROM (tbl_IndividualRecords AS IR INNER JOIN ((tbl_Places AS P INNER JOIN tbl_EventDetails AS ED ON P.PlaceID = ED.PlaceID) " & _
             "INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID = IE.EventDetailID) ON IR.IndividualRecordID = IE.IndividualRecordID) " & _
             "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID = PN.IndividualRecordID " & _
             "WHERE (IR.Del=0 AND P.Del=0 AND ED.Del=0 AND IE.Del=0 AND PN.Del=0) AND PN.isDefault=true "

    Dim prmArray() As OleDbParameter

    ' Without stCriteria there is one substring match; with it, stCriteria joins two LIKE tests.
    ' For example, "OR" with "York" and "Leeds" matches names containing either word. An empty
    ' search string becomes '%%' and matches any non-null name.
    If stCriteria = "" Then
      ReDim prmArray(0)
      prmArray(0) = New OleDbParameter("@PlaceName1", stSearch1)
      strSQL &= "AND (P.PlaceName LIKE '%' + @PlaceName1  + '%' )"
    Else
      ReDim prmArray(1)
      prmArray(0) = New OleDbParameter("@PlaceName1", stSearch1)
      prmArray(1) = New OleDbParameter("@PlaceName2", stSearch2)
      strSQL = strSQL & "AND ((P.PlaceName LIKE '%' + @PlaceName1  + '%' ) " & stCriteria & " (P.PlaceName LIKE '%' + @PlaceName2  + '%' ))"
    End If

    Try
      Return OleDbProvider.ExecuteDataset(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  ''' <summary>
  ''' Runs the same search as IndiPlaceEventSel but reaches places through tbl_IndividualAttributes.
  ''' </summary>
  Shared Function IndiPlaceAttrSel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
    strSQL = "SELECT DISTINCT IR.IndividualRecordID, P.PlaceName as Description, PN.PersonalNameID , PN.Surname + ', ' + PN.GivenName AS Fullname " & _
             "FROM (tbl_IndividualRecords AS IR INNER JOIN ((tbl_Places AS P INNER JOIN tbl_EventDetails AS ED ON P.PlaceID = ED.PlaceID) " & _
             "INNER JOIN tbl_IndividualAttributes AS IA ON ED.EventDetailID = IA.EventDetailID) ON IR.IndividualRecordID = IA.IndividualRecordID) " & _
             "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID = PN.IndividualRecordID " & _
             "WHERE (IR.Del=0 AND P.Del=0 AND ED.Del=0 AND IA.Del=0 AND PN.Del=0) AND PN.isDefault=true "

    Dim prmArray() As OleDbParameter

    If stCriteria = "" Then
      ReDim prmArray(0)
      prmArray(0) = New OleDbParameter("@PlaceName1", stSearch1)
      strSQL &= "AND (P.PlaceName LIKE '%' + @PlaceName1  + '%' )"
    Else
      ReDim prmArray(1)
      prmArray(0) = New OleDbParameter("@PlaceName1", stSearch1)
      prmArray(1) = New OleDbParameter("@PlaceName2", stSearch2)
      strSQL = strSQL & "AND ((P.PlaceName LIKE '%' + @PlaceName1  + '%' ) " & stCriteria & " (P.PlaceName LIKE '%' + @PlaceName2  + '%' ))"
    End If

    Try
      Return OleDbProvider.ExecuteDataset(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  ''' <summary>
  ''' Finds the spouses of families with a family event at a matching place, linking families to
  ''' individuals through tbl_SpouseToFamilyLink. There is no DISTINCT, so one individual can appear
  ''' several times, for example once per matching family event.
  ''' </summary>
  Shared Function FamEventPlaceSel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
    strSQL = "SELECT IR.IndividualRecordID, P.PlaceName AS Description, PN.PersonalNameID, PN.Surname + ', ' + PN.GivenName AS Fullname " & _
             "FROM (tbl_IndividualRecords AS IR INNER JOIN ((tbl_FamilyRecords AS FR INNER JOIN " & _
             "((tbl_Places AS P INNER JOIN tbl_EventDetails AS ED ON P.PlaceID = ED.PlaceID) " & _
             "INNER JOIN tbl_FamilyEvents AS FE ON ED.EventDetailID = FE.EventDetailID) " & _
             "ON FR.FamilyRecordID = FE.FamilyRecordID) INNER JOIN tbl_SpouseToFamilyLink AS STFL ON " & _
             "FR.FamilyRecordID = STFL.FamilyRecordID) ON IR.IndividualRecordID = STFL.IndividualRecordID) " & _
             "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID = PN.IndividualRecordID " & _
             "WHERE (FR.Del=0 AND P.Del=0 AND ED.Del=0 AND FE.Del=0 AND IR.Del=0 AND STFL.Del=0 AND PN.Del=0) AND PN.isDefault=True "

    Dim prmArray() As OleDbParameter

    If stCriteria = "" Then
      ReDim prmArray(0)
      prmArray(0) = New OleDbParameter("@PlaceName1", stSearch1)
      strSQL &= "AND (P.PlaceName LIKE '%' + @PlaceName1  + '%' )"
    Else
      ReDim prmArray(1)
      prmArray(0) = New OleDbParameter("@PlaceName1", stSearch1)
      prmArray(1) = New OleDbParameter("@PlaceName2", stSearch2)
      strSQL = strSQL & "AND ((P.PlaceName LIKE '%' + @PlaceName1  + '%' ) " & stCriteria & " (P.PlaceName LIKE '%' + @PlaceName2  + '%' ))"

    End If

    Try
      Return OleDbProvider.ExecuteDataset(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function


  ''' <summary>
  ''' Fills only PlaceName and SubmitterTextTemp and turns database nulls into "". If no row
  ''' matches, the object comes back with unset fields; if an exception occurs the result is
  ''' Nothing.
  ''' </summary>
  Shared Function sel(ByVal PlaceID As Integer) As businessInfo.tblPlaces
    strSQL = "SELECT * FROM tbl_Places WHERE Del=0 AND PlaceID=" & PlaceID
    Dim myPlaces As New businessInfo.tblPlaces
    Dim dtrReader As OleDbDataReader
    Try
      dtrReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
      If dtrReader.Read Then
        myPlaces.PlaceName = IIf(IsDBNull(dtrReader("PlaceName")), "", dtrReader("PlaceName"))
        myPlaces.SubmitterTextTemp = IIf(IsDBNull(dtrReader("SubmitterTextTemp")), "", dtrReader("SubmitterTextTemp"))
      End If
      Return myPlaces
    Catch ex As Exception
      ErrorLog.Log(ex)
    Finally
      If Not dtrReader Is Nothing Then dtrReader.Close()
      ' The return value is captured before Finally runs, so clearing this local does not change
      ' what the caller receives.
      myPlaces = Nothing
    End Try
  End Function
  ''' <summary>
  ''' Returns True when a non-deleted place has exactly this name as the database compares it.
  ''' Returns False when none does or when the query fails.
  ''' </summary>
  Shared Function sel(ByVal stPlaceName As String) As Boolean
    Dim blnFlag As Boolean = False
    Dim dtrReader As OleDbDataReader
    Dim prmArray(0) As OleDbParameter
    strSQL = "SELECT PlaceName FROM tbl_Places WHERE Del=0 AND PlaceName=@PlaceName"
    Try
      prmArray(0) = New OleDbParameter("@PlaceName", stPlaceName)
      dtrReader = OleDbProvider.ExecuteOleDbDataReader(strSQL, prmArray)

      If dtrReader.Read Then
        blnFlag = True
      End If
      Return blnFlag
    Catch ex As Exception
      ErrorLog.Log(ex)
    Finally
      ' dtrReader stays Nothing if the reader call threw, which is why it is checked before
      ' closing.
      If Not dtrReader Is Nothing Then dtrReader.Close()
    End Try
  End Function
End Class

End Namespace

Imports System.Data
Imports System.Data.OleDb

Imports EvvoLin.businessInfo

Namespace businessDB

''' <summary>
''' Data access for tbl_Addresses, the shared address book. Every method overwrites the shared
''' strSQL before running it. Errors are logged and swallowed, so callers get the type's default
''' (0, Nothing or False) instead of an exception.
''' </summary>
Public Class tblAddresses
#Region "Global Variable"
  Private Shared strSQL As String
  ''' <summary>
  ''' One line of text for an address, as the reports build it: the filled parts joined by ", ".
  ''' PostCode and Phone are not part of it.
  ''' </summary>
  Private Const AddressText As String = "IIf([A].[Address] Is Not Null And [A].[Address]<>'',[A].[Address]+', ','')+IIf([A].[Address1] Is Not Null And [A].[Address1]<>'',[A].[Address1]+', ','')+IIf([A].[Address2] Is Not Null And [A].[Address2]<>'',[A].[Address2]+', ','')+IIf([A].[City] Is Not Null And [A].[City]<>'',[A].[City]+', ','')+IIf([A].[State] Is Not Null And [A].[State]<>'',[A].[State]+', ','')+IIf([A].[Country] Is Not Null And [A].[Country]<>'',[A].[Country],'')"
#End Region
  ''' <summary>
  ''' OleDb binds parameters by position, not by name, so prmArray must follow the column order of
  ''' the VALUES list. Returns the new AddressID.
  ''' </summary>
  Shared Function add(ByVal e As businessInfo.tblAddresses) As Integer
    strSQL = "INSERT INTO tbl_Addresses(AddressIDRef, Address, Address1, Address2, City, State, PostCode, Country, Phone) "
    strSQL &= "VALUES(@AddressIDRef, @Address, @Address1, @Address2, @City, @State, @PostCode, @Country, @Phone)"

    Try
      Dim prmArray(8) As OleDbParameter
      prmArray(0) = New OleDbParameter("@AddressIDRef", e.AddressIDRef)
      prmArray(1) = New OleDbParameter("@Address", e.Address)
      prmArray(2) = New OleDbParameter("@Address1", e.Address1)
      prmArray(3) = New OleDbParameter("@Address2", e.Address2)
      prmArray(4) = New OleDbParameter("@City", e.City)
      prmArray(5) = New OleDbParameter("@State", e.State)
      prmArray(6) = New OleDbParameter("@PostCode", e.PostCode)
      prmArray(7) = New OleDbParameter("@Country", e.Country)
      prmArray(8) = New OleDbParameter("@Phone", e.Phone)

      Return OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray, True)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  ''' <summary>
  ''' Overwrites the address parts of the row with e.AddressID; AddressIDRef stays as it was.
  ''' </summary>
  Shared Sub edit(ByVal e As businessInfo.tblAddresses)
    strSQL = "UPDATE tbl_Addresses SET Address=@Address,Address1=@Address1,Address2=@Address2,City=@City,State=@State," & _
             "PostCode=@PostCode,Country=@Country,Phone=@Phone WHERE AddressID=@AddressID"
    Try
      Dim prmArray(8) As OleDbParameter
      prmArray(0) = New OleDbParameter("@Address", e.Address)
      prmArray(1) = New OleDbParameter("@Address1", e.Address1)
      prmArray(2) = New OleDbParameter("@Address2", e.Address2)
      prmArray(3) = New OleDbParameter("@City", e.City)
      prmArray(4) = New OleDbParameter("@State", e.State)
      prmArray(5) = New OleDbParameter("@PostCode", e.PostCode)
      prmArray(6) = New OleDbParameter("@Country", e.Country)
      prmArray(7) = New OleDbParameter("@Phone", e.Phone)
      prmArray(8) = New OleDbParameter("@AddressID", e.AddressID)

      OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Soft delete: the row stays and only Del becomes 1. Every select in this class filters on
  ''' Del=0.
  ''' </summary>
  Shared Sub delete(ByVal AddressID As Integer)
    strSQL = "UPDATE tbl_Addresses SET del=1 WHERE AddressID=@AddressID"
    Try
      Dim prmArray(0) As OleDbParameter
      prmArray(0) = New OleDbParameter("@AddressID", AddressID)
      OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
  ''' <summary>
  ''' With concat=True only AddressID and the address as one line (aliased as Address) are
  ''' returned; otherwise every column is returned. Both skip deleted rows and sort by Address.
  ''' </summary>
  Shared Function Address_Sel(Optional ByVal concat As Boolean = False) As DataSet
    If concat Then
      strSQL = " SELECT A.AddressID, " & AddressText & " AS Address FROM tbl_Addresses AS A Where A.Del=0 Order By A.Address"
    Else
      strSQL = " SELECT * FROM tbl_Addresses WHERE Del=0 Order By Address"
    End If
    Try
      Address_Sel = OleDbProvider.ExecuteDataset(strSQL)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  ''' <summary>
  ''' Reads the address with this ID. NULL parts become "". With no matching non-deleted row, an
  ''' object with its default values is returned.
  ''' </summary>
  Shared Function sel(ByVal AddressID As Integer) As businessInfo.tblAddresses
    strSQL = "SELECT * FROM tbl_Addresses WHERE Del=0 AND AddressID=@AddressID"
    Dim myAddress As New businessInfo.tblAddresses
    Dim dtrReader As OleDbDataReader = Nothing
    Dim prmArray(0) As OleDbParameter
    Try
      prmArray(0) = New OleDbParameter("@AddressID", AddressID)
      dtrReader = OleDbProvider.ExecuteOleDbDataReader(strSQL, prmArray)
      If dtrReader.Read Then
        myAddress.AddressID = AddressID
        myAddress.Address = IIf(IsDBNull(dtrReader("Address")), "", dtrReader("Address"))
        myAddress.Address1 = IIf(IsDBNull(dtrReader("Address1")), "", dtrReader("Address1"))
        myAddress.Address2 = IIf(IsDBNull(dtrReader("Address2")), "", dtrReader("Address2"))
        myAddress.City = IIf(IsDBNull(dtrReader("City")), "", dtrReader("City"))
        myAddress.State = IIf(IsDBNull(dtrReader("State")), "", dtrReader("State"))
        myAddress.PostCode = IIf(IsDBNull(dtrReader("PostCode")), "", dtrReader("PostCode"))
        myAddress.Country = IIf(IsDBNull(dtrReader("Country")), "", dtrReader("Country"))
        myAddress.Phone = IIf(IsDBNull(dtrReader("Phone")), "", dtrReader("Phone"))
      End If
      Return myAddress
    Catch ex As Exception
      ErrorLog.Log(ex)
    Finally
      If dtrReader IsNot Nothing Then dtrReader.Close()
    End Try
  End Function
  ''' <summary>
  ''' The place list is kept by tblPlaces; the address book screen for places reads it from there.
  ''' </summary>
  Shared Function Place_Sel(Optional ByVal concat As Boolean = False) As DataSet
    Return tblPlaces.Place_Sel(concat)
  End Function
  ''' <summary>
  ''' One row with column CountNum: the number of places not soft-deleted.
  ''' </summary>
  Shared Function Placesel() As DataSet
    strSQL = "Select Count(PlaceID) as CountNum from tbl_Places Where Del=0"
    Try
      Return OleDbProvider.ExecuteDataset(strSQL, False)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  ''' <summary>
  ''' Finds people whose own address (tbl_IndividualRecords.AddressID), written as one line,
  ''' contains stSearch1. With stCriteria "AND" or "OR" it must also, or may instead, contain
  ''' stSearch2. Description holds the address line.
  ''' </summary>
  Shared Function IndiAddSel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
    strSQL = "SELECT DISTINCT IR.IndividualRecordID, " & AddressText & " AS Description, PN.PersonalNameID, PN.Surname + ', ' + PN.GivenName AS Fullname " & _
             "FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_Addresses AS A ON IR.AddressID = A.AddressID) " & _
             "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID = PN.IndividualRecordID " & _
             "WHERE IR.Del=0 AND A.Del=0 AND PN.Del=0 AND PN.isDefault=True "

    Dim prmArray() As OleDbParameter
    If stCriteria = "" Then
      ReDim prmArray(0)
      prmArray(0) = New OleDbParameter("@Address1", stSearch1)
      strSQL &= "AND (" & AddressText & ") LIKE '%' + @Address1 + '%' "
    Else
      ReDim prmArray(1)
      prmArray(0) = New OleDbParameter("@Address1", stSearch1)
      prmArray(1) = New OleDbParameter("@Address2", stSearch2)
      strSQL &= "AND ((" & AddressText & ") LIKE '%' + @Address1 + '%' "
      strSQL &= LogicalOperator(stCriteria) & " (" & AddressText & ") LIKE '%' + @Address2 + '%') "
    End If

    Try
      Return OleDbProvider.ExecuteDataset(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  ''' <summary>
  ''' Searches the address of the sources (tbl_SourceRecords.DataEventPlace, filled from the
  ''' address list) cited by individuals, joined as tblSourceCitation.IndiSourceSel joins them.
  ''' </summary>
  Shared Function IndiSourceSel(ByVal Ownertype As EvvoLin.OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
    strSQL = "SELECT DISTINCT IR.IndividualRecordID, SR.DataEventPlace AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname " & _
            "FROM ((tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN tbl_SourceCitation AS SC ON IR.IndividualRecordID=SC.OwnerID) " & _
            "INNER JOIN tbl_SourceRecords AS SR ON SC.SourceRecordID=SR.SourceRecordID " & _
            "WHERE IR.Del=0 AND PN.Del=0 AND SC.Del=0 AND SR.Del=0 AND PN.isDefault = True AND SC.OwnerType = @OwnerType "
    Return SourceAddressSel(Ownertype, stCriteria, stSearch1, stSearch2)
  End Function
  ''' <summary>
  ''' Same search as IndiSourceSel, over sources cited by families, listing the spouses linked to
  ''' each family.
  ''' </summary>
  Shared Function FamSourceSel(ByVal Ownertype As EvvoLin.OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
    strSQL = "SELECT DISTINCT IR.IndividualRecordID, SR.DataEventPlace AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname " & _
            "FROM (((tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID) INNER JOIN tbl_SourceCitation AS SC ON FR.FamilyRecordID=SC.OwnerID) " & _
            "INNER JOIN tbl_SourceRecords AS SR ON SC.SourceRecordID=SR.SourceRecordID " & _
            "WHERE IR.Del=0 AND PN.Del=0 AND FR.Del=0 AND STFL.Del=0 AND SC.Del=0 AND SR.Del=0 AND PN.isDefault = True AND SC.OwnerType = @OwnerType "
    Return SourceAddressSel(Ownertype, stCriteria, stSearch1, stSearch2)
  End Function
  ''' <summary>
  ''' Adds the DataEventPlace tests to the strSQL built by IndiSourceSel or FamSourceSel and runs
  ''' it. The owner type is stored by its member name, as tblSourceCitation writes it.
  ''' </summary>
  Private Shared Function SourceAddressSel(ByVal Ownertype As EvvoLin.OwnerType, ByVal stCriteria As String, ByVal stSearch1 As String, ByVal stSearch2 As String) As DataSet
    Dim prmArray() As OleDbParameter
    If stCriteria = "" Then
      ReDim prmArray(1)
      prmArray(0) = New OleDbParameter("@OwnerType", Ownertype.ToString)
      prmArray(1) = New OleDbParameter("@Address1", stSearch1)
      strSQL &= "AND SR.DataEventPlace LIKE '%' + @Address1 + '%' "
    Else
      ReDim prmArray(2)
      prmArray(0) = New OleDbParameter("@OwnerType", Ownertype.ToString)
      prmArray(1) = New OleDbParameter("@Address1", stSearch1)
      prmArray(2) = New OleDbParameter("@Address2", stSearch2)
      strSQL &= "AND (SR.DataEventPlace LIKE '%' + @Address1 + '%' "
      strSQL &= LogicalOperator(stCriteria) & " SR.DataEventPlace LIKE '%' + @Address2 + '%') "
    End If

    Try
      Return OleDbProvider.ExecuteDataset(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  ''' <summary>
  ''' Only these two words ever reach the SQL text. Matching ignores case and surrounding spaces.
  ''' </summary>
  Private Shared Function LogicalOperator(ByVal stCriteria As String) As String
    Select Case stCriteria.Trim().ToUpperInvariant()
      Case "AND"
        Return "AND"
      Case "OR"
        Return "OR"
    End Select
    Throw New ArgumentException("Criteria must be AND or OR.", "stCriteria")
  End Function
End Class

End Namespace

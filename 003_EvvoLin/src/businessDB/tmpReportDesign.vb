' Builds DataSets for report design by joining individuals to their addresses. The address parts
' are put together inside the SQL as one comma-separated Address column. Each query logs its
' errors and then returns Nothing.
Namespace businessDB
Public Class tmpReportDesign
    Private Shared strSQL As String
    Public Shared Function SelAddress() As DataSet
        Try
            ' Each of the six address parts is added only if it is neither null nor empty. Every
            ' part except Country gets ", " after it. So Address "1 Main" and City "Springfield"
            ' with no Country give "1 Main, Springfield, ". The INNER JOIN leaves out individuals
            ' who have no address.
            strSQL = "SELECT tbl_IndividualRecords.IndividualRecordID, IIf([A].[Address] Is Not Null  And [A].[Address]<>'',[A].[Address]+', ','')+IIf([A].[Address1] Is Not Null And [A].[Address1]<>'',[A].[Address1]+', ','')+IIf([A].[Address2] Is Not Null And [A].[Address2]<>'',[A].[Address2]+', ','')+IIf([A].[City] Is Not Null And [A].[City]<>'',[A].[City]+', ','')+IIf([A].[State] Is Not Null And [A].[State]<>'',[A].[State]+', ','')+IIf([A].[Country] Is Not Null And [A].[Country]<>'',[A].[Country],'') AS Address " & _
                     "FROM tbl_IndividualRecords INNER JOIN tbl_Addresses AS A ON tbl_IndividualRecords.AddressID = A.AddressID Order By IndividualRecordID"
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return Nothing
    End Function

    Public Shared Function SelIndividualInfo() As DataSet
        Try
            ' The LEFT JOIN keeps individuals who have no address; their Address comes out as an
            ' empty string. Only names flagged isDefault are joined in.
            strSQL = "SELECT tbl_IndividualRecords.IndividualRecordID, tbl_PersonalName.GivenName, tbl_PersonalName.Surname, tbl_PersonalName.Fullname, tbl_IndividualRecords.Age, tbl_IndividualRecords.Sex, IIf([A].[Address] Is Not Null And [A].[Address]<>'',[A].[Address]+', ','')+IIf([A].[Address1] Is Not Null And [A].[Address1]<>'',[A].[Address1]+', ','')+IIf([A].[Address2] Is Not Null And [A].[Address2]<>'',[A].[Address2]+', ','')+IIf([A].[City] Is Not Null And [A].[City]<>'',[A].[City]+', ','')+IIf([A].[State] Is Not Null And [A].[State]<>'',[A].[State]+', ','')+IIf([A].[Country] Is Not Null And [A].[Country]<>'',[A].[Country],'') AS Address " & _
                     "FROM (tbl_IndividualRecords INNER JOIN tbl_PersonalName ON tbl_IndividualRecords.IndividualRecordID = tbl_PersonalName.IndividualRecordID) LEFT JOIN tbl_Addresses AS A ON tbl_IndividualRecords.AddressID = A.AddressID " & _
                      "WHERE tbl_PersonalName.isDefault=True;"
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return Nothing
    End Function

End Class
End Namespace

' Loads people from a DataTable into the tmpPersonalData table. Populate maps each row to a
' PersonalData object and inserts it through add. In the single-ID path it first calls sel to skip
' IDs already stored. Populate returns the name of the person at level 1. The truncate method
' clears the table, and all methods share the strSQL field.
Imports System.Data.OleDb

Namespace businessDB
Public Class tmpPersonalData
    Private Shared strSQL As String
    ''' <summary>
    ''' IndividualID is a String compared with 0, so "0" selects the all-rows path. That path
    ''' ignores the LevelID argument: it numbers rows downward from the row count, so three rows get
    ''' 3, 2 and 1. It does not check for duplicates. Null Givenname or Surname becomes 0, and null
    ''' Sex or Age becomes "?".
    ''' </summary>
    Public Shared Function Populate(ByVal dt As DataTable, ByVal IndividualID As String, ByVal LevelID As Integer, Optional ByVal bDesc As Boolean = False, Optional ByVal DescID As Integer = 0) As String
        Dim MainInd As String
        Dim Desc As String
        Try
            Dim ind As New EvvoLin.ReportInfo.PersonalData
            Dim iCount As Integer

            If IndividualID = 0 Then
                iCount = dt.Rows.Count
                For Each rw As DataRow In dt.Rows
                    ind.IndividualID = IIf(IsDBNull(rw.Item("IndividualRecordID")), 0, rw.Item("IndividualRecordID"))
                    ind.Givenname = IIf(IsDBNull(rw.Item("Givenname")), 0, rw.Item("Givenname"))
                    ind.Surname = IIf(IsDBNull(rw.Item("Surname")), 0, rw.Item("Surname"))
                    ind.Sex = IIf(IsDBNull(rw.Item("Sex")), "?", rw.Item("Sex"))
                    ind.Age = IIf(IsDBNull(rw.Item("Age")), "?", rw.Item("Age"))
                    ind._Age = DateFormater.getYear(rw.Item("BirthDate"))
                    ind.LevelID = iCount
                    add(ind)
                    iCount -= 1
                Next
            Else
                strSQL = "select IndividualRecordID,Givenname,Surname,Sex,Age from spPersonalName where IndividualRecordID=" & IndividualID
                For Each rw As DataRow In dt.Select("IndividualRecordID=" & IndividualID)
                    ind.IndividualID = IIf(IsDBNull(rw.Item("IndividualRecordID")), 0, rw.Item("IndividualRecordID"))
                    ' With bDesc set, the given name gets DescID asterisks in front. For example,
                    ' DescID 3 and "John" give "***John". Desc is not reset between rows.
                    If bDesc Then
                        For k As Integer = 0 To DescID - 1
                            Desc = Desc & "*"
                        Next
                        ind.Givenname = Desc & IIf(IsDBNull(rw.Item("Givenname")), 0, rw.Item("Givenname"))
                    Else
                        ind.Givenname = IIf(IsDBNull(rw.Item("Givenname")), 0, rw.Item("Givenname"))
                    End If

                    ind.Surname = IIf(IsDBNull(rw.Item("Surname")), 0, rw.Item("Surname"))
                    ind.Sex = IIf(IsDBNull(rw.Item("Sex")), "?", rw.Item("Sex"))
                    ind.Age = IIf(IsDBNull(rw.Item("Age")), "?", rw.Item("Age"))
                    ind._Age = DateFormater.getYear(rw.Item("BirthDate"))
                    ind.LevelID = LevelID
                    ind.DescID = DescID
                    ' Only a level-1 person sets the return value. For any other level the
                    ' function returns Nothing, and it also returns Nothing after a logged error.
                    If LevelID = 1 Then
                        MainInd = ind.Givenname + " " + ind.Surname
                    End If
                    ' An individual already in the table is skipped. A person reached twice keeps
                    ' the LevelID and DescID from the first insert.
                    If sel(ind.IndividualID) = False Then add(ind)
                Next
            End If
            Return MainInd
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return Nothing
    End Function
    Public Shared Sub add(ByVal e As EvvoLin.ReportInfo.PersonalData)
        strSQL = "INSERT INTO tmpPersonalData(IndividualID,Givenname,Surname,Sex,Age,LevelID,DescID,_Age) "
        strSQL += "VALUES(@IndividualID, @Givenname, @Surname, @Sex, @Age, @LevelID, @DescID, @_Age)"
        Try
            Dim p(7) As OleDbParameter
            p(0) = New OleDbParameter("@IndividualID", e.IndividualID)
            p(1) = New OleDbParameter("@Givenname", e.Givenname)
            p(2) = New OleDbParameter("@Surname", e.Surname)
            p(3) = New OleDbParameter("@Sex", e.Sex)
            p(4) = New OleDbParameter("@Age", e.Age)
            p(5) = New OleDbParameter("@LevelID", e.LevelID)
            p(6) = New OleDbParameter("@DescID", e.DescID)
            p(7) = New OleDbParameter("@_Age", e._Age)
            OleDbProvider.ExecuteOleDbCommand(strSQL, p, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Sub truncate()
        strSQL = "DELETE FROM tmpPersonalData"
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when tmpPersonalData already has a row with this IndividualID. The ID is added
    ''' straight into the SQL text. The reader is closed on both paths.
    ''' </summary>
    Public Shared Function sel(ByVal IndividualID As Object) As Boolean
        Dim dr As OleDbDataReader
        dr = OleDbProvider.ExecuteOleDbDataReader("Select IndividualID from tmpPersonalData where IndividualID=" & IndividualID)
        If dr.Read Then
            dr.Close()
            Return True
        Else
            dr.Close()
            Return False
        End If
    End Function

End Class
End Namespace

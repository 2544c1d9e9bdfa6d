' Report settings access: tblReport reads tbl_Report, while tblReportType lists tbl_ReportType
' rows and switches their ReportSel flags, including the whole Overview category and a Tag-matched
' flag in tbl_Events. Each class builds SQL in its own shared strSQL, runs it through
' OleDbProvider, and logs exceptions to ErrorLog without rethrowing.
Imports System.Data
Imports System.Data.OleDb
Imports EvvoLin.businessInfo

Namespace businessDB

Public Class tblReport
#Region "Global Variable"
  Private Shared strSQL As String
#End Region
  Shared Function sel() As DataSet
    strSQL = "select * from tbl_Report"
    Try
      sel = OleDbProvider.ExecuteDataset(strSQL)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
End Class
Public Class tblReportType
#Region "Global Variable"
  Private Shared strSQL As String
#End Region
  ''' <summary>
  ''' sCondition is placed between the table name and ORDER BY, so it must be empty or a complete
  ''' WHERE clause. Rows are sorted by Category descending, then by ID.
  ''' </summary>
  Shared Function sel(ByVal sCondition As String) As DataSet
    strSQL = "select * from tbl_ReportType " & sCondition & " order by Category DESC,ID"
    Try
      sel = OleDbProvider.ExecuteDataset(strSQL)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Function
  Shared Sub editReport(ByVal EventID As Integer, ByVal ReportSel As Boolean, Optional ByVal Category As String = "", Optional ByVal sCriteria As String = "ID=@ID")
    strSQL = "UPDATE tbl_ReportType SET ReportSel=@ReportSel where " & sCriteria

    Try
      Dim prmArray(2) As OleDbParameter
      prmArray(0) = New OleDbParameter("@ReportSel", ReportSel)
      prmArray(1) = New OleDbParameter("@EventID", EventID)
      prmArray(2) = New OleDbParameter("@Category", Category)
      If Category <> "" Then
        Category = " And Category=@Category"
      End If
      strSQL &= Category
      OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
  Shared Sub edit_TblReport(ByVal ReportSel As Boolean, Optional ByVal stag As String = "")
    strSQL = "UPDATE tbl_Events SET ReportSel=@ReportSel where Tag=@Tag"

    Try
      Dim prmArray(1) As OleDbParameter
      prmArray(0) = New OleDbParameter("@ReportSel", ReportSel)
      prmArray(1) = New OleDbParameter("@Tag", stag)
      OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Selects the rows with the given Tag and stores Value as their description; the placeholders
  ''' are filled by position, not by parameter name.
  ''' </summary>
  Shared Sub SetTrueOverview(ByVal Value As String, ByVal Tag As String)
    strSQL = "UPDATE tbl_ReportType SET ReportSel=True, ReportDescription=@Value where Tag=@Tag"

    Try
      Dim prmArray(1) As OleDbParameter
      prmArray(0) = New OleDbParameter("@ReportDescription", Value)
      prmArray(1) = New OleDbParameter("@Tag", Tag)
      OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Clears ReportSel on every row in the Overview category.
  ''' </summary>
  Shared Sub SetFalseOverview()
    strSQL = "UPDATE tbl_ReportType SET ReportSel=False where Category='Overview'"
    Try
      OleDbProvider.ExecuteOleDbCommand(strSQL)
    Catch ex As Exception
      ErrorLog.Log(ex)
    End Try
  End Sub
End Class
End Namespace

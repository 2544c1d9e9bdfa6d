' Looks up the MARRDATE and MARRADDR values for one family record in an in-memory DataTable. It
' returns them in a small holder object, with database nulls turned into empty strings.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Public Class MarrDetailsInfo
    Public MARRDATE As String = String.Empty
    Public MARRADDR As String = String.Empty
End Class
Public Class MarrDetails
    Public Shared Function getMarrDetails(ByVal dtTable As DataTable, ByVal FamilyRecordID As String) As MarrDetailsInfo
        Dim marrInfo As New MarrDetailsInfo
        ' Val turns the trimmed ID into a number for the filter, so text that isn't numeric
        ' becomes 0 and matches that ID instead.
        Dim NodeRow() As DataRow = dtTable.Select(" FamilyRecordID = " & Val(FamilyRecordID.Trim))
        Dim i As Int16
        ' If several rows match, the last row's values win. With no matches, both fields stay
        ' empty.
        For i = 0 To CShort(NodeRow.Length - 1)
            marrInfo.MARRDATE = If(IsDBNull(NodeRow(i)("MARRDATE")), String.Empty, CStr(NodeRow(i)("MARRDATE")))
            marrInfo.MARRADDR = If(IsDBNull(NodeRow(i)("MARRADDR")), String.Empty, CStr(NodeRow(i)("MARRADDR")))
        Next
        Return marrInfo
    End Function
End Class

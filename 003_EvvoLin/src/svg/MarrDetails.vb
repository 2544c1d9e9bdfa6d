' Looks up the marriage date and place for a family key in a marriage-details table. Dashes,
' slashes and spaces are removed from the key, which is then matched anywhere inside ID1 or ID2.
' When nothing matches, a new, unfilled MarrDetailsInfo is returned.
Imports EvvoLin.businessDB
Namespace svg
Public Class MarrDetails
    Public Shared Function getMarrDetails(ByVal dtMarriageDetails As DataTable, ByVal xRefNo1 As String) As MarrDetailsInfo

        Dim drsp() As DataRow
        Dim XRefno1Arr As String
        Dim marrDetailsObj As New MarrDetailsInfo

        Dim replaceChar As String
        Dim searchString As String
        replaceChar = ""

        searchString = "-"
        xRefNo1 = Replace(xRefNo1, searchString, replaceChar)

        searchString = "/"
        xRefNo1 = Replace(xRefNo1, searchString, replaceChar)

        xRefNo1 = Replace(xRefNo1, " ", replaceChar)

        drsp = dtMarriageDetails.Select("ID1 like '%" + xRefNo1 + "%' or ID2 like '%" + xRefNo1 + "%'")

        If drsp.Length > 0 Then
            XRefno1Arr = "ID1 like '%" + xRefNo1 + "%' or ID2 like '%" + xRefNo1 + "%'"

            Dim dvMarriages As New DataView(dtMarriageDetails, XRefno1Arr, "MarrDate DESC", DataViewRowState.CurrentRows)

            ' Every matching row overwrites the same fields, so the result comes from the last row
            ' of the view: the lowest MarrDate under its descending sort.
            For i As Int16 = 0 To dvMarriages.Count - 1
                marrDetailsObj.CREADATE = dvMarriages(i)("CREADATE")
                marrDetailsObj.CREATIME = dvMarriages(i)("CREATIME")
                marrDetailsObj.LastMaintdte = dvMarriages(i)("LastMaintdte")
                marrDetailsObj.LastMainttime = dvMarriages(i)("LastMainttime")
                marrDetailsObj.MARRADDR = dvMarriages(i)("MARRADDR")

                marrDetailsObj.MARRDATE = dvMarriages(i)("MARRDATE")

            Next
        End If
        Return marrDetailsObj
    End Function
End Class
End Namespace

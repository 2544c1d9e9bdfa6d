' Loads the date format rows from tbl_dateformat and fills a combo box with one item per row.
Imports telerik.WinControls

Namespace businessDB
Public Class tbldateformat

    Private Shared strsql As String

    Public Shared Function [sel]() As DataSet
        strsql = "select id,datesample,dateformat from tbl_dateformat order by [id] "
        Try
            Return OleDbProvider.ExecuteDataset(strsql, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Sub populatedateformat(ByVal obj As MTGCComboBox)
        Dim ds As New DataSet
        Try

            ds = tbldateformat.sel()
            For Each dr As DataRow In ds.Tables(0).Rows
                ' Each item gets the format as its first and third arguments and its sample text
                ' as the second; items are added in id order.
                obj.Items.Add(New MTGCComboBoxItem(dr("dateformat"), dr("datesample"), dr("dateformat"), ""))
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If ds IsNot Nothing Then ds.Dispose()
        End Try

    End Sub

End Class
End Namespace

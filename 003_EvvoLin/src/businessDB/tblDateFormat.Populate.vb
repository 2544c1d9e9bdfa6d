' Reads the date format rows through OleDbProvider with sel, then PopulateDateFormat adds one
' combo box item per row.
Namespace businessDB
Public Class tblDateFormat

    Private Shared strSQL As String

    Public Sub New()
    End Sub

    Public Overloads Shared Function sel() As DataSet
        strSQL = "SELECT id,datesample,dateformat FROM tbl_Dateformat order by [id] "

        Try
            ' If the query throws, the error is logged and sel returns Nothing.
            sel = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch er As Exception
            ErrorLog.Log(er)
        End Try

    End Function


#Region " Populate "
    Public Shared Sub PopulateDateFormat(ByVal obj As MTGCComboBox)
        Dim dtb As New DataSet
        Dim row As DataRow

        Try
            ' A Nothing result makes the loop throw; that error is caught and logged, leaving the
            ' combo box unchanged.
            dtb = sel()


            For Each row In dtb.Tables(0).Rows
                ' The format string fills the first and third item columns; the sample fills the
                ' second.
                obj.Items.Add(New MTGCComboBoxItem(CStr(row("dateformat")), CStr(row("datesample")), CStr(row("dateformat")), ""))
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If dtb IsNot Nothing Then dtb.Dispose()
        End Try
    End Sub
#End Region
End Class
End Namespace

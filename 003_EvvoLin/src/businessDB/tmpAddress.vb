' Manages the tmpAddress scratch table of ReportAddress rows. truncate empties it, add inserts one
' ID, IndividualID and Address row at a time, UpdateID rewrites the IndividualID of a row, and sel
' runs whatever query the caller passes. All methods except sel log exceptions instead of raising
' them.
Imports EvvoLin.ReportInfo

Namespace businessDB
    Public Class tmpAddress
        Private Shared strSQL As String

        ''' <summary>
        ''' The strSQL parameter shadows the shared field, which stays untouched; there is no Try
        ''' block, so errors from ExecuteDataset reach the caller.
        ''' </summary>
        Public Shared Function sel(ByVal strSQL As String) As DataSet
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        End Function

        Public Shared Sub add(ByVal e As ReportAddress)
            strSQL = "INSERT INTO tmpAddress(ID, IndividualID, Address) "
            strSQL += "VALUES(@ID, @IndividualID, @Address)"
            Try
                ' Positional slots in the same order as the VALUES placeholders.
                Dim objParameters(2) As OleDb.OleDbParameter
                objParameters(0) = New OleDb.OleDbParameter("@ID", e.ID)
                objParameters(1) = New OleDb.OleDbParameter("@IndividualID", e.IndividualID)
                objParameters(2) = New OleDb.OleDbParameter("@Address", e.Address)
                OleDbProvider.ExecuteOleDbCommand(strSQL, objParameters, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        Public Shared Sub truncate()
            strSQL = "DELETE FROM tmpAddress"
            Try
                OleDbProvider.ExecuteOleDbCommand(strSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        Public Shared Sub UpdateID(ByVal ID As Integer, ByVal IndividualID As String)
            strSQL = "UPDATE tmpAddress SET IndividualID=@IndividualID where ID=" & ID
            Try
                Dim objParameters(0) As OleDb.OleDbParameter
                ' A Nothing IndividualID is sent as an empty string instead.
                objParameters(0) = New OleDb.OleDbParameter("@IndividualID", If(IndividualID, String.Empty))
                OleDbProvider.ExecuteOleDbCommand(strSQL, objParameters, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

    End Class
End Namespace

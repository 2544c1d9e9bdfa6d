' Stores and reads the multimedia records themselves (format, title, file, description and link
' flag), which tbl_MultimediaLinks attaches to owners. It follows the same pattern: SQL is built
' in the shared strSQL, run through OleDbProvider, and any exception is logged via ErrorLog.Log
' instead of being raised. Deletion only sets del=1, and every query reads only rows with Del=0.
Imports EvvoLin.businessInfo

Namespace businessDB
Public Class tblMultimediaRecords

    Private Shared strSQL As String

    ''' <summary>
    ''' The record fields are taken from the link business object. Values bind by position, so each
    ''' array slot fills the placeholder at the same place in the VALUES list.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblMultimediaLinks) As Integer
        strSQL = "INSERT INTO tbl_MultimediaRecords(Format, Title, File, MultimediaDesc, [isLink]) "
        strSQL &= "VALUES(@Format, @Title, @File, @MultimediaDesc, @isLink)"
        Try
            Dim paras(4) As OleDb.OleDbParameter
            paras(0) = New OleDb.OleDbParameter("@Format", e.Format)
            paras(1) = New OleDb.OleDbParameter("@Title", e.Title)
            paras(2) = New OleDb.OleDbParameter("@File", e.File)
            paras(3) = New OleDb.OleDbParameter("@File", e.MultimediaDesc)
            paras(4) = New OleDb.OleDbParameter("@isLink", e.isLink)
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, paras, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' MultimediaRecordID comes after the five SET values so that it lines up with its WHERE
    ''' placeholder.
    ''' </summary>
    Public Shared Sub edit(ByVal e As businessInfo.tblMultimediaLinks)
        strSQL = "UPDATE tbl_MultimediaRecords SET Format=@Format,Title=@Title,File=@File,MultimediaDesc=@MultimediaDesc, [isLink]=@isLink WHERE MultimediaRecordID=@MultimediaRecordID"
        Try
            Dim paras(5) As OleDb.OleDbParameter
            paras(0) = New OleDb.OleDbParameter("@Format", e.Format)
            paras(1) = New OleDb.OleDbParameter("@Title", e.Title)
            paras(2) = New OleDb.OleDbParameter("@File", e.File)
            paras(3) = New OleDb.OleDbParameter("@MultimediaDesc", e.MultimediaDesc)
            paras(4) = New OleDb.OleDbParameter("@isLink", e.isLink)
            paras(5) = New OleDb.OleDbParameter("@MultimediaRecordID", e.MultimediaRecordID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, paras, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Public Shared Sub delete(ByVal MultimediaRecordID As Integer)
        strSQL = "UPDATE tbl_MultimediaRecords SET del=1 WHERE MultimediaRecordID=" & MultimediaRecordID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only Format, Title and File are copied; with no matching row the object keeps its defaults,
    ''' and on an error Nothing is returned.
    ''' </summary>
    Public Shared Function sel(ByVal MultimediaRecordID As Integer) As businessInfo.tblMultimediaRecords
        strSQL = "SELECT * FROM tbl_MultimediaRecords WHERE Del=0 AND MultimediaRecordID=" & MultimediaRecordID
        Dim dr As OleDb.OleDbDataReader
        Try
            Dim tmp As New businessInfo.tblMultimediaRecords
            dr = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If dr.Read Then
                tmp.Format = dr("Format")
                tmp.Title = dr("Title")
                tmp.File = dr("File")
            End If
            Return tmp
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If dr IsNot Nothing Then dr.Close()
        End Try
    End Function

    ''' <summary>
    ''' Matches the file value exactly, as a parameter, and returns the first active record's
    ''' MultimediaRecordID, or 0 when none has that file.
    ''' </summary>
    Public Shared Function sel(ByVal file As String) As Integer
        strSQL = "SELECT * FROM tbl_MultimediaRecords WHERE Del=0 AND file=@file "
        Dim paras(0) As OleDb.OleDbParameter
        paras(0) = New OleDb.OleDbParameter("@file", file)
        Dim e As Integer = 0
        Dim dr As OleDb.OleDbDataReader
        Try
            dr = OleDbProvider.ExecuteOleDbDataReader(strSQL, paras)
            If dr.Read Then
                e = dr("MultimediaRecordID")

            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            dr.Close()
            dr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Queries the ID, title, format and file of the active records through ExecuteDataset.
    ''' </summary>
    Public Shared Sub MultimediaRecord_Sel()
        strSQL = "SELECT MultimediaRecordID,Title,Format,File FROM tbl_MultimediaRecords WHERE Del=0 "
        Try
            OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class
End Namespace

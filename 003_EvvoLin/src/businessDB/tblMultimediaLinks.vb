' Stores and reads the links that attach multimedia records to owners, where an owner is an
' OwnerID plus its OwnerType enum name saved as text. Each method builds its SQL in the shared
' strSQL, runs it through OleDbProvider and hands any exception to ErrorLog.Log instead of raising
' it, so a failed function returns its type's default (Nothing or 0). Deletion is soft: del is set
' to 1, and every query here reads only rows with Del=0.
Imports EvvoLin.businessInfo
Imports System.IO

Namespace businessDB
Public Class tblMultimediaLinks

    ''' <summary>
    ''' Every method assigns this afresh before executing, so none relies on its earlier value.
    ''' </summary>
    Private Shared strSQL As String

    ''' <summary>
    ''' Returns the Integer from ExecuteOleDbCommand, or 0 if an exception was logged.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblMultimediaLinks) As Integer
        strSQL = "INSERT INTO tbl_MultimediaLinks(OwnerID, OwnerType, MultimediaRecordID) "
        strSQL &= "VALUES(@OwnerID, @OwnerType, @MultimediaRecordID)"
        Try
            ' OleDb binds parameters by position, not by name, so the array order must match the
            ' order of the placeholders in the SQL.
            Dim paras(2) As OleDb.OleDbParameter
            paras(0) = New OleDb.OleDbParameter("@OwnerID", e.OwnerID)
            paras(1) = New OleDb.OleDbParameter("@OwnerType", e.OwnerType)
            paras(2) = New OleDb.OleDbParameter("@MultimediaRecordID", e.MultimediaRecordID)
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, paras, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Sub edit(ByVal e As businessInfo.tblMultimediaLinks)
        strSQL = "UPDATE tbl_MultimediaLinks SET OwnerID=@OwnerID,OwnerType=@OwnerType,MultimediaRecordID=@MultimediaRecordID WHERE MultimediaLinkID=@MultimediaLinkID"
        Try
            ' MultimediaLinkID goes last because its placeholder comes last, in the WHERE clause;
            ' moving it would shift every value to the wrong column.
            Dim paras(3) As OleDb.OleDbParameter
            paras(0) = New OleDb.OleDbParameter("@OwnerID", e.OwnerID)
            paras(1) = New OleDb.OleDbParameter("@OwnerType", e.OwnerType)
            paras(2) = New OleDb.OleDbParameter("@MultimediaRecordID", e.MultimediaRecordID)
            paras(3) = New OleDb.OleDbParameter("@MultimediaLinkID", e.MultimediaLinkID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, paras, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Public Shared Sub delete(ByVal MultimediaLinkID As Integer)
        strSQL = "UPDATE tbl_MultimediaLinks SET del=1 WHERE MultimediaLinkID=" & MultimediaLinkID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the record's fields through the link and requires both rows to be active. With no
    ''' match an empty object is returned; on an error the function ends without a Return and yields
    ''' Nothing.
    ''' </summary>
    Public Shared Function sel(ByVal MultimediaLinkID As Integer) As businessInfo.tblMultimediaLinks
        strSQL = " SELECT MultimediaLinkID, tbl_MultimediaRecords.MultimediaRecordID, [Format], [Title],  [File], MultimediaDesc, isLink FROM tbl_MultimediaRecords INNER JOIN  tbl_MultimediaLinks ON  tbl_MultimediaRecords.MultimediaRecordID = tbl_MultimediaLinks.MultimediaRecordID  WHERE tbl_MultimediaRecords.Del=0 AND tbl_MultimediaLinks.Del = 0 AND  MultimediaLinkID=" & MultimediaLinkID
        Dim dr As OleDb.OleDbDataReader
        Try
            Dim tmp As New businessInfo.tblMultimediaLinks
            dr = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If dr.Read Then
                tmp.Format = dr("Format")
                tmp.Title = dr("Title")
                ' ToString turns a DBNull description into an empty string, and isLink falls back
                ' to False when null, while Format, Title and File are assigned directly.
                tmp.MultimediaDesc = dr("MultimediaDesc").ToString
                tmp.MultimediaRecordID = dr("MultimediaRecordID")
                tmp.File = dr("File")
                tmp.isLink = IIf(IsDBNull(dr("isLink")), False, dr("isLink"))
            End If
            Return tmp
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If dr IsNot Nothing Then dr.Close()
        End Try
    End Function

    ''' <summary>
    ''' For example, record 5 and owner 12 yields the MultimediaLinkID of the first active link with
    ''' both values and the owner type's name, or 0 when no such link exists.
    ''' </summary>
    Public Shared Function sel(ByVal MultimediaRecordID As Integer, ByVal OwnerID As Integer, ByVal OwnerType As OwnerType) As Integer
        strSQL = "SELECT * FROM tbl_MultimediaLinks WHERE Del=0 AND MultimediaRecordID=" & MultimediaRecordID & " AND OwnerID = " & OwnerID & " AND OwnerType = '" & OwnerType.ToString & "' "
        Dim dr As OleDb.OleDbDataReader
        Dim e As Integer = 0
        Try
            dr = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If dr.Read Then
                e = dr("MultimediaLinkID")
            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If dr IsNot Nothing Then dr.Close()
            dr = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Gives one row per active link of the owner, with its record's title, format and file, and
    ''' skips pairs where either side is soft-deleted.
    ''' </summary>
    Public Shared Function Multimedia_Sel(ByVal OwnerType As OwnerType, ByVal OwnerID As Integer) As DataSet
        strSQL = "SELECT ML.MultimediaLinkID, MR.Title, MR.Format, MR.File FROM tbl_MultimediaRecords AS MR INNER JOIN tbl_MultimediaLinks AS ML ON MR.MultimediaRecordID=ML.MultimediaRecordID WHERE MR.Del=0 AND ML.Del=0 AND ML.OwnerType='" & OwnerType.ToString & "' AND ML.OwnerID=" & OwnerID
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Checks only the link's Del flag, so the returned IDs may include records that are themselves
    ''' deleted.
    ''' </summary>
    Public Shared Function MultimediaRecordID_Sel(ByVal OwnerType As OwnerType, ByVal OwnerID As Integer) As DataSet
        strSQL = "SELECT MultimediaRecordID FROM tbl_MultimediaLinks WHERE Del=0 AND OwnerType='" & OwnerType.ToString & "' AND OwnerID=" & OwnerID
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
End Class
End Namespace

' Maps the businessInfo.tblHeader object to and from tbl_Header through OleDbProvider. add and
' edit bind every property as a parameter, in the same order as the placeholders in their SQL.
' updateFilename rewrites three columns, delete flags a row with Del=1, and sel copies one row
' that is not flagged back into a new object. Each method builds its SQL in the shared strSQL
' field just before running it, and catches exceptions and passes them to ErrorLog.Log instead of
' rethrowing.
Imports System.Data.OleDb

Imports EvvoLin.businessInfo


Namespace businessDB
Public Class tblHeader

    ''' <summary>
    ''' Shared SQL buffer; every method overwrites it before use, so no value survives between
    ''' calls.
    ''' </summary>
    Shared strSQL As String

    ''' <summary>
    ''' Inserts one header row from all 22 properties except HeaderID. The result is the integer
    ''' ExecuteOleDbCommand returns, or 0 if the call throws and the error is logged.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblHeader) As Integer
        strSQL = "INSERT INTO tbl_Header(HeaderSourceID, SourceVersion, SourceName, SourceCorpName, " & _
            "SourceDataName, SourceDataDate, SourceDataCopr, RecvSystemName, TransmissionDate, " & _
            "TransmissionTime, Filename, Copyright, GedcVersion, GedcForm, CharacterSet, " & _
            "CharacterSetVer, [Language], PlaceForm, [Note], SubmitterRecordID, SubmissionID, AddressID) "
        ' The placeholder order here sets the order of the parameter array below, because OleDb
        ' matches parameters by position, not by name.
        strSQL &= "VALUES(@HeaderSourceID, @SourceVersion, @SourceName, @SourceCorpName, " & _
            "@SourceDataName, @SourceDataDate, @SourceDataCopr, @RecvSystemName, @TransmissionDate, " & _
            "@TransmissionTime, @Filename, @Copyright, @GedcVersion, @GedcForm, @CharacterSet, " & _
            "@CharacterSetVer, @Language, @PlaceForm, @Note, @SubmitterRecordID, @SubmissionID, @AddressID)"

        Try
            ' A bound of 21 gives 22 slots, one per column in the INSERT list.
            Dim params(21) As OleDbParameter
            params(0) = New OleDbParameter("@HeaderSourceID", e.HeaderSourceID)
            params(1) = New OleDbParameter("@SourceVersion", e.SourceVersion)
            params(2) = New OleDbParameter("@SourceName", e.SourceName)
            params(3) = New OleDbParameter("@SourceCorpName", e.SourceCorpName)
            params(4) = New OleDbParameter("@SourceDataName", e.SourceDataName)
            params(5) = New OleDbParameter("@SourceDataDate", e.SourceDataDate)
            params(6) = New OleDbParameter("@SourceDataCopr", e.SourceDataCopr)
            params(7) = New OleDbParameter("@RecvSystemName", e.RecvSystemName)
            params(8) = New OleDbParameter("@TransmissionDate", e.TransmissionDate)
            params(9) = New OleDbParameter("@TransmissionTime", e.TransmissionTime)
            params(10) = New OleDbParameter("@Filename", e.Filename)
            params(11) = New OleDbParameter("@Copyright", e.Copyright)
            params(12) = New OleDbParameter("@GedcVersion", e.GedcVersion)
            params(13) = New OleDbParameter("@GedcForm", e.GedcForm)
            params(14) = New OleDbParameter("@CharacterSet", e.CharacterSet)
            params(15) = New OleDbParameter("@CharacterSetVer", e.CharacterSetVer)
            params(16) = New OleDbParameter("@Language", e.Language)
            params(17) = New OleDbParameter("@PlaceForm", e.PlaceForm)
            params(18) = New OleDbParameter("@Note", e.Note)
            params(19) = New OleDbParameter("@SubmitterRecordID", e.SubmitterRecordID)
            params(20) = New OleDbParameter("@SubmissionID", e.SubmissionID)
            params(21) = New OleDbParameter("@AddressID", e.AddressID)

            Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every column of the row identified by e.HeaderID with the object's current
    ''' values. Fields left unset on the object are written too.
    ''' </summary>
    Public Shared Sub edit(ByVal e As businessInfo.tblHeader)
        strSQL = "UPDATE tbl_Header " & _
                "SET HeaderSourceID=@HeaderSourceID," & _
                "SourceVersion=@SourceVersion," & _
                "SourceName=@SourceName," & _
                "SourceCorpName=@SourceCorpName," & _
                "SourceDataName=@SourceDataName," & _
                "SourceDataDate=@SourceDataDate," & _
                "SourceDataCopr=@SourceDataCopr," & _
                "RecvSystemName=@RecvSystemName," & _
                "TransmissionDate=@TransmissionDate," & _
                "TransmissionTime=@TransmissionTime," & _
                "Filename=@Filename," & _
                "Copyright=@Copyright," & _
                "GedcVersion=@GedcVersion," & _
                "GedcForm=@GedcForm," & _
                "CharacterSet=@CharacterSet," & _
                "CharacterSetVer=@CharacterSetVer," & _
                "Language=@Language," & _
                "PlaceForm=@PlaceForm," & _
                "Note=@Note," & _
                "SubmitterRecordID=@SubmitterRecordID," & _
                "SubmissionID=@SubmissionID," & _
                "AddressID=@AddressID " & _
                "WHERE HeaderID=@HeaderID"

        Try
            ' 23 slots: the 22 SET values, then HeaderID last, because @HeaderID is the last
            ' placeholder in the statement.
            Dim params(22) As OleDbParameter
            params(0) = New OleDbParameter("@HeaderSourceID", e.HeaderSourceID)
            params(1) = New OleDbParameter("@SourceVersion", e.SourceVersion)
            params(2) = New OleDbParameter("@SourceName", e.SourceName)
            params(3) = New OleDbParameter("@SourceCorpName", e.SourceCorpName)
            params(4) = New OleDbParameter("@SourceDataName", e.SourceDataName)
            params(5) = New OleDbParameter("@SourceDataDate", e.SourceDataDate)
            params(6) = New OleDbParameter("@SourceDataCopr", e.SourceDataCopr)
            params(7) = New OleDbParameter("@RecvSystemName", e.RecvSystemName)
            params(8) = New OleDbParameter("@TransmissionDate", e.TransmissionDate)
            params(9) = New OleDbParameter("@TransmissionTime", e.TransmissionTime)
            params(10) = New OleDbParameter("@Filename", e.Filename)
            params(11) = New OleDbParameter("@Copyright", e.Copyright)
            params(12) = New OleDbParameter("@GedcVersion", e.GedcVersion)
            params(13) = New OleDbParameter("@GedcForm", e.GedcForm)
            params(14) = New OleDbParameter("@CharacterSet", e.CharacterSet)
            params(15) = New OleDbParameter("@CharacterSetVer", e.CharacterSetVer)
            params(16) = New OleDbParameter("@Language", e.Language)
            params(17) = New OleDbParameter("@PlaceForm", e.PlaceForm)
            params(18) = New OleDbParameter("@Note", e.Note)
            params(19) = New OleDbParameter("@SubmitterRecordID", e.SubmitterRecordID)
            params(20) = New OleDbParameter("@SubmissionID", e.SubmissionID)
            params(21) = New OleDbParameter("@AddressID", e.AddressID)
            params(22) = New OleDbParameter("@HeaderID", e.HeaderID)

            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The statement has no WHERE clause, so every row in tbl_Header gets the new filename,
    ''' character set and transmission date.
    ''' </summary>
    Public Shared Function updateFilename(ByVal stFilename As String, ByVal stCharSet As String)
        strSQL = "UPDATE tbl_Header SET Filename=@Filename,CharacterSet=@CharacterSet,TransmissionDate=@TransmissionDate"
        Try
            Dim params(2) As OleDbParameter
            params(0) = New OleDbParameter("@Filename", stFilename)
            params(1) = New OleDbParameter("@CharacterSet", stCharSet)
            ' The date is stored as text from DateTime.ToString, so its format follows the current
            ' culture.
            params(2) = New OleDbParameter("@TransmissionDate", System.DateTime.Today.ToString)

            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Flags the header as deleted rather than removing it; sel then stops finding it.
    ''' </summary>
    Public Shared Sub delete(ByVal HeaderID As Integer)
        strSQL = "UPDATE tbl_Header SET del=1 WHERE HeaderID=" & HeaderID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' If no row matches, for example because the header is deleted or the ID is unknown, the
    ''' method returns a new tblHeader with no columns copied. If reading fails, it logs the error
    ''' and returns Nothing.
    ''' </summary>
    Public Shared Function sel(ByVal HeaderID As Integer) As businessInfo.tblHeader
        ' Declared outside the Try so the Finally block can close it. It is still Nothing if
        ' ExecuteOleDbDataReader throws, which is why Finally checks it first.
        Dim dr As OleDbDataReader
        strSQL = "SELECT * FROM tbl_Header WHERE Del=0 AND HeaderID=" & HeaderID
        Try
            Dim e As New businessInfo.tblHeader
            dr = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' Only the first matching row is read. HeaderID is not copied back, so the caller
            ' already holds it as the argument.
            If dr.Read Then
                e.HeaderSourceID = dr("HeaderSourceID")
                e.SourceVersion = dr("SourceVersion")
                e.SourceName = dr("SourceName")
                e.SourceCorpName = dr("SourceCorpName")
                e.SourceDataName = dr("SourceDataName")
                e.SourceDataDate = dr("SourceDataDate")
                e.SourceDataCopr = dr("SourceDataCopr")
                e.RecvSystemName = dr("RecvSystemName")
                e.TransmissionDate = dr("TransmissionDate")
                e.TransmissionTime = dr("TransmissionTime")
                e.Filename = dr("Filename")
                e.Copyright = dr("Copyright")
                e.GedcVersion = dr("GedcVersion")
                e.GedcForm = dr("GedcForm")
                e.CharacterSet = dr("CharacterSet")
                e.CharacterSetVer = dr("CharacterSetVer")
                e.Language = dr("Language")
                e.PlaceForm = dr("PlaceForm")
                e.Note = dr("Note")
                e.SubmitterRecordID = dr("SubmitterRecordID")
                e.SubmissionID = dr("SubmissionID")
                e.AddressID = dr("AddressID")
            End If
            Return e
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Closes the reader on both the success and the error path, so the connection
            ' resources behind it are released either way.
            If dr IsNot Nothing Then dr.Close()
        End Try
    End Function

End Class

End Namespace

' Searches the genealogy database for people whose event, attribute or source-citation dates
' contain one or two search strings, and returns each match with the person's default name. Each
' method writes a SELECT into the shared strSQL and appends one or two LIKE conditions bound to
' OLE DB parameters. It then runs the query through OleDbProvider.ExecuteDataset, and on an
' exception logs it through ErrorLog and returns Nothing. Rows with Del not 0 in any joined table
' are left out, and only the name flagged isdefault is used. Every result has the columns
' IndividualRecordID, Description, PersonalNameID and Fullname, so callers can handle any of the
' results the same way.
Namespace businessDB
Public Class tblChangeDates

#Region " variables "

    ''' <summary>
    ''' Holds the SQL text of the latest call. Each method reassigns it before appending, so no text
    ''' carries over between calls, but all callers share this one field.
    ''' </summary>
    Private Shared strSQL As String
#End Region

#Region "IndiEventDateSel"
    ''' <summary>
    ''' Finds people through tbl_IndividualEvents. With stCriteria empty only stSearch1 is tested.
    ''' Otherwise stCriteria is placed between two LIKE tests, so passing "OR" returns dates
    ''' containing either string and "AND" returns dates containing both.
    ''' </summary>
    Public Shared Function IndiEventDateSel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet

        ' Description joins the event description and its date text with a space. A person with
        ' several matching events gives one row per event, because Description differs; DISTINCT
        ' only drops exact duplicates.
        strSQL = "SELECT DISTINCT IR.IndividualRecordID, E.Description+' '+ED.EventDate AS Description, PN.PersonalNameID , PN.Surname + ', ' + PN.GivenName AS Fullname " _
        & "FROM (tbl_IndividualRecords AS IR INNER JOIN ((tbl_Events AS E INNER JOIN tbl_EventDetails AS ED ON E.EventID=ED.EventID) " _
        & "INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID=IE.EventDetailID) ON IR.IndividualRecordID=IE.IndividualRecordID) " _
        & "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " _
        & "WHERE (IR.Del=0 AND E.Del=0 AND ED.Del=0 AND IE.Del=0 AND PN.Del=0) AND PN.isdefault=True "

        Dim params() As System.Data.OleDb.OleDbParameter
        ' The parameter is wrapped in %, so stSearch1 "1850" matches a stored date such as "12 MAR
        ' 1850". An empty search string gives '%%', which matches every non-null date.
        If stCriteria = "" Then
            ReDim params(0)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            strSQL &= "AND (ED.EventDate LIKE '%' + @Date1  + '%')"
        Else
            ' Parameters go into the array in the order their placeholders appear in the text,
            ' because OLE DB binds them by position rather than by name.
            ReDim params(1)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            params(1) = New System.Data.OleDb.OleDbParameter("@Date2", stSearch2)
            strSQL &= "AND (ED.EventDate LIKE '%' + @Date1  + '%' "
            strSQL &= stCriteria & " ED.EventDate LIKE '%' + @Date2  + '%')"
        End If
        Dim dsEvents As DataSet
        Try
            ' If the query throws, the exception is logged and dsEvents stays Nothing, so callers
            ' must check the result for Nothing.
            dsEvents = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex) ' write to error log
        End Try
        Return dsEvents
    End Function
#End Region

#Region "IndiAttrDateSel"
    ''' <summary>
    ''' Same search as IndiEventDateSel, but it joins tbl_IndividualAttributes instead of
    ''' tbl_IndividualEvents, so it matches dates on attribute records.
    ''' </summary>
    Public Shared Function IndiAttrDateSel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet

        strSQL = "SELECT DISTINCT IR.IndividualRecordID, E.Description+' '+ED.EventDate AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname " _
        & "FROM (tbl_IndividualRecords AS IR INNER JOIN ((tbl_Events AS E INNER JOIN tbl_EventDetails AS ED ON E.EventID=ED.EventID) " _
        & "INNER JOIN tbl_IndividualAttributes AS IA ON ED.EventDetailID=IA.EventDetailID) ON IR.IndividualRecordID=IA.IndividualRecordID) " _
        & "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " _
        & "WHERE (IR.Del=0 AND E.Del=0 AND ED.Del=0 AND IA.Del=0 AND PN.Del=0) AND PN.isdefault=True "

        Dim dsEvents As DataSet
        Dim params() As System.Data.OleDb.OleDbParameter

        ' stSearch2 is ignored when stCriteria is empty; only the one-condition branch runs.
        If stCriteria = "" Then
            ReDim params(0)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            strSQL &= "AND (ED.EventDate LIKE '%' + @Date1  + '%')"
        Else
            ReDim params(1)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            params(1) = New System.Data.OleDb.OleDbParameter("@Date2", stSearch2)
            strSQL &= "AND (ED.EventDate LIKE '%' + @Date1  + '%' "
            strSQL &= stCriteria & " ED.EventDate LIKE '%' + @Date2  + '%')"
        End If

        Try
            dsEvents = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex) ' write to error log
        End Try
        Return dsEvents
    End Function
#End Region

#Region "FamEventDateSel"
    ''' <summary>
    ''' Reports family event dates against each spouse. The event is reached through
    ''' tbl_FamilyEvents and tbl_FamilyRecords, and tbl_SpouseToFamilyLink ties the family to
    ''' individuals, so one family event gives a row for every linked spouse.
    ''' </summary>
    Public Shared Function FamEventDateSel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet

        strSQL = "SELECT DISTINCT IR.IndividualRecordID, E.Description+' '+ED.EventDate AS Description, PN.PersonalNameID ,PN.Surname + ', ' + PN.GivenName AS Fullname " _
        & "FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) " _
        & "INNER JOIN ((tbl_FamilyRecords AS FR INNER JOIN ((tbl_Events AS E INNER JOIN tbl_EventDetails AS ED ON E.EventID=ED.EventID) " _
        & "INNER JOIN tbl_FamilyEvents AS FE ON ED.EventDetailID=FE.EventDetailID) ON FR.FamilyRecordID=FE.FamilyRecordID) " _
        & "INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID " _
        & "WHERE (IR.del=0 AND PN.del=0 AND FR.Del=0 AND E.Del=0 AND ED.Del=0 AND FE.Del=0 AND STFL.Del=0) AND PN.isDefault=True "

        Dim params() As System.Data.OleDb.OleDbParameter
        If stCriteria = "" Then
            ReDim params(0)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            strSQL &= "AND (ED.EventDate LIKE '%' + @Date1  + '%')"
        Else
            ReDim params(1)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            params(1) = New System.Data.OleDb.OleDbParameter("@Date2", stSearch2)
            strSQL &= "AND (ED.EventDate LIKE '%' + @Date1  + '%' "
            strSQL &= stCriteria & " ED.EventDate LIKE '%' + @Date2  + '%')"
        End If

        Dim dsEvents As DataSet
        Try
            dsEvents = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex) ' write to error log
        End Try
        Return dsEvents
    End Function
#End Region

#Region "IndiSourEventDateSel"
    ''' <summary>
    ''' Matches dates on source citations whose OwnerID equals the individual's record ID.
    ''' Description is the citation's DataDate alone, with no event text.
    ''' </summary>
    Public Shared Function IndiSourEventDateSel(ByVal eOwnerType As OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
        ' eOwnerType.ToString gives the enum member's name, which must equal the text stored in
        ' SC.OwnerType for rows to match.
        strSQL = "SELECT DISTINCT IR.IndividualRecordID, SC.DataDate as Description, PN.PersonalNameID , PN.Surname + ', ' + PN.GivenName AS Fullname " _
        & "FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) " _
        & "INNER JOIN tbl_SourceCitation AS SC ON IR.IndividualRecordID=SC.OwnerID " _
        & "WHERE (IR.Del=0 AND PN.Del=0 AND SC.Del=0) AND PN.isDefault=True AND SC.OwnerType= '" & eOwnerType.ToString & "' "

        Dim params() As System.Data.OleDb.OleDbParameter
        ' Same condition building as the event searches, but the LIKE tests run on SC.DataDate
        ' instead of ED.EventDate.
        If stCriteria = "" Then
            ReDim params(0)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            strSQL &= "AND (SC.DataDate LIKE '%' + @Date1  + '%')"
        Else
            ReDim params(1)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            params(1) = New System.Data.OleDb.OleDbParameter("@Date2", stSearch2)
            strSQL &= "AND (SC.DataDate LIKE '%' + @Date1  + '%' "
            strSQL &= stCriteria & " SC.DataDate LIKE '%' + @Date2  + '%')"
        End If

        Dim dsEvents As DataSet
        Try
            dsEvents = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex) ' write to error log
        End Try
        Return dsEvents
    End Function
#End Region

#Region "FamSourEventDateSel"
    ''' <summary>
    ''' Like IndiSourEventDateSel, but the citation's OwnerID is matched against the family record
    ''' ID. The family is joined to each spouse, so a citation on a family appears once for every
    ''' linked spouse.
    ''' </summary>
    Public Shared Function FamSourEventDateSel(ByVal eOwnerType As OwnerType, Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet

        strSQL = "SELECT DISTINCT IR.IndividualRecordID, SC.DataDate as Description, PN.PersonalNameID , PN.Surname + ', ' + PN.GivenName AS Fullname " _
        & "FROM ((tbl_IndividualRecords AS IR INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL " _
        & "ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID) INNER JOIN tbl_PersonalName AS PN " _
        & "ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN tbl_SourceCitation AS SC ON FR.FamilyRecordID=SC.OwnerID " _
        & "WHERE (IR.Del=0 AND FR.Del=0 AND STFL.Del=0 AND PN.Del=0 AND SC.Del=0) AND PN.isDefault=True AND SC.OwnerType= '" & eOwnerType.ToString & "' "

        Dim params() As System.Data.OleDb.OleDbParameter
        If stCriteria = "" Then
            ReDim params(0)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            strSQL &= "AND (SC.DataDate LIKE '%' + @Date1  + '%')"
        Else
            ReDim params(1)
            params(0) = New System.Data.OleDb.OleDbParameter("@Date1", stSearch1)
            params(1) = New System.Data.OleDb.OleDbParameter("@Date2", stSearch2)
            strSQL &= "AND (SC.DataDate LIKE '%' + @Date1  + '%' "
            strSQL &= stCriteria & " SC.DataDate LIKE '%' + @Date2  + '%')"
        End If

        Dim dsEvents As DataSet
        Try
            ' A failure here is logged and Nothing is returned below, the same as in the other
            ' methods.
            dsEvents = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex) ' write to error log
        End Try
        Return dsEvents
    End Function
#End Region

End Class
End Namespace

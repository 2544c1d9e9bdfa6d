' Data access for personal-name rows in tbl_PersonalName, written as shared methods that build SQL
' text, bind any OleDbParameter arrays and hand both to OleDbProvider, logging caught exceptions
' through ErrorLog. An individual record can own several name rows, and the isDefault flag marks
' the one that joins and lookups show for that person. Rows are soft-deleted through a Del flag,
' and most reads filter on Del=0. Names are stored with a derived Fullname of the form "Given
' /Surname/", which the search overload matches against. The shared strSQL field is overwritten by
' each call before it runs, so its value only ever reflects the latest statement.
Imports EvvoLin.businessInfo
Imports System.Data.OleDb
Imports EvvoLin.modXBLA

Namespace businessDB
Public Class tblPersonalName
    ''' <summary>
    ''' Holds the SQL text of the method currently running; every method except countPersonalName
    ''' assigns it before executing, so nothing should read it across calls.
    ''' </summary>
    Private Shared strSQL As String

    ''' <summary>
    ''' Inserts a name row and decides its default flag. When boFoundDefStatus is False, the count
    ''' of live names for the individual is used, so only the first name becomes default: a count of
    ''' 0 gives isDefault True, and a count of 2 gives False. Otherwise boNameValue True forces
    ''' default and False forces non-default. If an exception is logged, 0 is returned.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblPersonalName, Optional ByVal boFoundDefStatus As Boolean = False, Optional ByVal boNameValue As Boolean = False) As Integer
        Dim itmp As Integer
        Dim nDefault As Short
        If boFoundDefStatus = False Then 'First time login do this
            nDefault = countPersonalName(e.IndividualRecordID)
        Else
            If boNameValue = True Then
                nDefault = 0
            Else
                nDefault = 1
            End If

        End If

        ' OleDb binds parameters by position, not by name, so prmArray must follow the column
        ' order here; @PersonIndiRecordIDRef fills IndividualRecordIDRef only because it sits
        ' eleventh.
        strSQL = "INSERT INTO tbl_PersonalName(Fullname, NamePrefix, GivenName, GivenNamePrefix, Nickname, SurnamePrefix, Surname, NameSuffix, isDefault, IndividualRecordID, IndividualRecordIDRef) "
        strSQL &= "VALUES(@Fullname, @NamePrefix, @GivenName, @GivenNamePrefix, @Nickname, @SurnamePrefix, @Surname, @NameSuffix, @isDefault, @IndividualRecordID, @PersonIndiRecordIDRef)"
        Try
            Dim prmArray(10) As OleDbParameter
            ' Fullname is derived rather than taken from e: GivenName "Anna" and Surname "Berg"
            ' give "Anna /Berg/".
            prmArray(0) = New OleDbParameter("@Fullname", e.GivenName + " /" + e.Surname + "/")
            prmArray(1) = New OleDbParameter("@NamePrefix", e.NamePrefix)
            prmArray(2) = New OleDbParameter("@GivenName", e.GivenName)
            prmArray(3) = New OleDbParameter("@GivenNamePrefix", e.GivenNamePrefix)
            prmArray(4) = New OleDbParameter("@Nickname", e.Nickname)
            prmArray(5) = New OleDbParameter("@SurnamePrefix", e.SurnamePrefix)
            prmArray(6) = New OleDbParameter("@Surname", e.Surname)
            prmArray(7) = New OleDbParameter("@NameSuffix", e.NameSuffix)
            ' nDefault is zero only for a first name or a forced default; see the branch above.
            prmArray(8) = New OleDbParameter("@isDefault", IIf(nDefault = 0, True, False))
            prmArray(9) = New OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
            prmArray(10) = New OleDbParameter("@PersonIndiRecordIDRef", e.PersonIndiRecordIDRef)
            itmp = OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray, True)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
        Return itmp
    End Function
    ''' <summary>
    ''' Rewrites every name column of one row, keyed by PersonalNameID. Unlike add, isDefault comes
    ''' straight from e and IndividualRecordIDRef is left untouched. Fullname is regenerated from
    ''' the given name and surname, so a Fullname set on e is ignored.
    ''' </summary>
    Public Shared Sub edit(ByVal e As businessInfo.tblPersonalName)
        strSQL = "UPDATE tbl_PersonalName SET Fullname=@Fullname,NamePrefix=@NamePrefix,GivenName=@GivenName,GivenNamePrefix = @GivenNamePrefix, Nickname=@Nickname,SurnamePrefix=@SurnamePrefix,Surname=@Surname,NameSuffix=@NameSuffix,isDefault=@isDefault,IndividualRecordID=@IndividualRecordID WHERE PersonalNameID=@PersonalNameID"
        Try
            Dim prmArray(10) As OleDbParameter
            prmArray(0) = New OleDbParameter("@Fullname", e.GivenName + " /" + e.Surname + "/")
            prmArray(1) = New OleDbParameter("@NamePrefix", e.NamePrefix)
            prmArray(2) = New OleDbParameter("@GivenName", e.GivenName)
            prmArray(3) = New OleDbParameter("@GivenNamePrefix", e.GivenNamePrefix)
            prmArray(4) = New OleDbParameter("@Nickname", e.Nickname)
            prmArray(5) = New OleDbParameter("@SurnamePrefix", e.SurnamePrefix)
            prmArray(6) = New OleDbParameter("@Surname", e.Surname)
            prmArray(7) = New OleDbParameter("@NameSuffix", e.NameSuffix)
            prmArray(8) = New OleDbParameter("@isDefault", e.isDefault)
            prmArray(9) = New OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
            ' The key must be last because the WHERE placeholder follows all the SET placeholders
            ' in positional binding.
            prmArray(10) = New OleDbParameter("@PersonalNameID", e.PersonalNameID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray, False)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
    End Sub
    ''' <summary>
    ''' Soft delete: the row stays in the table with del=1 and drops out of every query here that
    ''' filters Del=0. Names is the exception, since it has no Del filter.
    ''' </summary>
    Public Shared Sub delete(ByVal PersonalNameID As Integer)
        strSQL = "UPDATE tbl_PersonalName SET del=1 WHERE PersonalNameID=" & PersonalNameID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
    End Sub
    ''' <summary>
    ''' Two lookups share this overload. With isDefault False, id is a PersonalNameID. With
    ''' isDefault True, id is an IndividualRecordID, and the default name is returned along with
    ''' person and address fields. On an exception it logs and returns Nothing.
    ''' </summary>
    Public Shared Function sel(ByVal id As Integer, Optional ByVal isDefault As Boolean = False) As businessInfo.tblIndividualRecords
        Dim dt As OleDbDataReader
        strSQL = "SELECT * FROM tbl_PersonalName WHERE Del=0 AND PersonalNameID=" & id
        If isDefault = True Then
            ' The Address column joins the non-empty parts, putting ", " after each one except
            ' Country. For example, City "Leeds" and Country "UK" give "Leeds, UK". The LEFT JOIN
            ' keeps individuals without an address, whose Address comes back Null.
            strSQL = _
            " SELECT tbl_PersonalName.PersonalNameID, tbl_PersonalName.Fullname, " & _
            "tbl_IndividualRecords.Filename, tbl_PersonalName.IndividualRecordID, " & _
            "tbl_PersonalName.NamePrefix, tbl_PersonalName.GivenName, tbl_PersonalName.Nickname, " & _
            "tbl_PersonalName.SurnamePrefix, tbl_PersonalName.Surname, tbl_PersonalName.NameSuffix, " & _
            "tbl_PersonalName.isDefault, tbl_PersonalName.GivenNamePrefix, " & _
            "tbl_IndividualRecords.Sex, tbl_IndividualRecords.Alive, tbl_IndividualRecords.AddressID, " & _
            "tbl_IndividualRecords.REFN, " & _
            " IIf(tbl_Addresses.Address Is Not Null AND tbl_Addresses.Address<>'',tbl_Addresses.Address + ', ','') + " & _
            "IIf(tbl_Addresses.Address1 Is Not Null AND tbl_Addresses.Address1<>'',tbl_Addresses.Address1  + ', ','') + " & _
            "IIf(tbl_Addresses.Address2 Is Not Null AND tbl_Addresses.Address2<>'',tbl_Addresses.Address2 + ', ','') + " & _
            "IIf(tbl_Addresses.City Is Not Null AND tbl_Addresses.City<>'',tbl_Addresses.City + ', ','') + " & _
            "IIf(tbl_Addresses.State Is Not Null AND tbl_Addresses.State<>'',tbl_Addresses.State + ', ','') + " & _
            "IIf(tbl_Addresses.Country Is Not Null AND tbl_Addresses.Country<>'',tbl_Addresses.Country,'') " & _
            "AS Address  FROM (tbl_IndividualRecords INNER JOIN tbl_PersonalName ON tbl_IndividualRecords.IndividualRecordID = tbl_PersonalName.IndividualRecordID)" & _
            " LEFT JOIN tbl_Addresses ON tbl_IndividualRecords.AddressID = tbl_Addresses.AddressID " & _
            " WHERE tbl_PersonalName.Del =0 AND tbl_IndividualRecords.Del = 0 AND tbl_PersonalName.isDefault = True AND " & _
            " tbl_PersonalName.IndividualRecordID = " & id
        End If
        Dim e As New businessInfo.tblIndividualRecords

        Try
            dt = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' Only the first row is read. When nothing matches, a new object with default property
            ' values is returned rather than Nothing.
            If dt.Read Then
                e.PersonalNameID = dt("PersonalNameID")
                e.Fullname = IIf(IsDBNull(dt("Fullname")), "", dt("Fullname"))
                e.NamePrefix = IIf(IsDBNull(dt("NamePrefix")), "", dt("NamePrefix"))
                e.GivenName = IIf(IsDBNull(dt("GivenName")), "", dt("GivenName"))
                e.GivenNamePrefix = IIf(IsDBNull(dt("GivenNamePrefix")), "", dt("GivenNamePrefix"))
                e.Nickname = IIf(IsDBNull(dt("Nickname")), "", dt("Nickname"))
                e.SurnamePrefix = IIf(IsDBNull(dt("SurnamePrefix")), "", dt("SurnamePrefix"))
                e.Surname = IIf(IsDBNull(dt("Surname")), "", dt("Surname"))
                e.NameSuffix = IIf(IsDBNull(dt("NameSuffix")), "", dt("NameSuffix"))
                e.isDefault = IIf(IsDBNull(dt("isDefault")), False, dt("isDefault"))
                e.IndividualRecordID = dt("IndividualRecordID")
                ' These columns exist only in the joined query, so reading them in the plain query
                ' would fail.
                If isDefault = True Then
                    e.REFN = IIf(IsDBNull(dt("REFN")), "", dt("REFN"))
                    e.AddressID = IIf(IsDBNull(dt("AddressID")), 0, dt("AddressID"))
                    e.Address = IIf(IsDBNull(dt("Address")), "", dt("Address"))
                    e.Sex = IIf(IsDBNull(dt("sex")), "", dt("sex"))
                    e.Alive = IIf(IsDBNull(dt("Alive")), False, dt("Alive"))
                    e.Filename = IIf(IsDBNull(dt("Filename")), "", dt("Filename"))
                End If

            End If
            Return e
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        Finally
            ' The reader is Nothing if ExecuteOleDbDataReader threw, so this check keeps Close
            ' from being called on nothing.
            If Not dt Is Nothing Then
                dt.Close()
                dt = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Returns the default name as "Given Surname". Trim removes the separator when a part is
    ''' missing, so a Null GivenName with Surname "Berg" yields "Berg". When no live default name
    ''' exists, the result is an empty string.
    ''' </summary>
    Public Shared Function selName(ByVal id As Integer) As String
        Dim dt As OleDbDataReader
        strSQL = "SELECT PN.GivenName, PN.Surname FROM tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID = PN.IndividualRecordID WHERE IR.Del=0 AND PN.Del=0 AND isDefault=true AND IR.IndividualRecordID=" & id
        Dim name As String = ""

        Try
            dt = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If dt.Read Then
                name = IIf(IsDBNull(dt("GivenName")), "", dt("GivenName")) & " " & IIf(IsDBNull(dt("Surname")), "", dt("Surname"))
            End If
            Return name.Trim()
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        Finally
            If Not dt Is Nothing Then
                dt.Close()
                dt = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Finds the person linked to a family through tbl_SpouseToFamilyLink whose link Description
    ''' equals the text of Tags, using their default name. Only the first matching row is used.
    ''' </summary>
    Public Shared Function sel(ByVal FamilyRecordID As Integer, ByVal Tags As Tags) As businessInfo.tblIndividualRecords
        Dim dt As OleDbDataReader
        Dim mytable As New DataTable
        Dim e As businessInfo.tblIndividualRecords

        Dim sqlParts As String() = New String() {"SELECT IR.IndividualRecordID, PN.GivenName, PN.Surname FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID WHERE IR.del=0 AND PN.Del=0 AND FR.Del=0 AND STFL.Del=0 AND PN.isDefault=True  AND FR.FamilyRecordID=", _
                                                 FamilyRecordID, " AND STFL.Description='", Tags.ToString(), "'"}
        strSQL = String.Concat(sqlParts)
        e = New businessInfo.tblIndividualRecords
        Try
            dt = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If dt.Read Then
                e.IndividualRecordID = dt("IndividualRecordID")
                e.GivenName = dt("GivenName")
                e.Surname = dt("Surname")
            End If
            Return e
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        Finally
            ' The return value was already taken by Return e before Finally runs, so clearing the
            ' local here does not change what the caller receives.
            e = Nothing
            If Not dt Is Nothing Then

                dt.Close()
                dt = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Searches live names of live individuals, including non-default ones, by substring match on
    ''' the stored Fullname. Results display as "Surname, GivenName". An empty stCriteria searches
    ''' stSearch1 alone; any other value joins two terms with the operator from LogicalOperator.
    ''' </summary>
    Public Shared Function sel(Optional ByVal stCriteria As String = "", Optional ByVal stSearch1 As String = "", Optional ByVal stSearch2 As String = "") As DataSet
        strSQL = "SELECT IR.IndividualRecordID, PN.PersonalNameID, PN.Surname + ', ' + PN.GivenName AS Fullname FROM tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID WHERE IR.Del=0 AND PN.Del=0 "

        Dim prmArray() As OleDbParameter

        If stCriteria = "" Then
            ReDim prmArray(0)
            prmArray(0) = New OleDbParameter("@Fullname1", stSearch1)
            strSQL &= "AND PN.Fullname LIKE '%' + @Fullname1  + '%'"
        Else
            ReDim prmArray(1)
            prmArray(0) = New OleDbParameter("@Fullname1", stSearch1)
            prmArray(1) = New OleDbParameter("@Fullname2", stSearch2)

            strSQL &= "AND (PN.Fullname LIKE '%' + @Fullname1  + '%' "
            ' LogicalOperator runs before the Try, so an ArgumentException for a bad criterion
            ' reaches the caller instead of being logged. For example, stCriteria "or not"
            ' produces "... LIKE @Fullname1 OR NOT PN.Fullname LIKE @Fullname2".
            strSQL &= LogicalOperator(stCriteria) & " PN.Fullname LIKE '%' + @Fullname2  + '%')"
        End If

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, prmArray)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
    End Function
    ''' <summary>
    ''' Accepts one keyword from the list, optionally followed by NOT, and returns it in upper case
    ''' with single spaces. Because the text is pasted into SQL, anything else is rejected.
    ''' </summary>
    Private Shared Function LogicalOperator(ByVal stCriteria As String) As String
        ' An empty separator array makes Split break on whitespace, and RemoveEmptyEntries drops
        ' runs of spaces, so "  and   not " becomes {"AND", "NOT"}.
        Dim words As String() = stCriteria.Trim().ToUpperInvariant().Split(New Char() {}, StringSplitOptions.RemoveEmptyEntries)
        Dim operators As String() = {"AND", "OR", "XOR", "EQV", "IMP"}
        ' This rejects "NOT" alone, "OR AND", and three or more words.
        If words.Length >= 1 AndAlso words.Length <= 2 AndAlso Array.IndexOf(operators, words(0)) >= 0 AndAlso (words.Length = 1 OrElse words(1) = "NOT") Then
            Return String.Join(" ", words)
        End If
        Throw New ArgumentException("Unsupported search criterion.", "stCriteria")
    End Function
    ''' <summary>
    ''' Checks whether another live name row has exactly this given name and surname. Individual
    ''' records are not joined, so only the name row's own Del flag is considered. A caller checking
    ''' a name that does not exist yet can pass an ID no row has, so that any match counts.
    ''' </summary>
    Public Shared Function sel(ByVal PersonalNameID As Integer, ByVal GivenName As String, ByVal Surname As String) As Boolean
        Dim dt As OleDbDataReader
        strSQL = "SELECT PersonalNameID, Surname, GivenName FROM tbl_PersonalName WHERE Del=0 AND GivenName = @GivenName AND Surname = @Surname "

        Dim prmArray(1) As OleDbParameter
        prmArray(0) = New OleDbParameter("@GivenName", GivenName)
        prmArray(1) = New OleDbParameter("@Surname", Surname)
        Try
            dt = OleDbProvider.ExecuteOleDbDataReader(strSQL, prmArray)
            ' Every matching row is compared. True means some row belongs to a different
            ' name, so a name is not a duplicate of itself.
            While dt.Read
                If dt("PersonalNameID") <> PersonalNameID Then Return True
            End While
            Return False
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        Finally
            If Not dt Is Nothing Then
                dt.Close()
                dt = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Lists every live name of a live individual that matches exactly, each labelled with its
    ''' individual ID. For example, ID 42 with Fullname "Anna /Berg/" shows as "(42)  Anna /Berg/".
    ''' </summary>
    Public Shared Function duplicate_sel(ByVal GivenName As String, ByVal Surname As String) As DataSet
        strSQL = "SELECT PN.PersonalNameID, PN.IndividualRecordID, '(' + cstr(PN.IndividualRecordID) + ')  ' + PN.Fullname as Fullname FROM tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID WHERE IR.Del=0 AND PN.Del=0 AND Surname = @Surname AND GivenName = @GivenName "

        Dim prmArray(1) As OleDbParameter
        ' Surname is bound first here because its placeholder comes first in the WHERE clause.
        prmArray(0) = New OleDbParameter("@Surname", Surname)
        prmArray(1) = New OleDbParameter("@GivenName", GivenName)
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, prmArray)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Returns the default names, as "Given Surname", of all individuals linked to the family
    ''' through live spouse links, regardless of link Description.
    ''' </summary>
    Public Shared Function Parents_sel(ByVal FamilyRecordID As Integer) As DataSet
        strSQL = "SELECT IR.IndividualRecordID, PN.GivenName + ' ' + PN.Surname AS Name FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID WHERE IR.del=0 AND PN.Del=0 AND FR.Del=0 AND STFL.Del=0 AND PN.isDefault=True AND FR.FamilyRecordID=" & FamilyRecordID

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
    End Function

    ''' <summary>
    ''' True as soon as one live name row matches exactly. Unlike the Boolean sel overload, there is
    ''' no ID to exclude, so a name always finds itself once it has been stored.
    ''' </summary>
    Public Shared Function found(ByVal GivenName As String, ByVal Surname As String) As Boolean
        Dim dt As OleDbDataReader
        strSQL = " SELECT PersonalNameID FROM tbl_PersonalName WHERE Del = 0 AND GivenName = @GivenName AND Surname = @Surname "

        Dim prmArray(1) As OleDbParameter

        prmArray(0) = New OleDbParameter("@GivenName", GivenName)
        prmArray(1) = New OleDbParameter("@Surname", Surname)
        Try
            Dim boFound As Boolean = False
            dt = OleDbProvider.ExecuteOleDbDataReader(strSQL, prmArray)
            If dt.Read Then
                boFound = True
            End If
            Return boFound
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        Finally
            If Not dt Is Nothing Then
                dt.Close()
                dt = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Lists one individual's live names with the chosen default flag; the default False returns
    ''' the alternate names. The Boolean is concatenated as its text, True or False, and the SQL
    ''' reads that text as a literal.
    ''' </summary>
    Public Shared Function AlternateName_Sel(ByVal IndividualRecordID As Integer, Optional ByVal boDefault As Boolean = False) As DataSet
        strSQL = " SELECT PersonalNameID, Fullname, Surname,GivenName,Nickname,NamePrefix,NameSuffix,SurnamePrefix " & _
                 " FROM tbl_PersonalName WHERE Del=0 AND IndividualRecordID=" & IndividualRecordID & " AND isDefault=" & boDefault
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
    End Function

    ''' <summary>
    ''' Lists every name row joined to its individual, with no Del filter on either table, so
    ''' soft-deleted rows are included.
    ''' </summary>
    Public Shared Function Names() As DataSet
        strSQL = "SELECT PN.PersonalNameID, IR.IndividualRecordID, PN.GivenName, PN.Surname, PN.isDefault " & _
        "FROM tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID"

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
    End Function

    ''' <summary>
    ''' Counts the individual's live name rows. The local strSQL shadows the shared field, which
    ''' stays unchanged. A logged failure returns 0, which add then treats as no existing names.
    ''' </summary>
    Public Shared Function countPersonalName(ByVal IndividualRecordID As Integer) As Integer
        Dim strSQL As String = " Select count(*) as recCount from tbl_PersonalName WHERE Del=0 AND IndividualRecordID=" & IndividualRecordID
        Try
            Return OleDbProvider.ExecuteOleDbScalar(strSQL)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' The order matters: clearing all of the individual's flags first and then setting one leaves
    ''' exactly one default. Reversing the two steps would clear the chosen name too. Nothing is
    ''' caught here, so database errors reach the caller.
    ''' </summary>
    Public Shared Function setDefaultName(ByVal IndividualRecordID As Integer, ByVal PersonalNameID As Integer)

        'make default status to zero for all names
        strSQL = " Update tbl_PersonalName set isDefault = 0 WHERE IndividualRecordID = " & IndividualRecordID
        OleDbProvider.ExecuteOleDbCommand(strSQL)

        'then set default status to TRUE for the PersonalName ID parameter
        strSQL = " Update tbl_PersonalName set isDefault = 1 WHERE PersonalNameID = " & PersonalNameID
        OleDbProvider.ExecuteOleDbCommand(strSQL)
    End Function

    Public Shared Function SwapName(ByVal PersonalNameID As Integer)
        ' The new Fullname is built from the original Surname and GivenName. When the engine
        ' evaluates the right-hand sides against the pre-update row, this gives the "Given
        ' /Surname/" form for the swapped values.
        strSQL = "UPDATE tbl_PersonalName SET GivenName = Surname, Surname = GivenName, Fullname = Surname & ' /' & GivenName & '/' WHERE PersonalNameID = " & PersonalNameID
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch Ex As Exception
            ErrorLog.Log(Ex)
        End Try
    End Function
End Class
End Namespace

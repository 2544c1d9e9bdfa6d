' Reads and writes tbl_ChildToFamilyLink, which ties an individual record to a family record with
' a linkage type and a line number. Every method builds its SQL in the one shared strSQL field and
' runs it through OleDbProvider. On any exception it logs through ErrorLog.Log and, instead of
' throwing, returns its type's default (0 or Nothing) or simply has no effect. Links are not
' removed here: the disconnect methods set del=1, and most reads filter on Del=0. AddChild ties
' the pieces together: it asks GetChildLineNo for the highest live line number, inserts with add,
' then updates the individual's connection flag.
Imports System.Data.OleDb
Namespace businessDB
Public Class tblChildToFamilyLink
    ''' <summary>
    ''' Overwritten at the start of every method, so it only holds the most recent statement; no
    ''' method reads a value left by another.
    ''' </summary>
    Private Shared strSQL As String
    ''' <summary>
    ''' Returns whatever ExecuteOleDbCommand reports for the insert, or 0 when an exception is
    ''' logged; AddChild treats a nonzero result as success.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblChildToFamilyLink) As Integer
        strSQL = "INSERT INTO tbl_ChildToFamilyLink(LinkageType, IndividualRecordID, FamilyRecordIDRef, LineNo, FamilyRecordID) "
        strSQL = strSQL & "VALUES(@LinkageType, @IndividualRecordID, @FamilyRecordIDRef, @LineNo, @FamilyRecordID)"
        Try
            ' OleDb binds parameters by position, not by name, so the array order must match the
            ' order of the placeholders in the VALUES list above.
            Dim params(4) As OleDbParameter
            params(0) = New OleDbParameter("@LinkageType", e.LinkageType)
            params(1) = New OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
            params(2) = New OleDbParameter("@FamilyRecordIDRef", e.FamilyRecordIDRef)
            params(3) = New OleDbParameter("@LineNo", e.LineNo)
            params(4) = New OleDbParameter("@FamilyRecordID", e.FamilyRecordID)
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Sub editLink(ByVal FamilyRecordID As Integer, ByVal IndividualRecordID As Integer, ByVal stLinkageType As String)
        ' Single quotes in the linkage type are doubled so the value stays inside its SQL literal,
        ' e.g. O'Neil becomes 'O''Neil'. There is no Del filter, so soft-deleted links for the
        ' pair are updated too.
        strSQL = "UPDATE tbl_ChildToFamilyLink SET LinkageType = '" & Replace(stLinkageType, "'", "''") & "' WHERE IndividualRecordID=" & IndividualRecordID & " AND FamilyRecordID=" & FamilyRecordID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    ''' <summary>
    ''' REMOVE CHILD FROM FAMILY RECORD
    ''' </summary>
    Public Shared Sub disconnect(ByVal IndividualRecordID As Integer)
        ' Soft-deletes every link the individual has, across all families; the two-argument
        ' overload limits this to one family.
        strSQL = "UPDATE tbl_ChildToFamilyLink SET del=1 WHERE IndividualRecordID=" & IndividualRecordID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' REMOVE CHILD FROM FAMILY RECORD
    ''' </summary>
    Public Shared Sub disconnect(ByVal IndividualRecordID As Integer, ByVal FamilyRecordID As Integer)
        strSQL = "UPDATE tbl_ChildToFamilyLink SET del=1 WHERE IndividualRecordID=" & IndividualRecordID & " AND FamilyRecordID=" & FamilyRecordID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Sub SingleParentDisconnect(ByVal iFamilyRecordID As Integer)
        ' Soft-deletes every child link of the family at once, whichever individuals they belong
        ' to.
        strSQL = "UPDATE tbl_ChildToFamilyLink SET del=1 WHERE FamilyRecordID=" & iFamilyRecordID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Function sel(ByVal ChildToFamilyLinkID As Integer) As businessInfo.tblChildToFamilyLink
        strSQL = "SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0 AND ChildToFamilyLinkID=" & ChildToFamilyLinkID
        Dim oDataReader As OleDbDataReader
        Try
            Dim o As New businessInfo.tblChildToFamilyLink
            oDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' With no live row the caller gets a new object with default fields rather than
            ' Nothing; LineNo and FamilyRecordIDRef are never filled in here.
            If oDataReader.Read Then
                o.LinkageType = oDataReader.Item("LinkageType")
                o.IndividualRecordID = oDataReader.Item("IndividualRecordID")
                o.FamilyRecordID = oDataReader.Item("FamilyRecordID")
            End If
            Return o
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If oDataReader IsNot Nothing Then oDataReader.Close()
        End Try
    End Function

    Public Shared Function FindChild(ByVal iFamilyRecordID As Integer) As Integer
        strSQL = "SELECT IndividualRecordID FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & iFamilyRecordID
        Dim oDataReader As OleDbDataReader
        Try
            Dim i As Integer = 0
            oDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' Only the first matching row is read, so for a family with several children this
            ' returns one of them, and 0 when there is none.
            If oDataReader.Read Then
                i = oDataReader.Item("IndividualRecordID")
            End If
            Return i
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            oDataReader.Close()
        End Try
    End Function

    Public Shared Function FindChildLinkType(ByVal iFamilyRecordID As Integer) As String
        strSQL = "SELECT LinkageType FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & iFamilyRecordID
        Dim oDataReader As OleDbDataReader
        Try
            Dim s As String
            oDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' When no live link exists, s stays Nothing, and that is what the caller receives.
            If oDataReader.Read Then
                s = oDataReader.Item("LinkageType")
            End If
            Return s
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            oDataReader.Close()
        End Try
    End Function
    Public Shared Function GetLinkType(ByVal iIndividualRecordID As Integer, ByVal stLinkType As String, Optional ByVal iFamilyRecordID As Integer = 0) As String
        ' Works as an existence test: the result is either stLinkType itself or Nothing. Example:
        ' individual 7 has a live Birth link only in family 3; GetLinkType(7, "Birth") returns
        ' "Birth", while GetLinkType(7, "Birth", 3) excludes family 3 and returns Nothing.
        strSQL = "SELECT LinkageType FROM tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & iIndividualRecordID & " AND LinkageType='" & Replace(stLinkType, "'", "''") & "'"
        ' 0 is the value that means no family is excluded.
        If iFamilyRecordID <> 0 Then
            strSQL += " AND FamilyRecordID <>" & iFamilyRecordID
        End If
        Dim oDataReader As OleDbDataReader
        Try
            Dim s As String
            oDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If oDataReader.Read Then
                s = oDataReader.Item("LinkageType")
            End If
            Return s
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            oDataReader.Close()
        End Try
    End Function

    Public Shared Function connected(ByVal IndividualRecordID As Integer) As Integer
        strSQL = "SELECT IndividualRecordID FROM tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & IndividualRecordID
        Dim oDataReader As OleDbDataReader
        Try
            oDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            Dim st As Integer = 0
            ' Returns the ID that was passed in when any live link exists, otherwise 0, so callers
            ' compare the result with 0.
            If oDataReader.Read Then
                st = oDataReader.Item("IndividualRecordID")
            End If
            Return st
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            oDataReader.Close()
        End Try
    End Function

    Public Shared Function ChildToFamily_Sel(ByVal FamilyRecordID As Integer) As DataSet
        ' Only the default name (isDefault=True) is joined, and every table involved must be
        ' undeleted, so a child whose family, record or default name is soft-deleted drops out of
        ' the list.
        strSQL = "SELECT IR.IndividualRecordID, LineNo, PN.GivenName + ' ' + PN.Surname AS Name " & _
            "FROM tbl_FamilyRecords AS FR INNER JOIN ((tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN tbl_ChildToFamilyLink AS CTFL ON IR.IndividualRecordID=CTFL.IndividualRecordID) ON FR.FamilyRecordID=CTFL.FamilyRecordID " & _
            "WHERE FR.Del=0 AND IR.Del=0 AND PN.Del=0 AND CTFL.Del=0 AND PN.isDefault=True AND FR.FamilyRecordID=" & FamilyRecordID

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Function ChildToFamily_Sel(ByVal FamilyRecordID As Integer, ByVal IndividualRecordID As Integer, Optional ByVal boSiblings As Boolean = False) As DataSet
        ' False returns just that child's row in the family; True returns every other child of the
        ' family, that is, the individual's siblings through this family.
        If boSiblings = False Then
            strSQL = "SELECT IR.IndividualRecordID, LineNo, PN.Fullname, PN.GivenName + ' ' + PN.Surname AS Name " & _
                "FROM tbl_FamilyRecords AS FR INNER JOIN ((tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN tbl_ChildToFamilyLink AS CTFL ON IR.IndividualRecordID=CTFL.IndividualRecordID) ON FR.FamilyRecordID=CTFL.FamilyRecordID " & _
                "WHERE FR.Del=0 AND IR.Del=0 AND PN.Del=0 AND CTFL.Del=0 AND PN.isDefault=True AND FR.FamilyRecordID=" & FamilyRecordID & _
                " AND CTFL.IndividualRecordID=" & IndividualRecordID
        Else
            strSQL = "SELECT IR.IndividualRecordID, LineNo, PN.Fullname, PN.GivenName + ' ' + PN.Surname AS Name " & _
                "FROM tbl_FamilyRecords AS FR INNER JOIN ((tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN tbl_ChildToFamilyLink AS CTFL ON IR.IndividualRecordID=CTFL.IndividualRecordID) ON FR.FamilyRecordID=CTFL.FamilyRecordID " & _
                "WHERE FR.Del=0 AND IR.Del=0 AND PN.Del=0 AND CTFL.Del=0 AND PN.isDefault=True AND FR.FamilyRecordID=" & FamilyRecordID & _
                " AND CTFL.IndividualRecordID<>" & IndividualRecordID
        End If
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Function FamilyRecordID_Sel(ByVal IndividualRecordID As Integer, Optional ByVal boDefault As Boolean = False) As DataSet
        If boDefault = False Then
            strSQL = "SELECT FamilyRecordID FROM tbl_ChildToFamilyLink WHERE Del=0 AND IndividualRecordID=" & _
                     IndividualRecordID
        Else
            ' The default branch also requires the family record itself to be live and the link to
            ' carry isFamilyDefault=True; the plain branch checks only the link.
            strSQL = "SELECT CTFL.FamilyRecordID FROM tbl_FamilyRecords AS FR INNER JOIN tbl_ChildToFamilyLink AS CTFL ON FR.FamilyRecordID=CTFL.FamilyRecordID WHERE CTFL.Del=0 AND FR.Del=0 AND CTFL.isFamilyDefault=True AND IndividualRecordID=" & _
                     IndividualRecordID
        End If
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Function ChildCount(ByVal FamilyRecordID As Integer) As Integer
        ' Counts live link rows, so a child linked twice to the same family counts twice.
        strSQL = "SELECT count(FamilyRecordID) As ChildCount FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & FamilyRecordID
        Dim oDataReader As OleDbDataReader
        Try
            oDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            Dim st As Integer = 0
            If oDataReader.Read Then
                st = oDataReader.Item("ChildCount")
            End If
            Return st
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            oDataReader.Close()
        End Try
    End Function

    Public Shared Function GetChild(ByVal IndividualID As Integer, _
                                    Optional ByVal isNameDefault As Boolean = False, _
                                    Optional ByVal boSiblings As Boolean = False, _
                                    Optional ByVal FamilyID As Integer = 0 _
                                    ) As DataSet

        If boSiblings = False Then
            ' Without siblings, SpFam matches families where IndividualID is a spouse, so the rows
            ' list the children of each of that person's families, with the parent's and child's
            ' line numbers and the child's birth date.
            strSQL = "SELECT DISTINCT SpFam.IndividualRecordID, SpFam.LineNo AS ParentLineNo, " & _
            "ChildFam.FamilyRecordID,  ChildFam.IndividualRecordID AS ChildID, " & _
            "ChildFam.LineNo AS ChildLineNo, PN.GivenName+' '+PN.Surname AS Name, " & _
            " tbl_IndividualRecords.BIRTDATE " & _
            "FROM (tbl_PersonalName AS PN " & _
            "INNER JOIN (tbl_ChildToFamilyLink AS ChildFam " & _
            "INNER JOIN tbl_SpouseToFamilyLink AS SpFam ON ChildFam.FamilyRecordID = SpFam.FamilyRecordID) " & _
            "ON  PN.IndividualRecordID = ChildFam.IndividualRecordID) " & _
            "INNER JOIN tbl_IndividualRecords ON PN.IndividualRecordID  = " & _
            "tbl_IndividualRecords.IndividualRecordID " & _
            "WHERE PN.Del=0 AND ChildFam.Del=0 AND SpFam.Del=0 AND  SpFam.IndividualRecordID = " & IndividualID
        Else
            ' Sibling mode uses FamilyID rather than the spouse's identity and returns every other
            ' child of that family; the join to SpFam still drops families that have no live
            ' spouse link.
            strSQL = "SELECT DISTINCT ChildFam.IndividualRecordID AS ChildID, ChildFam.LineNo, PN.GivenName + ' ' + PN.Surname as Name ,ChildFam.FamilyRecordID " & _
            "FROM tbl_PersonalName AS PN INNER JOIN (tbl_ChildToFamilyLink AS ChildFam " & _
            "INNER JOIN tbl_SpouseToFamilyLink AS SpFam ON ChildFam.FamilyRecordID = SpFam.FamilyRecordID) " & _
            "ON PN.IndividualRecordID = ChildFam.IndividualRecordID " & _
            "WHERE PN.isDefault=True and  PN.Del=0 AND ChildFam.Del=0 AND SpFam.Del=0 AND ChildFam.FamilyRecordID=" & FamilyID & _
            " and ChildFam.IndividualRecordID <> " & IndividualID
        End If

        ' The sibling query already filters on isDefault, so this flag only changes the
        ' non-sibling query. Without it, a child with several live names appears once per name,
        ' because Name is part of the DISTINCT row.
        If isNameDefault = True Then
            strSQL = strSQL & " and PN.isDefault=True"
        End If

        ' Appended last because ORDER BY must follow every WHERE condition added above.
        strSQL = strSQL & " Order by ChildFam.LineNo ASC"
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Sub AddChild(ByVal iID As Integer, ByVal iFamRecID As Integer, Optional ByVal stLinkType As String = "Birth")
        Dim oChildToFamily As New businessInfo.tblChildToFamilyLink
        oChildToFamily.IndividualRecordID = iID
        oChildToFamily.FamilyRecordID = iFamRecID
        oChildToFamily.LinkageType = stLinkType
        oChildToFamily.LineNo = GetChildLineNo(iFamRecID) + 1
        ' add logs its exceptions instead of throwing them and returns 0, so check the result.
        If tblChildToFamilyLink.add(oChildToFamily) <> 0 Then
            ' The individual is marked as connected only after the link row has been written.
            businessDB.tblIndividualRecords.updateConnection(iID, True)
        End If
    End Sub

    Public Shared Function GetChildLineNo(ByVal iFamilyRecordID As Integer) As Integer
        ' MAX over no rows yields a single NULL row rather than no row, hence the IsDBNull check
        ' below.
        strSQL = " SELECT MAX(LineNo) AS MaxLineNo FROM tbl_ChildToFamilyLink WHERE Del=0 AND FamilyRecordID=" & iFamilyRecordID
        Dim oDataReader As OleDbDataReader
        Dim iMax As Integer
        Dim sMax As Short = 0
        Try

            oDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If oDataReader.Read Then
                ' IIf evaluates both branches before choosing, which is harmless here because
                ' reading the column twice has no side effect. The value must fit in a Short; a
                ' larger maximum throws, is logged, and the function returns 0.
                sMax = IIf(IsDBNull(oDataReader.Item("MaxLineNo")), 0, oDataReader.Item("MaxLineNo"))
            End If
            iMax = sMax
            Return iMax
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            If oDataReader IsNot Nothing Then oDataReader.Close()
        End Try
    End Function
    ''' <summary>
    ''' EXPORT - GET FAMILY RECORD LINK
    ''' </summary>
    Public Shared Function ChildToFamilyLink_Sel() As DataSet
        ' Spans all families and is ordered only by line number, so links of different families
        ' interleave.
        strSQL = " SELECT IndividualRecordID, FamilyRecordID, [lineno] FROM tbl_ChildToFamilyLink WHERE Del = 0 ORDER BY [lineno] "
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Function GetBro_SisID() As DataSet
        ' There is no Del filter, so soft-deleted links are returned too.
        strSQL = "Select IndividualRecordID,FamilyRecordID,LineNo FROM tbl_ChildtoFamilyLink"
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
End Class
End Namespace

' Reads and writes family rows in tbl_FamilyRecords, and also sets default flags in
' tbl_ChildToFamilyLink and reads tbl_SpouseToFamilyLink, all through the shared OleDbProvider
' helper. Every method is Shared and writes its statement into the one shared strSQL field just
' before running it, so that field carries nothing from one call to the next. Deletion is soft:
' delete sets Del to 1, and every select here filters on Del=0, so removed families drop out of
' reads. Most methods catch exceptions, pass them to ErrorLog.Log and fall through, so a failed
' query hands the caller Nothing or 0 instead of throwing.
Imports System.Data.OleDb

Imports EvvoLin.businessInfo


Namespace businessDB
''' <summary>
''' Holds only Shared members and is never instantiated here; each method is one self-contained
''' database round trip.
''' </summary>
Public Class tblFamilyRecords
#Region "-Variable Declaration-"
    ''' <summary>
    ''' Scratch buffer for the SQL text, shared by every method of the class; each method assigns it
    ''' fresh before appending to it.
    ''' </summary>
    Shared strSQL As String
#End Region


#Region "-Add-"
    ''' <summary>
    ''' Concatenating a Boolean inserts its text, so the default call runs "INSERT INTO
    ''' tbl_FamilyRecords(Del) VALUES(False)" and leaves every other column unset. The result is
    ''' whatever integer ExecuteAddOleDbCommand returns, or 0 when the call throws and is logged.
    ''' </summary>
    Public Shared Function add(Optional ByVal isDelete As Boolean = False) As Integer
        Try
            Return OleDbProvider.ExecuteAddOleDbCommand("INSERT INTO tbl_FamilyRecords(Del) VALUES(" & isDelete & ")", True)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a family holding only a husband and a wife ID; date and address columns are filled
    ''' later by update_Event.
    ''' </summary>
    Public Shared Function addfam(ByVal e As businessInfo.tblFamilyRecords) As Integer
        strSQL = "INSERT INTO tbl_FamilyRecords(HUSBID, WIFEID) "
        strSQL &= "VALUES(@HUSBID, @WIFEID)"
        Try
            ' OleDb binds parameters by position, so the array order must match the order of the
            ' placeholders in the VALUES list.
            Dim params(1) As OleDbParameter
            params(0) = New OleDbParameter("@HUSBID", e.HUSBID)
            params(1) = New OleDbParameter("@WIFEID", e.WIFEID)

            Return OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
#End Region

#Region "-Update-"
    ''' <summary>
    ''' Works on the child-to-family links, not on tbl_FamilyRecords. For example,
    ''' updateDefault(True, 5) runs "UPDATE tbl_ChildToFamilyLink SET isFamilyDefault=True WHERE
    ''' Del=0 AND FamilyRecordID=5".
    ''' </summary>
    Public Shared Sub updateDefault(ByVal boIsDefault As Boolean, Optional ByVal FamilyRecordID As Integer = 0, Optional ByVal IndividualRecordID As Integer = 0)
        strSQL = "UPDATE tbl_ChildToFamilyLink SET isFamilyDefault=" & boIsDefault & " WHERE Del=0"

        ' A zero argument adds no filter on that column, so calling with both IDs left at 0
        ' updates every link that is not deleted.
        If FamilyRecordID <> 0 Then
            strSQL &= " AND FamilyRecordID=" & FamilyRecordID
        End If

        If IndividualRecordID <> 0 Then
            strSQL &= " AND IndividualRecordID=" & IndividualRecordID
        End If

        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
#End Region

#Region "-Delete-"
    ''' <summary>
    ''' Only flags the row; the row stays in the table, and the Del=0 filters in the selects below
    ''' hide it.
    ''' </summary>
    Public Shared Sub delete(ByVal FamilyRecordID As Integer)
        strSQL = "UPDATE tbl_FamilyRecords SET del=1 WHERE FamilyRecordID=" & FamilyRecordID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
#End Region

#Region "-Select-"
    ''' <summary>
    ''' Matches the individual only as WIFEID, so a person stored as HUSBID gets an empty result.
    ''' The function has no declared type and returns the DataSet as Object.
    ''' </summary>
    Public Shared Function SelFamiID(ByVal id As Integer)
        Try
            strSQL = "SELECT FamilyRecordId from tbl_FamilyRecords WHERE del= 0 And WIFEID=" & id

            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' True reads the family rows with their date columns. False reads the spouse link table
    ''' instead, sorted by LineNo.
    ''' </summary>
    Public Shared Function Familysel(Optional ByVal fromFamilyRecordTable As Boolean = True) As DataSet
        Try
            If fromFamilyRecordTable Then
                strSQL = "Select FamilyRecordID, HUSBID, WIFEID, MARRDATE, LVINDATE, " & _
                                "FRNDDATE, OTRMDATE, UNKMDATE, REGPDATE, CANCDATE, " & _
                                "ONPDDATE, DIVDATE, SEPDDATE, " & _
                                "OTRDDATE, UNKDDATE, ENDDATE from tbl_FamilyRecords WHERE Del = 0 "
            Else
                strSQL = "SELECT IndividualRecordID, FamilyRecordID, Description, LineNo " & _
                        "FROM tbl_SpouseToFamilyLink where del=0 order by lineno "
            End If

            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Deleted families are not counted. The result is a one-row DataSet whose CountNum column
    ''' holds the number.
    ''' </summary>
    Public Shared Function CountFamily() As DataSet 'get total number of families
        Try
            strSQL = "Select Count(FamilyRecordID) as CountNum from tbl_FamilyRecords Where Del=0"
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' A family appears only when at least one of MARRDATE or MARRADDR holds text, so families
    ''' whose marriage fields were blanked by update_Event are left out.
    ''' </summary>
    Public Shared Function MarriageDetails() As DataSet 'get details of marriage from family record
        Try
            strSQL = "Select FamilyRecordID, MARRDATE, MARRADDR " & _
                    "from tbl_FamilyRecords WHERE Del = 0 AND (len(MARRDATE) > 0 or len(MARRADDR) > 0) "
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Any stTag other than "HUSB" writes WifeID. Unlike its neighbours this method has no Try
    ''' block, so database errors reach the caller. It does not filter on Del.
    ''' </summary>
    Public Shared Sub UpdateFamily(ByVal iFamilyRecordID As Integer, ByVal iID As Integer, ByVal stTag As String)

        strSQL = "UPDATE tbl_FamilyRecords SET "

        If stTag = "HUSB" Then
            strSQL &= " HusbID=" & iID
        Else
            strSQL &= " WifeID=" & iID
        End If

        strSQL &= " WHERE FamilyRecordID=" & iFamilyRecordID

        OleDbProvider.ExecuteOleDbCommand(strSQL)
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the string, so "12" and "12abc" both look up individual 12,
    ''' and text with no leading digits looks up 0.
    ''' </summary>
    Public Shared Function GetParent(ByVal IndividualID As String, Optional ByVal isNameDefault As Boolean = False, Optional ByVal isParentDefault As Boolean = False) As DataSet
        ' The joins are all INNER, so a family whose husband or wife has no tbl_PersonalName row
        ' is not returned. A parent with several name rows multiplies the output: two names for
        ' the husband and one for the wife give two rows per link.
        strSQL = "SELECT CTFL.IndividualRecordID, FR.FamilyRecordID, CTFL.LinkageType, " & _
                    "FR.HUSBID, PN.GivenName+' '+PN.Surname AS HName, FR.WIFEID, PN1.GivenName+' '+PN1.Surname AS WName " & _
                    "FROM tbl_PersonalName AS PN1 " & _
                        "INNER JOIN (tbl_PersonalName AS PN " & _
                            "INNER JOIN (tbl_FamilyRecords AS FR " & _
                                "INNER JOIN tbl_ChildToFamilyLink AS CTFL " & _
                            "ON FR.FamilyRecordID = CTFL.FamilyRecordID) " & _
                            "ON PN.IndividualRecordID = FR.HUSBID) " & _
                        "ON PN1.IndividualRecordID = FR.WIFEID " & _
                    "WHERE FR.Del=0 AND CTFL.Del=0 AND CTFL.IndividualRecordID=" & Val(IndividualID)

        ' Keeps only the name rows flagged isDefault, which cuts the output to one row per family
        ' link.
        If isNameDefault Then
            strSQL &= " AND PN.isDefault=True AND PN1.isDefault=True"
        End If

        ' Keeps only the link that updateDefault marked as the default family.
        If isParentDefault Then
            strSQL &= " AND CTFL.isFamilyDefault=True"
        End If

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Counts children per undeleted family. Link rows are filtered on Del=0 inside the subquery,
    ''' not in the outer WHERE, so the LEFT JOIN still keeps families with no live links, and those
    ''' report a count of 0 instead of disappearing.
    ''' </summary>
    Public Shared Function ChildrenPerMarriage() As DataSet

        strSQL = "SELECT tbl_FamilyRecords.FamilyRecordID, Count(tbl_ChildToFamilyLink.ChildToFamilyLinkID) AS CountOfChildToFamily " & _
                " FROM tbl_FamilyRecords LEFT JOIN (SELECT ChildToFamilyLinkID, FamilyRecordID FROM tbl_ChildToFamilyLink WHERE Del=0) AS tbl_ChildToFamilyLink ON tbl_FamilyRecords.FamilyRecordID = tbl_ChildToFamilyLink.FamilyRecordID " & _
                " WHERE tbl_FamilyRecords.Del=0 " & _
                " GROUP BY tbl_FamilyRecords.FamilyRecordID "

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
#End Region

#Region "Update Event"
    ''' <summary>
    ''' Stores one family event's details ID, date and place in the columns named after its tag. id
    ''' selects the family row.
    ''' </summary>
    Public Shared Sub update_Event(ByVal id As Integer, _
                                   ByVal EventDetailsID As Integer, _
                                   ByVal _Tags As String, _
                                       ByVal EventDate As String, _
                                       ByVal EventPlace As String, _
                                       ByVal EventDesc As String)
        ' A tag outside this list, including one with padding or different case, makes the method
        ' do nothing.
        If _Tags = Tags.ANUL.ToString OrElse _
            _Tags = Tags.CENS.ToString OrElse _
            _Tags = Tags.DIV.ToString OrElse _
            _Tags = Tags.ENGA.ToString OrElse _
            _Tags = Tags.MARR.ToString OrElse _
           _Tags = Tags.MARB.ToString OrElse _
            _Tags = Tags.MARC.ToString OrElse _
            _Tags = Tags.MARL.ToString OrElse _
            _Tags = Tags.MARS.ToString OrElse _
            _Tags = Tags.DIVF.ToString OrElse _
            _Tags = Tags.LVIN.ToString OrElse _
            _Tags = Tags.FRND.ToString OrElse _
            _Tags = Tags.OTRM.ToString OrElse _
            _Tags = Tags.UNKM.ToString OrElse _
            _Tags = Tags.REGP.ToString OrElse _
            _Tags = Tags.CANC.ToString OrElse _
            _Tags = Tags.ONPD.ToString OrElse _
            _Tags = Tags.SEPD.ToString OrElse _
            _Tags = Tags.OTRD.ToString OrElse _
            _Tags = Tags.UNKD.ToString OrElse _
            _Tags = Tags.ENDD.ToString Then

            'For MARR events, save any available place and date in marriage details
            'Blank every other events tags
            If _Tags = Tags.MARR.ToString OrElse _
               (_Tags = Tags.LVIN.ToString OrElse _
               _Tags = Tags.FRND.ToString OrElse _
               _Tags = Tags.OTRM.ToString OrElse _
               _Tags = Tags.UNKM.ToString OrElse _
               _Tags = Tags.REGP.ToString) Then

                ' The marriage-type tags share one slot. All six marriage-type date and address
                ' pairs are blanked first, so after the write below only the newest of these
                ' events keeps a date and place. The ID columns are not cleared.
                strSQL = " Update tbl_FamilyRecords " & _
                                "Set " & _
                                " MARRDATE = '', " & _
                                "MARRADDR = '', " & _
                                " " & _
                                "LVINDATE = '', " & _
                                "LVINADDR = '', " & _
                                " " & _
                                "FRNDDATE = '', " & _
                                "FRNDADDR = '', " & _
                                " " & _
                                "OTRMDATE = '', " & _
                                "OTRMADDR = '', " & _
                                " " & _
                                "UNKMDATE = '', " & _
                                "UNKMADDR = '', " & _
                                " " & _
                                "REGPDATE = '', " & _
                                "REGPADDR = ''" & _
                                " " & _
                                "WHERE FamilyRecordID = " & id
                OleDbProvider.ExecuteOleDbCommand(strSQL)

            ElseIf _Tags = Tags.CANC.ToString OrElse _
               _Tags = Tags.ONPD.ToString OrElse _
               (_Tags = Tags.DIV.ToString OrElse _
               _Tags = Tags.SEPD.ToString OrElse _
               _Tags = Tags.OTRD.ToString OrElse _
               _Tags = Tags.UNKD.ToString OrElse _
               _Tags = Tags.ENDD.ToString) Then

                ' The ending-type tags work the same way: all seven ending date and address pairs
                ' are cleared before the tag's own columns are written. ANUL, CENS, ENGA, MARB,
                ' MARC, MARL, MARS and DIVF skip both clearing steps.
                strSQL = " Update tbl_FamilyRecords " & _
                             "Set " & _
                             " CANCDATE = '', " & _
                             "CANCADDR = '', " & _
                             " " & _
                             "ONPDDATE = '', " & _
                             "ONPDADDR = '', " & _
                             " " & _
                             "DIVDATE = '', " & _
                             "DIVADDR = '', " & _
                             " " & _
                               "SEPDDATE = '', " & _
                               "SEPDADDR = '', " & _
                               " " & _
                               "OTRDDATE = '', " & _
                               "OTRDADDR = '', " & _
                               " " & _
                               "ENDDATE = '', " & _
                               "ENDADDR = '', " & _
                               " " & _
                              "UNKDDATE = '', " & _
                               "UNKDADDR = '' " & _
                             "WHERE FamilyRecordID = " & id
                OleDbProvider.ExecuteOleDbCommand(strSQL)
            End If

            ' Column names come from the tag, so DIV writes DIVID, DIVDATE and DIVADDR. Only tags
            ' equal to a listed enum name reach this point. The tag is compared untrimmed above,
            ' so padded text never gets here. ENDD uses the END column prefix.
            Dim stPrefix As String = _Tags.Trim
            If _Tags = Tags.ENDD.ToString Then stPrefix = "END"
            ' For tag "DIV" and id 7 this builds "Set DIVID=@EventDetailsID, DIVDATE=@EventDate,
            ' DIVADDR=@EventPlace WHERE FamilyRecordID = 7".
            strSQL = " Update tbl_FamilyRecords " & _
                        "Set " & _
                        stPrefix & "ID=@EventDetailsID, " & _
                        stPrefix & "DATE=@EventDate, " & _
                        stPrefix & "ADDR=@EventPlace " & _
                    "WHERE FamilyRecordID = " & id


            ' The three parameters are bound by position, in the same order as the ID, DATE and
            ' ADDR placeholders above.
            Dim params(2) As OleDbParameter
            params(0) = New OleDbParameter("@EventDetailsID", EventDetailsID)
            params(1) = New OleDbParameter("@EventDate", EventDate)
            params(2) = New OleDbParameter("@EventPlace", EventPlace)
            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)

        End If '_Tags = ANUL or _Tags = CENS or ...

    End Sub
#End Region
End Class
End Namespace

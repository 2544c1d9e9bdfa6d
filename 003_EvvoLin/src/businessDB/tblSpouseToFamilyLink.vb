' Reads and writes tbl_SpouseToFamilyLink, whose rows tie an individual to a family as a spouse,
' through the shared OleDbProvider helpers. Every method builds its SQL in the shared strSQL field
' and runs it at once. Exceptions are caught and passed to ErrorLog.Log rather than rethrown, so a
' failing function returns Nothing, 0 or False. Removal is a soft delete that sets Del to 1, and
' the reads here filter on Del=0, so removed links drop out of them. AddParent ties the pieces
' together: GetPartnerLineNo numbers the new link, add inserts it, and only then are the
' individual and family records updated.
Namespace businessDB
    Public Class tblSpouseToFamilyLink
        ''' <summary>
        ''' Each method overwrites it completely before running its query, so no text carries over
        ''' from one call to the next.
        ''' </summary>
        Private Shared strSQL As String

        Public Shared Function add(ByVal e As businessInfo.tblSpouseToFamilyLink) As Integer
            strSQL = "INSERT INTO tbl_SpouseToFamilyLink(Description, IndividualRecordID, FamilyRecordIDRef, LineNo, FamilyRecordID) "
            strSQL += "VALUES(@Description, @IndividualRecordID, @FamilyRecordIDRef, @LineNo, @FamilyRecordID)"
            Try
                ' OleDb binds parameters by position, not by name, so the array order must match
                ' the order of the placeholders in the VALUES list; indexes 0 to 4 give five
                ' slots.
                Dim objParameters(4) As OleDb.OleDbParameter
                objParameters(0) = New OleDb.OleDbParameter("@Description", e.Description)
                objParameters(1) = New OleDb.OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
                objParameters(2) = New OleDb.OleDbParameter("@FamilyRecordIDRef", e.FamilyRecordIDRef)
                objParameters(3) = New OleDb.OleDbParameter("@LineNo", e.LineNo)
                objParameters(4) = New OleDb.OleDbParameter("@FamilyRecordID", e.FamilyRecordID)
                ' On success this returns whatever ExecuteOleDbCommand reports when its third
                ' argument is True. On an exception the Catch falls through, and the function
                ' returns the Integer default of 0.
                Return OleDbProvider.ExecuteOleDbCommand(strSQL, objParameters, True)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        Public Shared Sub edit(ByVal e As businessInfo.tblSpouseToFamilyLink)
            ' Only Description, IndividualRecordID and FamilyRecordID are rewritten, so LineNo and
            ' FamilyRecordIDRef keep their stored values; the row is chosen by
            ' SpouseToFamilyLinkID.
            strSQL = "UPDATE tbl_SpouseToFamilyLink SET Description=@Description,IndividualRecordID=@IndividualRecordID,FamilyRecordID=@FamilyRecordID WHERE SpouseToFamilyLinkID=@SpouseToFamilyLinkID"
            Try
                ' Four positional slots in the order the placeholders appear: the three SET values
                ' first, then the WHERE key last.
                Dim objParameters(3) As OleDb.OleDbParameter
                objParameters(0) = New OleDb.OleDbParameter("@Description", e.Description)
                objParameters(1) = New OleDb.OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
                objParameters(2) = New OleDb.OleDbParameter("@FamilyRecordID", e.FamilyRecordID)
                objParameters(3) = New OleDb.OleDbParameter("@SpouseToFamilyLinkID", e.SpouseToFamilyLinkID)
                OleDbProvider.ExecuteOleDbCommand(strSQL, objParameters, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        Public Shared Sub delete(ByVal SpouseToFamilyLinkID As Integer)
            ' Soft delete: the row stays in the table with del=1, and the Del=0 filters in this
            ' class's reads hide it.
            strSQL = "UPDATE tbl_SpouseToFamilyLink SET del=1 WHERE SpouseToFamilyLinkID=" & SpouseToFamilyLinkID
            Try
                OleDbProvider.ExecuteOleDbCommand(strSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub


        'disconnect spouse
        Public Shared Sub disconnect(ByVal iIndividualRecordID As Integer, ByVal iFamilyRecordID As Integer)
            ' Hides only the link between this one individual and this one family, leaving the
            ' person's links to other families in place.
            strSQL = "UPDATE tbl_SpouseToFamilyLink SET del=1 WHERE IndividualRecordID=" & iIndividualRecordID & " AND FamilyRecordID=" & iFamilyRecordID
            Try
                OleDbProvider.ExecuteOleDbCommand(strSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        Public Shared Sub disconnect(ByVal iFamilyRecordID As Integer)
            ' Hides every spouse link of the family at once, whoever the spouses are.
            strSQL = "UPDATE tbl_SpouseToFamilyLink SET del=1 WHERE FamilyRecordID=" & iFamilyRecordID
            Try
                OleDbProvider.ExecuteOleDbCommand(strSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Returns a new object with only Description, IndividualRecordID and FamilyRecordID filled
        ''' from the row. If no active row matches, the object comes back with its defaults; on an
        ''' exception the function returns Nothing.
        ''' </summary>
        Public Shared Function sel(ByVal SpouseToFamilyLinkID As Integer) As businessInfo.tblSpouseToFamilyLink
            Dim objDataReader As OleDb.OleDbDataReader = Nothing
            strSQL = "SELECT * FROM " & _
                     "tbl_SpouseToFamilyLink WHERE " & _
                     "Del=0 AND " & _
                     "SpouseToFamilyLinkID=" & SpouseToFamilyLinkID
            Try
                Dim objtblSpouseToFamilyLinks As New businessInfo.tblSpouseToFamilyLink
                objDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                If objDataReader.Read Then
                    objtblSpouseToFamilyLinks.Description = objDataReader("Description")
                    objtblSpouseToFamilyLinks.IndividualRecordID = objDataReader("IndividualRecordID")
                    objtblSpouseToFamilyLinks.FamilyRecordID = objDataReader("FamilyRecordID")
                End If
                Return objtblSpouseToFamilyLinks

            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                ' The null check covers a failure inside ExecuteOleDbDataReader, when no reader
                ' was ever assigned.
                If objDataReader IsNot Nothing Then objDataReader.Close()
            End Try
        End Function

        ''' <summary>
        ''' Returns the given ID itself when the person has at least one active spouse link, and 0
        ''' otherwise; for example, person 42 with one live link gives 42.
        ''' </summary>
        Public Shared Function connected(ByVal IndividualRecordID As Integer) As Integer
            Dim objDataReader As OleDb.OleDbDataReader = Nothing
            strSQL = "SELECT " & _
                        "IndividualRecordID " & _
                        "FROM " & _
                        "tbl_SpouseToFamilyLink WHERE " & _
                        "Del=0 AND " & _
                        "IndividualRecordID=" & IndividualRecordID
            Try
                objDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                Dim iSpouseID As Integer = 0
                ' Only the first row is read, so several links for the same person still give the
                ' same single ID.
                If objDataReader.Read Then
                    iSpouseID = objDataReader("IndividualRecordID")
                End If
                Return iSpouseID
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                objDataReader.Close()
            End Try
        End Function

        ''' <summary>
        ''' Returns iFamilyRecordID when an active link between this individual and this family
        ''' exists, and 0 when none does, so the result works as an existence check for one specific
        ''' pairing.
        ''' </summary>
        Public Shared Function sel(ByVal iIndividualRecordID As Integer, ByVal iFamilyRecordID As Integer) As Integer
            Dim objDataReader As OleDb.OleDbDataReader = Nothing
            strSQL = "SELECT FamilyRecordID" _
                       & " FROM tbl_SpouseToFamilyLink" _
                       & " WHERE Del = 0 AND" _
                       & " IndividualRecordID=" & iIndividualRecordID & _
                       " AND FamilyRecordID=" & iFamilyRecordID
            Try
                Dim iFamID As Integer = 0
                objDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                If objDataReader.Read Then
                    iFamID = IIf(IsDBNull(objDataReader("FamilyRecordID")), "", objDataReader("FamilyRecordID"))
                End If
                Return iFamID
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                objDataReader.Close()
            End Try
        End Function

        ''' <summary>
        ''' Lists the spouses of one family with their default name built as GivenName, a space,
        ''' then Surname, plus age and birth, death and burial dates. A soft-deleted spouse, name
        ''' row or family removes the row from the result.
        ''' </summary>
        Public Shared Function SpouseToFamily_Sel(ByVal FamilyRecordID As Integer) As DataSet
            strSQL = "SELECT IR.IndividualRecordID, PN.GivenName + ' ' + PN.Surname As Name, Age, IR.BIRTDATE, IR.DEATDATE, IR.BURIDATE" _
                       & " FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID" _
                       & " WHERE IR.del=0 AND PN.Del=0 AND FR.Del=0 AND STFL.Del=0 AND PN.isDefault=True AND FR.FamilyRecordID=" & FamilyRecordID
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Uses the same joins as the one-argument overload but leaves out the given individual, so
        ''' for a couple it returns the other partner, with the highest LineNo first.
        ''' </summary>
        Public Shared Function SpouseToFamily_Sel(ByVal FamilyRecordID As Integer, ByVal IndividualRecordID As Integer) As DataSet
            strSQL = " SELECT IR.IndividualRecordID, STFL.LineNo, PN.GivenName + ' ' + PN.Surname As Name,  STFL.FamilyRecordID" _
                       & " FROM (tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID) INNER JOIN (tbl_FamilyRecords AS FR INNER JOIN tbl_SpouseToFamilyLink AS STFL ON FR.FamilyRecordID=STFL.FamilyRecordID) ON IR.IndividualRecordID=STFL.IndividualRecordID " _
                       & " WHERE IR.del=0 AND PN.Del=0 AND FR.Del=0 AND STFL.Del=0 AND PN.isDefault=True AND FR.FamilyRecordID=" & FamilyRecordID & " AND IR.IndividualRecordID <>" & IndividualRecordID & "  ORDER BY [lineno] DESC"
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Lists every family in which the person is an active spouse, with the link's LineNo and
        ''' Description, highest LineNo first.
        ''' </summary>
        Public Shared Function FamilyRecordID_Sel(ByVal IndividualRecordID As Integer) As DataSet
            strSQL = " SELECT FamilyRecordID, LineNo, Description" _
                       & " FROM tbl_SpouseToFamilyLink " _
                       & " WHERE Del = 0 AND" _
                       & " IndividualRecordID=" & IndividualRecordID & " ORDER BY [lineno] DESC "
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try

        End Function

#Region " SpouseToFamilyLink Functions"

        ''' <summary>
        ''' True when the family has exactly one active spouse link.
        ''' </summary>
        Public Shared Function isSingleParentRec(ByVal iFamilyRecordID As Integer) As Boolean
            Dim oDS As New DataSet
            strSQL = "SELECT Count(IndividualRecordID) AS CountOfIndividualRecordID FROM tbl_SpouseToFamilyLink " _
                   + "WHERE Del=0 AND FamilyRecordID =" & iFamilyRecordID & " " _
                   + "GROUP BY tbl_SpouseToFamilyLink.FamilyRecordID " + _
                     "HAVING Count(tbl_SpouseToFamilyLink.IndividualRecordID)=1"
            Try
                oDS = OleDbProvider.ExecuteDataset(strSQL, False)
                ' The HAVING clause leaves either no row or one row. With one row, Count - 1 is 0
                ' and Not 0 is -1, which is True. With no row, Count - 1 is -1 and Not -1 is 0,
                ' which is False.
                If Not oDS.Tables(0).Rows.Count - 1 Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' After logging, the function falls through and returns False, the Boolean
                ' default.
                ErrorLog.Log(ex)
            Finally
                oDS.Dispose()
            End Try
        End Function

        Public Shared Function GetSpouse(ByVal IndividualID As Integer, Optional ByVal isNameDefault As Boolean = False) As DataSet
            ' Self-joins the link table on FamilyRecordID. SpFam holds the given person's links
            ' and SpFam1 the other members of the same families, whose names come from
            ' tbl_PersonalName. Each row is therefore one partner, with the person's own link
            ' Description and LineNo.
            strSQL = "SELECT DISTINCT SpFam.IndividualRecordID AS IndividualRecordID, " _
                    + "SpFam.Description, SpFam1.IndividualRecordID AS SpouseID, " _
                    + "PN.GivenName + ' ' + PN.Surname as Name,  " _
                    + "SpFam.LineNo, PN.isDefault ," _
                    + "SpFam1.FamilyRecordID AS SpouseFamRecID " _
                    + "FROM tbl_PersonalName AS PN " _
                    + "INNER JOIN (tbl_SpouseToFamilyLink AS SpFam1 " _
                    + "INNER JOIN tbl_SpouseToFamilyLink AS SpFam " _
                    + "ON SpFam1.FamilyRecordID = SpFam.FamilyRecordID) " _
                    + "ON PN.IndividualRecordID = SpFam1.IndividualRecordID " _
                    + "WHERE(SpFam.IndividualRecordID <> [SpFam1].[IndividualRecordID]) AND " _
                    + "SpFam.Del=0 AND SpFam1.Del=0 AND PN.Del=0 AND SpFam.IndividualRecordID=" & IndividualID

            If isNameDefault Then
                ' This line runs only when isNameDefault is True, so the Boolean becomes the text
                ' True and the clause always reads PN.isDefault=True. Without it, a partner with
                ' two name rows yields two rows, because the differing Name stops DISTINCT from
                ' merging them.
                strSQL += " AND PN.isDefault=" & isNameDefault
            End If
            strSQL += " ORDER BY SpFam.IndividualRecordID"
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        Public Shared Function GetParent(ByVal IndividualID As String, Optional ByVal isNameDefault As Boolean = False, Optional ByVal isParentDefault As Boolean = False) As DataSet
            Dim iIndividualID As Integer
            ' TryParse leaves iIndividualID at 0 when the text is not a whole number, so the query
            ' then looks for child links of individual 0.
            Integer.TryParse(IndividualID, iIndividualID)
            ' Finds the child's families through tbl_ChildToFamilyLink and returns the spouses
            ' linked to those same families as parents, one row per parent, family and name.
            strSQL = "SELECT DISTINCT ChildFam.IndividualRecordID, ChildFam.LinkageType, " _
                        & "SpFam.IndividualRecordID AS ParentID, SpFam.FamilyRecordID, " _
                        & "PN.GivenName + ' ' + PN.Surname as Name, SpFam.Description " _
                        & "FROM tbl_ChildToFamilyLink AS ChildFam " _
                            & "INNER JOIN (tbl_SpouseToFamilyLink AS SpFam " _
                            & "INNER JOIN tbl_PersonalName AS PN " _
                            & "ON SpFam.IndividualRecordID = PN.IndividualRecordID) " _
                            & "ON ChildFam.FamilyRecordID = SpFam.FamilyRecordID " _
                        & "WHERE ChildFam.Del=0 AND SpFam.Del=0 AND PN.Del=0 " _
                        & "AND ChildFam.IndividualRecordID=" & iIndividualID

            If isNameDefault Then
                strSQL += " AND PN.isDefault=True"
            End If
            If isParentDefault Then
                ' Keeps only the family that the child link marks as its default.
                strSQL += " AND ChildFam.isFamilyDefault=True"
            End If

            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        ''' <summary>
        ''' Links the person to the family as a spouse and then flags the person as connected. Add
        ''' logs its own exceptions and returns 0, so the two updates that follow run only when the
        ''' insert succeeded.
        ''' </summary>
        Public Shared Sub AddParent(ByVal iID As Integer, ByVal tag As Tags, ByVal iFamRecID As Integer)
            Dim objSpouseToFamilyLink As New businessInfo.tblSpouseToFamilyLink
            objSpouseToFamilyLink.IndividualRecordID = iID
            objSpouseToFamilyLink.FamilyRecordID = iFamRecID
            objSpouseToFamilyLink.Description = tag.ToString
            ' Numbers the new link one above the person's current highest. With active links at
            ' LineNo 1 and 2, the new one gets 3; with none, GetPartnerLineNo returns 0, so it
            ' gets 1.
            objSpouseToFamilyLink.LineNo = GetPartnerLineNo(iID) + 1
            If add(objSpouseToFamilyLink) <> 0 Then
                tblIndividualRecords.updateConnection(iID, True)
                tblFamilyRecords.UpdateFamily(iFamRecID, iID, tag.ToString)
            End If
        End Sub


        ''' <summary>
        ''' Returns the highest LineNo among the person's active spouse links, or 0 when there are
        ''' none or the query fails.
        ''' </summary>
        Public Shared Function GetPartnerLineNo(ByVal IndividualRecordID As Integer) As Integer
            Dim objDataReader As OleDb.OleDbDataReader = Nothing
            strSQL = " SELECT MAX(LineNo) AS MaxLineNo" _
                       & " FROM tbl_SpouseToFamilyLink" _
                       & " WHERE Del=0 AND IndividualRecordID=" & IndividualRecordID
            Try
                Dim MaxLineNo As Short
                objDataReader = OleDbProvider.ExecuteOleDbDataReader(strSQL)
                If objDataReader.Read Then
                    ' MAX over no matching rows still gives one row, whose value is DBNull, and
                    ' this maps it to 0.
                    MaxLineNo = IIf(IsDBNull(objDataReader("MaxLineNo")), 0, objDataReader("MaxLineNo"))
                End If
                Return MaxLineNo
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                If objDataReader IsNot Nothing Then objDataReader.Close()
            End Try
        End Function

        Public Shared Function SpouseToFamilyLink_Sel() As DataSet
            ' Pairs every active link with each other active link of the same family. Each couple
            ' therefore appears twice, once from each partner's side, with SpouseID naming the
            ' other person.
            strSQL = " SELECT DISTINCT tbl_SpouseToFamilyLink.IndividualRecordID AS IndividualRecordID, tbl_SpouseToFamilyLinkDetails.FamilyRecordID, tbl_SpouseToFamilyLinkDetails.IndividualRecordID AS SpouseID, tbl_SpouseToFamilyLinkDetails.Description " _
                    & " FROM tbl_SpouseToFamilyLink AS tbl_SpouseToFamilyLinkDetails INNER JOIN tbl_SpouseToFamilyLink ON tbl_SpouseToFamilyLinkDetails.FamilyRecordID = tbl_SpouseToFamilyLink.FamilyRecordID " _
                    & " WHERE (((tbl_SpouseToFamilyLink.IndividualRecordID)<>[tbl_SpouseToFamilyLinkDetails].[IndividualRecordID])) AND tbl_SpouseToFamilyLink.Del=0 AND tbl_SpouseToFamilyLinkDetails.Del=0 "
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

        Public Shared Function SpouseToFamilyLink_FirstMarriage_Sel() As DataSet
            ' Each row pairs a spouse link at LineNo 1 with the person's ID, sex and a non-empty
            ' BIRT date, and with a non-empty MARR date of the same family. Every joined table is
            ' limited to Del=0, so a link lacking either dated event gives no row.
            strSQL = " SELECT tbl_SpouseToFamilyLink.FamilyRecordID, tbl_IndividualRecords.IndividualRecordID, tbl_IndividualRecords.Sex, tbl_IndEventDetails.EventDate AS BirthDate, tbl_FamEventDetails.EventDate AS MarrDate " _
                    + " FROM tbl_EventDetails AS tbl_IndEventDetails INNER JOIN ((tbl_IndividualRecords INNER JOIN tbl_IndividualEvents ON tbl_IndividualRecords.IndividualRecordID = tbl_IndividualEvents.IndividualRecordID) INNER JOIN (tbl_SpouseToFamilyLink INNER JOIN (tbl_EventDetails AS tbl_FamEventDetails INNER JOIN tbl_FamilyEvents ON tbl_FamEventDetails.EventDetailID = tbl_FamilyEvents.EventDetailID) ON tbl_SpouseToFamilyLink.FamilyRecordID = tbl_FamilyEvents.FamilyRecordID) ON tbl_IndividualRecords.IndividualRecordID = tbl_SpouseToFamilyLink.IndividualRecordID) ON tbl_IndEventDetails.EventDetailID = tbl_IndividualEvents.EventDetailID " _
                    + " WHERE (((tbl_SpouseToFamilyLink.LineNo)=1) AND ((tbl_FamilyEvents.EventDescription)='MARR') AND ((tbl_IndividualEvents.EventDescription)='BIRT') AND ((Len([tbl_FamEventDetails].[EventDate]))>0) AND ((Len([tbl_IndEventDetails].[EventDate]))>0) AND ((tbl_SpouseToFamilyLink.Del)=0) AND ((tbl_FamilyEvents.Del)=0) AND ((tbl_FamEventDetails.Del)=0) AND ((tbl_IndividualRecords.Del)=0) AND ((tbl_IndividualEvents.Del)=0) AND ((tbl_IndEventDetails.Del)=0)) " _
                    + " "
            Try
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End Function

#End Region

    End Class
End Namespace

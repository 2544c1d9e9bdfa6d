' Reads and writes rows of the tbl_IndividualRecords table through OleDbProvider, and joins them
' with tbl_PersonalName and tbl_MultimediaRecords for lookups by id, name, sex and connection
' state. Every method first rebuilds the one shared SQL string and then runs it through
' OleDbProvider. Rows are soft-deleted by setting Del to 1, and every read filters on Del=0. Every
' method catches its own exceptions and passes them to ErrorLog.Log, so callers get Nothing, 0 or
' no effect instead of an exception. update_Event_Attribute writes event and attribute columns
' whose names are built from a tag name, and recomputes the stored Age when a birth, death or
' burial date changes.
Imports System.Data.OleDb

Namespace businessDB
''' <summary>
''' All members are Shared. Callers use the class directly, and every method overwrites the same
''' strSQL field before it runs its statement.
''' </summary>
Public Class tblIndividualRecords

    ''' <summary>
    ''' Shared by every method. Each method assigns a whole new statement before use, so no value
    ''' carries over from one call to the next.
    ''' </summary>
    Private Shared strSQL As String

    ''' <summary>
    ''' Inserts one individual row from the business object. Alive is always written as True,
    ''' whatever the object holds. If the call fails, the error is logged and the function returns
    ''' 0, the default Integer.
    ''' </summary>
    Public Shared Function add(ByVal e As EvvoLin.businessInfo.tblIndividualRecords) As Integer
        strSQL = "INSERT INTO tbl_IndividualRecords(IndividualRecordIDRef, Sex, Alive, AddressID, REFN) "
        strSQL &= "VALUES(@IndividualRecordIDRef, @Sex, @Alive, @AddressID, @REFN)"
        Try
            ' OLE DB binds these parameters by their position, not by name, so the array order
            ' must match the order of the placeholders in the VALUES list.
            Dim params(4) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@IndividualRecordIDRef", e.IndividualRecordIDRef)
            params(1) = New OleDb.OleDbParameter("@Sex", e.Sex)
            params(2) = New OleDb.OleDbParameter("@Alive", True)
            params(3) = New OleDb.OleDbParameter("@AddressID", e.AddressID)
            params(4) = New OleDb.OleDbParameter("@AddressID", e.REFN)


            ' Returns whatever ExecuteOleDbCommand gives back when its third argument is True. The
            ' edit methods pass False and ignore the result.
            add = OleDbProvider.ExecuteOleDbCommand(strSQL, params, True)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every editable column of the row that matches e.IndividualRecordID. Unlike add,
    ''' this takes Alive from the object.
    ''' </summary>
    Public Shared Sub edit(ByVal e As EvvoLin.businessInfo.tblIndividualRecords)
        strSQL = "UPDATE tbl_IndividualRecords SET IndividualRecordIDRef=@IndividualRecordIDRef,Sex=@Sex, Alive=@Alive, AddressID=@AddressID, REFN=@REFN  WHERE IndividualRecordID=@IndividualRecordID"
        Try
            Dim params(5) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@IndividualRecordIDRef", e.IndividualRecordIDRef)
            params(1) = New OleDb.OleDbParameter("@Sex", e.Sex)
            params(2) = New OleDb.OleDbParameter("@Alive", e.Alive)
            params(3) = New OleDb.OleDbParameter("@AddressID", e.AddressID)
            params(4) = New OleDb.OleDbParameter("@REFN", e.REFN)

            ' Added last because the WHERE placeholder comes after the five SET placeholders, and
            ' the parameters bind by position.
            params(5) = New OleDb.OleDbParameter("@IndividualRecordID", e.IndividualRecordID)

            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets only the Filename column. GetPersonalDetails later returns this value as Photo and
    ''' joins on it against tbl_MultimediaRecords.File.
    ''' </summary>
    Public Shared Sub edit(ByVal IndividualRecordID As Integer, ByVal Filename As String)
        strSQL = " UPDATE tbl_IndividualRecords SET  Filename=@Filename WHERE IndividualRecordID=@IndividualRecordID"
        Try
            Dim Params(1) As OleDb.OleDbParameter
            Params(0) = New OleDb.OleDbParameter("@Filename", Filename)
            Params(1) = New OleDb.OleDbParameter("@IndividualRecordID", IndividualRecordID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, Params, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets only the Alive flag. The id is taken as Short here, while the other methods take an
    ''' Integer.
    ''' </summary>
    Public Shared Sub edit_isAlive(ByVal IndividualRecordID As Short, ByVal isAlive As Boolean)
        strSQL = " UPDATE tbl_IndividualRecords SET Alive=@Alive WHERE IndividualRecordID=@IndividualRecordID"

        Try
            Dim Params(1) As OleDb.OleDbParameter
            Params(0) = New OleDb.OleDbParameter("@Alive", isAlive)
            Params(1) = New OleDb.OleDbParameter("@IndividualRecordID", IndividualRecordID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, Params, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' There is no WHERE clause, so this clears IndividualRecordIDRef on every row in the table,
    ''' deleted rows included.
    ''' </summary>
    Public Shared Sub UpdateReference()
        strSQL = "UPDATE tbl_IndividualRecords SET IndividualRecordIDRef=Null "

        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Soft delete: the row stays in the table, and the Del=0 filters in the read queries hide it.
    ''' </summary>
    Public Shared Sub delete(ByVal IndividualRecordID As Integer)
        strSQL = "UPDATE tbl_IndividualRecords SET del=1 WHERE IndividualRecordID=" & IndividualRecordID

        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Concatenating a Boolean in VB gives the text True or False, which the SQL then reads as a
    ''' Boolean literal.
    ''' </summary>
    Public Shared Sub updateConnection(ByVal IndividualRecordID As Integer, ByVal boConnected As Boolean)
        strSQL = "UPDATE tbl_IndividualRecords SET isConnected = " & boConnected & " WHERE IndividualRecordID=" & IndividualRecordID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ids of non-deleted rows whose isConnected matches the argument. On failure it
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function ConnectionSel(ByVal boConnection As Boolean) As DataSet
        strSQL = "SELECT IndividualRecordID FROM tbl_IndividualRecords WHERE Del=0 AND isConnected=" & boConnection

        Try
            ConnectionSel = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns at most one row with the three raw date columns. GetAge reads these columns by name,
    ''' so they must stay in this SELECT.
    ''' </summary>
    Public Shared Function GetBirthAndDate(ByVal iIndividualRecordID As Integer) As DataSet
        strSQL = "SELECT BIRTDATE,DEATDATE,BURIDATE FROM tbl_IndividualRecords WHERE Del =0 AND IndividualRecordID= " & iIndividualRecordID

        Try
            GetBirthAndDate = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Lists individuals together with their default, non-deleted personal name. The isConnect
    ''' column carries the text Connected or Unconnected. Each non-default argument appends its own
    ''' filter to the base query.
    ''' </summary>
    Public Shared Function Individual_Sel(Optional ByVal IndividualRecordID As Integer = 0, _
                                          Optional ByVal stGivenName As String = "", _
                                          Optional ByVal stSurname As String = "", _
                                          Optional ByVal stSex As String = "", _
                                          Optional ByVal boConnected As Boolean = True) As DataSet
        Dim params(0) As OleDb.OleDbParameter
        Try
            strSQL = "SELECT IR.IndividualRecordID, PN.PersonalNameID, PN.GivenName, PN.Surname, IR.isConnected, IR.Sex, IR.Age, " _
                    & "iif(IR.isConnected=True,'Connected','Unconnected') As isConnect , " _
                    & "BIRTDate as BirthDate, DEATDate as DeathDate, BURIDate as BurialDate " _
                    & "FROM tbl_IndividualRecords AS IR " _
                    & "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " _
                    & "WHERE IR.Del=0 AND PN.Del=0 AND PN.isDefault=True "

            ' When every argument keeps its default value, no filter is added and all listed
            ' individuals come back newest id first. An example is calling Individual_Sel() with
            ' no arguments.
            If IndividualRecordID = 0 And stGivenName = "" And stSurname = "" And stSex = "" And boConnected = True Then
                strSQL = strSQL & " ORDER BY IR.IndividualRecordID Desc"
                Return OleDbProvider.ExecuteDataset(strSQL, False)
            End If

            If IndividualRecordID <> 0 Then
                strSQL = strSQL & " AND IR.IndividualRecordID=" & IndividualRecordID & " ORDER BY IR.IndividualRecordID Desc"
            End If

            If stGivenName <> "" Then
                params(0) = New OleDb.OleDbParameter("@GivenName", stGivenName)
                strSQL = strSQL & " AND PN.GivenName LIKE  '%' + @GivenName  + '%' ORDER BY PN.GivenName"
            End If

            If stSurname <> "" Then
                params(0) = New OleDb.OleDbParameter("@Surname", stSurname)
                strSQL = strSQL & " AND PN.Surname LIKE  '%' + @Surname  + '%' ORDER BY PN.Surname"
            End If

            If stSex <> "" Then
                params(0) = New OleDb.OleDbParameter("@Sex", stSex)
                strSQL = strSQL & " AND IR.Sex=  @Sex  ORDER BY IR.IndividualRecordID Desc"
            End If

            ' boConnected defaults to True and True adds no filter at all. Only passing False
            ' restricts the result, to unconnected individuals.
            If boConnected = False Then
                params(0) = New OleDb.OleDbParameter("@Connected", boConnected)
                strSQL = strSQL & " AND IR.isConnected=  @Connected  ORDER BY IR.IndividualRecordID Desc"
            End If

            ' This is the overload that takes a parameter array. Filters are matched to parameters
            ' by position.
            Individual_Sel = OleDbProvider.ExecuteDataset(strSQL, params)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Shared Function GetPersonalDetails(ByVal IndividualRecordID As Integer) As DataSet
        ' The IIf calls stop a Null part from blanking the whole name, because + spreads Null in
        ' this SQL. A missing given name gives just the surname. The RIGHT JOIN keeps every
        ' individual even when no multimedia row has a matching file, in which case isLink is
        ' Null.
        strSQL = " SELECT tbl_IndividualRecords.IndividualRecordID,  " _
                & " IIf(GivenName Is Not Null,GivenName+' ','')+IIf(SurName Is Not Null,SurName,'') AS Fullname, " _
                & " tbl_IndividualRecords.BIRTDATE, tbl_IndividualRecords.BIRTADDR, tbl_IndividualRecords.CHRDATE, " _
                & " tbl_IndividualRecords.CHRADDR, tbl_IndividualRecords.DEATDATE, tbl_IndividualRecords.DEATADDR, " _
                & " tbl_IndividualRecords.BURIDATE, tbl_IndividualRecords.BURIADDR, tbl_IndividualRecords.Filename AS Photo, " _
                & " tbl_MultimediaRecords.isLink " _
                & " FROM tbl_MultimediaRecords RIGHT JOIN (tbl_IndividualRecords INNER JOIN tbl_PersonalName ON " _
                & " tbl_IndividualRecords.IndividualRecordID = tbl_PersonalName.IndividualRecordID) " _
                & " ON tbl_MultimediaRecords.File = tbl_IndividualRecords.Filename " _
                & " WHERE tbl_PersonalName.isDefault = True AND tbl_PersonalName.Del = 0 AND tbl_IndividualRecords.Del=0; "
        Try
            GetPersonalDetails = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' The subquery counts each given name over default, non-deleted names and keeps those that
    ''' appear more than once. For example, two people both named Ana are returned, while a single
    ''' Ben is not. Results are ordered by given name so duplicates sit next to each other.
    ''' </summary>
    Public Shared Function GetSameGivenName() As DataSet
        Try
            strSQL = "SELECT IR.IndividualRecordID, PN.PersonalNameID, PN.GivenName, PN.Surname " _
                    & "FROM tbl_IndividualRecords AS IR " _
                    & "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " _
                    & "WHERE IR.Del=0 AND PN.Del=0 AND PN.isDefault=true AND PN.GivenName IN (SELECT DISTINCT Givenname " _
                    & "FROM tbl_PersonalName WHERE Del=0 AND isDefault=true GROUP BY givenname HAVING count(givenname)>1 ) " _
                    & "ORDER BY Givenname "

            GetSameGivenName = OleDbProvider.ExecuteDataset(strSQL, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Same scheme as GetSameGivenName, with the counting and ordering done on surname.
    ''' </summary>
    Public Shared Function GetSameSurname() As DataSet
        Try
            strSQL = "SELECT IR.IndividualRecordID, PN.PersonalNameID, PN.GivenName, PN.Surname " _
                    & "FROM tbl_IndividualRecords AS IR " _
                    & "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " _
                    & "WHERE IR.Del=0 AND PN.Del=0 AND PN.isDefault=true AND PN.Surname IN (SELECT DISTINCT Surname " _
                    & "FROM tbl_PersonalName WHERE Del=0 AND isDefault=true GROUP BY Surname HAVING count(Surname)>1 ) " _
                    & "ORDER BY Surname "

            GetSameSurname = OleDbProvider.ExecuteDataset(strSQL, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Searches the full given-plus-surname string for either fragment. This search does not filter
    ''' on isDefault, so a person can appear once for each of their names.
    ''' </summary>
    Public Shared Function GetSimilarName(ByVal stName1 As String, ByVal stName2 As String) As DataSet
        Dim params(1) As OleDb.OleDbParameter
        params(0) = New OleDb.OleDbParameter("@Name1", stName1)
        params(1) = New OleDb.OleDbParameter("@Name2", stName2)

        Try
            strSQL = "SELECT IR.IndividualRecordID, PN.PersonalNameID,PN.GivenName, PN.Surname " _
                            & "FROM tbl_IndividualRecords AS IR " _
                            & "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " _
                            & "WHERE IR.Del=0 AND PN.Del=0 "
            ' With both fragments present, a row matches if it contains either one, for example
            ' Ana or Silva.
            If stName1 <> "" And stName2 <> "" Then
                strSQL = strSQL & "AND (PN.Givenname +' '+ PN.Surname LIKE '%' + @Name1 + '%' OR PN.Givenname +' '+ PN.Surname LIKE '%' + @Name2 + '%')"
            Else
                If stName1 <> "" Then
                    strSQL = strSQL & " AND PN.Givenname +' '+ PN.Surname LIKE '%' + @Name1 + '%'"
                End If

                If stName2 <> "" Then
                    ' Only one placeholder is left in the SQL here. Parameters bind by position,
                    ' so Name2's value must go into the first slot.
                    params(0) = New OleDb.OleDbParameter("@Name2", stName2)
                    strSQL = strSQL & " AND PN.Givenname +' '+ PN.Surname LIKE '%' + @Name2 + '%'"
                End If

            End If

            GetSimilarName = OleDbProvider.ExecuteDataset(strSQL, params)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the age in whole years from the stored birth date to the death date, or to the
    ''' burial date. It returns 0 if no row is found or if an exception is logged.
    ''' </summary>
    Public Shared Function GetAge(ByVal iIndividualRecordID As Integer) As Short
        Dim ds As New DataSet()
        Dim _age As Short = 0
        Try
            ds = GetBirthAndDate(iIndividualRecordID)
            If ds.Tables(0).Rows.Count > 0 Then
                Dim sBirthDate As String = ds.Tables(0).Rows(0)("BIRTDATE").ToString
                Dim sDeathDate As String = ds.Tables(0).Rows(0)("DEATDATE").ToString
                ' Burial is used as the end date only when no death date is recorded.
                If sDeathDate.Trim = "" Then
                    sDeathDate = ds.Tables(0).Rows(0)("BURIDATE").ToString
                End If
                ' Val takes the leading number from the text that GetAge2 returns, and gives 0 if
                ' that text does not start with a number. CShort then narrows the result to Short.
                _age = CShort(Val(DateFormater.GetAge2(sBirthDate, sDeathDate)))
            End If
            Return _age
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Runs on every path, including the early Return.
            If ds IsNot Nothing Then ds.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Finds default, non-deleted names whose full Surname-space-Givenname string occurs more than
    ''' once. A Null in either part makes the whole string Null, so such rows never match.
    ''' </summary>
    Public Shared Function GetSameCompleName() As DataSet
        Try
            strSQL = "SELECT IR.IndividualRecordID, PN.PersonalNameID, PN.GivenName, PN.Surname " _
                    & "FROM tbl_IndividualRecords AS IR " _
                    & "INNER JOIN tbl_PersonalName AS PN ON IR.IndividualRecordID=PN.IndividualRecordID " _
                    & "WHERE IR.Del=0 AND PN.Del=0 AND PN.isDefault=true AND PN.Surname+' '+PN.Givenname IN " _
                    & "(SELECT DISTINCT Surname+' '+Givenname AS Name FROM tbl_PersonalName WHERE (((tbl_PersonalName.Del)=0) AND ((tbl_PersonalName.isDefault)=True)) GROUP BY tbl_PersonalName.Surname+' '+tbl_PersonalName.Givenname HAVING (((Count([Surname]+' '+[Givenname]))>1)))"

            GetSameCompleName = OleDbProvider.ExecuteDataset(strSQL, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns one row with one column, CountNum, which holds the number of non-deleted
    ''' individuals.
    ''' </summary>
    Public Shared Function PersonSel() As DataSet
        Try
            strSQL = "select count(IndividualRecordID) as CountNum " & _
                     "from tbl_individualRecords  Where Del=0"
            PersonSel = OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Writes one GEDCOM-style event or attribute into columns named after the tag. For BIRT, DEAT
    ''' and BURI it also refreshes the stored Age. A tag that matches neither Case list does
    ''' nothing.
    ''' </summary>
    Public Shared Sub update_Event_Attribute(ByVal id As Integer, ByVal EventDetailsID As Integer, ByVal _Tags As String, ByVal EventDate As String, ByVal EventPlace As String, ByVal EventDesc As String)
        Dim params() As OleDb.OleDbParameter
        ' Tags values are compared through ToString, so _Tags must be the exact name of an enum
        ' member, such as BIRT.
        Select Case _Tags
            Case Tags.BIRT.ToString, Tags.CHR.ToString, Tags.DEAT.ToString, Tags.BURI.ToString, Tags.CREM.ToString, _
                Tags.ADOP.ToString, Tags.BAPM.ToString, Tags.BARM.ToString, Tags.BASM.ToString, Tags.BLES.ToString, _
                Tags.CHRA.ToString, Tags.CONF.ToString, Tags.FCOM.ToString, Tags.ORDN.ToString, Tags.NATU.ToString, _
                Tags.EMIG.ToString, Tags.IMMI.ToString, Tags.CENS.ToString, Tags.PROB.ToString, Tags.WILL.ToString, _
                Tags.GRAD.ToString, Tags.RETI.ToString
                ' The column names come from the tag: for BIRT this sets BIRTID, BIRTDATE and
                ' BIRTADDR. The row id is concatenated into the SQL, while the other values are
                ' parameters bound by position.
                strSQL = " Update tbl_IndividualRecords Set " & _Tags.Trim & "ID=@EventDetailsID, " & _Tags.Trim & "DATE=@EventDate, " & _Tags.Trim & "ADDR=@EventPlace WHERE IndividualRecordID = " & id

                params = New OleDb.OleDbParameter(2) {}
                params(0) = New OleDb.OleDbParameter("@EventDetailsID", EventDetailsID)
                params(1) = New OleDb.OleDbParameter("@EventDate", EventDate)
                params(2) = New OleDb.OleDbParameter("@EventDate", EventPlace)
                OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
                ' Only these three tags affect the age. The first update has already run, so the
                ' dates read back below include the new value.
                If _Tags = Tags.BIRT.ToString Or _Tags = Tags.DEAT.ToString Or _Tags = Tags.BURI.ToString Then
                    If IsDate(EventDate) Then
                        Dim _bdate, _ddate As String
                        Dim _dtdiff As String
                        _bdate = String.Empty
                        _ddate = String.Empty
                        _dtdiff = String.Empty
                        ' All three dates are read again after the write, so the age uses the
                        ' current stored birth date even when the edit was to a death or burial
                        ' date.
                        strSQL = " Select BIRTDATE, DEATDATE, BURIDATE From tbl_IndividualRecords WHERE IndividualRecordID = " & id
                        Dim ds As New DataSet()
                        ds = OleDbProvider.ExecuteDataset(strSQL, False)
                        ' Only one row is expected for the id. If there were more, the last row's
                        ' dates would win.
                        For Each drow As DataRow In ds.Tables(0).Rows
                            If IsDate(drow("BIRTDATE")) Then
                                _bdate = drow("BIRTDATE")
                            End If
                            If IsDate(drow("DEATDATE")) Then
                                _ddate = drow("DEATDATE")
                            ElseIf IsDate(drow("BURIDATE")) Then
                                _ddate = drow("BURIDATE")
                            End If
                        Next
                        ' Both an end date and a birth date are present, so the age is counted to
                        ' death or burial. For example, born 1950-06-10 and died 2000-03-01 gives
                        ' a year difference of 50, cut to 49.
                        If _bdate.Trim <> "" And _ddate.Trim <> "" Then
                            ' DateDiff counts calendar-year boundaries, so one year is taken off when
                            ' the birthday had not yet come in the year of death.
                            _dtdiff = DateDiff(DateInterval.Year, DateValue(_bdate), DateValue(_ddate))
                            If DateValue(_ddate) < DateValue(_bdate).AddYears(_dtdiff) Then _dtdiff = _dtdiff - 1
                            ' Writes Age together with the same three event columns again. The
                            ' event values end up the same as after the first update.
                            strSQL = " Update tbl_IndividualRecords Set Age=@Age, " & _Tags.Trim & "ID=@EventDetailsID, " & _Tags.Trim & "DATE=@EventDate, " & _Tags.Trim & "ADDR=@EventPlace WHERE IndividualRecordID = " & id
                            params = New OleDb.OleDbParameter(3) {}
                            params(0) = New OleDb.OleDbParameter("@Age", _dtdiff)
                            params(1) = New OleDb.OleDbParameter("@EventDetailsID", EventDetailsID)
                            params(2) = New OleDb.OleDbParameter("@EventDate", EventDate)
                            params(3) = New OleDb.OleDbParameter("@EventDate", EventPlace)
                            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
                        ElseIf _bdate.Trim <> "" And _ddate.Trim = "" Then
                            ' There is no death or burial date, so the age is counted to today. If
                            ' only an end date exists without a birth date, Age is left unchanged.
                            _dtdiff = DateDiff(DateInterval.Year, DateValue(_bdate), Date.Now)
                            ' Same birthday check as above. For example, born 1990-12-31 and
                            ' checked in mid-2024 gives DateDiff 34, cut to 33.
                            If Date.Now < DateValue(_bdate).AddYears(_dtdiff) Then _dtdiff = _dtdiff - 1


                            strSQL = " Update tbl_IndividualRecords Set Age=@Age, " & _Tags.Trim & "ID=@EventDetailsID, " & _Tags.Trim & "DATE=@EventDate, " & _Tags.Trim & "ADDR=@EventPlace WHERE IndividualRecordID = " & id
                            params = New OleDb.OleDbParameter(3) {}
                            params(0) = New OleDb.OleDbParameter("@Age", _dtdiff)
                            params(1) = New OleDb.OleDbParameter("@EventDetailsID", EventDetailsID)
                            params(2) = New OleDb.OleDbParameter("@EventDate", EventDate)
                            params(3) = New OleDb.OleDbParameter("@EventDate", EventPlace)
                            OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
                        End If
                    End If
                End If

            ' Attribute tags store a description instead of a date and place, and never touch Age.
            Case Tags.CAST.ToString, Tags.DSCR.ToString, Tags.EDUC.ToString, Tags.IDNO.ToString, Tags.NATI.ToString, _
                Tags.NCHI.ToString, Tags.NMR.ToString, Tags.OCCU.ToString, Tags.PROP.ToString, Tags.RELI.ToString, _
                Tags.RESI.ToString, Tags.SSN.ToString, Tags.TITL.ToString
                ' For example, OCCU sets OCCUID and OCCUDESC on the row whose id is concatenated
                ' into the SQL.
                strSQL = " Update tbl_IndividualRecords Set " & _Tags.Trim & "ID=@EventDetailsID, " & _Tags.Trim & "DESC=@EventDesc WHERE IndividualRecordID = " & id
                params = New OleDb.OleDbParameter(1) {}
                params(0) = New OleDb.OleDbParameter("@EventDetailsID", EventDetailsID)
                params(1) = New OleDb.OleDbParameter("@EventDesc", EventDesc)
                OleDbProvider.ExecuteOleDbCommand(strSQL, params, False)
        End Select
    End Sub
End Class
End Namespace

' Imports GEDCOM address, place, place-source, change-date and picture records into the
' tbl_Addresses, tbl_Places and multimedia tables. Most import routines take the current line and
' a level, read later lines from the shared reader sr while counting iLine, and dispatch on each
' tag. They return the first line at or above the starting level so the caller can resume parsing
' from it. Results go back through shared form fields: iAddrID holds the found or inserted row ID,
' stPGAddress and stPGDate collect text, and stContinuation is read after the continuation helpers
' return. PlaceLookup fills a name/ID cache on first use, and PlaceAdd keeps it current after each
' insert.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports EvvoLin.LanguageDB
Imports EvvoLin.businessInfo
Imports EvvoLin.businessDB

Partial Public Class frmImportExportDetails

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a tblAddresses object from an ADDR line and its subordinate lines, then reuses a
    ''' matching live row or inserts a new one, leaving its ID in iAddrID.
    ''' </summary>
    Private Function ImportAddress(ByVal stRecord As String, ByVal stLevel As String) As String
        Dim stGedID As String
        Dim dsData As New DataSet
        Dim boNext As Boolean

        Dim objAddresses As businessInfo.tblAddresses

        Dim stAddress As String

        ' iAddrID starts at 0 and keeps that value if the method fails before the lookup or
        ' insert.
        iAddrID = 0
        Try
            Do
                If boGedAnsel Then
                    AV.ToAnselConversion = False
                    ' ANSEL input is converted to ANSI on each line before its tag is parsed.
                    If boGedAnsel Then stRecord = AV.ToAnsi(stRecord)
                End If
                stGedID = GetGedcomTags(stRecord)
                If stGedID = Tags.ADDR.ToString Then
                    objAddresses = New businessInfo.tblAddresses
                    ' The +4 skips the four-letter tag; for "1 ADDR 12 Main St", InStr gives 3,
                    ' iPos is 7, and Trim(Mid) yields "12 Main St".
                    iPos = InStr(stRecord, Tags.ADDR.ToString) + 4
                    stAddress = Trim(Mid(stRecord, iPos))
                    ' The text is appended to stPGAddress rather than replacing it, so anything
                    ' already in that field stays in front.
                    stPGAddress = stPGAddress & stAddress
                ElseIf stGedID = Tags.CONT.ToString Then
                    iPos = InStr(stRecord, Tags.CONT.ToString) + 4
                    ' CONT lines continue the free-text address, joined with a single space.
                    stAddress = stAddress & " " & Trim(Mid(stRecord, iPos))
                    stPGAddress = stPGAddress & " " & Trim(Mid(stRecord, iPos))
                ElseIf stGedID = Tags.ADR1.ToString Then
                    iPos = InStr(stRecord, Tags.ADR1.ToString) + 4
                    objAddresses.Address1 = Trim(Mid(stRecord, iPos))
                    ' Structured parts are added to stPGAddress, comma-separated, only when it
                    ' already holds text; POST is never added to it.
                    If stPGAddress <> "" Then
                        stPGAddress = stPGAddress & ", " & objAddresses.Address1
                    End If
                ElseIf stGedID = Tags.ADR2.ToString Then
                    iPos = InStr(stRecord, Tags.ADR2.ToString) + 4
                    objAddresses.Address2 = Trim(Mid(stRecord, iPos))
                    If stPGAddress <> "" Then
                        stPGAddress = stPGAddress & ", " & objAddresses.Address2
                    End If
                ElseIf stGedID = Tags.CITY.ToString Then
                    iPos = InStr(stRecord, Tags.CITY.ToString) + 4
                    objAddresses.City = Trim(Mid(stRecord, iPos))
                    If stPGAddress <> "" Then
                        stPGAddress = stPGAddress & ", " & objAddresses.City
                    End If
                ElseIf stGedID = Tags.STAE.ToString Then
                    iPos = InStr(stRecord, Tags.STAE.ToString) + 4
                    objAddresses.State = Trim(Mid(stRecord, iPos))
                    If stPGAddress <> "" Then
                        stPGAddress = stPGAddress & ", " & objAddresses.State
                    End If
                ElseIf stGedID = Tags.POST.ToString Then
                    iPos = InStr(stRecord, Tags.POST.ToString) + 4
                    objAddresses.PostCode = Trim(Mid(stRecord, iPos))
                ElseIf stGedID = Tags.CTRY.ToString Then
                    iPos = InStr(stRecord, Tags.CTRY.ToString) + 4
                    objAddresses.Country = Trim(Mid(stRecord, iPos))
                    If stPGAddress <> "" Then
                        stPGAddress = stPGAddress & ", " & objAddresses.Country
                    End If
                Else
                    ' Unknown tags go to SkipData, which returns the next line to examine, so
                    ' boNext suppresses the normal read below.
                    stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                    boNext = True
                End If
                If Not boNext Then
                    stRecord = sr.ReadLine
                    iLine += 1
                Else
                    boNext = False
                End If
            Loop Until (Mid(stRecord, 1, InStr(stRecord, " ") - 1) <= stLevel)
            ' PHON sits at the address's own level, so it is only seen after the loop ends; its
            ' line is consumed here and the next line is returned.
            If InStr(stRecord, " " & Tags.PHON.ToString & " ") Then
                iPos = InStr(stRecord, Tags.PHON.ToString) + 4
                objAddresses.Phone = Trim(Mid(stRecord, iPos))
                stRecord = sr.ReadLine
                iLine += 1
            End If

            ' Only the first 120 characters are stored; the overflow is reported below, and only
            ' when no matching row already exists.
            objAddresses.Address = Mid(stAddress, 1, 120)

            ' Identical addresses share one row: the lookup requires every field to match and
            ' considers only rows with Del = 0.
            stSQL = "SELECT AddressID FROM tbl_Addresses WHERE Del = 0 AND Address=@Address AND Address1=@Address1 AND Address2=@Address2 AND City=@City AND " & _
              "State=@State AND PostCode=@PostCode AND Country=@Country AND Phone=@Phone"

            Dim params(8) As System.Data.OleDb.OleDbParameter

            ' OleDb binds parameters by position, so this order must follow the placeholders in
            ' stSQL.
            params(0) = New System.Data.OleDb.OleDbParameter("@Address", objAddresses.Address)
            params(1) = New System.Data.OleDb.OleDbParameter("@Address1", objAddresses.Address1)
            params(2) = New System.Data.OleDb.OleDbParameter("@Address2", objAddresses.Address2)
            params(3) = New System.Data.OleDb.OleDbParameter("@City", objAddresses.City)
            params(4) = New System.Data.OleDb.OleDbParameter("@State", objAddresses.State)
            params(5) = New System.Data.OleDb.OleDbParameter("@PostCode", objAddresses.PostCode)
            params(6) = New System.Data.OleDb.OleDbParameter("@Country", objAddresses.Country)
            params(7) = New System.Data.OleDb.OleDbParameter("@Phone", objAddresses.Phone)
            params(8) = New System.Data.OleDb.OleDbParameter("@AddressID", objAddresses.AddressID)

            dsData = OleDbProvider.ExecuteDataset(stSQL, params)

            ' When a match exists, its ID is kept in iAddrID and nothing is inserted.
            If Not dsData.Tables(0).Rows.Count = 0 Then
                iAddrID = CInt(dsData.Tables(0).Rows(0)("AddressID"))
                Return stRecord
            End If


            If Len(stAddress) > 120 Then
                sw.WriteLine("Failed to import some data of address because it is too long")
                sw.WriteLine("*** " & Mid(stAddress, 121))
            End If

            ' The value returned by add becomes iAddrID for the caller.
            iAddrID = businessDB.tblAddresses.add(objAddresses)

            Return stRecord

        Catch ex As Exception
            ' After a logged exception the function returns Nothing instead of a next line.
            ErrorLog.Log(ex)
        Finally
            dsData.Dispose()
        End Try

    End Function

    ' Lookups for place data

    ' Lookup on place name, returning place ID or 0 if not matched
    Private Function PlaceLookup(ByVal place As String) As Integer
        ' The cache is filled on the first call; PlaceNameList and PlaceIdList are parallel, so
        ' index i in one matches index i in the other.
        If PlaceNameList Is Nothing Then
            PlaceNameList = New List(Of String)
            PlaceIdList = New List(Of Integer)

            Dim dt As System.Data.DataTable = OleDbProvider.ExecuteDataTable("SELECT PlaceID, PlaceName FROM tbl_Places  WHERE Del = 0")
            For Each dr As System.Data.DataRow In dt.Rows
                PlaceNameList.Add(dr(1).ToString)
                PlaceIdList.Add(CInt(dr(0)))
            Next
        End If

        ' Matching is exact and case-sensitive; for duplicate names, IndexOf returns the first one
        ' loaded.
        If PlaceNameList.Contains(place) Then
            Return PlaceIdList(PlaceNameList.IndexOf(place))
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Appends to both lists together to keep them parallel; it relies on PlaceLookup having
    ''' created the lists first.
    ''' </summary>
    Private Function PlaceAdd(ByVal place As String, ByVal id As Integer)
        PlaceNameList.Add(place)
        PlaceIdList.Add(id)
    End Function


    ''' <summary>
    ''' Reads a PLAC block with any NOTE lines, sets stPGAddress to the place, and reuses a cached
    ''' place ID or inserts a tbl_Places row and caches its new ID in iAddrID.
    ''' </summary>
    Private Function ImportPlace(ByVal stRecord As String, ByVal stLevel As String) As String
        Dim stGedID As String
        Dim dsData As New DataSet
        Dim boNext As Boolean
        Dim stPlace As String

        Dim stTextTemp As String

        ' The RichTextBox is used only to turn note text into RTF through its Rtf property.
        Dim stText As New RichTextBox

        timelogf("ImportPlace")
        Try
            Do
                stGedID = GetGedcomTags(stRecord)
                If stGedID = Tags.PLAC.ToString Then
                    ' GetPlaceContinuation leaves the joined place text in stContinuation and
                    ' returns the line after the block, so no extra read is needed.
                    stRecord = GetPlaceContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.PLAC.ToString)
                    boNext = True
                    stPlace = stContinuation
                    stPGAddress = stPlace
                ElseIf stGedID = Tags.NOTE.ToString Then
                    stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.NOTE.ToString)
                    boNext = True
                    ' SelectedText inserts at the caret, so several NOTE lines build up in the
                    ' RTF, while stTextTemp keeps only the last one.
                    stText.SelectedText = stContinuation
                    stTextTemp = stContinuation
                ElseIf stGedID = Tags.CHAN.ToString Then
                    ' CHAN blocks go to SkipDataNoLog; every other unhandled tag goes to SkipData.
                    stRecord = SkipDataNoLog(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                    boNext = True
                Else
                    stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                    boNext = True
                End If
                If Not boNext Then
                    stRecord = sr.ReadLine
                    iLine += 1
                Else
                    boNext = False
                End If
            Loop Until (Mid(stRecord, 1, InStr(stRecord, " ") - 1) <= stLevel)
            timelogf("z1")

            ' Only the first 120 characters are stored, so the lookup and insert use that part.
            iAddrID = PlaceLookup(Mid(stPlace, 1, 120))
            ' A place that is already known returns at once, and its notes are not stored.
            If iAddrID > 0 Then
                Return stRecord
            End If

            timelogf("z2")

            If Len(stPlace) > 120 Then
                sw.WriteLine("Failed to import some data of place because it is too long")
                sw.WriteLine("*** " & Mid(stPlace, 121))
                ' Truncating to 120 characters makes the stored name and the cache key agree with
                ' the key used in the lookup above.
                stPlace = Mid(stPlace, 1, 120)
            End If

            Dim params(2) As System.Data.OleDb.OleDbParameter

            params(0) = New System.Data.OleDb.OleDbParameter("@AddPlaceName", Trim(stPlace))
            ' Rtf can be Nothing, so an empty string is stored in that case.
            params(1) = New System.Data.OleDb.OleDbParameter("@AddSubmitterText", IIf(IsNothing(stText.Rtf), "", stText.Rtf))
            params(2) = New System.Data.OleDb.OleDbParameter("@AddSubmitterTextTemp", Trim(stTextTemp))

            ' With True, the call's result is used as the new PlaceID.
            iAddrID = OleDbProvider.ExecuteOleDbCommand("INSERT INTO tbl_Places(PlaceName,SubmitterText,SubmitterTextTemp) " & _
                  "VALUES(@AddPlaceName,@AddSubmitterText,@AddSubmitterTextTemp)", params, True)

            ' Caching the new place lets later references to it skip the insert without another
            ' database query.
            PlaceAdd(stPlace, iAddrID)

            timelogf("z3")

            Return stRecord

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            stText.Dispose()
            dsData.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Reads the lines that follow a place-source record until the next level-0 line, and inserts a
    ''' tbl_Places row with its TEXT only when no TITL line appeared.
    ''' </summary>
    Private Function ImportPlaceSource(ByVal stRecord As String) As String
        Dim stGedID As String
        Dim boNext As Boolean
        Dim boTitl As Boolean
        Dim stPlace As String

        Dim stTextTemp As String

        Dim stText As New RichTextBox

        Try

            stRecord = sr.ReadLine

            iLine += 1

            ' Under Option Strict Off, the first character is compared with the number 0, so the
            ' loop ends at the next line whose level is 0.
            Do While Mid(stRecord, 1, 1) <> 0
                If boGedAnsel Then
                    AV.ToAnselConversion = False
                    If boGedAnsel Then stRecord = AV.ToAnsi(stRecord)
                End If


                stGedID = GetGedcomTags(stRecord)
                If stGedID = Tags.TITL.ToString Then
                    ' A TITL line is skipped but recorded in boTitl, which prevents the insert
                    ' below.
                    stRecord = SkipDataNoLog(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                    boTitl = True
                    boNext = True
                ElseIf stGedID = Tags.TEXT.ToString Then
                    ' As with NOTE, repeated TEXT lines build up in the RTF, while stTextTemp
                    ' keeps only the last one.
                    stRecord = GetContinuation(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1), Tags.TEXT.ToString)
                    boNext = True
                    stText.SelectedText = stContinuation
                    stTextTemp = stContinuation
                ElseIf stGedID = Tags.CHAN.ToString Then

                    stRecord = SkipDataNoLog(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                    boNext = True
                Else
                    stRecord = SkipData(stRecord, Mid(stRecord, 1, InStr(stRecord, " ") - 1))
                    boNext = True
                End If
                If Not boNext Then
                    stRecord = sr.ReadLine
                    iLine += 1
                Else
                    boNext = False
                End If
            Loop
            If Not boTitl Then

                Dim params(2) As System.Data.OleDb.OleDbParameter

                params(0) = New System.Data.OleDb.OleDbParameter("@PlaceName", Trim(stPlace))
                params(1) = New System.Data.OleDb.OleDbParameter("@SubmitterText", IIf(IsNothing(stText.Rtf), "", stText.Rtf))
                params(2) = New System.Data.OleDb.OleDbParameter("@SubmitterTextTemp", Trim(stTextTemp))

                ' With False, no new ID is read back, and the row is not added to the place cache.
                OleDbProvider.ExecuteOleDbCommand("INSERT INTO tbl_Places(PlaceName,SubmitterText,SubmitterTextTemp) " & _
                  "VALUES(@PlaceName,@SubmitterText,@SubmitterTextTemp)", params, False)

            End If

            Return stRecord

        Catch ex As Exception
            ErrorLog.Log(ex)
            ' Unlike the other importers, this one returns the current line even after an
            ' exception, so the caller can continue parsing.
            Return stRecord
        Finally
            stText.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reads lines up to the next line at or above stLevel, keeping the value of the last DATE line
    ''' in stPGDate; the line that ends the loop is returned.
    ''' </summary>
    Private Function ImportChangeDate(ByVal stRecord As String, ByVal stLevel As String) As String
        Dim stGedID As String

        Try
            Do
                stGedID = GetGedcomTags(stRecord)
                If stGedID = "DATE" Then
                    iPos = InStr(stRecord, "DATE") + 4
                    stPGDate = Trim(Mid(stRecord, iPos))
                End If
                stRecord = sr.ReadLine
                iLine += 1
            Loop Until (Mid(stRecord, 1, InStr(stRecord, " ") - 1) <= stLevel)

            Return stRecord

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function

    ''' <summary>
    ''' Stores a _PICT reference as a PNG multimedia record and links it to the owner given by iID
    ''' and OwnType.
    ''' </summary>
    Private Sub ImportPICT(ByVal stRecord As String, ByVal iID As Integer, ByVal OwnType As OwnerType)

        Dim params(2) As System.Data.OleDb.OleDbParameter
        Dim iMultiMediaID As Integer
        Dim stPicName As String
        Dim stPicPath As String
        Dim boLink As Boolean


        Try

            ' The +5 skips "_PICT"; for "1 _PICT photo1", InStr gives 3, iPos is 8, and the
            ' trimmed result is "photo1".
            iPos = InStr(stRecord, Tags._PICT.ToString) + 5
            stPicName = Trim(Mid(stRecord, iPos))

            ' When C:\pictures exists, the file path gets that folder prefix and isLink is True;
            ' otherwise the bare name is stored with isLink False.
            If IO.Directory.Exists("C:\pictures") Then
                stPicPath = "C:\pictures\"
                boLink = True
            End If

            stSQL = "INSERT INTO tbl_MultimediaRecords([Format],[Title],[File],isLink) VALUES('.png',@Title,@File,@isLink)"

            params(0) = New System.Data.OleDb.OleDbParameter("@Title", stPicName)
            params(1) = New System.Data.OleDb.OleDbParameter("@File", stPicPath & stPicName & ".png")
            params(2) = New System.Data.OleDb.OleDbParameter("@isLink", boLink)

            ' The new record's ID returned here is the value written into the link row.
            iMultiMediaID = OleDbProvider.ExecuteOleDbCommand(stSQL, params, True)

            stSQL = "INSERT INTO tbl_MultimediaLinks(OwnerID,OwnerType,MultimediaRecordID) VALUES(@OwnerID,@OwnerType,@MultimediaRecordID)"

            Dim linkParams(2) As System.Data.OleDb.OleDbParameter

            linkParams(0) = New System.Data.OleDb.OleDbParameter("@OwnerID", iID)
            ' The owner type is stored as the enum member's name, not its numeric value.
            linkParams(1) = New System.Data.OleDb.OleDbParameter("@OwnerType", OwnType.ToString)
            linkParams(2) = New System.Data.OleDb.OleDbParameter("@MultimediaRecordID", iMultiMediaID)

            OleDbProvider.ExecuteOleDbCommand(stSQL, linkParams, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

End Class

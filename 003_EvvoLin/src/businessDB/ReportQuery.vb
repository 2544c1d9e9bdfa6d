' Builds read-only report queries over a genealogy database of people, names, family links,
' events, notes, sources, addresses and media, and returns each result as a DataSet. Every method
' writes its SQL into the one shared strSQL field and passes it straight to
' OleDbProvider.ExecuteDataset with False as the second argument, so no call depends on an earlier
' one. On any exception the error goes to ErrorLog.Log and the function ends without a Return, so
' Visual Basic hands the caller Nothing instead of a DataSet. Callers join the result sets on
' IndividualRecordID (or LinkID, ID and OwnerID) to assemble a report.
Namespace businessDB
Public Class ReportQuery
    ''' <summary>
    ''' Scratch buffer overwritten at the start of each method; it holds only the most recent
    ''' statement built.
    ''' </summary>
    Private Shared strSQL As String

    Public Shared Function sel(Optional ByVal IndividualID As Integer = 0) As DataSet

        ' Zero means every person: names are joined to tbl_IndividualRecords so people whose
        ' individual record is flagged deleted are left out. A non-zero ID, such as 42, builds
        ' "...where IndividualRecordID=42" with no deletion check.
        If IndividualID = 0 Then
            strSQL = "select spPersonalName.* from spPersonalName INNER JOIN tbl_IndividualRecords ON spPersonalName.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID where tbl_IndividualRecords.del = False order by spPersonalName.IndividualRecordID"
        Else
            strSQL = "select * from spPersonalName where IndividualRecordID=" & IndividualID
        End If
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try


    End Function
    Public Shared Function selqryFam(Optional ByVal IndividualID As Integer = 0) As DataSet
        ' Same zero-means-all rule as sel, reading the qryFam query; neither branch filters on a
        ' deletion flag.
        If IndividualID = 0 Then
            strSQL = "select IndividualRecordID,Fullname,Description,LinkID from qryFam order by IndividualRecordID"
        Else
            strSQL = "select IndividualRecordID,Fullname,Description,LinkID from qryFam where IndividualRecordID=" & IndividualID
        End If
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function
    Public Shared Function selSpouse(Optional ByVal IndividualID As Integer = 0) As DataSet
      
        ' Joins tbl_SpouseToFamilyLink to itself on FamilyRecordID, and the <> test pairs each
        ' person with every other spouse in the same family. IndividualRecordID is the person,
        ' LinkID is the partner, and the names come from the partner's default, undeleted name.
        ' With GivenName "Ann", Surname "Lee" and LinkID 7, Fullname is "Ann Lee (7)". The inner
        ' join to tbl_FamilyRecords drops links whose family record is absent.
        strSQL = "SELECT DISTINCT tbl_SpouseToFamilyLink.IndividualRecordID AS IndividualRecordID,tbl_PersonalName.GivenName,tbl_PersonalName.Surname ,tbl_PersonalName.GivenName+' '+tbl_PersonalName.Surname+' (' & LinkID & ')' AS Fullname, 'Spouse' as Description, tbl_SpouseToFamilyLink_1.IndividualRecordID AS LinkID,tbl_SpouseToFamilyLink_1.FamilyRecordID FROM (tbl_PersonalName INNER JOIN (tbl_SpouseToFamilyLink AS tbl_SpouseToFamilyLink_1 INNER JOIN tbl_SpouseToFamilyLink ON tbl_SpouseToFamilyLink_1.FamilyRecordID=tbl_SpouseToFamilyLink.FamilyRecordID) ON tbl_PersonalName.IndividualRecordID=tbl_SpouseToFamilyLink_1.IndividualRecordID) INNER JOIN tbl_FamilyRecords AS FR ON tbl_SpouseToFamilyLink_1.FamilyRecordID=FR.FamilyRecordID WHERE(tbl_PersonalName.isDefault = True and tbl_PersonalName.del = False And tbl_SpouseToFamilyLink.del=False And ((tbl_SpouseToFamilyLink.IndividualRecordID) <> tbl_SpouseToFamilyLink_1.IndividualRecordID)) ORDER BY tbl_SpouseToFamilyLink.IndividualRecordID"
    
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function
    Public Shared Function selParent(Optional ByVal IndividualID As Integer = 0) As DataSet
        ' Pairs each child link with every spouse link of the same family, giving one row per
        ' child and parent. Name columns belong to the parent (LinkID); Description is 'Mother'
        ' only when the spouse link's Description is 'WIFE', otherwise 'Father'. No ORDER BY is
        ' given, so row order is up to the database.
        strSQL = "SELECT DISTINCT ChildFam.IndividualRecordID,PN.GivenName,PN.Surname, PN.GivenName+' '+PN.Surname + ' (' & LinkID & ')' AS Fullname, iif(SpFam.Description='WIFE','Mother','Father') as Description, SpFam.IndividualRecordID AS LinkID,SpFam.FamilyRecordID FROM tbl_ChildToFamilyLink AS ChildFam INNER JOIN (tbl_SpouseToFamilyLink AS SpFam INNER JOIN tbl_PersonalName AS PN ON SpFam.IndividualRecordID=PN.IndividualRecordID) ON ChildFam.FamilyRecordID=SpFam.FamilyRecordID WHERE PN.isDefault=True and ChildFam.Del=False And SpFam.Del=False And PN.Del=False"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selChild(Optional ByVal IndividualID As Integer = 0) As DataSet
        ' Inverse of selParent: IndividualRecordID is the parent from the spouse link, LinkID is
        ' the child, and the names and BIRTDATE belong to the child. Although
        ' tbl_IndividualRecords is right-joined, the WHERE test on its del column drops children
        ' with no individual record, because a Null del is not equal to False.
        strSQL = "SELECT tbl_SpouseToFamilyLink.IndividualRecordID, tbl_PersonalName.GivenName, tbl_PersonalName.Surname, [Givenname]+' '+[Surname]+' (' & LinkID & ')' AS Fullname , 'Children' AS Description, tbl_ChildToFamilyLink.IndividualRecordID AS LinkID, tbl_IndividualRecords.BIRTDATE,tbl_ChildToFamilyLink.FamilyRecordID  FROM tbl_IndividualRecords RIGHT JOIN (tbl_PersonalName INNER JOIN (tbl_ChildToFamilyLink INNER JOIN tbl_SpouseToFamilyLink ON tbl_ChildToFamilyLink.FamilyRecordID = tbl_SpouseToFamilyLink.FamilyRecordID) ON tbl_PersonalName.IndividualRecordID =  tbl_ChildToFamilyLink.IndividualRecordID) ON tbl_IndividualRecords.IndividualRecordID = tbl_PersonalName.IndividualRecordID WHERE(((tbl_PersonalName.isDefault) = True) and tbl_SpouseToFamilyLink.del = False and tbl_IndividualRecords.del = False and tbl_ChildToFamilyLink.del = False) ORDER BY tbl_SpouseToFamilyLink.Description"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selEvent() As DataSet
        ' The right join to tbl_Places keeps events that have no place, with Address Null. Only
        ' event types flagged ReportSel and undeleted events are returned. The person column is
        ' named IndividualID here, not IndividualRecordID, so callers must match on that name.
        strSQL = "SELECT IE.IndividualRecordID AS IndividualID,tbl_events.Symbol AS Symbol, tbl_events.Description AS EventType, ED.EventDate, P.PlaceName AS Address, IE.IndividualEventID, tbl_events.ReportSel,tbl_Events.Tag FROM (tbl_Places AS P RIGHT JOIN (tbl_EventDetails AS ED INNER JOIN tbl_IndividualEvents AS IE ON ED.EventDetailID = IE.EventDetailID) ON P.PlaceID = ED.PlaceID) INNER JOIN tbl_events ON ED.EventID = tbl_events.EventID WHERE tbl_events.ReportSel=True and IE.Del=0 order by tbl_events.EventID"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selAttributes() As DataSet
        ' Same pattern as selEvent but for attributes: rows come from tbl_IndividualAttributes,
        ' are limited to ReportSel event types and undeleted attributes, and are ordered by
        ' EventID.
        strSQL = "SELECT tbl_IndividualAttributes.IndividualRecordID, tbl_events.Description AS EventType, tbl_EventDetails.EventDetailDesc,tbl_events.Tag, tbl_IndividualAttributes.IndividualAttributeID, tbl_events.ReportSel,   tbl_events.Tag FROM (tbl_Places AS P RIGHT JOIN (tbl_EventDetails INNER JOIN tbl_IndividualAttributes ON tbl_EventDetails.EventDetailID = tbl_IndividualAttributes.EventDetailID) ON P.PlaceID = tbl_EventDetails.PlaceID) INNER JOIN tbl_events ON tbl_EventDetails.EventID = tbl_events.EventID WHERE tbl_events.ReportSel=True and tbl_IndividualAttributes.del=0 order by tbl_events.EventID;"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selNotes() As DataSet
        ' Returns only undeleted notes whose owner is an individual; OwnerID holds the person's
        ' IndividualRecordID.
        strSQL = "SELECT tbl_Notes.SubmitterTextTemp AS SubmitterText,tbl_Notes.OwnerID, tbl_Notes.OwnerType FROM(tbl_Notes) WHERE DEL=0 and tbl_Notes.OwnerType='IndRec'"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selAltNames() As DataSet
        ' Lists every undeleted non-default name, so a person with two alternate names gives two
        ' rows; DISTINCT removes only exact repeats.
        strSQL = "SELECT DISTINCT tbl_IndividualRecords.IndividualRecordID, tbl_PersonalName.GivenName, tbl_PersonalName.Surname, tbl_IndividualRecords.Sex, tbl_IndividualRecords.Age FROM tbl_IndividualRecords INNER JOIN tbl_PersonalName ON tbl_IndividualRecords.IndividualRecordID = tbl_PersonalName.IndividualRecordID WHERE (((tbl_PersonalName.isDefault)=False) and tbl_PersonalName.del=FALSE)"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selSource() As DataSet
        ' Links sources to people through citations whose OwnerType is 'IndEve', so OwnerID is
        ' read as an individual event ID; no deletion flag is checked.
        strSQL = "SELECT tbl_IndividualEvents.IndividualRecordID, tbl_IndividualEvents.EventDescription, tbl_SourceRecords.Title, tbl_SourceRecords.Text FROM tbl_SourceRecords INNER JOIN (tbl_IndividualEvents INNER JOIN tbl_SourceCitation ON tbl_IndividualEvents.IndividualEventID = tbl_SourceCitation.OwnerID) ON tbl_SourceRecords.SourceRecordID = tbl_SourceCitation.SourceRecordID WHERE tbl_SourceCitation.OwnerType='IndEve';"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    ''' <summary>
    ''' Member names double as the OwnerType text stored in tbl_Notes, because selNote sends
    ''' NoteType.ToString into the SQL ('IndRec' or 'FamRec').
    ''' </summary>
    Public Enum NoteType
        IndRec
        FamRec
    End Enum
    Public Shared Function selNote(ByVal Notetype As NoteType) As DataSet
        ' Deleted notes are not excluded. For FamRec, the IndividualRecordID column actually holds
        ' a family owner ID.
        strSQL = "SELECT tbl_Notes.OwnerID AS IndividualRecordID, tbl_Notes.SubmitterTextTemp AS PublicNote, tbl_Notes.PrivateTextTemp AS PrivateNote FROM tbl_Notes WHERE tbl_Notes.OwnerType ='" & Notetype.ToString & "'"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selFamEvent() As DataSet
        ' Each family event is repeated once for every spouse linked to that family, so both
        ' partners can find it by IndividualRecordID. The inner join to tbl_Places leaves out
        ' events that have no place.
        strSQL = "SELECT tbl_SpouseToFamilyLink.IndividualRecordID, tbl_FamilyEvents.FamilyRecordID, tbl_FamilyEvents.EventDescription, tbl_EventDetails.EventDate, P.PlaceName AS Address FROM tbl_SpouseToFamilyLink INNER JOIN (tbl_Places AS P INNER JOIN (tbl_EventDetails INNER JOIN tbl_FamilyEvents ON tbl_EventDetails.EventDetailID = tbl_FamilyEvents.EventDetailID) ON P.PlaceID = tbl_EventDetails.PlaceID) ON tbl_SpouseToFamilyLink.FamilyRecordID = tbl_FamilyEvents.FamilyRecordID;"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selMultimedia() As DataSet
        ' The left join keeps media whose owner has no name row, with GivenName and Surname Null.
        ' With no isDefault filter, an owner with three names returns each media item three times.
        strSQL = "SELECT tbl_MultimediaLinks.OwnerID as IndividualRecordID, tbl_MultimediaRecords.Format, tbl_MultimediaRecords.Title, tbl_MultimediaRecords.File, tbl_MultimediaRecords.isLink, tbl_MultimediaRecords.MultimediaDesc, tbl_PersonalName.GivenName, tbl_PersonalName.Surname, tbl_MultimediaLinks.OwnerType FROM (tbl_MultimediaRecords INNER JOIN tbl_MultimediaLinks ON tbl_MultimediaRecords.MultimediaRecordID = tbl_MultimediaLinks.MultimediaRecordID) LEFT JOIN tbl_PersonalName ON tbl_MultimediaLinks.OwnerID = tbl_PersonalName.IndividualRecordID WHERE tbl_MultimediaLinks.OwnerType Like 'Ind%'"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selAddress() As DataSet
        ' Each non-empty part is followed by ", " and Country comes last with no separator. With
        ' Address "1 Main St", City "Springfield" and an empty Country, the result is "1 Main St,
        ' Springfield, ".
        strSQL = "SELECT Distinct A.AddressID as ID, IIf([A].[Address] Is Not Null And [A].[Address]<>'',[A].[Address]+', ','')+IIf([A].[Address1] Is Not Null And [A].[Address1]<>'',[A].[Address1]+', ','')+IIf([A].[Address2] Is Not Null And [A].[Address2]<>'',[A].[Address2]+', ','')+IIf([A].[City] Is Not Null And [A].[City]<>'',[A].[City]+', ','')+IIf([A].[State] Is Not Null And [A].[State]<>'',[A].[State]+', ','')+IIf([A].[Country] Is Not Null And [A].[Country]<>'',[A].[Country],'') AS Address FROM tbl_Addresses AS A order by AddressID"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selSourceShared() As DataSet
        ' Every source record, undeleted or not, with its key exposed as ID.
        strSQL = "SELECT tbl_SourceRecords.SourceRecordID as ID, tbl_SourceRecords.Title, tbl_SourceRecords.Text FROM tbl_SourceRecords;"
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selSharedNotes(ByVal sShared As String, Optional ByVal IndividualID As Integer = 0) As DataSet
        ' sShared is pasted into the column name, so a value of "X" reads tbl_Notes.XSourceID; the
        ' caller must pass a prefix that forms an existing column. Notes whose source ID is 0 are
        ' skipped, and the left join keeps notes whose source record is missing, with Title and
        ' Text Null.
        strSQL = "SELECT tbl_Notes." & sShared & "SourceID as ID, tbl_SourceRecords.Title, tbl_SourceRecords.Text FROM tbl_Notes LEFT JOIN tbl_SourceRecords ON tbl_Notes." & sShared & "SourceID = tbl_SourceRecords.SourceRecordID WHERE tbl_Notes." & sShared & "SourceID<>0"
        ' A non-zero ID narrows the result to that owner's notes; zero keeps every owner.
        If IndividualID <> 0 Then
            strSQL = strSQL + " and tbl_Notes.OwnerID=" & IndividualID
        End If
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Public Shared Function selImagePath(ByVal sCategory As String) As DataSet
        ' Only the exact text "Individual" picks the person query; any other value, including
        ' empty, falls through to the family query.
        If sCategory = "Individual" Then
            ' Drops deleted links and deleted names, while the Is Null test keeps media with no
            ' name row at all. Links with OwnerType 'None' are included alongside owner types that
            ' start with "Ind".
            strSQL = "SELECT tbl_MultimediaLinks.OwnerID, tbl_MultimediaRecords.Format, tbl_MultimediaRecords.Title, tbl_MultimediaRecords.File, tbl_MultimediaRecords.isLink, tbl_MultimediaRecords.MultimediaDesc, tbl_PersonalName.GivenName, tbl_PersonalName.Surname, tbl_MultimediaLinks.OwnerType FROM (tbl_MultimediaRecords INNER JOIN tbl_MultimediaLinks ON tbl_MultimediaRecords.MultimediaRecordID = tbl_MultimediaLinks.MultimediaRecordID) LEFT JOIN tbl_PersonalName ON tbl_MultimediaLinks.OwnerID = tbl_PersonalName.IndividualRecordID WHERE (tbl_MultimediaLinks.del=FALSE and (tbl_PersonalName.del=FALSE or tbl_PersonalName.del Is Null)) and  (tbl_MultimediaLinks.OwnerType Like 'Ind%' or tbl_MultimediaLinks.OwnerType='None')"
        Else
            ' Resolves family media to both partners by joining tbl_PersonalName twice, once
            ' through HUSBID and once through WIFEID. Left joins keep the media row when a partner
            ' or the family record is missing, and no deletion flags are checked.
            strSQL = "SELECT tbl_MultimediaLinks.OwnerID, tbl_MultimediaRecords.Format, tbl_MultimediaRecords.Title, tbl_MultimediaRecords.File, tbl_MultimediaRecords.isLink, tbl_MultimediaRecords.MultimediaDesc, tbl_FamilyRecords.HUSBID, tbl_PersonalName.GivenName AS HusbandGivenname, tbl_PersonalName.Surname AS HusbandSurname, tbl_MultimediaLinks.OwnerType, tbl_FamilyRecords.WIFEID, tbl_PersonalName_1.GivenName AS WifeGivenname, tbl_PersonalName_1.Surname AS WifeSurname FROM (((tbl_MultimediaRecords INNER JOIN tbl_MultimediaLinks ON tbl_MultimediaRecords.MultimediaRecordID = tbl_MultimediaLinks.MultimediaRecordID) LEFT JOIN tbl_FamilyRecords ON tbl_MultimediaLinks.OwnerID = tbl_FamilyRecords.FamilyRecordID) LEFT JOIN tbl_PersonalName ON tbl_FamilyRecords.HUSBID = tbl_PersonalName.IndividualRecordID) LEFT JOIN tbl_PersonalName AS tbl_PersonalName_1 ON tbl_FamilyRecords.WIFEID = tbl_PersonalName_1.IndividualRecordID WHERE (((tbl_MultimediaLinks.OwnerType) Like 'Fam%'));"
        End If
        Try
            Return (OleDbProvider.ExecuteDataset(strSQL, False))
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Function

End Class
End Namespace

' Stores and reads individual attribute rows in tbl_IndividualAttributes, each linking an
' individual record to an event detail. Inserts and updates bind OLE DB parameters, while deletes
' are soft: they set del=1, and every read filters on Del = 0 so those rows drop out. Reads join
' event details to events, places and addresses, and the list queries split attributes into 'RESI'
' rows and all others. All methods share one SQL string field and assign it before executing. Each
' catches exceptions by logging them, so on failure the caller gets the return type's default
' (Nothing or 0).
Imports windowsintegrated
Imports EvvoLin.ModCode.ModSQL
Imports System.DBNull
Imports EvvoLin.businessInfo
Imports System.Data.OleDb
Imports EvvoLin.businessProperties

Namespace businessDB
Public Class tblIndividualAttributes
    ''' <summary>
    ''' Shared by every method; each one overwrites it at its start before running a command.
    ''' </summary>
    Private Shared strSQL As String
    ''' <summary>
    ''' OLE DB binds parameters by position, not name, so the array order must match the placeholder
    ''' order in the VALUES clause. Returns whatever ExecuteOleDbCommand yields, or 0 after a logged
    ''' exception.
    ''' </summary>
    Public Shared Function add(ByVal e As businessInfo.tblIndividualAttributes) As Integer
        strSQL = "INSERT INTO tbl_IndividualAttributes(AttrDescription, EventDetailID, IndividualRecordID) "
        strSQL &= "VALUES(@AttrDescription, @EventDetailID, @IndividualRecordID)"
        Try

            ' An upper bound of 2 gives three slots, one per placeholder.
            Dim prmArray(2) As OleDbParameter
            prmArray(0) = New OleDbParameter("@AttrDescription", e.AttrDescription)
            prmArray(1) = New OleDbParameter("@EventDetailID", e.EventDetailID)
            prmArray(2) = New OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
            Return OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray, True)
        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try
    End Function
    Public Shared Sub edit(ByVal e As businessInfo.tblIndividualAttributes)
        strSQL = "UPDATE tbl_IndividualAttributes SET AttrDescription=@AttrDescription,EventDetailID=@EventDetailID,IndividualRecordID=@IndividualRecordID WHERE IndividualAttributeID=@IndividualAttributeID"
        Try
            ' The key parameter goes last because @IndividualAttributeID appears last in the
            ' statement (after the three SET values), and binding is positional.
            Dim prmArray(3) As OleDbParameter
            prmArray(0) = New OleDbParameter("@AttrDescription", e.AttrDescription)
            prmArray(1) = New OleDbParameter("@EventDetailID", e.EventDetailID)
            prmArray(2) = New OleDbParameter("@IndividualRecordID", e.IndividualRecordID)
            prmArray(3) = New OleDbParameter("@IndividualAttributeID", e.IndividualAttributeID)
            OleDbProvider.ExecuteOleDbCommand(strSQL, prmArray, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Soft delete only: the row stays in the table, and every select here ignores it through its
    ''' Del = 0 filter.
    ''' </summary>
    Public Shared Sub delete(ByVal IndividualAttributeID As Integer)
        strSQL = "UPDATE tbl_IndividualAttributes SET del=1 WHERE IndividualAttributeID=" & IndividualAttributeID
        Try
            OleDbProvider.ExecuteOleDbCommand(strSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Public Shared Function sel(ByVal IndividualAttributeID As Integer) As businessInfo.tblIndividualAttributes
        ' The RIGHT JOINs keep the event detail even when it has no place or address, leaving
        ' those columns null. Only attribute and event-detail Del flags are checked here. The IIf
        ' gives dateformat an empty string instead of null, which lets its read below skip a null
        ' check.
        strSQL = " SELECT tbl_IndividualAttributes.IndividualRecordID, tbl_IndividualAttributes.AttrDescription, IndividualAttributeID, tbl_Events.EventID, tbl_Events.Description, EventType, EventDate, " & _
                 " IIf(dateformat Is Not Null, dateformat,'') as dateformat, tbl_EventDetails.EventDetailDesc, tbl_Places.PlaceID, tbl_Places.PlaceName, tbl_Addresses.AddressID, tbl_Addresses.Address " & _
                 " FROM tbl_Addresses " & _
                 " RIGHT JOIN (tbl_Places RIGHT " & _
                 "       JOIN (tbl_Events " & _
                 " INNER JOIN (tbl_EventDetails " & _
                 " INNER JOIN tbl_IndividualAttributes " & _
                 " ON tbl_EventDetails.EventDetailID = tbl_IndividualAttributes.EventDetailID) " & _
                 " ON tbl_Events.EventID = tbl_EventDetails.EventID) " & _
                 " ON tbl_Places.PlaceID = tbl_EventDetails.PlaceID) " & _
                 " ON tbl_Addresses.AddressID = tbl_EventDetails.AddressID " & _
                 " WHERE tbl_IndividualAttributes.Del = 0 AND tbl_EventDetails.Del = 0 AND IndividualAttributeID = " & IndividualAttributeID
        ' Returned as-is with default fields when no active row matches the ID.
        Dim tbl As New businessInfo.tblIndividualAttributes
        Dim rdy As OleDbDataReader
        Try
            rdy = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            If rdy.Read Then
                ' These two columns are assigned without a null check.
                tbl.IndividualRecordID = rdy("IndividualRecordID")
                tbl.EventID = rdy("EventID")

                ' Null text columns become "", and null numeric columns become 0.
                tbl.AttrDescription = IIf(IsDBNull(rdy("AttrDescription")), "", rdy("AttrDescription"))
                tbl.Description = IIf(IsDBNull(rdy("Description")), "", rdy("Description"))
                tbl.EventDetailDesc = IIf(IsDBNull(rdy("EventDetailDesc")), "", rdy("EventDetailDesc"))
                tbl.EventDate = IIf(IsDBNull(rdy("EventDate")), "", rdy("EventDate"))
                tbl.DateFormat = rdy("DateFormat")
                tbl.EventType = IIf(IsDBNull(rdy("EventType")), 0, rdy("EventType"))
                tbl.PlaceID = IIf(IsDBNull(rdy("PlaceID")), 0, rdy("PlaceID"))
                tbl.AddressId = IIf(IsDBNull(rdy("PlaceID")), 0, rdy("PlaceID"))
                ' Address takes the place name, while Address2 and Address2Id take the joined
                ' address text and key.
                tbl.Address = IIf(IsDBNull(rdy("PlaceName")), "", rdy("PlaceName"))
                tbl.Address2 = IIf(IsDBNull(rdy("Address")), "", rdy("Address"))
                tbl.Address2Id = IIf(IsDBNull(rdy("AddressID")), 0, rdy("AddressID"))
            End If
            Return tbl
        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            ' rdy is still Nothing if ExecuteOleDbDataReader threw, hence the check before
            ' closing.
            If rdy IsNot Nothing Then rdy.Close()
            ' The Return in the Try block has already fixed the result, so clearing tbl here does
            ' not change what the caller receives.
            tbl = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lists an individual's active non-'RESI' attributes with event description, tag and date.
    ''' PlaceName is aliased as Address, and events must also be undeleted. Returns Nothing after a
    ''' logged exception.
    ''' </summary>
    Public Shared Function Attribute_Sel(ByVal IndividualRecordID As Integer) As DataSet
        strSQL = " SELECT tbl_IndividualAttributes.IndividualAttributeID, tbl_IndividualAttributes.AttrDescription, tbl_IndividualAttributes.EventDetailID, " & _
                 " tbl_Events.Description, tbl_Events.Tag, tbl_EventDetails.EventDate, " & _
                 " PlaceName AS Address " & _
                 " FROM tbl_Places RIGHT JOIN (tbl_Events INNER JOIN " & _
                 " (tbl_EventDetails INNER JOIN tbl_IndividualAttributes " & _
                 " ON tbl_EventDetails.EventDetailID = tbl_IndividualAttributes.EventDetailID) " & _
                 " ON tbl_Events.EventID = tbl_EventDetails.EventID) " & _
                 " ON tbl_Places.PlaceID = tbl_EventDetails.PlaceID " & _
                 " WHERE tbl_IndividualAttributes.Del = 0 AND tbl_EventDetails.Del = 0 AND tbl_Events.Del = 0 AND " & _
                 " IndividualRecordID = " & IndividualRecordID & " AND tbl_IndividualAttributes.AttrDescription<>'RESI' "

        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try
    End Function

    ''' <summary>
    ''' Counterpart of Attribute_Sel for 'RESI' rows only. The LEFT JOIN keeps residences whose
    ''' event detail has no address and adds the full address fields. Returns Nothing after a logged
    ''' exception.
    ''' </summary>
    Public Shared Function Attribute_SelResi(ByVal IndividualRecordID As Integer) As DataSet
        strSQL = " SELECT tbl_IndividualAttributes.IndividualAttributeID, tbl_IndividualAttributes.AttrDescription, tbl_IndividualAttributes.EventDetailID, " & _
                 "tbl_Events.Description, tbl_Events.Tag, tbl_EventDetails.EventDate, " & _
                 "tbl_Places.PlaceName, " & _
                 "tbl_Addresses.Address, tbl_Addresses.Address1, tbl_Addresses.Address2, tbl_Addresses.City, " & _
                 "tbl_Addresses.State, tbl_Addresses.PostCode, tbl_Addresses.Country, tbl_Addresses.Phone " & _
                 " FROM (tbl_Places RIGHT JOIN (tbl_Events INNER JOIN " & _
                 "(tbl_EventDetails INNER JOIN tbl_IndividualAttributes ON tbl_EventDetails.EventDetailID = " & _
                 "tbl_IndividualAttributes.EventDetailID) ON tbl_Events.EventID = tbl_EventDetails.EventID) " & _
                 "ON tbl_Places.PlaceID = tbl_EventDetails.PlaceID) " & _
                 "LEFT JOIN tbl_Addresses ON tbl_EventDetails.AddressID = tbl_Addresses.AddressID " & _
                 " WHERE tbl_IndividualAttributes.Del=0 AND tbl_EventDetails.Del=0 AND tbl_Events.Del=0 And IndividualRecordID = " & IndividualRecordID & " AND tbl_IndividualAttributes.AttrDescription='RESI' "
        Try
            Return OleDbProvider.ExecuteDataset(strSQL, False)
        Catch ex As Exception
            ErrorLog.Log(ex)

        End Try
    End Function

    ''' <summary>
    ''' Looks up the event detail linked to an active attribute.
    ''' </summary>
    Public Shared Function EventDetails_Sel(ByVal IndividualAttributeID As Integer) As Integer
        strSQL = " SELECT EventDetailID FROM tbl_IndividualAttributes " & _
                 " WHERE Del = 0 " & _
                 " AND IndividualAttributeID = " & IndividualAttributeID
        Dim rdy As OleDbDataReader
        Try
            rdy = OleDbProvider.ExecuteOleDbDataReader(strSQL)
            ' Stays 0 when no active attribute has that ID, so 0 means "not found". An exception
            ' also ends in 0, the Integer default.
            Dim EventDetailID As Integer = 0
            If rdy.Read Then
                EventDetailID = rdy("EventDetailID")
            End If
            Return EventDetailID
        Catch ex As Exception
            ErrorLog.Log(ex)

        Finally
            If rdy IsNot Nothing Then rdy.Close()
        End Try
    End Function

End Class
End Namespace

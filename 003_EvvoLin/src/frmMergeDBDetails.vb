''' <summary>
''' Copies every non-deleted row of one genealogy database into another. The constructor reads all
''' sixteen tables into datasets, then points the "family" setting at the database named by
''' stPrevDB, and btnYes_Click inserts the rows there. Each insert keeps the source row's own key in
''' an ...IDRef column and keeps its foreign keys as source values. Follow-up UPDATE ... INNER JOIN
''' statements then swap those old keys for the keys of the new rows by matching on the IDRef
''' columns. Each fix-up joins to tables filled by earlier steps, so the order of the Add calls
''' matters. All methods share stSQL as scratch.
''' </summary>
Public Class frmMergeDBDetails

#Region "Public Declaration"

    Public frmDatabase As frmDatabase

#End Region

#Region "Member Variable"

    ''' <summary>
    ''' Scratch buffer for the statement being built. Every method overwrites it before running it,
    ''' so no method can rely on its value after calling another method that also writes it.
    ''' UpdateAllFamEvents, for one, calls UpdateFamEvents inside its loop and reads only its
    ''' dataset afterwards.
    ''' </summary>
    Private stSQL As String

#End Region

#Region "Translation"

    ''' <summary>
    ''' Localised text filled by langSettings and shown by btnYes_Click only after every Add step
    ''' has returned without throwing.
    ''' </summary>
    Private stSuccesffullyMerged As String

#End Region

#Region "Database"

    ''' <summary>
    ''' Snapshot of the source database, one dataset per table, each holding only rows with Del=0.
    ''' They are filled once in the constructor, read by the Add methods during the merge, and
    ''' disposed in the Closing handler.
    ''' </summary>
    Private dsAddr As New DataSet
    Private dsPlace As New DataSet
    Private dsCTFL As New DataSet
    Private dsEveDet As New DataSet
    Private dsFamEve As New DataSet
    Private dsFamRec As New DataSet
    Private dsIndiAttr As New DataSet
    Private dsIndiEve As New DataSet
    Private dsIndiRec As New DataSet
    Private dsMultLink As New DataSet
    Private dsMultRec As New DataSet
    Private dsNotes As New DataSet
    Private dsNames As New DataSet
    Private dsSourCit As New DataSet
    Private dsSourRec As New DataSet
    Private dsSTFL As New DataSet

#End Region

#Region "Constructor"

    ''' <summary>
    ''' stPrevDB is a file name appended to WFFamilyPath. The order here matters: every dataset is
    ''' loaded while the database configured on entry is still the current one. Only after the last
    ''' read is the "family" setting rewritten to stPrevDB, so the reads come from the first
    ''' database and the family value read afterwards names the second.
    ''' </summary>
    Public Sub New(ByVal stPrevDB As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        langSettings()

        ' Populate the datasets
        '---------------------------------------
        dsAddr = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_Addresses WHERE Del=0", False)
        ' Each query filters Del=0, so rows already marked deleted in the source are never copied.
        dsPlace = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_Places WHERE Del=0", False)
        dsCTFL = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_ChildToFamilyLink WHERE Del=0", False)
        dsEveDet = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_EventDetails WHERE Del=0", False)
        dsFamEve = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_FamilyEvents WHERE Del=0", False)
        dsFamRec = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_FamilyRecords WHERE Del=0", False)
        ' The to-be-merged totals come straight from the row counts. For example, 42 non-deleted
        ' family rows show 42 here, whatever the merge later manages to insert.
        Me.lblTotalFamily.Text = dsFamRec.Tables(0).Rows.Count
        dsIndiAttr = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_IndividualAttributes WHERE Del=0", False)
        dsIndiEve = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_IndividualEvents WHERE Del=0", False)
        dsIndiRec = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_IndividualRecords WHERE Del=0", False)
        Me.lblTotalIndividual.Text = dsIndiRec.Tables(0).Rows.Count
        dsMultLink = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_MultimediaLinks WHERE Del=0", False)
        dsMultRec = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_MultimediaRecords WHERE Del=0", False)
        dsNotes = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_Notes WHERE Del=0", False)
        ' Ordering by PersonalNameID and then IsDefault fixes the sequence in which AddNames hands
        ' the names, each with its isDefault flag, to tblPersonalName.add.
        dsNames = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_PersonalName WHERE Del=0 ORDER BY PersonalNameID, IsDefault", False)
        dsSourCit = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_SourceCitation WHERE Del=0", False)
        dsSourRec = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_SourceRecords WHERE Del=0", False)
        Me.lblTotalSources.Text = dsSourRec.Tables(0).Rows.Count
        dsSTFL = OleDbProvider.ExecuteDataset("SELECT * FROM tbl_SpouseToFamilyLink WHERE Del=0", False)
        ' Called after the last read of the source tables and before the settings file is edited
        ' below.
        OleDbProvider.disposeConnection()

        ' Replace the config file
        '---------------------------------------
        BusinessRules.EditConfig(WFConfigPath & "\appsettings.config", "family", WFFamilyPath & stPrevDB)

        ' Reload new family
        glbfamily = appSettings.f("family")

    End Sub

#End Region

#Region "Private Sub"

    ''' <summary>
    ''' Runs the whole merge. Sources and names come first. Addresses and places precede event
    ''' details, whose fix-up joins places. Individual events and attributes precede individuals,
    ''' whose fix-ups join them, names and addresses. Family events precede families. Citations
    ''' follow all the owners they can point at, notes follow citations, and multimedia records
    ''' precede their links.
    ''' </summary>
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            ' AddSource, AddFamily and AddIndividual call Application.DoEvents inside their loops.
            ' Disabling the button stops a click processed during those calls from starting the
            ' merge a second time.
            btnYes.Enabled = False

            BusinessRules.UpdateReference(True)

            ' Each step logs its error and throws it on, so a failed step ends the merge here,
            ' without the success message.
            AddSource()
            AddNames()
            AddAddress()
            AddPlace()
            AddEventDetails()
            AddIndividualEvents()
            AddIndividualAttribute()
            AddIndividual()
            AddFamilyEvents()
            AddFamily()
            AddSourceCitation()
            AddNotes()
            AddMultimediaRecords()
            AddMultimediaLinks()

            ' Reached only when no Add step threw. Closing the form raises the Closing handler,
            ' which disposes the datasets.
            MsgBox(stSuccesffullyMerged, MsgBoxStyle.Information)
            Me.Close()
        Catch ex As Exception
            ' The failing step has already logged this exception before rethrowing, so it is
            ' logged again here. The form stays open with its datasets, so pressing Continue again
            ' runs every step from AddSource.
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
            ' Runs on both paths; after success the form is already closing.
            btnYes.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Closes without inserting anything; the settings change made in the constructor is left as it
    ''' is.
    ''' </summary>
    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Releases the sixteen snapshot datasets whenever the form closes, whether after a merge or a
    ''' cancel.
    ''' </summary>
    Private Sub frmMergeDBDetails_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Dispose datasets
        '----------------------------------
        dsAddr.Dispose()
        dsPlace.Dispose()
        dsCTFL.Dispose()
        dsEveDet.Dispose()
        dsFamEve.Dispose()
        dsFamRec.Dispose()
        dsIndiAttr.Dispose()
        dsIndiEve.Dispose()
        dsIndiRec.Dispose()
        dsMultLink.Dispose()
        dsMultRec.Dispose()
        dsNotes.Dispose()
        dsNames.Dispose()
        dsSourCit.Dispose()
        dsSourRec.Dispose()
        dsSTFL.Dispose()

    End Sub

#End Region

#Region "Private Function"

    ''' <summary>
    ''' Copies source records, keeping the trimmed source SourceRecordID in SourceRecordIDRef.
    ''' UpdateSourceCitSourRec and the SouRec branches of the note and multimedia fix-ups match on
    ''' that value to map old keys to new ones. Category is written into the SQL text; the text
    ''' fields go through parameters.
    ''' </summary>
    Private Sub AddSource()

        ' Adding new source
        '--------------------------------
        Try
            For i As Integer = 0 To dsSourRec.Tables(0).Rows.Count - 1
                ' Lets the form repaint, so the import counter below visibly advances during a
                ' long loop.
                Application.DoEvents()

                ' Trace: a source row with SourceRecordID 7 and Category 2 ends the VALUES list
                ' with "@Text,7,2)". The new row then carries SourceRecordIDRef 7 beside whatever
                ' SourceRecordID the target assigns.
                stSQL = "INSERT INTO tbl_SourceRecords(DataEvent,DataEventDate,DataEventPlace,DataAgency,SourceOriginator," & _
                        "[Title],Abbr,PublicationFacts,[Text],SourceRecordIDRef,Category)"

                stSQL &= "VALUES(@DataEvent,@DataEventDate,@DataEventPlace,@DataAgency,@SourceOriginator," & _
                         "@Title,@Abbr,@PublicationFacts,@Text," & _
                         Trim(dsSourRec.Tables(0).Rows(i).Item("SourceRecordID").ToString) & "," & _
                         dsSourRec.Tables(0).Rows(i).Item("Category") & ")"

                ' Val reads the label's current number and one is added, so the counter advances
                ' once per inserted source.
                lblImpSource.Text = Val(lblImpSource.Text) + 1

                ' OLE DB binds parameters by position, not by name, so these nine entries (indexes
                ' 0 to 8) must stay in the order their placeholders appear in the VALUES list.
                Dim params(8) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@DataEvent", dsSourRec.Tables(0).Rows(i).Item("DataEvent").ToString)
                params(1) = New OleDb.OleDbParameter("@DataEventDate", dsSourRec.Tables(0).Rows(i).Item("DataEventDate").ToString)
                params(2) = New OleDb.OleDbParameter("@DataEventPlace", dsSourRec.Tables(0).Rows(i).Item("DataEventPlace").ToString)
                params(3) = New OleDb.OleDbParameter("@DataAgency", dsSourRec.Tables(0).Rows(i).Item("DataAgency").ToString)
                params(4) = New OleDb.OleDbParameter("@SourceOriginator", dsSourRec.Tables(0).Rows(i).Item("SourceOriginator").ToString)
                params(5) = New OleDb.OleDbParameter("@Title", dsSourRec.Tables(0).Rows(i).Item("Title").ToString)
                params(6) = New OleDb.OleDbParameter("@Abbr", dsSourRec.Tables(0).Rows(i).Item("Abbr").ToString)
                params(7) = New OleDb.OleDbParameter("@PublicationFacts", dsSourRec.Tables(0).Rows(i).Item("PublicationFacts").ToString)
                params(8) = New OleDb.OleDbParameter("@Text", dsSourRec.Tables(0).Rows(i).Item("Text").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies addresses through businessDB.tblAddresses.add rather than raw SQL, with the source
    ''' AddressID placed in AddressIDRef. UpdateIndiAddress, run from AddIndividual, matches
    ''' individuals' AddressID against that value, so this step must come before AddIndividual.
    ''' </summary>
    Private Sub AddAddress()

        ' Adding new Address
        '--------------------------------
        Try
            ' One object serves every row. Each field set in the loop is reassigned on every pass
            ' before add is called, so none of those values carries over from the previous row.
            Dim tblAddr As New businessInfo.tblAddresses
            For i As Integer = 0 To dsAddr.Tables(0).Rows.Count - 1
                tblAddr.AddressIDRef = dsAddr.Tables(0).Rows(i).Item("AddressID").ToString
                tblAddr.Address = dsAddr.Tables(0).Rows(i).Item("Address").ToString
                tblAddr.Address1 = dsAddr.Tables(0).Rows(i).Item("Address1").ToString
                tblAddr.Address2 = dsAddr.Tables(0).Rows(i).Item("Address2").ToString
                tblAddr.City = dsAddr.Tables(0).Rows(i).Item("City").ToString
                tblAddr.State = dsAddr.Tables(0).Rows(i).Item("State").ToString
                tblAddr.PostCode = dsAddr.Tables(0).Rows(i).Item("PostCode").ToString
                tblAddr.Country = dsAddr.Tables(0).Rows(i).Item("Country").ToString
                tblAddr.Phone = dsAddr.Tables(0).Rows(i).Item("Phone").ToString
                businessDB.tblAddresses.add(tblAddr)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies places the same way, with the source PlaceID in PlaceIDRef. UpdateEventDetailsPlace
    ''' joins on that column, which is why btnYes_Click runs this before AddEventDetails.
    ''' </summary>
    Private Sub AddPlace()

        ' Adding new Place
        '--------------------------------
        Try
            Dim tblPlace As New businessInfo.tblPlaces
            For i As Integer = 0 To dsPlace.Tables(0).Rows.Count - 1
                tblPlace.PlaceIDRef = dsPlace.Tables(0).Rows(i).Item("PlaceID").ToString
                tblPlace.PlaceName = dsPlace.Tables(0).Rows(i).Item("PlaceName").ToString
                tblPlace.SubmitterTextTemp = dsPlace.Tables(0).Rows(i).Item("SubmitterTextTemp").ToString
                businessDB.tblPlaces.add(tblPlace)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts event details with the source PlaceID and EventID written straight into the SQL and
    ''' the source EventDetailID kept in EventDetailIDRef. PlaceID is remapped by
    ''' UpdateEventDetailsPlace once the loop ends. The individual and family event fix-ups later
    ''' match their references against EventDetailIDRef.
    ''' </summary>
    Private Sub AddEventDetails()

        ' Adding new eventdetails
        '--------------------------------
        Try
            For i As Integer = 0 To dsEveDet.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_EventDetails(EventType,EventDetailDesc,EventDate,CauseOfEvent,PlaceID,EventID,EventDetailIDRef)"
                ' Trace: a detail with PlaceID 15 and EventID 3 yields
                ' "...@CauseOfEvent,15,3,@EventDetailIDRef)". Until the update after the loop
                ' runs, 15 is still the source database's place key.
                stSQL &= "VALUES(@EventType,@EventDetailDesc,@EventDate,@CauseOfEvent," & dsEveDet.Tables(0).Rows(i).Item("PlaceID") & "," & dsEveDet.Tables(0).Rows(i).Item("EventID") & ",@EventDetailIDRef)"

                ' Five positional parameters, in the order their placeholders appear.
                Dim params(4) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@EventType", dsEveDet.Tables(0).Rows(i).Item("EventType").ToString)
                params(1) = New OleDb.OleDbParameter("@EventDetailDesc", dsEveDet.Tables(0).Rows(i).Item("EventDetailDesc").ToString)
                params(2) = New OleDb.OleDbParameter("@EventDate", dsEveDet.Tables(0).Rows(i).Item("EventDate").ToString)
                params(3) = New OleDb.OleDbParameter("@CauseOfEvent", dsEveDet.Tables(0).Rows(i).Item("CauseOfEvent").ToString)
                params(4) = New OleDb.OleDbParameter("@EventDetailIDRef", dsEveDet.Tables(0).Rows(i).Item("EventDetailID").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
            ' One joined UPDATE remaps the places of all new details at once, so it runs after the
            ' loop rather than per row.
            UpdateEventDetailsPlace()
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Replaces each detail's old PlaceID with the new key of the place whose PlaceIDRef equals it.
    ''' For example, a place inserted with PlaceIDRef 15 and given key 88 turns a detail's PlaceID
    ''' 15 into 88. The EventDetailIDRef test limits this to details carrying a reference value, as
    ''' AddEventDetails sets. Errors are only logged, so the merge continues.
    ''' </summary>
    Private Sub UpdateEventDetailsPlace()
        stSQL = "UPDATE tbl_Places AS P " & _
                "INNER JOIN tbl_EventDetails AS ED ON P.PlaceIDRef=ED.PlaceID " & _
                "SET ED.PlaceID = P.PlaceID " & _
                "WHERE P.Del=0 AND ED.Del=0 AND ED.EventDetailIDRef<>''"
        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies citations, writing the source SourceRecordID, Quay and OwnerID into the SQL text and
    ''' storing OwnerID in the OwnerIDRef column. The two calls after the loop map SourceRecordID to
    ''' the new source records and fill OwnerID from the new owner rows. It runs late in
    ''' btnYes_Click because those owner tables must already be merged.
    ''' </summary>
    Private Sub AddSourceCitation()

        ' Adding new sourcecitation
        '--------------------------------
        Try
            For i As Int32 = 0 To dsSourCit.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_SourceCitation(SourceRecordID,SourceCitationIDRef,Page,EventType,EventRole,DataDate,DateFormat,DataText,Quay,OwnerIDRef,OwnerType)"

                ' Trace: SourceRecordID 7, Quay 3 and OwnerID 40 give
                ' "VALUES(7,@SourceCitationIDRef,...,@DataText,3,40,@OwnerType)". The 7 remains
                ' the source key until UpdateSourceCitSourRec runs.
                stSQL &= " VALUES(" & _
                        dsSourCit.Tables(0).Rows(i).Item("SourceRecordID") & "," & _
                        "@SourceCitationIDRef,@Page,@EventType,@EventRole,@DataDate,@DateFormat,@DataText," & _
                        dsSourCit.Tables(0).Rows(i).Item("Quay") & "," & _
                        dsSourCit.Tables(0).Rows(i).Item("OwnerID") & ",@OwnerType)"

                ' Eight positional parameters; their order must follow the placeholders, skipping
                ' the three values written inline.
                Dim params(7) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@SourceCitationIDRef", dsSourCit.Tables(0).Rows(i).Item("SourceCitationID").ToString)
                params(1) = New OleDb.OleDbParameter("@Page", dsSourCit.Tables(0).Rows(i).Item("Page").ToString)
                params(2) = New OleDb.OleDbParameter("@EventType", dsSourCit.Tables(0).Rows(i).Item("EventType").ToString)
                params(3) = New OleDb.OleDbParameter("@EventRole", dsSourCit.Tables(0).Rows(i).Item("EventRole").ToString)
                params(4) = New OleDb.OleDbParameter("@DataDate", dsSourCit.Tables(0).Rows(i).Item("DataDate").ToString)
                params(5) = New OleDb.OleDbParameter("@DateFormat", dsSourCit.Tables(0).Rows(i).Item("DateFormat").ToString)
                params(6) = New OleDb.OleDbParameter("@DataText", dsSourCit.Tables(0).Rows(i).Item("DataText").ToString)
                params(7) = New OleDb.OleDbParameter("@OwnerType", dsSourCit.Tables(0).Rows(i).Item("OwnerType").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
            UpdateSourceCitSourRec()
            UpdateSourceCitOwnerID()
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when the snapshot held source records. The citation's SourceRecordID is trimmed
    ''' before comparing, because AddSource stored the IDRef trimmed. For example, a citation
    ''' holding 7 and a source with IDRef 7 and new key 120 ends with SourceRecordID 120.
    ''' </summary>
    Private Sub UpdateSourceCitSourRec()
        If dsSourRec.Tables(0).Rows.Count > 0 Then

            stSQL = "UPDATE tbl_SourceRecords INNER JOIN tbl_SourceCitation " & _
                    "ON tbl_SourceRecords.SourceRecordIDRef=trim(tbl_SourceCitation.SourceRecordID) " & _
                    "SET tbl_SourceCitation.SourceRecordID = tbl_SourceRecords.SourceRecordID " & _
                    "WHERE tbl_SourceCitation.SourceCitationIDRef<>''"

            Try
                OleDbProvider.ExecuteOleDbCommand(stSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the distinct owner types among citations with a nonzero OwnerIDRef and runs one joined
    ''' UPDATE per type. Each UPDATE copies the new key of the owner whose IDRef equals the trimmed
    ''' OwnerIDRef into OwnerID. The handled types are IndRec, IndEve, IndAtt, FamRec and FamEve;
    ''' any other type falls to Case Else and gets no OwnerID here.
    ''' </summary>
    Private Sub UpdateSourceCitOwnerID()
        Dim ds As New DataSet

        stSQL = "SELECT DISTINCT(OwnerType) FROM tbl_SourceCitation WHERE OwnerIDRef<>0"

        Try
            ds = OleDbProvider.ExecuteDataset(stSQL, False)
            For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                ' Compares the stored text with each enum member's name, so a row holding "IndEve"
                ' takes the IndEve branch.
                Select Case ds.Tables(0).Rows(i).Item("OwnerType")
                    Case OwnerType.IndRec.ToString

                        stSQL = "UPDATE tbl_IndividualRecords " & _
                                "INNER JOIN tbl_SourceCitation " & _
                                "ON tbl_IndividualRecords.IndividualRecordIDRef=trim(tbl_SourceCitation.OwnerIDRef) " & _
                                "SET tbl_SourceCitation.OwnerID = tbl_IndividualRecords.IndividualRecordID " & _
                                "WHERE tbl_IndividualRecords.Del=0 AND tbl_SourceCitation.Del=0 AND " & _
                                "tbl_SourceCitation.OwnerType='IndRec'"


                    Case OwnerType.IndEve.ToString
                        stSQL = "UPDATE tbl_SourceCitation " & _
                                "INNER JOIN tbl_IndividualEvents " & _
                                "ON trim(tbl_SourceCitation.OwnerIDRef)=tbl_IndividualEvents.IndividualEventIDRef " & _
                                "SET tbl_SourceCitation.OwnerID = tbl_IndividualEvents.IndividualEventID " & _
                                "WHERE tbl_SourceCitation.Del=0 AND tbl_IndividualEvents.Del=0 AND " & _
                                "tbl_SourceCitation.OwnerType='IndEve'"

                    Case OwnerType.IndAtt.ToString
                        stSQL = "UPDATE tbl_SourceCitation " & _
                                "INNER JOIN tbl_IndividualAttributes " & _
                                "ON trim(tbl_SourceCitation.OwnerIDRef)=tbl_IndividualAttributes.IndividualAttributeIDRef " & _
                                "SET tbl_SourceCitation.OwnerID = tbl_IndividualAttributes.IndividualAttributeID " & _
                                "WHERE tbl_SourceCitation.Del=0 AND tbl_IndividualAttributes.Del=0 AND " & _
                                "tbl_SourceCitation.OwnerType='IndAtt'"

                    Case OwnerType.FamRec.ToString
                        stSQL = "UPDATE tbl_SourceCitation " & _
                                "INNER JOIN tbl_FamilyRecords " & _
                                "ON trim(tbl_SourceCitation.OwnerIDRef)=tbl_FamilyRecords.FamilyRecordIDRef " & _
                                "SET tbl_SourceCitation.OwnerID = tbl_FamilyRecords.FamilyRecordID " & _
                                "WHERE tbl_SourceCitation.Del=0 AND tbl_FamilyRecords.Del=0 AND " & _
                                "tbl_SourceCitation.OwnerType='FamRec'"

                    Case OwnerType.FamEve.ToString
                        stSQL = "UPDATE tbl_SourceCitation " & _
                                "INNER JOIN tbl_FamilyEvents " & _
                                "ON trim(tbl_SourceCitation.OwnerIDRef)=tbl_FamilyEvents.FamilyEventIDRef " & _
                                "SET tbl_SourceCitation.OwnerID = tbl_FamilyEvents.FamilyEventID " & _
                                "WHERE tbl_SourceCitation.Del=0 AND tbl_FamilyEvents.Del=0 AND " & _
                                "tbl_SourceCitation.OwnerType='FamEve'"

                    Case Else
                        stSQL = ""
                End Select

                ' If one type's UPDATE throws, control jumps to the Catch, so the types after it
                ' in the list are not processed; the error is only logged.
                If stSQL <> "" Then
                    OleDbProvider.ExecuteOleDbCommand(stSQL)
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Runs on both paths, after a failed query as well as after the loop.
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies notes, writing the source OwnerID into the SQL as OwnerIDRef, then lets
    ''' UpdateNotesOwnerID fill OwnerID. It follows AddSourceCitation because a note can belong to a
    ''' citation (SouCit) as well as to a source record (SouRec).
    ''' </summary>
    Private Sub AddNotes()

        ' Adding new notes
        '--------------------------------
        Try
            For i As Integer = 0 To dsNotes.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_Notes(SubmitterText,SubmitterTextTemp,OwnerIDRef,OwnerType)"
                ' Trace: a note with OwnerID 12 gives
                ' "VALUES(@SubmitterText,@SubmitterTextTemp,12,@OwnerType)".
                stSQL &= " VALUES(@SubmitterText,@SubmitterTextTemp," & dsNotes.Tables(0).Rows(i).Item("OwnerID") & ",@OwnerType)"

                Dim params(2) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@SubmitterText", dsNotes.Tables(0).Rows(i).Item("SubmitterText").ToString)
                params(1) = New OleDb.OleDbParameter("@SubmitterTextTemp", dsNotes.Tables(0).Rows(i).Item("SubmitterTextTemp").ToString)
                params(2) = New OleDb.OleDbParameter("@OwnerType", dsNotes.Tables(0).Rows(i).Item("OwnerType").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
            UpdateNotesOwnerID()
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same per-owner-type scheme as UpdateSourceCitOwnerID, but handles seven types,
    ''' adding SouCit and SouRec. The distinct list comes from notes with a non-empty OwnerIDRef. A
    ''' type outside the seven leaves stSQL empty and is skipped.
    ''' </summary>
    Private Sub UpdateNotesOwnerID()
        Dim ds As New DataSet

        stSQL = "SELECT DISTINCT(OwnerType) FROM tbl_Notes WHERE OwnerIDRef<>''"

        Try
            ds = OleDbProvider.ExecuteDataset(stSQL, False)
            For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                ' The Select compares the row's text with each enum name. For example, "SouRec"
                ' joins on tbl_SourceRecords.SourceRecordIDRef, which AddSource filled.
                Select Case ds.Tables(0).Rows(i).Item("OwnerType")
                    Case OwnerType.IndRec.ToString

                        stSQL = "UPDATE tbl_IndividualRecords " & _
                                "INNER JOIN tbl_Notes " & _
                                "ON tbl_IndividualRecords.IndividualRecordIDRef=trim(tbl_Notes.OwnerIDRef) " & _
                                "SET tbl_Notes.OwnerID = tbl_IndividualRecords.IndividualRecordID " & _
                                "WHERE tbl_IndividualRecords.Del=0 AND tbl_Notes.Del=0 AND " & _
                                "tbl_Notes.OwnerType='IndRec'"
                    Case OwnerType.IndEve.ToString

                        stSQL = "UPDATE tbl_Notes " & _
                                "INNER JOIN tbl_IndividualEvents " & _
                                "ON trim(tbl_Notes.OwnerIDRef)=tbl_IndividualEvents.IndividualEventIDRef " & _
                                "SET tbl_Notes.OwnerID = tbl_IndividualEvents.IndividualEventID " & _
                                "WHERE tbl_Notes.Del=0 AND tbl_IndividualEvents.Del=0 AND " & _
                                "tbl_Notes.OwnerType='IndEve'"

                    Case OwnerType.IndAtt.ToString

                        stSQL = "UPDATE tbl_Notes " & _
                                "INNER JOIN tbl_IndividualAttributes " & _
                                "ON trim(tbl_Notes.OwnerIDRef)=tbl_IndividualAttributes.IndividualAttributeIDRef " & _
                                "SET tbl_Notes.OwnerID = tbl_IndividualAttributes.IndividualAttributeID " & _
                                "WHERE tbl_Notes.Del=0 AND tbl_IndividualAttributes.Del=0 AND " & _
                                "tbl_Notes.OwnerType='IndAtt'"

                    Case OwnerType.FamRec.ToString

                        stSQL = "UPDATE tbl_Notes " & _
                                "INNER JOIN tbl_FamilyRecords " & _
                                "ON trim(tbl_Notes.OwnerIDRef)=tbl_FamilyRecords.FamilyRecordIDRef " & _
                                "SET tbl_Notes.OwnerID = tbl_FamilyRecords.FamilyRecordID " & _
                                "WHERE tbl_Notes.Del=0 AND tbl_FamilyRecords.Del=0 AND " & _
                                "tbl_Notes.OwnerType='FamRec'"

                    Case OwnerType.FamEve.ToString

                        stSQL = "UPDATE tbl_Notes " & _
                                "INNER JOIN tbl_FamilyEvents " & _
                                "ON trim(tbl_Notes.OwnerIDRef)=tbl_FamilyEvents.FamilyEventIDRef " & _
                                "SET tbl_Notes.OwnerID = tbl_FamilyEvents.FamilyEventID " & _
                                "WHERE tbl_Notes.Del=0 AND tbl_FamilyEvents.Del=0 AND " & _
                                "tbl_Notes.OwnerType='FamEve'"

                    Case OwnerType.SouCit.ToString

                        stSQL = "UPDATE tbl_Notes " & _
                                "INNER JOIN tbl_SourceCitation " & _
                                "ON trim(tbl_Notes.OwnerIDRef)=tbl_SourceCitation.SourceCitationIDRef " & _
                                "SET tbl_Notes.OwnerID = tbl_SourceCitation.SourceCitationID " & _
                                "WHERE tbl_Notes.Del=0 AND tbl_SourceCitation.Del=0 AND " & _
                                "tbl_Notes.OwnerType='SouCit'"

                    Case OwnerType.SouRec.ToString

                        stSQL = "UPDATE tbl_Notes " & _
                            "INNER JOIN tbl_SourceRecords " & _
                            "ON trim(tbl_Notes.OwnerIDRef)=tbl_SourceRecords.SourceRecordIDRef " & _
                            "SET tbl_Notes.OwnerID = tbl_SourceRecords.SourceRecordID " & _
                            "WHERE tbl_Notes.Del=0 AND tbl_SourceRecords.Del=0 AND " & _
                            "tbl_Notes.OwnerType='SouRec'"
                    Case Else

                        stSQL = ""
                End Select

                If stSQL <> "" Then
                    OleDbProvider.ExecuteOleDbCommand(stSQL)
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally : ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies multimedia records, keeping the source key in MultimediaRecordIDRef. It must precede
    ''' AddMultimediaLinks, whose fix-up matches link keys against that column.
    ''' </summary>
    Private Sub AddMultimediaRecords()

        ' Adding new multimediarecords
        '--------------------------------
        Try
            For i As Integer = 0 To dsMultRec.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_MultimediaRecords(Format, Title, File, MultimediaDesc, MultimediaRecordIDRef, [isLink]) "
                ' isLink goes into the SQL text as whatever ToString yields for the stored value,
                ' while the five text columns use parameters.
                stSQL &= "VALUES(@Format, @Title, @File, @MultimediaDesc, @MultimediaRecordIDRef, " & dsMultRec.Tables(0).Rows(i).Item("isLink").ToString & ")"


                ' Five positional parameters, in the order their placeholders appear.
                Dim params(4) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@Format", dsMultRec.Tables(0).Rows(i).Item("Format").ToString)
                params(1) = New OleDb.OleDbParameter("@Title", dsMultRec.Tables(0).Rows(i).Item("Title").ToString)
                params(2) = New OleDb.OleDbParameter("@File", dsMultRec.Tables(0).Rows(i).Item("File").ToString)
                params(3) = New OleDb.OleDbParameter("@MultimediaDesc", dsMultRec.Tables(0).Rows(i).Item("MultimediaDesc").ToString)
                params(4) = New OleDb.OleDbParameter("@MultimediaRecordIDRef", dsMultRec.Tables(0).Rows(i).Item("MultimediaRecordID").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts links holding the source MultimediaRecordID and, in OwnerIDRef, the source OwnerID.
    ''' It then repoints the record key and afterwards fills OwnerID for all seven owner types. It
    ''' runs last in btnYes_Click, because owners of every kind and the multimedia records must
    ''' already exist.
    ''' </summary>
    Private Sub AddMultimediaLinks()

        ' Adding new multimedialinks
        '--------------------------------
        Try
            For i As Integer = 0 To dsMultLink.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_MultimediaLinks(MultimediaRecordID,OwnerIDRef,OwnerType)"
                ' Trace: a link to multimedia record 5 gives "VALUES(5,@OwnerIDRef,@OwnerType)".
                stSQL &= " VALUES(" & dsMultLink.Tables(0).Rows(i).Item("MultimediaRecordID") & ",@OwnerIDRef,@OwnerType)"

                Dim params(1) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@OwnerIDRef", dsMultLink.Tables(0).Rows(i).Item("OwnerID").ToString)
                params(1) = New OleDb.OleDbParameter("@OwnerType", dsMultLink.Tables(0).Rows(i).Item("OwnerType").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
            UpdateMultiLinkMultiRecID()
            UpdateMultiLinkOwnerID()
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' A link inserted with MultimediaRecordID 5 joins the record whose trimmed-match
    ''' MultimediaRecordIDRef is 5 and takes its new key, for example 31. The OwnerIDRef&lt;&gt;0
    ''' test limits the update to links with a nonzero owner reference, and both sides must have
    ''' Del=0.
    ''' </summary>
    Private Sub UpdateMultiLinkMultiRecID()
        stSQL = "UPDATE tbl_MultimediaLinks " & _
                "INNER JOIN tbl_MultimediaRecords " & _
                "ON trim(tbl_MultimediaLinks.MultimediaRecordID)=tbl_MultimediaRecords.MultimediaRecordIDRef " & _
                "SET tbl_MultimediaLinks.MultimediaRecordID = tbl_MultimediaRecords.MultimediaRecordID " & _
                "WHERE tbl_MultimediaLinks.Del=0 AND tbl_MultimediaRecords.Del=0 AND tbl_MultimediaLinks.OwnerIDRef<>0"
        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Issues one UPDATE per distinct owner type among links with a nonzero OwnerIDRef. Each sets
    ''' OwnerID to the new key of the owner whose IDRef equals the trimmed OwnerIDRef. All seven
    ''' owner types are handled; any other type is skipped. A failure stops the remaining types and
    ''' is only logged.
    ''' </summary>
    Private Sub UpdateMultiLinkOwnerID()
        Dim ds As New DataSet
        stSQL = "SELECT DISTINCT(OwnerType) FROM tbl_MultimediaLinks WHERE OwnerIDRef<>0"
        Try
            ds = OleDbProvider.ExecuteDataset(stSQL, False)
            For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                Select Case ds.Tables(0).Rows(i).Item("OwnerType")
                    Case OwnerType.IndRec.ToString

                        stSQL = "UPDATE tbl_IndividualRecords " & _
                                    "INNER JOIN tbl_MultimediaLinks " & _
                                    "ON tbl_IndividualRecords.IndividualRecordIDRef=trim(tbl_MultimediaLinks.OwnerIDRef) " & _
                                    "SET tbl_MultimediaLinks.OwnerID = tbl_IndividualRecords.IndividualRecordID " & _
                                    "WHERE tbl_IndividualRecords.Del=0 AND tbl_MultimediaLinks.Del=0 AND " & _
                                    "tbl_MultimediaLinks.OwnerType='IndRec'"

                    Case OwnerType.IndEve.ToString

                        stSQL = "UPDATE tbl_MultimediaLinks " & _
                                    "INNER JOIN tbl_IndividualEvents " & _
                                    "ON trim(tbl_MultimediaLinks.OwnerIDRef)=tbl_IndividualEvents.IndividualEventIDRef " & _
                                    "SET tbl_MultimediaLinks.OwnerID = tbl_IndividualEvents.IndividualEventID " & _
                                    "WHERE tbl_MultimediaLinks.Del=0 AND tbl_IndividualEvents.Del=0 AND " & _
                                    "tbl_MultimediaLinks.OwnerType='IndEve'"

                    Case OwnerType.IndAtt.ToString
                        stSQL = "UPDATE tbl_MultimediaLinks " & _
                                    "INNER JOIN tbl_IndividualAttributes " & _
                                    "ON trim(tbl_MultimediaLinks.OwnerIDRef)=tbl_IndividualAttributes.IndividualAttributeIDRef " & _
                                    "SET tbl_MultimediaLinks.OwnerID = tbl_IndividualAttributes.IndividualAttributeID " & _
                                    "WHERE tbl_MultimediaLinks.Del=0 AND tbl_IndividualAttributes.Del=0 AND " & _
                                    "tbl_MultimediaLinks.OwnerType='IndAtt'"

                    Case OwnerType.FamRec.ToString

                        stSQL = "UPDATE tbl_MultimediaLinks " & _
                                "INNER JOIN tbl_FamilyRecords " & _
                                "ON trim(tbl_MultimediaLinks.OwnerIDRef)=tbl_FamilyRecords.FamilyRecordIDRef " & _
                                "SET tbl_MultimediaLinks.OwnerID = tbl_FamilyRecords.FamilyRecordID " & _
                                "WHERE tbl_MultimediaLinks.Del=0 AND tbl_FamilyRecords.Del=0 AND " & _
                                "tbl_MultimediaLinks.OwnerType='FamRec'"

                    Case OwnerType.FamEve.ToString

                        stSQL = "UPDATE tbl_MultimediaLinks " & _
                                    "INNER JOIN tbl_FamilyEvents " & _
                                    "ON trim(tbl_MultimediaLinks.OwnerIDRef)=tbl_FamilyEvents.FamilyEventIDRef " & _
                                    "SET tbl_MultimediaLinks.OwnerID = tbl_FamilyEvents.FamilyEventID " & _
                                    "WHERE tbl_MultimediaLinks.Del=0 AND tbl_FamilyEvents.Del=0 AND " & _
                                    "tbl_MultimediaLinks.OwnerType='FamEve'"

                    Case OwnerType.SouRec.ToString

                        stSQL = "UPDATE tbl_MultimediaLinks " & _
                                "INNER JOIN tbl_SourceRecords " & _
                                "ON trim(tbl_MultimediaLinks.OwnerIDRef)=tbl_SourceRecords.SourceRecordIDRef " & _
                                "SET tbl_MultimediaLinks.OwnerID = tbl_SourceRecords.SourceRecordID " & _
                                "WHERE tbl_MultimediaLinks.Del=0 AND tbl_SourceRecords.Del=0 AND " & _
                                "tbl_MultimediaLinks.OwnerType='SouRec'"

                    Case OwnerType.SouCit.ToString

                        stSQL = "UPDATE tbl_MultimediaLinks " & _
                                "INNER JOIN tbl_SourceCitation " & _
                                "ON trim(tbl_MultimediaLinks.OwnerIDRef)=tbl_SourceCitation.SourceCitationIDRef " & _
                                "SET tbl_MultimediaLinks.OwnerID = tbl_SourceCitation.SourceCitationID " & _
                                "WHERE tbl_MultimediaLinks.Del=0 AND tbl_SourceCitation.Del=0 AND " & _
                                "tbl_MultimediaLinks.OwnerType='SouCit'"

                    Case Else
                        stSQL = ""
                End Select

                If stSQL <> "" Then
                    OleDbProvider.ExecuteOleDbCommand(stSQL)
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally : ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts family events holding only reference values: the source FamilyEventID,
    ''' FamilyRecordID and EventDetailID all go into ...IDRef columns. Their FamilyRecordID and
    ''' EventDetailID are filled later by UpdateFamEvents(), called from AddFamily once the families
    ''' exist.
    ''' </summary>
    Private Sub AddFamilyEvents()
        Try
            For i As Integer = 0 To dsFamEve.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_FamilyEvents(FamilyEventIDRef, EventDescription, FamilyRecordIDRef, EventDetailIDRef) "

                stSQL &= "VALUES(@FamilyEventIDRef, @EventDescription, @FamilyRecordIDRef, @EventDetailIDRef)"

                ' Four positional parameters in placeholder order.
                Dim params(3) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@FamilyEventIDRef", dsFamEve.Tables(0).Rows(i)("FamilyEventID").ToString)
                params(1) = New OleDb.OleDbParameter("@EventDescription", dsFamEve.Tables(0).Rows(i)("EventDescription").ToString)
                params(2) = New OleDb.OleDbParameter("@FamilyRecordIDRef", dsFamEve.Tables(0).Rows(i)("FamilyRecordID").ToString)
                params(3) = New OleDb.OleDbParameter("@EventDetailIDRef", dsFamEve.Tables(0).Rows(i)("EventDetailID").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the descriptions that UpdateFamEvents, UpdateIndiEvents and UpdateIndiAttribute
    ''' splice into a column name. It returns False for Nothing, for an empty string and for any
    ''' character other than a letter, digit or underscore. For example, "MARR" passes and becomes
    ''' MARRID, while "MARR;" fails and that update is skipped. Char.IsLetterOrDigit also accepts
    ''' non-ASCII letters.
    ''' </summary>
    Private Function IsColumnName(ByVal stName As String) As Boolean
        If String.IsNullOrEmpty(stName) Then Return False
        For Each c As Char In stName
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies the detail key of every family event with this description into the family column
    ''' named after it plus "ID"; for example, "DIV" writes tbl_FamilyRecords.DIVID. It joins on
    ''' FamilyRecordID, so it needs the parameterless overload to have run first. The description is
    ''' also bound as a parameter to select the matching events. It does nothing when the snapshot
    ''' held no family events.
    ''' </summary>
    Private Sub UpdateFamEvents(ByVal stEvents As String)

        If dsFamEve.Tables(0).Rows.Count > 0 AndAlso IsColumnName(stEvents) Then
            stSQL = "UPDATE tbl_FamilyRecords INNER JOIN tbl_FamilyEvents ON tbl_FamilyRecords.FamilyRecordID = tbl_FamilyEvents.FamilyRecordID " & _
                    "SET tbl_FamilyRecords." & stEvents & "ID=tbl_FamilyEvents.EventDetailID " & _
                    "WHERE EventDescription=@EventDescription AND tbl_FamilyRecords.FamilyRecordIDRef<>''"

            Try
                Dim params(0) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@EventDescription", stEvents)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Joins each family event to the family whose FamilyRecordIDRef matches and to the detail
    ''' whose EventDetailIDRef matches, then copies both new keys into the event. An event with no
    ''' matching family or detail is not updated by the inner joins. It does nothing when the
    ''' snapshot held no family events.
    ''' </summary>
    Private Sub UpdateFamEvents()
        If dsFamEve.Tables(0).Rows.Count > 0 Then
            stSQL = "UPDATE tbl_EventDetails INNER JOIN (tbl_FamilyRecords INNER JOIN tbl_FamilyEvents ON tbl_FamilyRecords.FamilyRecordIDRef=tbl_FamilyEvents.FamilyRecordIDRef) ON tbl_EventDetails.EventDetailIDRef=tbl_FamilyEvents.EventDetailIDRef " & _
                    "SET tbl_FamilyEvents.FamilyRecordID = tbl_FamilyRecords.FamilyRecordID, tbl_FamilyEvents.EventDetailID = tbl_EventDetails.EventDetailID"

            Try
                OleDbProvider.ExecuteOleDbCommand(stSQL)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Calls UpdateFamEvents once for each distinct description among non-deleted family events.
    ''' The description "EVEN" is left out, so no column is derived from it.
    ''' </summary>
    Private Sub UpdateAllFamEvents()
        Dim ds As New DataSet

        stSQL = "SELECT distinct(tbl_FamilyEvents.EventDescription) AS EvenDesc " & _
                "FROM tbl_FamilyEvents " & _
                "WHERE Del=0"

        Try
            ds = OleDbProvider.ExecuteDataset(stSQL, False)

            ' Protects the row loop against a result with no table.
            If ds.Tables.Count > 0 Then
                For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                    If ds.Tables(0).Rows(i).Item("EvenDesc").ToString <> "EVEN" Then
                        UpdateFamEvents(ds.Tables(0).Rows(i).Item("EvenDesc"))
                    End If
                Next
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts each family with the source FamilyRecordID as FamilyRecordIDRef. HUSBID, WIFEID and
    ''' every event ID column are written straight into the SQL as source keys; dates and addresses
    ''' go in as parameters. The calls after the loop remap spouses, link family events, rewrite the
    ''' event ID columns from their details, and then add spouse and child links. It depends on
    ''' AddIndividual and AddFamilyEvents having run.
    ''' </summary>
    Private Sub AddFamily()
        Try

            For i As Integer = 0 To dsFamRec.Tables(0).Rows.Count - 1
                Application.DoEvents()
                ' Twenty-one events follow the two spouse columns, each as an ID, DATE and ADDR
                ' triple.
                stSQL = "INSERT INTO tbl_FamilyRecords(FamilyRecordIDRef,HUSBID,WIFEID,ANULID,ANULDATE,ANULADDR,CENSID,CENSDATE,CENSADDR,DIVID,DIVDATE,DIVADDR,ENGAID,ENGADATE,ENGAADDR,MARRID,MARRDATE,MARRADDR,MARBID,MARBDATE,MARBADDR,MARCID,MARCDATE,MARCADDR,MARLID,MARLDATE,MARLADDR,MARSID,MARSDATE,MARSADDR,DIVFID,DIVFDATE,DIVFADDR,LVINID,LVINDATE,LVINADDR,FRNDID,FRNDDATE,FRNDADDR,OTRMID,OTRMDATE,OTRMADDR,UNKMID,UNKMDATE,UNKMADDR,REGPID,REGPDATE,REGPADDR,CANCID,CANCDATE,CANCADDR,ONPDID,ONPDDATE,ONPDADDR,SEPDID,SEPDDATE,SEPDADDR,OTRDID,OTRDDATE,OTRDADDR,UNKDID,UNKDDATE,UNKDADDR,ENDID,ENDDATE,ENDADDR)"

                ' Trace: HUSBID 4 and WIFEID 9 make the list begin
                ' "VALUES(@FamilyRecordIDRef,4,9,...". Those two values remain source individual
                ' keys until UpdateFamHUSB and UpdateFamWIFE run.
                stSQL &= " VALUES(@FamilyRecordIDRef," & _
                         dsFamRec.Tables(0).Rows(i).Item("HUSBID") & "," & _
                         dsFamRec.Tables(0).Rows(i).Item("WIFEID") & "," & _
                         dsFamRec.Tables(0).Rows(i).Item("ANULID") & "," & _
                         "@ANULDATE,@ANULADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("CENSID") & "," & _
                         "@CENSDATE,@CENSADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("DIVID") & "," & _
                         "@DIVDATE,@DIVADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("ENGAID") & "," & _
                         "@ENGADATE,@ENGAADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("MARRID") & "," & _
                         "@MARRDATE,@MARRADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("MARBID") & "," & _
                         "@MARBDATE,@MARBADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("MARCID") & "," & _
                         "@MARCDATE,@MARCADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("MARLID") & "," & _
                         "@MARLDATE,@MARLADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("MARSID") & "," & _
                         "@MARSDATE,@MARSADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("DIVFID") & "," & _
                         "@DIVFDATE,@DIVFADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("LVINID") & "," & _
                         "@LVINDATE,@LVINADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("FRNDID") & "," & _
                         "@FRNDDATE,@FRNDADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("OTRMID") & "," & _
                         "@OTRMDATE,@OTRMADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("UNKMID") & "," & _
                         "@UNKMDATE,@UNKMADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("REGPID") & "," & _
                         "@REGPDATE,@REGPADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("CANCID") & "," & _
                         "@CANCDATE,@CANCADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("ONPDID") & "," & _
                         "@ONPDDATE,@ONPDADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("SEPDID") & "," & _
                         "@SEPDDATE,@SEPDADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("OTRDID") & "," & _
                         "@OTRDDATE,@OTRDADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("UNKDID") & "," & _
                         "@UNKDDATE,@UNKDADDR," & _
                         dsFamRec.Tables(0).Rows(i).Item("ENDID") & "," & _
                         "@ENDDATE,@ENDADDR)"

                ' There are 43 parameters (indexes 0 to 42): FamilyRecordIDRef, then a DATE and
                ' ADDR pair for each of the 21 events. They must keep placeholder order because
                ' OLE DB binds by position.
                Dim params(42) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@FamilyRecordIDRef", dsFamRec.Tables(0).Rows(i).Item("FamilyRecordID").ToString)
                params(1) = New OleDb.OleDbParameter("@ANULDATE", dsFamRec.Tables(0).Rows(i).Item("ANULDATE").ToString)
                params(2) = New OleDb.OleDbParameter("@ANULADDR", dsFamRec.Tables(0).Rows(i).Item("ANULADDR").ToString)
                params(3) = New OleDb.OleDbParameter("@CENSDATE", dsFamRec.Tables(0).Rows(i).Item("CENSDATE").ToString)
                params(4) = New OleDb.OleDbParameter("@CENSADDR", dsFamRec.Tables(0).Rows(i).Item("CENSADDR").ToString)
                params(5) = New OleDb.OleDbParameter("@DIVDATE", dsFamRec.Tables(0).Rows(i).Item("DIVDATE").ToString)
                params(6) = New OleDb.OleDbParameter("@DIVADDR", dsFamRec.Tables(0).Rows(i).Item("DIVADDR").ToString)
                params(7) = New OleDb.OleDbParameter("@ENGADATE", dsFamRec.Tables(0).Rows(i).Item("ENGADATE").ToString)
                params(8) = New OleDb.OleDbParameter("@ENGAADDR", dsFamRec.Tables(0).Rows(i).Item("ENGAADDR").ToString)
                params(9) = New OleDb.OleDbParameter("@MARRDATE", dsFamRec.Tables(0).Rows(i).Item("MARRDATE").ToString)
                params(10) = New OleDb.OleDbParameter("@MARRADDR", dsFamRec.Tables(0).Rows(i).Item("MARRADDR").ToString)
                params(11) = New OleDb.OleDbParameter("@MARBDATE", dsFamRec.Tables(0).Rows(i).Item("MARBDATE").ToString)
                params(12) = New OleDb.OleDbParameter("@MARBADDR", dsFamRec.Tables(0).Rows(i).Item("MARBADDR").ToString)
                params(13) = New OleDb.OleDbParameter("@MARCDATE", dsFamRec.Tables(0).Rows(i).Item("MARCDATE").ToString)
                params(14) = New OleDb.OleDbParameter("@MARCADDR", dsFamRec.Tables(0).Rows(i).Item("MARCADDR").ToString)
                params(15) = New OleDb.OleDbParameter("@MARLDATE", dsFamRec.Tables(0).Rows(i).Item("MARLDATE").ToString)
                params(16) = New OleDb.OleDbParameter("@MARLADDR", dsFamRec.Tables(0).Rows(i).Item("MARLADDR").ToString)
                params(17) = New OleDb.OleDbParameter("@MARSDATE", dsFamRec.Tables(0).Rows(i).Item("MARSDATE").ToString)
                params(18) = New OleDb.OleDbParameter("@MARSADDR", dsFamRec.Tables(0).Rows(i).Item("MARSADDR").ToString)
                params(19) = New OleDb.OleDbParameter("@DIVFDATE", dsFamRec.Tables(0).Rows(i).Item("DIVFDATE").ToString)
                params(20) = New OleDb.OleDbParameter("@DIVFADDR", dsFamRec.Tables(0).Rows(i).Item("DIVFADDR").ToString)
                params(21) = New OleDb.OleDbParameter("@LVINDATE", dsFamRec.Tables(0).Rows(i).Item("LVINDATE").ToString)
                params(22) = New OleDb.OleDbParameter("@LVINADDR", dsFamRec.Tables(0).Rows(i).Item("LVINADDR").ToString)
                params(23) = New OleDb.OleDbParameter("@FRNDDATE", dsFamRec.Tables(0).Rows(i).Item("FRNDDATE").ToString)
                params(24) = New OleDb.OleDbParameter("@FRNDADDR", dsFamRec.Tables(0).Rows(i).Item("FRNDADDR").ToString)
                params(25) = New OleDb.OleDbParameter("@OTRMDATE", dsFamRec.Tables(0).Rows(i).Item("OTRMDATE").ToString)
                params(26) = New OleDb.OleDbParameter("@OTRMADDR", dsFamRec.Tables(0).Rows(i).Item("OTRMADDR").ToString)
                params(27) = New OleDb.OleDbParameter("@UNKMDATE", dsFamRec.Tables(0).Rows(i).Item("UNKMDATE").ToString)
                params(28) = New OleDb.OleDbParameter("@UNKMADDR", dsFamRec.Tables(0).Rows(i).Item("UNKMADDR").ToString)
                params(29) = New OleDb.OleDbParameter("@REGPDATE", dsFamRec.Tables(0).Rows(i).Item("REGPDATE").ToString)
                params(30) = New OleDb.OleDbParameter("@REGPADDR", dsFamRec.Tables(0).Rows(i).Item("REGPADDR").ToString)
                params(31) = New OleDb.OleDbParameter("@CANCDATE", dsFamRec.Tables(0).Rows(i).Item("CANCDATE").ToString)
                params(32) = New OleDb.OleDbParameter("@CANCADDR", dsFamRec.Tables(0).Rows(i).Item("CANCADDR").ToString)
                params(33) = New OleDb.OleDbParameter("@ONPDDATE", dsFamRec.Tables(0).Rows(i).Item("ONPDDATE").ToString)
                params(34) = New OleDb.OleDbParameter("@ONPDADDR", dsFamRec.Tables(0).Rows(i).Item("ONPDADDR").ToString)
                params(35) = New OleDb.OleDbParameter("@SEPDDATE", dsFamRec.Tables(0).Rows(i).Item("SEPDDATE").ToString)
                params(36) = New OleDb.OleDbParameter("@SEPDADDR", dsFamRec.Tables(0).Rows(i).Item("SEPDADDR").ToString)
                params(37) = New OleDb.OleDbParameter("@OTRDDATE", dsFamRec.Tables(0).Rows(i).Item("OTRDDATE").ToString)
                params(38) = New OleDb.OleDbParameter("@OTRDADDR", dsFamRec.Tables(0).Rows(i).Item("OTRDADDR").ToString)
                params(39) = New OleDb.OleDbParameter("@UNKDDATE", dsFamRec.Tables(0).Rows(i).Item("UNKDDATE").ToString)
                params(40) = New OleDb.OleDbParameter("@UNKDADDR", dsFamRec.Tables(0).Rows(i).Item("UNKDADDR").ToString)
                params(41) = New OleDb.OleDbParameter("@ENDDATE", dsFamRec.Tables(0).Rows(i).Item("ENDDATE").ToString)
                params(42) = New OleDb.OleDbParameter("@ENDADDR", dsFamRec.Tables(0).Rows(i).Item("ENDADDR").ToString)

                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)

                ' Advances the family counter once per inserted row, using the same Val scheme as
                ' the source counter.
                lblImpFamily.Text = Val(lblImpFamily.Text) + 1
            Next

            UpdateFamHUSB()
            UpdateFamWIFE()
            ' UpdateFamEvents() must come before UpdateAllFamEvents, because the per-description
            ' updates join on the FamilyRecordID that it fills.
            UpdateFamEvents()
            UpdateAllFamEvents()
            ' Both methods log their own errors without rethrowing, so a failure in either does
            ' not stop the merge or reach btnYes_Click.
            AddSpouseToFamilyLink()
            AddChildToFamilyLink()

        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Matches the trimmed HUSBID against an individual's IndividualRecordIDRef and writes that
    ''' individual's new key. For example, HUSBID 4, with a merged individual whose IDRef is 4 and
    ''' new key 57, becomes 57. The FamilyRecordIDRef test limits this to families carrying a
    ''' reference value.
    ''' </summary>
    Private Sub UpdateFamHUSB()
        stSQL = "UPDATE tbl_IndividualRecords INNER JOIN tbl_FamilyRecords ON " & _
                "tbl_IndividualRecords.IndividualRecordIDRef=trim(tbl_FamilyRecords.HUSBID) " & _
                "SET tbl_FamilyRecords.HUSBID = tbl_IndividualRecords.IndividualRecordID " & _
                "WHERE tbl_FamilyRecords.FamilyRecordIDRef<>''"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The wife counterpart of UpdateFamHUSB, remapping WIFEID in the same way and under the same
    ''' filter.
    ''' </summary>
    Private Sub UpdateFamWIFE()
        stSQL = "UPDATE tbl_IndividualRecords INNER JOIN tbl_FamilyRecords ON " & _
                "tbl_IndividualRecords.IndividualRecordIDRef=trim(tbl_FamilyRecords.WIFEID) " & _
                "SET tbl_FamilyRecords.WIFEID = tbl_IndividualRecords.IndividualRecordID " & _
                "WHERE tbl_FamilyRecords.FamilyRecordIDRef<>''"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts spouse links with the source IndividualRecordID and LineNo in the SQL text and the
    ''' source FamilyRecordID as FamilyRecordIDRef. It then maps the family key and afterwards the
    ''' individual key. It is called from AddFamily after the families exist, and its errors are
    ''' logged, not rethrown.
    ''' </summary>
    Private Sub AddSpouseToFamilyLink()
        Try
            For i As Integer = 0 To dsSTFL.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_SpouseToFamilyLink(IndividualRecordID, LineNo, Description, FamilyRecordIDRef) "

                ' Trace: IndividualRecordID 4 and LineNo 1 give "VALUES(4, 1, @Description,
                ' @FamilyRecordIDRef)".
                stSQL &= "VALUES(" & dsSTFL.Tables(0).Rows(i)("IndividualRecordID") & ", " & _
                            dsSTFL.Tables(0).Rows(i)("LineNo") & ", @Description, @FamilyRecordIDRef)"

                Dim params(1) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@Description", dsSTFL.Tables(0).Rows(i)("Description").ToString)
                params(1) = New OleDb.OleDbParameter("@FamilyRecordIDRef", dsSTFL.Tables(0).Rows(i)("FamilyRecordID").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
            UpdateSTFLFamilyRecordID()
            UpdateSTFLIndividualRecordID()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets each spouse link's FamilyRecordID from the family with the same FamilyRecordIDRef. No
    ''' Del or reference filter is applied, so any link whose FamilyRecordIDRef equals a family's is
    ''' updated.
    ''' </summary>
    Private Sub UpdateSTFLFamilyRecordID()
        stSQL = "UPDATE tbl_SpouseToFamilyLink INNER JOIN tbl_FamilyRecords ON " & _
                "tbl_SpouseToFamilyLink.FamilyRecordIDRef=tbl_FamilyRecords.FamilyRecordIDRef " & _
                "SET tbl_SpouseToFamilyLink.FamilyRecordID = tbl_FamilyRecords.FamilyRecordID"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the link's IndividualRecordID, still a source key, with the new key of the
    ''' individual whose IndividualRecordIDRef equals the trimmed value. Only links with a non-empty
    ''' FamilyRecordIDRef are touched.
    ''' </summary>
    Private Sub UpdateSTFLIndividualRecordID()
        stSQL = "UPDATE tbl_SpouseToFamilyLink INNER JOIN tbl_IndividualRecords ON " & _
                "trim(tbl_SpouseToFamilyLink.IndividualRecordID)=tbl_IndividualRecords.IndividualRecordIDRef " & _
                "SET tbl_SpouseToFamilyLink.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID " & _
                "WHERE tbl_SpouseToFamilyLink.FamilyRecordIDRef<>''"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The child counterpart of AddSpouseToFamilyLink. LineNo, isFamilyDefault and
    ''' IndividualRecordID go straight into the SQL, and FamilyRecordID goes into FamilyRecordIDRef.
    ''' The family key and then the individual key are remapped, and errors are logged, not
    ''' rethrown.
    ''' </summary>
    Private Sub AddChildToFamilyLink()
        Try
            For i As Integer = 0 To dsCTFL.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_ChildToFamilyLink(FamilyRecordIDRef, LinkageType, LineNo, isFamilyDefault, IndividualRecordID) "

                ' Trace: LineNo 2, isFamilyDefault value v and IndividualRecordID 9 give
                ' "VALUES(@FamilyRecordIDRef, @LinkageType, 2,v,9)", with v being whatever the
                ' stored value converts to as text.
                stSQL &= "VALUES(@FamilyRecordIDRef, @LinkageType, " & _
                           dsCTFL.Tables(0).Rows(i)("LineNo") & "," & _
                           dsCTFL.Tables(0).Rows(i)("isFamilyDefault") & "," & _
                           dsCTFL.Tables(0).Rows(i)("IndividualRecordID") & ")"

                Dim params(1) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@FamilyRecordIDRef", dsCTFL.Tables(0).Rows(i)("FamilyRecordID").ToString)
                params(1) = New OleDb.OleDbParameter("@LinkageType", dsCTFL.Tables(0).Rows(i)("LinkageType").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
            UpdateCTFLFamilyRecordID()
            UpdateCTFLIndividualRecordID()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as UpdateSTFLFamilyRecordID, applied to child links.
    ''' </summary>
    Private Sub UpdateCTFLFamilyRecordID()
        stSQL = "UPDATE tbl_ChildToFamilyLink INNER JOIN tbl_FamilyRecords " & _
                "ON tbl_ChildToFamilyLink.FamilyRecordIDRef=tbl_FamilyRecords.FamilyRecordIDRef " & _
                "SET tbl_ChildToFamilyLink.FamilyRecordID = tbl_FamilyRecords.FamilyRecordID"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the child's source key with the new individual key, matching the trimmed
    ''' IndividualRecordID against IndividualRecordIDRef.
    ''' </summary>
    Private Sub UpdateCTFLIndividualRecordID()
        stSQL = "UPDATE tbl_ChildToFamilyLink INNER JOIN tbl_IndividualRecords " & _
                "ON trim(tbl_ChildToFamilyLink.IndividualRecordID)=tbl_IndividualRecords.IndividualRecordIDRef " & _
                "SET tbl_ChildToFamilyLink.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID " & _
                "WHERE tbl_ChildToFamilyLink.FamilyRecordIDRef <> ''"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Passes each name to tblPersonalName.add together with the row's isDefault flag, with
    ''' PersonIndiRecordIDRef set to the source IndividualRecordID. UpdateIndiName, run from
    ''' AddIndividual, later fills the new individual key, so this must come before AddIndividual.
    ''' As in AddAddress, one object is reused and its fields are reassigned on every pass.
    ''' </summary>
    Private Sub AddNames()

        ' Adding new Names
        '--------------------------------
        Try
            Dim tblNames As New businessInfo.tblPersonalName
            For i As Integer = 0 To dsNames.Tables(0).Rows.Count - 1
                tblNames.NamePrefix = dsNames.Tables(0).Rows(i).Item("NamePrefix").ToString
                tblNames.GivenName = dsNames.Tables(0).Rows(i).Item("GivenName").ToString
                tblNames.GivenNamePrefix = dsNames.Tables(0).Rows(i).Item("GivenNamePrefix").ToString
                tblNames.Nickname = dsNames.Tables(0).Rows(i).Item("Nickname").ToString
                tblNames.SurnamePrefix = dsNames.Tables(0).Rows(i).Item("SurnamePrefix").ToString
                tblNames.Surname = dsNames.Tables(0).Rows(i).Item("Surname").ToString
                tblNames.NameSuffix = dsNames.Tables(0).Rows(i).Item("NameSuffix").ToString
                tblNames.PersonIndiRecordIDRef = dsNames.Tables(0).Rows(i).Item("IndividualRecordID").ToString
                businessDB.tblPersonalName.add(tblNames, True, dsNames.Tables(0).Rows(i).Item("isDefault"))
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Trace: a name whose trimmed IndividualRecordIDRef is 4 meets the individual with
    ''' IndividualRecordIDRef 4 and new key 57, so the name's IndividualRecordID becomes 57.
    ''' </summary>
    Private Sub UpdateIndiName()
        stSQL = "UPDATE tbl_IndividualRecords AS IR INNER JOIN tbl_PersonalName AS PN ON " & _
                "IR.IndividualRecordIDRef=trim(PN.IndividualRecordIDRef) SET PN.IndividualRecordID = IR.IndividualRecordID"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works like AddFamilyEvents: the source IndividualEventID, IndividualRecordID and
    ''' EventDetailID are stored only as references. UpdateIndiEvents() fills the real keys after
    ''' the individuals exist.
    ''' </summary>
    Private Sub AddIndividualEvents()
        Try
            For i As Integer = 0 To dsIndiEve.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_IndividualEvents(IndividualEventIDRef, EventDescription, IndividualRecordIDRef, EventDetailIDRef) "

                stSQL &= "VALUES(@IndividualEventIDRef, @EventDescription, @IndividualRecordIDRef, @EventDetailIDRef)"

                Dim params(3) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@IndividualEventIDRef", dsIndiEve.Tables(0).Rows(i)("IndividualEventID").ToString)
                params(1) = New OleDb.OleDbParameter("@EventDescription", dsIndiEve.Tables(0).Rows(i)("EventDescription").ToString)
                params(2) = New OleDb.OleDbParameter("@IndividualRecordIDRef", dsIndiEve.Tables(0).Rows(i)("IndividualRecordID").ToString)
                params(3) = New OleDb.OleDbParameter("@EventDetailIDRef", dsIndiEve.Tables(0).Rows(i)("EventDetailID").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the detail key of each individual event with this description into the individual
    ''' column named after it plus "ID"; for example, "BIRT" writes BIRTID. It joins on
    ''' IndividualRecordID, so it needs the parameterless overload to have run first.
    ''' </summary>
    Private Sub UpdateIndiEvents(ByVal stEvents As String)
        If stEvents <> "" AndAlso IsColumnName(stEvents) Then
            stSQL = "UPDATE tbl_IndividualRecords INNER JOIN tbl_IndividualEvents ON tbl_IndividualRecords.IndividualRecordID = tbl_IndividualEvents.IndividualRecordID " & _
                    "SET tbl_IndividualRecords." & stEvents & "ID=tbl_IndividualEvents.EventDetailID " & _
                    "WHERE EventDescription=@EventDescription AND tbl_IndividualRecords.IndividualRecordIDRef<>''"

            Try
                Dim params(0) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@EventDescription", stEvents)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Catch ex As Exception
                ErrorLog.Log(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Joins each individual event to the individual and the detail whose IDRefs match its own
    ''' reference values, then copies both new keys into the event. Unmatched events are left
    ''' untouched by the inner joins.
    ''' </summary>
    Private Sub UpdateIndiEvents()
        stSQL = "UPDATE tbl_EventDetails INNER JOIN (tbl_IndividualRecords INNER JOIN tbl_IndividualEvents ON tbl_IndividualRecords.IndividualRecordIDRef=tbl_IndividualEvents.IndividualRecordIDRef) ON tbl_EventDetails.EventDetailIDRef=tbl_IndividualEvents.EventDetailIDRef " & _
                "SET tbl_IndividualEvents.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID, tbl_IndividualEvents.EventDetailID = tbl_EventDetails.EventDetailID"

        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Calls UpdateIndiEvents for each distinct description among non-deleted individual events,
    ''' leaving out "EVEN" just as UpdateAllFamEvents does.
    ''' </summary>
    Private Sub UpdateAllIndiEvents()
        Dim ds As New DataSet

        stSQL = "SELECT DISTINCT (eventdescription) AS EvenDesc " & _
            "FROM tbl_IndividualEvents WHERE tbl_IndividualEvents.Del=0"

        Try
            ds = OleDbProvider.ExecuteDataset(stSQL, False)
            For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                If ds.Tables(0).Rows(i).Item("EvenDesc").ToString <> "EVEN" Then
                    UpdateIndiEvents(ds.Tables(0).Rows(i).Item("EvenDesc"))
                End If
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like AddIndividualEvents for attributes. The source keys are kept in the ...IDRef
    ''' columns until UpdateIndiAttribute() fills IndividualRecordID and EventDetailID.
    ''' </summary>
    Private Sub AddIndividualAttribute()
        Try
            For i As Integer = 0 To dsIndiAttr.Tables(0).Rows.Count - 1
                stSQL = "INSERT INTO tbl_IndividualAttributes(IndividualAttributeIDRef, AttrDescription, IndividualRecordIDRef, EventDetailIDRef) "

                stSQL &= "VALUES(@IndividualAttributeIDRef, @AttrDescription, @IndividualRecordIDRef, @EventDetailIDRef)"

                Dim params(3) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@IndividualAttributeIDRef", dsIndiAttr.Tables(0).Rows(i)("IndividualAttributeID").ToString)
                params(1) = New OleDb.OleDbParameter("@AttrDescription", dsIndiAttr.Tables(0).Rows(i)("AttrDescription").ToString)
                params(2) = New OleDb.OleDbParameter("@IndividualRecordIDRef", dsIndiAttr.Tables(0).Rows(i)("IndividualRecordID").ToString)
                params(3) = New OleDb.OleDbParameter("@EventDetailIDRef", dsIndiAttr.Tables(0).Rows(i)("EventDetailID").ToString)
                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns early for a description that fails IsColumnName. Otherwise, for a description such
    ''' as "OCCU", it writes each matching attribute's detail key into OCCUID, joining on the
    ''' IndividualRecordID set by the parameterless overload.
    ''' </summary>
    Private Sub UpdateIndiAttribute(ByVal stEvents As String)
        If Not IsColumnName(stEvents) Then Return
        stSQL = "UPDATE tbl_IndividualRecords INNER JOIN tbl_IndividualAttributes " & _
                "ON tbl_IndividualRecords.IndividualRecordID = tbl_IndividualAttributes.IndividualRecordID " & _
                "SET tbl_IndividualRecords." & stEvents & "ID=tbl_IndividualAttributes.EventDetailID " & _
                "WHERE AttrDescription=@AttrDescription AND tbl_IndividualRecords.IndividualRecordIDRef<>''"
        Try
            Dim params(0) As OleDb.OleDbParameter
            params(0) = New OleDb.OleDbParameter("@AttrDescription", stEvents)
            OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The attribute counterpart of UpdateIndiEvents(): it copies the new individual and detail
    ''' keys into each attribute whose references match.
    ''' </summary>
    Private Sub UpdateIndiAttribute()
        stSQL = "UPDATE tbl_EventDetails INNER JOIN (tbl_IndividualRecords INNER JOIN tbl_IndividualAttributes ON tbl_IndividualRecords.IndividualRecordIDRef=tbl_IndividualAttributes.IndividualRecordIDRef) ON tbl_EventDetails.EventDetailIDRef=tbl_IndividualAttributes.EventDetailIDRef " & _
                "SET tbl_IndividualAttributes.IndividualRecordID = tbl_IndividualRecords.IndividualRecordID, tbl_IndividualAttributes.EventDetailID = tbl_EventDetails.EventDetailID"
        Try
            OleDbProvider.ExecuteOleDbCommand(stSQL)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the event loops, this excludes no description; every distinct AttrDescription among
    ''' non-deleted attributes is passed to UpdateIndiAttribute.
    ''' </summary>
    Private Sub UpdateAllIndiAttr()
        Dim ds As New DataSet

        stSQL = "SELECT DISTINCT (tbl_IndividualAttributes.AttrDescription) AS AttrDescription " & _
            "FROM tbl_IndividualAttributes WHERE Del=0"
        Try
            ds = OleDbProvider.ExecuteDataset(stSQL, False)
            For i As Int16 = 0 To ds.Tables(0).Rows.Count - 1
                UpdateIndiAttribute(ds.Tables(0).Rows(i).Item("AttrDescription"))
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ds.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Inserts individuals with the source IndividualRecordID as IndividualRecordIDRef. That key,
    ''' AddressID, isConnected, Alive and every event and attribute ID column are written straight
    ''' into the SQL; eleven text fields use parameters. After the loop, addresses and names are
    ''' remapped, event and attribute keys are set, and the per-description columns are rewritten
    ''' from them.
    ''' </summary>
    Private Sub AddIndividual()

        ' Adding new Individual Record
        '--------------------------------
        Try

            For i As Integer = 0 To dsIndiRec.Tables(0).Rows.Count - 1
                Application.DoEvents()
                stSQL = "INSERT INTO tbl_IndividualRecords(IndividualRecordIDRef,Sex,AddressID,Filename,isConnected,Alive,REFN,BIRTID,BIRTDATE,BIRTADDR,CHRID,CHRDATE,CHRADDR,DEATID,DEATDATE,DEATADDR,BURIID,BURIDATE,BURIADDR,CREMID,ADOPID,BAPMID,BARMID,CHRAID,CONFID,IMMIID,CENSID,PROBID,WILLID,GRADID,RETIID,CASTID,DSCRID,EDUCID,IDNOID,NATIID,NCHIID,NMRID,OCCUID,PROPID,RELIID,RESIID,SSNID,TITLID)"

                ' Trace: source key 4 and AddressID 2 start the list with
                ' "VALUES(4,@Sex,2,@Filename,...". IndividualRecordIDRef then holds 4, and
                ' AddressID keeps the source address key until UpdateIndiAddress runs.
                stSQL &= "VALUES(" & dsIndiRec.Tables(0).Rows(i).Item("IndividualRecordID") & ",@Sex," & dsIndiRec.Tables(0).Rows(i).Item("AddressID") & "," & _
                         "@Filename," & dsIndiRec.Tables(0).Rows(i).Item("isConnected") & "," & dsIndiRec.Tables(0).Rows(i).Item("Alive") & ",@REFN," & _
                         dsIndiRec.Tables(0).Rows(i).Item("BIRTID") & ",@BIRTDATE,@BIRTADDR," & _
                         dsIndiRec.Tables(0).Rows(i).Item("CHRID") & ",@CHRDATE,@CHRADDR," & _
                         dsIndiRec.Tables(0).Rows(i).Item("DEATID") & ",@DEATDATE,@DEATADDR," & _
                         dsIndiRec.Tables(0).Rows(i).Item("BURIID") & ",@BURIDATE,@BURIADDR," & _
                         dsIndiRec.Tables(0).Rows(i).Item("CREMID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("ADOPID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("BAPMID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("BARMID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("CHRAID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("CONFID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("IMMIID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("CENSID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("PROBID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("WILLID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("GRADID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("RETIID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("CASTID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("DSCRID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("EDUCID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("IDNOID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("NATIID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("NCHIID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("NMRID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("OCCUID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("PROPID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("RELIID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("RESIID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("SSNID") & "," & _
                         dsIndiRec.Tables(0).Rows(i).Item("TITLID") & ")"

                ' Eleven parameters (indexes 0 to 10), kept in the same order as their
                ' placeholders for positional binding.
                Dim params(10) As OleDb.OleDbParameter
                params(0) = New OleDb.OleDbParameter("@Sex", dsIndiRec.Tables(0).Rows(i).Item("Sex").ToString)
                params(1) = New OleDb.OleDbParameter("@Filename", dsIndiRec.Tables(0).Rows(i).Item("Filename").ToString)
                params(2) = New OleDb.OleDbParameter("@REFN", dsIndiRec.Tables(0).Rows(i).Item("REFN").ToString)
                params(3) = New OleDb.OleDbParameter("@BIRTDATE", dsIndiRec.Tables(0).Rows(i).Item("BIRTDATE").ToString)
                params(4) = New OleDb.OleDbParameter("@BIRTADDR", dsIndiRec.Tables(0).Rows(i).Item("BIRTADDR").ToString)
                params(5) = New OleDb.OleDbParameter("@CHRDATE", dsIndiRec.Tables(0).Rows(i).Item("CHRDATE").ToString)
                params(6) = New OleDb.OleDbParameter("@CHRADDR", dsIndiRec.Tables(0).Rows(i).Item("CHRADDR").ToString)
                params(7) = New OleDb.OleDbParameter("@DEATDATE", dsIndiRec.Tables(0).Rows(i).Item("DEATDATE").ToString)
                params(8) = New OleDb.OleDbParameter("@DEATADDR", dsIndiRec.Tables(0).Rows(i).Item("DEATADDR").ToString)
                params(9) = New OleDb.OleDbParameter("@BURIDATE", dsIndiRec.Tables(0).Rows(i).Item("BURIDATE").ToString)
                params(10) = New OleDb.OleDbParameter("@BURIADDR", dsIndiRec.Tables(0).Rows(i).Item("BURIADDR").ToString)

                OleDbProvider.ExecuteOleDbCommand(stSQL, params, False)
                lblImpIndividual.Text = Val(lblImpIndividual.Text) + 1
            Next
            UpdateIndiAddress()
            UpdateIndiName()
            ' These two must precede UpdateAllIndiEvents and UpdateAllIndiAttr, whose
            ' per-description joins use the IndividualRecordID they fill.
            UpdateIndiEvents()
            UpdateIndiAttribute()
            UpdateAllIndiEvents()
            UpdateAllIndiAttr()
        Catch ex As Exception
            ErrorLog.Log(ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets each individual's AddressID to the new key of the address whose AddressIDRef equals it.
    ''' For example, an individual inserted with AddressID 2 picks up key 30 from the address
    ''' inserted with AddressIDRef 2. Both sides must have Del=0.
    ''' </summary>
    Private Sub UpdateIndiAddress()

        stSQL = "UPDATE tbl_Addresses AS A INNER JOIN tbl_IndividualRecords AS IR ON " & _
                "A.AddressIDRef=IR.AddressID SET IR.AddressID = A.AddressID WHERE A.Del=0 AND IR.Del=0"

        Try

            OleDbProvider.ExecuteOleDbCommand(stSQL)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub

#End Region

#Region "Language"

    ''' <summary>
    ''' Reads the language and family settings, then fills every caption through language.d. Each
    ''' "2" label copies its partner's caption, so the to-be-merged and merging groups show the same
    ''' words. Any failure is logged and leaves the captions not yet set as they were.
    ''' </summary>
    Private Sub langSettings()
        Try
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")

            Me.Text = language.d(lang, langType.app, "details", False)

            grpToBeMerge.Text = language.d(lang, langType.app, "to_be_merge", False)
            grpMerging.Text = language.d(lang, langType.app, "merging", False)

            lblIndividual.Text = language.d(lang, langType.app, "individual", False)
            lblIndividual2.Text = lblIndividual.Text

            lblFamilies.Text = language.d(lang, langType.app, "families", False)
            lblFamilies2.Text = lblFamilies.Text

            lblSource.Text = language.d(lang, langType.app, "sources", False)
            lblSource2.Text = lblSource.Text

            btnYes.Text = language.d(lang, langType.app, "continue", False)
            btnNo.Text = language.d(lang, langType.app, "cancel", False)

            ' Read from the err category rather than app, unlike the captions above, and kept for
            ' btnYes_Click.
            stSuccesffullyMerged = language.d(lang, langType.err, "successfully_merged", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

#End Region

End Class

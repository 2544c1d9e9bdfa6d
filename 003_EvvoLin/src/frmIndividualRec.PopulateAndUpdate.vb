' Loads one individual into this form, saves the form's edits back through businessDB, and can
' link a newly added person into a family. _IndividualRecordID selects the person for every
' loader; zero means no person is loaded, and UpdateIndividualRecord then inserts instead of
' editing. Three other values are shared: txtIndFName.Tag carries the default PersonalNameID,
' picPhoto.Tag carries the photo file name or the MultimediaLinkID it resolves to, and
' main._dtIndividualRecord is kept in step with saves. PopulateNames(ID, isDefault) sets
' picPhoto.Tag, and PopulateMultimedia reads it, so PopulateNames should run first.
Imports EvvoLin.Tags

Partial Public Class frmIndividualRec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both arguments are Object, so Visible and dispose are late-bound calls. The panel is hidden
    ''' only when obj exists.
    ''' </summary>
    Private Sub disposeControl(ByVal obj As Object, ByVal pnl As Object)
        If obj IsNot Nothing Then
            pnl.Visible = False
            obj.dispose()
            obj = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Hides the personal and search panels, disables the main buttons, and closes every open child
    ''' form. Each child form has its panel hidden before it is disposed, and its field is set to
    ''' Nothing so that the next use creates a fresh instance.
    ''' </summary>
    Private Sub hidePanel()
        If Me.pnlPersonal_Info.Visible Then Me.pnlPersonal_Info.Visible = False
        Me.btnAddNew.Enabled = False
        Me.btnDelete.Enabled = False
        Me.btnFamily.Enabled = False
        Me.btnPrint.Enabled = False
        Me.btnClose.Enabled = False
        pnlSearch.Visible = False
        pnlSearchView.Visible = False

        If Not frmPersonalName Is Nothing Then
            frmPersonalName.pnlNames.Visible = False
            frmPersonalName.Dispose()
            frmPersonalName = Nothing
        End If

        If Not frmMultimedia Is Nothing Then
            frmMultimedia.pnlMultimedia.Visible = False
            frmMultimedia.Dispose()
            frmMultimedia = Nothing
        End If

        If Not frmAttributes Is Nothing Then
            frmAttributes.pnlAttribute.Visible = False
            frmAttributes.Dispose()
            frmAttributes = Nothing
        End If

        If Not frmIndividualEvent Is Nothing Then
            frmIndividualEvent.pnlEvents.Visible = False
            frmIndividualEvent.Dispose()
            frmIndividualEvent = Nothing
        End If

        If Not frmSourceCitation Is Nothing Then
            frmSourceCitation.pnlSourceCitation.Visible = False
            frmSourceCitation.Dispose()
            frmSourceCitation = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the required fields are filled. It starts by clearing the three error
    ''' marks so that marks from an earlier call do not stay on screen.
    ''' </summary>
    Private Function isRequiredFieldIsNull() As Boolean
        ErrProvider.SetError(txtIndFName, Nothing)
        ErrProvider.SetError(txtIndSurname, Nothing)
        ErrProvider.SetError(cboInd_Sex, Nothing)

        With Me
            ' An empty sex fails at once and sets no error mark.
            If .cboInd_Sex.Text.Trim = "" Then Return False
            ' Either a given name or a surname is enough. For example, given "Ann" with an empty
            ' surname passes. The error text is built from localized pieces and placed on the
            ' surname box.
            If (.txtIndFName.Text.Trim = "" And .txtIndSurname.Text.Trim = "") Or (.cboInd_Sex.Text.Trim = "") Then
                .ErrProvider.SetError(.txtIndSurname, language.d(lang, langType.app, _
                "given_name", False) + language.d(lang, langType.app, "or", False) + " " + _
                language.d(lang, langType.app, "surname", False) + " " + language.d(lang, langType.err, "should_have_value", False))
                Return False
            End If
        End With
        Return True
    End Function


    ''' <summary>
    ''' Resets the form for a new person. With the record ID at zero, the next
    ''' UpdateIndividualRecord inserts a record instead of editing one.
    ''' </summary>
    Private Sub clearPersonal_Info()
        With Me
            ._IndividualRecordID = 0
            ._IndividualEventID = 0
            ._IndividualAttributeID = 0
            ._EventID = 0
            ._AddressID = 0
            main._isChange = False

            .picPhoto.Image = Nothing
            .cboInd_Name.Text = String.Empty
            .cboInd_Sex.Text = String.Empty
            .chkAlive.Checked = True

            .RadcboAddress.Text = String.Empty
            .RadcboAddress.SelectedText = String.Empty
            .RadcboAddress.SelectedValue = String.Empty
            ' Selects the first address item after clearing the text and the selection.
            .RadcboAddress.SelectedIndex = 0

            .txtIndFName.Text = String.Empty
            .txtIndSurname.Text = String.Empty
            .txtIndNickName.Text = String.Empty
            .txtIndFNamePrefix.Text = String.Empty
            .txtIndSurnamePrefix.Text = String.Empty
            .txtIndNamePrefix.Text = String.Empty

            .txtRefN.Text = String.Empty

            .lstIndNames.Items.Clear()
            .lstIndEvents.Items.Clear()
            .lstIndAttributes.Items.Clear()
            .lstIndSource.Items.Clear()
            .lstMultimedia.Items.Clear()
            .lnkRemovePhoto.Enabled = False
            ' The event list is refilled with the default events right after it is cleared.
            .lstEvent.Items.Clear() : populateDefaultEvents()
            .lstNote.Items.Clear()
            .lstIndNames.Items.Clear()
            .lstIndAttributes.Items.Clear()
            .lstIndSource.Items.Clear()
            .lstMultimedia.Items.Clear()
        End With
    End Sub

    ''' <summary>
    ''' Saves the form's fields as an individual record. With no current ID it adds the record, its
    ''' default personal name and a row in main._dtIndividualRecord. Otherwise it edits the record
    ''' and the name identified by txtIndFName.Tag.
    ''' </summary>
    Public Sub UpdateIndividualRecord()
        Dim oIndRec As New businessInfo.tblIndividualRecords
        Dim oFamRec As New businessInfo.tblFamilyRecords
        Dim oSppLink As New businessInfo.tblSpouseToFamilyLink
        Dim oNote As New businessInfo.tblNotes
        Dim i As Integer

        Try
            With oIndRec
                .GivenName = Me.txtIndFName.Text
                .Surname = Me.txtIndSurname.Text
                .Nickname = Me.txtIndNickName.Text
                .GivenNamePrefix = Me.txtIndFNamePrefix.Text
                .SurnamePrefix = Me.txtIndSurnamePrefix.Text
                ' txtIndNamePrefix is the box under the Name Suffix label; the screen has no name
                ' prefix box, so the stored prefix of the default name is kept.
                .NameSuffix = Me.txtIndNamePrefix.Text
                ' The screen has no name prefix box, so the prefix is read from the stored default
                ' name of the current ID.
                .NamePrefix = businessDB.tblPersonalName.sel(_IndividualRecordID, True).NamePrefix
                ' When no address item is selected, the address loaded by PopulateNames is kept.
                If Me.RadcboAddress.SelectedItem Is Nothing Then
                    .AddressID = _AddressID
                Else
                    .AddressID = Me.RadcboAddress.SelectedValue
                End If

                .REFN = Me.txtRefN.Text

                ' Sex is stored as an English value taken from the list position. Any other index,
                ' such as -1 for text typed outside the list, leaves Sex unset.
                Select Case Me.cboInd_Sex.SelectedIndex
                    Case 0
                        .Sex = "Male"
                    Case 1
                        .Sex = "Female"
                    Case 2
                        .Sex = "Undetermined"
                End Select
                .Alive = Me.chkAlive.Checked

                If _IndividualRecordID = 0 Then
                    ' The new record ID is needed before the name is added. The PersonalNameID
                    ' that add returns goes into txtIndFName.Tag, which a later edit uses.
                    _IndividualRecordID = businessDB.tblIndividualRecords.add(oIndRec)
                    .IndividualRecordID = _IndividualRecordID
                    txtIndFName.Tag = businessDB.tblPersonalName.add(oIndRec, False, False)

                    ' Values are passed by position: ID, PersonalNameID, given name, surname,
                    ' False and the sex text. They must match the column order of
                    ' main._dtIndividualRecord.
                    main._dtIndividualRecord.Rows.Add( _
                       _IndividualRecordID, _
                       txtIndFName.Tag, _
                       txtIndFName.Text, _
                       txtIndSurname.Text, _
                       False, cboInd_Sex.Text _
                       )

                    ' A person added from the family view, with "add to family" ticked, is linked
                    ' to HusbWifeId as frmMain's Add flag says, as the family view's drops link one.
                    If cbaddtofamily.Checked Then
                        ' iChild starts as HusbWifeId and is only redirected in the grandparent
                        ' cases below.
                        Dim iFam As Integer, iChild As Integer = HusbWifeId
                        ' Adding a partner creates a new family with both people as parents. Each
                        ' role comes from that person's sex; for example, a stored "Male" gives
                        ' HUSB and a "Female" new person gives WIFE.
                        If frmMain.AddPartner Then
                            iFam = businessDB.tblFamilyRecords.add(False)
                            businessDB.tblSpouseToFamilyLink.AddParent(HusbWifeId, MaritalDesc(GetSex(HusbWifeId)), iFam)
                            businessDB.tblSpouseToFamilyLink.AddParent(_IndividualRecordID, MaritalDesc(.Sex), iFam)
                        ElseIf frmMain.AddChildren Then
                            ' These values are reset before the optional dialog. If no partner
                            ' list is shown, iSpouseID stays 0 and a new single-parent family is
                            ' created below.
                            iSpouseID = 0 : boCancel = False
                            If frmMain.lstpartner > 0 Then ShowPartners(New TextBox With {.Tag = HusbWifeId, .Text = frmMain.currentindi})
                            If Not boCancel Then
                                ' iFamID is used only when a spouse was chosen. With iSpouseID at
                                ' 0, a new family is created with HusbWifeId as its only parent.
                                iFam = iFamID
                                If iSpouseID = 0 Then
                                    iFam = businessDB.tblFamilyRecords.add(False)
                                    businessDB.tblSpouseToFamilyLink.AddParent(HusbWifeId, MaritalDesc(GetSex(HusbWifeId)), iFam)
                                End If
                                ' An empty linkage type falls back to "Birth".
                                businessDB.tblChildToFamilyLink.AddChild(_IndividualRecordID, iFam, If(stLinkageType = "", "Birth", stLinkageType))
                                businessDB.tblFamilyRecords.updateDefault(True, iFam, _IndividualRecordID)
                            End If
                        Else
                            ' A parent joins the child's default parents' family, made when there is none.
                            If frmMain.AddFatherfather Or frmMain.AddFathermother Then iChild = frmMain.fathersid
                            If frmMain.AddMothersFather Or frmMain.AddMothersmothers Then iChild = frmMain.mothersid
                            ' The first row returned is taken as the child's parents' family. If
                            ' there are no rows, a family is created, the child is linked to it as
                            ' "Birth" and it is made the default.
                            Dim dsParents As DataSet = businessDB.tblSpouseToFamilyLink.GetParent(CStr(iChild), True, True)
                            If dsParents.Tables(0).Rows.Count <> 0 Then
                                iFam = CInt(dsParents.Tables(0).Rows(0).Item("FamilyRecordID"))
                            Else
                                iFam = businessDB.tblFamilyRecords.add(False)
                                businessDB.tblChildToFamilyLink.AddChild(iChild, iFam, "Birth")
                                businessDB.tblFamilyRecords.updateDefault(True, iFam, iChild)
                            End If
                            ' Father, father's father and mother's father get HUSB; every other
                            ' case gets WIFE. For example, AddMothersmothers sets iChild to
                            ' mothersid and adds the new person as WIFE.
                            businessDB.tblSpouseToFamilyLink.AddParent(_IndividualRecordID, If(frmMain.AddFather Or frmMain.AddFatherfather Or frmMain.AddMothersFather, HUSB, WIFE), iFam)
                        End If
                        ' Clears frmMain's add flags and resets the add-to-family link, so that a
                        ' later save does not repeat the linking.
                        frmMain.ClearAddRelationeFamily() : setAddToFamilyLink()
                    End If
                Else
                    ' In the edit path, the name being saved is the default one, and its ID comes
                    ' from the Tag set when the name was loaded.
                    .isDefault = True
                    .IndividualRecordID = _IndividualRecordID
                    .PersonalNameID = txtIndFName.Tag
                    businessDB.tblIndividualRecords.edit(oIndRec)
                    businessDB.tblPersonalName.edit(oIndRec)

                    ' Only Surname and GivenName of the first row with the same PersonalNameID are
                    ' changed, and the loop stops there.
                    For i = 0 To (main._dtIndividualRecord.Rows.Count - 1)
                        If main._dtIndividualRecord.Rows(i).Item("PersonalNameID") = .PersonalNameID Then
                            main._dtIndividualRecord.Rows(i).BeginEdit()
                            main._dtIndividualRecord.Rows(i).Item("Surname") = txtIndSurname.Text
                            main._dtIndividualRecord.Rows(i).Item("GivenName") = txtIndFName.Text
                            main._dtIndividualRecord.Rows(i).EndEdit()
                            Exit For
                        End If
                    Next
                End If
            End With

        Catch ex As Exception
            ' After an error the caption below is not updated. The Finally block still runs, so
            ' main reloads its individual records.
            ErrorLog.Log(ex)
            Exit Sub
        Finally
            oIndRec = Nothing
            oFamRec = Nothing
            oSppLink = Nothing
            oNote = Nothing
            Call main.loadIndividualRecord()
        End Try
        ' The caption has the form "(12) Ann /Smith/", with the surname between slashes.
        cboInd_Name.Text = "(" & _IndividualRecordID & ") " & Me.txtIndFName.Text.Trim & " /" & Me.txtIndSurname.Text.Trim & "/"
    End Sub

    ''' <summary>
    ''' Returns True when GetSpouse returns at least one row for the form's current
    ''' _IndividualRecordID. It returns False when there are no rows or the query fails.
    ''' </summary>
    Private Function CheckPartner(ByVal iIndividualRecordID As Integer) As Boolean

        Dim odp As New DataSet

        Try
            odp = businessDB.tblSpouseToFamilyLink.GetSpouse(_IndividualRecordID, True)
            ' Count - 1 > -1 holds exactly when Count is 1 or more.
            If odp.Tables(0).Rows.Count - 1 > -1 Then Return True
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            odp.Dispose()
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Appends a row that holds only the ID to dtInFamily; LookIndiOnFam searches the same table.
    ''' </summary>
    Private Sub dtAdd(ByVal iID As Integer)
        dtrInFamily = dtInFamily.NewRow
        dtrInFamily("IndividualRecordID") = iID
        dtInFamily.Rows.Add(dtrInFamily)
    End Sub

    ''' <summary>
    ''' Reads the stored sex straight from tbl_IndividualRecords. A missing row or a DBNull value
    ''' gives "". If the query throws, the error is logged and stSex is returned without a value,
    ''' which MaritalDesc treats as UNKM.
    ''' </summary>
    Private Function GetSex(ByVal iIndividualRecordID As Integer) As String
        Dim odr As OleDb.OleDbDataReader
        Dim stSexTemp As String = ""
        Dim stSex As String

        stSQL = "SELECT Sex FROM tbl_IndividualRecords WHERE IndividualRecordID=" & iIndividualRecordID

        Try
            odr = OleDbProvider.ExecuteOleDbDataReader(stSQL)
            If odr.Read Then
                stSexTemp = IIf(IsDBNull(odr("Sex")), "", odr("Sex"))
            End If
            odr.Close()
            stSex = stSexTemp.Trim
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
        Return stSex
    End Function

    ''' <summary>
    ''' The comparison ignores case, so "male" gives HUSB and "Female" gives WIFE; any other sex gives UNKM, as in the family view.
    ''' </summary>
    Private Function MaritalDesc(ByVal stSex As String) As Tags
        If UCase(stSex) = "MALE" Then
            Return Tags.HUSB
        ElseIf UCase(stSex) = "FEMALE" Then
            Return Tags.WIFE
        Else
            Return Tags.UNKM
        End If
    End Function

    ''' <summary>
    ''' Opens frmPartnersAdd modally with the text box's text as the person and its Tag as spouseID.
    ''' The dialog also gets a reference to this form, and the caller continues only after the
    ''' dialog closes.
    ''' </summary>
    Private Sub ShowPartners(ByVal txtBox As TextBox, Optional ByVal stCaption As String = "Current Individual")
        Dim ofrmPartnersAdd As New frmPartnersAdd(txtBox, stCaption)
        ofrmPartnersAdd.frmIndividualRec = Me
        ofrmPartnersAdd.spouID = txtBox.Tag
        ofrmPartnersAdd.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns True as soon as any dtInFamily row has the given ID; an empty match leaves False.
    ''' </summary>
    Private Function LookIndiOnFam(ByVal iID As Integer) As Boolean
        Dim filterRows() As DataRow
        Dim i As Integer

        LookIndiOnFam = False
        filterRows = dtInFamily.Select("IndividualRecordID=" & iID)

        For i = 0 To filterRows.Length - 1
            LookIndiOnFam = True
            Exit For
        Next
    End Function

    ''' <summary>
    ''' Fills every section for the current person. Default events are filled even when no person is
    ''' loaded. Each expander is opened when its list has items and collapsed when the list is
    ''' empty, so empty sections stay closed.
    ''' </summary>
    Private Sub populatePersonal_Info()
        Call Me.Refresh()
        Call populateDefaultEvents()

        If _IndividualRecordID = 0 Then Exit Sub

        Call PopulateNames()
        If Me.lstIndNames.Items.Count = 0 Then
            If tbrIndNames.IsExpanded Then tbrIndNames.IsExpanded = False
        Else
            If tbrIndNames.IsExpanded = False Then tbrIndNames.IsExpanded = True
        End If

        Call PopulateEvents()
        If Me.lstIndEvents.Items.Count = 0 Then
            If tbrIndEvents.IsExpanded Then tbrIndEvents.IsExpanded = False
        Else
            If tbrIndEvents.IsExpanded = False Then tbrIndEvents.IsExpanded = True
        End If

        Call PopulateAttributes()
        If Me.lstIndAttributes.Items.Count = 0 Then
            If tbrIndAttributes.IsExpanded Then tbrIndAttributes.IsExpanded = False
        Else
            If tbrIndAttributes.IsExpanded = False Then tbrIndAttributes.IsExpanded = True
        End If

        Call PopulateResi()
        If Me.lstIndResi.Items.Count = 0 Then
            If tbrIndResi.IsExpanded Then tbrIndResi.IsExpanded = False
        Else
            If tbrIndResi.IsExpanded = False Then tbrIndResi.IsExpanded = True
        End If

        ' Sources and notes are filled by BusinessRules helpers given the list, the record ID and
        ' the owner type.
        Call BusinessRules.PopulateSourceCitation(Me.lstIndSource, _IndividualRecordID, OwnerType.IndRec)
        If Me.lstIndSource.Items.Count = 0 Then
            If tbrIndSource.IsExpanded Then tbrIndSource.IsExpanded = False
        Else
            If tbrIndSource.IsExpanded = False Then tbrIndSource.IsExpanded = True
        End If

        Call PopulateMultimedia()
        If Me.lstMultimedia.Items.Count = 0 Then
            If tbrIndMultimedia.IsExpanded Then tbrIndMultimedia.IsExpanded = False
        Else
            If tbrIndMultimedia.IsExpanded = False Then tbrIndMultimedia.IsExpanded = True
        End If

        Call BusinessRules.PopulateNotes(Me.lstNote, _IndividualRecordID, OwnerType.IndRec)
        If Me.lstNote.Items.Count = 0 Then
            If Me.tbrIndNotes.IsExpanded Then tbrIndNotes.IsExpanded = False
        Else
            If Me.tbrIndNotes.IsExpanded = False Then tbrIndNotes.IsExpanded = True
        End If
    End Sub


    ''' <summary>
    ''' Loads the non-default names (second argument False) into lstIndNames, keyed by
    ''' PersonalNameID.
    ''' </summary>
    Public Sub PopulateNames()
        Dim odp As New DataSet

        Try
            Dim columns() As String = {"Surname", "GivenName", "Nickname"}
            odp = businessDB.tblPersonalName.AlternateName_Sel(_IndividualRecordID, False)
            Call BusinessRules.populateGlacialList(Me.lstIndNames, columns, "PersonalNameID", odp, True, False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            odp.Dispose()
            odp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads residence attributes and rewrites column 0 from the stored date into the current
    ''' system date format. The Int16 counter limits the loop to 32767 items.
    ''' </summary>
    Public Sub PopulateResi()
        Dim odp As New DataSet
        Dim i As Int16
        Try
            Dim columns() As String = {"EventDate", "PlaceName", _
            "Address", "Address1", "Address2", "City", "State", "PostCode", "Country", "Phone"}
            odp = businessDB.tblIndividualAttributes.Attribute_SelResi(_IndividualRecordID)
            Call BusinessRules.populateGlacialList(Me.lstIndResi, columns, "IndividualAttributeID", odp, True, False)
            For i = 0 To Me.lstIndResi.Items.Count - 1
                Me.lstIndResi.Items(i).SubItems(0).Text = DateFormater.getCurrentSystemDate(Me.lstIndResi.Items(i).SubItems(0).Text)
            Next
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            odp.Dispose()
            odp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Column 4 holds the tag. For any tag other than "EVEN", the description is replaced by the
    ''' localized text keyed by the lowercased tag, so "XYZ" looks up "xyz". Column 1 is rewritten
    ''' into the system date format.
    ''' </summary>
    Public Sub PopulateEvents()
        Dim odp As New DataSet
        Try
            odp = businessDB.tblIndividualEvents.Event_Sel(_IndividualRecordID)

            Dim columns() As String = _
          {"Description", "EventDate" _
            , "Address", "CauseOfEvent", "Tag"}

            Call BusinessRules.populateGlacialList(Me.lstIndEvents, columns, "IndividualEventID", odp, True, False)

            Dim i As Int16
            For i = 0 To Me.lstIndEvents.Items.Count - 1
                If lstIndEvents.Items(i).SubItems(4).Text <> "EVEN" Then
                    lstIndEvents.Items(i).SubItems(0).Text = _
                    language.d(lang, langType.app, LCase(lstIndEvents.Items(i).SubItems(4).Text), False)
                End If
                lstIndEvents.Items(i).SubItems(1).Text = DateFormater.getCurrentSystemDate(lstIndEvents.Items(i).SubItems(1).Text)
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            odp.Dispose()
            odp = Nothing
        End Try

        Dim filename As String

        Try
            ' Each value read from Event.config removes the first listed event with that tag, so a
            ' second event with the same tag stays. If the file is missing or unreadable, the
            ' empty Catch leaves the list unfiltered.
            filename = (String.Concat(Globals.WFConfigPath, "\Event.config"))
            FileOpen(1, filename, OpenMode.Input)
            Do Until EOF(1) = True
                Input(1, _Tag)
                Dim i As Int16
                For i = 0 To Me.lstIndEvents.Items.Count - 1
                    If lstIndEvents.Items(i).SubItems(4).Text.Trim = _Tag Then
                        lstIndEvents.Items.RemoveAt(i)
                        Exit For
                    End If
                Next
            Loop
        Catch
        Finally
            ' File number 1 is fixed and is closed in Finally even when opening failed.
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Works like PopulateEvents, but the tag is in column 3 and there is no config-file filtering.
    ''' </summary>
    Public Sub PopulateAttributes()
        Dim odp As New DataSet
        Try
            Dim columns() As String =
            {"Description", "EventDate", "Address", "Tag"}
            odp = businessDB.tblIndividualAttributes.Attribute_Sel(_IndividualRecordID)
            Call BusinessRules.populateGlacialList(Me.lstIndAttributes, columns, "IndividualAttributeID", odp, True, False)

            Dim i As Int16
            For i = 0 To Me.lstIndAttributes.Items.Count - 1
                If lstIndAttributes.Items(i).SubItems(3).Text <> "EVEN" Then
                    lstIndAttributes.Items(i).SubItems(0).Text = _
                    language.d(lang, langType.app, LCase(lstIndAttributes.Items(i).SubItems(3).Text), False)
                End If
                lstIndAttributes.Items(i).SubItems(1).Text = DateFormater.getCurrentSystemDate(lstIndAttributes.Items(i).SubItems(1).Text)
            Next

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            odp.Dispose()
            odp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the default name of ID into the edit boxes and loads the person's photo; an ID of 0
    ''' does nothing. The caption uses the form's _IndividualRecordID, not ID.
    ''' </summary>
    Public Sub PopulateNames(ByVal ID As Integer, ByVal isDefault As Boolean)
        If ID = 0 Then Exit Sub

        Dim oInfo As New businessInfo.tblIndividualRecords
        oInfo = businessDB.tblPersonalName.sel(ID, True)
        With Me
            .cboInd_Name.Text = "(" & _IndividualRecordID & ") " & oInfo.Fullname.Trim

            .txtIndFName.Text = oInfo.GivenName
            ' This Tag is the PersonalNameID that UpdateIndividualRecord edits and matches in
            ' main._dtIndividualRecord.
            .txtIndFName.Tag = oInfo.PersonalNameID

            .txtIndSurname.Text = oInfo.Surname
            .txtIndNickName.Text = oInfo.Nickname
            .txtIndFNamePrefix.Text = oInfo.GivenNamePrefix
            .txtIndSurnamePrefix.Text = oInfo.SurnamePrefix
            .txtIndNamePrefix.Text = oInfo.NameSuffix
            ' The stored English sex value is shown through the language lookup.
            .cboInd_Sex.Text = language.d(lang, langType.app, oInfo.Sex, False)
            .chkAlive.Checked = oInfo.Alive
            .txtRefN.Text = oInfo.REFN

            .RadcboAddress.Text = String.Empty
            .RadcboAddress.SelectedText = String.Empty
            .RadcboAddress.SelectedValue = String.Empty

            ' Only a positive AddressID is selected. Otherwise _AddressID becomes 0, which
            ' UpdateIndividualRecord saves when nothing is selected.
            If oInfo.AddressID > 0 Then
                Me._AddressID = oInfo.AddressID
                Me.RadcboAddress.SelectedValue = oInfo.AddressID
            Else
                Me._AddressID = 0
            End If
            ' The photo state is reset before loading, so a person without a photo shows none and
            ' picPhoto.Tag stays 0.
            _isPhotoAvailable = False
            picPhoto.Image = Nothing
            lnkRemovePhoto.Enabled = False
            Me.picPhoto.Tag = 0
            Dim stFile As String
            If Not IsNothing(oInfo.Filename) AndAlso Trim(oInfo.Filename) <> "" Then
                Dim _extension As String
                ' LastIndexOf is 0-based and Mid is 1-based, so the extension keeps its dot. For
                ' "a.jpg", the dot is at index 1 and Mid from position 2 gives ".jpg"; a name with
                ' no dot gives "".
                _extension = If(oInfo.Filename.LastIndexOf(".") >= 0, Mid(oInfo.Filename, oInfo.Filename.LastIndexOf(".") + 1, oInfo.Filename.Length), "")
                ' A name containing a backslash or slash is used as a full path. Otherwise it is resolved
                ' in the multimedia directory for its extension.
                If InStr(Replace(oInfo.Filename, "/", "\"), "\") <> 0 Then
                    stFile = oInfo.Filename
                Else
                    stFile = BusinessRules.getMultimediaDirectory(_extension, appSettings.f("family")) + oInfo.Filename
                End If
                ' A file that does not exist leaves the photo empty and picPhoto.Tag at 0.
                If IO.File.Exists(stFile) Then
                    ImageCls.LoadImage(picPhoto, stFile)
                    ' Stores the file name here; PopulateMultimedia later replaces it with the
                    ' matching MultimediaLinkID.
                    Me.picPhoto.Tag = oInfo.Filename
                    _isPhotoAvailable = True
                    lnkRemovePhoto.Enabled = True
                Else
                    _isPhotoAvailable = False
                    picPhoto.Image = Nothing
                    lnkRemovePhoto.Enabled = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fills lstMultimedia for the person. It then resolves a photo file name in picPhoto.Tag to a
    ''' MultimediaLinkID by matching the file-name part against the links returned for owner None.
    ''' </summary>
    Public Sub PopulateMultimedia()
        Dim odp As New DataSet

        Try
            Dim columns() As String = {"title", "format", "file"}
            BusinessRules.populateMultimedia(Me.lstMultimedia, _IndividualRecordID, OwnerType.IndRec)
            ' The integer 0 set by PopulateNames also gives "0" here, so no lookup is made when
            ' there is no photo.
            If Me.picPhoto.Tag.ToString <> "0" Then
                odp = businessDB.tblMultimediaLinks.Multimedia_Sel(OwnerType.None, 0)
                Dim dInfo As IO.FileInfo = New IO.FileInfo(Me.picPhoto.Tag)
                Dim row As DataRow
                ' Single quotes are doubled for the Select filter; for example, "C:\p\o'neil.jpg"
                ' gives file = 'o''neil.jpg'. If several rows match, the last one wins.
                For Each row In odp.Tables(0).Select("file = '" & dInfo.Name.Replace("'", "''") & "'")
                    Me.picPhoto.Tag = row.Item("MultimediaLinkID")
                Next
            End If

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            odp.Dispose()
            odp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills lstSearch with every individual record; errors are logged and the list is left as it
    ''' was.
    ''' </summary>
    Public Sub PopulateAllRecords()
        Try
            BusinessRules.populateIndividualRecord(Me.lstSearch, False, True)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub


    Public Sub PopulateNotes()

    End Sub

End Class

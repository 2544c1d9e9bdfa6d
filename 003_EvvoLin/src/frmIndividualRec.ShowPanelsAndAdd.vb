' Fills and drives the individual-record form. It builds the event list from an event config file,
' or creates that file with four default tags if it is missing, and fills each row from the stored
' event for the current individual. The show methods swap what appears in pnlViewPort: each calls
' hidePanel, builds its child form on first use only, links that form back to this one through
' frmIndividualRec, and docks the child's panel into the view port. The add-link handlers check
' required fields, save pending edits when _isChange is set, extend the caption breadcrumb and
' then open the matching panel. _Tag is shared state: populateDefaultEvents uses it as its loop
' value and clears it, and showEvents passes it to the event form.
Imports WFTools

Partial Public Class frmIndividualRec
    Inherits System.Windows.Forms.Form

    Public Sub populateDefaultEvents()

        ' Cleared first so that repeated calls rebuild the list instead of appending duplicate
        ' rows.
        lstEvent.Items.Clear()


        Dim tblIndividualEvents As businessInfo.tblIndividualEvents

        ' WriteLine writes quoted, delimited fields, which is what Input reads back, so a file
        ' created by the Else branch can be read by the If branch on later runs.
        Dim fileName As String = WFConfigPath & "\Event.config"

        If System.IO.File.Exists(fileName) = True Then

            ' File number 1 is fixed for both branches and is released by the single FileClose(1)
            ' after the If block.
            FileOpen(1, fileName, OpenMode.Input)
            While EOF(1) <> True
                ' Each field read becomes a new ListView row whose first subitem is the tag text,
                ' so the order of rows follows the file.
                Input(1, _Tag)
                lstEvent.Items.Add(_Tag)
            End While

        Else

            ' If the file is missing, it is created and the same four tags are written to it and
            ' added to the list in the same order.
            FileOpen(1, fileName, OpenMode.Output)

            WriteLine(1, "BIRT") : lstEvent.Items.Add("BIRT")
            WriteLine(1, "CHR") : lstEvent.Items.Add("CHR")
            WriteLine(1, "DEAT") : lstEvent.Items.Add("DEAT")
            WriteLine(1, "BURI") : lstEvent.Items.Add("BURI")

        End If

        FileClose(1)

        tblIndividualEvents = New businessInfo.tblIndividualEvents

        Dim i2 As Short
        ' Goes through every row, whether it came from the file or from the defaults.
        For i2 = 0 To lstEvent.Items.Count - 1

            _Tag = lstEvent.Items(i2).SubItems(0).Text.ToString


            ' Looks up the event of this tag for the current individual. Its IndividualEventID is
            ' stored in the row's Tag, so that selection handlers can find the record again.
            tblIndividualEvents = businessDB.tblEvents.Events_Sel(_Tag, _IndividualRecordID)

            lstEvent.Items(i2).Tag = 0
            lstEvent.Items(i2).Tag = tblIndividualEvents.IndividualEventID

            ' Column 1 holds the tag name translated into the current language.
            lstEvent.Items(i2).SubItems(1).Text = language.d(Globals.lang, langType.app, _Tag, False)
            ' The dates of the four standard tags are cached in form fields for use elsewhere on
            ' the form.
            If _Tag = "BIRT" Then _BirthDate = tblIndividualEvents.EventDate
            If _Tag = "CHR" Then _ChristeningDate = tblIndividualEvents.EventDate
            If _Tag = "BURI" Then _BurialDate = tblIndividualEvents.EventDate
            If _Tag = "DEAT" Then _DeathDate = tblIndividualEvents.EventDate

            ' Text that parses as a date is reformatted with the user's dateformat setting.
            ' Qualified GEDCOM-style text such as "ABT 1850" does not parse, so it falls to the
            ' Else branch.
            If IsDate(tblIndividualEvents.EventDate) Then

                Dim stDate As String = DateFormater.Dateformat(appSettings.f("dateformat").ToString, CDate(tblIndividualEvents.EventDate))

                lstEvent.Items(i2).SubItems(2).Text = stDate

            Else

                ' For non-empty text, the English qualifiers BEF, AFT, ABT, BET and AND are
                ' replaced one after another by the current language's words. For example, "BET
                ' 1850 AND 1860" has both qualifiers translated, and the result is then
                ' uppercased.
                If Not IsNothing(tblIndividualEvents.EventDate) And Not tblIndividualEvents.EventDate.ToString.Trim = "" Then

                    tblIndividualEvents.EventDate = Replace(tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "BEF", True), language.d(Globals.lang, langType.app, "BEF", False))
                    tblIndividualEvents.EventDate = Replace(tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "AFT", True), language.d(Globals.lang, langType.app, "AFT", False))
                    tblIndividualEvents.EventDate = Replace(tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "ABT", True), language.d(Globals.lang, langType.app, "ABT", False))
                    tblIndividualEvents.EventDate = Replace(tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "BET", True), language.d(Globals.lang, langType.app, "BET", False))
                    tblIndividualEvents.EventDate = Replace(tblIndividualEvents.EventDate.ToString.Trim, language.d("english", langType.app, "AND", True), language.d(Globals.lang, langType.app, "AND", False))

                    Dim stDate As String = tblIndividualEvents.EventDate.ToUpper

                    lstEvent.Items(i2).SubItems(2).Text = stDate

                Else

                    ' Empty text goes into the date column uppercased, without any qualifier
                    ' translation.
                    Dim stDate As String = tblIndividualEvents.EventDate.ToUpper

                    lstEvent.Items(i2).SubItems(2).Text = stDate

                End If


            End If

            ' Column 3 shows the address stored with the event.
            lstEvent.Items(i2).SubItems(3).Text = tblIndividualEvents.Address

        Next

        ' Cleared so that a later showEvents call does not receive the last tag from this loop.
        _Tag = String.Empty

    End Sub

    ''' <summary>
    ''' Sets the hint text, ticks the checkbox and shows the link panel together, so all three stay
    ''' in step.
    ''' </summary>
    Private Sub setAddToFamilyLinkLabel(ByVal linktype As String)
        laddtofamily.Text = "person will be added to last family as " & linktype
        Me.cbaddtofamily.Checked = True
        Me.plinktofamily.Visible = True
    End Sub

    ''' <summary>
    ''' Starts hidden and unchecked. Each flag set on frmMain calls the label setter, so if several
    ''' flags are set, the last one in this order decides the text; for example, AddChildren
    ''' overrides AddMother.
    ''' </summary>
    Private Sub setAddToFamilyLink()
        plinktofamily.Visible = False
        cbaddtofamily.Checked = False

        If Me.frmMain.AddPartner = True Then setAddToFamilyLinkLabel("partner")
        If Me.frmMain.AddFather = True Then setAddToFamilyLinkLabel("father")
        If Me.frmMain.AddMother = True Then setAddToFamilyLinkLabel("mother")
        If Me.frmMain.AddChildren = True Then setAddToFamilyLinkLabel("child")
        If Me.frmMain.AddFatherfather = True Then setAddToFamilyLinkLabel("faters father")
        If Me.frmMain.AddFathermother = True Then setAddToFamilyLinkLabel("fathers mother")
        If Me.frmMain.AddMothersFather = True Then setAddToFamilyLinkLabel("mothers father")
        If Me.frmMain.AddMothersmothers = True Then setAddToFamilyLinkLabel("mothers mother")

    End Sub

    ''' <summary>
    ''' Toggles the save button and the LinkLabels placed directly in the six section containers.
    ''' Other control types, nested controls and tbrIndResi are left as they are.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal bool As Boolean)

        Me.btnSave.Enabled = bool

        For Each cntrl As Control In Me.tbrIndNames.Controls

            If TypeOf cntrl Is LinkLabel Then
                cntrl.Enabled = bool
            End If

        Next

        For Each cntrl As Control In Me.tbrIndEvents.Controls

            If TypeOf cntrl Is LinkLabel Then
                cntrl.Enabled = bool
            End If

        Next

        For Each cntrl As Control In Me.tbrIndAttributes.Controls

            If TypeOf cntrl Is LinkLabel Then
                cntrl.Enabled = bool
            End If

        Next

        For Each cntrl As Control In Me.tbrIndSource.Controls

            If TypeOf cntrl Is LinkLabel Then
                cntrl.Enabled = bool
            End If

        Next

        For Each cntrl As Control In Me.tbrIndMultimedia.Controls

            If TypeOf cntrl Is LinkLabel Then
                cntrl.Enabled = bool
            End If

        Next

        For Each cntrl As Control In Me.tbrIndNotes.Controls

            If TypeOf cntrl Is LinkLabel Then
                cntrl.Enabled = bool
            End If

        Next


    End Sub

#Region "Show usercontrols"

    ''' <summary>
    ''' All arguments go only to the frmMultimedia constructor. When frmMultimedia already exists,
    ''' nothing is rebuilt and these arguments have no effect.
    ''' </summary>
    Public Sub showMultimedia(Optional ByVal MultimediaLinkID As Integer = 0, Optional OwnerType As OwnerType = OwnerType.None, Optional ByVal IndividualRecordID As Integer = 0, Optional ByVal IndividualAttributeID As Integer = 0, Optional ByVal IndividualEventID As Integer = 0, Optional ByVal SourceCitationID As Integer = 0, Optional ByVal SourceRecordID As Integer = 0, Optional ByVal isEditable As Boolean = False, Optional ByVal isEditableParentWindow As Boolean = True)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        hidePanel()

        If frmMultimedia Is Nothing Then
            ' The child form is created with True as its third argument, and only its
            ' pnlMultimedia is moved into this form's view port.
            Dim newForm As New frmMultimedia(MultimediaLinkID, OwnerType, True, IndividualRecordID, IndividualAttributeID, IndividualEventID, SourceCitationID, SourceRecordID, isEditable, isEditableParentWindow)
            newForm.frmIndividualRec = Me
            frmMultimedia = newForm
            frmMultimedia.pnlMultimedia.Visible = True
            frmMultimedia.pnlMultimedia.Dock = DockStyle.Fill
            pnlViewPort.Controls.Add(frmMultimedia.pnlMultimedia)

        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Restores the search and personal-info panels and turns the main toolbar buttons back on
    ''' after a child panel was shown.
    ''' </summary>
    Public Sub showPersonalInfo()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        hidePanel()

        pnlSearch.Visible = True
        pnlSearchView.Visible = True

        btnAddNew.Enabled = True
        btnAddNew.Enabled = True
        btnFamily.Enabled = True
        btnPrint.Enabled = True
        btnClose.Enabled = True

        pnlPersonal_Info.Visible = True


        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Public Sub showEvents(ByVal IndividualEventID As Integer, ByVal IndividualRecordID As Integer, ByVal isEditable As Boolean)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        hidePanel()

        If frmIndividualEvent Is Nothing Then
            ' Passes the current _Tag, so the event form opens for that tag. It is empty when
            ' opened from the add link, which clears _Tag first.
            Dim newForm As New frmIndividualEvent(IndividualEventID, IndividualRecordID, EvvoLin.OwnerType.IndEve, _Tag, isEditable)
            newForm.frmIndividualRec = Me
            frmIndividualEvent = newForm
            frmIndividualEvent.pnlEvents.Visible = True
            frmIndividualEvent.pnlEvents.Dock = DockStyle.Fill
            pnlViewPort.Controls.Add(frmIndividualEvent.pnlEvents)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    Public Sub showAtrribute(ByVal IndividualAttributeID As Integer, ByVal IndividualRecordID As Integer, ByVal isEditable As Boolean, Optional ByVal isResi As Boolean = False)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        hidePanel()

        If frmAttributes Is Nothing Then
            Dim newForm As New frmAttributes(IndividualAttributeID, IndividualRecordID, EvvoLin.OwnerType.IndAtt, isEditable, isResi)
            newForm.frmIndividualRec = Me
            frmAttributes = newForm
            frmAttributes.pnlAttribute.Visible = True
            frmAttributes.pnlAttribute.Dock = DockStyle.Fill
            pnlViewPort.Controls.Add(frmAttributes.pnlAttribute)

        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' The individual's ID comes from _IndividualRecordID, not from a parameter. OwnerID and
    ''' OwnerType name the record the citation belongs to.
    ''' </summary>
    Public Sub showSourceCitation(ByVal OwnerID As Integer, ByVal OwnerType As EvvoLin.OwnerType, Optional ByVal SourceCitationID As Integer = 0, Optional ByVal SourceRecordID As Integer = 0, Optional ByVal isEditable As Boolean = False, Optional ByVal isEditableParentWindow As Boolean = True)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        hidePanel()

        If frmSourceCitation Is Nothing Then
            Dim newForm As New frmSourceCitation(OwnerID, OwnerType, _IndividualRecordID, SourceCitationID, SourceRecordID, isEditable, isEditableParentWindow)
            newForm.frmIndividualRec = Me
            frmSourceCitation = newForm
            frmSourceCitation.pnlSourceCitation.Visible = True
            frmSourceCitation.pnlSourceCitation.Dock = DockStyle.Fill
            pnlViewPort.Controls.Add(frmSourceCitation.pnlSourceCitation)

        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Only hides the current panel and briefly sets the wait cursor. No panel is built here.
    ''' </summary>
    Public Sub showSourceMaster(ByVal OwnerID As Integer, ByVal OwnerType As EvvoLin.OwnerType, ByVal SourceCitationID As Integer)
        hidePanel()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Like showSourceMaster, this only hides the current panel, so no source view is added to the
    ''' view port.
    ''' </summary>
    Public Sub showSource(ByVal SourceRecordID As Integer, ByVal OwnerID As Integer, ByVal OwnerType As EvvoLin.OwnerType, ByVal SourceCitationID As Integer)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        hidePanel()

        Me.Cursor = System.Windows.Forms.Cursors.Default


    End Sub

    ''' <summary>
    ''' Uses _PersonalNameID from the field. The add-names link sets it to 0 before calling this
    ''' method.
    ''' </summary>
    Private Sub showNames(Optional ByVal isEditable As Boolean = False)

        hidePanel()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If frmPersonalName Is Nothing Then
            Dim newForm As New frmPersonalName(_IndividualRecordID, _PersonalNameID, isEditable)
            newForm.frmIndividualRec = Me
            frmPersonalName = newForm
            frmPersonalName.pnlNames.Visible = True
            frmPersonalName.pnlNames.Dock = DockStyle.Fill
            pnlViewPort.Controls.Add(frmPersonalName.pnlNames)

        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
    Public Sub changeCurrentCaption(ByVal caption As String)

        XpCaptionPane1.CaptionText = caption
    End Sub
#End Region

#Region "Lnk_add click"

    Private Sub lnkInd_AddNames_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_AddNames.LinkClicked

        ' Stops when isRequiredFieldIsNull returns False, which is the same guard used by every
        ' add handler in this file.
        If Not isRequiredFieldIsNull() Then Exit Sub

        ' Pending edits to the individual are saved before a child panel opens, so the child works
        ' against the stored record.
        If _isChange = True Then UpdateIndividualRecord()
        ' The caption grows with each call, e.g. "Individual >> Names ( John)". Opening another
        ' panel appends a further " >> ... ( ...)" segment.
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & stName & " ( " & cboInd_Name.Text.Trim & ")")

        hidePanel()
        _PersonalNameID = 0 'for add
        showNames(True)

    End Sub


    Private Sub lnkInd_AddEvents_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_AddEvents.LinkClicked

        If Not isRequiredFieldIsNull() Then Exit Sub

        If _isChange = True Then UpdateIndividualRecord()
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & lstEvent.Columns("colDescription").Text & " ( " & cboInd_Name.Text.Trim & ")")
        _Tag = String.Empty

        ' sender.name is resolved at run time. A link named "lnkShow" opens the event panel
        ' read-only, and any other name opens it for editing.
        If sender.name = "lnkShow" Then
            showEvents(0, _IndividualRecordID, False)
        Else
            showEvents(0, _IndividualRecordID, True)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves the add, edit and show links, and tells them apart by the sender's name.
    ''' </summary>
    Private Sub lnkInd_AddMultimedia_Click(sender As Object, e As EventArgs) Handles lnkInd_EditMultimedia.Click, lnkInd_AddMultimedia.Click, lnkInd_ShowMultimedia.Click

        If Not isRequiredFieldIsNull() Then Exit Sub

        If _isChange = True Then UpdateIndividualRecord()
        _MultimediaOwner = MultimediaOwner.Personal
        ' Marks the individual record as the owner for the multimedia panel that is about to open.
        _OwnerType = EvvoLin.OwnerType.IndRec

        If sender.name = "lnkInd_AddMultimedia" Then
            showMultimedia(0, OwnerType.IndRec, _IndividualRecordID, 0, 0, 0, 0, True, True)
        Else

            Dim MultimediaLinkID As Integer = 0

            ' Edit and show need a selected row. With an empty list the handler exits silently,
            ' and the caption is not changed.
            If lstMultimedia.Items.Count <= 0 Then Exit Sub

            Try
                ' With no selection, SelectedItems(0) throws, and the user is told to select an
                ' entry from the multimedia list.
                MultimediaLinkID = lstMultimedia.SelectedItems(0).tag
            Catch ex As Exception
                BusinessRules.infoProvider(stSelectOnList & " " & tbrIndMultimedia.HeaderText)
                Exit Sub
            End Try

            If sender.name = "lnkInd_EditMultimedia" Then
                ' Edit opens the panel as editable (True), while show passes False. Both keep the
                ' parent window editable.
                showMultimedia(MultimediaLinkID, OwnerType.IndRec, _IndividualRecordID, 0, 0, 0, 0, True, True)
            Else
                showMultimedia(MultimediaLinkID, OwnerType.IndRec, _IndividualRecordID, 0, 0, 0, 0, False, True)
            End If

        End If


        ' Reached only when a panel was opened, because the earlier exits skip the caption update.
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & tbrIndMultimedia.HeaderText & " ( " & cboInd_Name.Text.Trim & ")")

    End Sub

    Private Sub lnkInd_AddSource_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_AddSource.LinkClicked
        If Not isRequiredFieldIsNull() Then Exit Sub

        If _isChange = True Then UpdateIndividualRecord()
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & tbrIndSource.HeaderText & " ( " & cboInd_Name.Text.Trim & ")")
        ' Records that the source belongs to the person before the citation panel opens, as a new
        ' citation (IDs 0), editable.
        _SourceOwner = EvvoLin.SourceOwner.PersonalSource

        showSourceCitation(_IndividualRecordID, EvvoLin.OwnerType.IndRec, 0, 0, True, True)

    End Sub

    Private Sub lnkInd_AddAttributes_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInd_AddAttributes.LinkClicked
        If Not isRequiredFieldIsNull() Then Exit Sub

        If _isChange = True Then UpdateIndividualRecord()
        changeCurrentCaption(XpCaptionPane1.CaptionText & " >> " & tbrIndAttributes.HeaderText & " ( " & cboInd_Name.Text.Trim & ")")
        ' Opens a new attribute (ID 0) as editable. isResi keeps its default of False.
        showAtrribute(0, _IndividualRecordID, True)
    End Sub
#End Region

    ''' <summary>
    ''' Runs the setup steps in order: language, collapsed sections, search state, names, addresses,
    ''' residences, personal info, then the remaining records. Each step is logged so that a failing
    ''' step can be traced.
    ''' </summary>
    Public Sub frmIndividualRec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ErrorLog.LogStringForce("frmIndividualRec_Load start")

        langSettings()


        ErrorLog.LogStringForce("frmIndividualRec_Load lang")

        tbrIndNames.IsExpanded = False
        tbrIndEvents.IsExpanded = False
        tbrIndAttributes.IsExpanded = False
        tbrIndResi.IsExpanded = False
        tbrIndSource.IsExpanded = False
        tbrIndMultimedia.IsExpanded = False
        tbrIndNotes.IsExpanded = False

        ' Restores the search choice and text held in fields, so the search panel shows the same
        ' query as before.
        cboSearchFor.SelectedIndex = _SearchFor
        txtSearchString.Text = _SearchString

        ErrorLog.LogStringForce("frmIndividualRec_Load visual part 1")

        PopulateNames(_IndividualRecordID, True)
        ErrorLog.LogStringForce("frmIndividualRec_Load populate names")

        PopulateAddressTCb(RadcboAddress)
        PopulateResi()

        ErrorLog.LogStringForce("frmIndividualRec_Load populateaddress")

        populatePersonal_Info()
        ErrorLog.LogStringForce("frmIndividualRec_Load populatepersonal info")
        PopulateAllRecords()
        ErrorLog.LogStringForce("frmIndividualRec_Load populateallrecords")

        ' hides when not required
        setAddToFamilyLink()

        ErrorLog.LogStringForce("frmIndividualRec_Load setaddtofamilylink")
        ' Reset last, so that nothing done while loading counts as an unsaved change for the add
        ' handlers' save check.
        _isChange = False

    End Sub

End Class

' Lets the user browse, add, edit and delete event and attribute definitions, with the list
' filtered by the kind of owner the form was opened for. The constructor fixes that owner type,
' Load applies captions and fills the list, and the Add or Edit buttons swap the list panel for an
' entry panel that Save or Cancel swaps back. Only rows tagged "EVEN" can be edited or deleted,
' and every save creates one with that tag. On close, the combo box of whichever calling form was
' set is refilled so it shows the current definitions.
Imports EvvoLin.businessInfo

Public Class frmEvent
    ''' <summary>
    ''' Set by the opening form; btnClose_Click only uses it when the owner type is IndAtt, and
    ''' skips it while it is Nothing.
    ''' </summary>
    Public frmAttributes As frmAttributes = Nothing 'reference to Attributes form
    Public frmIndividualEvent As frmIndividualEvent = Nothing 'reference to Individual Event form
    Public frmFamilyEvent As frmFamilyEvent = Nothing 'reference to Family Events/Facts form

#Region " Variables "
    ''' <summary>
    ''' Fixed in the constructor; it picks the query filter, the captions and which scope checkbox
    ''' stays locked.
    ''' </summary>
    Private _OwnerType As OwnerType 'owner type
    ''' <summary>
    ''' Zero means the entry panel is creating a new definition; any other value is the record
    ''' loaded by btnEdit_Click.
    ''' </summary>
    Private _EventID As Integer 'event id
    Private _EventTag As String = String.Empty
#End Region

#Region " Form Sub routines "

    ''' <summary>
    ''' Locks and ticks the checkbox matching the owner type so the scope can't be cleared. Load
    ''' runs langSettings afterwards, which overwrites Me.Text and the first caption with
    ''' "event_list", so only XpCaptionPane2 keeps the owner-specific caption.
    ''' </summary>
    Public Sub New(ByVal OwnerType As OwnerType)
        MyBase.New()
        InitializeComponent()
        _OwnerType = OwnerType
        Select Case _OwnerType
            Case EvvoLin.OwnerType.IndRec, EvvoLin.OwnerType.IndEve ' individual records, individual events
                Me.Text = language.d(lang, langType.app, "individual_events", False)
                XpCaptionPane1.CaptionText = language.d(lang, langType.app, "individual_events", False)
                XpCaptionPane2.CaptionText = language.d(lang, langType.app, "individual_events", False)
                chkIndividual.Enabled = False
                chkIndividual.Checked = True
            Case EvvoLin.OwnerType.FamRec, EvvoLin.OwnerType.FamEve ' Family records, family events
                Me.Text = language.d(lang, langType.app, "family_events", False)
                XpCaptionPane1.CaptionText = language.d(lang, langType.app, "family_events", False)
                XpCaptionPane2.CaptionText = language.d(lang, langType.app, "family_events", False)
                chkFamily.Enabled = False
                chkFamily.Checked = True
            Case EvvoLin.OwnerType.IndAtt ' Individual attributes
                Me.Text = language.d(lang, langType.app, "individual_attributes", False)
                XpCaptionPane1.CaptionText = language.d(lang, langType.app, "individual_attributes", False)
                XpCaptionPane2.CaptionText = language.d(lang, langType.app, "individual_attributes", False)
                chkAttribute.Enabled = False
                chkAttribute.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds lstEvent from the tag, description and EventID columns, using the checked filter
    ''' option. The first subitem is the tag and the second the display text.
    ''' </summary>
    Private Sub PopulateEvents()
        Dim ds As New DataSet
        Dim subItems2() As GlacialComponents.Controls.GLSubItem
        Dim itm As GlacialComponents.Controls.GLItem
        Dim x, y As Short
        Dim arrSet(2) As String
        Dim tagTest As String
        Dim dr As DataRow
        Try
            Me.Cursor = Cursors.WaitCursor
            ' If none of the three options is checked, ds stays an empty DataSet, Tables(0) raises
            ' inside the loop setup, and the exception is only logged, leaving the list cleared.
            If optAll.Checked = True Then
                ds = businessDB.tblEvents.Events_Sel(_OwnerType, EventOption.ShowAll, False) 'populate all
            ElseIf optRegisteredTags.Checked = True Then
                ds = businessDB.tblEvents.Events_Sel(_OwnerType, EventOption.RegisteredTags, False) 'registered tags only
            ElseIf optNotRegisteredTags.Checked = True Then
                ds = businessDB.tblEvents.Events_Sel(_OwnerType, EventOption.NotRegisteredTags, False) 'not registered tags
            End If
            arrSet(0) = "Tag"
            arrSet(1) = "Description"
            arrSet(2) = "EventID"
            ' x is never advanced, so each row is inserted at the top and the list shows rows in
            ' reverse query order; Items(x) is then always the item just inserted.
            x = 0
            ReDim subItems2(1)
            lstEvent.Items.Clear()
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            For Each dr In ds.Tables(0).Rows
                itm = New GlacialComponents.Controls.GLItem
                For y = 0 To 1
                    subItems2(y) = New GlacialComponents.Controls.GLSubItem
                    If y = 0 Then
                        subItems2(y).Text = IIf(IsDBNull(dr(arrSet(y))), "", dr(arrSet(y)).ToString)
                        tagTest = subItems2(y).Text
                    Else
                        ' Built-in tags show a translated name found by the lowercased tag, e.g.
                        ' "BIRT" looks up "birt"; user-defined "EVEN" rows show their stored
                        ' Description instead.
                        If tagTest <> "EVEN" Then
                            subItems2(y).Text = language.d(lang, langType.app, LCase(tagTest), False)
                        Else
                            subItems2(y).Text = IIf(IsDBNull(dr(arrSet(y))), "", dr(arrSet(y)).ToString)
                        End If
                    End If
                Next
                itm.SubItems.AddRange(New GlacialComponents.Controls.GLSubItem() {subItems2(0), subItems2(1)})
                lstEvent.Items.Insert(x, itm)
                ' The EventID kept in Tag is what edit, delete and click handlers read back.
                lstEvent.Items(x).Tag = dr("EventID")
            Next dr
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub

    Private Sub frmEvent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call langSettings() 'language settings
        Call PopulateEvents() 'populate all events
    End Sub


    ''' <summary>
    ''' IndRec and FamRec owners have no calling combo box, so for them the form just closes.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Select Case _OwnerType
            Case OwnerType.IndEve 'individual event
                If Not frmIndividualEvent Is Nothing Then
                    BusinessRules.PopulateEvents(frmIndividualEvent.cboEvent, EvvoLin.OwnerType.IndEve, False, False)
                End If
            Case OwnerType.IndAtt 'attributes
                If Not frmAttributes Is Nothing Then
                    BusinessRules.PopulateEvents(frmAttributes.cboEvent, EvvoLin.OwnerType.IndAtt, False, False)
                End If
            Case OwnerType.FamEve 'family event/fact
                If Not frmFamilyEvent Is Nothing Then
                    BusinessRules.PopulateEvents(frmFamilyEvent.cboEvent, EvvoLin.OwnerType.FamEve, False, False)
                End If
        End Select
        Close()
    End Sub

    ''' <summary>
    ''' The owner type's own scope box is ticked and locked, the others are left free to tick.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        pnlEventEntry.Visible = True
        pnlEvent.Visible = False
        txtEvent.Text = String.Empty
        chkIndividual.Checked = (_OwnerType = EvvoLin.OwnerType.IndRec OrElse _OwnerType = EvvoLin.OwnerType.IndEve)
        chkFamily.Checked = (_OwnerType = EvvoLin.OwnerType.FamRec OrElse _OwnerType = EvvoLin.OwnerType.FamEve)
        chkAttribute.Checked = (_OwnerType = EvvoLin.OwnerType.IndAtt)
        chkIndividual.Enabled = Not chkIndividual.Checked
        chkFamily.Enabled = Not chkFamily.Checked
        chkAttribute.Enabled = Not chkAttribute.Checked
        _EventID = 0
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tblEvents As New tblEvents
        Dim c As Control
        Try
            ' An empty or blank description is ignored silently and the entry panel stays open.
            If txtEvent.Text.Trim = "" Then Exit Sub
            tblEvents.EventID = _EventID
            tblEvents.isIndividual = chkIndividual.Checked
            tblEvents.isAttribute = chkAttribute.Checked
            tblEvents.isFamily = chkFamily.Checked
            tblEvents.Description = txtEvent.Text.Trim
            ' The duplicate-description check runs for both new and edited records.
            If businessDB.tblEvents.isEventDescExists(_EventID, txtEvent.Text) Then
                BusinessRules.infoProvider(language.d(lang, langType.err, "duplicate_event_description", False) & " " & Me.txtEvent.Text)
                txtEvent.Focus()
                Exit Sub
            End If
            If _EventID = 0 Then 'new
                ' Every definition created here is tagged "EVEN", which is what later makes it
                ' editable and deletable in lstEvent_Click.
                tblEvents.Tag = "EVEN"
                businessDB.tblEvents.add(tblEvents)
            Else
                businessDB.tblEvents.edit(tblEvents)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
            Exit Sub
        Finally
            tblEvents = Nothing
        End Try
        Call PopulateEvents()
        pnlEventEntry.Visible = False
        pnlEvent.Visible = True
        ' Undoes btnEdit_Click, which may have disabled every scope checkbox for a built-in tag.
        For Each c In XpCaptionPane2.Controls
            If TypeOf (c) Is CheckBox Then
                c.Enabled = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the EventID from the first selected item; with nothing selected the indexing throws
    ''' and the user gets the "no_event_selected" message.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lstEvent.Items.Count <= 0 Then Exit Sub
        Dim tmp As Integer
        Try
            tmp = lstEvent.SelectedItems(0).tag
        Catch ex As Exception
            BusinessRules.infoProvider(language.d(lang, langType.err, "no_event_selected", False))
            Exit Sub
        End Try
        ' The list is reloaded only when isDeleted reports the row as removed.
        If BusinessRules.isDeleted("tbl_events", "EventID", tmp, True, "", 0) = False Then Exit Sub
        Call PopulateEvents()
        tmp = 0
    End Sub


    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lstEvent.Items.Count <= 0 Then Exit Sub
        Dim tblEvents As New tblEvents
        Dim c As Control
        Try
            ' If nothing is selected, this is reported and the list stays shown.
            _EventID = lstEvent.SelectedItems(0).tag
        Catch ex As Exception
            BusinessRules.infoProvider(language.d(lang, langType.err, "no_event_selected", False))
            Exit Sub

        End Try
        ' Loads the stored record so the entry panel shows its current description and scope
        ' flags.
        tblEvents = businessDB.tblEvents.sel(_EventID)
        txtEvent.Text = tblEvents.Description
        chkAttribute.Checked = tblEvents.isAttribute
        chkFamily.Checked = tblEvents.isFamily
        chkIndividual.Checked = tblEvents.isIndividual
        ' Built-in tags keep their scope: every checkbox in the entry pane is disabled until Save
        ' re-enables them.
        If tblEvents.Tag.Trim <> "EVEN" Then
            For Each c In XpCaptionPane2.Controls
                If TypeOf (c) Is CheckBox Then
                    c.Enabled = False
                End If
            Next
        Else
            If tblEvents.Tag.Trim = "EVEN" Then
                ' For "EVEN" rows only the box matching the owner type is locked. For IndRec or
                ' FamRec owners no case matches, so the boxes keep their enabled state from
                ' before.
                Select Case _OwnerType
                    Case OwnerType.IndAtt
                        chkAttribute.Enabled = False
                        chkFamily.Enabled = True
                        chkIndividual.Enabled = True
                    Case OwnerType.IndEve
                        chkAttribute.Enabled = True
                        chkFamily.Enabled = True
                        chkIndividual.Enabled = False
                    Case OwnerType.FamEve
                        chkAttribute.Enabled = True
                        chkFamily.Enabled = False
                        chkIndividual.Enabled = True
                End Select
            End If
        End If
        tblEvents = Nothing
        pnlEvent.Visible = False
        pnlEventEntry.Visible = True
        txtEvent.Focus()
    End Sub

    ''' <summary>
    ''' Leaves _EventID and the entry fields as they are; the next Add resets them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pnlEventEntry.Visible = False
        pnlEvent.Visible = True
    End Sub

    ''' <summary>
    ''' sender is lstEvent, so the late-bound item count guards an empty list before delegating to
    ''' the Edit handler.
    ''' </summary>
    Private Sub lstEvent_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEvent.DoubleClick
        If sender.items.count <= 0 Then Exit Sub
        Call btnEdit_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Handles all three filter options, so any change of filter reloads the list.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged, optRegisteredTags.CheckedChanged, optNotRegisteredTags.CheckedChanged
        Call PopulateEvents()
    End Sub

#End Region

    ''' <summary>
    ''' Edit and Delete become enabled only for user-defined "EVEN" rows. A row with no tag or tag
    ''' 0, or no selection at all, returns early and leaves both buttons as they were.
    ''' </summary>
    Private Sub lstEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEvent.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            If lstEvent.SelectedItems(0).tag Is Nothing Or lstEvent.SelectedItems(0).tag = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        If lstEvent.Items(lstEvent.LastSelectedIndex).SubItems(0).Text.Trim = "EVEN" Then
            btnDelete.Enabled = True
            btnEdit.Enabled = True
        Else
            btnDelete.Enabled = False
            btnEdit.Enabled = False
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Refreshes the globals lang and glbfamily from appSettings, then applies translated text to
    ''' the form, list columns, checkboxes and buttons. Any failure is logged and the cursor is
    ''' restored.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            Me.Text = language.d(lang, langType.app, "event_list", False)
            lstEvent.Columns("colEventList").Text = Me.Text
            XpCaptionPane1.CaptionText = Me.Text
            optAll.Text = language.d(lang, langType.app, "show_all", False)
            optRegisteredTags.Text = language.d(lang, langType.app, "registered_tags", False)
            optNotRegisteredTags.Text = language.d(lang, langType.app, "not_registered_tags", False)
            lstEvent.Columns("colTag").Text = language.d(lang, langType.app, "tag", False)
            chkIndividual.Text = language.d(lang, langType.app, "individual_event_definitions", False)
            chkAttribute.Text = language.d(lang, langType.app, "include_attributes_definition", False)
            chkFamily.Text = language.d(lang, langType.app, "include_family_events", False)
            btnSave.Text = language.d(lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)
            btnAdd.Text = language.d(lang, langType.app, "add", False)
            btnEdit.Text = language.d(lang, langType.app, "edit", False)
            btnDelete.Text = language.d(lang, langType.app, "delete", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class

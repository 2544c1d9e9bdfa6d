''' <summary>
''' A window that lists places and lets the user show, add, edit and delete them, switching between
''' a list panel and an entry panel. On load it applies localized captions and fills the list, whose
''' item tags are read back as place IDs. PlaceID is the shared state between handlers: zero makes
''' Save insert, any other value makes Save update that record. Add, Edit and Show all go through
''' btnAdd_Click to clear the fields and open the entry panel. Save or Cancel returns to the list,
''' and Save and Delete reload it.
''' </summary>
Public Class frmPlace
    Dim PlaceID As Integer = 0
    ''' <summary>
    ''' Both message strings are filled by langSettings at load and used later in the edit and save
    ''' prompts.
    ''' </summary>
    Dim stSelectOnList As String
    Dim stAlready As String

#Region "Form"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pnlPlace.Visible = True
        pnlPlaceEntry.Visible = False
        BtnVisible(True)
    End Sub

    Private Sub PopulatePlace()
        Dim ds As New DataSet
        Try
            ' Two display columns. The key field named here is what the delete and edit handlers
            ' read back from each item's Tag.
            Dim stArrListCol(1) As String
            stArrListCol(0) = "PlaceName"
            stArrListCol(1) = "SubmitterTextTemp"

            ds = businessDB.tblAddresses.Place_Sel(False)
            BusinessRules.populateGlacialList(lstPlace, stArrListCol, "PlaceID", ds, True, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' The DataSet was created with New, so it can be disposed here even when Place_Sel
            ' throws.
            ds.Dispose()
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The list buttons are hidden while the entry panel is open, so no other action can start
    ''' mid-entry.
    ''' </summary>
    Private Sub BtnVisible(ByVal boVisible As Boolean)
        btnShow.Visible = boVisible
        btnAdd.Visible = boVisible
        btnEdit.Visible = boVisible
        btnDelete.Visible = boVisible
        btnClose.Visible = boVisible
    End Sub

    Private Sub frmPlace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        PopulatePlace()
    End Sub

    Private Sub clearAddresses()
        PlaceID = 0
        txtPlace.Text = ""
        txtNotes.Text = ""
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' With nothing selected, SelectedItems(0) throws, and the catch turns that into a
            ' "select a place" prompt.
            PlaceID = lstPlace.SelectedItems(0).tag
        Catch ex As Exception
            BusinessRules.infoProvider(language.d(lang, langType.err, "select_place", False))
            Exit Sub
        End Try

        Try
            If BusinessRules.errProviderOkCancel(language.d(lang, langType.err, "are_you_sure", False)) Then
                businessDB.tblPlaces.delete(PlaceID)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
            Exit Sub
        End Try

        ' The list is reloaded and PlaceID reset whether or not the user confirmed the delete.
        PopulatePlace()
        PlaceID = 0
    End Sub

    ''' <summary>
    ''' One handler serves both buttons, and the mode depends on sender's name. A double-click
    ''' passes the list as sender, so its name is not "btnEdit" and the record opens read-only.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, btnShow.Click
        If lstPlace.SelectedItems.Count = 0 Then
            MsgBox(stSelectOnList & " " & lstPlace.Columns("colPlace").Text, MsgBoxStyle.Information)
            Exit Sub
        End If

        ' This must run before reading the tag, because clearAddresses inside it sets PlaceID back
        ' to 0.
        btnAdd_Click(sender, e)
        Dim dcDeplace As New businessInfo.tblPlaces
        With Me
            Try
                .PlaceID = lstPlace.SelectedItems(0).tag
            Catch ex As Exception
                Exit Sub
            End Try
            dcDeplace = businessDB.tblPlaces.sel(.PlaceID) 'get it from database
            .txtPlace.Text = dcDeplace.PlaceName
            .txtNotes.Text = dcDeplace.SubmitterTextTemp
            ' sender is an Object, so .name is resolved late at run time.
            If sender.name = "btnEdit" Then
                txtPlace.ReadOnly = False
                txtNotes.ReadOnly = False
                btnSave.Enabled = True
            Else
                txtPlace.ReadOnly = True
                txtNotes.ReadOnly = True
                btnSave.Enabled = False
            End If
        End With
        BtnVisible(False)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        clearAddresses()
        txtPlace.ReadOnly = False
        txtNotes.ReadOnly = False
        btnSave.Enabled = True
        pnlPlace.Visible = False
        pnlPlaceEntry.Visible = True
        BtnVisible(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With Me
            ' Any earlier error mark is cleared before the empty-name check runs again.
            ErrProvider.SetError(.txtPlace, Nothing)
            If .txtPlace.Text.Trim = "" Then
                ErrProvider.SetError(.txtPlace, "TESTING...")
                Exit Sub
            End If

            Dim dcDeplace As New businessInfo.tblPlaces
            Try
                dcDeplace.PlaceID = .PlaceID
                dcDeplace.PlaceName = .txtPlace.Text
                dcDeplace.SubmitterTextTemp = .txtNotes.Text

                ' PlaceID 0 means a new record. The name-based sel result is used as a Boolean,
                ' and when true the insert is refused with the "already" message.
                If .PlaceID = 0 Then
                    If businessDB.tblPlaces.sel(dcDeplace.PlaceName) Then
                        MsgBox(Me.lblPlace.Text & " " & stAlready, MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    ' The ID returned by add is kept, so the form now refers to the stored record.
                    .PlaceID = businessDB.tblPlaces.add(dcDeplace)
                Else
                    businessDB.tblPlaces.edit(dcDeplace)
                End If
            Catch ex As Exception
                ErrorLog.Log(ex)
                ' On failure the entry panel stays open, so the user's input is not lost.
                Exit Sub
            Finally
                dcDeplace = Nothing
            End Try

            ' The panels are switched back and the list reloaded only after a successful insert or
            ' update.
            .pnlPlace.Visible = True
            .pnlPlaceEntry.Visible = False
            BtnVisible(True)
            .PopulatePlace()
        End With
    End Sub

    Private Sub lstPlace_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPlace.DoubleClick
        ' The list control is passed on as sender, so a double-click opens the record in show
        ' mode.
        btnEdit_Click(sender, e)
    End Sub
#End Region
    'langSettings
#Region "Language Settings"
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' lang and glbfamily are set here from the app settings, and every language.d lookup
            ' in this form depends on lang.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            With XpCaptionPane1
                .CaptionText = language.d(lang, langType.app, "place_list", False)
                Me.Text = .CaptionText
            End With

            With lstPlace
                .Columns("colPlace").Text = language.d(lang, langType.app, "place", False)
                .Text = .Columns("colPlace").Text & ":"
                .Columns("colNotes").Text = language.d(lang, langType.app, "notes", False)
            End With
            lblPlace.Text = language.d(lang, langType.app, "place", False)
            ' The notes label reuses the translated column header plus a colon instead of a
            ' separate lookup.
            lblNotes.Text = lstPlace.Columns("colNotes").Text & ":"

            btnShow.Text = language.d(lang, langType.app, "show", False)
            btnAdd.Text = language.d(lang, langType.app, "add", False)
            btnEdit.Text = language.d(lang, langType.app, "edit", False)
            btnDelete.Text = language.d(lang, langType.app, "delete", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)
            btnSave.Text = language.d(lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(lang, langType.app, "cancel", False)

            'messages language
            stSelectOnList = language.d(lang, langType.err, "select_on_list", False)
            stAlready = language.d(lang, langType.err, "already", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' The cursor is restored in Finally, even when a lookup fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region    'langSettings

End Class

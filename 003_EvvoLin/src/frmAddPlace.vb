' Collects a place name and notes, then either adds it as a new place (rejecting names already
' stored) or edits the place identified by PlaceID. Afterwards it refreshes the place list on the
' form that opened it, which _OwnerType selects, and puts the saved name into that form's address
' box. The caller must set the public field matching the owner type before Save or Cancel is
' clicked, because each branch dereferences only that field. Localised labels and messages are
' loaded once in the constructor.
#Region "imports"

Imports EvvoLin.businessDB
Imports EvvoLin.businessInfo

#End Region

Public Class frmAddPlace

#Region "variables"

    Public frmFamilyEvent As EvvoLin.frmFamilyEvent = Nothing
    Public frmFamilyInfo As EvvoLin.frmFamilyInfo = Nothing
    Public frmIndividualEvent As EvvoLin.frmIndividualEvent = Nothing
    Public frmAttributes As EvvoLin.frmAttributes = Nothing
    ''' <summary>
    ''' Picks which owner form field Save and Cancel work on; with None neither touches any owner
    ''' form.
    ''' </summary>
    Private _OwnerType As OwnerType = OwnerType.None
    ''' <summary>
    ''' Zero means Save adds a new place; any other value makes Save edit that place. Reset to zero
    ''' after each successful save.
    ''' </summary>
    Private PlaceID As Integer = 0
    Private stMustHaveValue As String
    Private stAlready As String
    Private FamRecOne As Boolean
#End Region

#Region "events"

    Public Sub New(ByVal OwnerType As OwnerType, Optional ByVal boFamRecOne As Boolean = False)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'add any initialization after the InitializeComponent() call.
        _OwnerType = OwnerType
        txtPlace.Focus()
        FamRecOne = boFamRecOne
        langSettings()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtNotes.Text = ""
        txtPlace.Text = ""

        ' Hides the owner's address panel so the owner returns to its normal view.
        Select Case _OwnerType
            Case OwnerType.FamRec
                Me.frmFamilyInfo.pnlAddress.Visible = False
            Case OwnerType.FamEve
                Me.frmFamilyEvent.pnlAddress.Visible = False
            Case OwnerType.IndEve
                Me.frmIndividualEvent.pnlAddress.Visible = False
            Case OwnerType.IndAtt
                Me.frmAttributes.pnlAddress.Visible = False
        End Select
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With Me
            Dim stPlace As String
            Dim tbl As New businessInfo.tblPlaces
            Try
                ' A blank or whitespace-only name is refused before any database call.
                If .txtPlace.Text.Trim = "" Then
                    MsgBox(lblPlace.Text & " " & stMustHaveValue)
                    Exit Sub
                End If

                tbl.PlaceID = PlaceID
                tbl.PlaceName = .txtPlace.Text
                tbl.SubmitterTextTemp = .txtNotes.Text
                If .PlaceID = 0 Then
                    ' Only new places are checked for duplicates; a name that already exists is
                    ' reported and nothing is added.
                    If businessDB.tblPlaces.sel(tbl.PlaceName) Then
                        MsgBox(lblPlace.Text & " " & stAlready, MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    stPlace = tbl.PlaceName
                    .PlaceID = businessDB.tblPlaces.add(tbl)
                Else
                    stPlace = tbl.PlaceName
                    businessDB.tblPlaces.edit(tbl)
                End If
            Catch ex As Exception
                ErrorLog.Log(ex)
                Exit Sub
            Finally
                ' Also runs on the early Exit Sub paths above.
                tbl = Nothing
            End Try

            '
            'clear everything
            '
            For Each tb As Control In pnlAddressEntry.Controls
                If (TypeOf tb Is TextBox) Then tb.Text = String.Empty
            Next

            PlaceID = 0

            Select Case _OwnerType
                Case OwnerType.FamRec
                    BusinessRules.PopulatePlace(Me.frmFamilyInfo.cboAddress1)
                    BusinessRules.PopulatePlace(Me.frmFamilyInfo.cboAddress2)
                    Me.frmFamilyInfo.pnlAddress.Visible = False

                    ' iSel tells which of the two address combos asked for the place; any other
                    ' value refreshes both lists but fills in neither.
                    If Me.frmFamilyInfo.iSel = 1 Then
                        Me.frmFamilyInfo.cboAddress1.Text = stPlace
                        Me.frmFamilyInfo.cboAddress1.Focus()
                    ElseIf Me.frmFamilyInfo.iSel = 2 Then
                        Me.frmFamilyInfo.cboAddress2.Text = stPlace
                        Me.frmFamilyInfo.cboAddress2.Focus()
                    End If

                Case OwnerType.FamEve
                    BusinessRules.PopulatePlace(Me.frmFamilyEvent.cboAddress)
                    Me.frmFamilyEvent.pnlAddress.Visible = False
                    Me.frmFamilyEvent.cboAddress.Text = stPlace
                    Me.frmFamilyEvent.cboAddress.Focus()
                    ' Drops the owner's reference to this form after it has been used.
                    If Me.frmFamilyEvent.frmAddPlace IsNot Nothing Then Me.frmFamilyEvent.frmAddPlace = Nothing

                Case OwnerType.IndEve
                    BusinessRules.PopulatePlace(Me.frmIndividualEvent.cboAddress)
                    Me.frmIndividualEvent.cboAddress.Text = stPlace
                    Me.frmIndividualEvent.cboAddress.Focus()
                    If Me.frmIndividualEvent.frmAddPlace IsNot Nothing Then Me.frmIndividualEvent.frmAddPlace = Nothing

                Case OwnerType.IndAtt
                    BusinessRules.PopulatePlace(Me.frmAttributes.radcboAddress)
                    Me.frmAttributes.radcboAddress.Text = stPlace
                    Me.frmAttributes.radcboAddress.Focus()
                    If Me.frmAttributes.frmAddPlace IsNot Nothing Then Me.frmAttributes.frmAddPlace = Nothing

            End Select

            ' Reuses Cancel to clear the fields and hide the owner's panel; for IndEve and IndAtt
            ' this is the only place that hides it.
            btnCancel_Click(sender, e)
        End With
    End Sub

#End Region

#Region "functions"

    Private Sub langSettings()
        Dim stForm As String = "add_place"
        Dim ex As Exception

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Reloads the language and family settings into Globals each time this form is built.
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")

            ' Text is looked up by key: app keys give captions, err keys give the message
            ' fragments used by Save.
            Me.Text = language.d(Globals.lang, langType.app, stForm, False)

            lblPlace.Text = language.d(Globals.lang, langType.app, "place", False) & ":"
            lblNotes.Text = language.d(Globals.lang, langType.app, "notes", False) & ":"
            stMustHaveValue = language.d(Globals.lang, langType.err, "must_have_value", False)
            btnSave.Text = language.d(Globals.lang, langType.app, "save_record", False)
            btnCancel.Text = language.d(Globals.lang, langType.app, "cancel", False)
            stAlready = language.d(Globals.lang, langType.err, "already", False)
        Catch ex
            ErrorLog.Log(ex)
        Finally
            ' The cursor is restored even when a lookup throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
End Class

' Shows the shared notes in a list and passes the ID of the double-clicked note back to the form
' that opened this dialog, then closes. The constructor's owner type picks which public owner-form
' field receives the ID. The caller must set that matching field before the user double-clicks, or
' the assignment fails and the error is only logged. Loading applies the language texts first,
' then fills the list.
Imports GlacialComponents.Controls

Public Class frmSharedNotes
    Public frmFamilyInfo As frmFamilyInfo = Nothing
    Public frmFamilyEvent As frmFamilyEvent = Nothing
    Public frmFamilySourceCitation As frmFamilySourceCitation = Nothing
    Public frmIndividualRec As frmIndividualRec = Nothing
    Public frmIndividualEvent As frmIndividualEvent = Nothing
    Public frmAttributes As frmAttributes = Nothing
    Public frmSourceCitation As frmSourceCitation = Nothing

    Private dtTable As DataTable
    Private ds As DataSet = Nothing
    Private _OwnerType As OwnerType = OwnerType.None
    Private _title As String = String.Empty
    Private _SharedSourceID As Integer = 0

    Public Sub New(ByVal OwnerType As OwnerType)

        InitializeComponent()
        _OwnerType = OwnerType
    End Sub
    Private Sub populateSharedNotes()
        ds = New DataSet()
        ds = businessDB.tblNotes.SharedNotes_Sel
        ' The "Title" column is passed as the column list to hide, and "SourceRecordID" is the key
        ' column name.
        Dim colHidden() As String = New String() {"Title"}
        BusinessRules.populateGlacialList(lstEvent, colHidden, "SourceRecordID", ds, True, False)
    End Sub
    Private Sub frmSharedNotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        populateSharedNotes()
    End Sub

    Private Sub lstEvent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEvent.DoubleClick
        Me.Cursor = Cursors.WaitCursor
        Try
            _title = String.Empty
            ' With no row selected, SelectedItems(0) throws, and the Catch below logs it instead
            ' of closing the dialog.
            If lstEvent.Items.SelectedItems(0).text Is Nothing Then Exit Sub
            _title = CStr(lstEvent.Items.SelectedItems(0).text)
            ' The row's tag must hold an integer ID, or CInt throws into the Catch.
            _SharedSourceID = CInt(lstEvent.SelectedItems(0).tag)
            Dim mySource As New businessInfo.tblSourceRecords
            mySource = businessDB.tblSourceRecords.sel(_SharedSourceID)

            ' Only FamRec, FamEve, IndRec and IndEve pass the ID on; the other owner types still
            ' close the dialog without passing anything.
            Select Case _OwnerType
                Case OwnerType.FamRec
                    frmFamilyInfo._SharedSourceID = _SharedSourceID
                Case OwnerType.FamSource
                Case OwnerType.FamEve
                    frmFamilyEvent._SharedSourceID = _SharedSourceID
                Case OwnerType.IndRec
                    frmIndividualRec._SharedSourceID = _SharedSourceID
                Case OwnerType.IndEve
                    frmIndividualEvent._SharedSourceID = _SharedSourceID
                Case OwnerType.IndAtt
                Case OwnerType.SouCit
                Case OwnerType.EveDet
                Case OwnerType.MasterSource
            End Select

            Me.Close()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ErrorLog.Log(ex)
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub lstEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEvent.Click

    End Sub
    Private Sub langSettings()
        Try
            ' The language and family settings are copied into Globals before the language lookups
            ' below, which read Globals.lang.
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")
            Me.Text = language.d(Globals.lang, langType.app, "shared_notes", False)
            lstEvent.Columns.Item("colDescription").Text = language.d(Globals.lang, langType.app, "shared_note_title", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class

#Region " Imports "

#End Region

Public Class frmDuplicateRecord

    Public frmIndividualRec As frmIndividualRec
    Public frmPersonalName As frmPersonalName

    Private _SurName As String = String.Empty
    Private _GivenName As String = String.Empty
    Private _IndividualRecordID As Integer = 0
    Private _PersonalNameID As Integer = 0
    Private _IsIndRecord As Boolean = False

    ''' <summary>
    ''' SurName and GivenName are the values searched for duplicates, and IsIndRecord chooses which
    ''' owning form receives the result.
    ''' </summary>
    Public Sub New(Optional ByVal IsIndRecord As Boolean = False, Optional ByVal SurName As String = "", Optional ByVal GivenName As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        _SurName = SurName
        _GivenName = GivenName
        _IsIndRecord = IsIndRecord
        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmDuplicateRecord_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs first so the labels are translated and the shared lang and glbFamily values
        ' are set before the list loads.
        langSettings()

        Dim dtDuplicateCmp As DataSet

        Try

            ' The order matters: IndividualRecordID fills the hidden first column, which the OK
            ' and Open handlers read back as SubItems(0).
            Dim columnlist(1) As String
            columnlist(0) = "IndividualRecordID"
            columnlist(1) = "Fullname"

            ' A DataSet is created before the query so that the Finally block has a non-Nothing
            ' object to dispose even if duplicate_sel throws.
            dtDuplicateCmp = New DataSet
            dtDuplicateCmp = businessDB.tblPersonalName.duplicate_sel(_GivenName, _SurName)

            BusinessRules.populateGlacialList(Me.GlacialList1, columnlist, "PersonalNameID", dtDuplicateCmp, True, False)

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            dtDuplicateCmp.Dispose()
            dtDuplicateCmp = Nothing
        End Try
    End Sub

    Private Sub btnOpenExistingRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenExistingRecord.Click
        Cursor = Cursors.WaitCursor

        'Open the existing Individual Record 
        If _IsIndRecord Then
            'Retrieve the Individual Record ID of the item on the list selected by the user.
            Try
                Me.frmIndividualRec._IndividualRecordID = CInt(Me.GlacialList1.Items(Me.GlacialList1.LastSelectedIndex).SubItems(0).Text)
            Catch ex As Exception
                BusinessRules.infoProvider(language.d(lang, langType.err, "select_name_list", False))
                Cursor = Cursors.Default
                Exit Sub
            End Try
            'Open the Individual Record selected by the user on the list.
            Me.frmIndividualRec.frmIndividualRec_Load(sender, e)
        End If

        Me.Close()
        Cursor = Cursors.Default
    End Sub

    Private Sub optAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAddNew.Click
        'If the user selects that he wants to add a new record, set the _IndividualRecordID = 0, 
        'so that later on when Saving the frmIndividualRecord, it inserts the record and doesn't update it
        _IndividualRecordID = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Check if the user wants to add this as a new record
        If Me.optAddNew.Checked = True Then
            ' Zero IDs make the owning form insert rather than update.
            _PersonalNameID = 0
            _IndividualRecordID = 0
        Else

            'Update the _PersonalName and _IndividualRecordID with the information selected by the user.
            Try
                ' With no row selected this indexing throws; the catch then shows a prompt and
                ' leaves the dialog open.
                _PersonalNameID = Me.GlacialList1.SelectedItems(0).tag

                'Retrieve the Individual Record ID of the item on the list selected by the user.
                _IndividualRecordID = CInt(Me.GlacialList1.Items(Me.GlacialList1.LastSelectedIndex).SubItems(0).Text)

            Catch ex As Exception
                BusinessRules.infoProvider(language.d(lang, langType.err, "select_name_list", False))
                Exit Sub
            End Try
        End If

        ' The caller must set frmIndividualRec when IsIndRecord is True and frmPersonalName
        ' otherwise, because only that form is used here.
        If _IsIndRecord Then
            Me.frmIndividualRec._IndividualRecordID = _IndividualRecordID
            Me.frmIndividualRec.txtIndFName.Tag = _PersonalNameID
            'Save the Individual Record
            Me.frmIndividualRec.UpdateIndividualRecord()
        Else
            Me.frmPersonalName._PersonalNameID = _PersonalNameID
            Me.frmPersonalName.UpdateNames()
            'Close Personal Name
            Me.frmPersonalName.Close()
            Me.frmPersonalName.backToIndividualRec()
        End If

        Me.Close()
    End Sub

    Private Sub langSettings()
        Try
            Cursor = Cursors.WaitCursor
            lang = appSettings.f("language")
            glbFamily = appSettings.f("family")

            Me.Text = language.d(lang, langType.app, "duplicate_record", False)
            Me.lblTheName.Text = language.d(lang, langType.app, "the_name", False)
            Me.lblWouldYouLike.Text = language.d(lang, langType.app, "would_you", False) & ":"

            Me.optAddNew.Text = language.d(lang, langType.app, "add_this", False)
            Me.optEdit.Text = language.d(lang, langType.app, "update_new", False)
            Me.btnOpenExistingRecord.Text = language.d(lang, langType.app, "open_existing", False)

            'Buttons
            Me.btnOK.Text = language.d(lang, langType.app, "ok", False)
            Me.btnCancel.Text = language.d(lang, langType.app, "cancel", False)

        Catch ex As Exception

            ErrorLog.Log(ex)

        Finally

            Cursor = Cursors.Default

        End Try
    End Sub

End Class

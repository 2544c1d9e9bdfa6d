' Imports GEDCOM files into a family database and exports individuals to GEDCOM, with localized
' captions set by langSettings. Loading fills the individual list from the database, and the
' search box refilters it through the shared search fields on main. Export asks for a target .ged
' path and hands it to a waiting form that gets a reference back to this form. Import may first
' create a new family, then pre-scans the file for its CHAR header, record counts and a TRLR line
' before opening a details form. Afterwards Loading runs again, and family databases with no .ldb
' lock file beside them are compacted.
Imports GlacialComponents.Controls
Imports System.IO

''' <summary>
''' Form for Tools-ImportExport
''' </summary>
''' <remarks></remarks>
Public Class frmImportExport

    ''' <summary>
    ''' Index of the first unchecked event row found by Check, or -1; chkSelect_CheckedChanged uses
    ''' it to clear only that row when Check unchecks the master box, then resets it to -1.
    ''' </summary>
    Dim iUncheck As Integer = -1
    Public frmMain As frmMain
    ''' <summary>
    ''' Public, so set from outside; when boPrevFamily is True, Loading writes glbfamily back to the
    ''' config and Import restores stPrevFamily's folder as the default family.
    ''' </summary>
    Public boPrevFamily As Boolean
    Public stPrevFamily As String

    ''' <summary>
    ''' Localized message texts filled by langSettings, so they hold text only after Loading has
    ''' run.
    ''' </summary>
    Private stSelectIndividual As String
    Private stOperationCancelled As String
    Private stGedcomIncomplete As String
    Private stEnterFamilyName As String
    Private stCreatingNewFamily As String

#Region "Browse Individual"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OleDbProvider.disposeConnection()
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtSearch.TextChanged
        ' The search column index and text go into shared fields on main before the list is
        ' repopulated.
        Application.DoEvents()
        main._SearchFor = Me.cboSearch.SelectedIndex()
        main._SearchString = Me.txtSearch.Text
        populateIndividualRecord(Me.lstIndividual, False, False)
    End Sub

    Private Sub cboSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cboSearch.SelectedIndexChanged
        ' Moves focus to the search box so the term can be typed straight after picking a column.
        txtSearch.Focus()
    End Sub
#End Region

    Private Sub frmImportExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Loading()
    End Sub

    Private Sub Loading()
        Dim ds As New DataSet
        Dim strFields(2) As String
        Try
            ' The family setting in appsettings.config is rewritten with glbfamily only when
            ' boPrevFamily is set.
            If boPrevFamily = True Then
                EditConfig(WFConfigPath & "\appsettings.config", "family", glbfamily)
            End If
            ' langSettings must run before SelectedIndex is assigned, because it clears and
            ' refills cboSearch; index 0, 1 or 2 then picks ID, given name or surname.
            langSettings()
            cboSearch.SelectedIndex = main._SearchFor
            ' Replaces the caption langSettings just set, appending the current family name from
            ' the main form's dropdown.
            optAddToFamily.Text = language.d(lang, langType.app, "add_to_family", False) & ": " & Me.frmMain.rbddfamily.Text
            strFields(0) = "IndividualRecordID"
            strFields(1) = "GivenName"
            strFields(2) = "Surname"
            ' Export is enabled only when the query returns at least one individual; an empty
            ' table leaves the list unfilled and the button off.
            ds = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True)
            If ds.Tables(0).Rows.Count <> 0 Then
                populateGlacialList(lstIndividual, strFields, "IndividualRecordID", ds, True, False)
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' ds starts as a New DataSet, so Dispose has an object even if the query throws.
            ds.Dispose()
        End Try
    End Sub

    Private Sub langSettings()
        Try
            ' Reading language and family here also refreshes the globals lang and glbfamily,
            ' which Import and the Closing handler use to build paths.
            lang = appSettings.f("language")
            glbfamily = appSettings.f("family")
            XpCaptionPane1.CaptionText = language.d(lang, langType.app, "import_export", False)
            XpImport.HeaderText = language.d(lang, langType.app, "import", False)
            btnImport.Text = XpImport.HeaderText
            grpImport.Text = language.d(lang, langType.app, "save_on", False)
            optNewDB.Text = language.d(lang, langType.app, "new_family", False)
            optAddToFamily.Text = language.d(lang, langType.app, "add_to_family", False) & ":"
            XpExport.HeaderText = language.d(lang, langType.app, "export", False)
            btnExport.Text = XpExport.HeaderText
            grpIndividual.Text = language.d(lang, langType.app, "person_to_be_exported", False)
            optAllPerson.Text = language.d(lang, langType.app, "all_persons", False)
            optAncOfPerson.Text = language.d(lang, langType.app, "ancestor_of_person", False)
            optAncAndDes.Text = language.d(lang, langType.app, "ancestor_and_descendant_of_person", False)
            optDesSpouse.Text = language.d(lang, langType.app, "descendants_and_spouse", False)
            optDesSpouseParents.Text = language.d(lang, langType.app, "descendants_and_spouses_parents", False)
            optFamily.Text = language.d(lang, langType.app, "family_person_and_spouses", False)
            lblSearchFor.Text = language.d(lang, langType.app, "search_for", False) & ":"
            grpOptions.Text = language.d(lang, langType.app, "options", False)
            optAnsel.Text = language.d(lang, langType.app, "ansel", False)
            optAscii.Text = language.d(lang, langType.app, "ascii_ansi", False)
            grpInclude.Text = language.d(lang, langType.app, "include2", False)
            cbexpdeletedid.Text = language.d(lang, langType.app, "expdeletedid", False)
            cbexpprivatenote.Text = language.d(lang, langType.app, "notesprivate", False)
            btnClose.Text = language.d(lang, langType.app, "close", False)
            lstIndividual.Columns("colID").Text = language.d(lang, langType.app, "id", False)
            lstIndividual.Columns("colGivenName").Text = language.d(lang, langType.app, "given_name", False)
            lstIndividual.Columns("colSurname").Text = language.d(lang, langType.app, "surname", False)
            ' Items are added in column order so their index matches the value stored in
            ' main._SearchFor.
            cboSearch.Items.Clear()
            cboSearch.Items.Add(lstIndividual.Columns("colID").Text)
            cboSearch.Items.Add(lstIndividual.Columns("colGivenName").Text)
            cboSearch.Items.Add(lstIndividual.Columns("colSurname").Text)
            stSelectIndividual = language.d(lang, langType.err, "select_individual", False)
            stOperationCancelled = language.d(lang, langType.err, "operation_cancelled", False)
            stGedcomIncomplete = language.d(lang, langType.err, "gedcom_incomplete", False)
            stEnterFamilyName = language.d(lang, langType.app, "enter_family_name", False)
            stCreatingNewFamily = language.d(lang, langType.app, "creating_new_family", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Dim I As Integer
        ' Checking sets every row; unchecking with iUncheck = -1 clears every row; otherwise only
        ' row iUncheck is cleared. Example: with 5 rows and iUncheck = 2, rows 0, 1, 3 and 4 end
        ' checked and row 2 unchecked.
        If chkSelect.CheckState = CheckState.Checked Then
            For I = 0 To lstEvents.Items.Count - 1
                lstEvents.Items.Item(I).SubItems(0).Checked = True
            Next I
        ElseIf Me.iUncheck = -1 Then
            For I = 0 To lstEvents.Items.Count - 1
                lstEvents.Items.Item(I).SubItems(0).Checked = False
            Next
        Else
            For I = 0 To lstEvents.Items.Count - 1
                If I = Me.iUncheck Then
                    lstEvents.Items.Item(I).SubItems(0).Checked = False
                    Me.iUncheck = -1
                Else
                    lstEvents.Items.Item(I).SubItems(0).Checked = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Finds the first unchecked event row, records its index and unchecks the master box, which
    ''' raises chkSelect_CheckedChanged if the box was checked, so other rows keep their marks; with
    ''' no unchecked row the master box is checked.
    ''' </summary>
    Private Sub Check()
        Dim I As Integer
        Dim All As Boolean = True
        For I = 0 To lstEvents.Items.Count - 1
            If lstEvents.Items.Item(I).SubItems(0).Checked = False Then
                Me.iUncheck = I
                Me.chkSelect.Checked = False

                All = False
                Exit For
            End If
        Next
        If All = True Then
            chkSelect.Checked = True
        End If
    End Sub

    Private Sub lstEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEvents.Click
        Check()
    End Sub

#Region " Export Routine "

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim sFileDialog As New SaveFileDialog
        Try
            ' Only the all-persons option may export without a selection; every other scope needs
            ' an individual selected in the list.
            If optAllPerson.Checked = False And lstIndividual.SelectedItems.Count = 0 Then
                MsgBox(stSelectIndividual, MsgBoxStyle.Information)
                Exit Sub
            Else
                sFileDialog.Filter = "GEDCOM Data|*.ged"
                sFileDialog.ShowDialog()
                ' An empty FileName means the dialog was cancelled. Error-log writing stays off
                ' while the waiting form runs the export.
                If sFileDialog.FileName <> "" Then
                    ErrorLog.DoWrite = False
                    Me.Cursor = Cursors.WaitCursor
                    ' The waiting form receives the target path and a reference back to this form.
                    Dim frmExportWaiting As New frmExportWaitingTree(sFileDialog.FileName)
                    frmExportWaiting.frmImportExport = Me
                    frmExportWaiting.ShowDialog()
                    ErrorLog.DoWrite = True
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

    Private Sub btnClose_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Disposes the main form's instance of this dialog and clears its reference, so the main
        ' form keeps no disposed instance.
        Me.frmMain.frmImportExport.Dispose()
        Me.frmMain.frmImportExport = Nothing
        Me.Close()
    End Sub

#Region "Import Routine"

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim sSelectFile As New OpenFileDialog
        Dim stFolderName As String
        sSelectFile.Filter = "GEDCOM Data|*.ged"
        sSelectFile.ShowDialog()
        ' Error-log writing is switched off while the import runs, and back on in the Finally.
        ErrorLog.DoWrite = False
        Try
            ' A cancelled open dialog gives an empty name, so nothing is imported, though the
            ' Finally still runs.
            If sSelectFile.FileName.Trim <> "" Then
                ' For a new family the name comes from an input box; cancel or an empty name ends
                ' without importing.
                If optNewDB.Checked = True Then
                    Dim FrmInputBox As New frmInputBox()
                    FrmInputBox.Text = stCreatingNewFamily
                    FrmInputBox.Label1.Text = stEnterFamilyName
                    FrmInputBox.ShowDialog()
                    stFolderName = FrmInputBox.txtValue.Text
                    If FrmInputBox.isCancel = True Then
                        Exit Sub
                    End If
                    If stFolderName = "" Then
                        Exit Sub
                    ElseIf stFolderName = Nothing Then
                        MsgBox(stOperationCancelled, MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    Me.Cursor = Cursors.WaitCursor
                    ' The active family is remembered before CreateNewFamily so the Finally can
                    ' compact it and Import can restore it; a Nothing result from CreateNewFamily
                    ' aborts.
                    stPrevFamily = glbfamily
                    If Me.frmMain.CreateNewFamily(stFolderName.Trim) Is Nothing Then Exit Sub
                    Import(sSelectFile.FileName.Trim, stFolderName.Trim)
                Else 'Add to existing family
                    ' Adding to the existing family runs UpdateReference(False) first; the import
                    ' log then goes into the glbfamily folder.
                    UpdateReference(False)
                    Import(sSelectFile.FileName.Trim)
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
            ' The previous family database is compacted only if no lock file is beside it; for
            ' folder ...\Family1 the checks use Family1.ldb and Family1 plus Extension.
            If Not stPrevFamily Is Nothing Then
                Dim objFolder As Object = New IO.DirectoryInfo(stPrevFamily)
                If Not File.Exists(stPrevFamily & "\" & objFolder.Name & ".ldb") Then
                    compactRepairDB.compactdb(stPrevFamily & "\" & objFolder.Name & Extension)
                End If
            End If
            ErrorLog.DoWrite = True
        End Try
    End Sub

    Private Sub Import(ByVal stFileName As String, Optional ByVal stFolderName As String = "")
        Dim blnTerminate As Boolean = False
        Dim sIndividual, sFamily, sSource As Integer
        ' The current family database gets the same lock-file check and compaction before the
        ' import starts.
        If Not File.Exists(glbfamily & "\" & familyname & ".ldb") Then
            compactRepairDB.compactdb(glbfamily & "\" & familyname & Extension)
        End If
        Dim objStreamReader As IO.StreamReader
        Dim stLogFile As String
        ' An existing family logs to glbfamily\ImportLog.txt, a new one to WFFamilyPath plus the
        ' folder name; any old log is deleted first.
        If stFolderName = "" Then stLogFile = glbfamily & "\ImportLog.txt" Else stLogFile = WFFamilyPath & stFolderName & "\ImportLog.txt"
        Try
            If File.Exists(stLogFile) Then
                Kill(stLogFile)
            End If
            Dim iPos As Int16
            Dim stText As String
            Dim boANSI As Boolean
            Dim boAnsel As Boolean
            Dim boUtf8 As Boolean

            ' First pass reads delimited fields until one contains "1 CHAR ", keeping the text
            ' after it; 7 is the length of that marker, so "1 CHAR UTF-8" yields "UTF-8".
            FileOpen(1, stFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            Try
                Do While Not EOF(1)
                    Input(1, stText)
                    iPos = InStr(stText, "1 CHAR ")
                    If iPos <> 0 Then
                        stText = Mid(stText, iPos + 7)
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                ErrorLog.Log(ex)
            Finally
                FileClose(1)
            End Try
            ' The reader's encoding follows the start of the CHAR value: ANSI and ANSEL use the
            ' system default code page, UTF-8 uses UTF8, and any other value uses Unicode
            ' (UTF-16); the flags go to the details form.
            If Mid(CStr(stText).ToUpper, 1, 4) = "ANSI" Then
                objStreamReader = New StreamReader(stFileName, System.Text.Encoding.Default)
                boANSI = False
                boUtf8 = False
            ElseIf Mid(CStr(stText).ToUpper, 1, 5) = "ANSEL" Then
                objStreamReader = New StreamReader(stFileName, System.Text.Encoding.Default)
                boAnsel = True
            ElseIf Mid(CStr(stText).ToUpper, 1, 5) = "UTF-8" Then
                objStreamReader = New StreamReader(stFileName, System.Text.Encoding.UTF8)
                boUtf8 = True
            Else
                objStreamReader = New StreamReader(stFileName, System.Text.Encoding.Unicode)
                boANSI = True
            End If

            ' Second pass counts level-0 lines only, those starting with digit 0; for example "0
            ' @I12@ INDI" adds one individual. Tags are tested in order, so a line is counted once
            ' at most, and TRLR marks the file's end.
            Dim stFileContent As String = objStreamReader.ReadLine
            While Not stFileContent Is Nothing
                If IsNumeric(Mid(stFileContent, 1, 1)) AndAlso CDbl(Mid(stFileContent, 1, 1)) = 0 Then
                    If InStr(stFileContent, Tags.INDI.ToString) <> 0 Then
                        sIndividual += 1
                    ElseIf InStr(stFileContent, Tags.FAM.ToString) <> 0 Then
                        sFamily += 1
                    ElseIf InStr(stFileContent, Tags.SOUR.ToString) <> 0 Then
                        sSource += 1
                    ElseIf InStr(stFileContent, Tags.TRLR.ToString) <> 0 Then
                        blnTerminate = True
                    End If
                End If
                stFileContent = objStreamReader.ReadLine
            End While
            objStreamReader.Close()

            ' Without a TRLR line the file counts as incomplete and the import stops with a
            ' message; the Finally still reloads the form.
            If blnTerminate = False Then
                MsgBox(stGedcomIncomplete, MsgBoxStyle.Information)
                Exit Sub
            End If
            ' The details form receives the file and log paths, the three counts, the target
            ' folder and the encoding flags.
            Dim x As New frmImportExportDetails(stFileName, stLogFile, sIndividual, sFamily, sSource, stFolderName, boANSI, boAnsel, boUtf8)
            x.frmImportExport = Me
            x.ShowDialog()
            If boPrevFamily = True Then
                ChangeFamilyDefault(New IO.DirectoryInfo(stPrevFamily).Name)
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Reloading in Finally refreshes the list and captions whether the import finished,
            ' stopped or failed.
            Loading()
        End Try
    End Sub

    ''' <summary>
    ''' Stores WFFamilyPath plus strfolder as the family in the config, updates glbfamily,
    ''' familyname and the main form's dropdown, then calls Families, after clearing boInstance.
    ''' </summary>
    Public Sub ChangeFamilyDefault(ByVal strfolder As String)
        Me.frmMain.boInstance = False
        EditConfig(WFConfigPath & "\appsettings.config", "family", WFFamilyPath & strfolder)
        glbfamily = WFFamilyPath & strfolder
        familyname = strfolder
        Me.frmMain.rbddfamily.Text = familyname
        Me.frmMain.Families()
    End Sub
#End Region

    ''' <summary>
    ''' compact the family db
    ''' </summary>
    ''' <param name="sender"></param>
    Private Sub frmImportExport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' On closing, the current family database is compacted unless its .ldb lock file exists.
        If Not File.Exists(glbfamily & "\" & familyname & ".ldb") Then
            compactRepairDB.compactdb(glbfamily & "\" & familyname & Extension)
        End If
    End Sub
End Class

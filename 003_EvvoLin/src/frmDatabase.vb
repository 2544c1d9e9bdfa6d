' Maintains the family databases: on load the dialog collapses its task panes, fills a statistics
' list for the current family database, lists earlier backups from the backup table and lists the
' family folders under WFFamilyPath, then applies localized captions. Backup zips the checked
' parts of the current family folder into a dated folder under the path in lblpath and records a
' tblBackup row, and restore rebuilds the same archive names from that row and unzips them into
' the family folder. Restore_id carries the chosen backup row from the restore list to the restore
' button. Close writes the owner and information boxes to dbinfo.txt as "owner|information", the
' format populateDBInfo splits when the form loads. Merge points glbfamily and the config at
' another family folder before it opens the merge details dialog.
Imports WFTools.businessFramework
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmDatabase


    ''' <summary>
    ''' Set from the clicked item's Tag in lstrestore_SelectedIndexChanged and read by
    ''' btnRestore_Click; until a row is clicked it stays 0, so a restore then looks up id 0.
    ''' </summary>
    Public Restore_id As Integer
    ''' <summary>
    ''' Dereferenced by btnClose_Activate and btnStartMerge_Click, so it must be assigned before
    ''' either handler runs.
    ''' </summary>
    Public frmMain As frmMain = Nothing
    ''' <summary>
    ''' Filled by langSettings and shown after a backup or a successful compact.
    ''' </summary>
    Dim stOperationComplete As String
    ''' <summary>
    ''' The three populate calls query through businessDB before disposeConnection runs, and
    ''' captions are applied last, after the lists are filled.
    ''' </summary>
    Private Sub frmDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        tskBackup.IsExpanded = False
        tskMerge.IsExpanded = False
        tskCompact.IsExpanded = False
        ' Linux has no drive c:, so there the fixed backup folder stands under the home folder.
        If Path.DirectorySeparatorChar = "/"c Then lblpath.Text = lblpath.Text.Replace("c:", Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
        populateDBInfo()
        PopulateRestoreDB()
        PopulateDBList()
        disposeConnection()
        langSettings()
    End Sub

    ''' <summary>
    ''' Each caption is looked up by key through language.d; some controls copy text set earlier in
    ''' this method, so those lines depend on their order, and an exception stops the remaining
    ''' captions while the Finally still restores the cursor.
    ''' </summary>
    Private Sub langSettings()
        Try
            Me.Cursor = Cursors.WaitCursor
            XpCaptionPane1.CaptionText = language.d(lang, langType.app, "database", False)
            ' Relies on the pane caption set just above, and that text is reused again for the
            ' restore list's database column.
            chkDatabase.Text = XpCaptionPane1.CaptionText
            lstrestore.Columns.Item("colIsDatabase").Text = XpCaptionPane1.CaptionText
            tskDBInfo.HeaderText = language.d(lang, langType.app, "database_information", False)
            lblDescription.Text = tskDBInfo.HeaderText
            lblOwner.Text = language.d(lang, langType.app, "owner", False) & ":"
            grpDetails.Text = language.d(lang, langType.app, "details", False) & "..."
            lstDBInfo.Columns.Item("colTitle").Text = language.d(lang, langType.app, "title", False)
            lstDBInfo.Columns.Item("colDescription").Text = language.d(lang, langType.app, "value", False)
            tskMerge.HeaderText = language.d(lang, langType.app, "merge", False)
            lblSelectDB.Text = language.d(lang, langType.app, "select_database", False)
            lstDatabaselist.Columns.Item("colDBList").Text = language.d(lang, langType.app, "database_list", False)
            tskBackup.HeaderText = language.d(lang, langType.app, "backup_restore", False)
            tabBackup.Text = language.d(lang, langType.app, "backup_files", False)
            tabRestore.Text = language.d(lang, langType.app, "restore_files", False)
            lblBckup.Text = language.d(lang, langType.app, "select_files", False)
            chkFiles.Text = language.d(lang, langType.app, "files", False)
            lstrestore.Columns.Item("colFiles").Text = chkFiles.Text
            chkPictures.Text = language.d(lang, langType.app, "pictures", False)
            chkSoundsVideo.Text = language.d(lang, langType.app, "sound_videos", False)
            lblDefaultBackup.Text = language.d(lang, langType.app, "default_backup_directory", False)
            tskCompact.HeaderText = language.d(lang, langType.app, "compact_and_repair", False)
            lstrestore.Columns.Item("colRestore").Text = language.d(lang, langType.app, "family", False)
            lstrestore.Columns.Item("colPicture").Text = language.d(lang, langType.app, "picture", False)
            lstrestore.Columns.Item("colSound").Text = language.d(lang, langType.app, "multimedia", False)
            lstrestore.Columns.Item("colDate").Text = language.d(lang, langType.app, "date_time", False)
            btnStartMerge.Text = language.d(lang, langType.app, "start_merge", False)
            btnBackup.Text = language.d(lang, langType.app, "backup", False)
            btnRestore.Text = language.d(lang, langType.app, "restore_files", False)
            btnCompact.Text = tskCompact.HeaderText
            btnClose.Text = language.d(lang, langType.app, "close", False)
            lblDBOwner.Text = language.d(lang, langType.app, "database", False) & " " & language.d(lang, langType.app, "owner", False)
            lblInformation.Text = language.d(lang, langType.app, "database_information", False)
            ' Looked up from the err table, not the app table like the captions.
            stOperationComplete = language.d(lang, langType.err, "operation_complete", False)
        Catch ex As Exception
            Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Adds one entry per subdirectory of WFFamilyPath, so each family database is known here only
    ''' by its folder name.
    ''' </summary>
    Private Sub PopulateDBList()
        Dim folders As System.Array = Directory.GetDirectories(WFFamilyPath)
        Dim Line As String
        Dim Familyname As String
        For i As Int16 = 0 To folders.Length - 1
            Line = folders(i).trim
            ' Mid$ counts from 1 and LastIndexOf from 0, so +2 starts just past the last
            ' separator (a backslash on Windows). For "C:\WF\Smith", LastIndexOf gives 5 and Mid$ from 7 gives "Smith".
            Familyname = Mid$(Line, Line.LastIndexOf(Path.DirectorySeparatorChar) + 2)
            lstDatabaselist.Items.Add(Familyname)
        Next
    End Sub

    ''' <summary>
    ''' The single dtBackup value names the dated folder, the archive base name and the stored
    ''' datetime, which is what lets btnRestore_Click rebuild the same paths from the table row.
    ''' </summary>
    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Try
            Dim strbackupdate As String
            Dim sname As String
            Dim dtBackup As DateTime = DateTime.Now
            strbackupdate = Format(dtBackup, "_MM_dd_yyyy hh_mm tt")
            sname = glbfamily
            Dim newdirectory As Object
            ' lblpath.Text is joined without a separator, so it must end with one; restore joins
            ' DefaultDirectory and Family the same way.
            newdirectory = lblpath.Text & familyname & "\" & Format(dtBackup, "MM_dd_yyyy")
            Dim tbl As New businessInfo.tblBackup
            disposeConnection()
            ' CreateDirectory also creates missing parent folders and does nothing when the folder
            ' already exists, so a second backup on the same day reuses the dated folder.
            Directory.CreateDirectory(newdirectory)
            'zip database
            Dim strbackupdate1 As String
            ' The time goes through a string and back through CDate, which keeps it to the second;
            ' the restore path uses only hours, minutes and AM/PM, so the names still match.
            strbackupdate1 = dtBackup

            ' Base name is familyname plus "_MM_dd_yyyy hh_mm tt", for example a family folder
            ' "Smith" gives "Smith_MM_dd_yyyy hh_mm tt" inside "Smith\MM_dd_yyyy".
            newdirectory = newdirectory & "\" & familyname & strbackupdate
            If chkDatabase.Checked Then
                ' The database part zips the whole glbfamily folder; restore looks for this base
                ' name plus ".zip".
                CreateBackupFile(sname, newdirectory)
                tbl.isDatabase = True
            End If
            'zip files
            If chkFiles.Checked Then
                ' The "_files", "_multimedia" and "_images" suffixes here must match the ones
                ' btnRestore_Click appends before ".zip".
                CreateBackupFile(sname & "\files", newdirectory & "_files")
                tbl.isFiles = True
            End If
            'zip multimedia
            If chkSoundsVideo.Checked Then
                CreateBackupFile(sname & "\multimedia", newdirectory & "_multimedia")
                tbl.isSounds = True
            End If
            'zip images
            If chkPictures.Checked Then
                CreateBackupFile(sname & "\images", newdirectory & "_images")
                tbl.isPictures = True
            End If

            ' Flags are set only for the checked parts, and restore unzips only the parts whose
            ' flag is set.
            tbl.Family = familyname.ToString
            tbl.datetime = CDate(strbackupdate1)

            tbl.DefaultDirectory = lblpath.Text.ToString
            businessDB.tblBackup.Add(tbl)
            MessageBox.Show(stOperationComplete)
            ' Reloads the restore list so the new row can be selected at once.
            PopulateRestoreDB()
        Catch ex As Exception
            Log(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure the backup root in lblpath exists, then hands source and destination to
    ''' Backup_dll.CreateZipFile.
    ''' </summary>
    Private Sub CreateBackupFile(ByVal strsource As String, ByVal strdestination As String)
        If Directory.Exists(lblpath.Text.ToString) = False Then
            Directory.CreateDirectory(lblpath.Text.ToString)
        End If

        Backup_dll.CreateZipFile(strsource, strdestination)

    End Sub

    ''' <summary>
    ''' Has no Handles clause; the Close button's Click is wired to btnClose_Activate.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnCompact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompact.Click
        'compress Database
        disposeConnection()
        ' An .ldb lock file means the Access database is still open. In that case compacting is
        ' skipped and no message is shown; a failed compacting shows its error instead.
        If File.Exists(glbfamily & "\" & familyname & ".ldb") Then
        Else
            ' The message appears only when compactdb returns True.
            If CompactRepairDB.compactdb(glbfamily & "\" & familyname & Extension) Then
                MessageBox.Show(stOperationComplete)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each entry adds a title row and then writes its value into SubItems(1) of the last added
    ''' row, so the list needs a second column.
    ''' </summary>
    Private Sub populateDBInfo()
        Dim strStrDatabasePath As String
        Try
            lstDBInfo.Items.Add(language.d(lang, langType.app, "number_of_person", False))
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = dbrec("Person")
            lstDBInfo.Items.Add(language.d(lang, langType.app, "number_of_families", False))
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = dbrec("Family")
            lstDBInfo.Items.Add(language.d(lang, langType.app, "number_of_places", False))
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = dbrec("Place")
            lstDBInfo.Items.Add(language.d(lang, langType.app, "number_of_sources", False))
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = dbrec("Source")
            lstDBInfo.Items.Add(language.d(lang, langType.app, "number_of_notes", False))
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = dbrec("Notes")
            lstDBInfo.Items.Add(language.d(lang, langType.app, "database_filename", False))
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = familyname.ToString & Extension
            lstDBInfo.Items.Add(language.d(lang, langType.app, "working_directory", False))
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = glbfamily
            lstDBInfo.Items.Add(language.d(lang, langType.app, "last_saved", False))
            strStrDatabasePath = glbfamily & "\" & familyname & Extension
            ' File.GetLastWriteTime does not throw for a missing file; it returns a fixed
            ' placeholder time instead.
            lstDBInfo.Items(lstDBInfo.Items.Count - 1).SubItems.Item(1).Text = File.GetLastWriteTime(strStrDatabasePath)
            ' dbinfo.txt holds "owner|information" as written by btnClose_Activate; a file without
            ' "|" makes arr(1) throw, the Catch logs it and txtOwner keeps the whole file text.
            If File.Exists(glbfamily & "\dbinfo.txt") = True Then
                txtOwner.Text = Geturl(glbfamily & "\dbinfo.txt")
                Dim arr As String()

                arr = Split(txtOwner.Text, "|")
                txtOwner.Text = arr(0)
                txtInformation.Text = arr(1)
            End If
        Catch ex As Exception
            Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows six columns of every tblBackup row in lstrestore with "id" passed as the key column;
    ''' lstrestore_SelectedIndexChanged reads each item's Tag as the backup id.
    ''' </summary>
    Private Sub PopulateRestoreDB()
        Dim dsBackup As New DataSet
        Try
            Dim strColumns(5) As String
            strColumns(0) = "Family"
            strColumns(1) = "isDatabase"
            strColumns(2) = "isFiles"
            strColumns(3) = "isPictures"
            strColumns(4) = "isSounds"
            strColumns(5) = "datetime"
            dsBackup = businessDB.tblBackup.sel
            populateGlacialList(lstrestore, strColumns, "id", dsBackup, True, False)

        Catch ex As Exception
            Log(ex)
        Finally
            ' Runs even when the query or fill throws, so the DataSet returned by sel is always
            ' disposed.
            dsBackup.Dispose()
            dsBackup = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Runs the count query for the category and returns the CountNum of its first row as text, for
    ''' example "0" when no notes exist; a category outside the five cases keeps the empty New
    ''' DataSet, Tables(0) throws, the Catch logs it and Nothing is returned.
    ''' </summary>
    Private Function dbrec(ByVal cat As String) As String
        Dim dsCount As New DataSet
        Dim strCount As String
        Try
            Select Case cat

                Case "Person"
                    dsCount = businessDB.tblIndividualRecords.PersonSel
                Case "Family"
                    dsCount = businessDB.tblFamilyRecords.CountFamily
                Case "Place"
                    dsCount = businessDB.tblAddresses.Placesel
                Case "Source"
                    dsCount = businessDB.tblSourceRecords.SourceCount
                Case "Notes"
                    dsCount = businessDB.tblNotes.Notes_Sel
            End Select
            ' A query that returns Nothing is shown as "0" instead of failing on Tables(0).
            If dsCount Is Nothing Then
                Return CStr(0)
            End If
            If dsCount.Tables(0).Rows(0).Item("CountNum") = 0 Then
                Return CStr(0)
            End If
            strCount = dsCount.Tables(0).Rows(0).Item("CountNum")
            dsCount.Dispose()
            Return (strCount)
        Catch ex As Exception
            Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the archive base path with the same formats btnBackup_Click used: DefaultDirectory,
    ''' Family, "\MM_dd_yyyy\", then Family plus "_MM_dd_yyyy hh_mm tt".
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Try
            Dim bak As New businessInfo.tblBackup
            disposeConnection()
            bak = businessDB.tblBackup.sel_ID(Restore_id)
            Dim strsource As String = bak.DefaultDirectory & bak.Family & "\" & _
            Format(bak.datetime, "MM_dd_yyyy") & "\" & bak.Family & Format(bak.datetime, "_MM_dd_yyyy hh_mm tt")
            ' WFFamilyPath is joined without a separator, so it must end with one; the merge
            ' handler joins it the same way.
            Dim strdestination As String = WFFamilyPath & bak.Family

            If System.IO.Directory.Exists(strdestination) = False Then
                System.IO.Directory.CreateDirectory(strdestination)
            End If

            If bak.isDatabase Then
                ' The database archive is extracted into the family folder itself, matching
                ' backup, which zipped glbfamily as a whole.
                Unzip((strsource) & ".zip", strdestination, True)
            End If
            If bak.isFiles Then
                ' Each part's subfolder is created before extraction, mirroring the subfolders
                ' backup zipped from.
                If System.IO.Directory.Exists((strdestination) & "\files") = False Then
                    System.IO.Directory.CreateDirectory((strdestination) & "\files")
                End If
                Unzip((strsource) & "_files.zip", (strdestination) & "\files", True)
            End If
            If bak.isSounds Then
                If System.IO.Directory.Exists((strdestination) & "\multimedia") = False Then
                    System.IO.Directory.CreateDirectory((strdestination) & "\multimedia")
                End If
                Unzip((strsource) & "_multimedia.zip", (strdestination) & "\multimedia", True)
            End If
            If bak.isPictures Then
                If System.IO.Directory.Exists((strdestination) & "\images") = False Then
                    System.IO.Directory.CreateDirectory((strdestination) & "\images")
                End If
                Unzip((strsource) & "_images.zip", (strdestination) & "\images", True)
            End If
            MsgBox(language.d(lang, langType.err, "file_restored", False))
        Catch ex As Exception
            Log(ex)
        End Try
    End Sub

    Private Sub lstrestore_SelectedIndexChanged(ByVal source As Object, ByVal e As GlacialComponents.Controls.GLClickEventArgs) Handles lstrestore.SelectedIndexChanged
        ' Tag holds the row id from PopulateRestoreDB; the last clicked row stays chosen until
        ' another is clicked.
        Restore_id = lstrestore.Items(e.ItemIndex).Tag
    End Sub

    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Writes both boxes trimmed and joined by "|", the format populateDBInfo splits when the
        ' form next loads.
        EditURL(glbfamily & "\dbinfo.txt", Me.txtOwner.Text.Trim & "|" & Me.txtInformation.Text.Trim)
        Me.Close()
        ' After closing, the main form's frmDatabase field is disposed and set to Nothing.
        If Not Me.frmMain.frmDatabase Is Nothing Then
            Me.frmMain.frmDatabase.Dispose()
            Me.frmMain.frmDatabase = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Requires a selected database, rejects the one named in the main form's family dropdown
    ''' (compared trimmed and case-insensitively), then repoints the config and glbfamily before the
    ''' merge details dialog opens.
    ''' </summary>
    Private Sub btnStartMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartMerge.Click
        ' Read before glbfamily changes, so frmMergeDBDetails receives the family that was current
        ' when the merge started.
        Dim strfamilyname As String = CType(frmMain.rbddfamily, Telerik.WinControls.RadItem).Text
        Dim ds As New DataSet
        Try
            Me.Cursor = Cursors.WaitCursor
            If lstDatabaselist.SelectedItems.Count = 0 Then
                MsgBox(language.d(lang, langType.err, "select_database_list", False) & ".", MsgBoxStyle.Information)
                Exit Sub
            End If
            If UCase(CType(frmMain.rbddfamily, Telerik.WinControls.RadItem).Text.Trim) = UCase(lstDatabaselist.SelectedItems.Item(0).subitems(0).text.trim) Then
                MsgBox(language.d(lang, langType.err, "invalid_database", False), MsgBoxStyle.Information)
                Exit Sub
            End If

            'update appsettings and global variables
            EditConfig(WFConfigPath & "\appsettings.config", "family", WFFamilyPath & lstDatabaselist.SelectedItems.Item(0).subitems(0).text)
            ' The config entry and glbfamily now point at the selected database and stay that way
            ' after the dialog closes. Both the config entry and glbfamily hold the full path.
            glbfamily = WFFamilyPath & lstDatabaselist.SelectedItems.Item(0).subitems(0).text
            ' ShowDialog blocks until the merge dialog closes, and fr.frmDatabase gives that
            ' dialog a reference back to this form.
            Dim fr As New frmMergeDBDetails(strfamilyname)
            fr.frmDatabase = Me
            fr.ShowDialog()
        Catch ex As Exception
            Log(ex)
        Finally
            Me.Cursor = Cursors.Default
            ds.Dispose()
        End Try
    End Sub
End Class

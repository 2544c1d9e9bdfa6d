' Handles the main window's startup and its File, Tools and help menus. On load it applies the
' language, shows a logo, loads the individual record and, when a connection is available, starts
' a background update check and opens the web start page; it then ends the program if the trial is
' over and shows and closes a hidden report preview on another thread. Each family database lives
' in a folder, in a file named after that folder plus Globals.Extension. Create, open and save-as
' keep that rule, release the database connection first, write the folder to appsettings.config
' and then set glbfamily and familyname. Several handlers call isRecordChange, which may save or
' cancel, and then hasInstance before opening a new child form, with shared state held in globals
' such as _isChange and the form references.
Imports RalnoRia.BusinessRules
Imports RalnoRia.Globals
Imports RalnoRia.TableAdapters
Imports System.Threading
Imports System.IO
Imports System.Data.OleDb
Imports EvvoLin.RalnoRia
Imports RalnoRia.LanguageClass
Imports EvvoLin.OleDbProvider
Imports System.ComponentModel
Imports ICSharpCode.SharpZipLib.Zip
Imports EvvoLin.appSettings
Imports EvvoLin.ErrorLog
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports EvvoLin.XMLFlds
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Checks for a newer release. Load runs it on a background thread, and the update menu runs it
    ''' on the UI thread.
    ''' </summary>
    Private Sub checkupdate()
        Dim ver As String
        ' If the download fails, the check ends without any message. The file is written under
        ' WFStorePath and read back twice below.
        If Not Webconnect.Downloadhttp("http://download.example/ver2009.txt", WFStorePath & "\ver.txt") Then Exit Sub
        ' Version.Parse throws if the product version text is not a dotted version.
        Dim installed As Version = Version.Parse(Application.ProductVersion.Trim)
        ' The downloaded file holds a dotted version, compared part by part with the installed one.
        ' Any other text is no version, and nothing is shown.
        Dim upd As Version = Nothing
        If Version.TryParse(Geturl(WFStorePath & "\ver.txt").ToString.Trim, upd) AndAlso installed < upd Then
            ver = Geturl(WFStorePath & "\ver.txt").ToString.Trim
            ' ver is the same trimmed text that was parsed. For an installed 1.9.0 and a file
            ' reading 1.10, the message shows "Ver: 1.10", because 10 > 9 as numbers even though
            ' "1.10" sorts before "1.9" as text.
            MessageBox.Show(d(lang, langType.app, "there_a_new_ver_of_winfam", False) & vbCrLf & "Ver: " & ver)
        End If
    End Sub
    ''' <summary>
    ''' Runs on its own thread, started at the end of frmMain_Load. It binds the report to a
    ''' one-column, one-row table, then shows the preview form at 1 by 1 pixel with no border and
    ''' closes it straight away, so nothing stays on screen.
    ''' </summary>
    Private Sub loadCrystal()
        Dim rpt As New rptTest

        Dim rpfrmPrv As New frmReportPreview

        Dim dt As New DataTable
        ' The report's data source needs a "name" column, and the single row "test" is its only
        ' data.
        dt.Columns.Add("name", GetType(String))
        Dim row As System.Data.DataRowCollection = dt.Rows
        row.Add(New Object() {"test"})

        rpt.SetDataSource(dt)
        rpt.Refresh()
        rpfrmPrv.crviewer.ReportSource = rpt

        rpfrmPrv.crviewer.Refresh()

        rpfrmPrv.crviewer.Zoom(1)
        rpfrmPrv.Height = 1
        rpfrmPrv.Width = 1
        rpfrmPrv.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        rpfrmPrv.WindowState = FormWindowState.Normal
        rpfrmPrv.Show()
        rpfrmPrv.Close()
    End Sub
    ''' <summary>
    ''' The order matters: language strings must be set before any localized text is shown, and the
    ''' record is loaded before the web page and update check. Any exception is logged, and the
    ''' cursor is reset in Finally either way.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            langSettings()
            showWinForm(Me, New frmLogo, True, True)

            isRunning = True
            loadIndividualRecord()
            Application.DoEvents()

            If IsConnectionAvailable() Then
                Application.DoEvents()
                ' checkupdate runs in the background so a slow download does not hold up the
                ' window. Its result comes back only as a message box.
                Dim th As New System.Threading.Thread(AddressOf checkupdate)
                th.Start()
                loadWebsite()
            Else
                MsgBox(stPleaseConnect & "...", MsgBoxStyle.Information)
            End If

            ' When the trial is over, the purchase form is shown and then the application ends.
            If boExceedTrial Then
                ' End stops the process at once, so the frmMain_Closing confirmation is never
                ' asked, and the report thread below is never started.
                showWinForm(Me, New frmPurchase, False, True)
                End
            End If
            Dim th1 As New System.Threading.Thread(AddressOf loadCrystal)
            th1.Start()
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


#Region "PATH"

#End Region
    ''' <summary>
    ''' Reads the name after the dialog closes. A cancel or an empty name leaves everything
    ''' unchanged.
    ''' </summary>
    Private Sub mnuNew_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNew.Click, rbnew.Click
        Dim frmNewFamily As New frmInputBox
        frmNewFamily.Text = stCreatingNewFamily
        frmNewFamily.Label1.Text = stEnterFamilyName
        frmNewFamily.ShowDialog()

        Dim fname As String = frmNewFamily.txtValue.Text
        If frmNewFamily.isCancel Then Exit Sub
        If fname = "" Then Exit Sub
        If fname = Nothing Then Exit Sub

        hasInstance()
        ' CreateNewFamily returns Nothing when it logged an exception, so the success message and
        ' the family refresh run only after a full creation.
        fname = CreateNewFamily(fname)
        If fname Is Nothing Then Exit Sub
        MsgBox(stNewFamily, MsgBoxStyle.OkOnly, stNewFamilyCreated)
        Families()
    End Sub
    ''' <summary>
    ''' Appends the digit 1 when a folder of that name exists, so "Smith" becomes "Smith1". When no
    ''' such folder exists, the function returns Nothing.
    ''' </summary>
    Function CheckFamilyName(ByVal strFamilyName As String) As String
        If System.IO.Directory.Exists(WFFamilyPath & strFamilyName) Then
            Return strFamilyName & 1
        End If
    End Function

    ''' <summary>
    ''' The connection is released first because the globals switch to the new database. Folders
    ''' from CreateDirectory are kept even if a later step fails. Any exception is logged and
    ''' Nothing is returned; on success the family name comes back.
    ''' </summary>
    Function CreateNewFamily(ByVal strFamilyName As String) As String
        disposeConnection()
        Dim strSourcePath As String = WFAppPath & "\ralnoria.ge7"
        Try
            System.IO.Directory.CreateDirectory(WFFamilyPath & strFamilyName)
            System.IO.Directory.CreateDirectory(WFFamilyPath & strFamilyName & "\images")
            System.IO.Directory.CreateDirectory(WFFamilyPath & strFamilyName & "\multimedia")
            System.IO.Directory.CreateDirectory(WFFamilyPath & strFamilyName & "\files")

            ' The template database is copied under the family's own name with overwrite off. If a
            ' database file already exists there, the copy throws and the creation stops before
            ' the config changes.
            System.IO.File.Copy(strSourcePath, WFFamilyPath & strFamilyName & "\" & strFamilyName & Globals.Extension, False)

            ' NewFamily is called on the new file once for each of six table names, in the same
            ' order mnuOpenDB_Activate uses.
            NewFamily(WFFamilyPath & strFamilyName & "\" & strFamilyName & Globals.Extension, "tbl_events")
            NewFamily(WFFamilyPath & strFamilyName & "\" & strFamilyName & Globals.Extension, "tbl_dateformat")
            NewFamily(WFFamilyPath & strFamilyName & "\" & strFamilyName & Globals.Extension, "tbl_Backup")
            NewFamily(WFFamilyPath & strFamilyName & "\" & strFamilyName & Globals.Extension, "tbl_Report")
            NewFamily(WFFamilyPath & strFamilyName & "\" & strFamilyName & Globals.Extension, "tbl_ReportType")
            NewFamily(WFFamilyPath & strFamilyName & "\" & strFamilyName & Globals.Extension, "tmpPersonalData")
            ' The config is written before the globals, so the next start opens this family.
            ' _isChange is cleared because nothing has been edited in it yet.
            EditConfig(WFConfigPath & "\appsettings.config", "family", WFFamilyPath & strFamilyName)

            glbfamily = WFFamilyPath & strFamilyName
            familyname = strFamilyName
            _isChange = False
            Return strFamilyName
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function

    Private Sub mnuOpen_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpen.Click
        ' Saves the current family folder to the config without changing it.
        EditConfig(WFConfigPath & "\appsettings.config", "family", glbfamily.ToString)
    End Sub
    ''' <summary>
    ''' url.txt for the current language holds "|"-separated addresses. iPage 0 takes the second
    ''' field and any other value takes the first, so "a|b" gives b for 0 and a for 1. With iPage 0
    ''' the file needs at least two fields.
    ''' </summary>
    Private Sub loadWebsite(Optional ByVal iPage As Integer = 0)
        Dim mPage As String
        Dim fPages As New StreamReader(WFAppPath & "\language\" & lang & "\url.txt")
        Dim fstrLine As String = fPages.ReadToEnd()
        Dim fGetPage() As String = Split(fstrLine, "|")

        If iPage = 0 Then
            mPage = fGetPage(1)
        Else
            mPage = fGetPage(0)
        End If
        fPages.Close()

        hasInstance()
        BusinessRules.HasInstance(Me)

        ' Any earlier browser form is disposed before a new one is created, so only one frmIEpage
        ' exists at a time.
        If frmIEpage IsNot Nothing Then
            frmIEpage.Dispose()
            frmIEpage = Nothing
        End If

        frmIEpage = New frmIEpage
        frmIEpage.frmMain = Me
        showWinForm(Me, frmIEpage, True, True)

        ' Navigation starts only after the form is shown.
        frmIEpage.iPage.Navigate2(mPage)
    End Sub
    Private Sub NavigationBar1_SelectedPaneChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    ''' <summary>
    ''' Matches by the form's Name, not by reference, so a new, unshown form of the same class still
    ''' counts as open. It stops at the first match.
    ''' </summary>
    Private Function isCurrentInstance(ByVal formToOpen As Form) As Boolean
        Dim intChildForm As Form
        isCurrentInstance = False
        For Each intChildForm In MdiChildren
            If intChildForm.Name = formToOpen.Name Then
                isCurrentInstance = True
                Exit For
            End If
        Next
    End Function

#End Region

#Region "Menu Forms"

#Region "Tools"
    Private Sub mnuMultiLingualApp_Activate(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub mnuFiles_Activate(ByVal sender As Object, ByVal e As EventArgs)
        showWinForm(Me, New frmFiles, True, True)
    End Sub

#End Region

#Region "Upgrade"
    Private Sub btnFiles_Activate(ByVal sender As Object, ByVal e As EventArgs)
        showWinForm(Me, New frmFiles, True, True)
    End Sub
    Private Sub btnPurchase_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPurchase2.Click
        Process.Start("xdg-open", "http://shop.example/order/")
    End Sub
    Private Sub btnAboutRalnoRia_Activate(ByVal sender As Object, ByVal e As EventArgs)
        showWinForm(Me, New frmAbout, False, True)
    End Sub
    Private Sub mnuAboutRalnoRia_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAboutWinFamily2.Click
        showWinForm(Me, New frmAbout, False, True)
    End Sub
    Private Sub mnuImportExport_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGedcom.Click
        ' Only one import/export form is opened. A second click does nothing while it exists.
        If frmImportExport IsNot Nothing Then
            Exit Sub
        End If

        ' A True result means the user cancelled, and the open child form stays as it is.
        If isRecordChange() Then Exit Sub

        hasInstance()
        frmImportExport = New frmImportExport
        frmImportExport.frmMain = Me
        showWinForm(Me, frmImportExport, True, True)
    End Sub
    Private Sub trvTools_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        LoadTools = True
    End Sub
    Private Sub mnuRegister_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRegister2.Click
        showWinForm(Me, New frmPurchase, False, True)
    End Sub

    Private Sub mnuClose_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuClose2.Click
        BusinessRules.HasInstance(Me)
        hasInstance()
        If IsConnectionAvailable() Then
            loadWebsite()
        Else
            showWinForm(Me, New frmLogo, True, True)
        End If
    End Sub

#End Region

#Region "Individual"
    Private Sub lnkIndEvent_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuFamilyEvent.Click
        Me.Cursor = Cursors.WaitCursor
        ' Links the event dialog to the family event subform, but only when a families form is
        ' open. Otherwise the dialog opens without that link.
        Dim FormToOpen As New frmEvent(OwnerType.FamEve)

        If frmFamilies IsNot Nothing Then
            FormToOpen.frmFamilyEvent = frmFamilies.frmFamilyInfo.frmFamilyEvent
        End If

        FormToOpen.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub lnkIndEvent_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIndividualEvent.Click
        Me.Cursor = Cursors.WaitCursor
        Dim FormToOpen As New frmEvent(OwnerType.IndEve)

        If frmIndividualRec IsNot Nothing Then
            FormToOpen.frmIndividualEvent = frmIndividualRec.frmIndividualEvent
        End If

        FormToOpen.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub lnkIndAttribute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuIndividualAttribute.Click
        Me.Cursor = Cursors.WaitCursor
        Dim FormToOpen As New frmEvent(OwnerType.IndAtt)
        If frmIndividualRec IsNot Nothing Then
            FormToOpen.frmAttributes = frmIndividualRec.frmAttributes
        End If
        FormToOpen.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub lnkIndSource_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ' sender.name is resolved at run time. Only a control named "lnkIndSource" opens sources
        ' for an individual record; any other sender opens them for a family record.
        If sender.name = "lnkIndSource" Then
            frmMasterSource = New frmMasterSource(OwnerType.IndRec)
        Else
            frmMasterSource = New frmMasterSource(OwnerType.FamRec)
        End If
        frmMasterSource.frmMain = Me
        frmMasterSource.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True only when the user chooses Cancel, which tells callers to stop. With no pending
    ''' change, Yes or No, it returns False; Yes falls out of the Select, giving the default False.
    ''' On Yes, only the first open subform in each chain is saved, in the order tested, then the
    ''' whole individual record as the last choice.
    ''' </summary>
    Private Function isRecordChange() As Boolean
        If Not _isChange Then Return False
        Select Case (MessageBox.Show(stCurrentRecord, stExitCurrentModule, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information))
            Case Windows.Forms.DialogResult.Yes
                If frmIndividualRec IsNot Nothing Then
                    If frmIndividualRec.frmIndividualEvent IsNot Nothing Then
                        frmIndividualRec.frmIndividualEvent.saveCurrentRecord(True)
                    ElseIf frmIndividualRec.frmAttributes IsNot Nothing Then
                        frmIndividualRec.frmAttributes.saveCurrentRecord(True)
                    ElseIf frmIndividualRec.frmSourceCitation IsNot Nothing Then
                        frmIndividualRec.frmSourceCitation.saveCurrentRecord(True)
                    ElseIf frmIndividualRec.frmMultimedia IsNot Nothing Then
                        frmIndividualRec.frmMultimedia.saveCurrentRecord(True)
                    ElseIf frmIndividualRec.frmPersonalName IsNot Nothing Then
                        frmIndividualRec.frmPersonalName.saveCurrentRecord(True)
                    ElseIf frmIndividualRec IsNot Nothing Then
                        frmIndividualRec.saveCurrentRecord(True)
                    End If
                End If

                ' The family form's chain is tested separately, so one Yes can save both an
                ' individual subform and a family subform.
                If frmFamilies IsNot Nothing Then
                    If frmFamilies.frmFamilyInfo.frmFamilyEvent IsNot Nothing Then
                        frmFamilies.frmFamilyInfo.frmFamilyEvent.saveCurrentRecord(True)
                    ElseIf frmFamilies.frmFamilyInfo.frmFamilySourceCitation IsNot Nothing Then
                        frmFamilies.frmFamilyInfo.frmFamilySourceCitation.saveCurrentRecord(True)
                    ElseIf frmFamilies.frmFamilyInfo.frmFamilyMultimedia IsNot Nothing Then
                        frmFamilies.frmFamilyInfo.frmFamilyMultimedia.saveCurrentRecord(True)
                    End If
                End If
                _isChange = False
            Case Windows.Forms.DialogResult.No
                _isChange = False
                Return False
            Case Windows.Forms.DialogResult.Cancel
                Return True
        End Select
    End Function
    Private Sub lnkConvertDate_Click(ByVal sender As Object, ByVal e As EventArgs)
        mnuConvertDate_Activate(sender, e)
    End Sub
    Private Sub lnkCalendar_Click(ByVal sender As Object, ByVal e As EventArgs)
        mnuCalendar_Activate(sender, e)
    End Sub
    Private Sub lnkSwapFSName_Click(ByVal sender As Object, ByVal e As EventArgs)
        mnuSwapFLName_Activate(sender, e)
    End Sub
    Private Sub lnkValidationRules_Click(ByVal sender As Object, ByVal e As EventArgs)
        mnuValidation_Activate(sender, e)
    End Sub
    Private Sub lnkOptions_Click(ByVal sender As Object, ByVal e As EventArgs)
        mnuOptions_Activate(sender, e)
    End Sub
#End Region

#Region "Master List"

    Private Sub mnuMasterSource_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMasterSouce.Click

        frmMasterSource = New frmMasterSource(OwnerType.None)
        frmMasterSource.ShowDialog()

    End Sub

#End Region
    ''' <summary>
    ''' Reuses an open families or individual form when there is one, otherwise opens a new one.
    ''' Only the new-form paths ask about unsaved changes. The reuse path of the individual branch
    ''' clears _isChange without asking.
    ''' </summary>
    Public Sub search(ByVal boFamily As Boolean, ByVal iID As Integer, Optional ByVal iPersonalNameID As Integer = 0)
        If boFamily Then
            If Not frmFamilies Is Nothing Then
                ' The open families form is pointed at the new ID, and no new form is created.
                frmFamilies.Parents1(iID, "")

                Exit Sub
            End If
            If isRecordChange() Then Exit Sub

            hasInstance()
            frmFamilies = New frmFamilies(iID, "")

            frmFamilies.frmMain = Me
            showWinForm(Me, frmFamilies, True, True)
        Else
            If Not frmIndividualRec Is Nothing Then
                ' The ID must be set before PopulateNames, which shows it, and PopulateAllRecords.
                frmIndividualRec._IndividualRecordID = iID
                frmIndividualRec.PopulateNames(iID, True)
                frmIndividualRec.PopulateAllRecords()
                _isChange = False
            Else
                If isRecordChange() Then Exit Sub

                hasInstance()
                ' iPersonalNameID is set after construction, so the form is built with 0 and then
                ' given the name to select.
                frmIndividualRec = New frmIndividualRec(0, iID, 0)
                frmIndividualRec._PersonalNameID = iPersonalNameID

                frmIndividualRec.frmMain = Me
                showWinForm(Me, frmIndividualRec, True, True)
            End If
        End If
    End Sub

#Region "Address Book"

    Private Sub mnuAddress_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAddress2.Click
        frmAddress = New frmAddress(OwnerType.None)
        frmAddress.ShowDialog()

    End Sub


#End Region

#Region "Web Pages"
    Private Sub btnWebPages_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles rbwebpages.Click
        If frmWebsite IsNot Nothing Then
            Exit Sub
        End If
        If isRecordChange() Then Exit Sub

        hasInstance()
        frmWebsite = New frmWebsite
        frmWebsite.frmmain = Me
        showWinForm(Me, frmWebsite, True, True)

    End Sub
#End Region

#Region "Printouts"

    Private Sub btnPrintOuts_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles MnuPrintouts.Click
        mnuReports_Activate(sender, e)
    End Sub

#End Region

#Region "Family"

    Private Sub btnFamilyRecord_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles rbfamily.Click
        mnuFamilyRecord_Activate(sender, e)
    End Sub

#End Region

#Region "Web Page Design"

    Private Sub btnWebPageDesign_Activate(ByVal sender As Object, ByVal e As EventArgs)
        mnuWebPages_Activate(sender, e)
    End Sub

#End Region

    ''' <summary>
    ''' The chosen folder must contain &lt;folder name&gt;&lt;Extension&gt;. For example, a folder
    ''' ending in "Smith" needs the file Smith plus Globals.Extension. The user must confirm before
    ''' the current family is changed.
    ''' </summary>
    Private Sub mnuOpenDB_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpenDB2.Click
        FBrowser.RootFolder = Environment.SpecialFolder.DesktopDirectory
        If FBrowser.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        If MsgBox(d(lang, langType.err, "open_database_confirm", False), MsgBoxStyle.YesNo, d(lang, langType.err, "open_database", False)) = MsgBoxResult.Yes Then

            disposeConnection()

            ' The connection is already released when this check fails, but glbfamily and the
            ' config still point to the old family.
            If Not System.IO.File.Exists(FBrowser.SelectedPath & "\" & New System.IO.DirectoryInfo(FBrowser.SelectedPath).Name.ToString & Globals.Extension) Then
                MsgBox(d(lang, langType.err, "no_database_found", False), MsgBoxStyle.Critical, d(lang, langType.err, "ralnoria_database", False))
                Exit Sub
            End If

            EditConfig(WFConfigPath & "\appsettings.config", "family", FBrowser.SelectedPath)
            glbfamily = FBrowser.SelectedPath
            familyname = New System.IO.DirectoryInfo(FBrowser.SelectedPath).Name.ToString

            ' The old links are dropped before NewFamily is called for each table name on the
            ' chosen file, in the same order CreateNewFamily uses.
            DisconnectLinkTables()

            NewFamily(FBrowser.SelectedPath & "\" & familyname & Globals.Extension, "tbl_events")
            NewFamily(FBrowser.SelectedPath & "\" & familyname & Globals.Extension, "tbl_dateformat")
            NewFamily(FBrowser.SelectedPath & "\" & familyname & Globals.Extension, "tbl_Backup")
            NewFamily(FBrowser.SelectedPath & "\" & familyname & Globals.Extension, "tbl_Report")
            NewFamily(FBrowser.SelectedPath & "\" & familyname & Globals.Extension, "tbl_ReportType")
            NewFamily(FBrowser.SelectedPath & "\" & familyname & Globals.Extension, "tmpPersonalData")
            rbddfamily.Text = familyname

            ' hasInstance is called only when boInstance is set.
            If boInstance Then
                hasInstance()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the open family into a new folder &lt;chosen folder&gt;\&lt;name&gt; and switches the
    ''' program to it. For example, family Smith saved to C:\Out as Jones ends in C:\Out\Jones with
    ''' Jones plus Extension, and familyname becomes Jones.
    ''' </summary>
    Private Sub mnuSaveAs_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSaveAs2.Click
        FBrowser.RootFolder = Environment.SpecialFolder.DesktopDirectory
        If FBrowser.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If MsgBox(d(lang, langType.err, "copy_database_folder", False) & "?", MsgBoxStyle.YesNo, "Save as Database Folder") = MsgBoxResult.Yes Then
            Dim family As String
            family = InputBox("Enter for New Family Name", "New Family on " & FBrowser.SelectedPath.ToString)
            ' An empty answer, which InputBox also returns on Cancel, stops before anything is
            ' deleted.
            If family = "" Then Exit Sub
            ' Saving the open family onto its own folder would delete it below, and there is nothing to copy.
            If UCase(System.IO.Path.GetFullPath(FBrowser.SelectedPath & "\" & family)) = UCase(System.IO.Path.GetFullPath(glbfamily)) Then Exit Sub
            If System.IO.Directory.Exists(FBrowser.SelectedPath & "\" & family) Then
                ' Any existing folder of that name is removed with all its contents, so the copy
                ' starts from nothing.
                System.IO.Directory.Delete(FBrowser.SelectedPath & "\" & family, True)
            End If

            ' The whole current family folder is copied, subfolders included, after the connection
            ' to the old family's file is released.
            disposeConnection()
            ' A failed copy has shown its error and leaves the program on the old family.
            If Not CopyDirectory(glbfamily, FBrowser.SelectedPath & "\" & family) Then Exit Sub
            ' The config changes only after a full copy, so a failure leaves the next start on the
            ' old family.
            EditConfig(WFConfigPath & "\appsettings.config", "family", FBrowser.SelectedPath & "\" & family)
            ' The copied database keeps the old family name until this rename, which restores the
            ' rule that the file name matches the folder name. A copy under the same name (in any case) needs none.
            If UCase(family) <> UCase(familyname) Then FileRename(FBrowser.SelectedPath & "\" & family, familyname & Globals.Extension, family & Globals.Extension)
            glbfamily = FBrowser.SelectedPath & "\" & family
            familyname = New System.IO.DirectoryInfo(glbfamily).Name
            rbddfamily.Text = family

        End If

    End Sub
    ''' <summary>
    ''' Renames a file within one folder by copying it and then deleting the original. The copy has
    ''' no overwrite, so an existing file with the new name throws before the original is deleted.
    ''' </summary>
    Public Sub FileRename(ByVal strFilePath As String, ByVal sFilename As String, ByVal NewName As String)
        System.IO.File.Copy(strFilePath & "\" & sFilename, strFilePath & "\" & NewName)
        System.IO.File.Delete(strFilePath & "\" & sFilename)
    End Sub
    ''' <summary>
    ''' Recurses into subfolders and overwrites files of the same name in Dst. An exception stops
    ''' the copy where it is, is logged and shown, and False is returned; entries already copied remain.
    ''' </summary>
    Public Function CopyDirectory(ByVal Src As String, ByVal Dst As String) As Boolean

        Me.Cursor = Cursors.WaitCursor
        Dim fse As String
        Try
            If Microsoft.VisualBasic.Right(Dst, Dst.Length - 1) <> System.IO.Path.DirectorySeparatorChar Then Dst &= System.IO.Path.DirectorySeparatorChar
            If Not System.IO.Directory.Exists(Dst) Then System.IO.Directory.CreateDirectory(Dst)
            ' Entries that are folders are copied through a recursive call. If that call fails,
            ' False goes up at once, and the remaining entries are not copied.
            For Each fse In System.IO.Directory.GetFileSystemEntries(Src)
                If System.IO.Directory.Exists(fse) Then
                    If Not CopyDirectory(fse, Dst & System.IO.Path.GetFileName(fse)) Then Return False
                Else
                    System.IO.File.Copy(fse, Dst & System.IO.Path.GetFileName(fse), True)
                End If
            Next
            Me.Cursor = Cursors.Default
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ErrorLog.Log(ex)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' The log is copied from the family folder into a logs folder under the user's documents,
    ''' which is created if missing and overwritten if the log is already there. The copy is then
    ''' opened with the xdg-open command, and its path is quoted so that spaces survive.
    ''' </summary>
    Private Sub mnuImportLogs_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuImportLogs2.Click
        Dim importLog As String = Globals.glbfamily & "\ImportLog.txt"
        If System.IO.File.Exists(importLog) Then
            Me.Cursor = Cursors.WaitCursor
            Dim NewProcess As New System.Diagnostics.Process()

            If Not System.IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\logs") Then
                System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\logs")
            End If
            System.IO.File.Copy(importLog, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\logs\ImportLog.txt", True)
            Process.Start("xdg-open", """" & Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\logs\ImportLog.txt""")
            Me.Cursor = Cursors.Default
        Else
            MessageBox.Show(stImportLogs, stFileNotFound, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub mnuContent_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpContent2.Click

        Dim frmHelpCont As New frmHelp
        ' Shows the help as a non-modal window centred on the screen, with its link turned off,
        ' when the help file exists. Otherwise an error is shown.
        If System.IO.File.Exists(language.helpFile) Then
            frmHelpCont.sFilePath = Globals.WFAppPath & "\language\" & Globals.lang & "\help\General.rtf"
            frmHelpCont.rtfHelp.LoadFile(frmHelpCont.sFilePath)
            frmHelpCont.lnkEvvoLin.Enabled = False
            frmHelpCont.StartPosition = FormStartPosition.CenterScreen
            frmHelpCont.Show()
        Else
            MessageBox.Show(stHelpFile, stFileNotFound, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Unlike at startup, the check runs here on the UI thread, so the window waits for the
    ''' download.
    ''' </summary>
    Private Sub mnuUpdatefromEVOOS_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUpdatefromLANTARA2.Click
        If IsConnectionAvailable() Then
            checkupdate()
        Else
            MsgBox(stPleaseConnect & "...", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub mnuPlaces_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPlaces2.Click
        frmPlace = New frmPlace
        frmPlace.ShowDialog()
    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        ' Yes releases the database connection and lets the main window close, which ends the
        ' application. No cancels the close.
        If MsgBox(stExitApplication, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            e.Cancel = False
            OleDbProvider.disposeConnection()
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub mnuShowHideLeftPane_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuShowLeftPane.Click
        ' Flips the stored setting. When leftpaneSettings converts to False, True is written and
        ' the pane is shown; otherwise False is written and the pane hidden. CBool throws if the
        ' stored text is not a Boolean.
        If CBool(f("leftpaneSettings")) = False Then
            EditConfig(WFConfigPath & "\appsettings.config", "leftpaneSettings", CStr(True))
            ShowHideLeftPaneAction(True)
        Else
            EditConfig(WFConfigPath & "\appsettings.config", "leftpaneSettings", CStr(False))
            ShowHideLeftPaneAction(False)
        End If

    End Sub
    ''' <summary>
    ''' The left pane and the ribbon's navigation buttons take turns. A width of 170 shows the pane
    ''' and collapses the buttons and their separators, while a width of 0 hides the pane and shows
    ''' them again. The menu text always names the opposite action.
    ''' </summary>
    Private Sub ShowHideLeftPaneAction(ByVal ShowLeftMenu As Boolean)
        If ShowLeftMenu Then
            mnuShowLeftPane.Text = d(lang, langType.app, "hide_left_pane_menu", False)
            Panel5.Width = 170
            rbindividual.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            rbfamily.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            rbfamilytree.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            rbwebpages.Visibility = Telerik.WinControls.ElementVisibility.Collapsed

            rbsep4.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            rbsep5.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            rbsep6.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            rbsep7.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Else
            mnuShowLeftPane.Text = d(lang, langType.app, "show_left_pane_menu", False)
            Panel5.Width = 0

            rbindividual.Visibility = Telerik.WinControls.ElementVisibility.Visible
            rbfamily.Visibility = Telerik.WinControls.ElementVisibility.Visible
            rbfamilytree.Visibility = Telerik.WinControls.ElementVisibility.Visible
            rbwebpages.Visibility = Telerik.WinControls.ElementVisibility.Visible

            rbsep4.Visibility = Telerik.WinControls.ElementVisibility.Visible
            rbsep5.Visibility = Telerik.WinControls.ElementVisibility.Visible
            rbsep6.Visibility = Telerik.WinControls.ElementVisibility.Visible
            rbsep7.Visibility = Telerik.WinControls.ElementVisibility.Visible
        End If

    End Sub

    Private Sub btnRalnoRiacom_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles rbwinfamilycom.Click
        If IsConnectionAvailable() Then
            ' Page 1 makes loadWebsite take the first address in url.txt rather than the start
            ' page. Offline, the click does nothing.
            loadWebsite(1)
        End If
    End Sub

    Private Sub mnuTreeDesign_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFamilyTree2.Click
        mnuFamilyTree_Activate(sender, e)
    End Sub

    Private Sub mnuWebPageDesign_Activate(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWebPages2.Click
        btnWebPages_Activate(sender, e)
    End Sub

    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Key value 112 is F1. The key is marked as handled only after CallHelp returns.
        If e.KeyValue = 112 Then CallHelp() : e.Handled = True
    End Sub
End Class

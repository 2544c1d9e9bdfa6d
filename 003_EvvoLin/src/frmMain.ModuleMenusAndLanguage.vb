' Manages the main window's module switching and its localized text. Families and ChangeFamily
' choose the active family folder. When that folder's database file is missing they fall back to
' the demodata folder, then link the family's tables through BusinessRules and create its media
' subfolders. Most module menu handlers follow one order: return if their form is already open,
' return if isRecordChange reports True, close every module window through hasInstance, then
' create, wire and show the new form, so these module windows replace each other. langSettings
' fills captions and message strings from the language tables and adds the registration or trial
' state to the window title.
Partial Public Class frmMain : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disposes each module form field that is set and clears it to Nothing, so the "Is Nothing"
    ''' guards in the menu handlers treat that module as closed. Setting boInstance to True records
    ''' that a module has been opened, and ChangeFamily uses that flag to close all module windows
    ''' when the family changes. Forms opened without this step, such as search, validation,
    ''' options, calendar and date conversion, are not touched here.
    ''' </summary>
    Private Sub hasInstance()
        'Check if Winforms existing
        boInstance = True


        If Not frmIndividualRec Is Nothing Then
            frmIndividualRec.Dispose()
            frmIndividualRec = Nothing
        End If

        If Not frmFamilies Is Nothing Then
            frmFamilies.Dispose()
            frmFamilies = Nothing
        End If

        If Not frmFamilyTree Is Nothing Then
            frmFamilyTree.Dispose()
            frmFamilyTree = Nothing
        End If

        If Not frmWebsite Is Nothing Then
            frmWebsite.Dispose()
            frmWebsite = Nothing
        End If

        If Not frmReports Is Nothing Then
            frmReports.Dispose()
            frmReports = Nothing
        End If
        If Not frmStatistics Is Nothing Then
            frmStatistics.Dispose()
            frmStatistics = Nothing
        End If

        If Not frmImportExport Is Nothing Then
            frmImportExport.Dispose()
            frmImportExport = Nothing
        End If

        If Not frmDatabase Is Nothing Then
            frmDatabase.Dispose()
            frmDatabase = Nothing
        End If

        If Not frmCompare Is Nothing Then
            frmCompare.Dispose()
            frmCompare = Nothing
        End If

        If Not frmCommonAncestor Is Nothing Then
            frmCommonAncestor.Dispose()
            frmCommonAncestor = Nothing
        End If

        If Not frmLogo Is Nothing Then
            frmLogo.Dispose()
            frmLogo = Nothing
        End If

        If Not frmSwapFLName Is Nothing Then
            frmSwapFLName.Dispose()
            frmSwapFLName = Nothing
        End If
    End Sub



#Region "main"
    ''' <summary>
    ''' Prepares the family list and the active family at startup. It makes sure demo data exists,
    ''' fills two menus with one entry per family folder, checks the configured family against its
    ''' database file, links the tables and creates the family's media folders. Any exception stops
    ''' the remaining steps and is only logged.
    ''' </summary>
    Function Families()
        Dim strFamilyDir As String
        Dim drList As Array
        Try
            ' WFFamilyPath is joined to file names with no separator, so it must already end with
            ' one, while WFAppPath gets a backslash added here.
            If System.IO.File.Exists(Globals.WFFamilyPath & "demodata.ge7") = False Then
                System.IO.File.Copy(Globals.WFAppPath & "\demodata.ge7", Globals.WFFamilyPath & "demodata.ge7")
            End If
            If System.IO.File.Exists(Globals.WFFamilyPath & "demodata\demodata.ge7") = False Then
                If System.IO.Directory.Exists(Globals.WFFamilyPath & "demodata\") = False Then
                    Call System.IO.Directory.CreateDirectory(Globals.WFFamilyPath & "demodata\")
                End If
                ' The False overwrite flag would make the copy throw if the target existed, but
                ' the Exists check above means it only runs when the file is missing.
                System.IO.File.Copy(Globals.WFAppPath & "\demodata.ge7", Globals.WFFamilyPath & "demodata\demodata.ge7", False)
                ' If the root demo copy is still absent at this point, the user is told, the event
                ' is logged and the application is asked to exit.
                If System.IO.File.Exists(Globals.WFFamilyPath & "demodata.ge7") = False Then
                    MessageBox.Show("Could not find winfamily demodata, WinFamily will exit, contact support@vendor.example")
                    ErrorLog.LogString("Could not find winfaily demodata")
                    Application.Exit()
                End If
            End If
            ' GetDirectories returns full paths, so every subfolder of the family path, demodata
            ' included, becomes a menu entry named by its last path segment.
            drList = System.IO.Directory.GetDirectories(Globals.WFFamilyPath)
            ' Both menus are emptied before the loop, so calling Families again rebuilds the lists
            ' without duplicate entries.
            Me.rbddfamily.Items.Clear()

            ' Clear the menu item
            Me.mnuOpen.Items.Clear()
            For intCounter As Short = 0 To drList.Length - 1
                strFamilyDir = drList(intCounter).trim
                ' Mid is 1-based and LastIndexOf is 0-based, so +2 starts just after the last
                ' separator (a backslash on Windows). For "C:\Fam\Smith", LastIndexOf gives 6, and Mid
                ' from 8 gives "Smith". With no separator it is -1 + 2 = 1, which gives the whole string.
                Dim strDirectory As String = Mid(strFamilyDir, strFamilyDir.LastIndexOf(System.IO.Path.DirectorySeparatorChar) + 2)
                ' Two separate items with the same text and handler are built, one for the
                ' dropdown and one for the Open submenu. open_select reads the clicked item's
                ' text, so both items open the same family.
                Dim mnuItemddFamily As New Telerik.WinControls.UI.RadMenuItem
                mnuItemddFamily.Text = strDirectory  ' the directory name

                AddHandler mnuItemddFamily.Click, AddressOf open_select
                Me.rbddfamily.Items.Add(mnuItemddFamily)

                mnuItemddFamily = New Telerik.WinControls.UI.RadMenuItem
                mnuItemddFamily.Text = strDirectory  ' the directory name
                AddHandler mnuItemddFamily.Click, AddressOf open_select
                Me.mnuOpen.Items.Add(mnuItemddFamily)

            Next

            ' This test uses whatever glbfamily held before this method runs (langSettings sets it
            ' from the settings). If that folder is gone, the stored family is reset to demodata
            ' before it is read back on the next line.
            If (Not System.IO.Directory.Exists(Globals.glbfamily)) Then
                BusinessRules.EditConfig(Globals.WFConfigPath & "\appsettings.config", "family", Globals.WFFamilyPath & "demodata")
            End If
            Globals.glbfamily = appSettings.f("family")
            ' The family name is the last folder segment, for example "C:\Fam\Smith" gives
            ' "Smith". The database must then be "C:\Fam\Smith\Smith" plus Extension, or the check
            ' below falls back to demodata.
            Globals.familyname = New System.IO.DirectoryInfo(Globals.glbfamily).Name.ToString()
            If Not System.IO.File.Exists(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension) Then
                ' The settings, glbfamily and familyname are all reset together, so the three
                ' values always name the same folder after a fallback.
                MessageBox.Show("Family path: " & Globals.glbfamily & " exist." & vbCrLf & "But the database file: " & Globals.familyname & ".ge7 does not exist.")
                BusinessRules.EditConfig(Globals.WFConfigPath & "\appsettings.config", "family", Globals.WFFamilyPath & "demodata")
                Globals.glbfamily = Globals.WFFamilyPath & "demodata"
                Globals.familyname = "demodata"
            End If


            ' The dropdown shows the family actually opened, which may be demodata after a
            ' fallback rather than the configured one.
            Me.rbddfamily.Text = Globals.familyname

            ' Here the upgrade check runs before the old links are dropped and the six tables are
            ' relinked. ChangeFamily runs it after relinking.
            Call BusinessRules.DbUpgradeCheck()
            Call BusinessRules.DisconnectLinkTables()
            ' Each call passes the same database path with one table name. The six names are the
            ' tables the rest of the program expects to be linked for the current family.
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_events")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_dateformat")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_Backup")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_Report")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_ReportType")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tmpPersonalData")

            'Folder for multimedia files according to family name
            If Not System.IO.Directory.Exists(Globals.glbfamily & "\files") Then
                System.IO.Directory.CreateDirectory(Globals.glbfamily & "\files")
            End If

            ' The files, images and multimedia subfolders are created only when missing, so
            ' opening an existing family leaves their contents alone.
            If Not System.IO.Directory.Exists(Globals.glbfamily & "\images") Then
                System.IO.Directory.CreateDirectory(Globals.glbfamily & "\images")
            End If

            If Not System.IO.Directory.Exists(Globals.glbfamily & "\multimedia") Then
                System.IO.Directory.CreateDirectory(Globals.glbfamily & "\multimedia")
            End If
        Catch ex As Exception
            ' Because the whole body shares this handler, a failure partway, such as in a file
            ' copy, leaves later steps like table linking and folder creation undone.
            ErrorLog.Log(ex)
        End Try
    End Function

    ''' <summary>
    ''' Reports True when an HTTP request to a fixed address, carrying the product version as a
    ''' query value, returns any response. Any exception, including a failed lookup, timeout or
    ''' error status, gives False.
    ''' </summary>
    Function IsConnectionAvailable() As Boolean
        Dim webClient As System.Uri = New System.Uri("http://www.vendor.example/?v=" & Application.ProductVersion)
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(webClient)
        Dim resp As System.Net.WebResponse

        ' DoEvents lets the window process pending messages before and around GetResponse, which
        ' blocks the UI thread until the server answers or the request fails.
        Application.DoEvents()
        Application.DoEvents()

        Try
            Application.DoEvents()
            resp = req.GetResponse()
            Application.DoEvents()
            ' The response is closed at once because only its arrival matters. Its content is
            ' never read.
            resp.Close()
            req = Nothing
            Return True
        Catch ex As Exception
            req = Nothing
            Return False
        End Try
    End Function
    Private Sub mnuCloseApp_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Closing the main window asks once (frmMain_Closing); Yes releases the database
        ' connection and ends the app.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Resets the current record ID, the partner ID and every "add relation" flag, so the next form
    ''' opened starts with no pending relation. HUSWIFEid is what mnuIndRecord_Activate passes on as
    ''' HusbWifeId.
    ''' </summary>
    Public Sub ClearAddRelationeFamily()
        _IndividualRecordID = 0
        HUSWIFEid = 0
        AddPartner = False
        AddFather = False
        AddMother = False
        AddChildren = False
        AddFatherfather = False
        AddFathermother = False
        AddMothersFather = False
        AddMothersmothers = False
    End Sub

    ''' <summary>
    ''' Opens the family records module for the current individual. The form is built with the ID of
    ''' the individual to show and an empty second argument.
    ''' </summary>
    Public Sub mnuFamilyRecord_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFamily.Click
        If Not frmFamilies Is Nothing Then
            Exit Sub
        End If
        ' When isRecordChange reports True, nothing is closed or opened, so the current module
        ' window stays as it is.
        If isRecordChange() = True Then Exit Sub
        ' hasInstance runs before the new form is created, so every other module window is
        ' disposed first and its field is Nothing by the time the checks below run.
        hasInstance()

        'Get the screen focus in Individual Forms.
        If Not frmIndividualRec Is Nothing Then
            frmFamilies = New frmFamilies(frmIndividualRec._IndividualRecordID, "")
        Else
            frmFamilies = New frmFamilies(_IndividualRecordID, "")
        End If

        ' The back-reference lets the module form reach this main form. showWinForm receives True
        ' for both flags here, as with the other module windows.
        frmFamilies.frmMain = Me
        showWinForm(Me, frmFamilies, True, True)
    End Sub

    ''' <summary>
    ''' Both the menu entry and the ribbon button open the individual records module through this
    ''' one handler and its single-instance guard.
    ''' </summary>
    Public Sub mnuIndRecord_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIndividualRecords.Click, rbindividual.Click
        If Not frmIndividualRec Is Nothing Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        ' The form gets the main form's _IndividualRecordID as its record to show, plus the stored
        ' partner ID through HusbWifeId, so relation state set earlier carries into the new
        ' window.
        frmIndividualRec = New frmIndividualRec(0, _IndividualRecordID, 0)
        frmIndividualRec.HusbWifeId = HUSWIFEid
        frmIndividualRec.frmMain = Me
        showWinForm(Me, frmIndividualRec, True, True)
    End Sub

    ''' <summary>
    ''' Three menu entries share this handler (Tools>Design through mnuTreeDesign_Activate).
    ''' </summary>
    Private Sub mnuFamilyTree_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFamilyTree3.Click, rbfamilytree.Click
        ' The guard passes on later clicks only because the field is set back to Nothing at the
        ' end of this method.
        If Not frmFamilyTree Is Nothing Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        frmFamilyTree = New frmFamilyTree()
        frmFamilyTree.frmMain = Me
        Me.Cursor = Cursors.WaitCursor
        ' The tree form is never shown here. BuildTree does the work while the wait cursor is on,
        ' then the form is disposed and the field cleared.
        frmFamilyTree.BuildTree()
        If Not frmFamilyTree Is Nothing Then
            frmFamilyTree.Dispose()
            frmFamilyTree = Nothing
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Follows the same single-instance, record-check and hasInstance order as the other module
    ''' handlers.
    ''' </summary>
    Private Sub mnuStatistics_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuStatistics2.Click
        If Not frmStatistics Is Nothing Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        frmStatistics = New frmStatistics()
        frmStatistics.frmMain = Me
        showWinForm(Me, frmStatistics, True, True)
    End Sub

    ''' <summary>
    ''' Family menu items have no Tag. The directory name is recovered from the clicked item's Text
    ''' through late binding on sender, and the records are rebuilt only after the family has been
    ''' switched.
    ''' </summary>
    Private Sub open_select(ByVal sender As Object, ByVal e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        ChangeFamily(sender.text.ToString)
        main.createIndividualRecord()
        main.loadIndividualRecord()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Switches the active family to a folder under WFFamilyPath. It updates the stored setting and
    ''' the globals, closes open modules and relinks the tables. If the folder lacks its matching
    ''' database file, it falls back to demodata.
    ''' </summary>
    Private Sub ChangeFamily(ByVal newFamily As String)
        Try
            ' The current connection is released first so the old family's database is not held
            ' open while the new one is linked.
            OleDbProvider.disposeConnection()
            ' The setting is written before the file check, so a missing database causes a second
            ' write that sets it back to demodata.
            BusinessRules.EditConfig(Globals.WFConfigPath & "\appsettings.config", "family", Globals.WFFamilyPath & newFamily)
            Globals.glbfamily = Globals.WFFamilyPath & newFamily
            Globals.familyname = New System.IO.DirectoryInfo(Globals.glbfamily).Name.ToString()

            If Not System.IO.File.Exists(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension) Then
                MessageBox.Show("Family does not exist." & vbCrLf & "Check that: " & Globals.glbfamily & " contains: " & Globals.familyname & Globals.Extension)
                BusinessRules.EditConfig(Globals.WFConfigPath & "\appsettings.config", "family", Globals.WFFamilyPath & "demodata")
                Globals.glbfamily = Globals.WFFamilyPath & "demodata"
                Globals.familyname = "demodata"
            End If

            Me.rbddfamily.Text = Globals.familyname

            ' boInstance becomes True once any module has opened through hasInstance, so module
            ' windows are closed here only if one was opened at some point.
            If boInstance = True Then hasInstance()
            Call BusinessRules.DisconnectLinkTables()
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_events")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_dateformat")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_Backup")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_Report")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tbl_ReportType")
            Call BusinessRules.NewFamily(Globals.glbfamily & "\" & Globals.familyname & Globals.Extension, "tmpPersonalData")

            ' Here the upgrade check runs after the six tables are linked. Families runs it
            ' before.
            Call BusinessRules.DbUpgradeCheck()

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to btnWebPages_Activate, so the menu entry and the button share one implementation
    ''' and its guards.
    ''' </summary>
    Private Sub mnuWebPages_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWebPages3.Click
        btnWebPages_Activate(sender, e)
    End Sub

    ''' <summary>
    ''' Shared by the menu entry and the ribbon button, with the same guard, record check and
    ''' hasInstance sequence.
    ''' </summary>
    Private Sub mnuDBInfo_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabase2.Click, rbdatabase.Click
        If Not frmDatabase Is Nothing Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        frmDatabase = New frmDatabase()
        frmDatabase.frmMain = Me
        ' isCurrentInstance decides between showing the newly built form and activating it
        ' instead.
        If Not isCurrentInstance(frmDatabase) Then
            showWinForm(Me, frmDatabase, True, True)
        Else
            frmDatabase.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Tool windows like this one skip the single-instance and record-change checks and pass False
    ''' as showWinForm's first flag, so they open beside the current module.
    ''' </summary>
    Private Sub mnuValidation_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuValidationRules.Click
        showWinForm(Me, New frmValidation(), False, True)
    End Sub

    Private Sub mnuCompare_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCompare2.Click
        If Not frmCompare Is Nothing Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        frmCompare = New frmCompare()
        frmCompare.frmMain = Me
        showWinForm(Me, frmCompare, True, True)
    End Sub

    Private Sub mnuCommonAncestor_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCommonAncestors.Click
        ' A closed window is disposed but still referenced here, so it is opened anew.
        If Not frmCommonAncestor Is Nothing AndAlso Not frmCommonAncestor.IsDisposed Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        frmCommonAncestor = New frmCommonAncestor()
        showWinForm(Me, frmCommonAncestor, True, True)
    End Sub

    Private Sub mnuConvertDate_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConvertDate2.Click
        showWinForm(Me, New frmConvertDate(), False, True)
    End Sub

    Private Sub mnuCalendar_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCalendar2.Click
        showWinForm(Me, New frmCalendar(), False, True)
    End Sub

    ''' <summary>
    ''' No Handles clause. Anything wired to it gets the reports module through mnuReports_Activate
    ''' and that method's guard.
    ''' </summary>
    Private Sub mnuPrintOutDesign_Activate(ByVal sender As Object, ByVal e As System.EventArgs)
        mnuReports_Activate(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the given-name and surname swap module in the same single-instance way as the other
    ''' module windows.
    ''' </summary>
    Private Sub mnuSwapFLName_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSwap.Click
        If Not frmSwapFLName Is Nothing Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        frmSwapFLName = New frmSwapFLName
        frmSwapFLName.frmMain = Me
        showWinForm(Me, frmSwapFLName, True, True)
    End Sub

    Private Sub mnuOptions_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOptions2.Click
        showWinForm(Me, New frmOptions(), False, True)
    End Sub

    ''' <summary>
    ''' Only the ribbon button is wired here. mnuPrintOutDesign_Activate also forwards to this
    ''' method.
    ''' </summary>
    Private Sub mnuReports_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPrintouts.Click
        If Not frmReports Is Nothing Then
            Exit Sub
        End If
        If isRecordChange() = True Then Exit Sub
        hasInstance()
        frmReports = New frmReports()
        frmReports.frmMain = Me
        showWinForm(Me, frmReports, True, True)
    End Sub

    Private Sub mnuSoundsVideo_Activate(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' No existing-instance check and no hasInstance call. Each click builds a new search form, and
    ''' the field keeps only the newest one.
    ''' </summary>
    Private Sub mnuSearch_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSearch2.Click
        frmSearch = New frmSearch
        frmSearch.frmMain = Me
        showWinForm(Me, frmSearch, False, True)
    End Sub

    ''' <summary>
    ''' Loads the language and family from the settings, sets every caption through language.d,
    ''' caches message strings in the st fields, applies the left-pane setting and appends licence
    ''' status to the title. Any exception is logged, and the captions set before it stay in place.
    ''' </summary>
    Private Sub langSettings()
        Try
            Dim datWFExpirationDate As String
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")
            Globals.familyname = New System.IO.DirectoryInfo(Globals.glbfamily).Name.ToString()

            ' language.d is looked up with langType.app for on-screen labels and langType.err for
            ' message texts. The final False argument is passed the same way for every key.
            rlLanguageCaption.Text = language.d(Globals.lang, langType.app, "language", False)
            rlLanguageData.Text = Globals.lang
            rlDateformatCaption.Text = language.d(Globals.lang, langType.app, "date_format", False)

            ' The status bar shows the format string and today's date formatted with it. For
            ' example, a format of "dd.MM.yyyy" shows today as two-digit day, month and four-digit
            ' year.
            rlDateformatData.Text = appSettings.f("dateformat").ToString()
            rlDateformatDate.Text = DateTime.Now.ToString(appSettings.f("dateformat").ToString())

            rpinividuals.Caption = language.d(Globals.lang, langType.app, "individuals", False)
            rpfamily.Caption = language.d(Globals.lang, langType.app, "family", False)
            rpsearch.Caption = language.d(Globals.lang, langType.app, "search", False)
            rpfamilytree.Caption = language.d(Globals.lang, langType.app, "family_tree", False)
            rpwebsites.Caption = language.d(Globals.lang, langType.app, "web_pages", False)
            rpprintouts.Caption = language.d(Globals.lang, langType.app, "printouts", False)
            rpstatistics.Caption = language.d(Globals.lang, langType.app, "statistics", False)
            rpimportexport.Caption = language.d(Globals.lang, langType.app, "import_export_gedcom", False)
            rpdatabase.Caption = language.d(Globals.lang, langType.app, "database", False)
            rpoptions.Caption = language.d(Globals.lang, langType.app, "options", False)

            ' Menu FILE
            mnuFile.Text = language.d(Globals.lang, langType.app, "file", False)
            mnuNew.Text = language.d(Globals.lang, langType.app, "new", False)
            mnuOpen.Text = language.d(Globals.lang, langType.app, "open", False)
            mnuOpenDB2.Text = language.d(Globals.lang, langType.app, "open_db", False)
            mnuSaveAs2.Text = language.d(Globals.lang, langType.app, "save_as_db", False)
            mnuGedcom.Text = language.d(Globals.lang, langType.app, "import_export_gedcom", False)
            mnuDatabase2.Text = language.d(Globals.lang, langType.app, "database", False)
            mnuClose2.Text = language.d(Globals.lang, langType.app, "close_current_window", False)
            mnuExit.Text = language.d(Globals.lang, langType.app, "exit_application", False)

            ' DATA
            mnuData2.Text = language.d(Globals.lang, langType.app, "data", False)
            mnuIndividualRecords.Text = language.d(Globals.lang, langType.app, "individual_records", False) & "..."
            mnuFamily.Text = language.d(Globals.lang, langType.app, "family_records", False) & "..."
            mnuMasterSouce.Text = language.d(Globals.lang, langType.app, "master_source_definition", False)

            mnuAddress2.Text = language.d(Globals.lang, langType.app, "addresses", False)
            mnuPlaces2.Text = language.d(Globals.lang, langType.app, "place", False)
            mnuCompare2.Text = language.d(Globals.lang, langType.app, "compare", False)
            mnuCommonAncestors.Text = language.d(Globals.lang, langType.app, "common_ancestor", False)

            'TOOL
            mnuTools2.Text = language.d(Globals.lang, langType.app, "tools", False)
            mnuConvertDate2.Text = language.d(Globals.lang, langType.app, "convert_date_format", False) & "..."
            mnuCalendar2.Text = language.d(Globals.lang, langType.app, "calendar", False)
            mnuSwap.Text = language.d(Globals.lang, langType.app, "swap_givenname_surname", False)
            mnuDesign2.Text = language.d(Globals.lang, langType.app, "design", False)
            mnuFamilyTree2.Text = language.d(Globals.lang, langType.app, "family_tree", False)
            mnuWebPages2.Text = language.d(Globals.lang, langType.app, "web_pages", False)
            mnuValidationRules.Text = language.d(Globals.lang, langType.app, "validation_rules", False) & "..."
            mnuImportLogs2.Text = language.d(Globals.lang, langType.app, "import_logs", False) & "..."
            mnuOptions2.Text = language.d(Globals.lang, langType.app, "options", False) & "..."

            'VIEW
            mnuView2.Text = language.d(Globals.lang, langType.app, "view", False)
            mnuFamilyTree3.Text = language.d(Globals.lang, langType.app, "family_tree", False)
            mnuStatistics2.Text = language.d(Globals.lang, langType.app, "statistics", False)
            mnuWebPages2.Text = language.d(Globals.lang, langType.app, "web_pages", False)
            mnuReports2.Text = language.d(Globals.lang, langType.app, "report", False)

            'HELP
            mnuHelp2.Text = language.d(Globals.lang, langType.app, "help", False)
            mnuHelpContent2.Text = language.d(Globals.lang, langType.app, "help_content", False)
            mnuPurchase2.Text = language.d(Globals.lang, langType.app, "purchase", False)
            mnuRegister2.Text = language.d(Globals.lang, langType.app, "register_winfamily", False)
            mnuUpdatefromLANTARA2.Text = language.d(Globals.lang, langType.app, "check_updates_from_lantara", False)
            mnuAboutWinFamily2.Text = language.d(Globals.lang, langType.app, "about_winfamily", False)

            rblabelfamily.Text = language.d(Globals.lang, langType.app, "family", False)
            mnuSearch2.Text = language.d(Globals.lang, langType.app, "search", False) & "..."
            MnuPrintouts.Text = language.d(Globals.lang, langType.app, "printouts", False)

            rbfamilytree.Text = language.d(Globals.lang, langType.app, "family_tree", False)
            rbwebpages.Text = language.d(Globals.lang, langType.app, "web_pages", False)

            mnuWebPages3.Text = language.d(Globals.lang, langType.app, "web_pages", False)

            mnuIndividualAttribute.Text = language.d(Globals.lang, langType.app, "attribute_definitions", False)
            mnuIndividualEvent.Text = language.d(Globals.lang, langType.app, "individual_event_definitions", False)
            mnuFamilyEvent.Text = language.d(Globals.lang, langType.app, "family_event_definitions", False)


            rlindividual1.Text = language.d(Globals.lang, langType.app, "individual_event_definitions", False)
            rlindividual2.Text = language.d(Globals.lang, langType.app, "attribute_definitions", False)
            rlindividual3.Text = language.d(Globals.lang, langType.app, "master_source_definition", False)

            rlfamily1.Text = language.d(Globals.lang, langType.app, "family_event_definitions", False)
            rlfamily3.Text = language.d(Globals.lang, langType.app, "master_source_definition", False)

            rbnew.Text = language.d(Globals.lang, langType.app, "new", False)
            rbdatabase.Text = language.d(Globals.lang, langType.app, "database", False)
            rbfamily.Text = language.d(Globals.lang, langType.app, "family_records", False)
            rbindividual.Text = language.d(Globals.lang, langType.app, "individual_records", False)
            rbfamilytree.Text = language.d(Globals.lang, langType.app, "family_tree", False)
            rbwebpages.Text = language.d(Globals.lang, langType.app, "web_pages", False)
            rbPrintouts.Text = language.d(Globals.lang, langType.app, "printouts", False)

            ' These st fields hold translated strings for prompts and messages shown elsewhere, so
            ' they must be set here before any of those messages are raised.
            stEnterFamilyName = language.d(Globals.lang, langType.app, "enter_family_name", False)
            stCreatingNewFamily = language.d(Globals.lang, langType.app, "creating_new_family", False)


            stNewFamily = language.d(Globals.lang, langType.err, "new_family", False)
            stNewFamilyCreated = language.d(Globals.lang, langType.err, "new_family_created", False)
            stSuccessfullySaved = language.d(Globals.lang, langType.err, "successfully_saved", False)
            stDatabaseSaveAs = language.d(Globals.lang, langType.err, "database_save_as", False)
            stExitApplication = language.d(Globals.lang, langType.err, "exit_application", False)
            stPleaseConnect = language.d(Globals.lang, langType.err, "please_connect", False)
            stHelpFile = language.d(Globals.lang, langType.err, "help_file", False)
            stCurrentRecord = language.d(Globals.lang, langType.err, "current_record", False)
            stExitCurrentModule = language.d(Globals.lang, langType.err, "exit_current_module", False)
            stImportLogs = language.d(Globals.lang, langType.err, "import_logs", False)
            stFileNotFound = language.d(Globals.lang, langType.err, "file_not_found", False)

            stGInvalidDateRange = language.d(Globals.lang, langType.err, "invalid_date_range", False)
            stGBetweenDate = language.d(Globals.lang, langType.err, "between_date", False)
            stGInformation = language.d(Globals.lang, langType.err, "information", False)
            stGError = language.d(Globals.lang, langType.err, "error", False)

            ' The title is captured before the registration or trial text is added below, so
            ' stAppName holds only the base title.
            stAppName = Text

            ' Date qualifier words are stored in upper case, so they match uppercase date text
            ' regardless of how the language table writes them.
            stABT = language.d(Globals.lang, langType.app, "abt", False).ToUpper
            stAFT = language.d(Globals.lang, langType.app, "aft", False).ToUpper
            stBEF = language.d(Globals.lang, langType.app, "bef", False).ToUpper
            stBET = language.d(Globals.lang, langType.app, "bet", False).ToUpper
            stAND = language.d(Globals.lang, langType.app, "and", False).ToUpper
            ' The stored leftpaneSettings value is compared with True to choose the pane state
            ' passed to ShowHideLeftPaneAction.
            If appSettings.f("leftpaneSettings") = True Then
                ShowHideLeftPaneAction(True)
            Else
                ShowHideLeftPaneAction(False)
            End If

            ' A verified registration adds the registered user name read from the registry.
            ' Otherwise the trial entries decide what the title shows.
            If keygen.VerifyRegistration() Then
                Text = Text & " " & language.d(Globals.lang, langType.app, "registered_to", False) & " " & BusinessRules.RegistryRead("", "username")
            Else
                ' Once the trial value is "Locked", the expired notice is shown without reading
                ' the start entry again.
                If BusinessRules.RegistryRead("", "trial") = "Locked" Then
                    Text = Text & " " & language.d(Globals.lang, langType.app, "trial_period_expired", False)
                Else
                    ' An empty or blank trialstart entry adds nothing to the title. A value that
                    ' Convert.ToDateTime cannot parse throws and lands in the Catch.
                    datWFExpirationDate = BusinessRules.RegistryRead("", "trialstart")
                    If Not Trim(datWFExpirationDate) = "" Then
                        ' DateDiff counts days from now to the stored date. For example, a date 30
                        ' days ahead gives 30, which is over 22, so the trial is locked. A date
                        ' already past also locks it, and the locked state is written to the
                        ' registry so later starts take the branch above.
                        If DateDiff(DateInterval.Day, DateTime.Now, Convert.ToDateTime(datWFExpirationDate)) > 22 OrElse DateTime.Compare(DateTime.Now, Convert.ToDateTime(datWFExpirationDate)) > 0 Then
                            BusinessRules.RegistryWrite("", "trial", "Locked")
                            Text = Text & " " & language.d(Globals.lang, langType.app, "trial_period_expired", False)
                        Else
                            ' Days left uses the same DateDiff. A stored date 10 days ahead
                            ' appends ": 10" after the remaining-period text.
                            Dim shtDaysTrial As Short = DateDiff(DateInterval.Day, DateTime.Now, Convert.ToDateTime(datWFExpirationDate))
                            Text = Text & " " & language.d(Globals.lang, langType.app, "trial_period_remaining", False) & ": " & shtDaysTrial
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as a bad date string, is logged and the title keeps whatever text
            ' had been added before it.
            ErrorLog.Log(ex)
        Finally
        End Try
    End Sub

#End Region
End Class

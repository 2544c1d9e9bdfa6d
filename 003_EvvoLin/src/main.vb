Imports Microsoft.Win32
Imports WFTools
Imports SteepValley.Utilities
Imports System.IO


Module main

    ''' <summary>
    ''' Guards the one-time setup block in Main; it becomes True only after that block completes, so
    ''' an exception partway through leaves it False.
    ''' </summary>
    Dim initalizedone As Boolean = False

    ''' <summary>
    ''' Shows the splash, resolves the store, config and family folders (registry first, then
    ''' defaults, saving what it picks), loads date format, language and family settings, and, when
    ''' registration fails, prepares demo data and the trial state. It then builds the empty
    ''' individual table and runs the main form. Any exception escaping setup is logged by the outer
    ''' Catch, and Main returns without showing a main window.
    ''' </summary>
    Public Sub Main()
        Try

            Application.EnableVisualStyles()

            SplashFrm = New frmSplash
            SplashFrm.Label1.Text = "Starting..."
            SplashFrm.Show()
            ' DoEvents lets the splash paint before the slow setup below blocks the UI thread.
            Application.DoEvents()

            If Not initalizedone = True Then

                WFAppPath = Application.StartupPath

                'check registry for store path:
                Try
                    ' When no store path is saved, the per-user subkey is created; a registry
                    ' error is logged, and startup continues with the default store path chosen
                    ' below.
                    WFStorePath = RegistryRead("", "Store")
                    If WFStorePath = "" Then
                        Dim xkey As RegistryKey
                        xkey = Registry.CurrentUser
                        xkey.CreateSubKey("SOFTWARE\RalnoRia\2009")
                    End If
                Catch ex As Exception
                    ErrorLog.Log(ex)
                End Try
                'if store not set in registry, set

                If WFStorePath = "" Then
                    ' The default store sits under the user's local application data folder; the
                    ' logs subfolder is created only together with a new store folder, and the
                    ' chosen path is saved so the next start reads it back.
                    WFStorePath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\RalnoRia\2009"
                    'check folders exist:
                    If Directory.Exists(WFStorePath) = False Then
                        Directory.CreateDirectory(WFStorePath)
                        Directory.CreateDirectory(WFStorePath & "\logs")
                    End If
                    RegistryWrite("", "Store", WFStorePath)
                End If

                WFConfigPath = WFStorePath & "\config"
                Dim xWFStorePath As String = WFStorePath

                'copy config file
                If Directory.Exists(WFConfigPath) = False Then
                    ErrorLog.LogDebug("copy config files to " & WFConfigPath)
                    Directory.CreateDirectory(WFConfigPath)
                    Dim dir As DirectoryInfo
                    dir = New DirectoryInfo(WFAppPath & "\configdef")

                    ' Get each file
                    Dim files As FileInfo() = dir.GetFiles("*")
                    Dim fileSet As FileInfo
                    For Each fileSet In files
                        fileSet.CopyTo(WFConfigPath & "\" & fileSet.Name)
                    Next fileSet
                End If

                'UpgradeFrom205
                If RegistryRead("", "NewInstall") <> "false" Then
                    glbfamily = WFFamilyPath & "demodata"
                    familyname = "demodata"
                    Dim upg As New WFTools.UpgWF
                    upg.exeupdate()
                    RegistryWrite("", "NewInstall", "false")
                End If


                'grab familypath from registry
                WFFamilyPath = RegistryRead("", "familypath")
                If WFFamilyPath = "" Then
                    Dim rkey As RegistryKey
                    rkey = Registry.LocalMachine
                    Try
                        ' If the machine key is absent, OpenSubKey returns Nothing and GetValue
                        ' throws; this is caught and only logged, leaving the path empty for the
                        ' folder search below.
                        WFFamilyPath = rkey.OpenSubKey("SOFTWARE\RalnoRia\2009").GetValue("familypath")
                        ErrorLog.LogDebug("get path from localmachine: " & WFFamilyPath)
                    Catch ex As Exception
                        ErrorLog.LogDebug("LocalMachine does not contain a familypath")
                    End Try
                End If
                'if still not exists:

                If WFFamilyPath = "" Then
                    'if already there is a set famility check if it exists
                    If Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\RalnoRia\family") Then
                        ' These paths end with a backslash because file and folder names are
                        ' appended directly, as in WFFamilyPath & "winconfig.ge7".
                        WFFamilyPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\RalnoRia\family\"
                    ElseIf Directory.Exists(WFAppPath & "\family") Then
                        WFFamilyPath = WFAppPath & "\family\"
                    ElseIf Directory.Exists("c:\Users\Public\RalnoRia\family") Then
                        WFFamilyPath = "c:\Users\Public\RalnoRia\family\"
                    Else
                        WFFamilyPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\RalnoRia\family\"
                    End If
                    'finally settle on a path and write to registry
                    RegistryWrite("", "familypath", WFFamilyPath)
                End If

                ' And does not short-circuit, so both tests run; with an empty path no folder is
                ' created.
                If Directory.Exists(WFFamilyPath) = False And WFFamilyPath <> "" Then
                    Directory.CreateDirectory(WFFamilyPath)
                End If

                ' Seeds the family folder with the shipped winconfig.ge7 only if none is there,
                ' leaving an existing copy untouched.
                If Not File.Exists(WFFamilyPath & "winconfig.ge7") Then
                    File.Copy(WFAppPath & "\winconfig.ge7", WFFamilyPath & "winconfig.ge7")
                End If

                ErrorLog.LogDebug("WfAppPath: " & WFAppPath & Environment.NewLine & "WFFamilyPath:  " & WFFamilyPath & Environment.NewLine & "WfConfigPath:  " & WFConfigPath & Environment.NewLine & "WFStorePath:   " & WFStorePath & Environment.NewLine)

                ' If reading the dateformat setting throws, for example ToString on a missing
                ' value, the fallback pattern is used and written to the registry.
                Try
                    _DateFormat = appSettings.f("dateformat").ToString
                Catch ex As Exception
                    _DateFormat = "dd MMM yyyy"
                    RegistryWrite("", "dateformat", _DateFormat)
                End Try

                'get language
                lang = appSettings.f("language")

                ' An empty language falls back to english and is saved.
                If lang = "" Then
                    lang = "english"
                    RegistryWrite("", "language", lang)
                End If

                'get glbfamily 
                glbfamily = appSettings.f("family")
                ' familyname is the last folder segment of the family path; for example a family
                ' path ending in \family\demodata gives demodata.
                familyname = New DirectoryInfo(glbfamily).Name

                ' Both tables must load before any language lookup such as the trial messages
                ' below; a missing language file makes ReadXml throw, which ends startup through
                ' the outer Catch.
                CreateLanguageTable("app")
                CreateLanguageTable("err")

                ' When registration verification fails, the demo family is prepared, the first-run
                ' options are shown if needed, and the trial state is checked; a verified
                ' registration skips all of this.
                If Not keygen.VerifyRegistration Then
                    ErrorLog.LogDebug("key failed")
                    Try

                        ' demodata.ge7 is copied to the family root only if absent there; the copy
                        ' inside the demodata subfolder, with its images, multimedia and files
                        ' folders, is made, with overwrite, only when that copy is missing.
                        If Not File.Exists(WFFamilyPath & "demodata.ge7") Then
                            File.Copy(WFAppPath & "\demodata.ge7", WFFamilyPath & "demodata.ge7")
                        End If
                        If Not File.Exists(WFFamilyPath & "demodata\demodata.ge7") Then

                            ErrorLog.LogDebug("missing demodata: " & WFFamilyPath & "demodata\demodata.ge7")

                            If Not Directory.Exists(WFFamilyPath & "demodata") Then
                                Directory.CreateDirectory(WFFamilyPath & "demodata")
                                Directory.CreateDirectory(WFFamilyPath & "demodata\images")
                                Directory.CreateDirectory(WFFamilyPath & "demodata\multimedia")
                                Directory.CreateDirectory(WFFamilyPath & "demodata\files")

                            End If
                            File.Copy(WFAppPath & "\demodata.ge7", WFFamilyPath & "demodata\demodata.ge7", True)

                            'load demodata on startup
                            EditConfig(WFConfigPath & "\appsettings.config", "family", WFFamilyPath & "demodata")

                            glbfamily = WFFamilyPath & "demodata"
                            familyname = "demodata"

                            ' Existing table links are dropped before the six named tables are
                            ' linked to the demo database, and the demo family becomes the current
                            ' family.
                            DisconnectLinkTables()
                            NewFamily(WFFamilyPath & "demodata\demodata.ge7", "tbl_Events")
                            NewFamily(WFFamilyPath & "demodata\demodata.ge7", "tbl_DateFormat")
                            NewFamily(WFFamilyPath & "demodata\demodata.ge7", "tbl_Backup")
                            NewFamily(WFFamilyPath & "demodata\demodata.ge7", "tbl_Report")
                            NewFamily(WFFamilyPath & "demodata\demodata.ge7", "tbl_ReportType")
                            NewFamily(WFFamilyPath & "demodata\demodata.ge7", "tmpPersonalData")
                            EditConfig(WFConfigPath & "\appsettings.config", "family", WFFamilyPath & "demodata")
                        End If
                    Catch ex As Exception
                        ' Any failure while preparing demo data is logged and startup continues.
                        ErrorLog.LogString("copy demodata" & ex.ToString)
                    End Try

                    'if not configured show options
                    If RegistryRead("", "configured") <> "True" Then
                        ErrorLog.LogString("configure check demodata")
                        Dim linkOk As Boolean = True
                        Try

                            ' A bare demodata family name is expanded to its full path; if the
                            ' demo database file is missing, a message is shown and Main returns
                            ' before the main form runs.
                            If glbfamily = "demodata" Then
                                If File.Exists(WFFamilyPath & "demodata\demodata.ge7") = True Then
                                    glbfamily = WFFamilyPath & "demodata"
                                    EditConfig(WFConfigPath & "\appsettings.config", "family", WFFamilyPath & "demodata")
                                    ErrorLog.LogDebug("glbfamily er demo, satt til full sti")
                                Else
                                    ErrorLog.LogDebug("glbfamily er demo, men vi fant ikke demodata!")
                                    MessageBox.Show("no demodata aviable something is wrong and RalnoRia will exit. Contact support")
                                    Application.Exit()
                                    Exit Sub
                                End If
                            End If
                            ErrorLog.LogDebug("not configured: " & glbfamily & " - " & familyname)
                            DisconnectLinkTables()
                            ' The database path is the family folder, then name\name plus
                            ' Extension; for familyname smith it is WFFamilyPath & "smith\smith" &
                            ' Extension.
                            NewFamily(WFFamilyPath & familyname & "\" & familyname & Extension, "tbl_events")
                            NewFamily(WFFamilyPath & familyname & "\" & familyname & Extension, "tbl_dateformat")
                            NewFamily(WFFamilyPath & familyname & "\" & familyname & Extension, "tbl_Backup")
                            NewFamily(WFFamilyPath & familyname & "\" & familyname & Extension, "tbl_Report")
                            NewFamily(WFFamilyPath & familyname & "\" & familyname & Extension, "tbl_ReportType")
                            NewFamily(WFFamilyPath & familyname & "\" & familyname & Extension, "tmpPersonalData")
                            ErrorLog.LogDebug("config done")
                        Catch ex As Exception
                            ErrorLog.Log(ex)
                            linkOk = False
                        End Try

                        ' The splash is hidden while the modal options dialog is open, and the
                        ' dialog opens on its second tab (index 1).
                        SplashFrm.Hide()
                        Dim optionsForm As New frmOptions

                        optionsForm.tabOption.SelectedIndex = 1
                        optionsForm.ShowDialog()
                        SplashFrm.Show()

                        If linkOk Then
                            RegistryWrite("", "configured", "True")
                        End If
                    End If

                    ' A saved Locked value sets the exceeded flag straight away; otherwise a
                    ' binary value under the machine-wide Licenses key is decrypted to a start
                    ' date string. A missing key, a value that is not binary, or a start outside
                    ' the allowed window sets the flag too.
                    Dim Trial As String = RegistryRead("", "trial")

                    If Trial = "Locked" Then
                        Dim message = language.d(lang, langType.err, "application_exceeds", False)
                        MsgBox(message, MsgBoxStyle.Information)
                        boExceedTrial = True
                    Else

                        'if trial exists in registry
                        Dim rkey As RegistryKey
                        rkey = Registry.LocalMachine ' HKEY_LOCAL_MACHINE
                        Dim rSubKey As RegistryKey = rkey.OpenSubKey("SOFTWARE\Licenses", False)
                        Dim bValue As Byte()
                        If Not rSubKey Is Nothing Then
                            If rSubKey.GetValueKind("{7262352C-D68A-4cfa-B198-87C1FF7205B8}") = RegistryValueKind.Binary Then
                                bValue = CType(rSubKey.GetValue("{7262352C-D68A-4cfa-B198-87C1FF7205B8}"), Byte())
                                Dim st As New WFTools.SystemTools
                                ' The decrypted start string is copied to the per-user registry
                                ' before it is checked.
                                Dim trialstart As String = st.Decrypt(bValue, key, iv)
                                RegistryWrite("", "trialstart", trialstart)

                                ' DateDiff counts days from now to the start: a start 30 days
                                ' ahead gives 30 > 22 and fails, any start earlier than now fails
                                ' the second test, and a start 10 days ahead passes both.
                                If (DateDiff(DateInterval.Day, Date.Now, DateTime.Parse(trialstart)) > 22) OrElse (Date.Now > Date.Parse(trialstart)) Then
                                    Dim message = language.d(lang, langType.err, "application_exceeds", False)
                                    MsgBox(message, MsgBoxStyle.Information)
                                    boExceedTrial = True
                                End If
                            Else
                                'If Not a WimFamily license
                                Dim message = language.d(lang, langType.err, "application_exceeds", False)
                                MsgBox(message, MsgBoxStyle.Information)
                                boExceedTrial = True
                            End If
                        Else
                            'no license found
                            Dim message = language.d(lang, langType.err, "application_exceeds", False)
                            MsgBox(message, MsgBoxStyle.Information)
                            boExceedTrial = True
                        End If
                    End If

                    ' Once Locked is saved, later starts take the first branch above and skip the
                    ' licence lookup.
                    If boExceedTrial Then
                        RegistryWrite("", "trial", "Locked")
                    End If

                End If
                initalizedone = True
            End If

            ' Rebuilds the empty individual schema on every run of Main, whether or not setup ran.
            createIndividualRecord()

            ErrorLog.LogDebug("App started")
            Dim frmM1 As New frmMain
            ' Application.Run blocks until the main form closes; Main then returns and the process
            ' ends.
            Application.Run(frmM1)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Module-level state shared by the forms: change flag, the individual list, and search
    ''' settings that default to given name and surname across all persons, with ID search off.
    ''' </summary>
    Public _isChange As Boolean = False
    Public _dtIndividualRecord As DataTable
    Public _SearchFor As Int16 = 0
    Public _SearchString As String = String.Empty
    Public _SearchOption As SearchOption = SearchOption.AllPerson
    Public stABT As String
    Public stAFT As String
    Public stBEF As String
    Public stBET As String
    Public stAND As String
    Public _SearchID As Boolean = False
    Public _SearchGivenName As Boolean = True
    Public _SearchSurName As Boolean = True

    ''' <summary>
    ''' Language datasets are replaced wholesale by CreateLanguageTable; dsLangAppEng keeps the
    ''' English app strings alongside those of the selected language.
    ''' </summary>
    Public dsLangApp As New DataSet
    Public dsLangErr As New DataSet
    Public dsLangAppEng As New DataSet

    Public stGInvalidDateRange, stGBetweenDate, stGInformation, stGError As String

    ''' <summary>
    ''' Set by the trial check in Main, which then saves Locked when it is True.
    ''' </summary>
    Public boExceedTrial As Boolean = False

    Public _dtAncestor As DataTable = Nothing
    Public _dtIndividualDetails As DataTable = Nothing
    Public _dtXTable As DataTable = Nothing
    Public _dtPages As DataTable = Nothing : Public _ColumnLevel As DataTable = Nothing
    Public _DateFormat As String = ""

    Public SplashFrm As frmSplash

    ' Placeholder values: supply the real 24-byte key and 8-byte IV.
    Private key As Byte() = {0, 0, 0, 0, 0, _
                            0, 0, 0, 0, _
                            0, 0, 0, 0, 0, _
                            0, 0, 0, 0, 0, _
                            0, 0, 0, 0, 0}

    ''' <summary>
    ''' This IV and the key above are passed to SystemTools.Decrypt only in Main's trial check.
    ''' </summary>
    Private iv As Byte() = {0, 0, 0, 0, 0, 0, 0, 0}

    ''' <summary>
    ''' Loads one category of language strings: "app" loads the English file as a baseline plus the
    ''' selected language's file, and any other category loads only the selected language's file
    ''' into dsLangErr. Files follow language\&lt;lang&gt;\&lt;lang&gt;_&lt;category&gt;.xml under
    ''' the application folder, so err with french reads language\french\french_err.xml. lang is
    ''' reread from settings on each call.
    ''' </summary>
    Public Sub CreateLanguageTable(ByVal sCategory As String)
        lang = appSettings.f("language")
        Dim langfile As String
        Dim dsLang = New DataSet
        If sCategory = "app" Then
            langfile = WFAppPath & "\language\english\english_" & sCategory & ".xml"
            dsLang.ReadXml(langfile)
            dsLangAppEng = dsLang
            dsLang = New DataSet
            langfile = WFAppPath & "\language\" & lang & "\" & lang & "_" & sCategory & ".xml"
            dsLang.ReadXml(langfile)
            dsLangApp = dsLang
        Else
            langfile = WFAppPath & "\language\" & lang & "\" & lang & "_" & sCategory & ".xml"
            dsLang.ReadXml(langfile)
            dsLangErr = dsLang
        End If

        ' dsLang now refers to the same DataSet just stored in a public field, so Dispose acts on
        ' that shared object; setting the local to Nothing leaves the field's reference in place.
        dsLang.dispose()
        dsLang = Nothing
    End Sub


    ''' <summary>
    ''' Builds an empty eight-column schema so forms have a table before any data loads;
    ''' loadIndividualRecord replaces this table rather than filling it.
    ''' </summary>
    Public Sub createIndividualRecord()
        _dtIndividualRecord = New DataTable("IndividualRecord")
        With _dtIndividualRecord
            .Columns.Add("IndividualRecordID", GetType(Integer))
            .Columns.Add("PersonalNameID", GetType(Integer))
            .Columns.Add("GivenName", GetType(String))
            .Columns.Add("Surname", GetType(String))
            .Columns.Add("isConnected", GetType(Boolean))
            .Columns.Add("Sex", GetType(String))
            .Columns.Add("BirthDate", GetType(String))
            .Columns.Add("DeathDate", GetType(String))
        End With
    End Sub

    Public Sub loadIndividualRecord()
        Dim ds As New DataSet
        ' The arguments are passed as they are; the first table of the result becomes the shared
        ' list, and it stays referenced by the field after the DataSet is disposed below.
        ds = businessDB.tblIndividualRecords.Individual_Sel(0, "", "", "", True)
        _dtIndividualRecord = ds.Tables(0)

        ds.Dispose()
        ds = Nothing
    End Sub

    Private Sub startUp()

    End Sub

End Module

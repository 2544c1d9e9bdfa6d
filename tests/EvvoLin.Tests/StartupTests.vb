Imports Xunit

''' <summary>
''' Start-up jobs: the first start and, behind the licence check, the main window's. The window loading the
''' family and listing its people is MainWindowTests.MainWindowOpensOnTheFamilyAndListsItsPeople.
''' </summary>
Public Class StartupTests

    ''' <summary>
    ''' The first start, as the README starts the program, in a home of its own: the store
    ''' and its config are made from configdef, winconfig.ge7 and the demo family are copied in,
    ''' the family setting names the demo family, and before the first-run Options dialog the
    ''' demo family's shared tables are linked again (under the names the first-run relink gives).
    ''' The program is stopped there, before the trial check.
    ''' </summary>
    <Fact>
    Public Sub FirstStartSetsUpTheStoreAndTheDemoFamily()
        Dim home As String = IO.Path.Combine(IO.Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        Dim family As String = IO.Path.Combine(home, "RalnoRia", "family")
        Dim demo As String = IO.Path.Combine(family, "demodata", "demodata.ge7")
        Dim start As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvvoLin.exe") & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = home
        Dim links As String = ""
        Using program As Process = Process.Start(start)
            Try
                For waited As Integer = 1 To 300
                    If IO.File.Exists(demo) Then links = Query(demo, "SELECT Name FROM MSysLinks ORDER BY Name")
                    If links.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length = 6 OrElse program.HasExited Then Exit For
                    Threading.Thread.Sleep(100)
                Next
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
        Dim config As String = IO.Path.Combine(home, ".local", "share", "RalnoRia", "2009", "config")
        Assert.True(IO.File.Exists(IO.Path.Combine(config, "Event.config")))
        Assert.Contains("demodata</family>", IO.File.ReadAllText(IO.Path.Combine(config, "appsettings.config")))
        Assert.True(IO.File.Exists(IO.Path.Combine(family, "winconfig.ge7")))
        Assert.Equal("tbl_Backup tbl_dateformat tbl_events tbl_Report tbl_ReportType tmpPersonalData", String.Join(" ", links.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)))
    End Sub

    ''' <summary>The rows of a query on an SQLite file, one a line, as the sqlite3 command prints them.</summary>
    Private Shared Function Query(ByVal file As String, ByVal sql As String) As String
        Dim shell As New ProcessStartInfo("sqlite3", """" & file & """ """ & sql & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using sqlite As Process = Process.Start(shell)
            Dim rows As String = sqlite.StandardOutput.ReadToEnd()
            sqlite.WaitForExit()
            Return rows
        End Using
    End Function

    ''' <summary>File > Close Current Window closes the open screens and, offline, shows the logo in place of the start page.</summary>
    <Fact>
    Public Sub CloseCurrentWindowShowsTheLogoOffline()
        TestFamily.Open("Logo")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            MainWindow.Click(f, "mnuFile", "mnuClose2")
            Application.DoEvents()
            Assert.Empty(f.MdiChildren.OfType(Of frmIndividualRec)())
            Assert.Single(f.MdiChildren.OfType(Of frmLogo)())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Help > Check for updates, with no server to reach, says "Please connect".</summary>
    <Fact>
    Public Sub CheckForUpdatesOfflineSaysPleaseConnect()
        TestFamily.Open("Update")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Seen.Clear()
            MainWindow.Click(f, "mnuHelp2", "mnuUpdatefromLANTARA2")
            Assert.Equal({"MessageBoxForm: Please connect...."}, MainWindow.Seen)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>View > Show Left Pane stores the choice in the settings and shows the pane; clicked again, it hides it.</summary>
    <Fact>
    Public Sub ShowLeftPaneTogglesThePaneAndItsSetting()
        TestFamily.Open("Pane")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim shown As Boolean = CBool(appSettings.f("leftpaneSettings"))
            MainWindow.Click(f, "mnuView2", "mnuShowLeftPane")
            Assert.Equal(Not shown, CBool(appSettings.f("leftpaneSettings")))
            Assert.Equal(If(shown, 0, 170), f.Panel5.Width)
            MainWindow.Click(f, "mnuView2", "mnuShowLeftPane")
            Assert.Equal(shown, CBool(appSettings.f("leftpaneSettings")))
            Assert.Equal(If(shown, 170, 0), f.Panel5.Width)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>File > Exit asks once; Yes closes the main window (and the application).</summary>
    <Fact>
    Public Sub ExitAsksOnceAndYesEnds()
        TestFamily.Open("Leave")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim asked As Integer = 0
            ' Yes to the first question; No to any repeat, so a loop would show as a second question.
            MainWindow.Respond = Function(box)
                                     asked += 1
                                     Return MainWindow.ClickButton(box, If(asked = 1, "Yes", "No"))
                                 End Function
            MainWindow.Click(f, "mnuFile", "mnuExit")
            Application.DoEvents()
            Assert.Equal(1, asked)
            Assert.True(f.IsDisposed)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

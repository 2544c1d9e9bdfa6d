Imports Xunit

''' <summary>
''' Start-up jobs of the main window (S4–S7) behind the licence check. S3 (the window loads the
''' family and lists its people) is MainWindowTests.MainWindowOpensOnTheFamilyAndListsItsPeople.
''' </summary>
Public Class StartupTests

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

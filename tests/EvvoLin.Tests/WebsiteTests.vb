Imports System.IO
Imports Xunit

''' <summary>
''' View > Web-Pages (frmWebsite) behind the licence check: the designer, the website build through
''' frmWebsiteDialog, the style sheet, the page background and the saved settings.
''' </summary>
Public Class WebsiteTests

    ''' <summary>frmMain on a family with John Miller, born 12 Mar 1870.</summary>
    Private Shared Function OpenMain() As frmMain
        TestFamily.Open("Web")
        DatabaseToolsTests.AddBirth(TestFamily.AddPerson("John", "Miller", "Male"), "12 MAR 1870")
        Return MainWindow.Open()
    End Function

    ''' <summary>The web-page designer opened from View > Web-Pages, with the required fields and a new output folder.</summary>
    Private Shared Function OpenDesigner(ByVal f As frmMain) As frmWebsite
        MainWindow.Click(f, "mnuView2", "mnuWebPages3")
        Dim web As frmWebsite = MainWindow.Child(Of frmWebsite)(f)
        web.txtWebmastersEmail.Text = "webmaster@example.org"
        web.txtHomePageURL.Text = "http://localhost/"
        web.txtFolderDestination.Text = Path.Combine(Path.GetTempPath(), "evvolin-web-" & Guid.NewGuid.ToString("N"))
        Return web
    End Function

    ''' <summary>A small PNG picture in the temp folder.</summary>
    Private Shared Function NewPicture() As String
        Dim picture As String = Path.Combine(Path.GetTempPath(), "evvolin-bg-" & Guid.NewGuid.ToString("N") & ".png")
        Using bmp As New Drawing.Bitmap(8, 8)
            bmp.Save(picture, Drawing.Imaging.ImageFormat.Png)
        End Using
        Return picture
    End Function

    ''' <summary>Build css copies the background picture under its own name and names it in the style sheet.</summary>
    Private Shared Sub CssCopiesBackground(ByVal web As frmWebsite, ByVal picture As String)
        MainWindow.ToolItem(web, "btnCss").PerformClick()
        Assert.True(File.Exists(web.txtFolderDestination.Text & "/images/" & Path.GetFileName(picture)))
        Assert.Contains("url(../images/" & Path.GetFileName(picture) & ")", File.ReadAllText(web.txtFolderDestination.Text & "/scripts/style.css"))
    End Sub

    ''' <summary>Build website: the dialog's Continue is clicked once it is enabled, then the dialog is closed.</summary>
    Private Shared Sub Build(ByVal web As frmWebsite)
        Dim started As Boolean = False, finished As Boolean = False
        MainWindow.Respond = Function(box)
                                 If Not TypeOf box Is frmWebsiteDialog Then Return False
                                 Dim continueButton As Button = CType(box, frmWebsiteDialog).btnContinue
                                 ' Continue is clicked once the dialog's Load (which lets the timer tick) has enabled it.
                                 If Not started AndAlso continueButton.Enabled Then
                                     started = True
                                     box.BeginInvoke(Sub()
                                                         continueButton.PerformClick()
                                                         finished = True
                                                     End Sub)
                                 End If
                                 Return Not finished
                             End Function
        MainWindow.ToolItem(web, "btnBuildWebpage").PerformClick()
        MainWindow.Respond = Nothing
    End Sub

    ''' <summary>View > Web-Pages opens the designer with the family's people listed.</summary>
    <Fact>
    Public Sub WebPagesOpensTheDesignerListingThePeople()
        Dim f As frmMain = OpenMain()
        Try
            Dim web As frmWebsite = OpenDesigner(f)
            Assert.Contains(MainWindow.Rows(web.lstIndividual), Function(r) r.Contains("Miller"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' Build website writes the pages, copies the logo and the person's picture (scaled) with
    ''' no error box; a second build writes the same style sheet and footer again.
    ''' </summary>
    <Fact>
    Public Sub BuildCopiesTheLogoAndARebuildGivesTheSameStyleSheet()
        Dim f As frmMain = OpenMain()
        Try
            Using picture As New Drawing.Bitmap(300, 200)
                picture.Save(Globals.glbfamily & "/images/john.png", Drawing.Imaging.ImageFormat.Png)
            End Using
            businessDB.tblIndividualRecords.edit(CInt(MainWindow.Scalar("SELECT IndividualRecordID FROM tbl_PersonalName WHERE Surname = @surname", "Miller")), "john.png")
            Dim web As frmWebsite = OpenDesigner(f)
            Dim folder As String = web.txtFolderDestination.Text
            MainWindow.Seen.Clear()
            Build(web)
            Assert.True(File.Exists(folder & "/index.htm"))
            Assert.Contains("Miller", String.Join("", Directory.GetFiles(folder & "/person").Select(Function(p) File.ReadAllText(p))))
            Assert.True(File.Exists(folder & "/images/ralnoria.gif"))
            Using copied As New Drawing.Bitmap(folder & "/images/john.png")
                Assert.Equal(150, copied.Width)
            End Using
            Dim css As String = File.ReadAllText(folder & "/scripts/style.css")
            Dim footer As String = File.ReadAllText(folder & "/header/footer.htm")

            Directory.Delete(folder, True)
            Build(web)
            Assert.Equal(css, File.ReadAllText(folder & "/scripts/style.css"))
            Assert.Equal(footer, File.ReadAllText(folder & "/header/footer.htm"))
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.StartsWith("MessageBox"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Build style sheet writes scripts\style.css with the page font, and again the same.</summary>
    <Fact>
    Public Sub BuildStyleSheetWritesTheSameStyleSheetEachTime()
        Dim f As frmMain = OpenMain()
        Try
            Dim web As frmWebsite = OpenDesigner(f)
            web.lblOverallText.Font = New Drawing.Font("Courier New", 13)
            MainWindow.ToolItem(web, "btnCss").PerformClick()
            Dim css As String = File.ReadAllText(web.txtFolderDestination.Text & "/scripts/style.css")
            Assert.Contains("font-size: 13px;", css)
            MainWindow.ToolItem(web, "btnCss").PerformClick()
            Assert.Equal(css, File.ReadAllText(web.txtFolderDestination.Text & "/scripts/style.css"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' A background picture picked with the page background's Browse button is copied under
    ''' its own name and named by the style sheet.
    ''' </summary>
    <Fact>
    Public Sub PickedBackgroundPictureIsCopiedUnderItsOwnName()
        Dim f As frmMain = OpenMain()
        Try
            Dim web As frmWebsite = OpenDesigner(f)
            Dim picture As String = NewPicture()
            web.rbPageBackgroundImage.Checked = True
            MainWindow.Respond = Function(box)
                                     Dim name As Control = MainWindow.AllControls(box).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                     If name Is Nothing Then Return False
                                     name.Text = picture
                                     Return MainWindow.ClickButton(box, "Open")
                                 End Function
            DatabaseToolsTests.Reveal(web.btnPageBackground)
            web.btnPageBackground.PerformClick()
            MainWindow.Respond = Nothing
            Assert.Equal(picture, web.txtPageBackground.Text)

            CssCopiesBackground(web, picture)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>
    ''' The settings are saved to website.xml when the designer closes and shown when it opens
    ''' again; Build css then names the restored background picture and copies it.
    ''' </summary>
    <Fact>
    Public Sub SettingsAreSavedOnCloseAndShownOnReopen()
        Dim f As frmMain = OpenMain()
        Try
            Dim web As frmWebsite = OpenDesigner(f)
            Dim picture As String = NewPicture()
            web.txtWebsiteName.Text = "Miller Pages"
            web.rbPageBackgroundImage.Checked = True
            web.txtPageBackground.Text = picture
            MainWindow.ToolItem(web, "btnClose").PerformClick()
            Assert.Contains("Miller Pages", File.ReadAllText(Globals.WFConfigPath & "/website.xml"))
            MainWindow.Click(f, "mnuView2", "mnuWebPages3")
            web = MainWindow.Child(Of frmWebsite)(f)
            Assert.Equal("Miller Pages", web.txtWebsiteName.Text)

            web.txtFolderDestination.Text = Path.Combine(Path.GetTempPath(), "evvolin-web-" & Guid.NewGuid.ToString("N"))
            CssCopiesBackground(web, picture)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>With Include Pictures unticked and no picture width, Build website still builds the pages.</summary>
    <Fact>
    Public Sub BuildWithoutPicturesNeedsNoPictureWidth()
        Dim f As frmMain = OpenMain()
        Try
            Dim web As frmWebsite = OpenDesigner(f)
            web.chkIncludePictures.Checked = False
            web.txtPictureWidth.Text = ""
            MainWindow.Seen.Clear()
            Build(web)
            Assert.True(File.Exists(web.txtFolderDestination.Text & "/index.htm"))
            Assert.DoesNotContain(MainWindow.Seen, Function(s) s.StartsWith("MessageBox"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

End Class

Imports Xunit
Imports GlacialComponents.Controls

''' <summary>
''' Tools > Options (frmOptions, a modal dialog), behind the licence check, on a family of the
''' test's making: its lists, and the settings its buttons store.
''' </summary>
Public Class OptionsTests

    ''' <summary>Tools > Options lists the languages, the date formats and the event abbreviations.</summary>
    <Fact>
    Public Sub OptionsListsLanguagesDateFormatsAndEvents()
        TestFamily.Open("Options")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim shown As New List(Of String)
            Options(f, Sub(o)
                           shown.AddRange(MainWindow.Rows(o.LstLang))
                           shown.AddRange(MainWindow.Rows(o.lstDateFormat))
                           shown.AddRange(MainWindow.Rows(o.lstAbb))
                       End Sub)
            Assert.Contains(shown, Function(r) r.StartsWith("english|"))
            Assert.Contains(shown, Function(r) r.Contains("|dd MMM yyyy|"))
            Assert.Contains("BIRT|Birth|*", shown)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The Language tab's Set as default stores the selected language in the registry.</summary>
    <Fact>
    Public Sub SetStoresTheLanguage()
        TestFamily.Open("OptLang")
        BusinessRules.RegistryWrite("", "language", "none")
        Dim f As frmMain = MainWindow.Open()
        Try
            Options(f, Sub(o)
                           o.tabOption.SelectedIndex = 1
                           o.LstLang.Items.Cast(Of GLItem)().First(Function(i) i.Text = "english").Selected = True
                           o.btnSet.PerformClick()
                       End Sub)
            Assert.Equal("english", BusinessRules.RegistryRead("", "language"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The Date Format tab's Set as default stores the typed format and makes it the program's.</summary>
    <Fact>
    Public Sub SetStoresTheDateFormat()
        TestFamily.Open("OptDate")
        Dim f As frmMain = MainWindow.Open()
        Try
            Options(f, Sub(o)
                           o.tabOption.SelectedIndex = 2
                           o.tbcustomdateformat.Text = "yyyy-MM-dd"
                           o.btnSet.PerformClick()
                       End Sub)
            Assert.Equal("yyyy-MM-dd", BusinessRules.RegistryRead("", "dateformat"))
            Assert.Equal("yyyy-MM-dd", main._DateFormat)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>On the Abbreviations tab, Select gives an event the selected symbol and Deselect takes it away.</summary>
    <Fact>
    Public Sub SelectAndDeselectSetAnEventsSymbol()
        TestFamily.Open("OptAbb")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim symbols As New List(Of Object)
            Options(f, Sub(o)
                           Event_(o, "CREM").Selected = True
                           o.lstSymbol.Items.Cast(Of GLItem)().First(Function(i) i.Text = "~").Selected = True
                           o.btnselect.PerformClick()
                           symbols.Add(MainWindow.Scalar("SELECT Symbol FROM tbl_Events WHERE Tag = @tag", "CREM"))
                           Event_(o, "CREM").Selected = True
                           o.btnDeselect.PerformClick()
                       End Sub)
            symbols.Add(MainWindow.Scalar("SELECT Symbol FROM tbl_Events WHERE Tag = @tag", "CREM"))
            Assert.Equal({"~", ""}, symbols.Select(Function(s) Convert.ToString(s)))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The row of an event in the Abbreviations list, by its tag.</summary>
    Private Function Event_(ByVal o As frmOptions, ByVal tag As String) As GLItem
        Return o.lstAbb.Items.Cast(Of GLItem)().First(Function(i) i.SubItems(0).Text = tag)
    End Function

    ''' <summary>
    ''' Clicks Tools > Options and, once the dialog shows, runs the job on it from the message loop
    ''' (so the boxes it opens are answered), then closes it as its Close button does.
    ''' </summary>
    Private Sub Options(ByVal f As frmMain, ByVal job As Action(Of frmOptions))
        Dim started As Boolean = False
        MainWindow.Respond = Function(box)
                                 If TypeOf box IsNot frmOptions Then Return False
                                 If Not started Then
                                     started = True
                                     box.BeginInvoke(New Action(Sub()
                                                                    Try
                                                                        job(CType(box, frmOptions))
                                                                    Finally
                                                                        CType(box, frmOptions).btnClose.PerformClick()
                                                                    End Try
                                                                End Sub))
                                 End If
                                 Return True
                             End Function
        MainWindow.Click(f, "mnuTools2", "mnuOptions2")
        MainWindow.Respond = Nothing
    End Sub

End Class

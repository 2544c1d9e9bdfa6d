Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' The Help menu's jobs behind the licence check. Help > About is
''' MainWindowTests.SaveRecordStoresANewPersonAndAboutOpensFrmAbout.
''' </summary>
Public Class HelpTests

    ''' <summary>The help window a job opened (shown, not modal), closed after its file is read.</summary>
    Private Shared Function HelpShown() As String
        Dim help As frmHelp = Application.OpenForms.OfType(Of frmHelp)().Single()
        Dim shown As String = Path.GetFileName(help.sFilePath.Replace("\", "/")) & ": " & help.rtfHelp.Text
        help.Close()
        Return shown
    End Function

    ''' <summary>Help > Help Content opens the help window on the general help text.</summary>
    <Fact>
    Public Sub HelpContentShowsTheGeneralHelp()
        TestFamily.Open("Help")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuHelp2", "mnuHelpContent2")
            Dim shown As String = HelpShown()
            Assert.StartsWith("General.rtf: ", shown)
            Assert.True(shown.Length > "General.rtf: ".Length + 20)
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>F1 on the person screen opens the help on people.</summary>
    <Fact>
    Public Sub F1OnThePersonScreenShowsItsHelp()
        TestFamily.Open("Context")
        Dim f As frmMain = MainWindow.Open()
        Try
            MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {New KeyEventArgs(Keys.F1)})
            Assert.StartsWith("Individuals.rtf: ", HelpShown())
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Help > Purchase hands the shop's address to the desktop's opener (here the test's own, on the PATH).</summary>
    <Fact>
    Public Sub PurchaseOpensTheShopAddress()
        TestFamily.Open("Shop")
        Dim f As frmMain = MainWindow.Open()
        Try
            Assert.Equal("http://shop.example/order/", MainWindow.Opened(Sub() MainWindow.Click(f, "mnuHelp2", "mnuPurchase2")))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Help > Register with a key that is not the name's: refused, and the earlier (empty) name and key are put back.</summary>
    <Fact>
    Public Sub RegisterRefusesAWrongKeyAndKeepsTheOldOne()
        TestFamily.Open("Register")
        BusinessRules.RegistryWrite("", "username", "")
        BusinessRules.RegistryWrite("", "key", "")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim clicked As Boolean = False
            MainWindow.Respond = Function(box)
                                     Dim purchase As frmPurchase = TryCast(box, frmPurchase)
                                     If purchase Is Nothing OrElse clicked Then Return False
                                     clicked = True
                                     purchase.txtUserName.Text = "Tester"
                                     purchase.txtKey.Text = "NOT-A-KEY"
                                     purchase.BeginInvoke(New Action(AddressOf purchase.btnRegister.PerformClick))
                                     Return True
                                 End Function
            MainWindow.Click(f, "mnuHelp2", "mnuRegister2")
            Assert.Contains("MessageBoxForm: The registration key is not valid.", MainWindow.Seen)
            Assert.Equal("", BusinessRules.RegistryRead("", "username"))
            Assert.Equal("", BusinessRules.RegistryRead("", "key"))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The licence check refuses a start with no name and key (the trial path then decides).</summary>
    <Fact>
    Public Sub LicenceCheckRefusesNoKey()
        TestFamily.Open("Licence")
        BusinessRules.RegistryWrite("", "username", "")
        BusinessRules.RegistryWrite("", "key", "")
        Assert.False(keygen.VerifyRegistration())
    End Sub

End Class

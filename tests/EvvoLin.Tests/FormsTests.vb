Imports System.IO
Imports Xunit

''' <summary>
''' The forms that the menus and the person screen open, driven as their callers drive them.
''' </summary>
Public Class FormsTests

    ''' <summary>
    ''' As frmMain.mnuNew_Activate uses it: shown modally, answered, then read.
    ''' </summary>
    Private Shared Function Answer(ByVal typed As String, ByVal button As String) As frmInputBox
        Dim f As New frmInputBox
        AddHandler f.Shown, Sub()
                                f.Controls("txtValue").Text = typed
                                CType(f.Controls(button), Button).PerformClick()
                            End Sub
        f.ShowDialog()
        Return f
    End Function

    <Fact>
    Public Sub InputBoxReturnsTheTypedValueAndTellsCancel()
        TestFamily.Open("Forms")
        Using ok As frmInputBox = Answer("Smith", "btnOK")
            Assert.False(ok.isCancel)
            Assert.Equal("Smith", ok.Controls("txtValue").Text)
        End Using
        Using cancelled As frmInputBox = Answer("Jones", "btnCancel")
            Assert.True(cancelled.isCancel)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertDateGivesTheJulianDayOfAGregorianDate()
        TestFamily.Open("Forms")
        Using f As New frmConvertDate
            f.Show()
            f.Controls("txtGregorian").Text = "2000-01-01"
            CType(f.Controls("btnToJulian"), Button).PerformClick()
            Assert.Equal(2451544.5, CDbl(f.Controls("txtJulian").Text))
        End Using
    End Sub

    ''' <summary>
    ''' A person of a new family (made as frmMain.CreateNewFamily makes one) gets an occupation
    ''' through the attribute screen, and tbl_IndividualAttributes holds it.
    ''' </summary>
    <Fact>
    Public Sub AttributeScreenSavesAnOccupation()
        TestFamily.Open("Forms")
        Dim id As Integer = TestFamily.AddPerson("Carl", "Berg", "Male")

        Using f As New frmAttributes(0, id, OwnerType.IndAtt, True, False)
            Dim cboEvent As Object = f.Controls.Find("cboEvent", True)(0)
            For i As Integer = 0 To cboEvent.Items.Count - 1
                If cboEvent.Items(i).col3 = "OCCU" Then cboEvent.SelectedIndex = i
            Next
            f.Controls.Find("txtDesc", True)(0).Text = "Carpenter"
            f.saveCurrentRecord(False)
        End Using

        Dim rows As DataRowCollection = businessDB.tblIndividualAttributes.Attribute_Sel(id).Tables(0).Rows
        Assert.Equal(1, rows.Count)
        Assert.Equal("OCCU", rows(0)("AttrDescription"))
        Assert.Equal("Carpenter", businessDB.tblIndividualAttributes.sel(CInt(rows(0)("IndividualAttributeID"))).EventDetailDesc)
    End Sub

End Class

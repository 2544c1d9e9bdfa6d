Imports Xunit

''' <summary>
''' The main window behind the licence check, made as Sub Main makes it (splash, person cache,
''' New), on a family of the test's making, and driven through its menus.
''' </summary>
Public Class MainWindowTests

    Private ReadOnly answered As New List(Of String)
    Private ReadOnly answer As New Timer With {.Interval = 300}

    ''' <summary>
    ''' The load tells the user to connect (no network here), closing asks to exit, and some
    ''' menus open dialogs: a timer running in those modal loops notes each form and closes it.
    ''' </summary>
    Public Sub New()
        AddHandler answer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        answered.Add(box.GetType().Name)
                                        box.Close()
                                    Next
                                End Sub
    End Sub

    Private Function OpenMainWindow() As frmMain
        main._isChange = False
        main.createIndividualRecord()
        main.SplashFrm = New frmSplash
        answer.Start()
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Click(ByVal f As frmMain, ByVal menuName As String, ByVal itemName As String)
        Dim menu As MenuStrip = f.Controls.OfType(Of MenuStrip)().Single()
        Dim top As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = menuName)
        top.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = itemName).PerformClick()
    End Sub

    Private Shared Function Names(ByVal list As GlacialComponents.Controls.GlacialList) As List(Of String)
        Dim texts As New List(Of String)
        For i As Integer = 0 To list.Items.Count - 1
            texts.AddRange(Enumerable.Range(0, list.Columns.Count).Select(Function(c) list.Items(i).SubItems(c).Text))
        Next
        Return texts
    End Function

    ''' <summary>Data > Individual records opens the person screen listing the family's people.</summary>
    <Fact>
    Public Sub MainWindowOpensOnTheFamilyAndListsItsPeople()
        TestFamily.Open("Window")
        TestFamily.AddPerson("Ada", "Lovell")
        TestFamily.AddPerson("Carl", "Berg", "Male")
        Using f As frmMain = OpenMainWindow()
            Assert.Equal("Window", f.rbddfamily.Text)
            Click(f, "mnuData2", "mnuIndividualRecords")

            Dim person As frmIndividualRec = f.MdiChildren.OfType(Of frmIndividualRec)().Single()
            Dim list = person.Controls.Find("lstSearch", True).Cast(Of GlacialComponents.Controls.GlacialList)().Single()
            Assert.Contains(Names(list), Function(n) n.Contains("Lovell"))
            Assert.Contains(Names(list), Function(n) n.Contains("Berg"))
            f.Close()
        End Using
        answer.Stop()
    End Sub

    ''' <summary>
    ''' The Save Record button, clicked on a new person with a name, stores that person; Help >
    ''' About opens frmAbout.
    ''' </summary>
    <Fact>
    Public Sub SaveRecordStoresANewPersonAndAboutOpensFrmAbout()
        TestFamily.Open("Joined")
        Using f As frmMain = OpenMainWindow()
            Click(f, "mnuData2", "mnuIndividualRecords")
            Dim person As frmIndividualRec = f.MdiChildren.OfType(Of frmIndividualRec)().Single()
            ' the toolbar's New button, a RadButtonElement shown as an item of a tool strip
            Dim strips As IEnumerable(Of ToolStrip) = person.Controls.Find("RadToolStrip1", True).OfType(Of ToolStrip)()
            strips.SelectMany(Function(t) t.Items.Find("btnAddNew", True)).Single().PerformClick()
            person.txtIndFName.Text = "Edith"
            person.txtIndSurname.Text = "Stone"
            person.cboInd_Sex.SelectedIndex = 1
            person.Controls.Find("btnSave", True).Cast(Of Button)().Single().PerformClick()
            Assert.True(businessDB.tblPersonalName.found("Edith", "Stone"))

            Click(f, "mnuHelp2", "mnuAboutWinFamily2")
            Assert.Contains("frmAbout", answered)
            f.Close()
        End Using
        answer.Stop()
    End Sub

End Class

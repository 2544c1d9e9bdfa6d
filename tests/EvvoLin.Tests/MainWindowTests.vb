Imports Xunit

Public Class MainWindowTests

    ''' <summary>
    ''' Behind the licence check: frmMain made as Sub Main makes it (splash, person cache, New) opens
    ''' on a family of the test's making, and Data > Individual records opens the person screen
    ''' listing that family's people.
    ''' </summary>
    <Fact>
    Public Sub MainWindowOpensOnTheFamilyAndListsItsPeople()
        TestFamily.Open("Window")
        TestFamily.AddPerson("Ada", "Lovell")
        TestFamily.AddPerson("Carl", "Berg", "Male")
        main.createIndividualRecord()
        main.SplashFrm = New frmSplash

        ' The load tells the user to connect (no network here) and closing asks to exit: a timer in
        ' those message boxes' loops answers them.
        Dim answer As New Timer With {.Interval = 300}
        AddHandler answer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        box.Close()
                                    Next
                                End Sub
        answer.Start()
        Using f As New frmMain
            f.Show()
            Application.DoEvents()
            Assert.Equal("Window", f.rbddfamily.Text)

            Dim menu As MenuStrip = f.Controls.OfType(Of MenuStrip)().Single()
            Dim data As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = "&Data")
            data.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = "mnuIndividualRecords").PerformClick()

            Dim person As frmIndividualRec = f.MdiChildren.OfType(Of frmIndividualRec)().Single()
            Dim list As GlacialComponents.Controls.GlacialList = person.Controls.Find("lstSearch", True).Cast(Of GlacialComponents.Controls.GlacialList)().Single()
            Dim names As New List(Of String)
            For i As Integer = 0 To list.Items.Count - 1
                names.AddRange(Enumerable.Range(0, list.Columns.Count).Select(Function(c) list.Items(i).SubItems(c).Text))
            Next
            Assert.Contains(names, Function(n) n.Contains("Lovell"))
            Assert.Contains(names, Function(n) n.Contains("Berg"))
            f.Close()
        End Using
        answer.Stop()
    End Sub

End Class

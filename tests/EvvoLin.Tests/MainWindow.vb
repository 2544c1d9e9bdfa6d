Imports System.Reflection

''' <summary>
''' frmMain made as Sub Main makes it (person cache, splash, New, Show) on the family that
''' TestFamily.Open made, with a timer that answers the modal boxes and dialogs its jobs open:
''' each is noted in Seen (its type name, and a message box's text), then handed to Respond,
''' else closed.
''' </summary>
Module MainWindow

    ''' <summary>Each modal form met, as "TypeName: text" (the text of a message box, else the caption).</summary>
    Public ReadOnly Seen As New List(Of String)
    ''' <summary>A test's own answer to a modal form; True when it has dealt with it.</summary>
    Public Respond As Func(Of Form, Boolean)
    Private WithEvents answerer As New Timer With {.Interval = 250}
    ' while ReportRows runs a job, the report preview is left for it to read
    Private readingReport As Boolean

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
            If readingReport AndAlso TypeOf box Is frmReportPreview Then Continue For
            Seen.Add(box.GetType().Name & ": " & MessageText(box))
            If Respond Is Nothing OrElse Not Respond(box) Then box.Close()
        Next
    End Sub

    ''' <summary>The text of a message box (Mono's MessageBoxForm keeps it in msgbox_text), else the form's caption.</summary>
    Public Function MessageText(ByVal box As Form) As String
        Dim field As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Return If(field Is Nothing, box.Text, CStr(field.GetValue(box)))
    End Function

    ''' <summary>Clicks the button of a message box or dialog whose text is given ("&amp;Yes", "OK" …).</summary>
    Public Function ClickButton(ByVal box As Form, ByVal text As String) As Boolean
        Dim button As Button = AllControls(box).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = text.Replace("&", ""))
        If button Is Nothing Then Return False
        button.PerformClick()
        Return True
    End Function

    Public Function Open() As frmMain
        Seen.Clear()
        Respond = Nothing
        main._isChange = False
        main.createIndividualRecord()
        main.SplashFrm = New frmSplash
        answerer.Start()
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Closes the window as its user would (the exit question is answered No), then stops answering.</summary>
    Public Sub Close(ByVal f As frmMain)
        Respond = Function(box) ClickButton(box, "No")
        For Each child As Form In f.MdiChildren
            child.Close()
        Next
        f.Dispose()
        ' Mono's forms, left to the finalizer, reach X11 and GDI+ from its thread: let it run now, while this thread waits.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Respond = Nothing
        answerer.Stop()
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks an item of the main menu, by the names of the top menu and the item (searched at any depth).</summary>
    Public Sub Click(ByVal f As frmMain, ByVal menuName As String, ByVal itemName As String)
        Dim menu As MenuStrip = f.Controls.OfType(Of MenuStrip)().Single()
        Dim top As ToolStripMenuItem = menu.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = menuName)
        top.DropDownItems.Find(itemName, True).Single().PerformClick()
    End Sub

    ''' <summary>The open MDI child of a type, after a job opened it.</summary>
    Public Function Child(Of T As Form)(ByVal f As frmMain) As T
        Return f.MdiChildren.OfType(Of T)().Single()
    End Function

    ''' <summary>A control of a form by name, at any depth.</summary>
    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return parent.Controls.Find(name, True).OfType(Of T)().Single()
    End Function

    ''' <summary>A tool strip item (a Telerik toolbar button) of a form by name, at any depth.</summary>
    Public Function ToolItem(ByVal parent As Control, ByVal name As String) As ToolStripItem
        Return AllControls(parent).OfType(Of ToolStrip)().SelectMany(Function(t) t.Items.Find(name, True)).First()
    End Function

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Each row of a GlacialList as its cells' texts joined by "|".</summary>
    Public Function Rows(ByVal list As GlacialComponents.Controls.GlacialList) As List(Of String)
        Dim texts As New List(Of String)
        For i As Integer = 0 To list.Items.Count - 1
            Dim item = list.Items(i)
            texts.Add(String.Join("|", Enumerable.Range(0, list.Columns.Count).Select(Function(c) item.SubItems(c).Text)))
        Next
        Return texts
    End Function

    ''' <summary>One value of the family file, by a query whose @name placeholders take the values in order.</summary>
    Public Function Scalar(ByVal sql As String, ParamArray values() As Object) As Object
        Dim table As DataTable = OleDbProvider.ExecuteDataset(sql, Parameters(values)).Tables(0)
        Return If(table.Rows.Count = 0, Nothing, table.Rows(0)(0))
    End Function

    ''' <summary>A statement of the family file, its @name placeholders taking the values in order; an INSERT gives the new ID.</summary>
    Public Function Exec(ByVal sql As String, ParamArray values() As Object) As Integer
        Return OleDbProvider.ExecuteOleDbCommand(sql, Parameters(values), True)
    End Function

    ''' <summary>The values as the program's own OleDbParameter (stubs/OleDb, compiled into 003), as its callers pass them.</summary>
    Private Function Parameters(ByVal values() As Object) As Object()
        Dim parameterType As Type = GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbParameter")
        Return values.Select(Function(v) Activator.CreateInstance(parameterType, "?", v)).ToArray()
    End Function

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On… method (OnDoubleClick, OnLinkClicked …).</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' What a job hands to the desktop's opener: runs the job with a recording xdg-open first on the
    ''' PATH and returns the address or file it was started on ("" when none came within 5 s).
    ''' </summary>
    Public Function Opened(ByVal job As Action) As String
        Dim bin As String = IO.Path.Combine(IO.Path.GetTempPath(), "evvolin-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(bin)
        IO.File.WriteAllText(bin & "/xdg-open", "#!/bin/sh" & vbLf & "printf '%s' ""$*"" > """ & bin & "/opened.tmp"" && mv """ & bin & "/opened.tmp"" """ & bin & "/opened""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & bin & "/xdg-open").WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & searchPath)
        Try
            job()
            For waited As Integer = 1 To 50
                If IO.File.Exists(bin & "/opened") Then Return IO.File.ReadAllText(bin & "/opened")
                Threading.Thread.Sleep(100)
            Next
            Return ""
        Finally
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
    End Function

    ''' <summary>
    ''' The rows the report viewer shows: runs a job that opens frmReportPreview modally, reads each
    ''' row of the viewer's grid as its cells' texts joined by "|", and closes the preview.
    ''' </summary>
    Public Function ReportRows(ByVal job As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each preview As frmReportPreview In Application.OpenForms.OfType(Of frmReportPreview)().Where(Function(p) p.Visible).ToList()
                                       Dim grid As DataGridView = AllControls(preview).OfType(Of DataGridView)().First()
                                       For Each row As DataGridViewRow In grid.Rows
                                           shown.Add(String.Join("|", row.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value))))
                                       Next
                                       preview.Close()
                                   Next
                               End Sub
        timer.Start()
        readingReport = True
        Try
            job()
        Finally
            readingReport = False
            timer.Stop()
        End Try
        Return shown
    End Function

End Module

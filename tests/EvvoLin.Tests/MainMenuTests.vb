Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports Xunit

Public Class MainMenuTests

    ''' <summary>
    ''' frmMain's own constructor also opens the families and the database, so the form is made by the
    ''' plain Form constructor and then built by its own InitializeComponent, which joins the Handles.
    ''' </summary>
    Private Shared Function BuildMainForm() As frmMain
        Dim f = DirectCast(FormatterServices.GetUninitializedObject(GetType(frmMain)), frmMain)
        DirectCast(GetType(Form).GetConstructor(Type.EmptyTypes), MethodBase).Invoke(f, Nothing)
        GetType(frmMain).GetMethod("InitializeComponent", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
        Return f
    End Function

    Private Shared Function MenuItem(items As ToolStripItemCollection, text As String) As ToolStripMenuItem
        Return items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = text)
    End Function

    <Fact>
    Public Sub MainMenuShowsItsItemsAndOpenReachesItsHandler()
        Dim dir = Path.Combine(Path.GetTempPath(), "mainmenu" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' the name the File > Open handler writes to
        Dim config = dir & "\appsettings.config"
        File.WriteAllText(config, "<?xml version=""1.0"" encoding=""utf-8""?><configuration><appSettings><family>demodata</family></appSettings></configuration>")
        Dim oldConfigPath = Globals.WFConfigPath, oldFamily = Globals.glbfamily
        Globals.WFConfigPath = dir
        Globals.glbfamily = "families\Smith"
        Dim f = BuildMainForm()
        Try
            Dim menu = f.Controls.OfType(Of MenuStrip)().Single()
            Assert.Equal("&File &Data &Tools &View &Reports &Help", String.Join(" ", menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text)))
            Dim fileMenu = MenuItem(menu.Items, "&File")
            Assert.False(MenuItem(fileMenu.DropDownItems, "Open DB from other location").Available)

            ' Open writes the current family back to the configuration
            MenuItem(fileMenu.DropDownItems, "Open").PerformClick()

            Dim ds As New DataSet
            ds.ReadXml(config)
            Assert.Equal("families\Smith", CStr(ds.Tables(0).Rows(0)("family")))
        Finally
            f.Dispose()
            Globals.WFConfigPath = oldConfigPath
            Globals.glbfamily = oldFamily
            File.Delete(config)
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class

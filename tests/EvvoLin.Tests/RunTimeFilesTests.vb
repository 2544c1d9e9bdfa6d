Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The files the program reads beside its exe and inside it: form resources, the language texts
''' and the shipped config files.
''' </summary>
Public Class RunTimeFilesTests

    <Fact>
    Public Sub FormResourcesTextsAndConfigAreRead()
        TestFamily.Open("Files")
        Using splash As New frmSplash
            Assert.NotNull(splash.PictureBox1.Image)
        End Using
        Assert.Equal("Save record", language.d(Globals.lang, langType.app, "save_record"))
        Assert.Equal("File not found.", language.d(Globals.lang, langType.err, "file_not_found"))
        Assert.Equal("True", appSettings.f("leftpaneSettings"))
    End Sub

    ''' <summary>Every key the code hands language.d by name is in the shipped English files.</summary>
    <Fact>
    Public Sub EveryKeyTheCodeNamesIsShipped()
        TestFamily.Open("Keys")
        Dim source As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(source.FullName, "003_EvvoLin", "src"))
            source = source.Parent
        Loop
        Dim missing As New List(Of String)
        For Each file As String In Directory.GetFiles(Path.Combine(source.FullName, "003_EvvoLin", "src"), "*.vb", IO.SearchOption.AllDirectories)
            For Each m As Match In Regex.Matches(IO.File.ReadAllText(file), "langType\.(app|err)\s*,\s*""([^""]+)""")
                Dim texts As DataSet = If(m.Groups(1).Value = "app", main.dsLangApp, main.dsLangErr)
                If Not texts.Tables(0).Columns.Contains(m.Groups(2).Value.ToLower) Then missing.Add(m.Groups(1).Value & ":" & m.Groups(2).Value)
            Next
        Next
        Assert.Empty(missing)
    End Sub

End Class

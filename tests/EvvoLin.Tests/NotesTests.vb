Imports System.IO
Imports System.Reflection
Imports GlacialComponents.Controls

''' <summary>
''' The notes editor behind the licence check, opened for a person of a family of the test's
''' making: the note text loaded from a file and the shared notes.
''' </summary>
Public Class NotesTests

    ''' <summary>Open in the notes editor loads a text file into the note, which Close saves for the person.</summary>
    <Fact>
    Public Sub OpenLoadsATextFileIntoTheNote()
        Dim familyFile As String = TestFamily.Open("NoteFile")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim text As String = Path.Combine(Path.GetDirectoryName(familyFile), "mill.txt")
        File.WriteAllText(text, "Born in the mill house.")
        Dim f As frmMain = MainWindow.Open()
        Try
            Dim person As frmIndividualRec = PersonScreen(f, ada)
            Dim opened, done As Boolean
            MainWindow.Respond = Function(box)
                                     Dim editor As frmNotesEditor = Application.OpenForms.OfType(Of frmNotesEditor)().FirstOrDefault()
                                     If editor Is Nothing Then Return False
                                     Dim fields As Type = GetType(FileDialog)
                                     Dim fileName As ComboBox = DirectCast(fields.GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(editor.opd1), ComboBox)
                                     If MainWindow.AllControls(box).Contains(fileName) Then
                                         ' The open-file dialog: the file's name typed, then Open.
                                         fileName.Text = text
                                         DirectCast(fields.GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(editor.opd1), Button).PerformClick()
                                         Return True
                                     End If
                                     If box IsNot editor Then Return False
                                     ' The editor's Open, then Close (which saves the note), clicked from its own
                                     ' message loop; should it stay open after that, the answerer closes it.
                                     If Not opened Then editor.BeginInvoke(New Action(Sub()
                                                                                          MainWindow.ToolItem(editor, "btnOpen").PerformClick()
                                                                                          MainWindow.ToolItem(editor, "btnClose").PerformClick()
                                                                                          done = True
                                                                                      End Sub))
                                     opened = True
                                     Return Not done
                                 End Function
            MainWindow.Raise(person.lnkInd_AddNote, "OnClick", EventArgs.Empty)
            Assert.True(opened)
            Assert.Equal("Born in the mill house.", MainWindow.Scalar("SELECT SubmitterTextTemp FROM tbl_Notes WHERE OwnerID = @ada AND OwnerType = 'IndRec'", ada))
        Finally
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>The editor's "Search Shared Notes..." link opens frmSharedNotes for the note's person, and the shared note picked there becomes the person's.</summary>
    <Fact>
    Public Sub SharedNotesLinkOpensTheSharedNotesForTheOwner()
        TestFamily.Open("SharedNote")
        Dim ada As Integer = TestFamily.AddPerson("Ada", "Lovell")
        Dim census As Integer = businessDB.tblSourceRecords.add(New businessInfo.tblSourceRecords With {.Title = "Mill census", .Text = "Ada at the mill.", .Category = 3})
        Dim f As frmMain = MainWindow.Open()
        Dim editor As frmNotesEditor = Nothing
        Try
            Dim person As frmIndividualRec = PersonScreen(f, ada)
            ' The editor as it opens for a shared note of the person (title and link enabled).
            editor = New frmNotesEditor(OwnerType.IndRec, "", True, ada) With {.frmIndividualRec = person}
            editor.Show()
            Dim listed As New List(Of String)
            MainWindow.Respond = Function(box)
                                     Dim picker As frmSharedNotes = TryCast(box, frmSharedNotes)
                                     If picker Is Nothing Then Return False
                                     listed.AddRange(MainWindow.Rows(picker.lstEvent))
                                     picker.lstEvent.Items.Cast(Of GLItem)().Single(Function(i) CInt(i.Tag) = census).Selected = True
                                     MainWindow.Raise(picker.lstEvent, "OnDoubleClick", EventArgs.Empty)
                                     Return True
                                 End Function
            MainWindow.Raise(editor.lnkSharedNotes, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(editor.lnkSharedNotes.Links(0)))
            Assert.Contains(MainWindow.Seen, Function(s) s.StartsWith("frmSharedNotes"))
            Assert.Contains(listed, Function(r) r.Contains("Mill census"))
            Assert.Equal(census, person._SharedSourceID)
        Finally
            If editor IsNot Nothing Then editor.Dispose()
            MainWindow.Close(f)
        End Try
    End Sub

    ''' <summary>Data > Individual records, then a double-click on the person in the search list.</summary>
    Private Function PersonScreen(ByVal f As frmMain, ByVal id As Integer) As frmIndividualRec
        MainWindow.Click(f, "mnuData2", "mnuIndividualRecords")
        Dim person As frmIndividualRec = MainWindow.Child(Of frmIndividualRec)(f)
        person.lstSearch.Items.Cast(Of GLItem)().Single(Function(i) CInt(i.Tag) = id).Selected = True
        MainWindow.Raise(person.lstSearch, "OnDoubleClick", EventArgs.Empty)
        Return person
    End Function


End Class

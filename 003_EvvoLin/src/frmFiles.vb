''' <summary>
''' The files kept in the open family's "files" folder; a double-click or Open opens the picked
''' file with its program.
''' </summary>
Public Class frmFiles

    Private Sub frmFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        langSettings()
        ' Clearing first keeps a reload from listing names twice; when the folder is missing, the
        ' list stays empty.
        lstFiles.Items.Clear()
        If System.IO.Directory.Exists(Globals.glbfamily & "\files") Then
            For Each stFile As String In System.IO.Directory.GetFiles(Globals.glbfamily & "\files")
                ' Only the bare name is listed, so the open handler rebuilds the full path from
                ' the same family folder.
                lstFiles.Items.Add(System.IO.Path.GetFileName(stFile))
            Next
        End If
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, lstFiles.DoubleClick
        ' This also covers a double-click on empty space, where nothing is selected.
        If lstFiles.SelectedItem Is Nothing Then Exit Sub
        Try
            ' The quotes keep a path with spaces as one argument, and a failed start is only
            ' logged.
            Process.Start("xdg-open", """" & Globals.glbfamily & "\files\" & lstFiles.SelectedItem.ToString & """")
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub langSettings()
        Try
            ' If this lookup throws, the close button keeps its designer caption.
            Me.Text = language.d(Globals.lang, langType.app, "files", False)
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub

End Class

''' <summary>
''' Lets the user pick one row from a caller-supplied grid of individuals; Ok stores that row's
''' IndividualID in intSelectedId and closes with OK, while Cancel closes and leaves it unchanged.
''' </summary>
Public Class frmTreeView_find

    Friend dtIndividuals As DataTable
    ''' <summary>
    ''' Stays -1 on Cancel, or when Ok is pressed with nothing selected.
    ''' </summary>
    Friend intSelectedId As Integer = -1
    Private Sub frmTreeView_find_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' dtIndividuals must be set before the form is shown, because it is bound only once, on
        ' Load.
        Me.RadGridView_Individuals.DataSource = Me.dtIndividuals

        Me.Button_Cancel.Text = LangConvert("Close")
        Me.Button_Ok.Text = LangConvert("Ok")

    End Sub

    Private Function LangConvert(ByVal sTag As String) As String
        Return language.d(lang, langType.app, sTag, False)
    End Function

    Private Sub Button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ok.Click

        If RadGridView_Individuals.SelectedRows.Count > 0 Then
            ' DirectCast throws unless the cell holds a boxed Integer.
            intSelectedId = DirectCast(RadGridView_Individuals.SelectedRows(0).Cells("IndividualID").Value, Integer)
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

' Shows a diagram of individuals and lets the user rearrange it with the layout chosen in clayout,
' turn tree and topological layouts with the direction buttons, zoom, search for a node and print.
' ChangeView creates a new layout object for each choice and arranges the diagram with it.
' OnProgress updates the bar while Arrange runs. The direction handlers reuse the DiagramTree or
' DiagramTopological object from the last ChangeView call, so that call must come first. The zoom
' controls all feed DiagramView.ZoomFactor, and ZoomFactorChanged copies it back into TrackBar1 so
' they stay in step.
Imports MindFusion.Diagramming.Layout
Imports MindFusion.Diagramming
Imports MindFusion.Drawing

Public Class frmTreeView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handed unchanged to the find dialog so it can list individuals; this form does not read it
    ''' otherwise.
    ''' </summary>
    Friend dtIndividuals As DataTable
    ''' <summary>
    ''' ChangeView fills each of these with a new instance when its layout is picked; the direction
    ''' buttons later reuse only DiagramTree and DiagramTopological.
    ''' </summary>
    Friend DiagramAnneal As AnnealLayout
    Friend DiagramCircular As CircularLayout
    Friend DiagramFlow As FlowchartLayout
    Friend DiagramGrid As GridLayout
    Friend DiagramLayered As LayeredLayout
    Friend DiagramOrthogonal As OrthogonalLayout
    Friend DiagramOrthogonalRouter As OrthogonalRouter
    Friend DiagramSpring As SpringLayout
    Friend DiagramSwim As SwimlaneLayout
    Friend DiagramTopological As TopologicalLayout
    Friend DiagramTree As TreeLayout
    ''' <summary>
    ''' True only during the Application.DoEvents call in OnProgress, so any handler that would
    ''' start another Arrange sees it and returns.
    ''' </summary>
    Private bInProgress As Boolean

    Private Sub frmTreeView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Button_Print.Text = LangConvert("print")
        Me.Button_Find.Text = LangConvert("search")

        DiagramView.AutoScroll = False
        DiagramView.Diagram.RestrictItemsToBounds = CType(0, RestrictToBounds)

    End Sub

    Private Sub Button_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Print.Click

        DiagramView.PrintOptions.DocumentName = "TreeView"
        DiagramView.PrintPreview()

    End Sub

    Private Function LangConvert(ByVal sTag As String) As String

        ' Looks up the interface text for a tag through language.d with the current lang setting,
        ' for the button captions.
        Return language.d(lang, langType.app, sTag, False)

    End Function

    ''' <summary>
    ''' Bound to the form's MouseWheel rather than the view's, so it runs for wheel input that
    ''' reaches the form.
    ''' </summary>
    Private Sub HandleWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseWheel
        ' Visible area in document units, so inflating it and zooming to it keeps the same centre.
        Dim visibleRect As RectangleF = DiagramView.ClientToDoc(DiagramView.ClientRectangle)
        Dim zoomFactor As Single
        If (e.Delta > 0) Then
            zoomFactor = -0.1F
        Else
            zoomFactor = +0.1F
        End If

        ' Inflate moves every side by the given amount. A 200 by 100 view with the wheel turned
        ' forward gets -20 and -10 per side and becomes 160 by 80, which zooms in; turning it back
        ' gives 240 by 120, which zooms out.
        visibleRect.Inflate(visibleRect.Width * zoomFactor, visibleRect.Height * zoomFactor)

        DiagramView.ZoomToRect(visibleRect)
    End Sub

    Private Sub Button_Find_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Find.Click
        Dim ffind As New frmTreeView_find()
        ffind.dtIndividuals = dtIndividuals

        If ffind.ShowDialog = DialogResult.OK Then
            ' The dialog reports the chosen individual's id; if no node carries that id, the view
            ' stays as it was.
            Dim n As DiagramNode = DiagramView.Diagram.FindNodeById(ffind.intSelectedId)

            If Not n Is Nothing Then
                Dim pCenter As Point = New Point(CInt(n.Bounds.X + n.Bounds.Width / 2 - DiagramView.Diagram.Bounds.Width / 2), CInt(n.Bounds.Y + n.Bounds.Height / 2 - DiagramView.Diagram.Bounds.Height / 2))

                ' Pads the node by 20 document units per side. A node at (100, 50), 60 by 30,
                ' gives the rect (80, 30, 100, 70).
                DiagramView.ZoomToRect(New RectangleF(n.Bounds.X - 20, n.Bounds.Y - 20, n.Bounds.Width + 40, n.Bounds.Height + 40))

            End If


        End If
        ' Disposed whichever way the dialog closed, since ShowDialog does not free it.
        ffind.Dispose()

    End Sub

    Private Sub Button_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Up.Click
        If bInProgress Then Return

        ' Reuses the TreeLayout that ChangeView built, keeping its other settings and changing
        ' only the direction.
        Me.DiagramTree.Direction = TreeLayoutDirections.BottomToTop
        Me.DiagramTree.Arrange(Me.DiagramView.Diagram)
        ' The diagram bounds are refitted after each rearrangement, with a margin of 1, because
        ' the new direction changes the diagram's extent.
        Me.DiagramView.Diagram.ResizeToFitItems(1.0F)

        EnableAllOrientationButtons()

        ' Runs after EnableAllOrientationButtons, so the current direction is the only one left
        ' disabled.
        CType(sender, Button).Enabled = False
        Me.DiagramView.Focus()

    End Sub

    Private Sub Button_Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Right.Click
        If bInProgress Then Return
        ' In topological mode only left and right apply: right maps to Straight and left to
        ' Reversed.
        If Me.clayout.Text = "TopologicalLayout" Then
            Me.DiagramTopological.Direction = Direction.Straight
            Me.DiagramTopological.Arrange(Me.DiagramView.Diagram)
        Else
            Me.DiagramTree.Direction = TreeLayoutDirections.LeftToRight
            Me.DiagramTree.Arrange(Me.DiagramView.Diagram)
        End If

        Me.DiagramView.Diagram.ResizeToFitItems(1.0F)

        EnableAllOrientationButtons()

        CType(sender, Button).Enabled = False
        Me.DiagramView.Focus()

    End Sub

    Private Sub Button_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Down.Click
        If bInProgress Then Return

        Me.DiagramTree.Direction = TreeLayoutDirections.TopToBottom
        Me.DiagramTree.Arrange(Me.DiagramView.Diagram)
        Me.DiagramView.Diagram.ResizeToFitItems(1.0F)

        EnableAllOrientationButtons()

        CType(sender, Button).Enabled = False
        Me.DiagramView.Focus()

    End Sub

    Private Sub Button_Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Left.Click
        If bInProgress Then Return
        If Me.clayout.Text = "TopologicalLayout" Then
            Me.DiagramTopological.Direction = Direction.Reversed
            Me.DiagramTopological.Arrange(Me.DiagramView.Diagram)
        Else
            Me.DiagramTree.Direction = TreeLayoutDirections.RightToLeft
            Me.DiagramTree.Arrange(Me.DiagramView.Diagram)
        End If

        Me.DiagramView.Diagram.ResizeToFitItems(1.0F)

        EnableAllOrientationButtons()

        CType(sender, Button).Enabled = False
        Me.DiagramView.Focus()

    End Sub

    ''' <summary>
    ''' In topological mode Up and Down are skipped, so they stay disabled from ChangeView's earlier
    ''' DisableAllOrientationButtons call.
    ''' </summary>
    Private Sub EnableAllOrientationButtons()

        Button_Left.Enabled = True
        Button_Right.Enabled = True
        If Me.clayout.Text <> "TopologicalLayout" Then
            Button_Down.Enabled = True
            Button_Up.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' After this, only the tree and topological cases in ChangeView enable the buttons again;
    ''' other layouts leave them all off.
    ''' </summary>
    Private Sub DisableAllOrientationButtons()

        Button_Down.Enabled = False
        Button_Left.Enabled = False
        Button_Right.Enabled = False
        Button_Up.Enabled = False

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll

        ' The trackbar value is used as the zoom percentage; the view's ZoomFactorChanged event
        ' then writes the rounded value back.
        DiagramView.ZoomFactor = TrackBar1.Value

    End Sub

    Private Sub zoomin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoomin.Click

        Me.DiagramView.ZoomIn()

    End Sub


    Private Sub zoomout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoomout.Click

        Me.DiagramView.ZoomOut()

    End Sub


    Private Sub DiagramView_ZoomFactorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramView.ZoomFactorChanged

        ' Keeps the trackbar in step when the zoom changes through the wheel, the zoom buttons, a
        ' double-click or the find dialog.
        TrackBar1.Value = CInt(DiagramView.ZoomFactor)

    End Sub

    Private Sub DiagramView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramView.MouseDoubleClick

        ' altPressed is true only between an Alt keydown and the next keyup on DiagramView. Alt plus
        ' double-click zooms out.
        If altPressed Then
            Me.DiagramView.ZoomOut()
        Else
            Me.DiagramView.ZoomIn()
        End If

    End Sub
    Dim altPressed As Boolean
    Private Sub DiagramView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DiagramView.KeyDown

        ' Set from the key event, so pressing any key without Alt also clears it.
        altPressed = e.Alt
    End Sub
    Private Sub DiagramView_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DiagramView.KeyUp
        altPressed = False
    End Sub

    ''' <summary>
    ''' Any clayout text that matches no case, including an empty one, falls through to the tree
    ''' layout.
    ''' </summary>
    Public Sub ChangeView()
        If bInProgress Then Return

        ' The wait cursor and disabled buttons cover the whole Arrange, which can run long and
        ' pumps messages through OnProgress.
        Cursor = Cursors.WaitCursor
        DisableAllOrientationButtons()

        Select Case clayout.Text
            Case "AnnealLayout"
                DiagramAnneal = New AnnealLayout
                DiagramAnneal.Progress = AddressOf OnProgress
                DiagramAnneal.KeepGroupLayout = True
                DiagramAnneal.Arrange(Me.DiagramView.Diagram)
            Case "CircularLayout"
                DiagramCircular = New CircularLayout
                DiagramCircular.Progress = AddressOf OnProgress
                DiagramCircular.KeepGroupLayout = True
                DiagramCircular.Arrange(Me.DiagramView.Diagram)
            Case "FlowchartLayout"
                DiagramFlow = New FlowchartLayout
                DiagramFlow.KeepGroupLayout = True
                DiagramFlow.Progress = AddressOf OnProgress
                DiagramFlow.Arrange(Me.DiagramView.Diagram)
            Case "GridLayout"
                DiagramGrid = New GridLayout
                DiagramGrid.KeepGroupLayout = True
                DiagramGrid.Progress = AddressOf OnProgress
                DiagramGrid.Arrange(Me.DiagramView.Diagram)
            Case "LayeredLayout"
                DiagramLayered = New LayeredLayout
                DiagramLayered.Progress = AddressOf OnProgress
                DiagramLayered.KeepGroupLayout = True
                DiagramLayered.Arrange(Me.DiagramView.Diagram)
            Case "OrthogonalLayout"
                DiagramOrthogonal = New OrthogonalLayout
                DiagramOrthogonal.KeepGroupLayout = True
                DiagramOrthogonal.Progress = AddressOf OnProgress
                DiagramOrthogonal.Arrange(Me.DiagramView.Diagram)

            Case "OrthogonalRouter"
                DiagramOrthogonalRouter = New OrthogonalRouter
                DiagramOrthogonalRouter.Progress = AddressOf OnProgress
                DiagramOrthogonalRouter.KeepGroupLayout = True
                DiagramOrthogonalRouter.Arrange(Me.DiagramView.Diagram)

            Case "SpringLayout"
                DiagramSpring = New SpringLayout
                DiagramSpring.KeepGroupLayout = True
                DiagramSpring.Progress = AddressOf OnProgress
                DiagramSpring.Arrange(Me.DiagramView.Diagram)
            Case "SwimlaneLayout"
                DiagramSwim = New SwimlaneLayout
                DiagramSwim.KeepGroupLayout = True
                DiagramSwim.Progress = AddressOf OnProgress
                DiagramSwim.Arrange(Me.DiagramView.Diagram)
            Case "TopologicalLayout"
                DiagramTopological = New TopologicalLayout
                DiagramTopological.KeepGroupLayout = True
                DiagramTopological.Progress = AddressOf OnProgress
                DiagramTopological.Arrange(Me.DiagramView.Diagram)

                ' Only this case and the tree case enable the direction buttons, because their
                ' handlers work only with these two layout objects.
                EnableAllOrientationButtons()

            Case Else
                ' A fresh TreeLayout each time resets the direction to top-to-bottom, so a
                ' direction chosen earlier is not kept.
                DiagramTree = New TreeLayout
                DiagramTree.Progress = AddressOf OnProgress
                DiagramTree.Type = CType(1, TreeLayoutType)
                DiagramTree.Direction = TreeLayoutDirections.TopToBottom
                DiagramTree.LinkStyle = CType(2, TreeLayoutLinkType)
                DiagramTree.CompactAssistants = False
                DiagramTree.LevelDistance = 20
                DiagramTree.KeepGroupLayout = True
                DiagramTree.Arrange(Me.DiagramView.Diagram)

                EnableAllOrientationButtons()
        End Select


        ' Fits the zoom to the new arrangement first, then shrinks or grows the diagram bounds
        ' around the moved items.
        DiagramView.ZoomToFit()
        DiagramView.Diagram.ResizeToFitItems(1.0F)
        Cursor = Cursors.Default
    End Sub

    Private Sub clayout_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles clayout.SelectedIndexChanged
        ChangeView()
    End Sub

    ''' <summary>
    ''' Called by the layout with c steps done out of n. For example, c = 3 and n = 12 gives 100 * 3
    ''' / 12 = 25 percent. VB's / divides in floating point, so n = 0 yields a non-finite value that
    ''' CInt cannot convert.
    ''' </summary>
    Public Sub OnProgress(ByVal c As Integer, ByVal n As Integer)
        ProgressBar1.Value = CInt(100 * c / n)
        ProgressBar1.Refresh()
        ' Lets the bar repaint during Arrange, but it also processes other queued input, so
        ' controls can react before the layout finishes; handlers that start an arrangement
        ' return while it runs.
        bInProgress = True
        Application.DoEvents()
        bInProgress = False
    End Sub
End Class

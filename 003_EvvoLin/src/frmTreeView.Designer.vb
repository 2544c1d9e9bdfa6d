<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTreeView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DiagramView = New MindFusion.Diagramming.WinForms.DiagramView()
        Me.Button_Print = New System.Windows.Forms.Button()
        Me.Button_Find = New System.Windows.Forms.Button()
        Me.Button_Left = New System.Windows.Forms.Button()
        Me.Button_Right = New System.Windows.Forms.Button()
        Me.Button_Down = New System.Windows.Forms.Button()
        Me.Button_Up = New System.Windows.Forms.Button()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.zoomin = New System.Windows.Forms.Button()
        Me.zoomout = New System.Windows.Forms.Button()
        Me.clayout = New System.Windows.Forms.ComboBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DiagramView
        '
        Me.DiagramView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DiagramView.AutoScrollAmount = 10.0!
        Me.DiagramView.BackColor = System.Drawing.SystemColors.Control
        Me.DiagramView.Behavior = CType(12, MindFusion.Diagramming.Behavior)
        Me.DiagramView.ControlHandlesStyle = CType(4, MindFusion.Diagramming.HandlesStyle)
        Me.DiagramView.ControlMouseAction = CType(1, MindFusion.Diagramming.ControlMouseAction)
        Me.DiagramView.DelKeyAction = CType(0, MindFusion.Diagramming.DelKeyAction)
        Me.DiagramView.Location = New System.Drawing.Point(12, 83)
        Me.DiagramView.MiddleButtonActions = CType(0, MindFusion.Diagramming.MouseButtonActions)
        Me.DiagramView.ModificationStart = CType(0, MindFusion.Diagramming.ModificationStart)
        Me.DiagramView.Name = "DiagramView"
        Me.DiagramView.RightButtonActions = CType(2, MindFusion.Diagramming.MouseButtonActions)
        Me.DiagramView.Size = New System.Drawing.Size(984, 635)
        Me.DiagramView.TabIndex = 0
        Me.DiagramView.Text = "DiagramView"
        '
        'Button_Print
        '
        Me.Button_Print.Location = New System.Drawing.Point(9, 33)
        Me.Button_Print.Name = "Button_Print"
        Me.Button_Print.Size = New System.Drawing.Size(75, 23)
        Me.Button_Print.TabIndex = 3
        Me.Button_Print.Text = "Print"
        Me.Button_Print.UseVisualStyleBackColor = True
        '
        'Button_Find
        '
        Me.Button_Find.Location = New System.Drawing.Point(90, 33)
        Me.Button_Find.Name = "Button_Find"
        Me.Button_Find.Size = New System.Drawing.Size(75, 23)
        Me.Button_Find.TabIndex = 4
        Me.Button_Find.Text = "Find"
        Me.Button_Find.UseVisualStyleBackColor = True
        '
        'Button_Left
        '
        Me.Button_Left.Location = New System.Drawing.Point(190, 33)
        Me.Button_Left.Name = "Button_Left"
        Me.Button_Left.Size = New System.Drawing.Size(23, 23)
        Me.Button_Left.TabIndex = 5
        Me.Button_Left.Text = "←"
        Me.Button_Left.UseVisualStyleBackColor = True
        '
        'Button_Right
        '
        Me.Button_Right.Location = New System.Drawing.Point(232, 33)
        Me.Button_Right.Name = "Button_Right"
        Me.Button_Right.Size = New System.Drawing.Size(23, 23)
        Me.Button_Right.TabIndex = 6
        Me.Button_Right.Text = "→"
        Me.Button_Right.UseVisualStyleBackColor = True
        '
        'Button_Down
        '
        Me.Button_Down.Location = New System.Drawing.Point(211, 54)
        Me.Button_Down.Name = "Button_Down"
        Me.Button_Down.Size = New System.Drawing.Size(23, 23)
        Me.Button_Down.TabIndex = 7
        Me.Button_Down.Text = "↓"
        Me.Button_Down.UseVisualStyleBackColor = True
        '
        'Button_Up
        '
        Me.Button_Up.Location = New System.Drawing.Point(211, 12)
        Me.Button_Up.Name = "Button_Up"
        Me.Button_Up.Size = New System.Drawing.Size(23, 23)
        Me.Button_Up.TabIndex = 8
        Me.Button_Up.Text = "↑"
        Me.Button_Up.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBar1.LargeChange = 50
        Me.TrackBar1.Location = New System.Drawing.Point(516, 32)
        Me.TrackBar1.Maximum = 500
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(480, 45)
        Me.TrackBar1.TabIndex = 9
        Me.TrackBar1.TickFrequency = 10
        '
        'zoomin
        '
        Me.zoomin.Location = New System.Drawing.Point(363, 33)
        Me.zoomin.Name = "zoomin"
        Me.zoomin.Size = New System.Drawing.Size(75, 23)
        Me.zoomin.TabIndex = 10
        Me.zoomin.Text = "+"
        Me.zoomin.UseVisualStyleBackColor = True
        '
        'zoomout
        '
        Me.zoomout.Location = New System.Drawing.Point(444, 33)
        Me.zoomout.Name = "zoomout"
        Me.zoomout.Size = New System.Drawing.Size(75, 23)
        Me.zoomout.TabIndex = 11
        Me.zoomout.Text = "-"
        Me.zoomout.UseVisualStyleBackColor = True
        '
        'clayout
        '
        Me.clayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.clayout.FormattingEnabled = True
        Me.clayout.Items.AddRange(New Object() {"AnnealLayout", "CircularLayout", "FlowchartLayout", "GridLayout", "LayeredLayout", "OrthogonalLayout", "OrthogonalRouter", "SpringLayout", "SwimlaneLayout", "TopologicalLayout", "TreeLayout"})
        Me.clayout.Location = New System.Drawing.Point(9, 6)
        Me.clayout.Name = "clayout"
        Me.clayout.Size = New System.Drawing.Size(156, 21)
        Me.clayout.TabIndex = 13
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(525, 67)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(471, 10)
        Me.ProgressBar1.TabIndex = 14
        '
        'frmTreeView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.clayout)
        Me.Controls.Add(Me.zoomout)
        Me.Controls.Add(Me.zoomin)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Button_Up)
        Me.Controls.Add(Me.Button_Down)
        Me.Controls.Add(Me.Button_Right)
        Me.Controls.Add(Me.Button_Left)
        Me.Controls.Add(Me.Button_Find)
        Me.Controls.Add(Me.Button_Print)
        Me.Controls.Add(Me.DiagramView)
        Me.Name = "frmTreeView"
        Me.Text = "frmTreeView"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents DiagramView As MindFusion.Diagramming.WinForms.DiagramView
    Friend WithEvents Button_Print As System.Windows.Forms.Button
    Friend WithEvents Button_Find As System.Windows.Forms.Button
    Friend WithEvents Button_Left As System.Windows.Forms.Button
    Friend WithEvents Button_Right As System.Windows.Forms.Button
    Friend WithEvents Button_Down As System.Windows.Forms.Button
    Friend WithEvents Button_Up As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents zoomin As System.Windows.Forms.Button
    Friend WithEvents zoomout As System.Windows.Forms.Button
    Friend WithEvents clayout As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class

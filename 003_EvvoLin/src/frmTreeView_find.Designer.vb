<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTreeView_find
    Inherits System.Windows.Forms.Form

    'Der Designer benötigt die Form zum Bearbeiten.
    'Das Tool kann mit dem Windows-Formular-Designer
    'geändert werden.
    'Änderungen mit dem Text-Editor können dazu führen,
    'dass die Daten im Designer getrennt von Ihrem Software-Code bleiben.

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDateTimeColumn1 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn
        Dim GridViewDateTimeColumn2 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Me.Button_Ok = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.RadGridView_Individuals = New Telerik.WinControls.UI.RadGridView
        CType(Me.RadGridView_Individuals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button_Ok
        '
        Me.Button_Ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Ok.Location = New System.Drawing.Point(12, 305)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Button_Ok.TabIndex = 1
        Me.Button_Ok.Text = "Ok"
        Me.Button_Ok.UseVisualStyleBackColor = True
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.Location = New System.Drawing.Point(93, 305)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Button_Cancel.TabIndex = 2
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'RadGridView_Individuals
        '
        Me.RadGridView_Individuals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadGridView_Individuals.AutoScroll = True
        Me.RadGridView_Individuals.AutoSizeRows = True
        Me.RadGridView_Individuals.EnableHotTracking = False
        Me.RadGridView_Individuals.Location = New System.Drawing.Point(16, 16)
        Me.RadGridView_Individuals.Margin = New System.Windows.Forms.Padding(7)
        '
        '
        '
        Me.RadGridView_Individuals.MasterTemplate.AllowAddNewRow = False
        Me.RadGridView_Individuals.MasterTemplate.AllowDeleteRow = False
        Me.RadGridView_Individuals.MasterTemplate.AllowEditRow = False
        Me.RadGridView_Individuals.MasterTemplate.AllowRowResize = False
        GridViewTextBoxColumn1.FieldName = "IndividualID"
        GridViewTextBoxColumn1.FormatString = ""
        GridViewTextBoxColumn1.HeaderText = "ID"
        GridViewTextBoxColumn1.Name = "IndividualID"
        GridViewTextBoxColumn1.StretchVertically = False
        GridViewTextBoxColumn2.FieldName = "Givenname"
        GridViewTextBoxColumn2.FormatString = ""
        GridViewTextBoxColumn2.HeaderText = "Givenname"
        GridViewTextBoxColumn2.Name = "Givenname"
        GridViewTextBoxColumn2.StretchVertically = False
        GridViewTextBoxColumn2.Width = 130
        GridViewTextBoxColumn3.FieldName = "Surname"
        GridViewTextBoxColumn3.FormatString = ""
        GridViewTextBoxColumn3.HeaderText = "Surname"
        GridViewTextBoxColumn3.Name = "Surname"
        GridViewTextBoxColumn3.StretchVertically = False
        GridViewTextBoxColumn3.Width = 130
        GridViewDateTimeColumn1.FieldName = "_Birthdate"
        GridViewDateTimeColumn1.FormatString = ""
        GridViewDateTimeColumn1.HeaderText = "Birthdate"
        GridViewDateTimeColumn1.Name = "_Birthdate"
        GridViewDateTimeColumn1.StretchVertically = False
        GridViewDateTimeColumn1.Width = 80
        GridViewDateTimeColumn2.FieldName = "_Deathdate"
        GridViewDateTimeColumn2.FormatString = ""
        GridViewDateTimeColumn2.HeaderText = "Deathdate"
        GridViewDateTimeColumn2.Name = "_Deathdate"
        GridViewDateTimeColumn2.StretchVertically = False
        GridViewDateTimeColumn2.Width = 80
        GridViewTextBoxColumn4.FieldName = "Birthdate"
        GridViewTextBoxColumn4.FormatString = ""
        GridViewTextBoxColumn4.HeaderText = "Birthdatetext"
        GridViewTextBoxColumn4.IsVisible = False
        GridViewTextBoxColumn4.Name = "Birthdate"
        GridViewTextBoxColumn5.FieldName = "Deathdate"
        GridViewTextBoxColumn5.FormatString = ""
        GridViewTextBoxColumn5.HeaderText = "Deathdatetext"
        GridViewTextBoxColumn5.IsVisible = False
        GridViewTextBoxColumn5.Name = "Deathdate"
        Me.RadGridView_Individuals.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewDateTimeColumn1, GridViewDateTimeColumn2, GridViewTextBoxColumn4, GridViewTextBoxColumn5})
        Me.RadGridView_Individuals.MasterTemplate.EnableFiltering = True
        Me.RadGridView_Individuals.MasterTemplate.EnableGrouping = False
        Me.RadGridView_Individuals.MasterTemplate.ShowRowHeaderColumn = False
        Me.RadGridView_Individuals.MasterTemplate.VerticalScrollState = Telerik.WinControls.UI.ScrollState.AlwaysShow
        Me.RadGridView_Individuals.Name = "RadGridView_Individuals"
        Me.RadGridView_Individuals.ReadOnly = True
        Me.RadGridView_Individuals.ShowCellErrors = False
        Me.RadGridView_Individuals.ShowGroupPanel = False
        Me.RadGridView_Individuals.ShowRowErrors = False
        Me.RadGridView_Individuals.Size = New System.Drawing.Size(485, 277)
        Me.RadGridView_Individuals.TabIndex = 3
        Me.RadGridView_Individuals.Text = "RadGridView_Individuals"
        '
        'frmTreeView_find
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 338)
        Me.Controls.Add(Me.RadGridView_Individuals)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Ok)
        Me.Name = "frmTreeView_find"
        Me.Text = "frmTreeView_find"
        CType(Me.RadGridView_Individuals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents RadGridView_Individuals As Telerik.WinControls.UI.RadGridView
End Class

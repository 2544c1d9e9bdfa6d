Imports GlacialComponents.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GlColumn1 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn2 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn3 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Dim GlColumn4 As GlacialComponents.Controls.GLColumn = New GlacialComponents.Controls.GLColumn
        Me.lblSearchFor = New System.Windows.Forms.Label
        Me.lstIndividual = New GlacialComponents.Controls.GlacialList
        Me.btnPrintPreview = New System.Windows.Forms.Button
        Me.btnShowData = New System.Windows.Forms.Button
        Me.cboCriteria = New System.Windows.Forms.ComboBox
        Me.grpSearchIn = New System.Windows.Forms.GroupBox
        Me.chkPlace = New System.Windows.Forms.CheckBox
        Me.chkNotes = New System.Windows.Forms.CheckBox
        Me.chkEvents = New System.Windows.Forms.CheckBox
        Me.chkSources = New System.Windows.Forms.CheckBox
        Me.chkAddress = New System.Windows.Forms.CheckBox
        Me.chkDates = New System.Windows.Forms.CheckBox
        Me.chkNames = New System.Windows.Forms.CheckBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.cboSearchFor1 = New System.Windows.Forms.ComboBox
        Me.cboSearchFor2 = New System.Windows.Forms.ComboBox
        Me.lblCriteria = New System.Windows.Forms.Label
        Me.grpSearchIn.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.Location = New System.Drawing.Point(8, 20)
        Me.lblSearchFor.Name = "lblSearchFor"
        Me.lblSearchFor.Size = New System.Drawing.Size(61, 17)
        Me.lblSearchFor.TabIndex = 0
        Me.lblSearchFor.Text = "Search For "
        '
        'lstIndividual
        '
        Me.lstIndividual.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstIndividual.BackColor = System.Drawing.SystemColors.Window
        GlColumn1.ItemComparerType = GlacialComponents.Controls.Common.ItemComparerTypes.Numeric
        GlColumn1.Name = "colID"
        GlColumn1.Text = "ID"
        GlColumn1.Width = 75
        GlColumn2.Name = "colSearchIn"
        GlColumn2.Text = "Search In"
        GlColumn2.Width = 180
        GlColumn3.Name = "colDescription"
        GlColumn3.Text = "Description"
        GlColumn3.Width = 180
        GlColumn4.Name = "colFullName"
        GlColumn4.Text = "FullName"
        GlColumn4.Width = 170
        Me.lstIndividual.Columns.AddRange(New GlacialComponents.Controls.GLColumn() {GlColumn1, GlColumn2, GlColumn3, GlColumn4})
        Me.lstIndividual.ControlStyle = GlacialComponents.Controls.GLControlStyles.SuperFlat
        Me.lstIndividual.GridLineStyle = GlacialComponents.Controls.GLGridLineStyles.gridDashed
        Me.lstIndividual.HotTrackingColor = System.Drawing.SystemColors.HotTrack
        Me.lstIndividual.ImageList = Nothing
        Me.lstIndividual.Location = New System.Drawing.Point(8, 134)
        Me.lstIndividual.Name = "lstIndividual"
        Me.lstIndividual.SelectedTextColor = System.Drawing.SystemColors.HighlightText
        Me.lstIndividual.SelectionColor = System.Drawing.SystemColors.Highlight
        Me.lstIndividual.Size = New System.Drawing.Size(574, 208)
        Me.lstIndividual.SuperFlatHeaderColor = System.Drawing.Color.FromArgb(177, 204, 244)
        Me.lstIndividual.TabIndex = 12
        Me.lstIndividual.Text = "GlacialList1"
        Me.lstIndividual.UnfocusedSelectionColor = System.Drawing.SystemColors.Highlight
        '
        'btnPrintPreview
        '
        Me.btnPrintPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrintPreview.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintPreview.Location = New System.Drawing.Point(370, 352)
        Me.btnPrintPreview.Name = "btnPrintPreview"
        Me.btnPrintPreview.Size = New System.Drawing.Size(100, 23)
        Me.btnPrintPreview.TabIndex = 17
        Me.btnPrintPreview.Text = "Print Preview"
        '
        'btnShowData
        '
        Me.btnShowData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowData.Location = New System.Drawing.Point(478, 352)
        Me.btnShowData.Name = "btnShowData"
        Me.btnShowData.Size = New System.Drawing.Size(100, 23)
        Me.btnShowData.TabIndex = 16
        Me.btnShowData.Text = "Show Data"
        '
        'cboCriteria
        '
        Me.cboCriteria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCriteria.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCriteria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCriteria.ItemHeight = 13
        Me.cboCriteria.Items.AddRange(New Object() {"Only the top condition", "And", "Or"})
        Me.cboCriteria.Location = New System.Drawing.Point(80, 44)
        Me.cboCriteria.Name = "cboCriteria"
        Me.cboCriteria.Size = New System.Drawing.Size(270, 21)
        Me.cboCriteria.TabIndex = 1
        '
        'grpSearchIn
        '
        Me.grpSearchIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSearchIn.Controls.Add(Me.chkPlace)
        Me.grpSearchIn.Controls.Add(Me.chkNotes)
        Me.grpSearchIn.Controls.Add(Me.chkEvents)
        Me.grpSearchIn.Controls.Add(Me.chkSources)
        Me.grpSearchIn.Controls.Add(Me.chkAddress)
        Me.grpSearchIn.Controls.Add(Me.chkDates)
        Me.grpSearchIn.Controls.Add(Me.chkNames)
        Me.grpSearchIn.Location = New System.Drawing.Point(360, 6)
        Me.grpSearchIn.Name = "grpSearchIn"
        Me.grpSearchIn.Size = New System.Drawing.Size(220, 126)
        Me.grpSearchIn.TabIndex = 20
        Me.grpSearchIn.TabStop = False
        Me.grpSearchIn.Text = "Search In:"
        '
        'chkPlace
        '
        Me.chkPlace.Checked = True
        Me.chkPlace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlace.Location = New System.Drawing.Point(24, 94)
        Me.chkPlace.Name = "chkPlace"
        Me.chkPlace.Size = New System.Drawing.Size(82, 20)
        Me.chkPlace.TabIndex = 26
        Me.chkPlace.Text = "Place"
        '
        'chkNotes
        '
        Me.chkNotes.Checked = True
        Me.chkNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNotes.Location = New System.Drawing.Point(124, 70)
        Me.chkNotes.Name = "chkNotes"
        Me.chkNotes.Size = New System.Drawing.Size(82, 20)
        Me.chkNotes.TabIndex = 25
        Me.chkNotes.Text = "Notes"
        '
        'chkEvents
        '
        Me.chkEvents.Checked = True
        Me.chkEvents.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEvents.Location = New System.Drawing.Point(124, 22)
        Me.chkEvents.Name = "chkEvents"
        Me.chkEvents.Size = New System.Drawing.Size(82, 20)
        Me.chkEvents.TabIndex = 24
        Me.chkEvents.Text = "Events"
        '
        'chkSources
        '
        Me.chkSources.Checked = True
        Me.chkSources.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSources.Location = New System.Drawing.Point(124, 46)
        Me.chkSources.Name = "chkSources"
        Me.chkSources.Size = New System.Drawing.Size(82, 20)
        Me.chkSources.TabIndex = 23
        Me.chkSources.Text = "Sources"
        '
        'chkAddress
        '
        Me.chkAddress.Checked = True
        Me.chkAddress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddress.Location = New System.Drawing.Point(24, 70)
        Me.chkAddress.Name = "chkAddress"
        Me.chkAddress.Size = New System.Drawing.Size(82, 20)
        Me.chkAddress.TabIndex = 22
        Me.chkAddress.Text = "Address"
        '
        'chkDates
        '
        Me.chkDates.Checked = True
        Me.chkDates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDates.Location = New System.Drawing.Point(24, 46)
        Me.chkDates.Name = "chkDates"
        Me.chkDates.Size = New System.Drawing.Size(82, 20)
        Me.chkDates.TabIndex = 21
        Me.chkDates.Text = "Dates"
        '
        'chkNames
        '
        Me.chkNames.Checked = True
        Me.chkNames.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNames.Location = New System.Drawing.Point(24, 22)
        Me.chkNames.Name = "chkNames"
        Me.chkNames.Size = New System.Drawing.Size(82, 20)
        Me.chkNames.TabIndex = 20
        Me.chkNames.Text = "Names"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(278, 100)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.TabIndex = 21
        Me.btnSearch.Text = "Search"
        '
        'cboSearchFor1
        '
        Me.cboSearchFor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSearchFor1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboSearchFor1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchFor1.ItemHeight = 13
        Me.cboSearchFor1.Location = New System.Drawing.Point(80, 16)
        Me.cboSearchFor1.Name = "cboSearchFor1"
        Me.cboSearchFor1.Size = New System.Drawing.Size(270, 21)
        Me.cboSearchFor1.TabIndex = 22
        '
        'cboSearchFor2
        '
        Me.cboSearchFor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSearchFor2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboSearchFor2.Enabled = False
        Me.cboSearchFor2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchFor2.ItemHeight = 13
        Me.cboSearchFor2.Location = New System.Drawing.Point(80, 72)
        Me.cboSearchFor2.Name = "cboSearchFor2"
        Me.cboSearchFor2.Size = New System.Drawing.Size(270, 21)
        Me.cboSearchFor2.TabIndex = 23
        '
        'lblCriteria
        '
        Me.lblCriteria.AutoSize = True
        Me.lblCriteria.Location = New System.Drawing.Point(10, 48)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(44, 17)
        Me.lblCriteria.TabIndex = 24
        Me.lblCriteria.Text = "Criteria "
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(592, 382)
        Me.Controls.Add(Me.lblCriteria)
        Me.Controls.Add(Me.cboSearchFor2)
        Me.Controls.Add(Me.cboSearchFor1)
        Me.Controls.Add(Me.lblSearchFor)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.grpSearchIn)
        Me.Controls.Add(Me.btnPrintPreview)
        Me.Controls.Add(Me.btnShowData)
        Me.Controls.Add(Me.lstIndividual)
        Me.Controls.Add(Me.cboCriteria)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advance Search"
        Me.grpSearchIn.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSearchIn As System.Windows.Forms.GroupBox
    Friend WithEvents chkNames As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrintPreview As System.Windows.Forms.Button
    Friend WithEvents btnShowData As System.Windows.Forms.Button
    Friend WithEvents lblSearchFor As System.Windows.Forms.Label
    Friend WithEvents cboCriteria As System.Windows.Forms.ComboBox
    Friend WithEvents chkNotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkEvents As System.Windows.Forms.CheckBox
    Friend WithEvents chkSources As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkDates As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents cboSearchFor1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearchFor2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblCriteria As System.Windows.Forms.Label
    Friend WithEvents lstIndividual As GlacialComponents.Controls.GlacialList
    Friend WithEvents chkPlace As System.Windows.Forms.CheckBox
End Class

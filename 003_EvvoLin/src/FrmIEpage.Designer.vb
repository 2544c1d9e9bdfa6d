<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIEpage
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

    Friend WithEvents iPage As AxSHDocVw.AxWebBrowser

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIEpage))
        Me.iPage = New AxSHDocVw.AxWebBrowser
        CType(Me.iPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'iPage
        '
        Me.iPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.iPage.Enabled = True
        Me.iPage.Location = New System.Drawing.Point(0, 0)
        Me.iPage.OcxState = CType(resources.GetObject("iPage.OcxState"), System.Windows.Forms.AxHost.State)
        Me.iPage.Size = New System.Drawing.Size(624, 406)
        Me.iPage.TabIndex = 0
        '
        'frmIEpage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 406)
        Me.Controls.Add(Me.iPage)
        Me.KeyPreview = True
        Me.Name = "frmIEpage"
        Me.Text = "WinFamily Website"
        CType(Me.iPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

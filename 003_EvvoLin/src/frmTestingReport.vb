''' <summary>
''' Shows a table in a grid: svg.Bloodrelative opens it to check the rows it has worked out.
''' </summary>
Public Class frmTestingReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGrid1 As New System.Windows.Forms.DataGrid With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(DataGrid1)
    End Sub

End Class

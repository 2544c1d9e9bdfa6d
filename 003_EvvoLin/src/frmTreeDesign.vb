' Form whose constructor only builds its designer-defined controls.
Imports System.Data.SqlClient
Public Class frmTreeDesign

    Public Sub New()
        InitializeComponent()
    End Sub

End Class

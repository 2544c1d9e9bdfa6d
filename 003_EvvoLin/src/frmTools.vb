''' <summary>
''' Windows Forms form whose constructor runs base setup, then InitializeComponent.
''' </summary>
Public Class frmTools
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class

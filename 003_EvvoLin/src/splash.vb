''' <summary>
''' Splash screen form whose constructor only runs InitializeComponent.
''' </summary>
Public Class splash

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class

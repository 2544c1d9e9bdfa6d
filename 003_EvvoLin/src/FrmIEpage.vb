''' <summary>
''' Form whose constructor processes pending window messages before and after building its designer
''' controls.
''' </summary>
Public Class frmIEpage
    ''' <summary>
    ''' Stays Nothing until code outside this class assigns it.
    ''' </summary>
    Public frmMain As frmMain = Nothing
    Sub New()
        Application.DoEvents()
        InitializeComponent()
        Application.DoEvents()
    End Sub
End Class

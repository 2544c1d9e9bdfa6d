''' <summary>
''' Startup splash window; Main sets its label and shows or hides it.
''' </summary>
Public Class frmSplash


End Class

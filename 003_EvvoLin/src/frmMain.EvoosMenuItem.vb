#Region "Imports"

Imports System
Imports system.Data.OleDb
Imports System.reflection
Imports ADOX
Imports Microsoft.Win32
Imports Microsoft.VisualBasic

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Telerik menu item field on the form, declared WithEvents so the form's methods can handle
    ''' its events through Handles clauses.
    ''' </summary>
    Friend WithEvents mnuUpdatefromEVOOS2 As Telerik.WinControls.UI.RadMenuItem
#End Region

End Class

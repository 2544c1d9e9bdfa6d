#Region " Imports "

Imports System
Imports System.Data.SqlClient

Imports GlacialComponents.Controls
Imports RTBExVB
Imports SteepValley.Windows.Forms
Imports MTGCComboBox
Imports EvvoLin.ApplicationException
Imports ADOX
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

#End Region

Partial Public Class frmFamilies
    Inherits System.Windows.Forms.Form

#Region "Control Declarations"

#End Region
End Class

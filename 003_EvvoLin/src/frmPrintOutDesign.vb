''' <summary>
''' The printout design window frmMain keeps a field for; nothing opens it yet (its menu handler,
''' mnuPrintOutDesign_Activate, is empty).
''' </summary>
Public Class frmPrintOutDesign
    Inherits System.Windows.Forms.Form

End Class

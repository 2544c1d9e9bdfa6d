' Extends a Telerik list data item with a string-keyed dictionary holding arbitrary extra values.
Imports Telerik.WinControls.UI

Public Class CustomRadListItem : Inherits RadListDataItem
    Public ExtraValues As New Dictionary(Of String, Object)
End Class

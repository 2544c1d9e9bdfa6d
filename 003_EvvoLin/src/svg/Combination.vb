' Constructs one of two descendant objects for the given ID and does not keep it, so only its
' constructor's work takes effect.
Option Strict Off
Option Explicit On
Imports System.Text
Namespace svg
Public Class Combination
    Sub New(ByVal IndiID As Integer, Optional ByVal isBookForm As Boolean = False)
        Dim htmCombination As New StringBuilder


        '根節結構
        If isBookForm = False Then
            ' Taken when the optional flag is omitted or False.
            Dim cDT As New Combination_Descendant(IndiID)
        Else
            Dim cDT As New Combination_Descendant_BookForm(IndiID)
        End If

    End Sub
End Class
End Namespace

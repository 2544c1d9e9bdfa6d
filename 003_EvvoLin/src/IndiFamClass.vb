Imports SteepValley.Windows.Forms

Public Class IndiFamClass

    ''' <summary>
    ''' Only sets the pane's caption text; it is declared as a Function but returns nothing.
    ''' </summary>
    Public Shared Function changeCurrentCaption(ByVal XpCaptionPane1 As XPCaptionPane, ByVal caption As String)

        XpCaptionPane1.CaptionText = caption
    End Function
End Class

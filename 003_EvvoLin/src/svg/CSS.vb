' Builds SVG CSS rule text: each shared function returns one rule block, one declaration per
' CRLF-terminated line, for callers to concatenate.
Imports System.Text

Namespace svg
Public Class CSS
    Public Shared Function rect(ByVal fill As String, ByVal stroke As String, ByVal stroke_width As Double) As String
        Dim str As New StringBuilder
        ' The selector is the bare element name, so this rule styles every rect element rather
        ' than a class.
        str.Append("rect { " + vbCrLf)
        str.Append("fill: " + fill + ";" + vbCrLf)
        str.Append("stroke: " + stroke + ";" + vbCrLf)
        str.Append("stroke-width: " + CStr(stroke_width) + vbCrLf)
        str.Append("}" + vbCrLf)

        Return str.ToString
    End Function

    Public Shared Function line(ByVal stroke As String, ByVal stroke_width As Double) As String
        Dim str As New StringBuilder
        str.Append(".line { " + vbCrLf)
        str.Append("stroke: " + stroke + ";" + vbCrLf)
        ' Fill is fixed to none so a path with this class draws only its stroke.
        str.Append("fill: none;" + vbCrLf)
        str.Append("stroke-width: " + CStr(stroke_width) + vbCrLf)
        str.Append("}" + vbCrLf)

        Return str.ToString
    End Function

    Public Shared Function element(ByVal name As String, ByVal fill As String, ByVal fontSize As Double) As String
        Dim str As New StringBuilder
        ' Trim strips surrounding spaces from the class name; a Nothing name raises
        ' NullReferenceException here.
        str.Append("." + name.Trim + "{ " + vbCrLf)
        str.Append("fill: " + fill + ";" + vbCrLf)
        str.Append("letter-spacing: .05px;" + vbCrLf)
        str.Append("kerning: .05px;" + vbCrLf)
        ' For example, a fontSize of 12 gives "font-size: 12px;".
        str.Append("font-size: " + CStr(fontSize) + "px;" + vbCrLf)
        str.Append("font-family: Verdana, Verdana, Arial, Helvetica, sans-serif;" + vbCrLf)
        str.Append("}" + vbCrLf)

        Return str.ToString
    End Function
End Class
End Namespace

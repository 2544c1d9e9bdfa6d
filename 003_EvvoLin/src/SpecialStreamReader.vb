' Reads lines with leading whitespace trimmed and supports look-ahead: peeked lines are queued and
' returned, oldest first, by later ReadLine calls before reading continues from the stream.
Imports System.IO
Imports System.Text


Public Class SpecialStreamReader
    Inherits StreamReader

    Private LineBuffer As New List(Of String)

    Sub New(path As String, encoding As Encoding)
        MyBase.New(path, encoding)

    End Sub

    ''' <summary>
    ''' Each call reads one further line, so repeated peeks look progressively ahead; at end of
    ''' stream Nothing is queued.
    ''' </summary>
    Public Function PeekNextLineInStream() As String
        Dim _line = MyBase.ReadLine
        If _line IsNot Nothing Then _line = _line.TrimStart
        LineBuffer.Add(_line)
        Return _line
    End Function

    Public Overrides Function ReadLine() As String
        If LineBuffer.Count > 0 Then
            Dim _return = LineBuffer(0)
            LineBuffer.RemoveAt(0)

            Return _return
        Else
            ' Trimming is skipped at end of stream, where the base read returns Nothing.
            If Not Me.EndOfStream Then
                Return MyBase.ReadLine.TrimStart
            Else
                Return MyBase.ReadLine()
            End If
        End If
    End Function
End Class

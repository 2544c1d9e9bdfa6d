' Reads a whole text file into one string, and replaces a file's entire contents with a given
' string.
Imports System.IO
Public Class URL
    Public Shared Function Geturl(ByVal strfilepath As String) As String

        Dim sr As New System.IO.StreamReader(strfilepath)
        Dim input As String = sr.ReadToEnd()
        sr.Close()
        Return input


    End Function
    Public Shared Sub EditURL(ByVal strfilepath As String, ByVal strvalue As String)

        Dim writer As New StreamWriter(strfilepath)

        writer.Write(strvalue.ToString())
        writer.Close()
    End Sub

End Class

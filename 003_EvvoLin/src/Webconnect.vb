Imports System.IO
Imports System.Net

Public Class Webconnect
    ''' <summary>
    ''' Returns False when the download fails; the error is logged.
    ''' </summary>
    Public Shared Function Downloadhttp(ByVal strweblink As String, ByVal strDestination As String) As Boolean
        Dim strReceive As Integer
        ' An upper bound of 2046 gives a 2047-byte array, which matches the count passed to Read
        ' below, so one read can fill the whole buffer.
        Dim arrbytData(2046) As Byte
        Dim strOutput As Stream = Nothing
        Dim strInput As Stream = Nothing
        Try
            Application.DoEvents()

            Dim objWebrequest As HttpWebRequest
            Dim objWebResponse As HttpWebResponse

            objWebrequest = CType(WebRequest.Create(strweblink.ToString()), HttpWebRequest)
            objWebrequest.PreAuthenticate = True
            Application.DoEvents()
            objWebResponse = CType(objWebrequest.GetResponse(), HttpWebResponse)
            strInput = objWebResponse.GetResponseStream()

            Application.DoEvents()

            strOutput = File.Create(strDestination)

            Do
                Application.DoEvents()
                strReceive = strInput.Read(arrbytData, 0, 2047)

                ' Read returns 0 only at end of stream; a short read of, say, 500 bytes writes
                ' exactly those 500 bytes.
                If strReceive <= 0 Then Exit Do
                strOutput.Write(arrbytData, 0, strReceive)

            Loop
            strInput.Close()
            strOutput.Close()
            Return True
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return False
        Finally
            ' Finally runs after both the success and failure returns; on failure it releases a
            ' partly written file and the response stream.
            If strInput IsNot Nothing Then strInput.Close()
            If strOutput IsNot Nothing Then strOutput.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns True when an HTTP request to a fixed site gets any response within 10 seconds; any
    ''' exception, including a timeout, a name resolution failure or an HTTP error status, yields
    ''' False.
    ''' </summary>
    Public Shared Function IsConnectionAvailable() As Boolean
        Dim objUri As New Uri("http://www.ralnoria.com")
        Dim objWebReq As WebRequest = WebRequest.Create(objUri)
        Dim objResp As WebResponse

        ' Timeout after 10 seconds (default is 100 seconds) 
        objWebReq.Timeout = 10000

        Try
            Application.DoEvents()
            ' Attempt to resolve and connect to an Internet site
            objResp = objWebReq.GetResponse()
            objResp.Close()
            objWebReq = Nothing
            Return True
        Catch
            objWebReq = Nothing
            Return False
        End Try
    End Function
End Class

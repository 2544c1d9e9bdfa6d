Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Public Class Backup_dll

    ''' <summary>
    ''' The file is stored under the fixed entry name "ZippedFile", so the archive does not keep the
    ''' original file name.
    ''' </summary>
    Public Shared Sub ZipFile(ByVal strFileToZip As String, ByVal strZippedFile As String, ByVal nCompressionLevel As Integer, ByVal nBlockSize As Integer)
        ' Compresses a file to the Zip format using #ziplib

        ' Depends on the System.IO and Zip namespaces. 

        ' Make sure that both references are included in your project.

        ' Files and Path to Zip, and from Zip.

        ' NOTE: The file must end in the extentsion .Zip. 

        ' ex: ZipFile(".\IamZipped.txt",".\IamZipped.Zip",9,4096)

        ' Compresion levels range from 0 to 9, with 9 being highest.

        ' Block size buffers the compression stream, 4096 seems to work fine.

        ' Make sure file to zip exists.
        If System.IO.File.Exists(strFileToZip) = False Then Throw New System.IO.FileNotFoundException("The specified file " & strFileToZip & "could not be found. Zipping aborted.")

        Dim objStreamReader As System.IO.FileStream
        objStreamReader = New System.IO.FileStream(strFileToZip, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim objStreamWriter As System.IO.FileStream = Nothing
        Try

        ' Create Zip File.
        objStreamWriter = System.IO.File.Create(strZippedFile)

        ' Get compression object.
        Dim objZipStream As New Zip.ZipOutputStream(objStreamWriter)

        ' Add file to compress to a zip package.
        Dim objZipEntry As New Zip.ZipEntry("ZippedFile")

        objZipStream.PutNextEntry(objZipEntry)

        ' Set compression level.
        objZipStream.SetLevel(nCompressionLevel)

        ' Set size of buffer.
        Dim abyBuffer(nBlockSize) As Byte

        ' Track bytes read.
        Dim nSize As Integer
        ' The buffer holds nBlockSize + 1 bytes because VB array bounds are inclusive. An empty
        ' file writes zero bytes here and skips the loop.
        nSize = objStreamReader.Read(abyBuffer, 0, abyBuffer.Length)

        ' Write file into the zipped stream.
        objZipStream.Write(abyBuffer, 0, nSize)

        ' Stream to compressed file.
            ' The loop stops once the running total reaches the file length.
            Do While nSize < objStreamReader.Length
                Dim nSizeRead As Integer = objStreamReader.Read(abyBuffer, 0, abyBuffer.Length)
                objZipStream.Write(abyBuffer, 0, nSizeRead)
                nSize += nSizeRead
            Loop

        ' Finish writes the zip central directory. Without it the archive cannot be read.
        objZipStream.Finish()
        objZipStream.Close()
        objStreamReader.Close()
        Catch Exception As System.Exception
            objStreamReader.Close()
            If objStreamWriter IsNot Nothing Then objStreamWriter.Close()
            Throw Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only files directly inside strsource are added, not subfolders, and ".zip" is appended to
    ''' strdestination.
    ''' </summary>
    Public Shared Sub CreateZipFile(ByVal strsource As String, ByVal strdestination As String)
        Dim strFiles() As String = System.IO.Directory.GetFiles(strsource)
        Dim objCrc32 As New ICSharpCode.SharpZipLib.Checksum.Crc32
        Dim strFile As String
        Dim objZipStream As New ZipOutputStream(System.IO.File.Create(strdestination & ".zip"))
        Dim bytbuffer As Byte()
        Dim objZipEntry As ZipEntry
        Dim objFilestream As FileStream
        objZipStream.SetLevel(6)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
        For Each strFile In strFiles
            objFilestream = File.OpenRead(strFile)
            ' Each file is read whole into memory. Length - 1 is the upper bound, so the buffer is
            ' exactly Length bytes long, and empty for an empty file.
            ReDim bytbuffer(objFilestream.Length - 1)
            objFilestream.Read(bytbuffer, 0, bytbuffer.Length)

            objZipEntry = New ZipEntry(Path.GetFileName(strFile))
            objZipEntry.DateTime = DateTime.Now
            objZipEntry.Size = objFilestream.Length

            objFilestream.Close()

            ' The CRC is reset for each file so each checksum covers only that entry's bytes. Size
            ' and CRC are set before PutNextEntry so the entry header carries them.
            objCrc32.Reset()
            objCrc32.Update(bytbuffer)

            objZipEntry.Crc = objCrc32.Value
            objZipStream.PutNextEntry(objZipEntry)
            objZipStream.Write(bytbuffer, 0, bytbuffer.Length)
        Next
        Catch
            If objFilestream IsNot Nothing Then objFilestream.Close()
            objZipStream.Close()
            Throw
        End Try
        objZipStream.Finish()
        objZipStream.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    'Performs extraction through a Stream operation

    'filename is the name of the file to extract

    'targetdir is the target directory. Subdirectories found inside

    'of the zip file are created under the target directory.

    'set to true if you want the existing files to be overwritten

    Public Shared Sub Unzip(ByVal filename As String, ByVal targetdir As String, ByVal overwrite As Boolean)

        ' Every failure is logged and swallowed, including a rejected entry. Entries extracted
        ' before the failure stay on disk, and a missing archive returns silently.
        Dim istr As ZipInputStream = Nothing
        Try


            'Make sure the file exists

            If File.Exists(filename) = False Then Exit Sub

            Dim item As ZipEntry

            'Prepare the zip input stream

            istr = New ZipInputStream(File.OpenRead(filename))

            'Process each item in the stream

            item = istr.GetNextEntry()

            While (Not item Is Nothing)

                'Entries must resolve to a location inside the target directory

                EnsureInsideTarget(targetdir, item.Name)

                'Entries ending with "/" are subdirectories

                If Not (item.Name.LastIndexOf("/") = item.Name.Length - 1) Then


                    ' This creates the parent folder of a nested entry, so "photos/family/a.jpg"
                    ' creates targetdir\photos\family.
                    If item.Name.IndexOf("/") > 0 Then

                        If Not Directory.Exists(targetdir & "\" & item.Name.Replace("/", "\").Substring(0, item.Name.Replace("/", "\").LastIndexOf("\"))) Then

                            Directory.CreateDirectory(targetdir & "\" & item.Name.Replace("/", "\").Substring(0, item.Name.Replace("/", "\").LastIndexOf("\")))

                        End If

                    End If

                    Dim buf(2048) As Byte

                    Dim bytesread As Integer = -1

                    Dim outstr As FileStream

                    If overwrite Then

                        outstr = New FileStream(Path.Combine(targetdir, item.Name), FileMode.Create)

                    Else

                        ' CreateNew throws if the file already exists, which ends the whole
                        ' extraction.
                        outstr = New FileStream(Path.Combine(targetdir, item.Name), FileMode.CreateNew)

                    End If

                    'Read and write out all the bytes of the current item

                    Do

                        bytesread = istr.Read(buf, 0, buf.Length)

                        If bytesread > 0 Then

                            outstr.Write(buf, 0, bytesread)

                        Else

                            Exit Do

                        End If

                    Loop

                    outstr.Flush()

                    outstr.Close()

                    'Load the next item

                    item = istr.GetNextEntry()

                Else

                    Directory.CreateDirectory(targetdir & "\" & item.Name.Replace("/", "\"))

                    item = istr.GetNextEntry()

                End If

            End While


        Catch Ex As Exception

            ErrorLog.Log(Ex)

        Finally

            If istr IsNot Nothing Then istr.Close()

        End Try

    End Sub

    ''' <summary>
    ''' GetFullPath collapses ".." segments before the check. The trailing separator stops "C:\data"
    ''' from matching "C:\data2\x". An empty targetdir means the current directory.
    ''' </summary>
    Private Shared Sub EnsureInsideTarget(ByVal targetdir As String, ByVal entryName As String)
        Dim basePath As String = Path.GetFullPath(If(String.IsNullOrEmpty(targetdir), ".", targetdir))
        If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then basePath &= Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(Path.Combine(basePath, entryName.Replace("/", "\")))
        If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("The archive entry " & entryName & " lies outside the target directory. Unzipping aborted.")
        End If
    End Sub

End Class

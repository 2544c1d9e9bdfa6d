' Helper routines for a form that exports content to disk: converting colors to hex, writing text
' files, filling a DataSet from OleDb queries, and copying or resizing images into an images
' subfolder of the destination folder. createFile and copyImage both skip the per-file prompt when
' the overwrite-everything box is checked, and otherwise ask before replacing an existing file.
' Failures are passed to ErrorLog.Log rather than thrown, so callers get no exception. fillDataset
' creates and opens OleDbConn on first use and adds each query's rows to dsAll under the given
' table name.
Imports System.IO
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Text

Partial Public Class frmWebsite

    Inherits System.Windows.Forms.Form

    Dim EventPopulate As Boolean = False
    Dim bolpopulate As Boolean = True

    ''' <summary>
    ''' Each fillDataset call adds rows under its table name, so filling the same name twice appends
    ''' to that table rather than replacing it.
    ''' </summary>
    Friend dsAll As New DataSet

    Dim frmdialog As New frmWebsiteDialog

#Region " Windows Form Designer generated code "


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Each channel is padded to two uppercase hex digits, so R=10, G=255, B=0 gives "0AFF00", with
    ''' no "#" prefix.
    ''' </summary>
    Public Function getRGB(ByVal x As Color) As String

        Dim strRed As String = IIf(Hex(x.R).Length = 1, "0" & Hex(x.R), Hex(x.R))
        Dim strGreen As String = IIf(Hex(x.G).Length = 1, "0" & Hex(x.G), Hex(x.G))
        Dim strBlue As String = IIf(Hex(x.B).Length = 1, "0" & Hex(x.B), Hex(x.B))

        Return strRed & strGreen & strBlue

    End Function

    ''' <summary>
    ''' An empty path writes into strPath. Otherwise the folder is created first. If the user
    ''' declines to overwrite, the function exits and the existing file is left untouched.
    ''' </summary>
    Public Function createFile(ByVal strContent As String, ByVal strFileName As String, Optional ByVal strFilePath As String = "")
        Try
            If strFilePath = "" Then
                strFileName = strPath & "\" & strFileName
            Else
                If Not Directory.Exists(strFilePath) Then
                    Directory.CreateDirectory(strFilePath)
                End If
                strFileName = strFilePath & "\" & strFileName
            End If
            If File.Exists(strFileName) Then
                If chkOverwriteEverything.Checked = False Then
                    If MsgBox(stOverwrite & " " & strFileName & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, stConfirmOverwrite) = MsgBoxResult.No Then
                        Exit Function
                    End If
                End If
                File.Delete(strFileName)
            End If
            ' Encoding.Default writes in the system ANSI code page, so characters outside that
            ' page may not survive.
            Dim encode As Encoding = Encoding.Default ' UTF8, Default (ANSI), Unicode, ASCII
            Using myStreamWriter As New StreamWriter(strFileName, False, encode)
                myStreamWriter.Write(strContent)
            End Using
        Catch ex As Exception
            ' The exception is only logged, so the caller cannot tell that nothing was written.
            ErrorLog.Log(ex)
        End Try
    End Function

    Public Function fillDataset(ByVal strsql As String, ByVal strTableName As String)
        Try

            If OleDbConn Is Nothing Then
                OleDbConn = New OleDbConnection(OleDbProvider.OleDbConnString(True))
            End If
            ' The connection is opened only when closed and is left open afterwards, so later
            ' calls reuse it.
            If OleDbConn.State = ConnectionState.Closed Then OleDbConn.Open()

            Using command As New OleDbCommand(strsql, OleDbConn)
                Using objAdapter As New OleDbDataAdapter(command)
                    objAdapter.Fill(dsAll, strTableName)
                End Using
            End Using

        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
        End Try
    End Function


    ''' <summary>
    ''' Returns the bare file name on success and "" if the source is missing or an error occurs. A
    ''' declined overwrite exits with Nothing instead.
    ''' </summary>
    Public Function copyImage(ByVal filename As String, Optional ByVal boxWidth As Integer = 0) As String

        Dim img As System.Drawing.Bitmap
        Dim orig As System.Drawing.Bitmap
        Try

            Dim ratio As Double = 0.0

            If Not System.IO.File.Exists(filename) Then
                Return ""
            End If
            orig = New System.Drawing.Bitmap(filename.Replace("\", "/"))
            ' Mid is 1-based and LastIndexOfAny is 0-based, so +2 starts just past the last
            ' "\" or "/": "C:\pics\a.jpg" has it at 7 and Mid from 9 yields "a.jpg". With no
            ' separator, -1 + 2 = 1 keeps the whole name.
            Dim strsrc As String = Mid(filename, filename.LastIndexOfAny("\/".ToCharArray) + 2, filename.Length)

            ' The longer side is scaled to boxWidth. For example, 800x600 with boxWidth 200 gives
            ' a ratio of 0.25 and a 200x150 image, while 600x800 gives 150x200. A square image
            ' takes the height branch.
            If boxWidth > 0 Then

                If (orig.Height < orig.Width) Then
                    ' Landscape
                    ratio = boxWidth / orig.Width
                Else
                    ' Portrait
                    ratio = boxWidth / orig.Height
                End If

                ' The Double product is converted to Integer here, which rounds rather than
                ' truncates.
                Dim newWidth As Integer = ratio * orig.Width
                Dim newHeight As Integer = ratio * orig.Height

                img = New System.Drawing.Bitmap(orig, newWidth, newHeight)
            End If

            Dim strDirectory As String = txtFolderDestination.Text & "\images"
            If Not Directory.Exists(strDirectory) Then
                Directory.CreateDirectory(strDirectory)
            End If

            If File.Exists(strDirectory & "\" & strsrc) Then
                If chkOverwriteEverything.Checked = False Then
                    If MsgBox(stOverwrite & " " & strDirectory & "\" & strsrc & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, stConfirmOverwrite) = MsgBoxResult.No Then
                        If Not IsNothing(img) Then img.Dispose()
                        ' Both bitmaps are released before leaving, so the source file is no
                        ' longer held open by orig.
                        orig.Dispose()
                        Exit Function
                    End If
                End If
                File.Delete(strDirectory & "\" & strsrc)
            End If
            If boxWidth <> 0 Then
                Dim MFormat As Imaging.ImageFormat = System.Drawing.Imaging.ImageFormat.Jpeg
                ' The output format follows the file name's ending, matched case-sensitively.
                ' Names with no listed ending are saved as JPEG.
                If strsrc.EndsWith("png") Then MFormat = System.Drawing.Imaging.ImageFormat.Png
                If strsrc.EndsWith("jpg") Then MFormat = System.Drawing.Imaging.ImageFormat.Jpeg
                If strsrc.EndsWith("bmp") Then MFormat = System.Drawing.Imaging.ImageFormat.Bmp
                If strsrc.EndsWith("gif") Then MFormat = System.Drawing.Imaging.ImageFormat.Gif
                If strsrc.EndsWith("tga") Then MFormat = System.Drawing.Imaging.ImageFormat.Tiff

                img.Save((strDirectory & "\" & strsrc).Replace("\", "/"), MFormat)

            Else
                ' Without resizing, the source file is copied byte for byte and orig is used only
                ' for its dimensions.
                File.Copy(filename, txtFolderDestination.Text & "\images\" & strsrc)
            End If

            If IsNothing(img) Then
            Else
                img.Dispose()
            End If
            ' orig holds the source file open until it is disposed, so it is released here on the
            ' success path.
            orig.Dispose()

            Return strsrc
        Catch ex As Exception
            ErrorLog.Log(ex)
            Return ""
        End Try
    End Function

End Class

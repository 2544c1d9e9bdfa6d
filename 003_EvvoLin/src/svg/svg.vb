Namespace svg
''' <summary>
''' Shared fields, not constants: assigning one changes every later layout.
''' </summary>
Public Class constantValue
    Public Shared rx As Double = 1.0, ry As Double = 1.0
    Public Shared heightPadding As Short = 1
    Public Shared widthPadding As Short = 6
    Public Shared boxWidth As Short = 15
    Public Shared boxHeight As Integer = 15
    Public Shared rowPadding As Integer = 1
    Public Shared padding As Double = 1.5
End Class
Public Class circleProperties
    Public radius As Integer
    Public distance As Double
End Class
Public Class svgImage
    Public Shared Function creatingThumbnail(filename As String, boxWidth As Integer, boxHeight As Integer, Optional ByVal destinationFolder As String = "") As Boolean
        Dim ratio As Double = 0.0, filenameProper As String, originalImg As System.Drawing.Bitmap, ImgHeight As Integer, ImgWidth As Integer
        Dim thumb As System.Drawing.Bitmap, originalFolder As String, thumbnailFolder As String
        'makes sure the file to be shrunk exists
        If Not System.IO.File.Exists(filename) Then Return False
        'Create an Image object and set it to the file
        originalImg = New Drawing.Bitmap(filename)
        ' Scales the longer side to the box value and keeps the aspect ratio; 400x200 with
        ' boxWidth 15 gives ratio 0.0375, so 15x8.
        If originalImg.Height < originalImg.Width Then
            ratio = boxWidth / originalImg.Width
        Else
            ratio = boxHeight / originalImg.Height
        End If
        'Shrink the image using the dimensions
        ImgWidth = CInt(ratio * originalImg.Width)
        ImgHeight = CInt(ratio * originalImg.Height)
        thumb = New Drawing.Bitmap(originalImg, ImgWidth, ImgHeight)
        ' Mid is 1-based: "C:\a\b.jpg" gives folder "C:\a\" and name "b.jpg". Without a backslash
        ' the folder is empty, so "thumbnails" is relative.
        originalFolder = Mid(filename, 1, filename.LastIndexOf("\") + 1)
        If destinationFolder.Trim = "" Then
            thumbnailFolder = originalFolder & "thumbnails"
        Else
            thumbnailFolder = destinationFolder
        End If
        filenameProper = Mid(filename, filename.LastIndexOf("\") + 2, filename.Length) 'extract filename
        'Create the thumbnails directory in the file folder if it doesnt exist
        If Not System.IO.Directory.Exists(thumbnailFolder) Then
            System.IO.Directory.CreateDirectory(thumbnailFolder)
        End If
        'Save the shrunken file to the new folder
        thumb.Save(thumbnailFolder & "\" & filenameProper)
        'Dispose of both images
        thumb.Dispose()
        originalImg.Dispose()
        Return True
    End Function
    ''' <summary>
    ''' Blank names give an empty string and links pass through unchanged. Other names get the
    ''' family's multimedia folder for their extension prepended.
    ''' </summary>
    Public Shared Function updatePhoto(photo As String, isLink As Boolean) As String
        Dim extension As String = System.IO.Path.GetExtension(photo)
        If photo.Trim <> "" Then
            If Not isLink Then
                Return BusinessRules.getMultimediaDirectory(extension, appSettings.f("family")) & photo
            Else
                Return photo
            End If
        End If
        Return String.Empty
    End Function
End Class
End Namespace

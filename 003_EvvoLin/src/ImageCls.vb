Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Image
Imports System.Windows.Forms

Public Class ImageCls


    Private Shared MyImage As Bitmap
    Private Shared ThumbnailPadding As Integer = 5

    ''' <summary>
    ''' The component is late-bound and must expose a Filter property; entries are
    ''' description|pattern pairs, with several patterns joined by ";".
    ''' </summary>
    Public Shared Sub ImageFilter(ByVal browsercomponent As Object)
        With browsercomponent
            .Filter = "All Image Formats|*.bmp;*.emf;*.exif;*.gif;*.ico;*.jpg;*.jpeg;*.png;*.tif;*.wmf" _
                        & "|Bitmap File (*.bmp)|*.bmp" _
                        & "|Enhanced Windows Metafile (*.emf)|*.emf" _
                        & "|Exchangeable Image Format (*.exif)|*.exif" _
                        & "|Graphics Interchange Format (*.gif)|*.gif" _
                        & "|Windows Icon (*.ico)|*.ico" _
                        & "|Joint Photographic Experts Group (*.jpg, *.jpeg)|*.jpg;*.jpeg" _
                        & "|Portable Network Graphics (*.png)|*.png" _
                        & "|Tagged Image File (*.tif)|*.tif" _
                        & "|Windows Metafile (*.wmf)|*.wmf"
        End With
        browsercomponent.dispose()
    End Sub

    Public Shared Function LoadImage(ByVal strfilename As String, ByVal picbox1 As PictureBox, ByVal xHeight As Integer, ByVal xWidth As Integer) As PictureBox
        ' A Bitmap built from a path keeps the file locked while the image is alive; MyImage holds
        ' the last one loaded.
        MyImage = New Bitmap(strfilename)
        picbox1.Image = MyImage
        Return picbox1
    End Function
    ''' <summary>
    ''' Crop an Image
    ''' </summary>
    ''' <param name="Source">Source Bitmap</param>
    ''' <param name="x">starting x pixel to cut from</param>
    ''' <param name="y">starting y pixel to ct from</param>
    ''' <param name="width">width of cropped image</param>
    ''' <param name="height">hejgt of cropped image</param>
    ''' <returns>a cropped bitmap</returns>
    ''' <remarks>cropping is done using a Drawimage methode of the Graphics object</remarks>
    Public Shared Function ImageCrop(ByVal Source As Bitmap, _
    ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, _
    ByVal height As Integer) As Bitmap
        ' The result is exactly width x height; any part of the source rectangle outside Source
        ' stays transparent.
        Dim O_Bitmap As New Bitmap(width, height)
        Dim G As Graphics = Graphics.FromImage(O_Bitmap)
        'settings for best results
        G.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        G.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        G.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        'draw the image
        Dim Rect As Rectangle = New Rectangle(0, 0, width, height)
        ' Source and destination rectangles are the same size, so pixels are copied 1:1 starting
        ' at (x, y).
        G.DrawImage(Source, Rect, x, y, width, height, GraphicsUnit.Pixel)
        G.Dispose()
        Return O_Bitmap
    End Function

    Public Shared Function SaveImage(ByVal svDialog1 As SaveFileDialog, ByVal picbox As PictureBox)
        ImageFilter(svDialog1)


        svDialog1.ShowDialog()

        If svDialog1.FileName.ToString() <> "" Then
            picbox.Image.Save(svDialog1.FileName.ToString(), FormatForFile(svDialog1.FileName.ToString(), picbox.Image.RawFormat))
        End If

        svDialog1.Dispose()

        ' The picture box is disposed after saving, so the caller must not use it afterwards.
        picbox.Dispose()

    End Function

    Private Shared Function FormatForFile(ByVal path As String, ByVal fallback As ImageFormat) As ImageFormat
        Select Case IO.Path.GetExtension(path).ToLower()
            Case ".bmp" : Return ImageFormat.Bmp
            Case ".gif" : Return ImageFormat.Gif
            Case ".jpg", ".jpeg" : Return ImageFormat.Jpeg
            Case ".png" : Return ImageFormat.Png
            Case ".tif" : Return ImageFormat.Tiff
        End Select
        Return fallback
    End Function

    Public Shared Function HasImage(ByVal myimage As PictureBox) As Boolean
        If myimage.Image Is Nothing Then
            MsgBox("Drop/Load an image file first !", MsgBoxStyle.Exclamation, "No Image")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' rotation is passed to RotateFlip and must hold a RotateFlipType value; the box is resized,
    ''' so a 90 degree turn swaps its width and height.
    ''' </summary>
    Public Shared Function ImageRotate(ByVal myimage As PictureBox, ByVal rotation As ValueType) As PictureBox
        '-- rotate the image
        myimage.Image.RotateFlip(rotation)

        '-- resize the picture box
        myimage.Height = myimage.Image.Height
        myimage.Width = myimage.Image.Width

        Return myimage

    End Function
    ''' <summary>
    '''  Thumbnail size is 140px x 140px
    ''' </summary>
    ''' <param name="PBox" >PictureBox object</param>
    ''' <param name="fileName">the actual file path</param>
    ''' <returns>Thumbnail Image</returns>
    Public Shared Function LoadImage(ByVal PBox As PictureBox, ByVal fileName As String)

            Dim FileName_ As String = fileName

            Dim file As New IO.FileInfo(FileName_)
            ' The extension is lower-cased so ".JPG" matches; files of any other type leave PBox
            ' unchanged.
            Dim ext As String = file.Extension.ToLower

            ' check to see if we are dealing with an image
            Select Case ext
                Case ".gif", ".jpg", ".bmp", ".jpeg", ".png"
                    Dim img As Image
                    ' use GDI+ to draw the thumbnail if not CDR
                    If file.Extension <> ".cdr" Then
                        ' Image.FromFile keeps the file locked until the image is disposed; only
                        ' the thumbnail goes into the box.
                        img = image.FromFile(file.FullName)
                    End If


                    With PBox
                        ' The box is fixed at 140 x 140 first because its size sets the bounds for
                        ' the thumbnail.
                        .Width = 140

                        .Height = 140

                        .Image = CalculateThumbnailSize(img, PBox.Width, PBox.Height)
                        If img IsNot Nothing Then img.Dispose()
                        .Visible = True
                        ' keep the Tag for later use
                        .Tag = file.FullName

                    End With

            End Select


            Return PBox

    End Function


    ''' <summary>
    ''' maintains the aspect ratio of the thumbnail
    ''' by looking for the largest dimension
    ''' and setting it to the maximum allowed
    ''' </summary>
    Private Shared Function CalculateThumbnailSize(ByRef Img As Image, _
                        ByVal MaxWidth As Integer, _
                        ByVal MaxHeight As Integer) As Image


        ' this your element case
        If Img Is Nothing Then
            ' A missing image returns Nothing, which clears the box.
            Exit Function
        End If

        Dim Ratio As Single
        Dim H As Integer
        Dim W As Integer

        ' we need to determine whether the original is landscape, portrait,
        ' or square
        ' first calculate the width and height as if we are making it as
        ' high as MaxHeight
        ' then check if it exceesed MaxWidth, if it did, then instead
        ' make it as wide as MaxWidth; the height will be whatever corresponds
        ' to the proportion of width

        ' use the Ratio and Proportion rule
        If Img.Width / MaxWidth > Img.Height / MaxHeight Then
            ' The wider side sets the scale: 400x200 into 140x140 gives 2.86 > 1.43, so W = 140
            ' and H = 140 / 2 = 70.
            Ratio = Img.Width / Img.Height
            W = CType(Img.Width / (Img.Width / MaxWidth), Integer)
            H = CType(W / Ratio, Integer)
        Else
            ' Portrait and square images land here; 200x400 gives H = 140 and W = 70.
            Ratio = Img.Height / Img.Width
            H = CType(Img.Height / (Img.Height / MaxHeight), Integer)
            W = CType(H / Ratio, Integer)
        End If

        ' we simply use the built-in GDI+ GetThumbnailImage() function
        Return Img.GetThumbnailImage(W, H, Nothing, Nothing)

    End Function

    ' resize the image to make the preview picturebox fill
    ' the entire form width
    Private Shared Function ReSizePreviewForm(ByRef PBox As PictureBox, _
                                ByRef Img As Image, _
                                ByVal MaxWidth As Integer, _
                                ByVal MaxHeight As Integer)


        ' Same largest-side fit as CalculateThumbnailSize, using MaxWidth x MaxHeight as the
        ' bounds.
        Dim ratio As Single
        Dim H As Integer
        Dim W As Integer

        ' we need to determine whether the original is landscape, portrait,
        ' or square
        ' first calculate the width and height as if we are making it as
        ' high as MaxHeight
        ' then check if it exceesed MaxWidth, if it did, then instead
        ' make it as wide as MaxWidth; the height will be whatever corresponds
        ' to the proportion of width

        ' use the Ratio and Proportion rule
        If Img.Width / MaxWidth > Img.Height / MaxHeight Then
            ratio = Img.Width / Img.Height
            W = CType(Img.Width / (Img.Width / MaxWidth), Integer)
            H = CType(W / ratio, Integer)
        Else
            ratio = Img.Height / Img.Width
            H = CType(Img.Height / (Img.Height / MaxHeight), Integer)
            W = CType(H / ratio, Integer)
        End If

        ' we simply use the build-in GDI+ GetThumbnailImage() function 
        Return Img.GetThumbnailImage(W, H, Nothing, Nothing)
    End Function


End Class

' Provides a picture editing window. The Load event fills a thumbnail panel from the family's
' images folder, and clicking a thumbnail or dropping a file puts a detached copy of that image
' into picbox1. Left-dragging on picbox1 draws a crop rectangle and copies its coordinates into
' the text boxes, which the crop button then reads. Each edit button calls Undo to snapshot the
' current image into bmpUndo before changing the picture through ImageCls or Filters; most filters
' change the bitmap in place. Saving writes the image to the path last held in strfilename,
' choosing the format from the path's suffix.
Imports System.IO

Public Class frmPictureEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The crop origin is set on left mouse-down and the size on each left-drag move. Width and
    ''' height go negative when the drag runs left of or above the origin.
    ''' </summary>
    Dim cropX, cropY, cropWidth, cropHeight As Integer
    Public cropPen As Pen
    Public cropPenSize As Integer = 0
    Public cropDashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Public cropPenColor As Color = Color.Aquamarine
    Public c As Cursors
    Public brightnesschange, contrastchange As Integer
    Public strfilename As String
    ''' <summary>
    ''' Single-level snapshot taken by Undo before each edit. btnUndo puts this same object back
    ''' into picbox1.
    ''' </summary>
    Public bmpUndo As Bitmap
    ''' <summary>
    ''' X of the first thumbnail column and Y of the first thumbnail row.
    ''' </summary>
    Dim ThumbnailPadding As Integer = 5

    ''' <summary>
    ''' langSettings must run after InitializeComponent, because it writes control texts. It also
    ''' fills Globals.glbfamily, which Load needs.
    ''' </summary>
    Public Sub New(ByVal OwnerID As Integer, ByVal OwnerType As EvvoLin.OwnerType)
        MyBase.New()
        InitializeComponent()
        langSettings()
        _OwnerID = OwnerID
        _OwnerType = OwnerType
    End Sub

    Public Overloads Function ShowDialog(Optional ByVal OwnerID As Integer = 0, Optional ByVal OwnerType As EvvoLin.OwnerType = EvvoLin.OwnerType.None)
        MyBase.ShowDialog()
    End Function
    Public Overloads Function Show(Optional ByVal OwnerID As Integer = 0, Optional ByVal OwnerType As EvvoLin.OwnerType = EvvoLin.OwnerType.None)
        MyBase.Show()
    End Function
    Private _OwnerID As Integer
    Private _OwnerType As OwnerType
    Private _sFilename As String
    Dim stError As String
    ''' <summary>
    ''' Copies the current image into bmpUndo and disposes the previous snapshot. The old snapshot
    ''' is not disposed when it is the image picbox1 is showing, which happens right after btnUndo
    ''' has restored it.
    ''' </summary>
    Public Sub Undo()
        If Me.picbox1.Image Is Nothing Then
            Exit Sub
        End If
        Dim bmpOld As Bitmap = bmpUndo
        bmpUndo = New Bitmap(Me.picbox1.Image)
        If Not bmpOld Is Nothing AndAlso Not bmpOld Is Me.picbox1.Image Then
            bmpOld.Dispose()
        End If
    End Sub

#Region "Event Without menu.."
    Private Sub picbox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picbox1.DragDrop
        On Error GoTo L0
        Dim strFiles() As String
        Dim msg As String

        ' Only the first dropped file is used.
        strFiles = e.Data.GetData("FileDrop", False)
        If Me.picbox1.Image Is Nothing Then
        Else
            Me.picbox1.Image = Nothing
        End If

        ' Image.FromFile keeps the file locked. Copying it into a new Bitmap and disposing the
        ' loaded image releases the lock, so the same path can later be saved over.
        Me.picbox1.Image = System.Drawing.Image.FromFile(strFiles(0).ToString)
        Dim objbitmap As New Bitmap(Me.picbox1.Image)
        Me.picbox1.Image.Dispose()
        Me.picbox1.Image = objbitmap
        strfilename = strFiles(0).ToString
        Me.picbox1.Refresh()
' Reached both on success and through On Error. On success Err.Number is 0, so no message appears.
L0:
        If Err.Number <> "0" Then
            MessageBox.Show(Err.Description, " " & stError, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
    Private Sub picbox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picbox1.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, " " & stError, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    Private Sub picbox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picbox1.MouseMove
        Try
            If Me.picbox1.Image Is Nothing Then Exit Sub
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' Refresh erases the rectangle drawn on the previous move, because drawing through
                ' CreateGraphics does not persist.
                Me.picbox1.Refresh()
                ' Example: press at (10, 20) and move to (60, 45), giving width 50 and height 25.
                cropWidth = e.X - cropX
                cropHeight = e.Y - cropY
                Using g As Graphics = Me.picbox1.CreateGraphics
                    g.DrawRectangle(Me.cropPen, cropX, cropY, cropWidth, cropHeight)
                End Using
                Me.txtX.Text = cropX
                Me.txtY.Text = cropY
                Me.txtWidth.Text = cropWidth
                Me.txtHeight.Text = cropHeight
            End If
            System.GC.Collect()
        Catch ex As Exception
            ' Errors with Err.Number 5 are dropped silently during a drag. Any other error is
            ' shown.
            If Err.Number = 5 Then
                Exit Sub
            Else
                MessageBox.Show(ex.Message, " " & stError, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If


        End Try
    End Sub
    Private Sub picbox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picbox1.MouseUp
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub picbox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picbox1.MouseDown
        Try
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                cropX = e.X
                cropY = e.Y
                ' A new pen is built on each press, so changes to the public color, size or dash
                ' fields apply from the next drag.
                cropPen = New Pen(Me.cropPenColor, Me.cropPenSize)
                cropPen.DashStyle = Me.cropDashStyle
                Me.Cursor = Cursors.Cross
            End If
            Me.picbox1.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, " " & stError, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

#End Region

#Region "Event With menu button click"
    Private Sub btnCrop_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCrop.Click
        ' An X of 0 is treated as no selection. The crop resets it to 0 afterwards, so each crop
        ' needs a new drag.
        If Me.txtX.Text = 0 Then Exit Sub
        Me.Undo()
        If ImageCls.HasImage(Me.picbox1) = False Then Exit Sub
        If Me.picbox1.Image Is Nothing Then
        Else
            Me.picbox1.Image = Nothing
        End If
        ' Crops the snapshot Undo just took, not the live image. The text box strings are
        ' converted implicitly to numbers.
        Me.picbox1.Image = ImageCls.ImageCrop(Me.bmpUndo, Me.txtX.Text, Me.txtY.Text, Me.txtWidth.Text, Me.txtHeight.Text)
        Me.picbox1.Refresh()
        txtX.Text = 0
    End Sub
    Private Sub btnRotate_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotate.Click
        Try
            Me.Undo()
            If ImageCls.HasImage(Me.picbox1) = False Then Exit Sub
            ' RotateFlip turns the bitmap in place by 90 degrees clockwise. bmpUndo holds the
            ' pre-rotation copy.
            Me.picbox1.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Me.picbox1.Refresh()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try

    End Sub
    Private Sub btnInvert_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvert.Click
        Try
            Me.Undo()
            If ImageCls.HasImage(Me.picbox1) = False Then Exit Sub
            Cursor.Current = Cursors.WaitCursor
            Call Filters.Invert(CType(Me.picbox1.Image, Bitmap))
            Me.picbox1.Refresh()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub btnBrightness_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrightness.Click
        Dim f As frm_BrightnessContrast
        f = New frm_BrightnessContrast
        f.Text = "Brightness"
        f.lblmsg.Text = "Use the slider to adjust the desired " & f.Text & " level."
        Try
            Me.Undo()
            If ImageCls.HasImage(Me.picbox1) = False Then Exit Sub
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The slider results are read from members accessed through the dialog class
                ' itself, not through the instance f. A value of 0 leaves the image untouched.
                If frm_BrightnessContrast.nBrightness = 0 Then
                    Exit Sub
                Else
                    Call Filters.BrightnessFilter(frm_BrightnessContrast.nBrightness, CType(Me.picbox1.Image, Bitmap))
                    Me.picbox1.Refresh()
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            ' Runs even on the Exit Sub paths inside Try, so the dialog is always disposed.
            f.Dispose()
        End Try
    End Sub
    Private Sub btnContrast_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContrast.Click
        Dim f As frm_BrightnessContrast
        f = New frm_BrightnessContrast
        f.Text = ("Contrast")
        f.lblmsg.Text = "Use the slider to adjust the desired " & f.Text & " level."
        Try
            Me.Undo()
            If ImageCls.HasImage(Me.picbox1) = False Then Exit Sub
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If frm_BrightnessContrast.nContrast = 0 Then
                    Exit Sub
                Else
                    Call Filters.ContrastFilter(frm_BrightnessContrast.nContrast, CType(Me.picbox1.Image, Bitmap))
                    Me.picbox1.Refresh()
                End If
            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        Finally
            f.Dispose()
        End Try

    End Sub
    Private Sub btnGrayscale_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrayscale.Click
        Try
            Me.Undo()
            If ImageCls.HasImage(Me.picbox1) = False Then Exit Sub
            Cursor.Current = Cursors.WaitCursor
            Call Filters.Grayscale(CType(Me.picbox1.Image, Bitmap))
            Me.picbox1.Refresh()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Sub btnClose_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnUndo_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        If ImageCls.HasImage(Me.picbox1) = False Then Exit Sub
        ' Only one step back is possible. A second Undo click shows the same snapshot again.
        Me.picbox1.Image = Me.bmpUndo
    End Sub
    Private Sub frmPictureEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ClearPBoxes()
        ' glbfamily holds the family's full folder, as read from the family setting.
        LoadImage(Globals.glbfamily & "\images")
    End Sub
    Public Sub LoadImage(ByVal Dirlist As String)
        Dim DirInfo As FileInfo
        Dim Dirfn As String
        Dim Img As Image
        Dim ImgX As Integer = ThumbnailPadding
        Dim PBox As PictureBox
        Dim PCount As Integer = ThumbnailPadding
        Dim ScrollMargin As Integer = -50
        Dim CursorHeight As Integer = 120
        ' Thumbnails load only into an empty panel. ClearPBoxes must run first for a reload.
        If Me.Panel3.Controls.Count > 0 Then Exit Sub

        Me.Invalidate()

        Dim bmp As Bitmap
        ' Go thru all files in the directory
        Try
            For Each Dirfn In Directory.GetFiles(Dirlist)
                ' Each file has its own Try, so one unreadable image is logged and the loop
                ' continues.
                Try
                DirInfo = New FileInfo(Dirfn)
                ' The extension test is case-sensitive. ".JPG" is accepted, but an upper-case
                ' ".PNG" or ".GIF" is skipped.
                If DirInfo.Extension = ".gif" Or DirInfo.Extension = ".jpg" _
                    Or DirInfo.Extension = ".bmp" Or DirInfo.Extension = ".JPG" _
                    Or DirInfo.Extension = ".jpeg" Or DirInfo.Extension = ".bmp" _
                     Or DirInfo.Extension = ".png" Then

                    PBox = New PictureBox
                    PBox.BorderStyle = BorderStyle.FixedSingle
                    PBox.SizeMode = PictureBoxSizeMode.CenterImage

                    ' Wraps to a new row 90 px lower. Example: with Panel3 Width 400 and Left 0,
                    ' the limit is 355. X values go 5, 79, 153, 227, 301, then 375 exceeds the
                    ' limit, so each row holds five thumbnails.
                    If ImgX > Me.Panel3.Width - Me.Panel3.Left + ThumbnailPadding + ScrollMargin Then
                        ImgX = ThumbnailPadding
                        PCount = PCount + 90
                    End If
                    If Not Img Is Nothing Then Img = Nothing
                    PBox.Image = System.Drawing.Image.FromFile(Dirfn)
                    ' Copies the loaded image and disposes the original to free the file lock. The
                    ' copy is disposed once its thumbnail exists.
                    bmp = New Bitmap(PBox.Image)
                    PBox.Image.Dispose()
                    With PBox
                        .Left = ImgX
                        .Top = PCount
                        .Width = 64
                        .Height = 64
                        .Image = CalculateThumbnailSize(bmp, PBox.Width, PBox.Height)
                        .Visible = True
                        ' The full path stored here is what OpenImage loads when the thumbnail is
                        ' clicked.
                        .Tag = DirInfo.FullName
                    End With
                    bmp.Dispose()
                    Me.Panel3.Controls.Add(PBox)
                    AddHandler PBox.Click, AddressOf OpenImage
                    ' Each thumbnail is 64 px wide but the column step is 74 px, leaving a 10 px
                    ' gap.
                    ImgX = ImgX + 72 + 2

                End If
                Catch ex1 As Exception
                    ErrorLog.Log(ex1)
                End Try
            Next

            Img = Nothing
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
    Private Function CalculateThumbnailSize(ByRef Img As Image, ByVal MaxWidth As Integer, ByVal MaxHeight As Integer) As Image
        Dim ThumbRatio As Single
        Dim sngWidth As Integer
        Dim sngHeight As Integer

        Try
            If Not Img Is Nothing Then
                ' Fits the side that overflows most and scales the other to keep the aspect ratio.
                ' Example: 640x480 into 64x64 gives 10 > 7.5, so ratio 1.333, width 64 and height
                ' 48. A Nothing image returns Nothing.
                If (Img.Width / MaxWidth) > (Img.Height / MaxHeight) Then
                    ThumbRatio = Img.Width / Img.Height
                    sngWidth = CInt(Img.Width / (Img.Width / MaxWidth))
                    sngHeight = CInt(sngWidth / ThumbRatio)
                Else
                    ThumbRatio = Img.Height / Img.Width
                    sngHeight = CInt(Img.Height / (Img.Height / MaxHeight))
                    sngWidth = CInt(sngHeight / ThumbRatio)
                End If
                CalculateThumbnailSize = Img.GetThumbnailImage(sngWidth, sngHeight, Nothing, Nothing)

            End If
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Private Function ReSizePreviewForm(ByRef PBox As PictureBox, ByRef Img As Image, ByVal MaxWidth As Integer, ByVal MaxHeight As Integer)
        Dim ThumbRatio As Single
        Dim sngWidth As Integer
        Dim sngHeight As Integer

        Try
            ' Same scaling as CalculateThumbnailSize, without the Nothing check. A Nothing image
            ' throws, the error is logged, and the result is Nothing.
            If (Img.Width / MaxWidth) > (Img.Height / MaxHeight) Then
                ThumbRatio = Img.Width / Img.Height
                sngWidth = CInt(Img.Width / (Img.Width / MaxWidth))
                sngHeight = CInt(sngWidth / ThumbRatio)
            Else
                ThumbRatio = Img.Height / Img.Width
                sngHeight = CInt(Img.Height / (Img.Height / MaxHeight))
                sngWidth = CInt(sngHeight / ThumbRatio)
            End If

            ReSizePreviewForm = Img.GetThumbnailImage(sngWidth, sngHeight, Nothing, Nothing)

        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Function
    Private Sub ClearPBoxes()
        Dim I As Integer
        ' Runs backwards because removing a control shifts the indexes of the ones after it.
        For I = Me.Panel3.Controls.Count - 1 To 0 Step -1
            Me.Panel3.Controls.Remove(Me.Panel3.Controls(I))
        Next
    End Sub

    Private Sub OpenImage(ByVal sender As Object, ByVal e As System.EventArgs)
        ' sender is the thumbnail PictureBox, and its Tag is read late-bound as the file path. The
        ' copy-and-dispose step frees the file lock.
        Me.picbox1.Image = Image.FromFile(sender.tag)
        Dim objbitmap As New Bitmap(Me.picbox1.Image)
        Me.picbox1.Image.Dispose()
        Me.picbox1.Image = objbitmap
        lblFilename.Text = "Filename: " & System.IO.Path.GetFileName(sender.tag)
        lblDefaultPath.Text = "DefaultPath: " & Globals.glbfamily & "\images"
        strfilename = sender.Tag
    End Sub

    Private Sub btnSave_Activate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim objfromatImage As Imaging.ImageFormat
            ' The bitmap is copied first because picbox1, Panel3 and all controls are disposed or
            ' cleared before the save.
            Dim objbitmap As New Bitmap(Me.picbox1.Image)
            Me.picbox1.Image = Nothing
            Me.picbox1.Dispose()
            Me.Panel3.Dispose()
            bmpUndo = Nothing
            Me.Controls.Clear()
            ' JPEG is the default. The suffix checks are case-sensitive and have no dot, and a
            ' later match overrides an earlier one. A "tga" suffix is written as TIFF.
            objfromatImage = Imaging.ImageFormat.Jpeg
            If strfilename.EndsWith("png") Then
                objfromatImage = Imaging.ImageFormat.Png
            End If
            If strfilename.EndsWith("jpg") Then
                objfromatImage = Imaging.ImageFormat.Jpeg
            End If
            If strfilename.EndsWith("bmp") Then
                objfromatImage = Imaging.ImageFormat.Bmp
            End If
            If strfilename.EndsWith("gif") Then
                objfromatImage = Imaging.ImageFormat.Gif
            End If
            If strfilename.EndsWith("tga") Then
                objfromatImage = Imaging.ImageFormat.Tiff
            End If
            objbitmap.Save(strfilename, objfromatImage)
            MsgBox("Successfully Saved")
            Me.Close()
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
#End Region
    Private Sub frmPictureEditor_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Disposes the form as soon as it closes, so the instance cannot be shown again.
        Dispose()
    End Sub

    Private Sub langSettings()
        Try
            ' Language and family settings are loaded into Globals before any text lookup, since
            ' each lookup takes Globals.lang.
            Globals.lang = appSettings.f("language")
            Globals.glbfamily = appSettings.f("family")
            Me.Text = language.d(Globals.lang, langType.app, "picture_editor", False)
            btnSave.Text = language.d(Globals.lang, langType.app, "save_record", False)
            btnUndo.Text = language.d(Globals.lang, langType.app, "undo", False)
            btnCrop.Text = language.d(Globals.lang, langType.app, "crop", False)
            btnRotate.Text = language.d(Globals.lang, langType.app, "rotate", False)
            btnInvert.Text = language.d(Globals.lang, langType.app, "invert", False)
            btnBrightness.Text = language.d(Globals.lang, langType.app, "brightness", False)
            btnGrayscale.ToolTipText = language.d(Globals.lang, langType.app, "grayscale", False)
            btnContrast.Text = language.d(Globals.lang, langType.app, "contrast", False)
            btnClose.Text = language.d(Globals.lang, langType.app, "close", False)
            XpTaskBoxSpecial1.Text = language.d(Globals.lang, langType.app, "images", False)
            GroupBox1.Text = language.d(Globals.lang, langType.app, "details", False) & "..."
            lblDefaultPath.Text = language.d(Globals.lang, langType.app, "default_path", False) & ":"
            lblFilename.Text = language.d(Globals.lang, langType.app, "filename", False)
            stError = language.d(Globals.lang, langType.err, "error", False)
        Catch ex As Exception
            ErrorLog.Log(ex)
        End Try
    End Sub
End Class

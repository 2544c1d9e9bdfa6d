' Applies point-wise colour filters to a Bitmap in place: contrast, brightness, inversion,
' grayscale, per-channel offsets and gamma. Each public function first rejects 8-bit indexed
' bitmaps with a message box and returns Nothing. It then locks the whole image as 24bpp RGB and
' walks it row by row, moving a raw pointer three bytes per pixel and skipping the stride padding
' at each row's end. Finally it unlocks and returns the same Bitmap object it was given. The
' pointer, loop counters and channel values live in shared fields, and every function resets them
' before use.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class Filters

    ''' <summary>
    ''' Holds the lock from LockBits between the pixel loop and UnlockBits. UnlockBits must be
    ''' called with it, or the bitmap stays locked.
    ''' </summary>
    Dim Shared bmData As BitmapData
    Dim Shared ptr As IntPtr
    Dim Shared Red As Integer
    Dim Shared Green As Integer
    Dim Shared Blue As Integer
    Dim Shared x As Integer
    Dim Shared y As Integer
    ''' <summary>
    ''' Padding bytes at the end of each row. A 5-pixel-wide row uses 15 bytes; if the stride is 16,
    ''' this is 1.
    ''' </summary>
    Dim Shared nOffset As Integer

    ''' <summary>
    ''' ContrastValue must lie in -100..100; otherwise Nothing is returned and the bitmap is left
    ''' untouched. Each channel is centred on 0.5, scaled by the squared level, and clamped. With
    ''' ContrastValue 50 the level is 1.5² = 2.25, so a channel of 200 becomes ((0.784 - 0.5) × 2.25
    ''' + 0.5) × 255 ≈ 290, clamped to 255. At -100 the level is 0 and every channel becomes 128.
    ''' </summary>
    Shared Function ContrastFilter(ByVal ContrastValue As Integer, ByRef b As Bitmap) As Bitmap
        Dim ContrastLevel As Double
        Dim fColorValue As Double

        If b.PixelFormat = PixelFormat.Format8bppIndexed Then
            MsgBox("256 colors bitmap are not supported.", MsgBoxStyle.Critical, "Error")
            Return Nothing
        End If

        If ContrastValue < -100 Or ContrastValue > 100 Then Return Nothing

        Dim g As Bitmap = b
        Dim rec As New Rectangle(0, 0, b.Width, b.Height)
        ' Asking for Format24bppRgb gives a three-bytes-per-pixel buffer whatever the bitmap's own
        ' format. Changes made to it are written back when UnlockBits runs.
        bmData = g.LockBits(rec, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

        ptr = bmData.Scan0
        nOffset = bmData.Stride - b.Width * 3

        ' Squaring makes the curve steeper for positive values and flatter for negative ones. A
        ' value of 0 gives a level of 1, which leaves pixels unchanged.
        ContrastLevel = (100 + ContrastValue) / 100
        ContrastLevel *= ContrastLevel

        For y = 0 To b.Height - 1
            For x = 0 To b.Width - 1
                ' In a 24bpp buffer the bytes of a pixel are stored blue, green, red, so offset 0
                ' is blue.
                Blue = Marshal.ReadByte(ptr, 0)
                fColorValue = CDbl(Blue / 255)
                fColorValue -= 0.5
                fColorValue *= ContrastLevel
                fColorValue += 0.5
                fColorValue *= 255
                If (fColorValue < 0) Then fColorValue = 0
                If (fColorValue > 255) Then fColorValue = 255
                Marshal.WriteByte(ptr, 0, CByte(fColorValue))

                Green = Marshal.ReadByte(ptr, 1)
                fColorValue = CDbl(Green / 255)
                fColorValue -= 0.5
                fColorValue *= ContrastLevel
                fColorValue += 0.5
                fColorValue *= 255
                If (fColorValue < 0) Then fColorValue = 0
                If (fColorValue > 255) Then fColorValue = 255
                Marshal.WriteByte(ptr, 1, CByte(fColorValue))

                Red = Marshal.ReadByte(ptr, 2)
                fColorValue = CDbl(Red / 255)
                fColorValue -= 0.5
                fColorValue *= ContrastLevel
                fColorValue += 0.5
                fColorValue *= 255
                If (fColorValue < 0) Then fColorValue = 0
                If (fColorValue > 255) Then fColorValue = 255
                Marshal.WriteByte(ptr, 2, CByte(fColorValue))

                ptr = New IntPtr(ptr.ToInt64 + 3)
            Next
            ' Skips the row padding, so ptr lands on the first pixel of the next row.
            ptr = New IntPtr(ptr.ToInt64 + nOffset)
        Next
        ' The returned bitmap is the caller's own object, modified in place.
        b.UnlockBits(bmData)
        Return b
    End Function

    ''' <summary>
    ''' Adds BrightnessValue to every byte and clamps to 0..255. For example, 250 + 20 gives 255.
    ''' There is no range check, so values beyond ±255 simply saturate. A value of 0 returns Nothing
    ''' rather than the bitmap.
    ''' </summary>
    Shared Function BrightnessFilter(ByVal BrightnessValue As Integer, ByRef b As Bitmap) As Bitmap
        Dim tmp As Integer

        If b.PixelFormat = PixelFormat.Format8bppIndexed Then
            MsgBox("256 colors bitmap are not supported.", MsgBoxStyle.Critical, "Error")
            Return Nothing
        End If

        If BrightnessValue = 0 Then Return Nothing

        Dim g As Bitmap = b
        Dim rec As New Rectangle(0, 0, b.Width, b.Height)

        bmData = g.LockBits(rec, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

        ptr = bmData.Scan0
        nOffset = bmData.Stride - b.Width * 3

        For y = 0 To b.Height - 1
            ' Every channel gets the same change, so the loop walks the row byte by byte (Width ×
            ' 3 bytes) instead of pixel by pixel.
            For x = 0 To b.Width * 3 - 1
                tmp = Marshal.ReadByte(ptr, 0)
                tmp = tmp + BrightnessValue
                If tmp > 255 Then tmp = 255
                If tmp < 0 Then tmp = 0
                Marshal.WriteByte(ptr, 0, CByte(tmp))
                ptr = New IntPtr(ptr.ToInt64 + 1)
            Next
            ptr = New IntPtr(ptr.ToInt64 + nOffset)
        Next

        b.UnlockBits(bmData)
        Return b
    End Function

    ''' <summary>
    ''' Replaces each byte with 255 minus itself; for example, 30 becomes 225. Applying it twice
    ''' restores the original.
    ''' </summary>
    Shared Function Invert(ByRef b As Bitmap) As Bitmap

        If b.PixelFormat = PixelFormat.Format8bppIndexed Then
            MsgBox("256 colors bitmap are not supported.", MsgBoxStyle.Critical, "Error")
            Return Nothing
        End If

        Dim g As Bitmap = b
        Dim rec As New Rectangle(0, 0, b.Width, b.Height)

        bmData = g.LockBits(rec, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

        ptr = bmData.Scan0
        nOffset = bmData.Stride - b.Width * 3

        For y = 0 To b.Height - 1
            For x = 0 To b.Width * 3 - 1
                Marshal.WriteByte(ptr, 0, CByte(255 - Marshal.ReadByte(ptr, 0)))
                ptr = New IntPtr(ptr.ToInt64 + 1)
            Next
            ptr = New IntPtr(ptr.ToInt64 + nOffset)
        Next

        b.UnlockBits(bmData)
        Return b
    End Function

    ''' <summary>
    ''' The weights sum to 1, so the intensity never exceeds 255. For R=200, G=100, B=50 it is 59.8
    ''' + 58.7 + 5.7 = 124.2, stored as 124 in all three channels.
    ''' </summary>
    Shared Function Grayscale(ByRef b As Bitmap) As Bitmap
        Dim Intensity As Byte
        If b.PixelFormat = PixelFormat.Format8bppIndexed Then
            MsgBox("256 colors bitmap are not supported.", MsgBoxStyle.Critical, "Error")
            Return Nothing
        End If

        Dim g As Bitmap = b
        Dim rec As New Rectangle(0, 0, b.Width, b.Height)

        bmData = g.LockBits(rec, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

        ptr = bmData.Scan0
        nOffset = bmData.Stride - b.Width * 3

        For y = 0 To b.Height - 1
            For x = 0 To b.Width - 1
                Blue = Marshal.ReadByte(ptr, 0)
                Green = Marshal.ReadByte(ptr, 1)
                Red = Marshal.ReadByte(ptr, 2)

                Intensity = CByte((0.299 * Red + 0.587 * Green + 0.114 * Blue))
                Marshal.WriteByte(ptr, 0, Intensity)
                Marshal.WriteByte(ptr, 1, Intensity)
                Marshal.WriteByte(ptr, 2, Intensity)

                ptr = New IntPtr(ptr.ToInt64 + 3)
            Next
            ptr = New IntPtr(ptr.ToInt64 + nOffset)
        Next

        b.UnlockBits(bmData)
        Return b
    End Function

    ''' <summary>
    ''' The parameters come in the order red, blue, green, unlike AdjustGamma's red, green, blue.
    ''' Each offset is added to its channel and the result is clamped to 0..255.
    ''' </summary>
    Shared Function AdjustColors(ByRef b As Bitmap, ByVal RedValue As Integer, ByVal BlueValue As Integer, ByVal GreenValue As Integer) As Bitmap
        If b.PixelFormat = PixelFormat.Format8bppIndexed Then
            MsgBox("256 colors bitmap are not supported.", MsgBoxStyle.Critical, "Error")
            Return Nothing
        End If

        Dim g As Bitmap = b
        Dim rec As New Rectangle(0, 0, b.Width, b.Height)

        bmData = g.LockBits(rec, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

        ptr = bmData.Scan0
        nOffset = bmData.Stride - b.Width * 3

        For y = 0 To b.Height - 1
            For x = 0 To b.Width - 1
                Blue = Marshal.ReadByte(ptr, 0)
                Green = Marshal.ReadByte(ptr, 1)
                Red = Marshal.ReadByte(ptr, 2)

                Red = Red + RedValue
                Red = Math.Max(Red, 0)
                Red = Math.Min(Red, 255)

                Green = Green + GreenValue
                Green = Math.Max(Green, 0)
                Green = Math.Min(Green, 255)

                Blue = Blue + BlueValue
                Blue = Math.Max(Blue, 0)
                Blue = Math.Min(Blue, 255)

                Marshal.WriteByte(ptr, 0, CByte(Blue))
                Marshal.WriteByte(ptr, 1, CByte(Green))
                Marshal.WriteByte(ptr, 2, CByte(Red))

                ptr = New IntPtr(ptr.ToInt64 + 3)
            Next
            ptr = New IntPtr(ptr.ToInt64 + nOffset)
        Next
        b.UnlockBits(bmData)
        Return b
    End Function

    ''' <summary>
    ''' Each gamma must lie in 0.2..5; otherwise Nothing is returned before anything is locked. The
    ''' three 256-entry lookup tables are built once, so the pixel loop does only table lookups.
    ''' </summary>
    Shared Function AdjustGamma(ByRef b As Bitmap, ByVal RedValue As Double, ByVal GreenValue As Double, ByVal BlueValue As Double) As Bitmap
        Dim GammaRed(256) As Byte
        Dim GammaGreen(256) As Byte
        Dim GammaBlue(256) As Byte
        Dim count As Integer

        If b.PixelFormat = PixelFormat.Format8bppIndexed Then
            MsgBox("256 colors bitmap are not supported.", MsgBoxStyle.Critical, "Error")
            Return Nothing
        End If

        If RedValue < 0.2 Or RedValue > 5 Then Return Nothing
        If GreenValue < 0.2 Or GreenValue > 5 Then Return Nothing
        If BlueValue < 0.2 Or BlueValue > 5 Then Return Nothing

        For count = 0 To 255
            ' Computes 255 × (c/255)^(1/gamma), rounds it, and caps it at 255. With gamma 2 and c
            ' = 64: (0.251)^0.5 × 255 ≈ 127.8, plus 0.5 gives 128. Values above 1 brighten the
            ' mid-tones.
            GammaRed(count) = CByte((Math.Min(255, CInt((255 * ((count / 255) ^ (1 / RedValue))) + 0.5))))
            GammaGreen(count) = CByte((Math.Min(255, CInt((255 * ((count / 255) ^ (1 / GreenValue))) + 0.5))))
            GammaBlue(count) = CByte((Math.Min(255, CInt((255 * ((count / 255) ^ (1 / BlueValue))) + 0.5))))
        Next

        Dim g As Bitmap = b
        Dim rec As New Rectangle(0, 0, b.Width, b.Height)

        bmData = g.LockBits(rec, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

        ptr = bmData.Scan0
        nOffset = bmData.Stride - b.Width * 3

        For y = 0 To b.Height - 1
            For x = 0 To b.Width - 1
                ' Each byte read indexes its own channel's table. Only indices 0..255 are filled,
                ' which covers every byte value.
                Marshal.WriteByte(ptr, 0, GammaBlue(CInt(Marshal.ReadByte(ptr, 0))))
                Marshal.WriteByte(ptr, 1, GammaGreen(CInt(Marshal.ReadByte(ptr, 1))))
                Marshal.WriteByte(ptr, 2, GammaRed(CInt(Marshal.ReadByte(ptr, 2))))

                ptr = New IntPtr(ptr.ToInt64 + 3)
            Next
            ptr = New IntPtr(ptr.ToInt64 + nOffset)
        Next
        b.UnlockBits(bmData)
        Return b
    End Function
End Class

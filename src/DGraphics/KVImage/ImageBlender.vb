Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace KVImage

    ''' <summary>
    ''' Blends a rectangle of one 32bpp ARGB bitmap into another with a raster or a blend mode
    ''' operation.
    ''' </summary>
    Public Class ImageBlender

#Region " Enums "

        ''' <summary>
        ''' SourceCopy is handled in BlendImages alone. Blend_Hue to Blend_Luminosity work on the
        ''' whole colour in BlendPixel. Every other member goes channel by channel to BlendChannel,
        ''' where Blend_Normal has no case of its own, falls to Case Else and yields the source
        ''' channel.
        ''' </summary>
        Public Enum BlendOperation
            SourceCopy
            ROP_SourceAND
            ROP_SourcePaint
            ROP_SourceInvert
            ROP_SourceErase
            ROP_NOTSourceErase
            ROP_MergePaint
            Blend_Normal
            Blend_Darken
            Blend_Multiply
            Blend_ColorBurn
            Blend_Lighten
            Blend_Screen
            Blend_Overlay
            Blend_ColorDodge
            Blend_SoftLight
            Blend_HardLight
            Blend_PinLight
            Blend_Difference
            Blend_Exclusion
            Blend_Hue
            Blend_Saturation
            Blend_Color
            Blend_Luminosity
        End Enum

#End Region

#Region " Blending "

        ''' <summary>
        ''' Changes aDest in place over the aWidth x aHeight rectangle at (aDestX, aDestY), from the
        ''' rectangle of aSource at (aSrcX, aSrcY). SourceCopy replaces the pixels, alpha included;
        ''' every other operation blends its result in by the source alpha.
        ''' </summary>
        Public Sub BlendImages(ByVal aDest As Bitmap, ByVal aDestX As Integer, ByVal aDestY As Integer, ByVal aWidth As Integer, ByVal aHeight As Integer, ByVal aSource As Bitmap, ByVal aSrcX As Integer, ByVal aSrcY As Integer, ByVal aOperation As BlendOperation)
            ' Both rectangles are read before anything is written, so when aDest and aSource are
            ' the same bitmap with overlapping rectangles, each pixel is still worked out from
            ' unchanged values. Nothing here clips the rectangles, so each must lie inside its
            ' bitmap.
            Dim dest() As Integer = ReadPixels(aDest, New Rectangle(aDestX, aDestY, aWidth, aHeight))
            Dim src() As Integer = ReadPixels(aSource, New Rectangle(aSrcX, aSrcY, aWidth, aHeight))
            ' dest and src have the same length and row-by-row order, so index i is the same
            ' offset within both rectangles.
            For i As Integer = 0 To dest.Length - 1
                If aOperation = BlendOperation.SourceCopy Then
                    dest(i) = src(i)
                Else
                    dest(i) = BlendPixel(src(i), dest(i), aOperation)
                End If
            Next
            WritePixels(aDest, New Rectangle(aDestX, aDestY, aWidth, aHeight), dest)
        End Sub

        Private Shared Function BlendPixel(ByVal aSrc As Integer, ByVal aDst As Integer, ByVal aOperation As BlendOperation) As Integer
            ' The And 255 masks are needed because >> on a negative Integer, which any alpha of
            ' 128 or more gives, shifts in sign bits.
            Dim s() As Double = {(aSrc >> 16) And 255, (aSrc >> 8) And 255, aSrc And 255}
            Dim d() As Double = {(aDst >> 16) And 255, (aDst >> 8) And 255, aDst And 255}
            Dim a As Integer = (aSrc >> 24) And 255
            Dim dA As Integer = (aDst >> 24) And 255
            Dim b(2) As Double
            ' Hue takes the source's hue with the destination's saturation and luminosity.
            ' Saturation gives the destination the source's saturation. Color puts the
            ' destination's luminosity on the source colour. Luminosity puts the source's
            ' luminosity on the destination colour.
            Select Case aOperation
                Case BlendOperation.Blend_Hue
                    b = SetLum(SetSat(s, Sat(d)), Lum(d))
                Case BlendOperation.Blend_Saturation
                    b = SetLum(SetSat(d, Sat(s)), Lum(d))
                Case BlendOperation.Blend_Color
                    b = SetLum(s, Lum(d))
                Case BlendOperation.Blend_Luminosity
                    b = SetLum(d, Lum(s))
                Case Else
                    For c As Integer = 0 To 2
                        b(c) = BlendChannel(CInt(s(c)), CInt(d(c)), aOperation)
                    Next
            End Select
            ' Source over destination: where the destination is transparent, the source colour
            ' stands in for the blend result.
            Dim sA As Double = a / 255, dstA As Double = dA / 255
            ' Example: source alpha 128 over an opaque destination gives outA 1, so mixed is the
            ' clamped blend result and v is about 0.502 of it plus 0.498 of the destination.
            ' Multiply with s 200 and d 100 gives b 78.43 and v 89. When both alphas are 0, outA
            ' is 0 and the pixel becomes 0, transparent black.
            Dim outA As Double = sA + dstA * (1 - sA)
            Dim result As Integer = CInt(outA * 255) << 24
            For c As Integer = 0 To 2
                Dim mixed As Double = (1 - dstA) * s(c) + dstA * Clamp(b(c))
                ' v is a weighted mean of mixed and d(c), whose weights sA and (1 - sA) * dstA add
                ' up to outA. Both values lie in 0 to 255, so v does too and cannot spill into the
                ' next channel's bits.
                Dim v As Integer = If(outA > 0, CInt((sA * mixed + (1 - sA) * dstA * d(c)) / outA), 0)
                result = result Or (v << (16 - 8 * c))
            Next
            Return result
        End Function

        ''' <summary>
        ''' The separable operations on one channel, source s and destination d, both 0 to 255.
        ''' </summary>
        Private Shared Function BlendChannel(ByVal s As Integer, ByVal d As Integer, ByVal aOperation As BlendOperation) As Double
            ' The / operator divides in floating point, so fractions are kept until BlendPixel
            ' rounds. ColorBurn and ColorDodge can return values outside 0 to 255, which
            ' BlendPixel clamps.
            Select Case aOperation
                Case BlendOperation.ROP_SourceAND
                    Return s And d
                Case BlendOperation.ROP_SourcePaint
                    Return s Or d
                Case BlendOperation.ROP_SourceInvert
                    Return s Xor d
                Case BlendOperation.ROP_SourceErase
                    ' Not on an Integer also sets every bit above the low 8, so And 255 brings the
                    ' result back to a channel value.
                    Return s And (Not d) And 255
                Case BlendOperation.ROP_NOTSourceErase
                    Return (Not (s Or d)) And 255
                Case BlendOperation.ROP_MergePaint
                    Return ((Not s) Or d) And 255
                Case BlendOperation.Blend_Darken
                    Return Math.Min(s, d)
                Case BlendOperation.Blend_Lighten
                    Return Math.Max(s, d)
                Case BlendOperation.Blend_Multiply
                    Return s * d / 255
                Case BlendOperation.Blend_Screen
                    Return 255 - (255 - s) * (255 - d) / 255
                Case BlendOperation.Blend_Overlay
                    ' Overlay is HardLight with source and destination swapped, so the destination
                    ' picks the branch. For s 200 and d 100 this gives 2 * 100 * 200 / 255, about
                    ' 156.9.
                    Return BlendChannel(d, s, BlendOperation.Blend_HardLight)
                Case BlendOperation.Blend_HardLight
                    ' The test is s < 128, so s 128 already takes the screen branch.
                    If s < 128 Then Return 2 * s * d / 255
                    Return 255 - 2 * (255 - s) * (255 - d) / 255
                Case BlendOperation.Blend_ColorBurn
                    ' The d = 255 test comes first, so a white destination stays white even under
                    ' s 0. Otherwise the result can go negative: s 100 and d 100 give 255 - 155 *
                    ' 255 / 100, about -140, which is clamped to 0.
                    If d = 255 Then Return 255
                    If s = 0 Then Return 0
                    Return 255 - (255 - d) * 255 / s
                Case BlendOperation.Blend_ColorDodge
                    ' The d = 0 test comes first, so a black destination stays black even under s
                    ' 255. For s 200 and d 100 the result is 100 * 255 / 55, about 463.6, which is
                    ' clamped to 255.
                    If d = 0 Then Return 0
                    If s = 255 Then Return 255
                    Return d * 255 / (255 - s)
                Case BlendOperation.Blend_SoftLight
                    Dim sn As Double = s / 255, dn As Double = d / 255
                    If sn <= 0.5 Then Return 255 * (dn - (1 - 2 * sn) * dn * (1 - dn))
                    ' Above source 0.5, the destination is pushed toward dd. The polynomial and
                    ' the square root meet at dn 0.25, where both give 0.5, so the curve has no
                    ' jump.
                    Dim dd As Double = If(dn <= 0.25, ((16 * dn - 12) * dn + 4) * dn, Math.Sqrt(dn))
                    Return 255 * (dn + (2 * sn - 1) * (dd - dn))
                Case BlendOperation.Blend_PinLight
                    ' A dark source caps the destination at 2 * s, and a light source raises it to
                    ' at least 2 * s - 255. For example, s 50 and d 120 give 100.
                    If s < 128 Then Return Math.Min(d, 2 * s)
                    Return Math.Max(d, 2 * s - 255)
                Case BlendOperation.Blend_Difference
                    Return Math.Abs(s - d)
                Case BlendOperation.Blend_Exclusion
                    Return s + d - 2 * s * d / 255
                Case Else
                    Return s
            End Select
        End Function

#End Region

#Region " Non-separable modes "

        ''' <summary>
        ''' The weights add up to 1. So a grey (c, c, c) has luminosity c, and adding the same
        ''' amount to every channel raises Lum by exactly that amount, which SetLum relies on.
        ''' </summary>
        Private Shared Function Lum(ByVal c() As Double) As Double
            Return 0.3 * c(0) + 0.59 * c(1) + 0.11 * c(2)
        End Function

        ''' <summary>
        ''' The spread between the largest and smallest channel, which is 0 for any grey.
        ''' </summary>
        Private Shared Function Sat(ByVal c() As Double) As Double
            Return Math.Max(c(0), Math.Max(c(1), c(2))) - Math.Min(c(0), Math.Min(c(1), c(2)))
        End Function

        ''' <summary>
        ''' Moves the colour to luminosity aLum, then pulls it back into 0 to 255 keeping that
        ''' luminosity.
        ''' </summary>
        Private Shared Function SetLum(ByVal c() As Double, ByVal aLum As Double) As Double()
            ' aLum always comes from Lum of a colour in 0 to 255, so l lies in that range. Hence l
            ' - n > 0 whenever n < 0, and x - l > 0 whenever x > 255, and neither division can be
            ' by zero.
            Dim delta As Double = aLum - Lum(c)
            Dim r() As Double = {c(0) + delta, c(1) + delta, c(2) + delta}
            Dim l As Double = Lum(r)
            Dim n As Double = Math.Min(r(0), Math.Min(r(1), r(2)))
            Dim x As Double = Math.Max(r(0), Math.Max(r(1), r(2)))
            For i As Integer = 0 To 2
                ' Each channel's distance from l is scaled by the same factor, which keeps Lum at
                ' l. Example: (255, 0, 0) moved to luminosity 200 gives (378.5, 123.5, 123.5).
                ' With x 378.5 the factor is 55 / 178.5, giving (255, 176.43, 176.43), whose
                ' luminosity is still 200.
                If n < 0 Then r(i) = l + (r(i) - l) * l / (l - n)
                If x > 255 Then r(i) = l + (r(i) - l) * (255 - l) / (x - l)
            Next
            Return r
        End Function

        ''' <summary>
        ''' Gives the colour saturation aSat, keeping the order of its channels.
        ''' </summary>
        Private Shared Function SetSat(ByVal c() As Double, ByVal aSat As Double) As Double()
            ' The smallest channel goes to 0 and the largest to aSat. For example, (200, 100, 50)
            ' with aSat 60 gives (60, 20, 0). A grey has range 0, so r stays (0, 0, 0).
            Dim n As Double = Math.Min(c(0), Math.Min(c(1), c(2)))
            Dim range As Double = Sat(c)
            Dim r(2) As Double
            For i As Integer = 0 To 2
                If range > 0 Then r(i) = (c(i) - n) * aSat / range
            Next
            Return r
        End Function

        ''' <summary>
        ''' Used only on the blend result b, because the source and destination channels are already
        ''' in range.
        ''' </summary>
        Private Shared Function Clamp(ByVal aValue As Double) As Double
            Return Math.Max(0, Math.Min(255, aValue))
        End Function

#End Region

#Region " Pixel access "

        ''' <summary>
        ''' Reads a rectangle of a 32bpp ARGB bitmap as one integer a pixel, row by row.
        ''' </summary>
        Friend Shared Function ReadPixels(ByVal aBitmap As Bitmap, ByVal aRect As Rectangle) As Integer()
            Dim data As BitmapData = LockAll(aBitmap)
            ' One Integer per pixel, with row y of the rectangle starting at index y * Width. An
            ' empty rectangle gives an empty array.
            Dim pixels(aRect.Width * aRect.Height - 1) As Integer
            For y As Integer = 0 To aRect.Height - 1
                ' Rows are copied one at a time because in the locked data they lie Stride bytes
                ' apart, not Width * 4.
                Marshal.Copy(RowStart(data, aRect, y), pixels, y * aRect.Width, aRect.Width)
            Next
            aBitmap.UnlockBits(data)
            Return pixels
        End Function

        ''' <summary>
        ''' aPixels is laid out as ReadPixels returns it and must hold at least Width * Height
        ''' values.
        ''' </summary>
        Friend Shared Sub WritePixels(ByVal aBitmap As Bitmap, ByVal aRect As Rectangle, ByVal aPixels() As Integer)
            Dim data As BitmapData = LockAll(aBitmap)
            For y As Integer = 0 To aRect.Height - 1
                Marshal.Copy(aPixels, y * aRect.Width, RowStart(data, aRect, y), aRect.Width)
            Next
            aBitmap.UnlockBits(data)
        End Sub

        ''' <summary>
        ''' Locks the whole bitmap: Mono's GDI+ places the lock of a part of a bitmap wrongly.
        ''' </summary>
        Private Shared Function LockAll(ByVal aBitmap As Bitmap) As BitmapData
            ' Asking for Format32bppArgb gives 4 bytes per pixel in the locked data whatever the
            ' bitmap's own format, which the X * 4 in RowStart relies on.
            Return aBitmap.LockBits(New Rectangle(Point.Empty, aBitmap.Size), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        End Function

        Private Shared Function RowStart(ByVal aData As BitmapData, ByVal aRect As Rectangle, ByVal aRow As Integer) As IntPtr
            ' Example: a rectangle at (10, 5), row 2 and a stride of 400 give 7 * 400 + 10 * 4 =
            ' 2840 bytes past Scan0.
            Return aData.Scan0 + (aRect.Y + aRow) * aData.Stride + aRect.X * 4
        End Function

#End Region

    End Class
    'class ImageBlender

End Namespace
'namespace DGraphics.KVImage

Imports System.Drawing
Imports DGraphics.KVImage

Namespace Imaging.Filters

    ''' <summary>
    ''' Fades a bitmap's alpha by a fill pattern that runs from Opacity1 to Opacity2.
    ''' </summary>
    Public Class OpacityMask

        ''' <summary>
        ''' The fill patterns, in the order that callers pass them as values.
        ''' </summary>
        Private Enum FillType
            SolidRectangle
            SolidCircle
            VerticalGradient
            HorizontalGradient
            DiagonalGradientLtoR
            DiagonalGradientRtoL
            DiagonalGradientLtoR2
            DiagonalGradientRtoL2
            RadialGradientSmall
            RadialGradientMedium
            RadialGradientBig
            RectangularGradient
            RhombGradient
            Cross
            Creative1
        End Enum

        Private _fillType As FillType
        Private _power As Double
        Private _opacity1 As Byte
        Private _opacity2 As Byte

        ''' <summary>
        ''' aPower shapes the ramp: t is raised to it, so 1 gives a straight ramp.
        ''' </summary>
        Public Sub New(ByVal aFillType As Integer, ByVal aPower As Double, ByVal aOpacity1 As Byte, ByVal aOpacity2 As Byte)
            _fillType = aFillType
            _power = aPower
            _opacity1 = aOpacity1
            _opacity2 = aOpacity2
        End Sub

        ''' <summary>
        ''' Returns a new 32bpp ARGB bitmap of the same size: colours unchanged, each alpha scaled
        ''' by the mask's opacity at that pixel.
        ''' </summary>
        Public Function Apply(ByVal aBitmap As Bitmap) As Bitmap
            Dim w As Integer = aBitmap.Width, h As Integer = aBitmap.Height
            Dim rect As New Rectangle(0, 0, w, h)
            Dim pixels() As Integer = ImageBlender.ReadPixels(aBitmap, rect)
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    Dim u As Double = If(w > 1, x / (w - 1), 0)
                    Dim v As Double = If(h > 1, y / (h - 1), 0)
                    Dim i As Integer = y * w + x
                    Dim alpha As Integer = CInt(((pixels(i) >> 24) And 255) * Opacity(u, v) / 255)
                    pixels(i) = (pixels(i) And &HFFFFFF) Or (alpha << 24)
                Next
            Next
            Dim result As New Bitmap(w, h, Drawing.Imaging.PixelFormat.Format32bppArgb)
            ImageBlender.WritePixels(result, rect, pixels)
            Return result
        End Function

        ''' <summary>
        ''' The opacity, 0 to 255, at u and v, which run from 0 to 1 across and down the bitmap.
        ''' </summary>
        Private Function Opacity(ByVal u As Double, ByVal v As Double) As Double
            Dim dx As Double = 2 * u - 1, dy As Double = 2 * v - 1
            Dim r As Double = Math.Sqrt(dx * dx + dy * dy)
            Dim t As Double
            Select Case _fillType
                Case FillType.SolidRectangle
                    Return _opacity1
                Case FillType.SolidCircle
                    Return If(r <= 1, _opacity1, 0)
                Case FillType.VerticalGradient
                    t = v
                Case FillType.HorizontalGradient
                    t = u
                Case FillType.DiagonalGradientLtoR
                    t = (u + v) / 2
                Case FillType.DiagonalGradientRtoL
                    t = (1 - u + v) / 2
                Case FillType.DiagonalGradientLtoR2
                    t = Math.Abs(u + v - 1)
                Case FillType.DiagonalGradientRtoL2
                    t = Math.Abs(v - u)
                Case FillType.RadialGradientSmall
                    t = Math.Min(1, 2 * r)
                Case FillType.RadialGradientMedium
                    t = Math.Min(1, r)
                Case FillType.RadialGradientBig
                    t = Math.Min(1, r / Math.Sqrt(2))
                Case FillType.RectangularGradient
                    t = Math.Max(Math.Abs(dx), Math.Abs(dy))
                Case FillType.RhombGradient
                    t = Math.Min(1, Math.Abs(dx) + Math.Abs(dy))
                Case FillType.Cross
                    t = Math.Min(Math.Abs(dx), Math.Abs(dy))
                Case FillType.Creative1
                    t = (1 - Math.Cos(4 * Math.PI * r)) / 2
            End Select
            Return _opacity1 + (CInt(_opacity2) - _opacity1) * Math.Pow(t, _power)
        End Function

    End Class
    'class OpacityMask

End Namespace
'namespace DGraphics.Imaging.Filters

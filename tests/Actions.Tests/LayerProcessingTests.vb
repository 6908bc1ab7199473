Imports Actions.Layers

Public Class LayerProcessingTests

    ''' <summary>
    ''' Each test gets a fresh layer, and _opt is its options object, edited directly.
    ''' </summary>
    Private _layer As New Layer
    Private _opt As LayerOptions = _layer.Options

    ''' <summary>
    ''' A layer of aWidth x aHeight pixels filled with aColor.
    ''' </summary>
    Private Sub SetPixelLayer(ByVal aWidth As Integer, ByVal aHeight As Integer, ByVal aColor As Color)
        ' Both sizes are in pixels, so the layer image is exactly aWidth x aHeight whatever the
        ' image size.
        _opt.WidthAbsolute = True
        _opt.Width = aWidth
        _opt.HeightAbsolute = True
        _opt.Height = aHeight
        _opt.BackColor = aColor
    End Sub

    <Fact>
    Public Sub BuildsTheLayerImageFromSizePositionAndSource()
        ' Pattern gives every pixel its own colour, so a copied pixel shows where it came from.
        Using img As Bitmap = Pattern(100, 50)
            ' Width and height are relative by default: 50% of 100 is 50 and 20% of 50 is 10, the
            ' size asserted below.
            _opt.Width = 50
            _opt.Height = 20
            _opt.BackColor = Color.Blue
            Using layerImage As Image = _layer.CreateInitialLayerImage(img)
                Assert.Equal(New Size(50, 10), layerImage.Size)
                Assert.Equal(Color.Blue.ToArgb(), Pixel(layerImage, 49, 9))
            End Using

            ' UseImageAsSource fills the layer from the image under it instead of from BackColor.
            ' OffsetX stays in pixels, while OffsetY becomes a percentage of the image height.
            SetPixelLayer(30, 8, Color.Blue)
            _opt.UseImageAsSource = True
            _opt.Position = LayerAlignment.BottomRight
            _opt.OffsetX = -10
            _opt.OffsetYAbsolute = False
            _opt.OffsetY = -10
            Using layerImage As Image = _layer.CreateInitialLayerImage(img)
                Assert.Equal(New Size(30, 8), layerImage.Size)
                ' Placed at (100 - 30 - 10, 50 - 8 - 10% of 50) = (60, 37).
                Assert.Equal(Pixel(img, 60, 37), Pixel(layerImage, 0, 0))
                ' Each layer pixel (x, y) matches image pixel (60 + x, 37 + y), checked here at
                ' the middle (15, 4) and the far corner (29, 7).
                Assert.Equal(Pixel(img, 75, 41), Pixel(layerImage, 15, 4))
                Assert.Equal(Pixel(img, 89, 44), Pixel(layerImage, 29, 7))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CommitsABlueLayerIntoTheMiddleOfARedImage()
        Using img As Bitmap = Solid(100, 50, Color.Red)
            ' 50% by 50% of 100 x 50 gives a 50 x 25 layer. MiddleMiddle centres it at (100 - 50)
            ' / 2 = 25 and (50 - 25) / 2 = 12.5, which lands on row 12.
            _opt.Width = 50
            _opt.Height = 50
            _opt.Position = LayerAlignment.MiddleMiddle
            _opt.BackColor = Color.Blue
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                ' The 50 x 25 layer stands at (25, 12).
                For Each p As Point In {New Point(25, 12), New Point(50, 25), New Point(74, 36)}
                    Assert.Equal(Color.Blue.ToArgb(), Pixel(result, p.X, p.Y))
                Next
                ' Just outside each edge of the block spanning x 25 to 74 and y 12 to 36, the
                ' image stays red.
                For Each p As Point In {New Point(24, 12), New Point(75, 36), New Point(50, 11), New Point(50, 37), New Point(0, 0)}
                    Assert.Equal(Color.Red.ToArgb(), Pixel(result, p.X, p.Y))
                Next
            End Using
            ' CommitLayer returns a new image and leaves the one passed in unchanged.
            Assert.Equal(Color.Red.ToArgb(), Pixel(img, 50, 25))
        End Using
    End Sub

    ''' <summary>
    ''' Source (200, 60, 128) over destination (100, 180, 70); the expected values come from the
    ''' usual formulas of each mode.
    ''' </summary>
    <Theory>
    <InlineData(LayerBlendMode.Overwrite, &HFFC83C80)>
    <InlineData(LayerBlendMode.Normal, &HFFC83C80)>
    <InlineData(LayerBlendMode.Darken, &HFF643C46)>
    <InlineData(LayerBlendMode.Multiply, &HFF4E2A23)>
    <InlineData(LayerBlendMode.ColorBurn, &HFF390000)>
    <InlineData(LayerBlendMode.Lighten, &HFFC8B480)>
    <InlineData(LayerBlendMode.Screen, &HFFDEC6A3)>
    <InlineData(LayerBlendMode.Overlay, &HFF9D8C46)>
    <InlineData(LayerBlendMode.ColorDodge, &HFFFFEB8D)>
    <InlineData(LayerBlendMode.SoftLight, &HFF869846)>
    <InlineData(LayerBlendMode.HardLight, &HFFBC5547)>
    <InlineData(LayerBlendMode.PinLight, &HFF917846)>
    <InlineData(LayerBlendMode.Difference, &HFF64783A)>
    <InlineData(LayerBlendMode.Exclusion, &HFF8F9B80)>
    <InlineData(LayerBlendMode.Hue, &HFFD7699E)>
    <InlineData(LayerBlendMode.Saturation, &HFF58BE32)>
    <InlineData(LayerBlendMode.Color, &HFFEA5EA2)>
    <InlineData(LayerBlendMode.Luminosity, &HFF429224)>
    <InlineData(LayerBlendMode.AND, &HFF403400)>
    <InlineData(LayerBlendMode.OR, &HFFECBCC6)>
    <InlineData(LayerBlendMode.XOR, &HFFAC88C6)>
    <InlineData(LayerBlendMode.Erase, &HFF880880)>
    <InlineData(LayerBlendMode.NotErase, &HFF134339)>
    <InlineData(LayerBlendMode.MergePaint, &HFF77F77F)>
    Public Sub EachBlendModeBlendsOnePixelPair(ByVal aMode As LayerBlendMode, ByVal aExpected As Integer)
        ' One pixel of each, with the layer in pixels so it covers the image exactly. Multiply,
        ' for example, gives 200 x 100 / 255 = 78 (4E), 60 x 180 / 255 = 42 (2A) and 128 x 70 /
        ' 255 = 35 (23).
        Using img As Bitmap = Solid(1, 1, Color.FromArgb(100, 180, 70))
            SetPixelLayer(1, 1, Color.FromArgb(200, 60, 128))
            _opt.BlendMode = aMode
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                ' Compared as eight hex digits so that a failure shows which channel is off.
                Assert.Equal(aExpected.ToString("X8"), Pixel(result, 0, 0).ToString("X8"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PartialAlphaBlendsInButOverwriteCopiesIt()
        Using img As Bitmap = Solid(1, 1, Color.Red)
            ' Half-transparent blue in the default Normal mode mixes with the red: 255 x (255 -
            ' 128) / 255 = 127 red, 255 x 128 / 255 = 128 blue, and the result is opaque.
            SetPixelLayer(1, 1, Color.FromArgb(128, 0, 0, 255))
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                Assert.Equal(Color.FromArgb(255, 127, 0, 128).ToArgb(), Pixel(result, 0, 0))
            End Using
            ' Overwrite puts the layer pixel in as it is, alpha included.
            _opt.BlendMode = LayerBlendMode.Overwrite
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                Assert.Equal(Color.FromArgb(128, 0, 0, 255).ToArgb(), Pixel(result, 0, 0))
            End Using
        End Using
        ' Over a transparent pixel the layer keeps its own colour.
        Using img As Bitmap = Solid(1, 1, Color.Transparent)
            ' The mode is set back because _opt still carries Overwrite from the step above.
            _opt.BlendMode = LayerBlendMode.Normal
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                Assert.Equal(Color.FromArgb(128, 0, 0, 255).ToArgb(), Pixel(result, 0, 0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LayerOverTheLeftAndTopEdgesIsClippedAndPlacedAtZero()
        ' The pattern layer goes straight to CommitLayer at the default TopLeft position, so the
        ' offsets alone put its corner at (-30, -10).
        Using img As Bitmap = Solid(100, 50, Color.Blue), layerImage As Bitmap = Pattern(40, 20)
            _opt.OffsetX = -30
            _opt.OffsetY = -10
            Using result As Image = _layer.CommitLayer(layerImage, img)
                ' Only layer columns 30 to 39 and rows 10 to 19 fall inside, landing at (0, 0) to
                ' (9, 9). Points (10, 5) and (5, 10) lie past that block and stay blue.
                Assert.Equal(Pixel(layerImage, 30, 10), Pixel(result, 0, 0))
                Assert.Equal(Pixel(layerImage, 39, 19), Pixel(result, 9, 9))
                Assert.Equal(Color.Blue.ToArgb(), Pixel(result, 10, 5))
                Assert.Equal(Color.Blue.ToArgb(), Pixel(result, 5, 10))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LayerOutsideOrFullyTransparentGivesAnUnchangedCopy()
        Using img As Bitmap = Solid(10, 10, Color.Red)
            SetPixelLayer(5, 5, Color.Blue)
            ' OffsetX 10 on a 10-pixel-wide image starts the layer past the right edge, yet
            ' CommitLayer still returns a new image.
            _opt.OffsetX = 10
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                Assert.NotSame(img, result)
                Assert.Equal(Color.Red.ToArgb(), Pixel(result, 9, 0))
            End Using
            _opt.OffsetX = 0
            ' Opacity1 0 with the default fill leaves the image red even though Opacity2 is 255.
            _opt.Opacity1 = 0
            _opt.Opacity2 = 255
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                Assert.Equal(Color.Red.ToArgb(), Pixel(result, 0, 0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GradientRunsFromOpacity1ToOpacity2()
        Using img As Bitmap = Solid(11, 1, Color.Red)
            SetPixelLayer(11, 1, Color.Blue)
            ' The layer is eleven pixels wide, so its ends are x 0 and 10. Full blue at 0 and
            ' untouched red at 10 mean the default opacities run from full to none.
            _opt.OpacityFillType = LayerOpacityFillType.HorizontalGradient
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                Assert.Equal(Color.Blue.ToArgb(), Pixel(result, 0, 0))
                Assert.Equal(Color.Red.ToArgb(), Pixel(result, 10, 0))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SolidCircleLeavesTheCornersOut()
        Using img As Bitmap = Solid(11, 11, Color.Red)
            SetPixelLayer(11, 11, Color.Blue)
            ' On an 11 x 11 layer centred at (5, 5), the corners fall outside the circle, while
            ' (0, 5), the middle of the left edge, is inside.
            _opt.OpacityFillType = LayerOpacityFillType.SolidCircle
            Using result As Image = _layer.CommitLayer(_layer.CreateInitialLayerImage(img), img)
                Assert.Equal(Color.Red.ToArgb(), Pixel(result, 0, 0))
                Assert.Equal(Color.Red.ToArgb(), Pixel(result, 10, 10))
                Assert.Equal(Color.Blue.ToArgb(), Pixel(result, 5, 5))
                Assert.Equal(Color.Blue.ToArgb(), Pixel(result, 0, 5))
            End Using
        End Using
    End Sub

End Class
'class LayerProcessingTests

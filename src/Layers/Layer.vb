' Defines the layer enums and a Layer action whose work happens in two steps rather than in Apply.
' CreateInitialLayerImage sizes and places a layer bitmap from LayerOptions, then either copies
' that area of the source image or fills it with BackColor. CommitLayer repeats the placement
' using the layer bitmap's own size, copies the source into a new 32bpp bitmap, clips the layer to
' it, masks it for opacity and blends it with an ImageBlender operation. Layer re-raises every
' OptionsChanged of its current LayerOptions and prepares its options page with those options
' before handing it out. This part of LayerOptions adds the one-line OptionsSummary.
Imports DGraphics.Imaging.Filters
Imports DGraphics.Imaging
Imports DGraphics.KVImage

Namespace Layers

#Region " Enums "

    ''' <summary>
    ''' Chosen through LayerOptions.BlendMode; CommitLayer maps each member to one ImageBlender
    ''' operation, Overwrite to SourceCopy and the six bracketed or Erase-style members to ROP
    ''' operations.
    ''' </summary>
    Public Enum LayerBlendMode
        Overwrite
        Normal
        Darken
        Multiply
        ColorBurn
        Lighten
        Screen
        Overlay
        ColorDodge
        SoftLight
        HardLight
        PinLight
        Difference
        Exclusion
        Hue
        Saturation
        Color
        Luminosity
        [AND]
        [OR]
        [XOR]
        [Erase]
        NotErase
        MergePaint
    End Enum

    ''' <summary>
    ''' Anchor of the layer inside the image; both Layer methods turn it into a top-left pixel
    ''' position before the offsets are added.
    ''' </summary>
    Public Enum LayerAlignment
        TopLeft
        TopMiddle
        TopRight
        MiddleLeft
        MiddleMiddle
        MiddleRight
        BottomLeft
        BottomMiddle
        BottomRight
    End Enum

    ''' <summary>
    ''' Declaration order matters: CommitLayer compares against VerticalGradient, so the two members
    ''' before it are treated as fills that use only Opacity1 when deciding to skip the blend.
    ''' </summary>
    Public Enum LayerOpacityFillType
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

#End Region

    ''' <summary>
    ''' The LayerOptions instance it holds is shared, not copied, so edits made through that object
    ''' reach this layer and are raised as its own OptionsChanged.
    ''' </summary>
    Public Class Layer
        Implements IAction

        ''' <summary>
        ''' Always the object whose OptionsChanged is hooked to RaiseOptionsChanged; the Options
        ''' setter moves the handler when it replaces this.
        ''' </summary>
        Private _opt As LayerOptions
        ''' <summary>
        ''' Created once per Layer and re-prepared with _opt each time it is requested or the
        ''' options are replaced.
        ''' </summary>
        Private _opg As LayerOptionsPage

        Public Event OptionsChanged() Implements IAction.OptionsChanged

#Region " Initialization "

        ''' <summary>
        ''' AddHandler needs a real object, so passing Nothing throws NullReferenceException here.
        ''' </summary>
        Public Sub New(ByVal aOptions As LayerOptions)
            _opt = aOptions
            _opg = New LayerOptionsPage
            AddHandler _opt.OptionsChanged, AddressOf RaiseOptionsChanged
        End Sub

        ''' <summary>
        ''' Starts from LayerOptions defaults: 100% by 100% of the image, top-left, Normal blend,
        ''' SolidRectangle mask with Opacity1 at 255.
        ''' </summary>
        Public Sub New()
            _opt = New LayerOptions
            _opg = New LayerOptionsPage
            AddHandler _opt.OptionsChanged, AddressOf RaiseOptionsChanged
        End Sub

#End Region

        ''' <summary>
        ''' Handler added and removed in the constructors and the Options setter; it only forwards
        ''' the event.
        ''' </summary>
        Private Sub RaiseOptionsChanged()
            RaiseEvent OptionsChanged()
        End Sub

#Region " IAction "

        ''' <summary>
        ''' Does no pixel work and only wraps the input as a success; the layer effect comes from
        ''' CreateInitialLayerImage and CommitLayer.
        ''' </summary>
        Public Function Apply(ByVal aImage As Drawing.Image) As ActionResult Implements IAction.Apply
            Return ActionResult.Success(aImage)
        End Function

        Public ReadOnly Property Category() As String Implements IAction.Category
            Get
                Return "NA"
            End Get
        End Property

        Public ReadOnly Property ChangesDimensions() As Boolean Implements IAction.ChangesDimensions
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property ChangesPalette() As Boolean Implements IAction.ChangesPalette
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String Implements IAction.Description
            Get
                Return "Layer"
            End Get
        End Property

        Public ReadOnly Property DisplayIcon() As Drawing.Image Implements IAction.DisplayIcon
            Get
                Return My.Resources.layer48
            End Get
        End Property

        Public ReadOnly Property HasOptions() As Boolean Implements IAction.HasOptions
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Help() As String Implements IAction.Help
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property Name() As String Implements IAction.Name
            Get
                Return "Layer"
            End Get
        End Property

        Public Property Options() As IActionOptions Implements IAction.Options
            Get
                Return _opt
            End Get
            Set(ByVal value As IActionOptions)
                ' Detach from the old options first so later edits to the replaced object no
                ' longer raise this layer's event.
                RemoveHandler _opt.OptionsChanged, AddressOf RaiseOptionsChanged
                ' Only a LayerOptions is accepted; any other IActionOptions type makes CType throw
                ' InvalidCastException.
                _opt = CType(value, LayerOptions)
                AddHandler _opt.OptionsChanged, AddressOf RaiseOptionsChanged
                _opg.Prepare(_opt)
            End Set
        End Property

        Public ReadOnly Property OptionsPage() As Windows.Forms.UserControl Implements IAction.OptionsPage
            Get
                ' Prepared on every read so the page shows the current options object.
                _opg.Prepare(_opt)
                Return _opg
            End Get
        End Property

        Public ReadOnly Property SupportsAlpha() As Boolean Implements IAction.SupportsAlpha
            Get
                Return True
            End Get
        End Property

#End Region

#Region " Layer Processing "

        ''' <summary>
        ''' Example: a 400x300 image with Width 50 relative, Height 100 relative and MiddleMiddle
        ''' gives a 200x300 layer at (100, 0); an OffsetX of 10 relative then moves it to x = 140.
        ''' </summary>
        Public Function CreateInitialLayerImage(ByVal aImage As Drawing.Image) As Drawing.Image
            Dim layerHeight As Integer
            If _opt.HeightAbsolute Then
                layerHeight = _opt.Height
            Else
                ' Relative size is a percent of the image, using floating division and CInt
                ' rounding; Height 50 on a 300px image gives 150.
                layerHeight = CInt(aImage.Height * (_opt.Height / 100))
            End If
            Dim layerWidth As Integer
            If _opt.WidthAbsolute Then
                layerWidth = _opt.Width
            Else
                layerWidth = CInt(aImage.Width * (_opt.Width / 100))
            End If
            Dim posX, posY As Integer
            ' No Case Else, so an alignment value outside the nine members leaves the position at
            ' (0, 0).
            Select Case _opt.Position
                Case LayerAlignment.TopLeft
                    posX = 0
                    posY = 0
                Case LayerAlignment.TopMiddle
                    ' Middle cases centre by half the size difference with banker's rounding; a
                    ' 401px image and a 200px layer give CInt(100.5) = 100.
                    posX = CInt(aImage.Width / 2 - layerWidth / 2)
                    posY = 0
                Case LayerAlignment.TopRight
                    posX = aImage.Width - layerWidth
                    posY = 0
                Case LayerAlignment.MiddleLeft
                    posX = 0
                    posY = CInt(aImage.Height / 2 - layerHeight / 2)
                Case LayerAlignment.MiddleMiddle
                    posX = CInt(aImage.Width / 2 - layerWidth / 2)
                    posY = CInt(aImage.Height / 2 - layerHeight / 2)
                Case LayerAlignment.MiddleRight
                    posX = aImage.Width - layerWidth
                    posY = CInt(aImage.Height / 2 - layerHeight / 2)
                Case LayerAlignment.BottomLeft
                    posX = 0
                    posY = aImage.Height - layerHeight
                Case LayerAlignment.BottomMiddle
                    posX = CInt(aImage.Width / 2 - layerWidth / 2)
                    posY = aImage.Height - layerHeight
                Case LayerAlignment.BottomRight
                    posX = aImage.Width - layerWidth
                    posY = aImage.Height - layerHeight
            End Select
            ' Offsets are added after alignment, in pixels or as a percent of the image size, not
            ' of the layer size; OffsetX -10 relative on a 400px image moves 40px left, and the
            ' result may lie outside the image.
            If _opt.OffsetXAbsolute Then
                posX += _opt.OffsetX
            Else
                posX = CInt(posX + aImage.Width * (_opt.OffsetX / 100))
            End If
            If _opt.OffsetYAbsolute Then
                posY += _opt.OffsetY
            Else
                posY = CInt(posY + aImage.Height * (_opt.OffsetY / 100))
            End If
            ' A computed width or height of 0 or less makes the Bitmap constructor throw
            ' ArgumentException. 32bpp ARGB keeps a transparent BackColor transparent.
            Dim bmp As New Drawing.Bitmap(layerWidth, layerHeight, Drawing.Imaging.PixelFormat.Format32bppArgb)
            Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            g.InterpolationMode = Drawing.Drawing2D.InterpolationMode.Bicubic
            ' Copies the image area the layer will cover, at the same size, so the layer starts as
            ' a copy of what lies beneath it.
            If _opt.UseImageAsSource Then
                g.DrawImage(aImage, New Drawing.Rectangle(0, 0, layerWidth, layerHeight), New Drawing.Rectangle(posX, posY, layerWidth, layerHeight), Drawing.GraphicsUnit.Pixel)
            Else
                ' With the default Transparent BackColor the layer starts empty.
                g.Clear(_opt.BackColor)
            End If
            g.Flush()
            g.Dispose()
            ' The bitmap belongs to the caller; only the Graphics is disposed here.
            Return bmp
        End Function

        ''' <summary>
        ''' Returns a new bitmap and only reads aImage and aLayerImage. Placement is computed as in
        ''' CreateInitialLayerImage but from the layer bitmap's own size, so a layer of unchanged
        ''' size made from the same options and image lands where it was cut from.
        ''' </summary>
        Public Function CommitLayer(ByVal aLayerImage As Drawing.Image, ByVal aImage As Drawing.Image) As Drawing.Image
            Dim layerBottom, layerHeight, layerLeft, layerRight, layerTop As Integer
            Dim layerWidth As Integer = aLayerImage.Width
            layerHeight = aLayerImage.Height
            Dim posX, posY As Integer
            Select Case _opt.Position
                Case LayerAlignment.TopLeft
                    posX = 0
                    posY = 0
                Case LayerAlignment.TopMiddle
                    posX = CInt(aImage.Width / 2 - layerWidth / 2)
                    posY = 0
                Case LayerAlignment.TopRight
                    posX = aImage.Width - layerWidth
                    posY = 0
                Case LayerAlignment.MiddleLeft
                    posX = 0
                    posY = CInt(aImage.Height / 2 - layerHeight / 2)
                Case LayerAlignment.MiddleMiddle
                    posX = CInt(aImage.Width / 2 - layerWidth / 2)
                    posY = CInt(aImage.Height / 2 - layerHeight / 2)
                Case LayerAlignment.MiddleRight
                    posX = aImage.Width - layerWidth
                    posY = CInt(aImage.Height / 2 - layerHeight / 2)
                Case LayerAlignment.BottomLeft
                    posX = 0
                    posY = aImage.Height - layerHeight
                Case LayerAlignment.BottomMiddle
                    posX = CInt(aImage.Width / 2 - layerWidth / 2)
                    posY = aImage.Height - layerHeight
                Case LayerAlignment.BottomRight
                    posX = aImage.Width - layerWidth
                    posY = aImage.Height - layerHeight
            End Select
            If _opt.OffsetXAbsolute Then
                posX += _opt.OffsetX
            Else
                posX = CInt(posX + aImage.Width * (_opt.OffsetX / 100))
            End If
            If _opt.OffsetYAbsolute Then
                posY += _opt.OffsetY
            Else
                posY = CInt(posY + aImage.Height * (_opt.OffsetY / 100))
            End If
            Dim result As New Drawing.Bitmap(aImage.Width, aImage.Height, Drawing.Imaging.PixelFormat.Format32bppArgb)
            Dim cropped, masked As Drawing.Bitmap
            Dim operation As ImageBlender.BlendOperation
            Dim mask As OpacityMask
            Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(result)
            ' SourceCopy writes the source pixels and their alpha as they are, so result starts as
            ' an exact copy of aImage.
            g.CompositingMode = Drawing.Drawing2D.CompositingMode.SourceCopy
            Dim blender As ImageBlender
            Dim cropHeight, cropWidth, srcLeft, srcRight, srcTop, srcBottom As Integer
            Dim cropGraphics As Drawing.Graphics
            g.DrawImage(aImage, New Drawing.Rectangle(0, 0, aImage.Width, aImage.Height), 0, 0, aImage.Width, aImage.Height, Drawing.GraphicsUnit.Pixel)
            g.Flush()
            g.Dispose()
            ' Layer rectangle in image coordinates; right and bottom are exclusive, so a layer
            ' that only touches an edge counts as outside.
            layerLeft = posX
            layerRight = posX + aLayerImage.Width
            layerTop = posY
            layerBottom = posY + aLayerImage.Height
            ' AndAlso binds tighter than OrElse: the unchanged copy is returned when the layer is
            ' fully off the image, when a solid fill has Opacity1 0, or when both opacities are 0.
            If layerRight <= 0 OrElse layerLeft >= result.Width OrElse layerBottom <= 0 OrElse layerTop >= result.Height OrElse _
                (_opt.Opacity1 = 0 AndAlso _opt.OpacityFillType < LayerOpacityFillType.VerticalGradient OrElse _opt.Opacity1 = 0 AndAlso _opt.Opacity2 = 0) Then
                Return result
            End If
            ' A layer starting left of the image skips its first -posX columns. Example: posX -30,
            ' width 100 on a 400px image gives srcLeft 30, srcRight 100 and 70 visible columns. If
            ' instead posX is 350, then srcRight is 50.
            If layerLeft <= 0 Then
                srcLeft = layerWidth - (posX + layerWidth)
                srcRight = srcLeft + Math.Min(layerWidth - srcLeft, result.Width)
            Else
                srcLeft = 0
                srcRight = Math.Min(layerWidth, result.Width - posX)
            End If
            cropWidth = srcRight - srcLeft
            ' Guards against an empty crop, which could not be made into a bitmap.
            If cropWidth <= 0 Then
                Return result
            End If
            ' Same clipping applied to rows: srcTop becomes -posY when the layer starts above the
            ' image.
            If layerTop <= 0 Then
                srcTop = layerHeight - (posY + layerHeight)
                srcBottom = srcTop + Math.Min(layerHeight - srcTop, result.Height)
            Else
                srcTop = 0
                srcBottom = Math.Min(layerHeight, result.Height - posY)
            End If
            cropHeight = srcBottom - srcTop
            If cropHeight <= 0 Then
                Return result
            End If
            ' Only the visible part of the layer is copied, 1:1 and with its alpha kept by
            ' SourceCopy, so the mask and blend work on no more pixels than will land in result.
            cropped = New Drawing.Bitmap(cropWidth, cropHeight, Drawing.Imaging.PixelFormat.Format32bppArgb)
            cropGraphics = Drawing.Graphics.FromImage(cropped)
            cropGraphics.CompositingMode = Drawing.Drawing2D.CompositingMode.SourceCopy
            cropGraphics.DrawImage(aLayerImage, New Drawing.Rectangle(0, 0, cropped.Width, cropped.Height), srcLeft, srcTop, cropWidth, cropHeight, Drawing.GraphicsUnit.Pixel)
            cropGraphics.Flush()
            cropGraphics.Dispose()
            blender = New ImageBlender
            ' Covers every LayerBlendMode member; operation keeps its default only for a value
            ' outside the enum.
            Select Case _opt.BlendMode
                Case LayerBlendMode.AND
                    operation = ImageBlender.BlendOperation.ROP_SourceAND
                Case LayerBlendMode.Color
                    operation = ImageBlender.BlendOperation.Blend_Color
                Case LayerBlendMode.ColorBurn
                    operation = ImageBlender.BlendOperation.Blend_ColorBurn
                Case LayerBlendMode.ColorDodge
                    operation = ImageBlender.BlendOperation.Blend_ColorDodge
                Case LayerBlendMode.Darken
                    operation = ImageBlender.BlendOperation.Blend_Darken
                Case LayerBlendMode.Difference
                    operation = ImageBlender.BlendOperation.Blend_Difference
                Case LayerBlendMode.Erase
                    operation = ImageBlender.BlendOperation.ROP_SourceErase
                Case LayerBlendMode.Exclusion
                    operation = ImageBlender.BlendOperation.Blend_Exclusion
                Case LayerBlendMode.HardLight
                    operation = ImageBlender.BlendOperation.Blend_HardLight
                Case LayerBlendMode.Hue
                    operation = ImageBlender.BlendOperation.Blend_Hue
                Case LayerBlendMode.Lighten
                    operation = ImageBlender.BlendOperation.Blend_Lighten
                Case LayerBlendMode.Luminosity
                    operation = ImageBlender.BlendOperation.Blend_Luminosity
                Case LayerBlendMode.MergePaint
                    operation = ImageBlender.BlendOperation.ROP_MergePaint
                Case LayerBlendMode.Multiply
                    operation = ImageBlender.BlendOperation.Blend_Multiply
                Case LayerBlendMode.Normal
                    operation = ImageBlender.BlendOperation.Blend_Normal
                Case LayerBlendMode.NotErase
                    operation = ImageBlender.BlendOperation.ROP_NOTSourceErase
                Case LayerBlendMode.OR
                    operation = ImageBlender.BlendOperation.ROP_SourcePaint
                Case LayerBlendMode.Overlay
                    operation = ImageBlender.BlendOperation.Blend_Overlay
                Case LayerBlendMode.Overwrite
                    operation = ImageBlender.BlendOperation.SourceCopy
                Case LayerBlendMode.PinLight
                    operation = ImageBlender.BlendOperation.Blend_PinLight
                Case LayerBlendMode.Saturation
                    operation = ImageBlender.BlendOperation.Blend_Saturation
                Case LayerBlendMode.Screen
                    operation = ImageBlender.BlendOperation.Blend_Screen
                Case LayerBlendMode.SoftLight
                    operation = ImageBlender.BlendOperation.Blend_SoftLight
                Case LayerBlendMode.XOR
                    operation = ImageBlender.BlendOperation.ROP_SourceInvert
            End Select
            ' The mask is built from the fill type and both opacities and applied to the cropped
            ' part; masked is a new bitmap and is the one blended.
            mask = New OpacityMask(_opt.OpacityFillType, 1, _opt.Opacity1, _opt.Opacity2)
            masked = mask.Apply(cropped)
            ' Negative positions are raised to 0 because the skipped columns and rows were already
            ' cut off by srcLeft and srcTop; cropped supplies only the size here.
            blender.BlendImages(result, Math.Max(0, posX), Math.Max(0, posY), cropped.Width, cropped.Height, masked, 0, 0, operation)
            masked.Dispose()
            cropped.Dispose()
            Return result
        End Function

#End Region

    End Class
    'class Layer

    <Serializable()> _
    Public Class LayerOptions
        Implements IActionOptions

#Region " Public Events "

        ''' <summary>
        ''' Raised by every property setter in the other part of this class, after the field is
        ''' stored; Layer re-raises it as its own event.
        ''' </summary>
        Public Event OptionsChanged() Implements IActionOptions.OptionsChanged

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' Gives text such as "Layer (3 actions): W=100%, H=50px, P=TL, Mode=Normal". pos stays
        ''' Nothing for an alignment outside the nine members and then joins as empty text. IIf(Of
        ''' String) is the generic helper in Support.
        ''' </summary>
        Public ReadOnly Property OptionsSummary() As String Implements IActionOptions.OptionsSummary
            Get
                Dim pos As String = Nothing
                Select Case Me.Position
                    Case LayerAlignment.BottomLeft
                        pos = "BL"
                    Case LayerAlignment.BottomMiddle
                        pos = "BM"
                    Case LayerAlignment.BottomRight
                        pos = "BR"
                    Case LayerAlignment.MiddleLeft
                        pos = "ML"
                    Case LayerAlignment.MiddleMiddle
                        pos = "MM"
                    Case LayerAlignment.MiddleRight
                        pos = "MR"
                    Case LayerAlignment.TopLeft
                        pos = "TL"
                    Case LayerAlignment.TopMiddle
                        pos = "TM"
                    Case LayerAlignment.TopRight
                        pos = "TR"
                End Select
                Return Me.Name & _
                    " (" & Me.ActionsCount & " actions): " & _
                    "W=" & Me.Width & _
                    IIf(Of String)(Me.WidthAbsolute, "px", "%") & _
                    ", H=" & Me.Height & _
                    IIf(Of String)(Me.HeightAbsolute, "px", "%") & _
                    ", P=" & pos & _
                    ", Mode=" & Me.BlendMode.ToString()
            End Get
        End Property

#End Region

    End Class
    'class LayerOptions

End Namespace
'namespace Actions.Layers

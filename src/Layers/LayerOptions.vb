' Holds the layer settings as fields with defaults. Each property setter stores its value and then
' raises OptionsChanged, even when the value is unchanged, so any assignment notifies Layer.
' Height, Width and both offsets each pair with an Absolute flag that chooses pixels or percent of
' the image. BackColor is kept out of XML serialization and carried as the integer ColorValue
' instead, which sets it through BackColor.
Imports System.Drawing.Imaging

Namespace Layers

    Partial Public Class LayerOptions

#Region " Private Variables "

        Private _BlendMode As LayerBlendMode = LayerBlendMode.Normal
        ''' <summary>
        ''' Appears in OptionsSummary as "(n actions)".
        ''' </summary>
        Private _ActionsCount As Integer = 0
        ''' <summary>
        ''' Transparent, so a layer that is not copied from the image starts fully clear.
        ''' </summary>
        Private _BackColor As Drawing.Color = Drawing.Color.Transparent
        ''' <summary>
        ''' Sizes default to 100 with Absolute False, meaning the full image size.
        ''' </summary>
        Private _Height As Integer = 100
        Private _HeightAbsolute As Boolean = False
        Private _UseImageAsSource As Boolean = False
        Private _Name As String = "Layer"
        Private _OffsetX As Integer = 0
        ''' <summary>
        ''' Offsets default to pixel units, unlike the sizes.
        ''' </summary>
        Private _OffsetXAbsolute As Boolean = True
        Private _OffsetY As Integer = 0
        Private _OffsetYAbsolute As Boolean = True
        ''' <summary>
        ''' Opacity1 starts at 255 and Opacity2 at 0; with the default SolidRectangle fill, only
        ''' Opacity1 decides whether CommitLayer skips the blend.
        ''' </summary>
        Private _Opacity1 As Byte = &HFF
        Private _Opacity2 As Byte = &H0
        Private _OpacityFillType As LayerOpacityFillType = LayerOpacityFillType.SolidRectangle
        Private _Position As LayerAlignment = LayerAlignment.TopLeft
        Private _Width As Integer = 100
        Private _WidthAbsolute As Boolean = False

#End Region

#Region " Public Properties "

        Public Property BlendMode() As LayerBlendMode
            Get
                Return _BlendMode
            End Get
            Set(ByVal value As LayerBlendMode)
                _BlendMode = value
                ' Raised without comparing to the old value, so assigning the same mode still
                ' notifies listeners.
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property ActionsCount() As Integer
            Get
                Return _ActionsCount
            End Get
            Set(ByVal value As Integer)
                _ActionsCount = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        ''' <summary>
        ''' Skipped by XmlSerializer; the colour is stored through ColorValue instead.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property BackColor() As Drawing.Color
            Get
                Return _BackColor
            End Get
            Set(ByVal value As Drawing.Color)
                _BackColor = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        ''' <summary>
        ''' Packs ARGB into one Int32; opaque red is &amp;HFFFF0000, which is negative as an
        ''' Integer. A named colour such as Transparent comes back as an unnamed colour with the
        ''' same ARGB. The setter assigns BackColor, so the event fires once.
        ''' </summary>
        Public Property ColorValue() As Integer
            Get
                Return BackColor.ToArgb
            End Get
            Set(ByVal value As Integer)
                BackColor = Drawing.Color.FromArgb(value)
            End Set
        End Property

        ''' <summary>
        ''' Pixels when HeightAbsolute is set, otherwise a percent of the image height; there is no
        ''' range check here.
        ''' </summary>
        Public Property Height() As Integer
            Get
                Return _Height
            End Get
            Set(ByVal value As Integer)
                _Height = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property HeightAbsolute() As Boolean
            Get
                Return _HeightAbsolute
            End Get
            Set(ByVal value As Boolean)
                _HeightAbsolute = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        ''' <summary>
        ''' True copies the covered image area into a new layer; False fills it with BackColor.
        ''' </summary>
        Public Property UseImageAsSource() As Boolean
            Get
                Return _UseImageAsSource
            End Get
            Set(ByVal value As Boolean)
                _UseImageAsSource = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        ''' <summary>
        ''' Pixels, or a percent of the image width when OffsetXAbsolute is False; negative values
        ''' move the layer left.
        ''' </summary>
        Public Property OffsetX() As Integer
            Get
                Return _OffsetX
            End Get
            Set(ByVal value As Integer)
                _OffsetX = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property OffsetXAbsolute() As Boolean
            Get
                Return _OffsetXAbsolute
            End Get
            Set(ByVal value As Boolean)
                _OffsetXAbsolute = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property OffsetY() As Integer
            Get
                Return _OffsetY
            End Get
            Set(ByVal value As Integer)
                _OffsetY = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property OffsetYAbsolute() As Boolean
            Get
                Return _OffsetYAbsolute
            End Get
            Set(ByVal value As Boolean)
                _OffsetYAbsolute = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        ''' <summary>
        ''' A byte from 0 to 255 passed to the opacity mask; CommitLayer skips blending when the
        ''' opacities that apply to the fill type are 0.
        ''' </summary>
        Public Property Opacity1() As Byte
            Get
                Return _Opacity1
            End Get
            Set(ByVal value As Byte)
                _Opacity1 = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property Opacity2() As Byte
            Get
                Return _Opacity2
            End Get
            Set(ByVal value As Byte)
                _Opacity2 = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property OpacityFillType() As LayerOpacityFillType
            Get
                Return _OpacityFillType
            End Get
            Set(ByVal value As LayerOpacityFillType)
                _OpacityFillType = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property Position() As LayerAlignment
            Get
                Return _Position
            End Get
            Set(ByVal value As LayerAlignment)
                _Position = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return _Width
            End Get
            Set(ByVal value As Integer)
                _Width = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

        Public Property WidthAbsolute() As Boolean
            Get
                Return _WidthAbsolute
            End Get
            Set(ByVal value As Boolean)
                _WidthAbsolute = value
                RaiseEvent OptionsChanged()
            End Set
        End Property

#End Region

    End Class
    'class LayerOptions

End Namespace
'namespace Actions.Layers

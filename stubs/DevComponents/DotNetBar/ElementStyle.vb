' Stand-in for DevComponents DotNetBar: the style object behind Style, BackgroundStyle and Border.
' It keeps the values the designers set; the controls paint plainly from a few of them.

Namespace DotNetBar

    Public Class ElementStyle
        Public Property [Class] As String = ""
        Public Property BackColor As Color = Color.Empty
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeftWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property CornerDiameter As Integer
        Public Property CornerType As eCornerType
        Public Property PaddingLeft As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingBottom As Integer
        Public Property TextAlignment As eStyleTextAlignment
        Public Property TextLineAlignment As eStyleTextAlignment
        Public Property TextColor As Color = Color.Empty
        Public Property TextColorSchemePart As eColorSchemePart
    End Class
    'class ElementStyle

End Namespace
'namespace DevComponents.DotNetBar

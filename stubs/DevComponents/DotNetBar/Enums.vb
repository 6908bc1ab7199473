' Stand-in for DevComponents DotNetBar: the enums that the designers name, with only the members
' they use.

Namespace DotNetBar

    Public Enum eTooltipColor
        [Default]
    End Enum

    Public Enum eDotNetBarStyle
        Office2007
    End Enum

    Public Enum eColorSchemePart
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eStyleBorderType
        Solid
    End Enum

    Public Enum eCornerType
        Rounded
    End Enum

    Public Enum eStyleTextAlignment
        Near
        Center
    End Enum

    Public Enum eOrientation
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' The designers set the colour table by its number, so the member names stay open.
    ''' </summary>
    Public Enum eButtonColor
        [Default]
    End Enum

End Namespace
'namespace DevComponents.DotNetBar

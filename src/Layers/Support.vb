Imports DGraphics.KVImage
Imports DGraphics.Imaging
Imports DGraphics.Imaging.Filters

Namespace Layers

    Module Support
        ''' <summary>
        ''' Both values are evaluated before the call, unlike the If operator.
        ''' </summary>
        Friend Function Ifff(Of aType)(ByVal aE As Boolean, ByVal aT As aType, ByVal aF As aType) As aType
            If aE Then Return aT Else Return aF
        End Function
    End Module
    'module Support

End Namespace
'namespace Actions.Layers

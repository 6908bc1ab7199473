' Provides a type-checked generic IIf for this namespace; both branch values are evaluated before
' the call.
Imports DGraphics.KVImage
Imports DGraphics.Imaging
Imports DGraphics.Imaging.Filters

Namespace Layers

    Module Support
        Friend Function IIf(Of T)(ByVal aExpression As Boolean, ByVal aTruePart As T, ByVal aFalsePart As T) As T
            If aExpression Then Return aTruePart Else Return aFalsePart
        End Function
    End Module
    'module Support

End Namespace
'namespace Actions.Layers

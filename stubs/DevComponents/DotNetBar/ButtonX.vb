' Stand-in for DevComponents DotNetBar: a push button built on Button, its image before its text.

Namespace DotNetBar

    Public Class ButtonX
        Inherits Button

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        ''' <summary>
        ''' Kept as set; the button paints in the system colours.
        ''' </summary>
        Public Property ColorTable As eButtonColor

    End Class
    'class ButtonX

End Namespace
'namespace DevComponents.DotNetBar

' Stand-in for DevComponents DotNetBar: the editors of DevComponents.Editors, built on WinForms.

Namespace Editors

    ''' <summary>
    ''' An integer box with up and down buttons, built on NumericUpDown. A value set outside
    ''' MinValue to MaxValue is brought to the nearer end.
    ''' </summary>
    Public Class IntegerInput
        Inherits NumericUpDown

        Private _backgroundStyle As New DotNetBar.ElementStyle

        ''' <summary>
        ''' Kept as set; the box always shows its buttons and a value.
        ''' </summary>
        Public Property ShowUpDown As Boolean = True
        Public Property AllowEmptyState As Boolean

        Public ReadOnly Property BackgroundStyle As DotNetBar.ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property MinValue As Integer
            Get
                Return CInt(Minimum)
            End Get
            Set(ByVal value As Integer)
                Minimum = value
            End Set
        End Property

        Public Property MaxValue As Integer
            Get
                Return CInt(Maximum)
            End Get
            Set(ByVal value As Integer)
                Maximum = value
            End Set
        End Property

        Public Shadows Property Value As Integer
            Get
                Return CInt(MyBase.Value)
            End Get
            Set(ByVal value As Integer)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property

    End Class
    'class IntegerInput

    ''' <summary>
    ''' A combo box item, shown as its Text.
    ''' </summary>
    Public Class ComboItem

        Public Property Text As String = ""

        Public Overrides Function ToString() As String
            Return Text
        End Function

    End Class
    'class ComboItem

End Namespace
'namespace DevComponents.Editors

' Stand-in for DevComponents DotNetBar: a tooltip with a bold header, a body text, a body image
' and a footer, drawn by an owner-drawn ToolTip.

Namespace DotNetBar

    Public Class SuperTooltipInfo

        Public Sub New(ByVal aHeaderText As String, ByVal aFooterText As String, ByVal aBodyText As String, ByVal aBodyImage As Image, ByVal aFooterImage As Image, ByVal aColor As eTooltipColor)
            HeaderText = aHeaderText
            FooterText = aFooterText
            BodyText = aBodyText
            BodyImage = aBodyImage
            FooterImage = aFooterImage
            Color = aColor
        End Sub

        Public Property HeaderText As String
        Public Property FooterText As String
        Public Property BodyText As String
        Public Property BodyImage As Image
        Public Property FooterImage As Image
        Public Property Color As eTooltipColor

    End Class
    'class SuperTooltipInfo

    Public Class SuperTooltip
        Inherits ComponentModel.Component

        Private Const TextWidth As Integer = 260
        Private _tip As New ToolTip
        Private _infos As New Dictionary(Of Control, SuperTooltipInfo)

        Public Sub New()
            _tip.OwnerDraw = True
            AddHandler _tip.Popup, AddressOf TipPopup
            AddHandler _tip.Draw, AddressOf TipDraw
        End Sub

        ''' <summary>
        ''' Kept as set.
        ''' </summary>
        Public Property LicenseKey As String = ""

        ''' <summary>
        ''' Kept as set; the tooltip shows where the ToolTip places it.
        ''' </summary>
        Public Property PositionBelowControl As Boolean = True

        Public Property ShowTooltipImmediately As Boolean
            Get
                Return _tip.InitialDelay = 0
            End Get
            Set(ByVal value As Boolean)
                _tip.InitialDelay = If(value, 0, 500)
            End Set
        End Property

        Public Sub SetSuperTooltip(ByVal aControl As Control, ByVal aInfo As SuperTooltipInfo)
            _infos(aControl) = aInfo
            _tip.SetToolTip(aControl, aInfo.HeaderText & vbLf & aInfo.BodyText)
        End Sub

        ''' <summary>
        ''' Lays out the tip of aControl from the top, and draws it when aGraphics is given.
        ''' Returns its size.
        ''' </summary>
        Private Function Layout(ByVal aControl As Control, ByVal aGraphics As Graphics) As Size
            Dim info As SuperTooltipInfo = _infos(aControl)
            Dim y As Integer = 4
            Using bold As New Font(Control.DefaultFont, FontStyle.Bold)
                For Each part As Object In New Object() {info.HeaderText, info.BodyText, info.BodyImage, info.FooterImage, info.FooterText}
                    Dim s As Size = Size.Empty
                    If TypeOf part Is Image Then
                        s = CType(part, Image).Size
                        If aGraphics IsNot Nothing Then aGraphics.DrawImage(part, 6, y, s.Width, s.Height)
                    ElseIf part IsNot Nothing AndAlso part <> "" Then
                        Dim font As Font = If(part Is info.HeaderText, bold, Control.DefaultFont)
                        s = TextRenderer.MeasureText(part, font, New Size(TextWidth, 0), TextFormatFlags.WordBreak)
                        If aGraphics IsNot Nothing Then TextRenderer.DrawText(aGraphics, part, font, New Rectangle(6, y, TextWidth, s.Height), SystemColors.InfoText, TextFormatFlags.WordBreak)
                    End If
                    If s.Height > 0 Then y += s.Height + 4
                Next
            End Using
            Return New Size(TextWidth + 12, y)
        End Function

        Private Sub TipPopup(ByVal sender As Object, ByVal e As PopupEventArgs)
            e.ToolTipSize = Layout(e.AssociatedControl, Nothing)
        End Sub

        Private Sub TipDraw(ByVal sender As Object, ByVal e As DrawToolTipEventArgs)
            ' The background and border come from the ToolTip's system colors, and the info's
            ' Color is never read, unlike DotNetBar, whose SuperTooltip colors itself by that
            ' eTooltipColor setting.
            e.DrawBackground()
            e.DrawBorder()
            Layout(e.AssociatedControl, e.Graphics)
        End Sub

    End Class
    'class SuperTooltip

End Namespace
'namespace DevComponents.DotNetBar

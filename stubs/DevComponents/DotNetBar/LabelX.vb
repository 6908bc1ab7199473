' Stand-in for DevComponents DotNetBar: a label that shows its markup text (<p>, <b>, <a href="">)
' as readable text, wrapped to its width, with links that can be clicked. Built on Label.

Imports System.Text.RegularExpressions

Namespace DotNetBar

    Public Class MarkupLinkClickEventArgs
        Inherits EventArgs

        Private _hRef As String

        Public Sub New(ByVal aHRef As String)
            _hRef = aHRef
        End Sub

        ''' <summary>
        ''' The href of the clicked link, empty where the link has none.
        ''' </summary>
        Public ReadOnly Property HRef As String
            Get
                Return _hRef
            End Get
        End Property
    End Class
    'class MarkupLinkClickEventArgs

    ''' <summary>
    ''' Paints its Text as markup: each paragraph on a new line, bold runs in bold and each a
    ''' element as an underlined link.
    ''' </summary>
    Public Class LabelX
        Inherits Label

        ''' <summary>
        ''' One word as painted: its text, font, place and the href of the link it is in.
        ''' </summary>
        Private Class Word
            Public Text As String
            Public Bold As Boolean
            Public HRef As String
            Public Bounds As RectangleF
        End Class

        Private _lineAlignment As StringAlignment = StringAlignment.Center
        Private _words As New List(Of Word)

        Public Event MarkupLinkClick(ByVal sender As Object, ByVal e As MarkupLinkClickEventArgs)

        Public Property TextLineAlignment As StringAlignment
            Get
                Return _lineAlignment
            End Get
            Set(ByVal value As StringAlignment)
                _lineAlignment = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Splits the markup into words; Nothing stands for a paragraph break.
        ''' </summary>
        Private Function Parse() As List(Of Word)
            Dim words As New List(Of Word)
            Dim bold As Boolean
            Dim hRef As String = Nothing
            For Each m As Match In Regex.Matches(Text, "<(/?)(\w*)([^>]*)>|[^<\s]+\s*|\s+")
                Dim opening As Boolean = m.Groups(1).Value = ""
                Select Case If(m.Value.StartsWith("<"), m.Groups(2).Value.ToLowerInvariant(), Nothing)
                    Case Nothing
                        words.Add(New Word With {.Text = Net.WebUtility.HtmlDecode(m.Value), .Bold = bold, .HRef = hRef})
                    Case "b"
                        bold = opening
                    Case "a"
                        hRef = If(opening, Regex.Match(m.Groups(3).Value, "href\s*=\s*""([^""]*)""").Groups(1).Value, Nothing)
                    Case "p"
                        If opening AndAlso words.Count > 0 Then words.Add(Nothing)
                End Select
            Next
            Return words
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Using format As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat),
                  boldFont As New Font(Font, FontStyle.Bold), linkFont As New Font(Font, FontStyle.Underline)
                format.FormatFlags = format.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                _words = Parse()
                Dim x, y As Single
                Dim lineHeight As Single = Font.GetHeight(e.Graphics)
                For Each w As Word In _words
                    If w Is Nothing Then
                        x = 0
                        y += lineHeight
                        Continue For
                    End If
                    Dim size As SizeF = e.Graphics.MeasureString(w.Text, If(w.Bold, boldFont, Font), PointF.Empty, format)
                    If x > 0 AndAlso x + size.Width > Width Then
                        x = 0
                        y += lineHeight
                    End If
                    w.Bounds = New RectangleF(x, y, size.Width, lineHeight)
                    x += size.Width
                Next
                Dim top As Single = {0, (Height - y - lineHeight) / 2, Height - y - lineHeight}(_lineAlignment)
                For Each w As Word In _words
                    If w Is Nothing Then Continue For
                    w.Bounds.Offset(0, top)
                    Dim wordFont As Font = If(w.HRef IsNot Nothing, linkFont, If(w.Bold, boldFont, Font))
                    Using brush As New SolidBrush(If(w.HRef IsNot Nothing, SystemColors.HotTrack, If(Enabled, ForeColor, SystemColors.GrayText)))
                        e.Graphics.DrawString(w.Text, wordFont, brush, w.Bounds.Location, format)
                    End Using
                Next
            End Using
        End Sub

        Private Function LinkAt(ByVal aPoint As Point) As Word
            Return _words.Find(Function(w) w IsNot Nothing AndAlso w.HRef IsNot Nothing AndAlso w.Bounds.Contains(aPoint))
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Cursor = If(LinkAt(e.Location) Is Nothing, Cursors.Default, Cursors.Hand)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim link As Word = LinkAt(e.Location)
            If link IsNot Nothing Then RaiseEvent MarkupLinkClick(Me, New MarkupLinkClickEventArgs(link.HRef))
        End Sub

    End Class
    'class LabelX

End Namespace
'namespace DevComponents.DotNetBar

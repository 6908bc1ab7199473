' Stand-in for DevComponents DotNetBar: a label that shows its markup text (<p>, <b>, <a href="">)
' as readable text, built on LinkLabel so that the links in the text can be clicked.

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

    Public Class LabelX
        Inherits LinkLabel

        Private _markup As String = ""

        Public Event MarkupLinkClick(ByVal sender As Object, ByVal e As MarkupLinkClickEventArgs)

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        ''' <summary>
        ''' The markup as set. The label shows it as plain text: each paragraph on its own line,
        ''' the tags left out and each a element as a link.
        ''' </summary>
        Public Shadows Property Text As String
            Get
                Return _markup
            End Get
            Set(ByVal value As String)
                _markup = If(value, "")
                Dim plain As New Text.StringBuilder
                Dim areas As New List(Of LinkArea)
                Dim hRefs As New List(Of String)
                Dim linkStart As Integer = -1
                For Each m As Match In Regex.Matches(_markup, "<(/?)(\w*)([^>]*)>|[^<]+")
                    Dim tag As String = m.Groups(2).Value.ToLowerInvariant()
                    If Not m.Value.StartsWith("<") Then
                        plain.Append(Net.WebUtility.HtmlDecode(m.Value))
                    ElseIf tag = "p" AndAlso m.Groups(1).Value = "" AndAlso plain.Length > 0 Then
                        plain.Append(vbLf)
                    ElseIf tag = "a" AndAlso m.Groups(1).Value = "" Then
                        linkStart = plain.Length
                        hRefs.Add(Regex.Match(m.Groups(3).Value, "href\s*=\s*""([^""]*)""").Groups(1).Value)
                    ElseIf tag = "a" AndAlso linkStart >= 0 Then
                        areas.Add(New LinkArea(linkStart, plain.Length - linkStart))
                        linkStart = -1
                    End If
                Next
                MyBase.Text = plain.ToString()
                Links.Clear()
                For i As Integer = 0 To areas.Count - 1
                    Links.Add(areas(i).Start, areas(i).Length, hRefs(i))
                Next
            End Set
        End Property

        ''' <summary>
        ''' The vertical alignment of the text; the text stays left aligned.
        ''' </summary>
        Public Property TextLineAlignment As StringAlignment
            Get
                Select Case TextAlign
                    Case ContentAlignment.TopLeft
                        Return StringAlignment.Near
                    Case ContentAlignment.BottomLeft
                        Return StringAlignment.Far
                End Select
                Return StringAlignment.Center
            End Get
            Set(ByVal value As StringAlignment)
                TextAlign = {ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft}(value)
            End Set
        End Property

        Protected Overrides Sub OnLinkClicked(ByVal e As LinkLabelLinkClickedEventArgs)
            MyBase.OnLinkClicked(e)
            RaiseEvent MarkupLinkClick(Me, New MarkupLinkClickEventArgs(CStr(e.Link.LinkData)))
        End Sub

    End Class
    'class LabelX

End Namespace
'namespace DevComponents.DotNetBar

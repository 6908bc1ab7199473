' Stand-in for DevComponents DotNetBar: the controls of DevComponents.DotNetBar.Controls, each built
' on the nearest WinForms control.

Namespace DotNetBar.Controls

    ''' <summary>
    ''' A panel that draws its Text as a title strip across its top and lays its children out in
    ''' the area under it, so that their locations count from the title's bottom edge.
    ''' </summary>
    Public Class GroupPanel
        Inherits Panel

        Private _content As Panel
        Private _style As New ElementStyle

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            _content = New Panel With {.Dock = DockStyle.Fill}
            Controls.Add(_content)
            SetTitlePadding()
        End Sub

        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DrawTitleBox As Boolean

        Public ReadOnly Property Style As ElementStyle
            Get
                Return _style
            End Get
        End Property

        Protected Overrides Function CreateControlsInstance() As ControlCollection
            Return New ContentCollection(Me)
        End Function

        Private Sub SetTitlePadding()
            Padding = New Padding(1, Font.Height + 4, 1, 1)
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            SetTitlePadding()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim title As New Rectangle(1, 1, Width - 2, Padding.Top - 1)
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, title)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or
                If(_style.TextAlignment = eStyleTextAlignment.Center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left)
            TextRenderer.DrawText(e.Graphics, Text, Font, title, If(_style.TextColor.IsEmpty, ForeColor, _style.TextColor), flags)
        End Sub

        ''' <summary>
        ''' Puts every child but the content panel itself into the content panel.
        ''' </summary>
        Private Class ContentCollection
            Inherits ControlCollection

            Private _panel As GroupPanel

            Public Sub New(ByVal aPanel As GroupPanel)
                MyBase.New(aPanel)
                _panel = aPanel
            End Sub

            Public Overrides Sub Add(ByVal aControl As Control)
                If _panel._content Is Nothing OrElse aControl Is _panel._content Then
                    MyBase.Add(aControl)
                Else
                    _panel._content.Controls.Add(aControl)
                End If
            End Sub
        End Class
        'class ContentCollection

    End Class
    'class GroupPanel

    Public Class TextBoxX
        Inherits TextBox

        Private _border As New ElementStyle

        ''' <summary>
        ''' Kept as set; the box draws the system border.
        ''' </summary>
        Public ReadOnly Property Border As ElementStyle
            Get
                Return _border
            End Get
        End Property

    End Class
    'class TextBoxX

    ''' <summary>
    ''' A combo box that draws its items' text itself, strings and ComboItems alike, when owner
    ''' drawn.
    ''' </summary>
    Public Class ComboBoxEx
        Inherits ComboBox

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 Then
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.NoPadding Or TextFormatFlags.EndEllipsis)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub

    End Class
    'class ComboBoxEx

    Public Class CheckBoxX
        Inherits CheckBox

        Public Property FocusCuesEnabled As Boolean = True

        Protected Overrides ReadOnly Property ShowFocusCues As Boolean
            Get
                Return FocusCuesEnabled AndAlso MyBase.ShowFocusCues
            End Get
        End Property

    End Class
    'class CheckBoxX

    ''' <summary>
    ''' A track bar with its Text as a label of LabelWidth to its left.
    ''' </summary>
    Public Class Slider
        Inherits Control

        Private _label As New Label With {.Dock = DockStyle.Left, .TextAlign = ContentAlignment.MiddleLeft}
        Private _track As New TrackBar With {.Dock = DockStyle.Fill, .AutoSize = False, .TickStyle = TickStyle.None}

        Public Event ValueChanged As EventHandler

        Public Sub New()
            Controls.Add(_track)
            Controls.Add(_label)
            AddHandler _track.ValueChanged, Sub(sender, e) RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>
        ''' Kept as set.
        ''' </summary>
        Public Property FocusCuesEnabled As Boolean = True

        Public Property LabelWidth As Integer
            Get
                Return _label.Width
            End Get
            Set(ByVal value As Integer)
                _label.Width = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _track.Maximum
            End Get
            Set(ByVal value As Integer)
                _track.Maximum = value
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return _track.Value
            End Get
            Set(ByVal value As Integer)
                _track.Value = value
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            _label.Text = Text
        End Sub

    End Class
    'class Slider

End Namespace
'namespace DevComponents.DotNetBar.Controls

' Stand-in for DevComponents DotNetBar: items that an ItemPanel lays out, paints and clicks
' (BaseItem, ItemContainer, ButtonItem), and the panel itself, built on Control.

Imports System.Collections.ObjectModel

Namespace DotNetBar

    ''' <summary>
    ''' Builds a tree of items under an ItemPanel, where adding to a SubItemsCollection sets the
    ''' item's Parent, so Root() climbs to the panel's private ItemContainer, whose Owner is the
    ''' panel. The panel re-arranges that tree on each paint, click and mouse move. It starts after
    ''' the background style's left and top border widths and padding, and each container advances a
    ''' running offset by each sub item's measured width or height. Clicks and tooltips go to the
    ''' first ButtonItem, depth first, whose bounds hold the point. Setting Checked to True clears
    ''' every other ButtonItem from the root with the same non-empty OptionGroup, then invalidates
    ''' the owning panel when there is one. Buttons fill and outline in system colours.
    ''' </summary>
    Public Class SubItemsCollection
        Inherits Collection(Of BaseItem)

        Private _parent As BaseItem

        Friend Sub New(ByVal aParent As BaseItem)
            _parent = aParent
        End Sub

        Public Sub AddRange(ByVal aItems() As BaseItem)
            For Each item As BaseItem In aItems
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal aIndex As Integer, ByVal aItem As BaseItem)
            aItem.Parent = _parent
            MyBase.InsertItem(aIndex, aItem)
        End Sub
    End Class
    'class SubItemsCollection

    ''' <summary>
    ''' An item with sub items, placed by its container and painted by its panel.
    ''' </summary>
    Public Class BaseItem
        Inherits ComponentModel.Component

        Private _subItems As SubItemsCollection
        Friend Parent As BaseItem
        Friend Owner As Control
        Friend Bounds As Rectangle

        Public Sub New()
            _subItems = New SubItemsCollection(Me)
        End Sub

        Public Property Name As String = ""

        ''' <summary>
        ''' Kept as set: this item starts a group of items.
        ''' </summary>
        Public Property BeginGroup As Boolean

        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                Return _subItems
            End Get
        End Property

        Friend Overridable Function Measure() As Size
            Return Size.Empty
        End Function

        Friend Overridable Sub Arrange(ByVal aLocation As Point)
            Bounds = New Rectangle(aLocation, Measure())
        End Sub

        Friend Overridable Sub Paint(ByVal aGraphics As Graphics)
            For Each item As BaseItem In _subItems
                item.Paint(aGraphics)
            Next
        End Sub

        ''' <summary>
        ''' This item and all below it, depth first.
        ''' </summary>
        Friend Iterator Function AllItems() As IEnumerable(Of BaseItem)
            Yield Me
            For Each item As BaseItem In _subItems
                For Each inner As BaseItem In item.AllItems()
                    Yield inner
                Next
            Next
        End Function

        Friend Function Root() As BaseItem
            Return If(Parent Is Nothing, Me, Parent.Root())
        End Function

    End Class
    'class BaseItem

    ''' <summary>
    ''' Lays out its sub items in a row, or in a column when Vertical.
    ''' </summary>
    Public Class ItemContainer
        Inherits BaseItem

        Public Property LayoutOrientation As eOrientation = eOrientation.Horizontal

        Public Property MinimumSize As Size

        Friend Overrides Function Measure() As Size
            Dim w, h As Integer
            For Each item As BaseItem In SubItems
                Dim s As Size = item.Measure()
                If LayoutOrientation = eOrientation.Horizontal Then
                    w += s.Width
                    h = Math.Max(h, s.Height)
                Else
                    w = Math.Max(w, s.Width)
                    h += s.Height
                End If
            Next
            Return New Size(Math.Max(w, MinimumSize.Width), Math.Max(h, MinimumSize.Height))
        End Function

        Friend Overrides Sub Arrange(ByVal aLocation As Point)
            MyBase.Arrange(aLocation)
            For Each item As BaseItem In SubItems
                item.Arrange(aLocation)
                If LayoutOrientation = eOrientation.Horizontal Then
                    aLocation.X += item.Bounds.Width
                Else
                    aLocation.Y += item.Bounds.Height
                End If
            Next
        End Sub

    End Class
    'class ItemContainer

    ''' <summary>
    ''' A button showing its image, or its text where it has none. Checking it unchecks the others
    ''' of its OptionGroup.
    ''' </summary>
    Public Class ButtonItem
        Inherits BaseItem

        Private _checked As Boolean

        Public Event Click As EventHandler

        Public Property Image As Image
        Public Property ImagePaddingHorizontal As Integer
        Public Property OptionGroup As String = ""
        Public Property Text As String = ""
        Public Property Tooltip As String = ""

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                _checked = value
                If value AndAlso OptionGroup <> "" Then
                    For Each item As BaseItem In Root().AllItems()
                        Dim button As ButtonItem = TryCast(item, ButtonItem)
                        If button IsNot Nothing AndAlso button IsNot Me AndAlso button.OptionGroup = OptionGroup Then button._checked = False
                    Next
                End If
                If Root().Owner IsNot Nothing Then Root().Owner.Invalidate()
            End Set
        End Property

        Friend Overrides Function Measure() As Size
            If Image Is Nothing Then Return TextRenderer.MeasureText(Text, Control.DefaultFont) + New Size(ImagePaddingHorizontal, 6)
            Return Image.Size + New Size(ImagePaddingHorizontal, ImagePaddingHorizontal)
        End Function

        Friend Overrides Sub Paint(ByVal aGraphics As Graphics)
            Dim r As New Rectangle(Bounds.X + 1, Bounds.Y + 1, Bounds.Width - 3, Bounds.Height - 3)
            aGraphics.FillRectangle(If(_checked, SystemBrushes.Highlight, SystemBrushes.Window), r)
            aGraphics.DrawRectangle(SystemPens.ControlDark, r)
            If Image Is Nothing Then
                TextRenderer.DrawText(aGraphics, Text, Control.DefaultFont, Bounds, SystemColors.ControlText)
            Else
                aGraphics.DrawImage(Image, Bounds.X + (Bounds.Width - Image.Width) \ 2, Bounds.Y + (Bounds.Height - Image.Height) \ 2, Image.Width, Image.Height)
            End If
        End Sub

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

    End Class
    'class ButtonItem

    ''' <summary>
    ''' A control that lays out its items inside its BackgroundStyle's border and padding, shows
    ''' each button's Tooltip and raises a button's Click when it is clicked.
    ''' </summary>
    Public Class ItemPanel
        Inherits Control

        Private _root As New ItemContainer
        Private _tip As New ToolTip
        Private _backgroundStyle As New ElementStyle

        Public Sub New()
            _root.Owner = Me
            DoubleBuffered = True
        End Sub

        ''' <summary>
        ''' Kept as set.
        ''' </summary>
        Public Property LicenseKey As String = ""

        Public ReadOnly Property Items As SubItemsCollection
            Get
                Return _root.SubItems
            End Get
        End Property

        Public Property LayoutOrientation As eOrientation
            Get
                Return _root.LayoutOrientation
            End Get
            Set(ByVal value As eOrientation)
                _root.LayoutOrientation = value
            End Set
        End Property

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Private Sub ArrangeItems()
            With _backgroundStyle
                _root.Arrange(New Point(.BorderLeftWidth + .PaddingLeft, .BorderTopWidth + .PaddingTop))
            End With
        End Sub

        Private Function ButtonAt(ByVal aPoint As Point) As ButtonItem
            ArrangeItems()
            For Each item As BaseItem In _root.AllItems()
                If TypeOf item Is ButtonItem AndAlso item.Bounds.Contains(aPoint) Then Return item
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            With _backgroundStyle
                If Not .BackColor.IsEmpty Then
                    Using b As New SolidBrush(.BackColor)
                        e.Graphics.FillRectangle(b, ClientRectangle)
                    End Using
                End If
                If .BorderLeftWidth > 0 Then
                    Using p As New Pen(If(.BorderColor.IsEmpty, SystemColors.ControlDark, .BorderColor), .BorderLeftWidth)
                        e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                    End Using
                End If
            End With
            ArrangeItems()
            _root.Paint(e.Graphics)
        End Sub

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim button As ButtonItem = ButtonAt(e.Location)
            If button IsNot Nothing Then button.RaiseClick()
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim button As ButtonItem = ButtonAt(e.Location)
            Dim text As String = If(button Is Nothing, "", button.Tooltip)
            If _tip.GetToolTip(Me) <> text Then _tip.SetToolTip(Me, text)
        End Sub

    End Class
    'class ItemPanel

End Namespace
'namespace DevComponents.DotNetBar

Imports Actions.Layers

Public Class LayerOptionsPageTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a fresh Layer with
    ''' default options.
    ''' </summary>
    Private _layer As New Layer
    ''' <summary>
    ''' The page's writes are read back through this reference to the layer's options.
    ''' </summary>
    Private _opt As LayerOptions = _layer.Options

    ''' <summary>
    ''' Where each position button sits in the 3 x 3 keypad of the item panel.
    ''' </summary>
    Private Shared ReadOnly Keypad As New Dictionary(Of LayerAlignment, Point) From {
        {LayerAlignment.TopLeft, New Point(10, 10)}, {LayerAlignment.TopMiddle, New Point(30, 10)}, {LayerAlignment.TopRight, New Point(50, 10)},
        {LayerAlignment.MiddleLeft, New Point(10, 30)}, {LayerAlignment.MiddleMiddle, New Point(30, 30)}, {LayerAlignment.MiddleRight, New Point(50, 30)},
        {LayerAlignment.BottomLeft, New Point(10, 50)}, {LayerAlignment.BottomMiddle, New Point(30, 50)}, {LayerAlignment.BottomRight, New Point(50, 50)}}

    ''' <summary>
    ''' Returns the names of the checked position buttons in al1 to al9 order, joined by commas. It
    ''' returns an empty string when none is checked, so a single name shows that exactly one button
    ''' is checked.
    ''' </summary>
    Private Function CheckedButtons(ByVal aPage As LayerOptionsPage) As String
        Dim names As New List(Of String)
        For Each b As DevComponents.DotNetBar.ButtonItem In {aPage.al1, aPage.al2, aPage.al3, aPage.al4, aPage.al5, aPage.al6, aPage.al7, aPage.al8, aPage.al9}
            If b.Checked Then names.Add(b.Name)
        Next
        Return String.Join(",", names)
    End Function

    <Fact>
    Public Sub EachEditOnThePageWritesBackAndRaisesOptionsChanged()
        Dim page As LayerOptionsPage = _layer.OptionsPage
        Dim raised As Integer = 0
        AddHandler _layer.OptionsChanged, Sub() raised += 1

        ' Typing writes nothing. Name is taken only when the box raises OnLeave, which Raise calls
        ' as leaving focus would.
        page.lName.Text = "Logo"
        Assert.Equal("Layer", _opt.Name)
        Raise(page.lName, "OnLeave", EventArgs.Empty)
        page.lAct.Value = 4
        page.cbImage.Checked = True
        page.lOpacity1.Value = 100
        page.lOpacity2.Value = 50
        ' Combo indices follow the enum order: blend index 3 is Multiply and fill index 2 is
        ' VerticalGradient, as asserted below.
        page.cbBlend.SelectedIndex = 3
        page.cbFill.SelectedIndex = 2
        ' (30, 30) is the middle keypad cell, so the click sets MiddleMiddle.
        ClickAt(page.ItemPanel1, 30, 30)
        ' Unit index 0 is px and index 1 is %. Each unit change here moves away from the starting
        ' unit, so each one counts as an edit.
        page.cbWidth.SelectedIndex = 0
        page.lWidth.Value = 40
        page.cbHeight.SelectedIndex = 0
        page.lHeight.Value = 30
        page.cbX.SelectedIndex = 1
        page.lX.Value = -5
        page.cbY.SelectedIndex = 1
        page.lY.Value = 7

        ' There are sixteen edits above, counting the Leave but not the typing before it, and each
        ' raises OptionsChanged once.
        Assert.Equal(16, raised)
        Assert.Equal("Logo", _opt.Name)
        Assert.Equal(4, _opt.ActionsCount)
        Assert.True(_opt.UseImageAsSource)
        Assert.Equal(100, _opt.Opacity1)
        Assert.Equal(50, _opt.Opacity2)
        Assert.Equal(LayerBlendMode.Multiply, _opt.BlendMode)
        Assert.Equal(LayerOpacityFillType.VerticalGradient, _opt.OpacityFillType)
        Assert.Equal(LayerAlignment.MiddleMiddle, _opt.Position)
        Assert.Equal("Logo (4 actions): W=40px, H=30px, P=MM, Mode=Multiply", _opt.OptionsSummary)
        Assert.False(_opt.OffsetXAbsolute)
        Assert.Equal(-5, _opt.OffsetX)
        Assert.False(_opt.OffsetYAbsolute)
        Assert.Equal(7, _opt.OffsetY)
    End Sub

    <Fact>
    Public Sub UnitBoxesHoldPixelsFirstAndPercentSecond()
        _opt.WidthAbsolute = True
        _opt.OffsetXAbsolute = False
        Dim page As LayerOptionsPage = _layer.OptionsPage
        ' WidthAbsolute True shows px, the relative height shows %, OffsetXAbsolute False shows %,
        ' and the offset Y, left at its default, shows px.
        Assert.Equal({"px", "%", "%", "px"}, Array.ConvertAll({page.cbWidth, page.cbHeight, page.cbX, page.cbY}, Function(c) c.GetItemText(c.SelectedItem)))

        page.cbWidth.SelectedIndex = 1
        page.cbHeight.SelectedIndex = 0
        page.cbX.SelectedIndex = 0
        page.cbY.SelectedIndex = 1
        ' Index 0 writes True (absolute) and index 1 writes False, whatever the box showed before.
        Assert.Equal({False, True, True, False}, {_opt.WidthAbsolute, _opt.HeightAbsolute, _opt.OffsetXAbsolute, _opt.OffsetYAbsolute})
    End Sub

    <Fact>
    Public Sub PositionButtonsShowAndSetThePositionInKeypadOrder()
        ' The array is indexed by the LayerAlignment value, so it assumes TopLeft is 0 through
        ' BottomRight 8 in row order. The buttons are numbered like a numeric keypad, with al7 at
        ' top left and al3 at bottom right.
        Dim expected() As String = {"al7", "al8", "al9", "al4", "al5", "al6", "al1", "al2", "al3"}
        Dim page As LayerOptionsPage = _layer.OptionsPage
        For Each pair As KeyValuePair(Of LayerAlignment, Point) In Keypad
            ClickAt(page.ItemPanel1, pair.Value.X, pair.Value.Y)
            Assert.Equal(pair.Key, _opt.Position)
            Assert.Equal(expected(pair.Key), CheckedButtons(page))
        Next
        ' This runs the other way: the position is set on the options, and each newly fetched
        ' OptionsPage must check the matching button alone.
        For Each position As LayerAlignment In Keypad.Keys
            _opt.Position = position
            Assert.Equal(expected(position), CheckedButtons(_layer.OptionsPage))
        Next
    End Sub

    <Fact>
    Public Sub Opacity2IsOffForTheTwoSolidFills()
        ' Fill indices 0 and 1 are the two solid fills, SolidCircle among them, and either one
        ' disables the second opacity box. Each index equals the enum value written back.
        _opt.OpacityFillType = LayerOpacityFillType.SolidCircle
        Dim page As LayerOptionsPage = _layer.OptionsPage
        Assert.False(page.lOpacity2.Enabled)
        For i As Integer = 0 To page.cbFill.Items.Count - 1
            page.cbFill.SelectedIndex = i
            Assert.Equal(i > 1, page.lOpacity2.Enabled)
            Assert.Equal(i, CInt(_opt.OpacityFillType))
        Next
    End Sub

    <Fact>
    Public Sub NothingIsWrittenBackBeforeOrWhileThePageIsFilled()
        ' A page made directly, not through a layer, has no options behind it. Edits and a Leave
        ' on it must pass without an exception.
        Using unprepared As New LayerOptionsPage
            unprepared.lWidth.Value = 5
            unprepared.cbBlend.SelectedIndex = 2
            unprepared.cbImage.Checked = True
            Raise(unprepared.lName, "OnLeave", EventArgs.Empty)
        End Using

        ' These are values away from the defaults, so any write back while the boxes are filled
        ' would show as a changed summary or a raised event.
        _opt.Width = 40
        _opt.WidthAbsolute = True
        _opt.OffsetY = -20
        _opt.Opacity2 = 70
        _opt.BlendMode = LayerBlendMode.Hue
        Dim summary As String = _opt.OptionsSummary
        Dim raised As Integer = 0
        AddHandler _layer.OptionsChanged, Sub() raised += 1
        Dim page As LayerOptionsPage = _layer.OptionsPage
        Assert.Equal(0, raised)
        Assert.Equal(summary, _opt.OptionsSummary)
        ' The boxes carry the option values, so the page was filled without writing back.
        Assert.Equal(40, page.lWidth.Value)
        Assert.Equal(-20, page.lY.Value)
        Assert.Equal(70, page.lOpacity2.Value)
    End Sub

End Class
'class LayerOptionsPageTests

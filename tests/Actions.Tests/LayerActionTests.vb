Imports Actions.Layers

Public Class LayerActionTests

    <Fact>
    Public Sub HostSeesTheLayerActionAndItsOptionEvents()
        ' A new Layer reports fixed host metadata, and Apply hands back the very image it was
        ' given, with Succeded set.
        Dim layer As New Layer
        Assert.Equal("Layer", layer.Name)
        Assert.Equal("NA", layer.Category)
        Assert.Equal("Layer", layer.Description)
        Assert.NotNull(layer.DisplayIcon)
        Using img As New Bitmap(4, 4)
            Dim result As ActionResult = layer.Apply(img)
            Assert.True(result.Succeded)
            Assert.Same(img, result.Image)
        End Using

        Dim raised As Integer = 0
        AddHandler layer.OptionsChanged, Sub() raised += 1
        Dim old As LayerOptions = layer.Options
        ' Each writable LayerOptions property is set to the value it already holds. The count
        ' check below shows that every setter raises OptionsChanged once, even when nothing
        ' changes.
        Dim writable() As Reflection.PropertyInfo = Array.FindAll(GetType(LayerOptions).GetProperties(), Function(p) p.CanWrite)
        For Each p As Reflection.PropertyInfo In writable
            p.SetValue(old, p.GetValue(old))
        Next
        Assert.Equal(writable.Length, raised)

        ' After Options is replaced, edits to the old object no longer reach the layer's event,
        ' while edits to the new one do.
        layer.Options = New LayerOptions
        raised = 0
        old.Width = 10
        Assert.Equal(0, raised)
        CType(layer.Options, LayerOptions).Width = 10
        Assert.Equal(1, raised)
    End Sub

    <Fact>
    Public Sub SummaryNamesSizesPositionAndMode()
        Dim opt As New LayerOptions
        ' Defaults are a relative width and height (shown as %), TopLeft and Normal. P takes the
        ' first letter of each half of the position name, so BottomMiddle gives BM.
        Assert.Equal("Layer (0 actions): W=100%, H=100%, P=TL, Mode=Normal", opt.OptionsSummary)

        opt.Name = "Logo"
        opt.ActionsCount = 2
        opt.Width = 40
        opt.WidthAbsolute = True
        opt.Height = 30
        opt.HeightAbsolute = True
        opt.Position = LayerAlignment.BottomMiddle
        opt.BlendMode = LayerBlendMode.ColorDodge
        Assert.Equal("Logo (2 actions): W=40px, H=30px, P=BM, Mode=ColorDodge", opt.OptionsSummary)
    End Sub

End Class
'class LayerActionTests

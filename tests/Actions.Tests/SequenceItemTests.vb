Imports System.IO
Imports System.Xml.Serialization
Imports Actions.Layers

Public Class SequenceItemTests

    <Fact>
    Public Sub CloneGivesANewLayerWithItsOwnCopyOfTheOptions()
        Dim layer As New Layer
        Dim opt As LayerOptions = layer.Options
        opt.Width = 40
        opt.WidthAbsolute = True
        opt.BlendMode = LayerBlendMode.Screen
        opt.BackColor = Color.FromArgb(200, 10, 20, 30)
        opt.Position = LayerAlignment.BottomRight

        ' The test expects a clone made with argument 2 to be named "Layer 3", though the source
        ' layer's name was never set here.
        Dim copy As ActionSequenceItem = New ActionSequenceItem(layer, True).Clone(2)
        Dim copied As LayerOptions = copy.Action.Options

        Assert.IsType(Of Layer)(copy.Action)
        Assert.NotSame(layer, copy.Action)
        ' The clone must hold a separate options object, so later edits to the copy cannot change
        ' the source layer's settings.
        Assert.NotSame(opt, copied)
        Assert.True(copy.InUse)
        Assert.Equal("Layer 3", copied.Name)
        Assert.Equal(40, copied.Width)
        Assert.True(copied.WidthAbsolute)
        Assert.Equal(LayerBlendMode.Screen, copied.BlendMode)
        Assert.Equal(opt.BackColor, copied.BackColor)
        Assert.Equal(LayerAlignment.BottomRight, copied.Position)
    End Sub

    <Fact>
    Public Sub SettingsSavedAsXmlLoadBackWithEveryOption()
        ' Every LayerOptions property gets a value here, because the loop below fails on any
        ' property still equal to its default.
        Dim opt As New LayerOptions With {.BlendMode = LayerBlendMode.Overlay, .ActionsCount = 3, .BackColor = Color.FromArgb(90, 1, 2, 3),
            .Height = 20, .HeightAbsolute = True, .UseImageAsSource = True, .Name = "Logo", .OffsetX = -5, .OffsetXAbsolute = False,
            .OffsetY = 7, .OffsetYAbsolute = False, .Opacity1 = 200, .Opacity2 = 50, .OpacityFillType = LayerOpacityFillType.Cross,
            .Position = LayerAlignment.MiddleRight, .Width = 30, .WidthAbsolute = True}
        ' ActionAssembly is set after construction so that the round trip also checks it.
        Dim item As New SerializableActionSequenceItem(True, GetType(Layer).FullName, opt) With {.ActionAssembly = GetType(Layer).Assembly.FullName}

        Dim back As SerializableActionSequenceItem = Load(Save(item))

        Assert.True(back.InUse)
        Assert.Equal(item.ActionType, back.ActionType)
        Assert.Equal(item.ActionAssembly, back.ActionAssembly)
        Dim defaults As New LayerOptions
        ' Reflection covers every public property, so a newly added property breaks this test
        ' until it is given a non-default value above and survives the XML round trip.
        For Each p As Reflection.PropertyInfo In GetType(LayerOptions).GetProperties()
            Assert.NotEqual(p.GetValue(defaults), p.GetValue(opt))
            Assert.Equal(p.GetValue(opt), p.GetValue(back.ActionOptions))
        Next
    End Sub

    <Fact>
    Public Sub ItemWithoutOptionsWritesNoOptionsElement()
        Dim xml As String = Save(New SerializableActionSequenceItem(False, GetType(Layer).FullName, Nothing))

        ' Checking the raw XML shows that options of Nothing produce no element at all, not an
        ' empty one, and load back as Nothing.
        Assert.DoesNotContain("ActionOptions", xml)
        Assert.Null(Load(xml).ActionOptions)
    End Sub

    ''' <summary>
    ''' Serializes into an in-memory string so that Load can read the same text back without
    ''' touching files.
    ''' </summary>
    Private Function Save(ByVal aItem As SerializableActionSequenceItem) As String
        Using w As New StringWriter
            Dim ser As New XmlSerializer(GetType(SerializableActionSequenceItem))
            ser.Serialize(w, aItem)
            Return w.ToString()
        End Using
    End Function

    Private Function Load(ByVal aXml As String) As SerializableActionSequenceItem
        Using r As New StringReader(aXml)
            Dim ser As New XmlSerializer(GetType(SerializableActionSequenceItem))
            Return ser.Deserialize(r)
        End Using
    End Function

End Class
'class SequenceItemTests

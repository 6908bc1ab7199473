Imports System.IO
Imports System.Xml.Serialization
Imports Actions

''' <summary>
''' Does the host's part for the Layer action: loads an image, shows the action's options page (or,
''' for a trial or standard edition, the not-available panel) beside a preview, and on closing saves
''' the preview and the sequence item.
''' Usage: LayerHost INPUT OUTPUT [SETTINGS.xml] [trial|standard]
''' </summary>
Module Program

    Private _image As Bitmap
    Private _item As ActionSequenceItem
    Private _applies As Boolean = True
    Private _form As Form
    Private _preview As PictureBox

    <STAThread()>
    Sub Main(ByVal aArgs() As String)
        If aArgs.Length < 2 Then
            Console.Error.WriteLine("Usage: LayerHost INPUT OUTPUT [SETTINGS.xml] [trial|standard]")
            Environment.Exit(2)
        End If
        ' Made after the usage check, so that the usage line needs no X display.
        _form = New Form
        _preview = New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
        Dim settings As String = Nothing, edition As String = Nothing
        For i As Integer = 2 To aArgs.Length - 1
            If aArgs(i) = "trial" OrElse aArgs(i) = "standard" Then edition = aArgs(i) Else settings = aArgs(i)
        Next
        Using loaded As Image = Image.FromFile(aArgs(0))
            _image = New Bitmap(loaded)
        End Using
        _item = LoadItem(settings)

        Dim action As IAction = _item.Action
        Dim panel As Control = action.OptionsPage
        If edition IsNot Nothing Then
            ' The not-available panel replaces the options, and the action is not applied.
            panel = New ActionNA(action, "put a layer over the image and blend it in", edition = "trial")
            _applies = False
        End If
        panel.Dock = DockStyle.Top
        _form.ClientSize = New Size(Math.Max(panel.Width, 480), panel.Height + 320)
        _form.Controls.Add(_preview)
        _form.Controls.Add(panel)
        AddHandler action.OptionsChanged, AddressOf Redraw
        AddHandler _form.FormClosed, Sub() Save(aArgs(1), settings)
        Redraw()
        Application.Run(_form)
    End Sub

    ''' <summary>
    ''' The item stored in aSettings when that file exists, its action created from ActionType and
    ''' ActionAssembly and given the stored options; else a new Layer in use.
    ''' </summary>
    Private Function LoadItem(ByVal aSettings As String) As ActionSequenceItem
        If aSettings Is Nothing OrElse Not File.Exists(aSettings) Then Return New ActionSequenceItem(New Layers.Layer, True)
        Dim stored As SerializableActionSequenceItem
        Using reader As New StreamReader(aSettings)
            stored = New XmlSerializer(GetType(SerializableActionSequenceItem)).Deserialize(reader)
        End Using
        Dim action As IAction = Activator.CreateInstance(Type.GetType(stored.ActionType & ", " & stored.ActionAssembly, True))
        action.Options = stored.ActionOptions
        Return New ActionSequenceItem(action, stored.InUse)
    End Function

    Private Sub Redraw()
        Dim layer As Layers.Layer = _item.Action
        Dim shown As Image
        If _applies Then
            Using layerImage As Image = layer.CreateInitialLayerImage(_image)
                shown = layer.CommitLayer(layerImage, _image)
            End Using
        Else
            shown = New Bitmap(_image)
        End If
        If _preview.Image IsNot Nothing Then _preview.Image.Dispose()
        _preview.Image = shown
        _form.Text = layer.Name & ": " & layer.Options.OptionsSummary
    End Sub

    Private Sub Save(ByVal aOutput As String, ByVal aSettings As String)
        _preview.Image.Save(aOutput, Imaging.ImageFormat.Png)
        If aSettings Is Nothing Then Return
        Dim t As Type = _item.Action.GetType()
        Dim stored As New SerializableActionSequenceItem(_item.InUse, t.FullName, _item.Action.Options) With {.ActionAssembly = t.Assembly.FullName}
        Dim serializer As New XmlSerializer(GetType(SerializableActionSequenceItem))
        Using writer As New StreamWriter(aSettings)
            serializer.Serialize(writer, stored)
        End Using
    End Sub

End Module
'module Program

' Defines the outcome of running an action, the items of an action sequence, and the XML round
' trip used to save those items. An ActionSequenceItem pairs an IAction with an enabled flag. It
' clones itself by copying its options into a SerializableActionSequenceItem, serializing that to
' memory and reading it back, so the clone gets newly deserialized options. Options are typed only
' by an interface, so ActionOptionsSerializer writes the concrete type and assembly names as
' attributes. On reading, it looks that type up among the assemblies gathered in the Main module,
' and that list is shared by every deserialization.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.Xml

''' <summary>
''' ActionsResult indicates if action suceeded.
''' </summary>
Public Class ActionResult
    Private _Image As Image
    Private _Succeded As Boolean
    Private _Message As String = ""
    Public Property Image As Image
        Get
            Return _Image
        End Get
        Set(value As Image)
            _Image = value
        End Set
    End Property

    ''' <summary>
    ''' True if succeeded
    ''' </summary>
    Public Property Succeded As Boolean
        Get
            Return _Succeded
        End Get
        Set(value As Boolean)
            _Succeded = value
        End Set
    End Property

    ''' <summary>
    ''' Optional Message if action failed.
    ''' </summary>
    Public Property Message As String
        Get
            Return _Message
        End Get
        Set(value As String)
            _Message = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Success keeps Message at its empty-string default, while Failure supplies a message.
    ''' </summary>
    Public Shared Function Success(aImage As Image) As ActionResult
        Return New ActionResult(aImage, True)
    End Function

    Public Shared Function Failure(aImage As Image, aMessage As String) As ActionResult
        Return New ActionResult(aImage, False, aMessage)
    End Function

    Public Sub New(aImage As Image, aSucceded As Boolean)
        _Image = aImage
        _Succeded = aSucceded
    End Sub

    Public Sub New(aImage As Image, aSucceded As Boolean, aMessage As String)
        _Image = aImage
        _Succeded = aSucceded
        _Message = aMessage
    End Sub
End Class

''' <summary>
''' Action Sequence is a list of actions to execute (currently only sequentially)
''' Each item contains this information
''' </summary>
Public NotInheritable Class ActionSequenceItem
    Private _action As IAction
    Private _inUse As Boolean

    ''' <summary>
    ''' Action item
    ''' </summary>
    Public Property Action As IAction
        Get
            Return _action
        End Get
        Set(value As IAction)
            _action = value
        End Set
    End Property

    ''' <summary>
    ''' True if Action is enabled and will be executed
    ''' </summary>
    Public Property InUse As Boolean
        Get
            Return _inUse
        End Get
        Set(value As Boolean)
            _inUse = value
        End Set
    End Property


    ''' <summary>
    ''' Creates a deep copy of this ActionSequenceItem
    ''' </summary>
    ''' <remarks>Returns new ActionSequenceItem</remarks>
    Public Function Clone(Optional ByVal aLayers As Integer = 0) As ActionSequenceItem
        Dim s As New SerializableActionSequenceItem
        Dim t As Type = _action.GetType()

        With s
            .InUse = _inUse
            .ActionType = t.FullName
            .ActionAssembly = t.Assembly.FullName
            .ActionOptions = _action.Options
        End With

        ' "SASI" is used as the default XML namespace, and the same serializer instance both
        ' writes and reads, so the two sides agree on it.
        Dim XmlS As New XmlSerializer(s.GetType(), "SASI")
        Dim sm As New MemoryStream

        XmlS.Serialize(sm, s)

        ' Rewinds the stream so Deserialize reads from the start of what was just written.
        sm.Position = 0

        Dim o As SerializableActionSequenceItem = XmlS.Deserialize(sm)

        ' Creates a new instance of the same concrete type through its public parameterless
        ' constructor, so an action type without one cannot be cloned. The instance has its
        ' constructor defaults plus the options assigned next.
        Dim Action As IAction = t.InvokeMember("New", BindingFlags.CreateInstance, Nothing, Nothing, Nothing)

        Action.Options = o.ActionOptions

        If TypeOf Action.Options Is Layers.LayerOptions Then
            Dim lo As Layers.LayerOptions = Action.Options
            lo.Name = "Layer " & aLayers + 1
        End If

        sm.Close()
        sm = Nothing
        XmlS = Nothing

        ' InUse is copied directly rather than taken from the deserialized copy; the two values
        ' are equal anyway.
        Return New ActionSequenceItem(Action, _inUse)
    End Function

    Public Sub New(action As IAction, inUse As Boolean)
        _action = action
        _inUse = inUse
    End Sub
End Class

''' <summary>
''' Serializable class to save action information.
''' </summary>
<Serializable()> _
Public NotInheritable Class SerializableActionSequenceItem

    Private _inUse As Boolean

    Private _actionType As String
    Private _actionName As String
    Private _actionAssembly As String

    ''' <summary>
    ''' Held as an interface, which XmlSerializer cannot map to a concrete type; see the two
    ''' properties below.
    ''' </summary>
    Private _actionOptions As IActionOptions

    Public Property InUse As Boolean
        Get
            Return _inUse
        End Get
        Set(value As Boolean)
            _inUse = value
        End Set
    End Property

    Public Property ActionType As String
        Get
            Return _actionType
        End Get
        Set(value As String)
            _actionType = value
        End Set
    End Property

    Public Property ActionName As String
        Get
            Return _actionName
        End Get
        Set(value As String)
            _actionName = value
        End Set
    End Property

    Public Property ActionAssembly As String
        Get
            Return _actionAssembly
        End Get
        Set(value As String)
            _actionAssembly = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from XmlSerializer. The value is saved and loaded through XMLActionOptions, which
    ''' writes it under the element name ActionOptions.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ActionOptions As IActionOptions
        Get
            Return _actionOptions
        End Get
        Set(value As IActionOptions)
            _actionOptions = value
        End Set
    End Property

    <XmlElement("ActionOptions")> _
    Public Property XMLActionOptions() As ActionOptionsSerializer
        Get
            ' Returning Nothing means no options element is written for an item without options.
            If _actionOptions Is Nothing Then
                Return Nothing
            End If
            Return New ActionOptionsSerializer(_actionOptions)
        End Get
        Set(ByVal v As ActionOptionsSerializer)
            ' Runs after ReadXml has filled the wrapper, so this unwraps the concrete options
            ' object it built.
            _actionOptions = v.ActionOptions
        End Set
    End Property

    Public Sub New(ByVal inUse As Boolean, ByVal actionType As String, ByVal actionOptions As IActionOptions)
        _inUse = inUse
        _actionType = actionType
        _actionOptions = actionOptions
    End Sub

    ''' <summary>
    ''' Needed by XmlSerializer, which requires a public parameterless constructor to create
    ''' instances while reading.
    ''' </summary>
    Public Sub New()
    End Sub

End Class

''' <summary>
''' Wraps options whose concrete type is known only at run time, writing that type's names as
''' attributes so that reading can rebuild the same type.
''' </summary>
Public NotInheritable Class ActionOptionsSerializer
    Implements IXmlSerializable

    Private _actionoptions As IActionOptions

    Sub New()

    End Sub

    Sub New(ByVal aActionOptions As IActionOptions)
        _actionoptions = aActionOptions
    End Sub

    Public ReadOnly Property ActionOptions() As IActionOptions
        Get
            Return _actionoptions
        End Get
    End Property

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' While AssembliesLoaded is False, every assembly in the AppDomain is added to
    ''' Main.Assemblies. The "assembly" attribute is then compared with each entry's FullName, and
    ''' the "type" name is resolved inside the matching assembly; if several entries match, the last
    ''' one wins.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        Dim t As Type
        If Not Main.AssembliesLoaded Then
            For Each loaded As System.Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                Main.Assemblies.Add(loaded)
            Next
        End If

        Dim sAssemblyName As String = reader.GetAttribute("assembly")
        For Each candidate As System.Reflection.Assembly In Main.Assemblies
            If candidate.FullName = sAssemblyName Then
                t = candidate.GetType(reader.GetAttribute("type"))
            End If
        Next

        ' Consumes the wrapper's start tag so the inner serializer begins at the options element.
        ' ReadEndElement then leaves the reader past the wrapper, where the surrounding
        ' deserialization expects it.
        reader.ReadStartElement()
        _actionoptions = CType(New XmlSerializer(t).Deserialize(reader), IActionOptions)
        reader.ReadEndElement()

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' Type.ToString gives the namespace-qualified name, which is the form Assembly.GetType
        ' expects in ReadXml.
        writer.WriteAttributeString("type", _actionoptions.GetType().ToString())
        writer.WriteAttributeString("assembly", _actionoptions.GetType().Assembly.FullName)
        Dim xser As New XmlSerializer(_actionoptions.GetType)
        xser.Serialize(writer, ActionOptions)
    End Sub

End Class


''' <summary>
''' Shared list of assemblies that ReadXml searches for option types, together with the flag that
''' controls whether ReadXml fills the list from the AppDomain.
''' </summary>
Friend Module Main
    Friend Assemblies As New List(Of System.Reflection.Assembly)
    Friend AssembliesLoaded As Boolean = False
End Module

''' <summary>
''' Contract for an image action. Apply turns an image into an ActionResult, and read-only
''' properties describe the action for display and for how it treats images. An IActionOptions
''' object holds the action's settings and raises OptionsChanged when they are edited. Its
''' OptionsSummary text is excluded from XML serialization.
''' </summary>
Public Interface IAction

       Event OptionsChanged()

       Function Apply(ByVal aImage As Drawing.Image) As ActionResult

       ReadOnly Property Name() As String

       ReadOnly Property Category() As String

       ReadOnly Property Description() As String
       ReadOnly Property Help() As String

       ReadOnly Property HasOptions() As Boolean

       ReadOnly Property SupportsAlpha() As Boolean

       ReadOnly Property ChangesDimensions() As Boolean

       ReadOnly Property ChangesPalette() As Boolean

       ReadOnly Property DisplayIcon() As Drawing.Image

       ReadOnly Property OptionsPage() As Windows.Forms.UserControl


       Property Options() As Actions.IActionOptions
End Interface
'interface IAction

   Public Interface IActionOptions
       Event OptionsChanged()
       <Xml.Serialization.XmlIgnore()> _
       ReadOnly Property OptionsSummary() As String
   End Interface
   'interface IActionOptions
'Namespace Actions

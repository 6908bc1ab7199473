' Declares an image action that also receives an ImageExtraInfo, a mutable holder pairing a
' FileInfo with a string array of fields.
Imports System.IO

Public Interface IActionReqExtraInfo
    Function ApplyEx(ByVal aImage As Drawing.Image, ByVal aImageInfo As ImageExtraInfo) As ActionResult
End Interface

Public NotInheritable Class ImageExtraInfo
    Private _fileinfo As FileInfo
    Private _fields() As String

    ''' <summary>
    ''' Leaves both fields Nothing until the properties are set.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(ByVal aFileInfo As FileInfo, ByVal aFields() As String)
        _fileinfo = aFileInfo
        _fields = aFields
    End Sub

    Public Property FileInfo() As FileInfo
        Get
            Return _fileinfo
        End Get
        Set(ByVal value As FileInfo)
            _fileinfo = value
        End Set
    End Property

    Public Property Fields() As String()
        Get
            ' Returns the stored array itself, so element changes by callers affect this instance.
            Return _fields
        End Get
        Set(ByVal value As String())
            _fields = value
        End Set
    End Property
End Class

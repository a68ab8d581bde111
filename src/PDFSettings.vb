' Stores and restores PDF viewer options as XML, and exposes them to COM clients.
' PDFSettingsManager serializes a PDFSettings object with XmlSerializer. That object wraps one
' PDFParameter holding the option values. Load reads the same XML shape back, so a file written by
' Save can be handed straight to Load. GetSpecialFolder turns an Environment.SpecialFolder name
' into a folder path, so a COM caller can build a settings file location without the .NET enum.
' The classes share no state, and each call creates its own serializer and stream.
Imports System.Environment
Imports System.Xml.Serialization
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' The three GUIDs here match ClassId, InterfaceId and EventsId in the region below, and both sets
''' must be changed together or the COM registration and the constants disagree.
''' </summary>
<ComClass("173F12D9-CFBF-403f-BC4E-8B5CBCDB0F3A", _
  "E21D593E-9B23-4ebc-888F-CF51F66FCC66", _
  "721C3BFD-9CCE-4c78-8A7B-AD57C23C9CE5")>
Public Class PDFSettingsManager


#Region "C O M   R e g i s t r a t i o n"
    Public Const ClassId As String = "173F12D9-CFBF-403f-BC4E-8B5CBCDB0F3A"
    Public Const InterfaceId As String = "E21D593E-9B23-4ebc-888F-CF51F66FCC66"
    Public Const EventsId As String = "721C3BFD-9CCE-4c78-8A7B-AD57C23C9CE5"


#End Region ' COM Registration

#Region "Class Interface"

    ''' <summary>
    ''' PDFParameter.DisplayMode codes (frmOPTPDFKonfiguration: 1 single page, 2 one column
    ''' continuous, 3 two columns continuous); ContinuousView is the default.
    ''' </summary>
    Public Enum DisplayMode As Short
        ContinuousView = 2
    End Enum

    ''' <summary>
    ''' Replaces the whole file content with the XML form of pdfsettings; an existing file is
    ''' reopened and cleared rather than deleted and recreated.
    ''' </summary>
    Public Sub Save(ByVal pdfsettings As PDFSettings, ByVal fileName As String)
        If File.Exists(fileName) Then
            Dim serializer As xmlserializer = New xmlserializer(GetType(PDFSettings))
            Using stream As Stream = File.Open(fileName, FileMode.Open, FileAccess.Write)
                ' Truncating before writing leaves no tail of an older, longer XML document after
                ' the new one, which would otherwise make Load fail on trailing data.
                stream.SetLength(0)
                stream.Position = 0
                serializer.Serialize(stream, pdfsettings)
                stream.SetLength(stream.Position)
            End Using
        Else
            Dim serializer As xmlserializer = New xmlserializer(GetType(PDFSettings))
            Using stream As Stream = File.Open(fileName, FileMode.Create, FileAccess.Write)
                serializer.Serialize(stream, pdfsettings)
            End Using
        End If

    End Sub

    ''' <summary>
    ''' File.Open throws if fileName does not exist, and Deserialize throws on XML whose root is not
    ''' a PDFSettings element.
    ''' </summary>
    Public Function Load(ByVal fileName As String) As PDFSettings
        Dim serializer As xmlserializer = New xmlserializer(GetType(PDFSettings))
        Using stream As Stream = File.Open(fileName, FileMode.Open, FileAccess.Read)

            Return CType(serializer.Deserialize(stream), PDFSettings)
        End Using
    End Function

    Public Function GetSpecialFolder(ByVal folderID As String) As String
        Dim systemFolder As Environment.SpecialFolder
        ' folderID is an enum member name such as "MyDocuments", or its numeric value as text;
        ' Enum.Parse here is case-sensitive and throws ArgumentException on an unknown name.
        systemFolder = CType([Enum].Parse(GetType(Environment.SpecialFolder), folderID), Environment.SpecialFolder)
        Return Environment.GetFolderPath(systemFolder)

    End Function

#End Region
End Class

<ComClass("B17B522B-9BBC-49b1-AA20-84F935036077", _
  "81922647-8B56-4b38-A0B5-037334891F79", _
  "EFF4CC5F-3313-4419-A308-63A0B3A9DB71")> _
Public Class PDFSettings
#Region "COM Registration"

    Public Const ClassId As String = "B17B522B-9BBC-49b1-AA20-84F935036077"
    Public Const InterfaceId As String = "81922647-8B56-4b38-A0B5-037334891F79"
    Public Const EventsId As String = "EFF4CC5F-3313-4419-A308-63A0B3A9DB71"

#End Region

#Region "Class Interface"

    ''' <summary>
    ''' Starts with a new PDFParameter so that a freshly created PDFSettings serializes with its
    ''' parameter element instead of omitting it; the setter still accepts Nothing.
    ''' </summary>
    Private _PDFParameter As PDFParameter = New PDFParameter

    Public Property PDFParameter() As PDFParameter
        Get
            Return _PDFParameter
        End Get
        Set(ByVal value As PDFParameter)
            _PDFParameter = value
        End Set
    End Property

#End Region

End Class

<ComClass("B931279D-C7B7-4a12-9A9E-3E891A2148CA", _
  "42CB4DB3-EF40-4b79-A69B-52371D98B8A0", _
  "84468138-EA52-426a-875F-A86C3AD3D409")> _
Public Class PDFParameter
#Region "COM Registration"

    Public Const ClassId As String = "B931279D-C7B7-4a12-9A9E-3E891A2148CA"
    Public Const InterfaceId As String = "42CB4DB3-EF40-4b79-A69B-52371D98B8A0"
    Public Const EventsId As String = "84468138-EA52-426a-875F-A86C3AD3D409"

#End Region

#Region "Class Interface"

    Private _PrerenderDocumentPages As Boolean
    Private _DelayedLoadForFileAttachments As Boolean
    Private _IncrementalLoad As Boolean
    Private _CacheRenderedPages As Boolean
    Private _SmoothingMode As String
    Private _DisplayMode As String

    Public Property PrerenderDocumentPages() As Boolean 

        Get
            Return _PrerenderDocumentPages
        End Get
        Set(ByVal value As Boolean)
            _PrerenderDocumentPages = value
        End Set
    End Property

    Public Property DelayedLoadForFileAttachments() As Boolean
        Get
            Return _DelayedLoadForFileAttachments
        End Get
        Set(ByVal value As Boolean)
            _DelayedLoadForFileAttachments = value
        End Set
    End Property

    Public Property IncrementalLoad() As Boolean
        Get
            Return _IncrementalLoad
        End Get
        Set(ByVal value As Boolean)
            _IncrementalLoad = value
        End Set
    End Property

    Public Property CacheRenderedPages() As Boolean
        Get
            Return _CacheRenderedPages
        End Get
        Set(ByVal value As Boolean)
            _CacheRenderedPages = value
        End Set
    End Property

    Public Property SmoothingMode() As Short
        Get
            Return _SmoothingMode
        End Get
        Set(ByVal value As Short)
            _SmoothingMode = value
        End Set
    End Property

    Public Property DisplayMode() As Short
        Get
            Return _DisplayMode
        End Get
        Set(ByVal value As Short)
            _DisplayMode = value
        End Set
    End Property

#End Region

End Class

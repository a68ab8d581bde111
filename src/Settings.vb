Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Loads and saves Settings as XML (Settings.xml), the same way PDFSettingsManager handles
''' DocSettings.xml.
''' </summary>
Public Class SettingsManager

    ''' <summary>
    ''' An existing file is overwritten.
    ''' </summary>
    Public Sub Save(ByVal settings As Settings, ByVal fileName As String)
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(Settings))
        Using stream As Stream = File.Open(fileName, FileMode.Create, FileAccess.Write)
            serializer.Serialize(stream, settings)
        End Using
    End Sub

    ''' <summary>
    ''' A missing file throws FileNotFoundException, so the callers test File.Exists first. An
    ''' element missing from the file keeps its default.
    ''' </summary>
    Public Function Load(ByVal fileName As String) As Settings
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(Settings))
        Using stream As Stream = File.Open(fileName, FileMode.Open, FileAccess.Read)
            Return CType(serializer.Deserialize(stream), Settings)
        End Using
    End Function

    ''' <summary>
    ''' folderID is a SpecialFolder member name such as "CommonApplicationData"; any other text
    ''' makes Enum.Parse throw ArgumentException.
    ''' </summary>
    Public Function GetSpecialFolder(ByVal folderID As String) As String
        Dim systemFolder As Environment.SpecialFolder
        systemFolder = CType([Enum].Parse(GetType(Environment.SpecialFolder), folderID), Environment.SpecialFolder)
        Return Environment.GetFolderPath(systemFolder)
    End Function

End Class

''' <summary>
''' The program's settings in three sections. A new Settings holds every section with empty
''' values, so a file written from it loads back with "" and not Nothing.
''' </summary>
Public Class Settings

    Public Property DBParameter As New DBParameterSettings
    Public Property PROXYParameter As New PROXYParameterSettings
    Public Property ALLGEMEIN As New ALLGEMEINSettings

    Public Class DBParameterSettings
        Public Property LastDB As String = ""
        Public Property LocalDB As String = ""
        Public Property ServerDB As String = ""
        Public Property ServerDBLast As String = ""
        Public Property OfflineDB As String = ""
    End Class

    ''' <summary>
    ''' ProxyPassword is stored as strEncrypt gives it; ProxyAuthType is the code of
    ''' frmOPTKonfiguration's list (0 to 4 and 9).
    ''' </summary>
    Public Class PROXYParameterSettings
        Public Property ProxyServer As String = ""
        Public Property ProxyUser As String = ""
        Public Property ProxyPassword As String = ""
        Public Property ProxyDomain As String = ""
        Public Property ProxyAuthType As Short = 0
    End Class

    Public Class ALLGEMEINSettings
        Public Property Start As String = ""
        Public Property UpdateRemember As String = ""
    End Class

End Class

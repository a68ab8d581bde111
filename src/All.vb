' Plain data holders for XML serialization, grouped around file updates and licence checks. Each
' class has only public fields, which the XmlSerializer writes as elements under the given
' namespace. Most classes pair their data with a strMeldung text, and several also carry a Boolean
' flag. No class has methods, so any checks on the values happen in the code that fills or reads
' them.
Option Explicit On
Option Strict On
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class UpdateWebFileIndexDetail
    Public strMeldung As String
    Public bolInOrdnung As Boolean
    ''' <summary>
    ''' A DataSet serializes itself for XML, with its schema and rows, so the whole index table
    ''' travels inside this one field.
    ''' </summary>
    Public dsIndex As DataSet
End Class
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class UpdateWebFileDetail
    ''' <summary>
    ''' The file's bytes travel as one base64 text element rather than as one element per byte.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="base64Binary")>
    Public bytFile() As Byte
    Public dblFileSize As Long
    Public strMeldung As String
    Public bolInOrdnung As Boolean

    Public strIDIndex As String
    Public strName As String
    Public strMD5 As String
End Class
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class UpdateWebFileDaten
    Public dblFileSize As Long
    Public strMeldung As String
    Public bolInOrdnung As Boolean

    Public strIDIndex As String
    Public strName As String
    Public strMD5 As String

End Class
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class UpdateWebDetail
    Public dsServerDaten As DataSet
    Public strMeldung As String
End Class
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class UpdateWebBegin
    Public bolInOrdnung As Boolean
    Public strMeldung As String
End Class
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class CheckAppLizenzDetail
    Public datStichdatum As Date
    Public bolGueltig As Boolean
    Public strMeldung As String
End Class
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class AppLizenzWebDetail
    Public intAppLizenznummer As Long
    Public strKunde As String
    Public strOrt As String
    Public strAppLizenzkey As String
    Public strAppRegistrierkey As String
    Public strAppFreischaltkey As String
    Public intApplicationnummer As Long
    Public intLizenzart As Long
    Public strMeldung As String
End Class

<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class CheckLizenzDetail
    Public datStichdatum As Date
    ''' <summary>
    ''' Besides datStichdatum, this class also carries datLetztesStichdatum, which
    ''' CheckAppLizenzDetail lacks.
    ''' </summary>
    Public datLetztesStichdatum As Date
    Public bolGueltig As Boolean
    Public strMeldung As String
End Class
<System.Xml.Serialization.XmlType(Namespace:="http://msdn.microsoft.com/vbasic/")>
Public Class LizenzWebDetail
    Public intLizenznummer As Long
    Public strKunde As String
    Public strOrt As String
    Public strLizenzkey As String
    Public strRegistrierkey As String
    Public strFreischaltkey As String
    Public strIDLizenztyp As String
    Public intLizenzart As Long
    Public intIDProduktgruppe As Long
    Public strMeldung As String
End Class

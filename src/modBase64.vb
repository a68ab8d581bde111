' Converts text to and from Base64; ASCIIEncoding.Default is the shared Encoding.Default, so the
' bytes follow the system's ANSI code page.
Imports System.Text

Module modBase64

    Function ToBase64(ByVal sText As String) As String
        Dim arrBytes() As Byte = ASCIIEncoding.Default.GetBytes(sText)
        Return Convert.ToBase64String(arrBytes)
    End Function

    Function FromBase64(ByVal sText As String) As String
        Dim arrBytes() As Byte = Convert.FromBase64String(sText)
        Return ASCIIEncoding.Default.GetString(arrBytes)
    End Function

End Module

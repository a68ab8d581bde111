''' <summary>
''' Converts strings to bytes and to Base64 text and back. Each pair of functions round-trips only
''' through its own partner, because the pairs use different text encodings.
''' </summary>
Module modByteString

    Public Function StrToByteArray(ByVal str As String) As Byte()
        ' ASCII turns any character above code 127 into a question mark, so such text cannot be
        ' recovered.
        Dim encoding As New System.Text.ASCIIEncoding()
        Return encoding.GetBytes(str)
    End Function

    Public Function ByteArrayToStr(ByVal dBytes() As Byte) As String
        Dim enc As New System.Text.ASCIIEncoding()
        Return enc.GetString(dBytes)
    End Function

    Public Function ToBase64(ByVal sText As String) As String
        ' Encoding.Default depends on the platform and its settings. For example, "Hi" gives bytes
        ' 72 and 105, which encode to "SGk=".
        Dim bytes As Byte() = System.Text.Encoding.Default.GetBytes(sText)
        Return Convert.ToBase64String(bytes)
    End Function

    Public Function FromBase64(ByVal sText As String) As String
        ' Throws FormatException when the text is not valid Base64.
        Dim bytes As Byte() = Convert.FromBase64String(sText)
        Return System.Text.Encoding.Default.GetString(bytes)
    End Function

    Public Function ToBase64Byte(ByVal nBytes As Byte()) As String
        Return Convert.ToBase64String(nBytes)
    End Function

    Public Function FromBase64Byte(ByVal sText As String) As Byte()
        Dim bytes As Byte() = Convert.FromBase64String(sText)
        Return (bytes)
    End Function
End Module

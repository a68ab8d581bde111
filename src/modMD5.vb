''' <summary>
''' Turns a string or a file into its MD5 digest written as uppercase hexadecimal. Both functions
''' hash first, then convert each of the 16 digest bytes with Hex, padding single-digit results with
''' a zero, so byte 10 becomes "0A" and 255 stays "FF", giving 32 characters. The string variant
''' encodes the text as ASCII, so non-ASCII characters hash as "?". The file variant reads through a
''' shared read-only stream.
''' </summary>
Module modMD5
    Public Function MD5StringHash(ByVal strString As String) As String
        Dim t() As Byte
        Dim x As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim strReturn As String = ""
        Dim z() As Byte
        Dim strHexa As String = ""
        t = System.Text.Encoding.ASCII.GetBytes(strString)
        z = x.ComputeHash(t)
        Dim i As Integer
        For i = 0 To z.Length - 1

            strHexa = Hex(z(i))
            If Len(strHexa) = 1 Then
                strHexa = "0" & strHexa
            End If
            strReturn = strReturn & strHexa
        Next
        Return strReturn
    End Function
    Public Function MD5FileHash(ByVal sFile As String) As String
        Dim f As IO.FileStream
        Dim x As New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim z() As Byte
        Dim strReturn As String = ""
        Dim strHexa As String = ""


        f = New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
        x.ComputeHash(f)
        f.Close()

        z = x.Hash
        Dim i As Integer
        For i = 0 To z.Length - 1
            strHexa = Hex(z(i))
            If Len(strHexa) = 1 Then
                strHexa = "0" & strHexa
            End If
            strReturn = strReturn & strHexa
        Next
        Return strReturn
    End Function
End Module

''' <summary>
''' Encrypts and decrypts strings with a RijndaelEnhanced instance built from a pass phrase and a
''' salt. The client-info pair wraps that ciphertext in UTF-8 bytes and Base64. Text from
''' strClientInfoEncrypt must therefore be read with strClientInfoDecrypt, and text from strEncrypt
''' with strDecrypt.
''' </summary>
Module modCryptString

    Public Function strEncrypt(ByVal plainText As String) As String
        ' Each function repeats the same pass phrase and salt as its counterpart, so a change must
        ' be made in all four places.
        Dim passPhrase As String = "<passphrase>"
        Dim saltValue As String = "<salt>"
        Dim hi As New RijndaelEnhanced(passPhrase, saltValue)
        Return hi.Encrypt(plainText)
    End Function 'strEncrypt

    Public Function strDecrypt(ByVal rijnText As String) As String
        Dim passPhrase As String = "<passphrase>"
        Dim saltValue As String = "<salt>"

        Dim hi As New RijndaelEnhanced(passPhrase, saltValue)
        Return hi.Decrypt(rijnText)
    End Function 'strDecrypt

    Public Function strClientInfoEncrypt(ByVal plainText As String) As String
        Dim passPhrase As String = "<passphrase>"
        Dim saltValue As String = "<salt>"
        Dim ByteText As Byte()

        Dim hi As New RijndaelEnhanced(passPhrase, saltValue)
        Dim strTmp As String = hi.Encrypt(plainText)

        ' The ciphertext string is turned into UTF-8 bytes and then Base64-encoded.
        ' strClientInfoDecrypt undoes these two steps in reverse order before it decrypts.
        ByteText = System.Text.Encoding.UTF8.GetBytes(strTmp)

        Return Convert.ToBase64String(ByteText)
    End Function

    Public Function strClientInfoDecrypt(ByVal rijnText As String) As String
        Dim passPhrase As String = "<passphrase>"
        Dim saltValue As String = "<salt>"
        Dim ByteText As Byte()

        ' Throws FormatException when the input is not valid Base64.
        ByteText = Convert.FromBase64String(rijnText)
        rijnText = System.Text.Encoding.UTF8.GetString(ByteText)

        Dim hi As New RijndaelEnhanced(passPhrase, saltValue)
        Return hi.Decrypt(rijnText)
    End Function

End Module

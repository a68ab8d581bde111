Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Module modEncryptDecryptNew

    Public Function DoDecryptToString(ByVal txtSourceFile As String, ByRef strDestinationString As String) As Boolean
        Dim buchRet As Boolean = False

        Try
            Dim objFile As FileStream = File.OpenRead(txtSourceFile)
            Dim objCipherText(objFile.Length - 1) As Byte

            objFile.Read(objCipherText, 0, objCipherText.Length)
            objFile.Close()

            strDestinationString = NewDecrypt(objCipherText, "<file-passphrase>")
            buchRet = True
        Catch ex As Exception
            MsgBox(ex.Message)
            buchRet = False
        End Try

        Return buchRet

    End Function 'DoDecryptToString

#Region "Password Management"

    Private Function getSecretKeyFromPassPhrase(ByVal txtPassPhrase As String, ByVal intHashSize As Int16, ByVal intKeySize As Int16) As Byte()
        ' PassPhrase muss in ein Feld von Bytes umgewandelt werden.
        ' Note: this string can contain non-Roman characters.
        ' Mit dem UTF-8 Decoding kann PassPhrase ein beliebiger Text sein.
        Dim passPhraseBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(txtPassPhrase)

        ' Schlüssel wird aus dem PassPhrase mit SHA-256,384,512 Hashing durchgeführt.
        Select Case intHashSize
            Case 256
                Dim hasher As New SHA256Managed
                passPhraseBytes = hasher.ComputeHash(passPhraseBytes)
            Case 384
                Dim hasher As New SHA384Managed
                passPhraseBytes = hasher.ComputeHash(passPhraseBytes)
            Case 512
                Dim hasher As New SHA512Managed
                passPhraseBytes = hasher.ComputeHash(passPhraseBytes)
        End Select

        ' SALT initialisieren
        Dim SALTbyte As Short = 0

        ' KeySize in Bytes umwandeln
        Dim KeySizebyte As Short = 0
        KeySizebyte = CShort(intKeySize / 8)

        Dim secretKey As Byte() = New Byte(KeySizebyte - 1) {}
        Array.ConstrainedCopy(passPhraseBytes, 0, secretKey, 0, KeySizebyte)

        Return secretKey

    End Function 'GetSecretKeyFromPassPhrase

#End Region

    Private Function NewDecrypt(ByVal cipherTextBytes As Byte(), ByVal passPhrase As String) As String
        ' Generate the secret key from the phrase.
        Dim secretKeyBytes As Byte() = getSecretKeyFromPassPhrase(passPhrase, 256, 128)

        Dim initVectorBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(" ")

        Dim rijndaelCipher As New RijndaelManaged()
        rijndaelCipher.Mode = CipherMode.ECB
        rijndaelCipher.Padding = PaddingMode.ISO10126

        ' Damit wird virtuelle Belegung über Streams simuliert.
        Dim decryptor As ICryptoTransform = rijndaelCipher.CreateDecryptor(secretKeyBytes, initVectorBytes)
        Dim memoryStream As New MemoryStream(cipherTextBytes)
        Dim cryptoStream As New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
        Dim plainTextBytes(cipherTextBytes.Length) As Byte

        ' Entschlüsselte Bytes werden in das Array eingelesen.
        Dim intDecryptedByteCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)

        ' Stream wird geschlossen und wieder freigegeben.
        Dim objStrim As String

        memoryStream.Close()
        cryptoStream.Close()

        ' Formatierung der eingelesenen Bytes in Codepage 1252, die jedes Byte als eigenes Zeichen erhält.
        objStrim = System.Text.Encoding.GetEncoding(1252).GetString(plainTextBytes, 0, intDecryptedByteCount)

        Return objStrim

    End Function 'NewDecrypt


End Module

''' <summary>
''' The licence keys (licence, registration and activation key) of the reader.
''' The key cipher is the maker's and is not in the files. So nothing here decodes or makes a key:
''' the decoders give back "", CheckKey is False, the key details stay empty, and
''' MakeRegistrierkey and GetLizenzGesamtDetail answer with a message and bolGueltig False. Every
''' key is therefore refused with the callers' own messages.
''' </summary>
Module modLizenz
    Public Structure LizenzDetail
        Dim Lizenzkey As String
        Dim Registrierkey As String
        Dim Freischaltkey As String
        Dim LizenzkeyZusatz As String

        Dim intLizenzart As Long
        Dim intLizenznummer As Long
        Dim intIDProduktgruppe As Long
        Dim intHDNrGesamt As Long
        Dim intZusatzWert As Long

        Dim datGueltigAb As Date
        Dim datGueltigBis As Date

        Dim bolGueltig As Boolean
        Dim strMeldung As String
    End Structure

    Public Structure LizenzkeyDetail
        Dim intLizenzart As Long
    End Structure

    Public Structure RegistrierkeyDetail
        Dim intHDNrGesamt As Long
    End Structure

    Public Structure MakeKeyDetail
        Dim strKey As String
        Dim strMeldung As String
    End Structure

    ''' <summary>
    ''' intZusatzWert is set by the caller; the four rights are filled from it.
    ''' </summary>
    Public Structure LizenzkeyZusatzWert
        Dim intZusatzWert As Long
        Dim bolPDFDrucken As Boolean
        Dim bolPDFSpeichern As Boolean
        Dim bolPDFTextKopieren As Boolean
        Dim bolDrucken As Boolean
    End Structure

    Public Function GetKeyDecrypted(ByVal strKey As String) As String
        Return ""
    End Function

    Public Function GetKeyDecrypted2(ByVal strKey As String) As String
        Return ""
    End Function

    Public Function GetKeyDecrypted3(ByVal strKey As String) As String
        Return ""
    End Function

    Public Function GetKeyEncrypted2(ByVal strKey As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' The number the key cipher makes of a customer name or place; as the cipher is not here, 0.
    ''' </summary>
    Public Function GetStringInt(ByVal strText As String) As Long
        Return 0
    End Function

    ''' <summary>
    ''' A random five-digit number (10000 to 19999), the range in which every block that
    ''' MakeAppRegistrierkey builds from it keeps five digits.
    ''' </summary>
    Public Function GetRNDNummer() As Long
        Randomize()
        Return CLng(Int(Rnd() * 10000)) + 10000
    End Function

    Public Function CheckKey(ByVal strKey As String) As Boolean
        Return False
    End Function

    Public Function GetLizenzkeyDetail(ByVal strLizenzkey As String) As LizenzkeyDetail
        Return New LizenzkeyDetail
    End Function

    Public Function GetRegistrierkeyDetail(ByVal strRegistrierkey As String) As RegistrierkeyDetail
        Return New RegistrierkeyDetail
    End Function

    Public Function MakeRegistrierkey(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String) As MakeKeyDetail
        Dim strReturnKey As MakeKeyDetail
        strReturnKey.strKey = ""
        strReturnKey.strMeldung = "Ungültiger Lizenzschlüssel!"
        Return strReturnKey
    End Function

    ''' <summary>
    ''' No key can be decoded, so the three keys are reported invalid as GetAppLizenzGesamtDetail
    ''' reports keys it cannot decode.
    ''' </summary>
    Public Function GetLizenzGesamtDetail(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, _
                                          ByVal strRegistrierkey As String, ByVal strFreischaltkey As String, ByVal strLizenzkeyZusatz As String) As LizenzDetail
        Dim strLizenzDetail As New LizenzDetail
        strLizenzDetail.Lizenzkey = ""
        strLizenzDetail.Registrierkey = ""
        strLizenzDetail.Freischaltkey = ""
        strLizenzDetail.LizenzkeyZusatz = ""
        strLizenzDetail.bolGueltig = False
        strLizenzDetail.strMeldung = "Ungültiger Lizenzschlüssel!" & vbNewLine & _
                                     "Ungültiger Aktivierungsschlüssel!" & vbNewLine & _
                                     "Ungültiger Freischaltschlüssel!" & vbNewLine
        Return strLizenzDetail
    End Function

    ''' <summary>
    ''' Which right each part of the extra value grants belongs to the cipher, so none is granted.
    ''' </summary>
    Public Sub GetLizenzZusatzWert(ByRef aktZusatzWert As LizenzkeyZusatzWert)
        aktZusatzWert.bolPDFDrucken = False
        aktZusatzWert.bolPDFSpeichern = False
        aktZusatzWert.bolPDFTextKopieren = False
        aktZusatzWert.bolDrucken = False
    End Sub

End Module

Option Compare Text

Imports SeltaTia.modLizenz

''' <summary>
''' Decodes and cross-checks three hyphen-separated keys (license, registration, unlock), and builds
''' a registration key from a license key, a customer name, a place and the volume serial of the
''' temp-path drive. Each GetApp...Detail function splits an already decrypted key into five blocks
''' in its own fixed order. It then recovers the numeric fields by subtracting multiples of that
''' key's random block. GetAppLizenzGesamtDetail decrypts all three keys through modLizenz and
''' checks their shape with CheckAppKey before parsing any of them. It then requires the customer
''' and place numbers to agree across all three keys and with the numbers derived from the entered
''' name and place. MakeAppRegistrierkey runs the opposite direction, offsetting each field by a
''' fresh random number in the same block order the registration parser expects.
''' </summary>
Module modAppLizenz
    ''' <summary>
    ''' Combined result of GetAppLizenzGesamtDetail. On any failure only strMeldung is filled and
    ''' every other field keeps its zero or empty default.
    ''' </summary>
    Public Structure AppLizenzDetail
        Dim AppLizenzkey As String

        Dim AppRegistrierkey As String
        Dim AppFreischaltkey As String

        ''' <summary>
        ''' Raw random block of the license key, kept undecoded because the other license-key blocks
        ''' were offset by it.
        ''' </summary>
        Dim intRNDNummer As Long

        Dim intRNDNummer2 As Long
        Dim intRNDNummer3 As Long

        Dim intKunde As Long
        Dim intOrt As Long

        Dim intApplicationnummer As Long
        Dim intAppLizenznummer As Long
        Dim intLizenzart As Long

        Dim intHDNr1 As Long
        Dim intHDNr2 As Long
        ''' <summary>
        ''' Two four-digit parts of the registration key joined and read as a number, so leading
        ''' zeros of the first part are lost in this form.
        ''' </summary>
        Dim intHDNrGesamt As Long

        ''' <summary>
        ''' Taken from the unlock key. It can be False even when strMeldung is empty, so callers
        ''' must check both.
        ''' </summary>
        Dim bolGueltig As Boolean
        Dim strMeldung As String
    End Structure

    ''' <summary>
    ''' Each block is kept twice: as raw text and as a number. After a successful parse only the
    ''' numeric fields (except the random one) are decoded; the string fields keep the encoded block
    ''' text.
    ''' </summary>
    Public Structure AppLizenzkeyDetail
        Dim AppLizenzkey As String

        Dim strRNDNummer As String
        Dim intRNDNummer As Long

        Dim strKunde As String
        Dim intKunde As Long

        Dim strOrt As String
        Dim intOrt As Long

        Dim strApplicationnummer As String
        Dim intApplicationnummer As Long

        Dim strLizenzart As String
        Dim intLizenzart As Long
    End Structure

    ''' <summary>
    ''' Blocks of a registration key. The numeric fields are decoded with multiples of intRNDNummer2
    ''' in the order MakeAppRegistrierkey encodes them.
    ''' </summary>
    Public Structure AppRegistrierkeyDetail
        Dim AppRegistrierkey As String

        Dim strRNDNummer2 As String
        Dim intRNDNummer2 As Long

        Dim strKunde As String
        Dim intKunde As Long

        Dim strOrt As String
        Dim intOrt As Long

        Dim strHDNr1 As String
        Dim intHDNr1 As Long

        Dim strHDNr2 As String
        Dim intHDNr2 As Long

        Dim strHDNrGesamt As String
        Dim intHDNrGesamt As Long
    End Structure

    ''' <summary>
    ''' Blocks of an unlock key. bolGueltig is set only when the decoded fifth block equals 1739.
    ''' </summary>
    Public Structure AppFreischaltkeyDetail
        Dim AppFreischaltkey As String

        Dim strRNDNummer3 As String
        Dim intRNDNummer3 As Long

        Dim strKunde As String
        Dim intKunde As Long

        Dim strOrt As String
        Dim intOrt As Long

        Dim strAppLizenznummer As String
        Dim intAppLizenznummer As Long

        Dim strGueltig As String
        Dim intGueltig As Long
        Dim bolGueltig As Boolean
    End Structure

    ''' <summary>
    ''' Accepts only exactly five hyphen-separated blocks of exactly five characters each. Split on
    ''' an empty string yields one empty block, so "" fails. Block content is not checked here, so
    ''' callers also reject spaces.
    ''' </summary>
    Public Function CheckAppKey(ByVal strKey As String) As Boolean
        Dim arrKey() As String = Split(strKey, "-")
        Dim strBlock As String
        Dim intZaehler As Long
        Dim blnValid As Boolean

        intZaehler = 0
        blnValid = True

        For Each strBlock In arrKey
            intZaehler = intZaehler + 1
            ' Length is checked per block without an early exit; the block count below must also
            ' hold, so "12345-12345" fails on count alone.
            If (strBlock.Length <> 5) Then
                blnValid = False
            End If
        Next

        If intZaehler <> 5 Then
            blnValid = False
        End If

        CheckAppKey = blnValid
    End Function

    Public Function GetAppLizenzkeyDetail(ByVal strAppLizenzkey As String) As AppLizenzkeyDetail
        Dim strAppLizenzkeyDetail As AppLizenzkeyDetail

        ' Everything is reset first so that empty or malformed input returns a fully zeroed
        ' structure.
        strAppLizenzkeyDetail.AppLizenzkey = ""
        strAppLizenzkeyDetail.strRNDNummer = ""
        strAppLizenzkeyDetail.intRNDNummer = 0
        strAppLizenzkeyDetail.strKunde = ""
        strAppLizenzkeyDetail.intKunde = 0
        strAppLizenzkeyDetail.strOrt = ""
        strAppLizenzkeyDetail.intOrt = 0
        strAppLizenzkeyDetail.strApplicationnummer = ""
        strAppLizenzkeyDetail.intApplicationnummer = 0
        strAppLizenzkeyDetail.strLizenzart = ""
        strAppLizenzkeyDetail.intLizenzart = 0

        ' An empty key skips parsing and returns the zeroed defaults.
        If strAppLizenzkey <> "" Then
            strAppLizenzkeyDetail.AppLizenzkey = strAppLizenzkey

            Dim intZaehler As Int16 = 0
            Dim arrAppLicense() As String = Split(strAppLizenzkey, "-")
            Dim strBlock As String

            For Each strBlock In arrAppLicense
                ' Block order for this key is customer, place, random, license type, application
                ' number. Blocks past the fifth are ignored but still counted.
                Select Case intZaehler
                    Case 0
                        strAppLizenzkeyDetail.strKunde = strBlock
                        ' Implicit string-to-Long conversion; a non-numeric block throws here, and
                        ' this function has no Try.
                        strAppLizenzkeyDetail.intKunde = strBlock
                    Case 1
                        strAppLizenzkeyDetail.strOrt = strBlock
                        strAppLizenzkeyDetail.intOrt = strBlock
                    Case 2
                        strAppLizenzkeyDetail.strRNDNummer = strBlock
                        strAppLizenzkeyDetail.intRNDNummer = strBlock
                    Case 3
                        strAppLizenzkeyDetail.strLizenzart = strBlock
                        strAppLizenzkeyDetail.intLizenzart = strBlock
                    Case 4
                        strAppLizenzkeyDetail.strApplicationnummer = strBlock
                        strAppLizenzkeyDetail.intApplicationnummer = strBlock
                End Select

                intZaehler += 1
            Next

            ' Any block count other than five wipes every field, including the AppLizenzkey stored
            ' above.
            If intZaehler <> 5 Then
                strAppLizenzkeyDetail.AppLizenzkey = ""
                strAppLizenzkeyDetail.strRNDNummer = ""
                strAppLizenzkeyDetail.intRNDNummer = 0
                strAppLizenzkeyDetail.strKunde = ""
                strAppLizenzkeyDetail.intKunde = 0
                strAppLizenzkeyDetail.strOrt = ""
                strAppLizenzkeyDetail.intOrt = 0
                strAppLizenzkeyDetail.strApplicationnummer = ""
                strAppLizenzkeyDetail.intApplicationnummer = 0
                strAppLizenzkeyDetail.strLizenzart = ""
                strAppLizenzkeyDetail.intLizenzart = 0
            Else
                ' The random block itself is never changed, so each subtraction uses the raw
                ' value. Example: 12345-20000-10000-45000-30050 gives customer 2345, place 10000,
                ' license type 45000-40000=5000, application 30050-30000=50.
                strAppLizenzkeyDetail.intKunde = strAppLizenzkeyDetail.intKunde - strAppLizenzkeyDetail.intRNDNummer
                strAppLizenzkeyDetail.intOrt = strAppLizenzkeyDetail.intOrt - strAppLizenzkeyDetail.intRNDNummer
                strAppLizenzkeyDetail.intLizenzart = strAppLizenzkeyDetail.intLizenzart - 4 * strAppLizenzkeyDetail.intRNDNummer
                strAppLizenzkeyDetail.intApplicationnummer = strAppLizenzkeyDetail.intApplicationnummer - 3 * strAppLizenzkeyDetail.intRNDNummer
            End If
        End If

        GetAppLizenzkeyDetail = strAppLizenzkeyDetail
    End Function

    ''' <summary>
    ''' Inverse of the key built in MakeAppRegistrierkey: block order is place, random, HD part 2,
    ''' customer, HD part 1.
    ''' </summary>
    Public Function GetAppRegistrierkeyDetail(ByVal strAppRegistrierkey As String) As AppRegistrierkeyDetail
        Dim strAppRegistrierkeyDetail As AppRegistrierkeyDetail

        strAppRegistrierkeyDetail.AppRegistrierkey = ""
        strAppRegistrierkeyDetail.strRNDNummer2 = ""
        strAppRegistrierkeyDetail.intRNDNummer2 = 0
        strAppRegistrierkeyDetail.strKunde = ""
        strAppRegistrierkeyDetail.intKunde = 0
        strAppRegistrierkeyDetail.strOrt = ""
        strAppRegistrierkeyDetail.intOrt = 0
        strAppRegistrierkeyDetail.strHDNr1 = ""
        strAppRegistrierkeyDetail.intHDNr1 = 0
        strAppRegistrierkeyDetail.strHDNr2 = ""
        strAppRegistrierkeyDetail.intHDNr2 = 0
        strAppRegistrierkeyDetail.strHDNrGesamt = ""
        strAppRegistrierkeyDetail.intHDNrGesamt = 0

        ' Empty input returns the zeroed defaults set above.
        If strAppRegistrierkey <> "" Then
            strAppRegistrierkeyDetail.AppRegistrierkey = strAppRegistrierkey

            Dim intZaehler As Int16 = 0
            Dim arrAppLicense() As String = Split(strAppRegistrierkey, "-")
            Dim strBlock As String

            Dim strHdNr1 As String
            Dim strHdNr2 As String

            For Each strBlock In arrAppLicense
                Select Case intZaehler
                    Case 0
                        strAppRegistrierkeyDetail.strOrt = strBlock
                        strAppRegistrierkeyDetail.intOrt = strBlock
                    Case 1
                        strAppRegistrierkeyDetail.strRNDNummer2 = strBlock
                        strAppRegistrierkeyDetail.intRNDNummer2 = strBlock
                    Case 2
                        strAppRegistrierkeyDetail.strHDNr2 = strBlock
                        strAppRegistrierkeyDetail.intHDNr2 = strBlock
                    Case 3
                        strAppRegistrierkeyDetail.strKunde = strBlock
                        strAppRegistrierkeyDetail.intKunde = strBlock
                    Case 4
                        strAppRegistrierkeyDetail.strHDNr1 = strBlock
                        strAppRegistrierkeyDetail.intHDNr1 = strBlock
                End Select

                intZaehler += 1
            Next

            ' Any block count other than five discards everything parsed, including the stored key
            ' text.
            If intZaehler <> 5 Then
                strAppRegistrierkeyDetail.AppRegistrierkey = ""
                strAppRegistrierkeyDetail.strRNDNummer2 = ""
                strAppRegistrierkeyDetail.intRNDNummer2 = 0
                strAppRegistrierkeyDetail.strKunde = ""
                strAppRegistrierkeyDetail.intKunde = 0
                strAppRegistrierkeyDetail.strOrt = ""
                strAppRegistrierkeyDetail.intOrt = 0
                strAppRegistrierkeyDetail.strHDNr1 = ""
                strAppRegistrierkeyDetail.intHDNr1 = 0
                strAppRegistrierkeyDetail.strHDNr2 = ""
                strAppRegistrierkeyDetail.intHDNr2 = 0
                strAppRegistrierkeyDetail.strHDNrGesamt = ""
                strAppRegistrierkeyDetail.intHDNrGesamt = 0
            Else
                ' Offsets match MakeAppRegistrierkey: customer 2x, place 1x, HD1 3x, HD2 4x the
                ' random block. Example: 12000-10000-55678-20300-41234 decodes to place 2000,
                ' customer 300, HD1 11234, HD2 15678.
                strAppRegistrierkeyDetail.intKunde = strAppRegistrierkeyDetail.intKunde - 2 * strAppRegistrierkeyDetail.intRNDNummer2
                strAppRegistrierkeyDetail.intOrt = strAppRegistrierkeyDetail.intOrt - strAppRegistrierkeyDetail.intRNDNummer2
                strAppRegistrierkeyDetail.intHDNr1 = strAppRegistrierkeyDetail.intHDNr1 - 3 * strAppRegistrierkeyDetail.intRNDNummer2
                strAppRegistrierkeyDetail.intHDNr2 = strAppRegistrierkeyDetail.intHDNr2 - 4 * strAppRegistrierkeyDetail.intRNDNummer2

                ' Left-padding with zeros and keeping the last four digits drops the leading "1"
                ' that MakeAppRegistrierkey prefixes. Example: 11234 becomes "0000011234", then
                ' "1234"; 10000 becomes "0000".
                strHdNr1 = "00000" & (strAppRegistrierkeyDetail.intHDNr1)
                strHdNr2 = "00000" & (strAppRegistrierkeyDetail.intHDNr2)

                strHdNr1 = strHdNr1.Substring(strHdNr1.Length - 4, 4)
                strHdNr2 = strHdNr2.Substring(strHdNr2.Length - 4, 4)

                ' Example: "1234" and "5678" give strHDNrGesamt "12345678" and intHDNrGesamt
                ' 12345678.
                strAppRegistrierkeyDetail.strHDNrGesamt = strHdNr1 & strHdNr2
                strAppRegistrierkeyDetail.intHDNrGesamt = strAppRegistrierkeyDetail.strHDNrGesamt
            End If
        End If

        GetAppRegistrierkeyDetail = strAppRegistrierkeyDetail
    End Function

    ''' <summary>
    ''' Block order for this key is random, customer, application license number, place, validity
    ''' marker.
    ''' </summary>
    Public Function GetAppFreischaltkeyDetail(ByVal strAppFreischaltkey As String) As AppFreischaltkeyDetail
        Dim strAppFreischaltkeyDetail As AppFreischaltkeyDetail

        strAppFreischaltkeyDetail.AppFreischaltkey = ""
        strAppFreischaltkeyDetail.strRNDNummer3 = ""
        strAppFreischaltkeyDetail.intRNDNummer3 = 0
        strAppFreischaltkeyDetail.strKunde = ""
        strAppFreischaltkeyDetail.intKunde = 0
        strAppFreischaltkeyDetail.strOrt = ""
        strAppFreischaltkeyDetail.intOrt = 0
        strAppFreischaltkeyDetail.strAppLizenznummer = ""
        strAppFreischaltkeyDetail.intAppLizenznummer = 0
        strAppFreischaltkeyDetail.strGueltig = ""
        strAppFreischaltkeyDetail.intGueltig = 0
        strAppFreischaltkeyDetail.bolGueltig = False

        ' Empty input returns the zeroed defaults with bolGueltig False.
        If strAppFreischaltkey <> "" Then
            strAppFreischaltkeyDetail.AppFreischaltkey = strAppFreischaltkey

            Dim intZaehler As Int16 = 0
            Dim arrAppLicense() As String = Split(strAppFreischaltkey, "-")
            Dim strBlock As String

            For Each strBlock In arrAppLicense
                Select Case intZaehler
                    Case 0
                        strAppFreischaltkeyDetail.strRNDNummer3 = strBlock
                        strAppFreischaltkeyDetail.intRNDNummer3 = strBlock
                    Case 1
                        strAppFreischaltkeyDetail.strKunde = strBlock
                        strAppFreischaltkeyDetail.intKunde = strBlock
                    Case 2
                        strAppFreischaltkeyDetail.strAppLizenznummer = strBlock
                        strAppFreischaltkeyDetail.intAppLizenznummer = strBlock
                    Case 3
                        strAppFreischaltkeyDetail.strOrt = strBlock
                        strAppFreischaltkeyDetail.intOrt = strBlock
                    Case 4
                        strAppFreischaltkeyDetail.strGueltig = strBlock
                        strAppFreischaltkeyDetail.intGueltig = strBlock
                End Select

                intZaehler += 1
            Next

            ' Any block count other than five clears everything and leaves bolGueltig False.
            If intZaehler <> 5 Then
                strAppFreischaltkeyDetail.AppFreischaltkey = ""
                strAppFreischaltkeyDetail.strRNDNummer3 = ""
                strAppFreischaltkeyDetail.intRNDNummer3 = 0
                strAppFreischaltkeyDetail.strKunde = ""
                strAppFreischaltkeyDetail.intKunde = 0
                strAppFreischaltkeyDetail.strOrt = ""
                strAppFreischaltkeyDetail.intOrt = 0
                strAppFreischaltkeyDetail.strAppLizenznummer = ""
                strAppFreischaltkeyDetail.intAppLizenznummer = 0
                strAppFreischaltkeyDetail.strGueltig = ""
                strAppFreischaltkeyDetail.intGueltig = 0
                strAppFreischaltkeyDetail.bolGueltig = False
            Else
                ' Offsets here differ from the license key: place and validity use twice the
                ' random block, the license number three times.
                strAppFreischaltkeyDetail.intKunde = strAppFreischaltkeyDetail.intKunde - strAppFreischaltkeyDetail.intRNDNummer3
                strAppFreischaltkeyDetail.intOrt = strAppFreischaltkeyDetail.intOrt - 2 * strAppFreischaltkeyDetail.intRNDNummer3
                strAppFreischaltkeyDetail.intAppLizenznummer = strAppFreischaltkeyDetail.intAppLizenznummer - 3 * strAppFreischaltkeyDetail.intRNDNummer3
                strAppFreischaltkeyDetail.intGueltig = strAppFreischaltkeyDetail.intGueltig - 2 * strAppFreischaltkeyDetail.intRNDNummer3

                ' The decoded fifth block must equal exactly 1739; that is, the raw block must
                ' equal 1739 plus twice the first block's value.
                If strAppFreischaltkeyDetail.intGueltig = 1739 Then
                    strAppFreischaltkeyDetail.bolGueltig = True
                Else
                    strAppFreischaltkeyDetail.bolGueltig = False
                End If
            End If
        End If

        GetAppFreischaltkeyDetail = strAppFreischaltkeyDetail
    End Function

    ''' <summary>
    ''' Decrypts the three keys, validates their shape, then checks customer and place consistency.
    ''' Only the first failing stage produces a message.
    ''' </summary>
    Public Function GetAppLizenzGesamtDetail(ByVal strName As String, ByVal strOrt As String, _
                                              ByVal strAppLizenzkey As String, _
                                              ByVal strAppRegistrierkey As String, _
                                              ByVal strAppFreischaltkey As String) As AppLizenzDetail

        Dim strAppLizenzDetail As AppLizenzDetail

        strAppLizenzDetail.AppLizenzkey = ""
        strAppLizenzDetail.AppRegistrierkey = ""
        strAppLizenzDetail.AppFreischaltkey = ""
        strAppLizenzDetail.intRNDNummer = 0
        strAppLizenzDetail.intRNDNummer2 = 0
        strAppLizenzDetail.intRNDNummer3 = 0
        strAppLizenzDetail.intKunde = 0
        strAppLizenzDetail.intOrt = 0
        strAppLizenzDetail.intApplicationnummer = 0
        strAppLizenzDetail.intAppLizenznummer = 0
        strAppLizenzDetail.intLizenzart = 0
        strAppLizenzDetail.intHDNr1 = 0
        strAppLizenzDetail.intHDNr2 = 0
        strAppLizenzDetail.intHDNrGesamt = 0
        strAppLizenzDetail.bolGueltig = False
        strAppLizenzDetail.strMeldung = ""

        Dim strKey As String
        Dim strKey2 As String
        Dim strKey3 As String
        Dim strMsg As String = ""
        Dim knKunde As Long
        Dim knOrt As Long
        Dim bolFehler As Boolean

        Dim strAppLizenzkeyDetail As AppLizenzkeyDetail
        Dim strAppRegistrierkeyDetail As AppRegistrierkeyDetail
        Dim strAppFreischaltkeyDetail As AppFreischaltkeyDetail

        ' Name and place are reduced to numbers here and compared later with the decoded customer
        ' and place blocks.
        knKunde = modLizenz.GetStringInt(strName)
        knOrt = modLizenz.GetStringInt(strOrt)

        strKey = modLizenz.GetKeyDecrypted(strAppLizenzkey)

        ' bolFehler is reset before each key so every bad key adds its own line. All three are
        ' checked before returning, so the message lists every malformed key at once.
        bolFehler = False
        If CheckAppKey(strKey) = False Then bolFehler = True
        ' A decrypted key containing a space is rejected even when its block lengths fit.
        If InStr(strKey, " ") > 0 Then bolFehler = True

        If bolFehler = True Then strMsg = strMsg & "Ungültiger Lizenzschlüssel!" & vbNewLine

        bolFehler = False
        strKey2 = modLizenz.GetKeyDecrypted2(strAppRegistrierkey)
        If CheckAppKey(strKey2) = False Then bolFehler = True
        If InStr(strKey2, " ") > 0 Then bolFehler = True

        If bolFehler = True Then strMsg = strMsg & "Ungültiger Aktivierungsschlüssel!" & vbNewLine

        bolFehler = False
        strKey3 = modLizenz.GetKeyDecrypted3(strAppFreischaltkey)
        If CheckAppKey(strKey3) = False Then bolFehler = True
        If InStr(strKey3, " ") > 0 Then bolFehler = True

        If bolFehler = True Then strMsg = strMsg & "Ungültiger Freischaltschlüssel!" & vbNewLine

        ' Parsing happens only after all three keys pass the shape checks, so the parsers never
        ' take their count-mismatch branch from this path.
        If strMsg <> "" Then
            strAppLizenzDetail.strMeldung = strMsg
        Else
            strAppLizenzkeyDetail = modAppLizenz.GetAppLizenzkeyDetail(strKey)
            strAppRegistrierkeyDetail = modAppLizenz.GetAppRegistrierkeyDetail(strKey2)
            strAppFreischaltkeyDetail = modAppLizenz.GetAppFreischaltkeyDetail(strKey3)

            ' The customer number must match the name-derived number and all three keys. On
            ' mismatch the function returns at once, so the place check is skipped and all other
            ' fields stay at their defaults.
            If (strAppLizenzkeyDetail.intKunde = knKunde) And (strAppLizenzkeyDetail.intKunde = strAppRegistrierkeyDetail.intKunde) And (strAppLizenzkeyDetail.intKunde = strAppFreischaltkeyDetail.intKunde) Then
                strAppLizenzDetail.intKunde = strAppLizenzkeyDetail.intKunde
            Else
                strMsg = strMsg & "Ungültiger Kundenname!" & vbNewLine
                strAppLizenzDetail.strMeldung = strMsg
                Return strAppLizenzDetail
            End If

            ' Same rule for the place number, checked only after the customer number has matched.
            If (strAppLizenzkeyDetail.intOrt = knOrt) And (strAppLizenzkeyDetail.intOrt = strAppRegistrierkeyDetail.intOrt) And (strAppLizenzkeyDetail.intOrt = strAppFreischaltkeyDetail.intOrt) Then
                strAppLizenzDetail.intOrt = strAppLizenzkeyDetail.intOrt
            Else
                strMsg = strMsg & "Ungültiger Ort!" & vbNewLine
                strAppLizenzDetail.strMeldung = strMsg
                Return strAppLizenzDetail
            End If

            ' The original encrypted inputs are stored, not the decrypted forms.
            strAppLizenzDetail.AppLizenzkey = strAppLizenzkey
            strAppLizenzDetail.AppRegistrierkey = strAppRegistrierkey
            strAppLizenzDetail.AppFreischaltkey = strAppFreischaltkey
            strAppLizenzDetail.intRNDNummer = strAppLizenzkeyDetail.intRNDNummer
            strAppLizenzDetail.intRNDNummer2 = strAppRegistrierkeyDetail.intRNDNummer2
            strAppLizenzDetail.intRNDNummer3 = strAppFreischaltkeyDetail.intRNDNummer3
            strAppLizenzDetail.intApplicationnummer = strAppLizenzkeyDetail.intApplicationnummer
            strAppLizenzDetail.intAppLizenznummer = strAppFreischaltkeyDetail.intAppLizenznummer
            strAppLizenzDetail.intLizenzart = strAppLizenzkeyDetail.intLizenzart
            strAppLizenzDetail.intHDNr1 = strAppRegistrierkeyDetail.intHDNr1
            strAppLizenzDetail.intHDNr2 = strAppRegistrierkeyDetail.intHDNr2
            strAppLizenzDetail.intHDNrGesamt = strAppRegistrierkeyDetail.intHDNrGesamt
            strAppLizenzDetail.bolGueltig = strAppFreischaltkeyDetail.bolGueltig
            strAppLizenzDetail.strMeldung = ""
        End If

        GetAppLizenzGesamtDetail = strAppLizenzDetail
    End Function

    ''' <summary>
    ''' Validates the license key against name and place, then encodes the volume serial of the
    ''' drive holding the temp path into a new registration key.
    ''' </summary>
    Public Function MakeAppRegistrierkey(ByVal strName As String, ByVal strOrt As String, _
                                 ByVal strAppLizenzkey As String) As MakeKeyDetail
        ' On failure strKey stays empty and strMeldung carries the reason.
        Dim strReturnKey As MakeKeyDetail
        strReturnKey.strKey = ""
        strReturnKey.strMeldung = ""

        Try
            Dim strKey As String
            Dim strAppLizenzkeyDetail As AppLizenzkeyDetail
            Dim strAppRegistrierkeyDetail As AppRegistrierkeyDetail

            Dim knKunde As Long
            Dim knOrt As Long

            Dim valHD As clsGetVolumeInformation
            Dim strDrive As String
            Dim bolWrongData As Boolean

            Dim knHD1 As Long
            Dim knHD2 As Long
            Dim knHDGesamt As Long
            Dim knRND As Long
            Dim knRND2 As Long

            Dim strHD1 As String
            Dim strHD2 As String
            Dim strHDGesamt As String

            knKunde = modLizenz.GetStringInt(strName)
            knOrt = modLizenz.GetStringInt(strOrt)

            valHD = New clsGetVolumeInformation

            ' Only the first character of the temp path is used, with ":\" appended. Example: a
            ' temp path on drive C gives "C:\".
            strDrive = System.IO.Path.GetTempPath

            bolWrongData = False

            If strDrive.Length > 0 Then
                strDrive = strDrive.Substring(0, 1)
                strDrive = strDrive & ":\"
            End If

            strKey = modLizenz.GetKeyDecrypted(strAppLizenzkey)

            ' Same shape checks as in GetAppLizenzGesamtDetail.
            If CheckAppKey(strKey) = False Then bolWrongData = True
            If InStr(strKey, " ") > 0 Then bolWrongData = True

            If bolWrongData = True Then
                strReturnKey.strMeldung = "Ungültiger AppLizenzschlüssel!"
                ' The jump lands on ErrorHandler, which falls through EndFunction to the end of
                ' the Try. The result therefore keeps an empty key and the message set here.
                GoTo ErrorHandler
            End If

            strAppLizenzkeyDetail = GetAppLizenzkeyDetail(strKey)
            Dim strMeldung As String = ""
            bolWrongData = False

            ' Both mismatches are collected before leaving, so the message can name customer and
            ' place together.
            If strAppLizenzkeyDetail.intKunde <> knKunde Then
                strMeldung = strMeldung & "Kundenname" & vbNewLine
                bolWrongData = True
            End If

            If strAppLizenzkeyDetail.intOrt <> knOrt Then
                strMeldung = strMeldung & "Ort" & vbNewLine
                bolWrongData = True
            End If

            If bolWrongData = True Then
                strReturnKey.strMeldung = "Folgende Felder stimmen nicht mit dem Aktivierungsschlüssel überein:" & _
                            vbNewLine & vbNewLine & _
                            strMeldung
                GoTo ErrorHandler
            End If

            ' The volume serial is read only after the license key has been validated.
            valHD.GetInformations(strDrive)

            ' A negative serial is made positive before padding. Example: -123 gives
            ' "00000000123", trimmed below to "00000123".
            If CType(valHD.VolumeSerial, Double) < 0 Then
                strHDGesamt = "00000000" & (CType(valHD.VolumeSerial, Double) * -1)
            Else
                strHDGesamt = "00000000" & (valHD.VolumeSerial)
            End If

            ' Keeps the last eight digits and splits them into two halves, each prefixed with "1"
            ' so leading zeros survive conversion to Long. Example: "00001234" gives HD1 10000 and
            ' HD2 11234; the parser recovers "0000" and "1234".
            strHDGesamt = strHDGesamt.Substring(strHDGesamt.Length - 8, 8)
            strHD1 = "1" & strHDGesamt.Substring(0, 4)
            strHD2 = "1" & strHDGesamt.Substring(strHDGesamt.Length - 4, 4)

            knHD1 = strHD1
            knHD2 = strHD2

            ' A fresh random number per call, so identical inputs yield different registration
            ' keys.
            knRND = modLizenz.GetRNDNummer()

            ' An empty name or place forces the encoded value to 0, whatever GetStringInt returned
            ' for it.
            If strName <> "" Then
                knKunde = knKunde
            Else
                knKunde = 0
            End If

            If strOrt <> "" Then
                knOrt = knOrt
            Else
                knOrt = 0
            End If

            ' Block order and offsets must mirror GetAppRegistrierkeyDetail: place+R, R, 4R+HD2,
            ' 2R+customer, 3R+HD1. Each sum must stay five characters long for CheckAppKey to
            ' accept the decrypted key later.
            strKey = (knRND + knOrt) & "-" & knRND & "-" & (knRND * 4 + knHD2) & "-" & (knRND * 2 + knKunde) & "-" & (knRND * 3 + knHD1)

            ' GetAppLizenzGesamtDetail decrypts the registration key with GetKeyDecrypted2.
            strReturnKey.strKey = modLizenz.GetKeyEncrypted2(strKey)
            strReturnKey.strMeldung = ""

            GoTo EndFunction

ErrorHandler:

EndFunction:

        Catch ex As Exception

            ' Any exception, such as a non-numeric block or a failed volume query, clears the key
            ' and returns the exception text.
            strReturnKey.strKey = ""
            strReturnKey.strMeldung = ex.Message

        End Try

        MakeAppRegistrierkey = strReturnKey

    End Function

End Module

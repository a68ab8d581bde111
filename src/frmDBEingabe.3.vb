' Handles licence activation on the database entry form: it checks a licence key, gets
' registration and unlock keys from the licence web service or from the user, and then stores the
' licence data and reloads it. Every activation path first checks the name, location and key
' fields, decrypts the key and accepts only licence types 1 and 2. Automatic activation writes the
' keys the service returns into the text boxes. Manual activation expects the user to type them
' in. Both then validate the text box contents with GetAppLizenzGesamtDetail and save through
' Datenschreiben. If the service cannot be reached, the manual buttons appear; clearing the
' licence hides them again.
Option Strict Off
Option Explicit On
Option Compare Binary
Imports C1.Win.C1Report
Imports System.IO.Path

Partial Public Class frmDBEingabe
    Inherits System.Windows.Forms.Form

	'Automatische Aktivierung
	Private Sub butAppAutomatischeAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppAutomatischeAktivierung.Click
		Dim objLicense As MISALORService
		Dim AppLizenzData As AppLizenzDetail
		Dim strKey As String
		Dim LizenzschluesselData As AppLizenzkeyDetail
        Dim AppLizenzWebData As AppLizenzWebDetail
        Dim RegistrierschluesselData As MakeKeyDetail
        Dim strDecrypted As String
        Dim strDecrypted2 As String
        Dim RegistrierschluesselDetailData As AppRegistrierkeyDetail
        Dim bolError As Boolean
        Dim strError As String
        Dim bolFormError As Boolean

        'Form prüfen
        bolFormError = False
        ' Gathers every empty required field before reporting, so the user sees all the gaps in
        ' one message rather than one at a time.
        strError = ""
        If txtAppName.Text = "" Then
            strError = strError & "Kundenname" & vbNewLine
            bolFormError = True
        End If
        If txtAppOrt.Text = "" Then
            strError = strError & "Ort" & vbNewLine
            bolFormError = True
        End If
        If txtAppLizenzkey.Text = "" Then
            strError = strError & "Lizenzkey" & vbNewLine
            bolFormError = True
        End If
        If bolFormError = True Then
            MsgBox("Folgende Felder müssen ausgefüllt werden:" & vbNewLine & vbNewLine & strError, vbCritical)
            Exit Sub
        End If

        'Lizenzkey prüfen
        strDecrypted = GetKeyDecrypted(txtAppLizenzkey.Text)
        bolError = False
        If CheckAppKey(strDecrypted) = False Then
            bolError = True
        End If
        If InStr(strDecrypted, " ") > 0 Then
            bolError = True
        End If
        If bolError = True Then
            MsgBox("Ungültiger Lizenzschlüssel!" & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", vbCritical)
            Exit Sub
        End If

        LizenzschluesselData = GetAppLizenzkeyDetail(strDecrypted)

        ' Only licence types 1 and 2 pass. For example, intLizenzart = 3 fails both comparisons,
        ' so the key and the derived key fields are cleared and activation stops.
        If (LizenzschluesselData.intLizenzart <> 1 And LizenzschluesselData.intLizenzart <> 2) Then
            MsgBox("Der Lizenzkey ist nicht für eine Einzelplatz-/Mehrplatz-Installation bestimmt," & vbNewLine & "und kann daher im MISALOR-Reader nicht aktiviert werden!", vbCritical)
            txtAppLizenzkey.Text = ""
            txtAppRegistrierung.Text = ""
            txtAppFreischaltung.Text = ""
            Exit Sub
        End If

        ' The registration key is built locally from name, location and licence key. A non-empty
        ' strMeldung signals failure, and the derived fields are cleared so no stale key stays on
        ' screen.
        RegistrierschluesselData = MakeAppRegistrierkey(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text)
        If RegistrierschluesselData.strMeldung <> "" Then
            MsgBox(RegistrierschluesselData.strMeldung & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", vbOKOnly)
            txtAppRegistrierung.Text = ""
            txtAppFreischaltung.Text = ""
            txtAppIDMachine.Text = ""
            Exit Sub
        End If
        strDecrypted2 = GetKeyDecrypted2(RegistrierschluesselData.strKey)
        RegistrierschluesselDetailData = GetAppRegistrierkeyDetail(strDecrypted2)
        ' Option Strict Off lets the numeric machine ID be assigned to the text box without an
        ' explicit conversion.
        txtAppIDMachine.Text = RegistrierschluesselDetailData.intHDNrGesamt


        ' The wait cursor covers only the web call and the reading of its result. It is reset on
        ' the connection-failure path and in the Finally block.
        Cursor.Current = Cursors.WaitCursor
        Try
            objLicense = New MISALORService
            ' Sends the locally built registration key along with the user's data. The returned
            ' structure carries either keys or a message.
            AppLizenzWebData = objLicense.AktivateAppLicense(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text, RegistrierschluesselData.strKey)
        Catch ex As Exception
            MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbNewLine & vbNewLine & "Überprüfen Sie bitte, ob es Ihnen möglich ist, die Seite http://www.lizenzportal.example zu erreichen." & vbNewLine & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen.", vbCritical)
            ' When the service cannot be reached, the manual activation, manual entry and
            ' clipboard buttons appear, so the user can continue without the service.
            butAppAktivierung.Visible = True
            butAppManuelleAktivierung.Visible = True
            butAppClipboardLizenz.Visible = True
            Cursor.Current = Cursors.Default
            objLicense.Dispose()
            Exit Sub
        End Try

        Try
            ' A service message means no keys were issued. Both key fields are emptied, so the
            ' validation step below works on empty values.
            If AppLizenzWebData.strMeldung <> "" Then
                MsgBox(AppLizenzWebData.strMeldung, vbOKOnly, Me.Text)
                txtAppRegistrierung.Text = ""
                txtAppFreischaltung.Text = ""
            Else
                txtAppRegistrierung.Text = AppLizenzWebData.strAppRegistrierkey
                txtAppFreischaltung.Text = AppLizenzWebData.strAppFreischaltkey
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, vbOKOnly, Me.Text)
            ' At this point bolError can only be True if reading the service result threw, because
            ' the key checks above already exit whenever they set it.
            bolError = True
        Finally
            Cursor.Current = Cursors.Default
            objLicense.Dispose()
        End Try
        If bolError = True Then Exit Sub


        'Lizenzdaten abfragen schreiben und aktivieren
        AppLizenzData = GetAppLizenzGesamtDetail(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text, txtAppRegistrierung.Text, txtAppFreischaltung.Text)
        If AppLizenzData.strMeldung <> "" Then
            MsgBox(AppLizenzData.strMeldung, vbCritical)
            Exit Sub
        End If
        If AppLizenzData.bolGueltig = True Then
            MsgBox("Die Lizenz wurde erfolgreich aktiviert!", vbInformation, "MISALOR Reader")
            ' Follow-up steps run only if saving succeeds. The last database path is recorded in
            ' aktGeaendert.IDHaupt, the save and automatic buttons are disabled, and the
            ' single-seat licences and local import state are refreshed.
            If Datenschreiben() = True Then
                aktGeaendert.IDHaupt = txtLastDBPfad.Text
                butSchreiben.Enabled = False
                butAppAutomatischeAktivierung.Enabled = False
                DatenlesenLizenzenEizelplatz()
                CheckLocalDatenImport()
            End If
        Else
            MsgBox(AppLizenzData.strMeldung, vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' Looks up customer name and location for a licence key already entered and fills them into
    ''' the form. It performs the same local key checks as activation before contacting the service.
    ''' </summary>
    Private Sub butEinzelLizenzdatenAbfragen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butEinzelLizenzdatenAbfragen.Click
        Dim objLicense As MISALORService
        Dim strDecrypted As String
        Dim bolError As Boolean
        Dim intKeyLen As Integer
        Dim strKey As String
        Dim strKeyReq As String
        Dim LicenseData As LizenzWebDetail
		Dim LizenzschluesselData As AppLizenzkeyDetail

		If txtAppLizenzkey.Text = "" Then Exit Sub

		strKey = ""
		strKey = txtAppLizenzkey.Text
		intKeyLen = strKey.Length
		' The raw key must be exactly 29 characters. A 28- or 30-character entry is rejected
		' before any decryption.
		If intKeyLen <> 29 Then
			MsgBox("Der eingetragene Lizenzkey ist ungültig!", vbInformation)
			Exit Sub
		End If

		strKeyReq = ""
		strDecrypted = ""

		strDecrypted = GetKeyDecrypted(strKey)
		bolError = False
        If CheckAppKey(strDecrypted) = False Then
            bolError = True
        End If
        If InStr(strDecrypted, " ") > 0 Then
            bolError = True
        End If
        If bolError = True Then
			MsgBox("Der eingetragene Lizenzkey ist ungültig!", vbInformation)
			Exit Sub
		End If

		LizenzschluesselData = GetAppLizenzkeyDetail(strDecrypted)

        ' A licence type outside 1 and 2 clears the key and hides this button, so the lookup
        ' cannot be repeated for that key.
        If (LizenzschluesselData.intLizenzart <> 1 And LizenzschluesselData.intLizenzart <> 2) Then
            MsgBox("Der Lizenzkey ist nicht für eine Einzelplatz-/Mehrplatz-Installation bestimmt," & vbNewLine & "und kann daher im MISALOR-Reader nicht aktiviert werden!", vbCritical)
            txtAppLizenzkey.Text = ""
            butEinzelLizenzdatenAbfragen.Visible = False
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        Try
            objLicense = New MISALORService
            ' The key is encrypted with strEncrypt before it is sent to the service.
            strKeyReq = strEncrypt(strKey)
            LicenseData = objLicense.ShowLicense(strKeyReq)
            objLicense.Dispose()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbNewLine & vbNewLine & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen." & vbNewLine & vbNewLine & "Falls Sie ein Firewall verwenden, überprüfen Sie bitte die Einstellungen.", vbCritical)
            Me.Cursor = Cursors.Default
            objLicense.Dispose()
            Exit Sub
        End Try

        Try
            ' On success the form takes the name, location and key returned by the service,
            ' overwriting what the user typed. The button is then hidden because the lookup has
            ' done its job.
            If LicenseData.strMeldung <> "" Then
                MsgBox(LicenseData.strMeldung, vbOKOnly, Me.Text)
            Else
                txtAppName.Text = LicenseData.strKunde
                txtAppOrt.Text = LicenseData.strOrt
                txtAppLizenzkey.Text = LicenseData.strLizenzkey
                butEinzelLizenzdatenAbfragen.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, vbOKOnly, Me.Text)
        End Try
        Me.Cursor = Cursors.Default


	End Sub

    'Manuell registrieren
    Private Sub butAppAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppAktivierung.Click
        Dim RegistrierschluesselData As MakeKeyDetail
        Dim strDecrypted2 As String
        Dim RegistrierschluesselDetailData As AppRegistrierkeyDetail
        Dim frmInfoMan As frmInfoManuell
        Dim strInfo As String

        ' Does nothing if an activation key is already present, so a key obtained earlier, for
        ' example from the service, is never overwritten.
        If txtAppRegistrierung.Text <> "" Then Exit Sub

        RegistrierschluesselData = MakeAppRegistrierkey(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text)
        If RegistrierschluesselData.strMeldung <> "" Then
            MsgBox(RegistrierschluesselData.strMeldung, vbOKOnly)
            txtAppRegistrierung.Text = ""
            txtAppFreischaltung.Text = ""
            txtAppIDMachine.Text = ""
            Exit Sub
        End If

        ' The generated key is written into the form before it is decrypted, because the
        ' decryption reads it back from the text box.
        txtAppRegistrierung.Text = RegistrierschluesselData.strKey
        strDecrypted2 = GetKeyDecrypted2(txtAppRegistrierung.Text)
        RegistrierschluesselDetailData = GetAppRegistrierkeyDetail(strDecrypted2)
        txtAppIDMachine.Text = RegistrierschluesselDetailData.intHDNrGesamt

        ' Builds the text shown in the info dialog: the registration data, activation key and
        ' machine ID.
        strInfo = "Registrierungsdaten Einzelbezug" & vbNewLine
        strInfo = strInfo & "Kundenname: " & txtAppName.Text & vbNewLine
        strInfo = strInfo & "Ort: " & txtAppOrt.Text & vbNewLine
        strInfo = strInfo & "Lizenzschlüssel: " & txtAppLizenzkey.Text & vbNewLine
        strInfo = strInfo & "Aktivierungsschlüssel: " & txtAppRegistrierung.Text & vbNewLine
        strInfo = strInfo & "Rechner ID: " & txtAppIDMachine.Text & vbNewLine
        ' The dialog is shown modally and centred on this form, then disposed once it closes.
        frmInfoMan = New frmInfoManuell
        frmInfoMan.strAktivierungsdaten = strInfo

        frmInfoMan.ShowInTaskbar = False
        frmInfoMan.StartPosition = FormStartPosition.CenterParent
        frmInfoMan.ShowDialog(Me)
        frmInfoMan.Dispose()
    End Sub

    Private Sub butAppClipboardLizenz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppClipboardLizenz.Click
        Dim strInfo As String
        ' Copying needs an activation key. Without one there is nothing useful to send for manual
        ' unlocking.
        If txtAppRegistrierung.Text = "" Then
            MsgBox("Bitte erstellen Sie zuerst die Aktivierung!", vbInformation)
            Exit Sub
        End If

        strInfo = "Registrierungsdaten" & vbNewLine
        strInfo = strInfo & "Kundenname: " & txtAppName.Text & vbNewLine
        strInfo = strInfo & "Ort: " & txtAppOrt.Text & vbNewLine
        strInfo = strInfo & "Lizenzschlüssel: " & txtAppLizenzkey.Text & vbNewLine
        strInfo = strInfo & "Aktivierungsschlüssel: " & txtAppRegistrierung.Text & vbNewLine
        strInfo = strInfo & "Rechner ID: " & txtAppIDMachine.Text & vbNewLine
        ' Puts the same fields as the manual info dialog on the clipboard, with a shorter heading.
        Clipboard.SetDataObject(strInfo)
    End Sub

    'Manuelle Aktivierung
    Private Sub butAppManuelleAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppManuelleAktivierung.Click
        Dim LizenzData As AppLizenzDetail
		Dim strKey As String
		Dim Lizenzschlüsseldaten As AppLizenzkeyDetail
        Dim strDecrypted As String
        Dim bolError As Boolean
        Dim strError As String
        Dim bolFormError As Boolean

        'Form prüfen
        bolFormError = False
        strError = ""
        If txtAppName.Text = "" Then
            strError = strError & "Kundenname" & vbNewLine
            bolFormError = True
        End If
        If txtAppOrt.Text = "" Then
            strError = strError & "Ort" & vbNewLine
            bolFormError = True
        End If
        If txtAppLizenzkey.Text = "" Then
            strError = strError & "Lizenzkey" & vbNewLine
            bolFormError = True
        End If
        If txtAppRegistrierung.Text = "" Then
            strError = strError & "Aktivierung" & vbNewLine
            bolFormError = True
        End If
        If txtAppFreischaltung.Text = "" Then
            strError = strError & "Freischaltung" & vbNewLine
            bolFormError = True
        End If
        If bolFormError = True Then
            MsgBox("Folgende Felder müssen ausgefüllt werden:" & vbNewLine & vbNewLine & strError, vbCritical)
            Exit Sub
        End If

        'Lizenzkey prüfen
        strDecrypted = GetKeyDecrypted(txtAppLizenzkey.Text)
        bolError = False
        ' Uses CheckKey here, where the automatic and lookup paths use CheckAppKey. The space test
        ' is the same.
        If CheckKey(strDecrypted) = False Then
            bolError = True
        End If
        If InStr(strDecrypted, " ") > 0 Then
            bolError = True
        End If
        If bolError = True Then
            MsgBox("Ungültiger Lizenzschlüssel!" & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", vbCritical)
            Exit Sub
        End If

        Lizenzschlüsseldaten = GetAppLizenzkeyDetail(strDecrypted)

        If (Lizenzschlüsseldaten.intLizenzart <> 1 And Lizenzschlüsseldaten.intLizenzart <> 2) Then
            MsgBox("Der Lizenzkey ist nicht für eine Einzelplatz-/Mehrplatz-Installation bestimmt," & vbNewLine & "und kann daher im MISALOR-Reader nicht aktiviert werden!" & vbNewLine & vbNewLine & strError, vbCritical)
            txtAppLizenzkey.Text = ""
            txtAppRegistrierung.Text = ""
            txtAppFreischaltung.Text = ""
            Exit Sub
        End If

        ' Validates the typed combination of all five fields. A returned message means the data do
        ' not match, and activation stops without saving.
        LizenzData = GetAppLizenzGesamtDetail(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text, txtAppRegistrierung.Text, txtAppFreischaltung.Text)

        If LizenzData.strMeldung <> "" Then
            MsgBox(LizenzData.strMeldung & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", vbCritical)
            Exit Sub
        End If

        ' The valid path saves and refreshes in the same way as automatic activation, so changes
        ' to the follow-up steps should be made in both handlers.
        If LizenzData.bolGueltig = True Then
            MsgBox("Die Lizenz wurde erfolgreich aktiviert!", vbInformation, "MISALOR Reader")
            If Datenschreiben() = True Then
                aktGeaendert.IDHaupt = txtLastDBPfad.Text
                butSchreiben.Enabled = False
                butAppAutomatischeAktivierung.Enabled = False
                DatenlesenLizenzenEizelplatz()
                CheckLocalDatenImport()
            End If
        Else
            MsgBox(LizenzData.strMeldung, vbCritical)
        End If

    End Sub

    Private Sub butAppProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppProxy.Click
        ' Opens the proxy settings, which the connection-failure messages refer to.
        openProxy()
    End Sub

    Private Sub butAppLizenzLeeren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppLizenzLeeren.Click
		' Resets intArt to 1 and empties all licence fields. The name, location, key and
		' registration fields become editable again; the unlock and machine ID fields are left as
		' they are.
		intArt = 1
		txtAppName.Text = ""
		txtAppOrt.Text = ""
		txtAppLizenzkey.Text = ""
		txtAppRegistrierung.Text = ""
        txtAppFreischaltung.Text = ""
        txtAppName.ReadOnly = False
        txtAppOrt.ReadOnly = False
        txtAppLizenzkey.ReadOnly = False
		txtAppRegistrierung.ReadOnly = False
        ' Restores the starting layout: only automatic activation is visible and enabled, and the
        ' manual and clipboard buttons are hidden until a connection failure shows them again.
        butAppAutomatischeAktivierung.Visible = True
        butAppAutomatischeAktivierung.Enabled = True
        butAppAktivierung.Visible = False
        butAppManuelleAktivierung.Visible = False
        butAppClipboardLizenz.Visible = False
    End Sub
End Class

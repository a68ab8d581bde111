' Handles the license part of the database entry form. It covers online activation and renewal
' through a web service, looking up the customer data for a key, building a registration key for
' offline activation, and checking manually entered keys. Each path first checks the license key
' locally through modLizenz: the key is decrypted, passed to CheckKey, must contain no spaces, and
' must be of license type 1 or 2. Then it either calls the service or checks the full key set
' offline with GetLizenzGesamtDetail. A successful activation or renewal ends the same way:
' Datenschreiben, recording the last database path in aktGeaendert, disabling saving and automatic
' activation, reloading the license list and checking local data import. The form field intArt
' chooses between first activation (1) and renewal, and butLizenzLeeren_Click sets it back to 1.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports Infragistics.Win.Misc
Imports System.Management
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.PDFFile
Imports O2S.Components.PDF4NET.Graphics
Imports System.IO.File

Partial Public Class frmDBEingabe
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works in two modes chosen by intArt. With 1, it builds a registration key locally from name,
    ''' place and license key and asks the service to activate it. With any other value, it renews
    ''' an existing activation by sending the stored registration key. In both modes the unlock key
    ''' comes from the service reply, and the complete key set is then verified locally before
    ''' anything is saved.
    ''' </summary>
    Private Sub butAutomatischeAktivierung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAutomatischeAktivierung.Click
        If intArt = 1 Then  'neue Registrierkey generieren
            Dim bolLeer As Boolean = False
            Dim strLeer As String = ""
            ' Each empty required field adds one line to the message, so the user sees all missing
            ' fields at once; an empty name and place give two lines.
            If txtName.Text = "" Then strLeer = strLeer & "Kundenname" & vbNewLine : bolLeer = True
            If txtOrt.Text = "" Then strLeer = strLeer & "Ort" & vbNewLine : bolLeer = True
            If txtLizenzkey.Text = "" Then strLeer = strLeer & "Lizenzkey" & vbNewLine : bolLeer = True

            If bolLeer = True Then
                MsgBox("Folgende Felder müssen ausgefüllt werden:" & vbNewLine & vbNewLine & strLeer, MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The key is decrypted before checking, and a decrypted key that contains a space
            ' counts as invalid even when CheckKey accepts it.
            Dim strKey As String = modLizenz.GetKeyDecrypted(txtLizenzkey.Text)
            Dim bolUngueltig As Boolean = False
            If modLizenz.CheckKey(strKey) = False Then bolUngueltig = True
            If InStr(strKey, " ") > 0 Then bolUngueltig = True

            If bolUngueltig = True Then
                MsgBox("Ungültiger Lizenzschlüssel!" & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim lizzDetail As modLizenz.LizenzkeyDetail = modLizenz.GetLizenzkeyDetail(strKey)

            ' Only license types 1 and 2 can be activated here. Any other type clears the key
            ' fields, so a rejected key is not left for the next click.
            If lizzDetail.intLizenzart <> 1 And lizzDetail.intLizenzart <> 2 Then
                MsgBox("Der Lizenzkey ist nicht für eine Einzelplatz-/Mehrplatz-Installation bestimmt," & vbNewLine & "und kann daher im MISALOR-Reader nicht aktiviert werden!", MsgBoxStyle.Critical)
                txtLizenzkey.Text = ""
                txtRegistrierung.Text = ""
                txtFreischaltung.Text = ""
                Exit Sub
            End If

            ' MakeRegistrierkey derives the registration key from the entered data, and a
            ' non-empty strMeldung means it failed, so the fields that depend on it are emptied.
            ' On success, the key is decrypted a second way to read the machine number shown in
            ' txtIDMachine.
            Dim detKeysReg As modLizenz.MakeKeyDetail = modLizenz.MakeRegistrierkey(txtName.Text, txtOrt.Text, txtLizenzkey.Text)
            If detKeysReg.strMeldung <> "" Then
                MsgBox(detKeysReg.strMeldung & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", MsgBoxStyle.OkOnly)
                txtRegistrierung.Text = ""
                txtFreischaltung.Text = ""
                txtIDMachine.Text = ""
                Exit Sub
            Else
                Dim strKeyReg As String = modLizenz.GetKeyDecrypted2(detKeysReg.strKey)
                Dim regDetail As modLizenz.RegistrierkeyDetail = modLizenz.GetRegistrierkeyDetail(strKeyReg)

                txtIDMachine.Text = regDetail.intHDNrGesamt
            End If

            Dim objService As MISALORService
            Dim detLizenzen As LizenzWebDetail

            Dim detLizenz As modLizenz.LizenzDetail

            Cursor.Current = Cursors.WaitCursor
            Try
                objService = New MISALORService
                ' The service receives the locally built registration key along with the entered
                ' data, and returns the registration and unlock keys.
                detLizenzen = objService.AktivateLicense(txtName.Text, txtOrt.Text, txtLizenzkey.Text, detKeysReg.strKey)

            Catch ex As Exception
                MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbNewLine & vbNewLine & _
                       "Überprüfen Sie bitte, ob es Ihnen möglich ist, die Seite http://www.lizenz-portal.example zu erreichen." & vbNewLine & _
                       "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen.", MsgBoxStyle.Critical)
                ' When the service cannot be reached, the manual activation and clipboard buttons
                ' are shown, which opens the offline activation path to the user.
                butAktivierung.Visible = True
                butManuelleAktivierung.Visible = True
                butClipboardLizenz.Visible = True
                Cursor.Current = Cursors.Default
                objService.Dispose()
                Exit Sub
            End Try
            Try
                ' A service message clears the two key fields, but execution still continues to
                ' the local check below with those fields empty.
                If detLizenzen.strMeldung <> "" Then
                    MsgBox(detLizenzen.strMeldung, MsgBoxStyle.OkOnly, Me.Text)
                    txtRegistrierung.Text = ""
                    txtFreischaltung.Text = ""
                Else
                    txtRegistrierung.Text = detLizenzen.strRegistrierkey
                    txtFreischaltung.Text = detLizenzen.strFreischaltkey
                End If

            Catch Exp As Exception
                'Fehler
                MsgBox(Exp.ToString, MsgBoxStyle.OkOnly, Me.Text)
                ' bolLeer is known to be False here, because the field validation passed. It is
                ' reused as the flag that stops processing after an unexpected error while reading
                ' the reply.
                bolLeer = True

            Finally
                Cursor.Current = Cursors.Default
                objService.Dispose()
            End Try

            If bolLeer = True Then Exit Sub

            ' The local check works out validity from all five values, so the keys returned by the
            ' service are only accepted if they match the entered name, place and license key; the
            ' last argument is passed empty.
            detLizenz = modLizenz.GetLizenzGesamtDetail(txtName.Text, txtOrt.Text, txtLizenzkey.Text, txtRegistrierung.Text, txtFreischaltung.Text, "")

            If detLizenz.strMeldung <> "" Then
                MsgBox(detLizenz.strMeldung, MsgBoxStyle.Critical)
            Else
                If detLizenz.bolGueltig = True Then
                    MsgBox("Die Lizenz wurde erfolgreich aktiviert!", MsgBoxStyle.Information, "MISALOR Reader")

                    ' Datenschreiben must return True before the path is recorded and the buttons
                    ' are disabled. If it returns False, the success message has already been
                    ' shown but nothing else is updated.
                    If Datenschreiben() = True Then
                        'Last-Pfad beschreiben
                        aktGeaendert.IDHaupt = txtLastDBPfad.Text
                        butSchreiben.Enabled = False
                        butAutomatischeAktivierung.Enabled = False

                        DatenlesenLizenzenEizelplatz()
                        CheckLocalDatenImport()

                    End If

                Else
                    MsgBox(detLizenz.strMeldung, MsgBoxStyle.Critical)
                End If
            End If
        Else
            ' Renewal runs only once datPUBLizenzStichtag lies in the past, or when any of the
            ' three key fields is empty. For example, with the cutoff still in the future and all
            ' three keys filled, the user only gets the still-valid message.
            If datPUBLizenzStichtag < Now() Or Not (txtLizenzkey.Text <> "" And txtRegistrierung.Text <> "" And txtFreischaltung.Text <> "") Then

                Dim objService2 As MISALORService
                Dim detLizenzen2 As LizenzWebDetail
                Dim detLizenz2 As modLizenz.LizenzDetail

                Cursor.Current = Cursors.WaitCursor
                Try
                    objService2 = New MISALORService
                    ' Renewal sends the existing registration key, so only the unlock key is
                    ' replaced; name, place, license key and registration key stay as entered.
                    detLizenzen2 = objService2.ReAktivateLicense(txtName.Text, txtOrt.Text, txtLizenzkey.Text, txtRegistrierung.Text)

                Catch ex As Exception
                    MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbNewLine & vbNewLine & _
                           "Überprüfen Sie bitte, ob es Ihnen möglich ist, die Seite http://www.lizenz-portal.example zu erreichen." & vbNewLine & _
                           "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen.", MsgBoxStyle.Critical)
                    butAktivierung.Visible = True
                    butManuelleAktivierung.Visible = True
                    butClipboardLizenz.Visible = True
                    Cursor.Current = Cursors.Default
                    objService2.Dispose()
                    Exit Sub
                End Try
                Try
                    ' Here a service message ends the handler at once, unlike first activation,
                    ' which goes on to the local check.
                    If detLizenzen2.strMeldung <> "" Then
                        MsgBox(detLizenzen2.strMeldung, MsgBoxStyle.OkOnly, Me.Text)
                        Cursor.Current = Cursors.Default
                        objService2.Dispose()
                        Exit Sub
                    Else
                        ' The new unlock key is checked together with the unchanged entries, so a
                        ' reply that does not fit them is reported instead of saved.
                        txtFreischaltung.Text = detLizenzen2.strFreischaltkey
                        detLizenz2 = modLizenz.GetLizenzGesamtDetail(txtName.Text, txtOrt.Text, txtLizenzkey.Text, txtRegistrierung.Text, txtFreischaltung.Text, "")
                        If detLizenz2.strMeldung <> "" Then
                            MsgBox(detLizenz2.strMeldung, MsgBoxStyle.Critical)
                        Else
                            If detLizenz2.bolGueltig = True Then
                                MsgBox("Die Lizenz wurde erfolgreich verlängert!", MsgBoxStyle.Information, "MISALOR Reader")
                                If Datenschreiben() = True Then
                                    'Last-Pfad beschreiben
                                    aktGeaendert.IDHaupt = txtLastDBPfad.Text
                                    butSchreiben.Enabled = False
                                    butAutomatischeAktivierung.Enabled = False

                                    DatenlesenLizenzenEizelplatz()
                                    CheckLocalDatenImport()
                                End If
                            Else
                                MsgBox(detLizenz2.strMeldung, MsgBoxStyle.Critical)
                            End If
                        End If
                    End If

                Catch Exp As Exception
                    'Fehler
                    MsgBox(Exp.ToString, MsgBoxStyle.OkOnly, Me.Text)
                Finally
                    Cursor.Current = Cursors.Default
                    objService2.Dispose()
                End Try
            Else
                MsgBox("Die Lizenz ist noch gültig!", MsgBoxStyle.Information, "MISALOR Reader")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Looks up the customer data for the entered license key on the service and fills name and
    ''' place from the reply. Empty text returns silently. Only keys of exactly 35 characters are
    ''' processed, and any other length gives the invalid-key message.
    ''' </summary>
    Private Sub butAboLizenzdatenAbfragen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAboLizenzdatenAbfragen.Click

        If txtLizenzkey.Text = "" Then Exit Sub

        Dim strLiizenzKey As String = ""
        strLiizenzKey = txtLizenzkey.Text
        Select Case strLiizenzKey.Length

            Case 35
                Dim strTyp As String = ""
                Dim strLiizenzKeyDec As String = ""
                strLiizenzKeyDec = modLizenz.GetKeyDecrypted(strLiizenzKey)
                Dim bolUngueltig As Boolean = False
                If modLizenz.CheckKey(strLiizenzKeyDec) = False Then bolUngueltig = True
                ' Uses the same local validity rules as the activation handlers, applied to the
                ' decrypted key.
                If InStr(strLiizenzKeyDec, " ") > 0 Then bolUngueltig = True

                If bolUngueltig = True Then
                    MsgBox("Der eingetragene Lizenzkey ist ungültig!", MsgBoxStyle.Information)
                    Exit Sub
                End If

                Dim lizzDetail As modLizenz.LizenzkeyDetail = modLizenz.GetLizenzkeyDetail(strLiizenzKeyDec)

                ' A key of the wrong type is cleared and the lookup button is hidden, so the
                ' lookup cannot be repeated until the button is shown again.
                If lizzDetail.intLizenzart <> 1 And lizzDetail.intLizenzart <> 2 Then
                    MsgBox("Der Lizenzkey ist nicht für eine Einzelplatz-/Mehrplatz-Installation bestimmt," & vbNewLine & "und kann daher im MISALOR-Reader nicht aktiviert werden!", MsgBoxStyle.Critical)
                    txtLizenzkey.Text = ""
                    butAboLizenzdatenAbfragen.Visible = False
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Me.Cursor = Cursors.WaitCursor
                Dim objService As MISALORService
                Dim detLizenzen As LizenzWebDetail

                Try
                    objService = New MISALORService
                    ' The service gets the key as typed, encrypted with modCryptString.strEncrypt,
                    ' not the decrypted form used for the local checks.
                    detLizenzen = objService.ShowLicense(modCryptString.strEncrypt(strLiizenzKey))
                    Me.Cursor = Cursors.Default
                    objService.Dispose()
                Catch ex As Exception
                    MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbNewLine & vbNewLine & _
                            "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen." & vbNewLine & vbNewLine & _
                            "Falls Sie ein Firewall verwenden, überprüfen Sie bitte die Einstellungen.", MsgBoxStyle.Critical)


                    Me.Cursor = Cursors.Default
                    objService.Dispose()
                    Exit Sub
                End Try
                Try
                    If detLizenzen.strMeldung <> "" Then
                        MsgBox(detLizenzen.strMeldung, MsgBoxStyle.OkOnly, Me.Text)

                    Else

                        ' On success the service data overwrites the fields, including the license
                        ' key itself, and the lookup button is hidden because the data is now
                        ' filled in.
                        txtName.Text = detLizenzen.strKunde
                        txtOrt.Text = detLizenzen.strOrt
                        txtLizenzkey.Text = detLizenzen.strLizenzkey
                        butAboLizenzdatenAbfragen.Visible = False
                    End If

                Catch Exp As Exception
                    'Fehler
                    MsgBox(Exp.ToString, MsgBoxStyle.OkOnly, Me.Text)

                End Try
                Me.Cursor = Cursors.Default
                Exit Select
            Case Else
                MsgBox("Der eingetragene Lizenzkey ist ungültig!", MsgBoxStyle.Information)
        End Select


    End Sub
    ''' <summary>
    ''' Prepares offline activation by building the registration key and machine number locally and
    ''' showing them in a dialog for the user to pass on. It does nothing when a registration key is
    ''' already present, so a second click never replaces an existing key.
    ''' </summary>
    Private Sub butAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAktivierung.Click

        If txtRegistrierung.Text <> "" Then Exit Sub

        Dim detKeysReg As modLizenz.MakeKeyDetail = modLizenz.MakeRegistrierkey(txtName.Text, txtOrt.Text, txtLizenzkey.Text)
        If detKeysReg.strMeldung <> "" Then
            MsgBox(detKeysReg.strMeldung, MsgBoxStyle.OkOnly)
            txtRegistrierung.Text = ""
            txtFreischaltung.Text = ""
            txtIDMachine.Text = ""
        Else
            txtRegistrierung.Text = detKeysReg.strKey

            ' Decrypting the new registration key yields the machine number, which is shown so it
            ' can be passed on together with the key.
            Dim strKeyReg As String = modLizenz.GetKeyDecrypted2(txtRegistrierung.Text)
            Dim regDetail As modLizenz.RegistrierkeyDetail = modLizenz.GetRegistrierkeyDetail(strKeyReg)

            txtIDMachine.Text = regDetail.intHDNrGesamt


            ' Uses the same text layout as the clipboard handler, so the dialog and the clipboard
            ' carry identical data.
            Dim strRegInfo As String = "Registrierungsdaten" & vbNewLine
            strRegInfo = strRegInfo & "Kundenname: " & txtName.Text & vbNewLine
            strRegInfo = strRegInfo & "Ort: " & txtOrt.Text & vbNewLine
            strRegInfo = strRegInfo & "Lizenzschlüssel: " & txtLizenzkey.Text & vbNewLine
            strRegInfo = strRegInfo & "Aktivierungsschlüssel: " & txtRegistrierung.Text & vbNewLine
            strRegInfo = strRegInfo & "Rechner ID: " & txtIDMachine.Text & vbNewLine

            Dim frmMsg As New frmInfoManuell
            frmMsg.strAktivierungsdaten = strRegInfo

            frmMsg.ShowInTaskbar = False
            frmMsg.StartPosition = FormStartPosition.CenterParent
            frmMsg.ShowDialog(Me)
            frmMsg.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Copies the registration data block to the clipboard. A registration key must exist first,
    ''' created either by butAktivierung_Click or by automatic activation; otherwise the user is
    ''' told to create it.
    ''' </summary>
    Private Sub butClipboardLizenz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClipboardLizenz.Click

        If txtRegistrierung.Text = "" Then
            MsgBox("Bitte erstellen Sie zuerst die Aktivierung!", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim strData As String = "Registrierungsdaten" & vbNewLine
        strData = strData & "Kundenname: " & txtName.Text & vbNewLine
        strData = strData & "Ort: " & txtOrt.Text & vbNewLine
        strData = strData & "Lizenzschlüssel: " & txtLizenzkey.Text & vbNewLine
        strData = strData & "Aktivierungsschlüssel: " & txtRegistrierung.Text & vbNewLine
        strData = strData & "Rechner ID: " & txtIDMachine.Text & vbNewLine
        Clipboard.SetDataObject(strData)

    End Sub
    ''' <summary>
    ''' Offline activation: all five fields must be filled, and the key set is checked entirely
    ''' locally without calling the service. On success it runs the same save-and-reload steps as
    ''' automatic activation.
    ''' </summary>
    Private Sub butManuelleAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butManuelleAktivierung.Click

        Dim bolLeer As Boolean = False
        Dim strLeer As String = ""
        If txtName.Text = "" Then strLeer = strLeer & "Kundenname" & vbNewLine : bolLeer = True
        If txtOrt.Text = "" Then strLeer = strLeer & "Ort" & vbNewLine : bolLeer = True
        If txtLizenzkey.Text = "" Then strLeer = strLeer & "Lizenzkey" & vbNewLine : bolLeer = True
        If txtRegistrierung.Text = "" Then strLeer = strLeer & "Aktivierung" & vbNewLine : bolLeer = True
        If txtFreischaltung.Text = "" Then strLeer = strLeer & "Freischaltung" & vbNewLine : bolLeer = True

        If bolLeer = True Then
            MsgBox("Folgende Felder müssen ausgefüllt werden:" & vbNewLine & vbNewLine & strLeer, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim strKey As String = modLizenz.GetKeyDecrypted(txtLizenzkey.Text)

        Dim bolUngueltig As Boolean = False
        If modLizenz.CheckKey(strKey) = False Then bolUngueltig = True
        If InStr(strKey, " ") > 0 Then bolUngueltig = True

        If bolUngueltig = True Then
            MsgBox("Ungültiger Lizenzschlüssel!" & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim lizzDetail As modLizenz.LizenzkeyDetail = modLizenz.GetLizenzkeyDetail(strKey)


        ' Rejected license types clear the license, registration and unlock keys, leaving name and
        ' place for a new attempt.
        If lizzDetail.intLizenzart <> 1 And lizzDetail.intLizenzart <> 2 Then
            MsgBox("Der Lizenzkey ist nicht für eine Einzelplatz-/Mehrplatz-Installation bestimmt," & vbNewLine & "und kann daher im MISALOR-Reader nicht aktiviert werden!" & vbNewLine & vbNewLine & strLeer, MsgBoxStyle.Critical)
            txtLizenzkey.Text = ""
            txtRegistrierung.Text = ""
            txtFreischaltung.Text = ""
            Exit Sub
        End If

        ' A message from the combined check means the keys do not fit the entered data. Otherwise,
        ' validity is decided by bolGueltig.
        Dim detLizenz As modLizenz.LizenzDetail = modLizenz.GetLizenzGesamtDetail(txtName.Text, txtOrt.Text, txtLizenzkey.Text, txtRegistrierung.Text, txtFreischaltung.Text, "")
        If detLizenz.strMeldung <> "" Then
            MsgBox(detLizenz.strMeldung & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If detLizenz.bolGueltig = True Then
            MsgBox("Die Lizenz wurde erfolgreich aktiviert!", MsgBoxStyle.Information, "MISALOR Reader")
            If Datenschreiben() = True Then
                'Last-Pfad beschreiben
                aktGeaendert.IDHaupt = txtLastDBPfad.Text
                butSchreiben.Enabled = False
                butAutomatischeAktivierung.Enabled = False

                DatenlesenLizenzenEizelplatz()
                CheckLocalDatenImport()
            End If
        Else
            MsgBox(detLizenz.strMeldung, MsgBoxStyle.Critical)
        End If

    End Sub
    Private Sub butProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProxy.Click
        openProxy()
    End Sub
    ''' <summary>
    ''' Opens the configuration dialog as a fixed modal dialog with no control box, centred on this
    ''' form, and disposes it after it closes. The proxy button uses it, so users can reach the
    ''' proxy settings named in the connection error messages.
    ''' </summary>
    Private Sub openProxy()
        Dim frmOPT As New frmOPTKonfiguration
        With frmOPT
            .FormBorderStyle = FormBorderStyle.FixedDialog
            .MaximizeBox = False
            .MinimizeBox = False
            .ShowInTaskbar = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterParent
            .ShowDialog(Me)
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Resets the form to first-activation mode: intArt becomes 1, the fields are emptied and the
    ''' inputs made editable again, and only the automatic activation button is shown. In this file,
    ''' the manual and clipboard buttons become visible again in the connection-error branches of
    ''' automatic activation.
    ''' </summary>
    Private Sub butLizenzLeeren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLizenzLeeren.Click


        intArt = 1

        txtName.Text = ""
        txtOrt.Text = ""
        txtLizenzkey.Text = ""
        txtRegistrierung.Text = ""
        txtFreischaltung.Text = ""


        txtName.ReadOnly = False
        txtOrt.ReadOnly = False
        txtLizenzkey.ReadOnly = False
        txtRegistrierung.ReadOnly = False

        butAutomatischeAktivierung.Visible = True
        butAutomatischeAktivierung.Enabled = True
        butAktivierung.Visible = False
        butManuelleAktivierung.Visible = False
        butClipboardLizenz.Visible = False

    End Sub

End Class

' Loads the main form's data and license state on startup. InitializeData prepares the tables, the
' reference date, the proxy and PDF settings and the data path, then calls HauptDatenladen in a
' loop. HauptDatenladen builds Jet OLE DB connection strings for three database files, resets the
' license globals, checks the connection and the required client version, and validates the
' subscription license and then the single-purchase license. Only if one of them is accepted does
' it fill the trees, the update indicator and the start view. The two methods share form-level
' state: when the license dialog returns a new path, HauptDatenladen stores it in strSYSDBPfad and
' sets bolDatenlesenNochmals, and the loop re-checks the path and loads again. Whenever bolStart
' is True, aktFRMSplash must already be shown, because progress messages and most exits use it.
Imports System.Xml.XPath
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports C1.C1Report

Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.ValueListItem
Imports Infragistics.Win.UltraWinTabbedMdi
Imports SeltaTia.modLizenz
Imports Microsoft.VisualBasic.CallType

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads everything for the current data path. bolStart is True only on the startup pass, when
    ''' a splash form is open and must be closed on every exit. strIDLizenzen picks the
    ''' product-group row to validate; an empty or unmatched value falls back to the first row.
    ''' </summary>
    Public Sub HauptDatenladen(ByVal bolStart As Boolean, Optional ByVal strIDLizenzen As String = "")

        'Alle Daten löschen
        Datenloeschen()

        ' bolAufbau stays True until the build completes near the end of the method; the early
        ' exits before that point leave it True.
        bolAufbau = True
        bolSucheGeaendert = False
        bolStartInhalt = False

        'Connectionstrings zusammensetzen
        With aktSYSDatenpfad
            ' The three path flags are tested independently, so if more than one is True the last
            ' matching block wins. If none is True, the connection strings keep the values from a
            ' previous call. Each block targets the same three files in strSYSDBPfad.
            If .bolClientPfad = True Then
                strConnectionRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                        "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                        "Jet OLEDB:Database Locking Mode=0;" &
                                        "Mode=Read|Share Exclusive;" &
                                        "Data Source='" & strSYSDBPfad & "\" & "MISALOR2.fgd" & "';"

                'neue Daten lesen
                strConnectionIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Mode=Read|Share Exclusive;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIG.fgd" & "';"

                ' Read strings for the client path add Share Exclusive to Mode=Read, while the
                ' server block uses plain Mode=Read, which leaves the file open to other users
                ' reading it at the same time.
                strConnectionSeitenIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Mode=Read|Share Exclusive;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIS.fgd" & "';"
                'neue Daten Schreiben
                strConnectionWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                       "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                       "Jet OLEDB:Database Locking Mode=0;" &
                                       "Data Source='" & strSYSDBPfad & "\" & "MISALOR2.fgd" & "';"

                ' Write strings carry no Mode entry, so the provider opens these files with its
                ' default read/write mode.
                strConnectionIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIG.fgd" & "';"
                ' The same database file as the matching read string above, opened without the
                ' read-only mode.
                strConnectionSeitenIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIS.fgd" & "';"
            End If
            ' Server path: reads open with Mode=Read only, without requesting exclusive sharing,
            ' unlike the client and offline blocks.
            If .bolServerPfad = True Then
                strConnectionRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                        "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                        "Jet OLEDB:Database Locking Mode=0;" &
                                        "Mode=Read;" &
                                        "Data Source='" & strSYSDBPfad & "\" & "MISALOR2.fgd" & "';"

                'neue Daten lesen
                strConnectionIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Mode=Read;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIG.fgd" & "';"

                strConnectionSeitenIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Mode=Read;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIS.fgd" & "';"

                'neue Daten Schreiben
                strConnectionWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                       "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                       "Jet OLEDB:Database Locking Mode=0;" &
                                       "Data Source='" & strSYSDBPfad & "\" & "MISALOR2.fgd" & "';"

                strConnectionIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIG.fgd" & "';"

                ' Pairs with the server read string for the same file above; only the Mode entry
                ' differs.
                strConnectionSeitenIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIS.fgd" & "';"
            End If

            ' Offline path: the strings are identical to the client block, including the exclusive
            ' sharing on reads.
            If .bolOfflinePfad = True Then
                strConnectionRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                        "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                        "Jet OLEDB:Database Locking Mode=0;" &
                                        "Mode=Read|Share Exclusive;" &
                                        "Data Source='" & strSYSDBPfad & "\" & "MISALOR2.fgd" & "';"

                'neue Daten lesen
                strConnectionIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Mode=Read|Share Exclusive;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIG.fgd" & "';"

                strConnectionSeitenIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Mode=Read|Share Exclusive;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIS.fgd" & "';"

                'neue Daten Schreiben
                strConnectionWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                       "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                       "Jet OLEDB:Database Locking Mode=0;" &
                                       "Data Source='" & strSYSDBPfad & "\" & "MISALOR2.fgd" & "';"

                strConnectionIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIG.fgd" & "';"
                ' Last of the six offline strings; after this the three read/write pairs are
                ' complete for whichever path flag was set.
                strConnectionSeitenIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';" &
                                         "Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';" &
                                         "Jet OLEDB:Database Locking Mode=0;" &
                                         "Data Source='" & strSYSDBPfad & "\" & "FGSVIS.fgd" & "';"

            End If
        End With

        ' AllowDrop enables drag-and-drop onto the tree, and HideSelection=False keeps the
        ' selected node highlighted when focus moves to another control.
        tvInhalt.AllowDrop = True
        tvInhalt.HideSelection = False

        ' The archive tree gets the same drag-and-drop and selection settings as the content tree.
        tvArchiv.AllowDrop = True
        tvArchiv.HideSelection = False

        'Hier die Appwerte holen, aus denen sich Menu und Titelleiste aufbauen
        strSYSKunde = ""
        ' All subscription license globals are reset before validation, so a failed or partial
        ' check leaves no values from a previous load, such as one for another product group.
        strSYSOrt = ""
        strSYSLizenzkey = ""
        strSYSRegistrierkey = ""
        strSYSFreischaltkey = ""
        intSYSLizenzart = 0
        strSYSIDProduktgruppe = ""
        intSYSIDINTProduktgruppe = 0
        intSYSLizenznummer = 0
        strSYSIDLizenzen = ""
        ' Nothing resets the license reference date to the Date default, which is why later
        ' comparisons against datPUBStichtag run only when a license was found.
        datPUBLizenzStichtag = Nothing
        strSYSLizenzkeyZusatz = ""
        bolSYSPDFDrucken = False
        bolSYSPDFSpeichern = False
        bolSYSPDFTextKopieren = False
        bolSYSSchulversion = False

        'App Lizenzvariablen
        strSYSAppKunde = ""
        ' The single-purchase license globals are reset the same way; they are filled only by the
        ' single-purchase block further down.
        strSYSAppOrt = ""
        strSYSAppLizenzkey = ""
        strSYSAppRegistrierkey = ""
        strSYSAppFreischaltkey = ""
        intSYSAppLizenzart = 0
        intSYSAppIDINTApplication = 0
        intSYSAppLizenznummer = 0
        strSYSAppIDAppLizenzen = ""
        bolSYSAppSchulversion = False


        ' MakeStart reports a failed connection by returning "Conn"; no other return value is
        ' checked here. On failure the globals stay reset and the method returns before any
        ' license check.
        If MakeStart() = "Conn" Then
            MsgBox("Es konnte keine Verbindung zu den Daten aufgenommen werden!" & vbNewLine &
                       vbNewLine &
                       "Bitte überprüfen Sie den Pfad!",
                       MsgBoxStyle.Critical, "MISALOR Reader")
            If bolStart = True Then
                aktFRMSplash.Close()
                aktFRMSplash.Dispose()
            End If
            Exit Sub
        End If


        'Softwareversion
        Dim dblVersion As Double = 0.0
        ' A version of 0 or less means no requirement is recorded, and the check is skipped.
        ' Example: if the data asks for 3.2 and dblSoftwareVersion is 3.1, the message appears and
        ' loading stops.
        dblVersion = modSoftwareart.GetClientsoftware()
        If dblVersion > 0.0 Then
            If dblVersion > dblSoftwareVersion Then
                MsgBox("Es wird eine neuere Softwareversion benötigt!" & vbNewLine &
                       vbNewLine &
                       "Bitte installieren Sie diese Version!",
                       MsgBoxStyle.Critical, "MISALOR Reader")
                If bolStart = True Then
                    aktFRMSplash.Close()
                    aktFRMSplash.Dispose()
                End If
                Exit Sub
            End If
        End If

        'Hier Dropdownvalues füllen
        DropdownFill()

        'Schulversion
        bolSYSSchulversion = False

        ' Each progress step sets the label, forces a repaint, and calls DoEvents so the splash
        ' updates while the synchronous loading continues.
        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Lizenzen werden überprüft"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If

        'Hier die Lizenzflags abfragen
        'logischer Test, ob überhaupt Lizenz vorhanden
        strSYSMachineID = GetMachineID()

        ' Only when both license tables are empty is the user offered license entry. If either
        ' table has a row, loading goes on to validation.
        If dtLizenzen.Rows.Count = 0 And dtAppLizenzen.Rows.Count = 0 Then
            If MsgBox("Es sind noch keine Lizenzen eingetragen, wollen Sie dies tun?",
                      MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "MISALOR Reader") = MsgBoxResult.Yes Then
                'Hier Lizenz anlegen
                If bolStart = True Then
                    aktFRMSplash.Close()
                    aktFRMSplash.Dispose()
                End If
                ' The dialog is modal and fixed, with no control box, so it can only be left
                ' through its own buttons. Its result comes back through IDHaupt on the shared
                ' clsGeaendert object.
                Dim frmDBEingabeNeu As New frmDBEingabe
                Dim aktGeaendert As New clsGeaendert("", "", "", "")
                frmDBEingabeNeu.bolStart = True
                frmDBEingabeNeu.aktGeaendert = aktGeaendert
                frmDBEingabeNeu.FormBorderStyle = FormBorderStyle.FixedDialog
                frmDBEingabeNeu.MaximizeBox = False
                frmDBEingabeNeu.MinimizeBox = False
                frmDBEingabeNeu.ShowInTaskbar = False
                frmDBEingabeNeu.ControlBox = False
                frmDBEingabeNeu.StartPosition = FormStartPosition.CenterParent
                frmDBEingabeNeu.ShowDialog(Me)
                frmDBEingabeNeu.Dispose()
                ' "Close" in IDHaupt asks for the application to end. The splash may already be
                ' disposed at this point, hence the IsNothing check.
                If aktGeaendert.IDHaupt = "Close" Then
                    If Not IsNothing(aktFRMSplash) Then
                        aktFRMSplash.Close()
                        aktFRMSplash.Dispose()
                    End If
                    Application.DoEvents()
                    Application.Exit()
                End If
                ' Any other non-empty result is a new data path. It is stored and flagged, so
                ' InitializeData's loop re-checks the path and calls this method again.
                If aktGeaendert.IDHaupt <> "" Then
                    bolDatenlesenNochmals = True
                    strSYSDBPfad = aktGeaendert.IDHaupt
                    Exit Sub
                End If
                ' An empty result means the dialog produced neither a path nor "Close", and the
                ' application exits.
                If Not IsNothing(aktFRMSplash) Then
                    aktFRMSplash.Close()
                    aktFRMSplash.Dispose()
                End If
                Application.DoEvents()
                Application.Exit()
            Else
                ' Declining the prompt also ends the application, since no license means nothing
                ' can be shown.
                If Not IsNothing(aktFRMSplash) Then
                    aktFRMSplash.Close()
                    aktFRMSplash.Dispose()
                End If
                Application.DoEvents()
                Application.Exit()
            End If
        End If

        ' bolLizenzGefunden gathers acceptance from both license kinds; only it decides whether
        ' the trees are built after validation.
        Dim bolLizenzGefunden As Boolean = False
        bolSYSGueltigeAboLizenzVorhanden = False
        bolSYSGueltigeEinzelLizenzVorhanden = False

        ' The machine ID is later compared numerically through CLng against the hardware number in
        ' the license, so it has to be numeric text or the conversion throws.
        strSYSMachineID = GetMachineID()
        If dtProduktgruppen.Rows.Count > 0 Then
            'Hier gesamter Teil der Lizenz eingearbeitet
            Dim datasuch As DataRow
            ' If the For Each loop finds no match, datasuch is left holding the last row, which is
            ' why it is explicitly reset to the first row. Example: an unknown strIDLizenzen
            ' validates row 0.
            If strIDLizenzen <> "" Then
                Dim bolAuswahlgefunden As Boolean = False
                For Each datasuch In dtProduktgruppen.Rows
                    If datasuch("IDLizenzen") = strIDLizenzen Then
                        bolAuswahlgefunden = True
                        Exit For
                    End If
                Next
                If bolAuswahlgefunden = False Then
                    datasuch = dtProduktgruppen.Rows(0)
                End If
                ' Setting SelectedValue keeps the product-group combo in step with the row being
                ' validated; the data reference date is then read through that selection.
                Me.cmbIDProduktgruppe.SelectedValue = datasuch("IDLizenzen")
            Else
                datasuch = dtProduktgruppen.Rows(0)
                Me.cmbIDProduktgruppe.SelectedValue = datasuch("IDLizenzen")
            End If
            'Hier das Datenstichdatum holen
            datPUBDatenStichtag = GetDatenStichdatum(cmbIDProduktgruppe.SelectedValue)
            Dim bolLizenzStatus As Boolean = False
            Dim aktLizenzDetail As New modLizenz.LizenzDetail
            ' The decoded license detail supplies the error text, the validity flag, the license
            ' kind, the hardware number, the validity dates and the add-on value used below.
            aktLizenzDetail = modLizenz.GetLizenzGesamtDetail(datasuch.Item("Name"),
                                         datasuch.Item("Ort"),
                                         datasuch.Item("Lizenzkey"),
                                         datasuch.Item("Registrierung"),
                                         datasuch.Item("Freischaltung"),
                                         "")

            ' Acceptance needs three things: an empty strMeldung, bolGueltig True, and for kinds 1
            ' and 2 a hardware number equal to this machine's ID. All other kinds are accepted
            ' without the machine check.
            If aktLizenzDetail.strMeldung = "" Then
                If aktLizenzDetail.bolGueltig = True Then
                    If aktLizenzDetail.intLizenzart = 1 Or aktLizenzDetail.intLizenzart = 2 Then
                        If aktLizenzDetail.intHDNrGesamt = CLng(strSYSMachineID) Then
                            bolLizenzStatus = True
                            strSYSKunde = datasuch.Item("Name")
                            strSYSOrt = datasuch.Item("Ort")
                            strSYSLizenzkey = datasuch.Item("Lizenzkey")
                            strSYSRegistrierkey = datasuch.Item("Registrierung")
                            strSYSFreischaltkey = datasuch.Item("Freischaltung")
                            intSYSLizenzart = aktLizenzDetail.intLizenzart
                            strSYSIDProduktgruppe = datasuch.Item("IDProduktgruppe")
                            intSYSIDINTProduktgruppe = aktLizenzDetail.intIDProduktgruppe
                            intSYSLizenznummer = aktLizenzDetail.intLizenznummer
                            strSYSIDLizenzen = datasuch.Item("IDLizenzen")
                            'hier noch axu 31. aus dem 1.1. einrechnen...
                            datPUBLizenzStichtag = aktLizenzDetail.datGueltigBis.AddDays(-1)
                            ' Only with an add-on value are the PDF permissions and the valid-from
                            ' date taken from the license. The permissions are read back from the
                            ' object after GetLizenzZusatzWert has processed intZusatzWert.
                            ' strSYSLizenzkeyZusatz itself keeps the empty value from the reset.
                            If aktLizenzDetail.LizenzkeyZusatz <> "" Then 'Hier Lizenzkey-Zusatzwerte abholen und eintragen, falls vorhanden!
                                Dim aktZusatzLizenzDetail As New LizenzkeyZusatzWert
                                aktZusatzLizenzDetail.intZusatzWert = aktLizenzDetail.intZusatzWert
                                GetLizenzZusatzWert(aktZusatzLizenzDetail)
                                bolSYSPDFDrucken = aktZusatzLizenzDetail.bolPDFDrucken
                                bolSYSPDFSpeichern = aktZusatzLizenzDetail.bolPDFSpeichern
                                bolSYSPDFTextKopieren = aktZusatzLizenzDetail.bolPDFTextKopieren
                                datPUBLizenzGueltigAb = aktLizenzDetail.datGueltigAb
                            Else
                                ' Without an add-on all PDF permissions are off and the valid-from
                                ' date is cleared.
                                strSYSLizenzkeyZusatz = ""
                                bolSYSPDFDrucken = False
                                bolSYSPDFSpeichern = False
                                bolSYSPDFTextKopieren = False
                                datPUBLizenzGueltigAb = Nothing
                            End If
                            ' For machine-bound licenses, kind 2 marks the school version.
                            If aktLizenzDetail.intLizenzart = 2 Then
                                bolSYSSchulversion = True
                            Else
                                bolSYSSchulversion = False
                            End If
                            If bolStart = True Then
                                aktFRMSplash.lblNachrichten.Text = "Lokale Abo-Lizenz gültig"
                                aktFRMSplash.lblNachrichten.Refresh()
                                Application.DoEvents()
                            End If
                            'Die Menus aufbauen
                            MakeMenu(aktLizenzDetail.intLizenzart)
                            'Erste Lizenz gefunden!
                            bolLizenzGefunden = True
                            bolSYSGueltigeAboLizenzVorhanden = True
                        End If
                    Else
                        ' Kinds other than 1 and 2 skip the hardware check. The PDF flags are not
                        ' touched here, so they keep the False values from the reset, and
                        ' datPUBLizenzGueltigAb keeps its previous value.
                        bolLizenzStatus = True
                        strSYSKunde = datasuch.Item("Name")
                        strSYSOrt = datasuch.Item("Ort")
                        strSYSLizenzkey = datasuch.Item("Lizenzkey")
                        strSYSRegistrierkey = datasuch.Item("Registrierung")
                        strSYSFreischaltkey = datasuch.Item("Freischaltung")
                        intSYSLizenzart = aktLizenzDetail.intLizenzart
                        strSYSIDProduktgruppe = datasuch.Item("IDProduktgruppe")
                        intSYSIDINTProduktgruppe = aktLizenzDetail.intIDProduktgruppe
                        intSYSLizenznummer = aktLizenzDetail.intLizenznummer
                        strSYSIDLizenzen = datasuch.Item("IDLizenzen")
                        'hier noch axu 31. aus dem 1.1. einrechnen...
                        datPUBLizenzStichtag = aktLizenzDetail.datGueltigBis.AddDays(-1)
                        ' On this path, kind 4 marks the school version instead of kind 2.
                        If aktLizenzDetail.intLizenzart = 4 Then
                            bolSYSSchulversion = True
                        Else
                            bolSYSSchulversion = False
                        End If
                        If bolStart = True Then
                            aktFRMSplash.lblNachrichten.Text = "Server Abo-Lizenz gültig"
                            aktFRMSplash.lblNachrichten.Refresh()
                            Application.DoEvents()
                        End If
                        'Die Menus aufbauen
                        MakeMenu(aktLizenzDetail.intLizenzart)
                        'Erste Lizenz gefunden!
                        bolLizenzGefunden = True
                        bolSYSGueltigeAboLizenzVorhanden = True

                    End If
                Else
                    'Lizenzdetail.bolGueltig muss True sein
                End If
            Else
                ' A decoding error leaves bolLizenzStatus False, so the user sees this message
                ' followed by the general invalid-license message.
                MsgBox("Es ist ein Fehler mit der aktuellen Abo-Lizenz aufgetreten:" & vbNewLine &
                       vbNewLine & aktLizenzDetail.strMeldung,
                       MsgBoxStyle.Critical, "MISALOR Reader")
            End If
            ' Shown for every rejection: a decoding error, bolGueltig False, or a machine-bound
            ' license whose hardware number does not match.
            If bolLizenzStatus = False Then
                MsgBox("Die aktuelle Abo-Lizenz ist ungültig!",
                       MsgBoxStyle.Critical, "MISALOR Reader")
            End If

            ' The reference date can only move back. Example: if today is later than the license's
            ' last covered day, datPUBStichtag, the last reference date and the date picker all
            ' switch to that day.
            If bolLizenzGefunden = True Then
                If datPUBLizenzStichtag < datPUBStichtag Then
                    datPUBStichtag = datPUBLizenzStichtag
                    datPUBLetzterStichtag = GetLetzterStichtag(datPUBLizenzStichtag)
                    dtpStichtag.Value = datPUBStichtag
                End If
            End If

        End If

        ''***************************************************************
        'Hier Start der Einzellizenzen
        ''***************************************************************
        If dtAppLizenzen.Rows.Count > 0 Then
            ' Only the first single-purchase license row is validated; any further rows are
            ' ignored.
            Dim datasuch As DataRow = dtAppLizenzen.Rows(0)
            Dim bolLizenzStatus As Boolean = False
            Dim aktAppLizenzDetail As New modAppLizenz.AppLizenzDetail
            aktAppLizenzDetail = modAppLizenz.GetAppLizenzGesamtDetail(datasuch.Item("Name"),
                                            datasuch.Item("Ort"),
                                            datasuch.Item("Lizenzkey"),
                                            datasuch.Item("Registrierung"),
                                            datasuch.Item("Freischaltung"))
            If aktAppLizenzDetail.strMeldung = "" Then
                If aktAppLizenzDetail.bolGueltig = True Then
                    ' This block has the same structure as the subscription check, but acceptance
                    ' also requires application number 1. A license for another application still
                    ' fills the App globals yet counts as invalid, so the invalid message follows.
                    If aktAppLizenzDetail.intLizenzart = 1 Or aktAppLizenzDetail.intLizenzart = 2 Then
                        If aktAppLizenzDetail.intHDNrGesamt = CLng(strSYSMachineID) Then
                            strSYSAppKunde = datasuch.Item("Name")
                            strSYSAppOrt = datasuch.Item("Ort")
                            strSYSAppLizenzkey = datasuch.Item("Lizenzkey")
                            strSYSAppRegistrierkey = datasuch.Item("Registrierung")
                            strSYSAppFreischaltkey = datasuch.Item("Freischaltung")
                            intSYSAppLizenzart = aktAppLizenzDetail.intLizenzart
                            intSYSAppIDINTApplication = aktAppLizenzDetail.intApplicationnummer
                            intSYSAppLizenznummer = aktAppLizenzDetail.intAppLizenznummer
                            strSYSAppIDAppLizenzen = datasuch.Item("IDAppLizenzen")
                            ' On the machine-bound path, kind 2 sets bolSYSAppSchulversion.
                            If aktAppLizenzDetail.intLizenzart = 2 Then
                                bolSYSAppSchulversion = True
                            Else
                                bolSYSAppSchulversion = False
                            End If
                            ' Only this machine-bound acceptance calls MakeMenu. If the
                            ' subscription license was accepted too, the menus are rebuilt with
                            ' this license's kind.
                            If intSYSAppIDINTApplication = 1 Then
                                'Erste Lizenz gefunden!
                                bolLizenzGefunden = True
                                bolSYSGueltigeEinzelLizenzVorhanden = True
                                bolLizenzStatus = True
                                'Die Menus aufbauen
                                MakeMenu(aktAppLizenzDetail.intLizenzart)
                            Else
                                bolLizenzStatus = False
                                If bolStart = True Then
                                    aktFRMSplash.lblNachrichten.Text = "Lokale Einzelbezugs-Lizenz gültig"
                                    aktFRMSplash.lblNachrichten.Refresh()
                                    Application.DoEvents()
                                End If
                            End If
                        End If
                    Else
                        ' Kinds other than 1 and 2 are accepted without the machine check, as on
                        ' the subscription side.
                        strSYSAppKunde = datasuch.Item("Name")
                        strSYSAppOrt = datasuch.Item("Ort")
                        strSYSAppLizenzkey = datasuch.Item("Lizenzkey")
                        strSYSAppRegistrierkey = datasuch.Item("Registrierung")
                        strSYSAppFreischaltkey = datasuch.Item("Freischaltung")
                        intSYSAppLizenzart = aktAppLizenzDetail.intLizenzart
                        intSYSAppIDINTApplication = aktAppLizenzDetail.intApplicationnummer
                        intSYSAppLizenznummer = aktAppLizenzDetail.intAppLizenznummer
                        strSYSAppIDAppLizenzen = datasuch.Item("IDAppLizenzen")
                        ' This branch writes bolSYSSchulversion, the flag set by the subscription
                        ' block, not bolSYSAppSchulversion, so it overwrites the subscription
                        ' result.
                        If aktAppLizenzDetail.intLizenzart = 4 Then
                            bolSYSSchulversion = True
                        Else
                            bolSYSSchulversion = False
                        End If
                        ' Server-side acceptance also requires application number 1, but unlike
                        ' the machine-bound branch it does not call MakeMenu.
                        If intSYSAppIDINTApplication = 1 Then
                            'Hier Lizenz gefunden
                            bolSYSGueltigeEinzelLizenzVorhanden = True
                            'Erste Lizenz gefunden!
                            bolLizenzGefunden = True
                            bolLizenzStatus = True
                        Else
                            bolLizenzStatus = False
                            If bolStart = True Then
                                aktFRMSplash.lblNachrichten.Text = "Server Einzelbezugs-Lizenz gültig"
                                aktFRMSplash.lblNachrichten.Refresh()
                                Application.DoEvents()
                            End If
                        End If
                    End If
                Else
                    'Lizenzdetail.bolGueltig muss True sein
                End If
            Else
                ' As with the subscription license, a decoding error produces this message and
                ' then the invalid message.
                MsgBox("Es ist ein Fehler mit der aktuellen Einzelbezugs-Lizenz aufgetreten:" & vbNewLine &
                       vbNewLine & aktAppLizenzDetail.strMeldung,
                       MsgBoxStyle.Critical, "MISALOR Reader")
            End If
            If bolLizenzStatus = False Then
                MsgBox("Die aktuelle Einzelbezugs-Lizenz ist ungültig!",
                       MsgBoxStyle.Critical, "MISALOR Reader")
            End If
        End If

        ' With neither license accepted, the splash is closed and nothing is loaded; the trees
        ' stay empty and bolAufbau stays True.
        If bolLizenzGefunden = False Then
            If bolStart = True Then
                aktFRMSplash.Close()
                aktFRMSplash.Dispose()
            End If
            Exit Sub
        End If

        'Daten laden!

        'Hier den Baum aufbauen
        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Inhaltsverzeichnis wird erzeugt"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If
        ' The trees are filled in a fixed order: contents, search terms, archive, favourites,
        ' history. Each step is preceded by a splash message.
        TreeFill()

        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Inhaltsverzeichnis wird angezeigt"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If

        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Suchbegriffe werden erzeugt"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If

        TreeFillSuchbegriffe()

        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Suchbegriffe werden angezeigt"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If


        'Archiv füllen!
        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Inhaltsverzeichnis-Archiv wird erzeugt"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If
        ' Archive contents are filled after the search terms and before favourites and history.
        TreeFillArchiv()
        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Favoriten werden aufgelistet"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If
        TreeFillFavoriten()

        If bolStart = True Then
            aktFRMSplash.lblNachrichten.Text = "Chronik wird aufgelistet"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
        End If
        ' History is the last tree filled before the update status is worked out.
        TreeFillVerlauf()

        lblUpdatedatum.Text = ""
        ' Either license ID may be empty; both are passed so the last update can come from
        ' whichever license exists.
        datPUBLetztesUpdate = GetLetztesUpdate(strSYSIDLizenzen, strSYSAppIDAppLizenzen)
        ' An update counts as due once a month has passed since the last one. Example: a last
        ' update on the 10th becomes due after the 10th of the following month.
        Dim datLetztesUpdateMonatEins As Date = datPUBLetztesUpdate.AddMonths(1)

        Dim bolUpdateFaellig As Boolean = False

        ' Only the subscription license kind decides the button. With kinds 1 or 2 it is shown red
        ' when due and green otherwise; any other kind, including 0 when only a single-purchase
        ' license exists, hides it and bolUpdateFaellig stays False.
        Select Case intSYSLizenzart
            Case 1, 2
                If datLetztesUpdateMonatEins < Now Then
                    butUpdate.Visible = True
                    butUpdate.Appearance.Image = My.Resources.ico_Refresh_Red_24
                    ToolTip1.SetToolTip(butUpdate, "Das Inhaltsverzeichnis und der Stand der Daten entsprechen nur bei durchgehenden," & vbNewLine &
                                "vollständigen und korrekten Updates den MISALOR-Daten!")
                    bolUpdateFaellig = True
                Else
                    butUpdate.Visible = True
                    butUpdate.Appearance.Image = My.Resources.ico_Refresh_Green_24
                    ToolTip1.SetToolTip(butUpdate, "Das Inhaltsverzeichnis und der Stand der Daten entsprechen nur bei durchgehenden," & vbNewLine &
                                "vollständigen und korrekten Updates den MISALOR-Daten!")
                End If
            Case Else
                butUpdate.Visible = False
                ToolTip1.SetToolTip(butUpdate, "")
        End Select

        ' Both availability checks receive both license IDs, like GetLetztesUpdate.
        GetMISALORInhaltsuebersichtVorhanden(strSYSIDLizenzen, strSYSAppIDAppLizenzen)
        GetMISALORAbkuerzungVorhanden(strSYSIDLizenzen, strSYSAppIDAppLizenzen)

        If strSYSIDLizenzen <> "" Or strSYSAppIDAppLizenzen <> "" Then
        End If

        ' The label is filled only when GetLetztesUpdate returns something other than the Date
        ' default; otherwise it stays empty.
        If datPUBLetztesUpdate <> Nothing Then
            lblUpdatedatum.Text = "Letztes Update: " & String.Format("{0:d}", datPUBLetztesUpdate)
        End If

        ' On the startup pass the splash closes here, and bolStartInhalt records that the start
        ' content may now be shown.
        If bolStart = True Then
            aktFRMSplash.Close()
            aktFRMSplash.Dispose()
            Application.DoEvents()
            bolStartInhalt = True
        End If

        ' Form suspended
        Me.SuspendLayout()
        ' Layout stays suspended while the start view opens and the last documents are listed, and
        ' resumes afterwards.
        Application.DoEvents()

        ' OpenStart runs once while layout is suspended and again after ResumeLayout.
        OpenStart()
        Application.DoEvents()
        Application.DoEvents()

        'Letzte geöffnete Dokumente werden angezeigt!
        modDataBinary.MakeLastDokumente()

        ' FULL PAGE Rebuilding
        Me.ResumeLayout()
        Application.DoEvents()

        ' Second OpenStart call, now with layout active again after the rebuild.
        OpenStart()

        ' The build counts as finished only here; nothing after this point depends on bolAufbau.
        bolAufbau = False

        'Hier Update statt Lizenz
        Select Case intSYSLizenzart
            ' Update information opens only on the startup pass for machine-bound subscription
            ' kinds: when an update is due and the stored reminder setting returns "Ja", or
            ' otherwise when bolStartLizenzBeendetUpdateDurchfuehren was set before this call.
            Case 1, 2
                If bolStart = True Then
                    If bolUpdateFaellig = True Then
                        If RegDatenlesenUpdateRemember() = "Ja" Then
                            openUpdateInfo()
                        End If
                    Else
                        If bolStartLizenzBeendetUpdateDurchfuehren = True Then
                            openUpdateInfo()
                        End If
                    End If
                End If
        End Select

        ' For a machine-bound single-purchase license the prompt depends on bolUpdateFaellig,
        ' which only the subscription kind can set. When both conditions hold, openUpdateInfo can
        ' be called twice.
        Select Case intSYSAppLizenzart
            Case 1, 2
                If bolStart = True Then
                    If bolUpdateFaellig = True Then
                        If RegDatenlesenUpdateRemember() = "Ja" Then
                            openUpdateInfo()
                        End If
                    End If
                End If
        End Select

        ' The flag is cleared after the checks, so a request set before loading is honoured on one
        ' startup pass only.
        bolStartLizenzBeendetUpdateDurchfuehren = False

        If dtLizenzen.Rows.Count = 0 And dtAppLizenzen.Rows.Count > 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Start of the data (timStart): the global tables, the reference dates, the proxy and PDF
    ''' settings and the data path; on a first start without a data path the user enters one.
    ''' Then the data is loaded, again while HauptDatenladen asks for it with a new path.
    ''' </summary>
    Private Sub InitializeData()
        ' The global tables are created first, before the reference date, the settings and the
        ' data path are set.
        TabellenAnlegen()

        ' The reference date starts at today; HauptDatenladen can later move it back to the
        ' license's last covered day.
        datPUBStichtag = Date.Today
        datPUBLetzterStichtag = GetLetzterStichtag(datPUBStichtag)
        dtpStichtag.Value = datPUBStichtag
        optArchiv.Value = "gueltig"

        GetProxydaten()
        GetPDFEinstellungen()

        ' An empty result means no stored data path, which triggers the first-start dialog.
        strSYSDBPfad = RegDatenlesenLetzte()
        If strSYSDBPfad = "" Then
            'Erster Start: Datenpfad eingeben
            Dim frmDBEingabeNeu As New frmDBEingabe
            Dim aktGeaendert As New clsGeaendert("", "", "", "")
            frmDBEingabeNeu.bolStart = True
            frmDBEingabeNeu.aktGeaendert = aktGeaendert
            frmDBEingabeNeu.FormBorderStyle = FormBorderStyle.FixedDialog
            frmDBEingabeNeu.MaximizeBox = False
            frmDBEingabeNeu.MinimizeBox = False
            frmDBEingabeNeu.ControlBox = False
            frmDBEingabeNeu.StartPosition = FormStartPosition.CenterParent
            frmDBEingabeNeu.ShowDialog(Me)
            frmDBEingabeNeu.Dispose()
            ' If the dialog yields no path or "Close", bolStartCloseMe is set and nothing is
            ' loaded.
            If aktGeaendert.IDHaupt = "" Or aktGeaendert.IDHaupt = "Close" Then
                bolStartCloseMe = True
                Exit Sub
            End If
            ' The path is read again instead of taken from IDHaupt, so the value returned by
            ' RegDatenlesenLetzte after the dialog is what counts.
            strSYSDBPfad = RegDatenlesenLetzte()
        End If
        ' CheckDatenpfad provides the client, server and offline flags that choose the connection
        ' strings in HauptDatenladen.
        aktSYSDatenpfad = CheckDatenpfad()

        ' The loop repeats while HauptDatenladen sets bolDatenlesenNochmals after the license
        ' dialog returned a new path. Each pass clears the flag first, so a pass that does not set
        ' it ends the loop.
        bolDatenlesenNochmals = True
        While bolDatenlesenNochmals
            bolDatenlesenNochmals = False
            ' A new splash is created for every pass, because HauptDatenladen closes and disposes
            ' it on startup passes.
            aktFRMSplash = New frmSplash With {.TopMost = False}
            aktFRMSplash.Show(Me)
            aktFRMSplash.lblNachrichten.Text = "Daten werden geladen"
            aktFRMSplash.lblNachrichten.Refresh()
            Application.DoEvents()
            HauptDatenladen(True, "")
            ' The path flags are recomputed only when another pass follows, so the next
            ' HauptDatenladen builds its connection strings for the new path.
            If bolDatenlesenNochmals Then aktSYSDatenpfad = CheckDatenpfad()
        End While
    End Sub

End Class

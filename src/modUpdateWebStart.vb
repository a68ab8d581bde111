' Runs the web update for every license stored in the local database. Product-group licenses and
' app licenses are read first, and each one is checked. Only those of license type 1 or 2 that are
' bound to this machine are passed on. For each such license, GetWebdatenAbo or GetWebdatenEinzel
' contacts the MISALOR service and follows the same sequence: announce the client, compare
' software versions, verify the license, fetch server data, compare it with local data and write
' any updates. Log text and progress values are written into fields of the passed form and
' signalled through ReportProgress(0). Cancellation is polled between steps.
Imports System.ComponentModel
Imports System.Data.OleDb

Module modUpdateWebStart
    ''' <summary>
    ''' Result of one per-license fetch. Only bolNeueDaten is read by UpdateWebStart, which uses it
    ''' to raise its own new-data flag and stamp the license's last-update date.
    ''' </summary>
    Private Structure Aktivierung
        Dim bolNeueDaten As Boolean
        Dim strMeldung As String
    End Structure

    ''' <summary>
    ''' Returns True only when both license loops have run to their end. A failed connection or a
    ''' cancellation leaves the function through Exit Function, which yields the default False.
    ''' bolNeueDaten reports to the caller whether any license received data. It is reset only after
    ''' the connection has opened, so a connection failure leaves the caller's value untouched.
    ''' </summary>
    Public Function UpdateWebStart(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef bolNeueDaten As Boolean) As Boolean
        Dim OleDBCmd As OleDb.OleDbCommand
        Dim OleDBDa As OleDb.OleDbDataAdapter
        Dim dtrMyRow As DataRow
        Dim dtbExistingLizenzen As DataTable
        Dim dtbExistingAppLizenzen As DataTable
        Dim OleDBCon As OleDb.OleDbConnection
        Dim strSQL As String
        Dim bolWebUpdateOK As Boolean = False

        Try
            ' This connection is used only to read the two license tables and is closed before any
            ' web call, so no database connection stays open during the long network steps.
            OleDBCon = New OleDbConnection(strConnectionRead)
            OleDBCon.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        bolNeueDaten = False

        ' bestehende Lizenzen einlesen
        dtbExistingLizenzen = New DataTable
        dtbExistingAppLizenzen = New DataTable

        Try
            ' Lizenzen laden
            strSQL = "SELECT staLizenzen.IDLizenzen, vgProduktgruppe.IDProduktgruppe, vgProduktgruppe.IDINTProduktgruppe, vgProduktgruppe.Bezeichnung, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenznummer, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.IDLizenzart"
            strSQL = strSQL & " FROM vgProduktgruppe INNER JOIN staLizenzen ON vgProduktgruppe.IDINTProduktgruppe = staLizenzen.IDINTProduktgruppe"
            strSQL = strSQL & " ORDER BY vgProduktgruppe.IDINTProduktgruppe"

            OleDBCmd = New OleDbCommand(strSQL, OleDBCon)
            OleDBDa = New OleDbDataAdapter(OleDBCmd)

            OleDBDa.Fill(dtbExistingLizenzen)
            ' Sorting the DefaultView does not reorder the Rows collection that the loop iterates,
            ' so the processing order comes from the ORDER BY clause of the query.
            dtbExistingLizenzen.DefaultView.Sort = "IDINTProduktgruppe"

            OleDBDa.Dispose()
            OleDBCmd.Dispose()

            ' AppLizenzen laden
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            strSQL = strSQL & " FROM staAppLizenzen"
            strSQL = strSQL & " ORDER BY AppLizenznummer"

            ' The command and adapter variables are reused for the second query. It reads the
            ' license keys of individually purchased app licenses, which have no product group.
            OleDBCmd = New OleDbCommand(strSQL, OleDBCon)
            OleDBDa = New OleDbDataAdapter(OleDBCmd)

            OleDBDa.Fill(dtbExistingAppLizenzen)
            dtbExistingAppLizenzen.DefaultView.Sort = "AppLizenznummer"

            OleDBDa.Dispose()
            OleDBCmd.Dispose()

        Catch ex As Exception
            ' A load error is only shown in a message box, and execution continues. Any table left
            ' empty makes its loop do nothing, and the function can still return True.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            OleDBDa.Dispose()
            OleDBCmd.Dispose()
        End Try

        OleDBCon.Close()
        OleDBCon.Dispose()

        ' The machine ID is stored in the shared strSYSMachineID and later converted with CLng for
        ' each comparison, so it has to be a numeric string.
        strSYSMachineID = GetMachineID()

        ' alle Lizenzen durchlaufen und prüfen ob Abo oder Einzelbezug
        If bgwCopyThread.CancellationPending Then
            ' Cancelling here ends the run before any network traffic, with the result False.
            Exit Function
        End If

        Dim datNow As Date
        Dim datStichdatum As Date
        Dim datGetWebdaten As Date
        Dim structReadAktivierungEinzel As Aktivierung
        Dim bolDoUpdate As Boolean


        Application.DoEvents()
        ' alle Lizenzen durchlaufen und prüfen ob Abo
        For Each dtrMyRow In dtbExistingLizenzen.Rows

            ' Cancellation is checked once per license row, so a pending cancel stops before the
            ' next server contact starts.
            If bgwCopyThread.CancellationPending Then
                Exit Function
            End If


            Dim bolMyGueltig As Boolean = False
            Dim structLzSystem As LizenzDetail


            ' aktuelle Lizenz prüfen
            structLzSystem = GetLizenzGesamtDetail(dtrMyRow("Name"), dtrMyRow("Ort"), dtrMyRow("Lizenzkey"), dtrMyRow("Registrierung"), dtrMyRow("Freischaltung"), "")

            ' A three-stage filter is applied. A non-empty strMeldung from the validation is
            ' logged as it stands. An invalid license is logged as "Lizenzart ungültig". Only
            ' license types 1 and 2 continue; any other type is skipped without a log entry.
            If structLzSystem.strMeldung = "" Then

                If structLzSystem.bolGueltig Then

                    If structLzSystem.intLizenzart = 1 Or structLzSystem.intLizenzart = 2 Then

                        ' The license must be bound to this computer. For example, with
                        ' strSYSMachineID = "12345", only a license whose intHDNrGesamt is 12345
                        ' is updated. Any other license produces the "Rechner nicht mit Lizenz
                        ' konform" log entry.
                        If structLzSystem.intHDNrGesamt = CLng(strSYSMachineID) Then
                            datNow = Now
                            ' datNow is passed as the current cutoff (datLocalStichdatum) and
                            ' datStichdatum as the previous cutoff (datLocalLetztesStichdatum).
                            ' The server is therefore asked for the window from the last cutoff up
                            ' to now.
                            datStichdatum = GetLetzterStichtag(Now)
                            ' Log lines are put in front of the existing text, so the newest entry
                            ' appears at the top of the form's log.
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Update der Produktgruppe: " & dtrMyRow("Bezeichnung") & vbNewLine _
                                                                     & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText

                            ' IDProduktgruppe, not the internal IDINTProduktgruppe used for the
                            ' join and sort, is passed to the server as the group identifier.
                            structReadAktivierungEinzel = GetWebdatenAbo(frmAktLokalWebUpdate, bgwCopyThread, strSYSMachineID, dtrMyRow("IDProduktgruppe").ToString, datNow, datStichdatum, dtrMyRow("Name"), dtrMyRow("Ort"), dtrMyRow("Lizenzkey"), dtrMyRow("Registrierung"), dtrMyRow("Freischaltung"))

                            ' If GetWebdatenAbo left early (cancel, outdated software, server
                            ' message or exception), its result is the default structure with
                            ' bolNeueDaten False. In that case no update date is written.
                            If structReadAktivierungEinzel.bolNeueDaten Then
                                bolNeueDaten = True
                                ' The last-update date is stored against the local license row's
                                ' IDLizenzen key.
                                SetDBLastUpdateDatum(dtrMyRow("IDLizenzen"), Now)
                            End If
                            frmAktLokalWebUpdate.strCopyTxtLogText = vbNewLine & Now & " Ende Update der Produktgruppe: " & dtrMyRow("Bezeichnung") & vbNewLine _
                                                                     & frmAktLokalWebUpdate.strCopyTxtLogText

                        Else
                            'Meldung "Lizenz nicht freigeschaltet für diese HDNr."
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Rechner nicht mit Lizenz konform" & vbNewLine & vbNewLine _
                                                                     & frmAktLokalWebUpdate.strCopyTxtLogText
                        End If
                    End If
                Else
                    ' Belongs to the bolGueltig check: the validation returned no message but
                    ' judged the license invalid.
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lizenzart ungültig" & vbNewLine & vbNewLine _
                                                             & frmAktLokalWebUpdate.strCopyTxtLogText
                End If
            Else
                ' The validation returned a message. It is logged as it stands, and this license
                ' is skipped.
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " " & structLzSystem.strMeldung & vbNewLine & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
            End If
        Next

        ' alle Applizenzen durchlaufen und prüfen ob Abo
        If bgwCopyThread.CancellationPending Then
            ' This cancel check sits between the two loops, so product-group updates already done
            ' are kept while app licenses are skipped.
            Exit Function
        End If


        Application.DoEvents()
        ' The second loop has the same filter structure, applied to app licenses.
        ' GetAppLizenzGesamtDetail takes no sixth argument, and GetWebdatenEinzel receives neither
        ' a product group nor a date window.
        For Each dtrMyRow In dtbExistingAppLizenzen.Rows

            If bgwCopyThread.CancellationPending Then
                Exit Function
            End If

            Dim bolMyGueltig As Boolean = False
            Dim structLzSystem As AppLizenzDetail

            ' aktuelle Lizenz prüfen
            structLzSystem = GetAppLizenzGesamtDetail(dtrMyRow("Name"), dtrMyRow("Ort"), dtrMyRow("Lizenzkey"), dtrMyRow("Registrierung"), dtrMyRow("Freischaltung"))

            If structLzSystem.strMeldung = "" Then

                If structLzSystem.bolGueltig Then

                    If structLzSystem.intLizenzart = 1 Or structLzSystem.intLizenzart = 2 Then

                        ' Uses the same machine-binding rule as the product-group loop: the
                        ' license's intHDNrGesamt must equal the numeric machine ID.
                        If structLzSystem.intHDNrGesamt = CLng(strSYSMachineID) Then
                            datNow = Now
                            datStichdatum = GetLetzterStichtag(Now)
                            ' App licenses have no group name, so the license key identifies them
                            ' in the log.
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Update der Einzelbezugs-Lizenz: " & dtrMyRow("Lizenzkey") & vbNewLine _
                                                                     & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText

                            structReadAktivierungEinzel = GetWebdatenEinzel(frmAktLokalWebUpdate, bgwCopyThread, strSYSMachineID, dtrMyRow("Name"), dtrMyRow("Ort"), dtrMyRow("Lizenzkey"), dtrMyRow("Registrierung"), dtrMyRow("Freischaltung"))


                            If structReadAktivierungEinzel.bolNeueDaten Then
                                bolNeueDaten = True
                                ' Stamps the date on the app-license row, keyed by IDAppLizenzen,
                                ' through a separate setter from the one used for product-group
                                ' licenses.
                                SetDBLastAppUpdateDatum(dtrMyRow("IDAppLizenzen"), Now)
                            End If
                            frmAktLokalWebUpdate.strCopyTxtLogText = vbNewLine & Now & " Ende Update der Einzelbezugs-Lizenz: " & dtrMyRow("Lizenzkey") & vbNewLine _
                                                                     & frmAktLokalWebUpdate.strCopyTxtLogText

                        Else
                            'Meldung "Lizenz nicht freigeschaltet für diese HDNr."
                            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Rechner nicht mit Lizenz konform" & vbNewLine & vbNewLine _
                                                                     & frmAktLokalWebUpdate.strCopyTxtLogText
                        End If
                    End If
                Else
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lizenzart ungültig" & vbNewLine & vbNewLine _
                                                             & frmAktLokalWebUpdate.strCopyTxtLogText
                End If
            Else
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " " & structLzSystem.strMeldung & vbNewLine & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
            End If


        Next
        ' Set only after both loops finish. Errors inside the two fetch functions are caught there
        ' and do not change this result.
        bolWebUpdateOK = True


        dtbExistingLizenzen.Dispose()
        dtbExistingAppLizenzen.Dispose()

        Return bolWebUpdateOK
    End Function

    ''' <summary>
    ''' Fetches and applies server data for one subscription license. It announces the client with
    ''' operating-system info and aborts if the server requires a newer software version. When the
    ''' shared cutoff date datPUBLizenzStichtag has passed, it reactivates the license. It then
    ''' checks the license for the date window, downloads the group's server data, compares it with
    ''' local data and writes updates. Any early exit returns bolNeueDaten False. bolNeueDaten is
    ''' set True both after writing updates and when the comparison finds none.
    ''' </summary>
    Private Function GetWebdatenAbo(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As BackgroundWorker, ByVal strLocalMachineID As String, ByVal strLokalIDProduktgruppe As String, ByVal datLocalStichdatum As Date, ByVal datLocalLetztesStichdatum As Date, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Aktivierung
        Dim MISALORService As MISALORService
        Dim ClientInfoData As DataSet

        ' A cancel before any log output or server contact returns the default result.
        If bgwCopyThread.CancellationPending Then
            Exit Function
        End If

        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updateabfrage wird gestartet" & vbNewLine _
                                                      & frmAktLokalWebUpdate.strCopyTxtLogText
        ' These locals hold the request values. strFreischaltkey and datStichdatum may be replaced
        ' by the reactivation step before CheckLizenz uses them.
        Dim strIDProduktgruppe As String = strLokalIDProduktgruppe
        Dim datStichdatum As Date = datLocalStichdatum
        Dim datLetztesStichdatum As Date = datLocalLetztesStichdatum
        Dim strLizenzkey As String
        Dim strRegistrierkey As String
        Dim strFreischaltkey As String
        Dim strName As String = strLocalName
        Dim strOrt As String = strLocalOrt
        Dim strMachineID As String

        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID

        ' abgleich lokal und server durchführen
        Dim CheckLz As CheckLizenzDetail
        Dim WebLizenz As LizenzWebDetail
        Dim datUpdateDatum As Date
        Dim DBWebUpdate As UpdateWebDetail
        Dim dsServerDaten As DataSet
        Dim strAbgleichMeldung As String
        Dim strUpdateMeldung As String
        Dim dsClientData As DataSet

        Try
            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Verbindung mit dem MISALOR Server wird aufgenommen" & vbNewLine _
                                                     & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Verbindung mit dem MISALOR Server wird aufgenommen"
            ' intCopyPgbGesamtValue counts stages: 1 connecting, 2 fetching, 3 comparing, 4
            ' writing, 5 finished, aborted or failed.
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 1
            Application.DoEvents()
            ' The percentage argument is always 0 here, so stage and text reach the form through
            ' the fields set just before the call, not through the progress value.
            bgwCopyThread.ReportProgress(0)

            MISALORService = New MISALORService()

            ' The ClientInfo table has two string columns, Name and Inhalt.
            ' MakeOperatingSystemInformation fills it, and UpdateStart sends it with the license
            ' keys.
            ClientInfoData = New DataSet()
            ClientInfoData.Tables.Add("ClientInfo")
            ClientInfoData.Tables("ClientInfo").Columns.Add("Name", Type.GetType("System.String"))
            ClientInfoData.Tables("ClientInfo").Columns.Add("Inhalt", Type.GetType("System.String"))

            MakeOperatingSystemInformation(ClientInfoData.Tables("ClientInfo"))

            MISALORService.UpdateStart(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, ClientInfoData)

            ClientInfoData.Dispose()

            Dim dblServerSoftwareVersion As Double

            ' CheckSoftware(1) returns the version the server expects. A value of 0 or less skips
            ' the check. A higher value than dblSoftwareVersion stops the update. For example,
            ' server 2.1 against local 2.0 aborts with stage 5.
            dblServerSoftwareVersion = MISALORService.CheckSoftware(1)
            If dblServerSoftwareVersion > 0 Then
                If dblServerSoftwareVersion > dblSoftwareVersion Then
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Es wird eine neue Softwareversion benötigt!" & vbNewLine _
                                                             & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es wird eine neue Softwareversion benötigt!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    Application.DoEvents()
                    bgwCopyThread.ReportProgress(0)

                    MISALORService.Dispose()
                    ' Leaving from inside Try still runs the Finally block.
                    Exit Function
                End If
            End If

            If bgwCopyThread.CancellationPending Then
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Abbruch" & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Abbruch"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                Application.DoEvents()
                Exit Function
            End If

            ' Lizenz-Reaktivierung durchführen
            If datPUBLizenzStichtag < Now Then

                ' The server issues a new unlock key. Only if WriteLizenzUpdate stores it locally
                ' are strFreischaltkey and datStichdatum replaced, so CheckLizenz then uses the
                ' new key with now as cutoff. A non-empty strMeldung leaves the old key in use
                ' without a log entry.
                WebLizenz = MISALORService.ReAktivateLicense(strName, strOrt, strLizenzkey, strRegistrierkey)

                If WebLizenz.strMeldung = "" Then

                    If WriteLizenzUpdate(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, WebLizenz.strFreischaltkey) Then
                        strFreischaltkey = WebLizenz.strFreischaltkey
                        datStichdatum = Now
                    End If

                End If
            End If

            If bgwCopyThread.CancellationPending Then
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Abbruch" & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Abbruch"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                Application.DoEvents()
                Exit Function
            End If


            ' The server verifies the license for the window from datLetztesStichdatum to
            ' datStichdatum. It returns either a message, which stops this license, or the window
            ' it confirmed, which is logged below.
            CheckLz = MISALORService.CheckLizenz(datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

            If CheckLz.strMeldung <> "" Then
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Serverabfrage wurde mit der Meldung" & vbNewLine & vbNewLine _
                                                         & CheckLz.strMeldung & vbNewLine & vbNewLine & "beendet!" & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                Application.DoEvents()
                bgwCopyThread.ReportProgress(0)
            Else

                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Serverabfrage wird gestartet" & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updates für den Zeitraum von " & CheckLz.datLetztesStichdatum & " bis " & CheckLz.datStichdatum & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeholt"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 2
                Application.DoEvents()
                bgwCopyThread.ReportProgress(0)

                ' Downloads the server data for this product group. The DataSet is taken only when
                ' strMeldung is empty.
                DBWebUpdate = MISALORService.UpdateServerDaten(strIDProduktgruppe, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

                Application.DoEvents()
                bgwCopyThread.ReportProgress(0)

                If DBWebUpdate.strMeldung <> "" Then
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Serverabfrage wurde mit der Meldung" & vbNewLine & vbNewLine _
                                                             & DBWebUpdate.strMeldung & vbNewLine & vbNewLine & "beendet!" & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    Application.DoEvents()
                    bgwCopyThread.ReportProgress(0)

                    ' After a server message, cancellation is still checked so that the log ends
                    ' with "Abbruch". Either way, no update is applied.
                    If bgwCopyThread.CancellationPending Then
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Abbruch" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Abbruch"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                        Application.DoEvents()
                        Exit Function
                    End If

                Else
                    dsServerDaten = DBWebUpdate.dsServerDaten
                    ' Starts empty. MakeServerClientAbgleich receives it together with the server
                    ' data, and the same instance is then handed to WriteUpdateServerClient.
                    dsClientData = New DataSet

                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lokaler Datenabgleich wurde gestartet" & vbNewLine _
                                                             & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeglichen"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 3
                    Application.DoEvents()
                    bgwCopyThread.ReportProgress(0)

                    strAbgleichMeldung = MakeServerClientAbgleich(dsClientData, dsServerDaten, strIDProduktgruppe, datStichdatum, datLetztesStichdatum)
                    ' Only the exact string "YES" means updates are available. Any other return
                    ' value takes the "keine Updates" branch.
                    If strAbgleichMeldung = "YES" Then

                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Es sind Updates verfügbar" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updates werden geschrieben" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden geschrieben, Download von Dateien wird durchgeführt"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 4

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)

                        ' Receives the still-open service instance, which remains usable until the
                        ' Finally block disposes it, together with the full key set and date
                        ' window.
                        WriteUpdateServerClient(dsClientData, frmAktLokalWebUpdate, bgwCopyThread, MISALORService, datStichdatum, datLetztesStichdatum, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)


                        frmAktLokalWebUpdate.strCopyTxtLogText = strUpdateMeldung & frmAktLokalWebUpdate.strCopyTxtLogText

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)

                        GetWebdatenAbo.bolNeueDaten = True

                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updatevorgang beendet" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                        ' Resets the detail progress bar that the write step uses, so the form
                        ' shows no leftover detail state.
                        frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)
                    Else
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Es wurden keine Updates gefunden" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updatevorgang beendet" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)

                        ' Disposes the service before leaving; the Finally block runs after this
                        ' as well.
                        MISALORService.Dispose()

                        GetWebdatenAbo.bolNeueDaten = True

                        Exit Function

                    End If
                End If
            End If

        Catch Ex As Exception
            ' Any exception from the service calls or local writes lands here. It is logged, stage
            ' 5 is shown, and the default result (no new data) is returned, so UpdateWebStart
            ' simply moves on to the next license.
            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Fehler " & Ex.Message & vbNewLine _
                                                     & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es ist ein Fehler aufgetreten"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
            Application.DoEvents()
            bgwCopyThread.ReportProgress(0)

            Exit Function
        Finally
            ' Runs on every path out of the Try, including the early Exit Function branches.
            MISALORService.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Handles one individually purchased app license with the same stages as GetWebdatenAbo. The
    ''' differences: there is no initial cancel check, no reactivation step, and CheckAppLizenz
    ''' takes no date window. UpdateServerDaten is called with an empty product group. The
    ''' app-specific comparison and writer, MakeAppServerClientAbgleich and
    ''' WriteUpdateAppServerClient, are used. Any early exit returns bolNeueDaten False.
    ''' </summary>
    Private Function GetWebdatenEinzel(ByRef frmAktLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As BackgroundWorker, ByVal strLocalMachineID As String, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Aktivierung
        Dim MISALORService As MISALORService
        Dim ClientInfoData As DataSet

        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updateabfrage wird gestartet" & vbNewLine _
                                                      & frmAktLokalWebUpdate.strCopyTxtLogText
        Dim strIDProduktgruppe As String = ""
        Dim datStichdatum As Date
        Dim datLetztesStichdatum As Date
        Dim strLizenzkey As String
        Dim strRegistrierkey As String
        Dim strFreischaltkey As String
        Dim strName As String = strLocalName
        Dim strOrt As String = strLocalOrt
        Dim strMachineID As String

        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID

        ' abgleich lokal und server durchführen
        Dim CheckLz As CheckAppLizenzDetail
        Dim WebLizenz As AppLizenzWebDetail
        Dim datUpdateDatum As Date
        Dim DBWebUpdate As UpdateWebDetail
        Dim dsServerDaten As DataSet
        Dim strAbgleichMeldung As String
        Dim strUpdateMeldung As String

        Try
            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Verbindung mit dem MISALOR Server wird aufgenommen" & vbNewLine _
                                                     & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Verbindung mit dem MISALOR Server wird aufgenommen"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 1
            Application.DoEvents()
            bgwCopyThread.ReportProgress(0)

            MISALORService = New MISALORService()

            ClientInfoData = New DataSet()
            ClientInfoData.Tables.Add("ClientInfo")
            ClientInfoData.Tables("ClientInfo").Columns.Add("Name", Type.GetType("System.String"))
            ClientInfoData.Tables("ClientInfo").Columns.Add("Inhalt", Type.GetType("System.String"))

            MakeOperatingSystemInformation(ClientInfoData.Tables("ClientInfo"))

            MISALORService.UpdateStart(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, ClientInfoData)

            ClientInfoData.Dispose()

            Dim dblServerSoftwareVersion As Double

            ' Uses the same software-version gate as for subscription licenses: a positive server
            ' version above dblSoftwareVersion stops this license.
            dblServerSoftwareVersion = MISALORService.CheckSoftware(1)
            If dblServerSoftwareVersion > 0 Then
                If dblServerSoftwareVersion > dblSoftwareVersion Then
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Es wird eine neue Softwareversion benötigt!" & vbNewLine _
                                                             & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es wird eine neue Softwareversion benötigt!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    Application.DoEvents()
                    bgwCopyThread.ReportProgress(0)

                    MISALORService.Dispose()
                    Exit Function
                End If
            End If


            If bgwCopyThread.CancellationPending Then
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Abbruch" & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Abbruch"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                Application.DoEvents()
                Exit Function
            End If


            ' Unlike CheckLizenz, the app-license check gets no cutoff dates, only the name,
            ' place, machine and key values.
            CheckLz = MISALORService.CheckAppLizenz(strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

            If CheckLz.strMeldung <> "" Then
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Serverabfrage wurde mit der Meldung" & vbNewLine & vbNewLine _
                                                         & CheckLz.strMeldung & vbNewLine & vbNewLine & "beendet!" & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                Application.DoEvents()
                bgwCopyThread.ReportProgress(0)
            Else

                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Serverabfrage wird gestartet" & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updates werden abgeholt" & vbNewLine _
                                                         & frmAktLokalWebUpdate.strCopyTxtLogText
                frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeholt"
                frmAktLokalWebUpdate.intCopyPgbGesamtValue = 2
                Application.DoEvents()
                bgwCopyThread.ReportProgress(0)

                ' Uses the same server download call as for product groups, here with
                ' strIDProduktgruppe left at its initial value.
                DBWebUpdate = MISALORService.UpdateServerDaten(strIDProduktgruppe, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)

                Application.DoEvents()
                bgwCopyThread.ReportProgress(0)

                If DBWebUpdate.strMeldung <> "" Then
                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Serverabfrage wurde mit der Meldung" & vbNewLine & vbNewLine _
                                                             & DBWebUpdate.strMeldung & vbNewLine & vbNewLine & "beendet!" & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                    Application.DoEvents()
                    bgwCopyThread.ReportProgress(0)

                Else
                    dsServerDaten = DBWebUpdate.dsServerDaten
                    Dim dsClientData As DataSet = New DataSet

                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Lokaler Datenabgleich wurde gestartet" & vbNewLine _
                                                             & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden abgeglichen"
                    frmAktLokalWebUpdate.intCopyPgbGesamtValue = 3
                    Application.DoEvents()
                    bgwCopyThread.ReportProgress(0)

                    ' The app-specific comparison fills dsClientData. As in the subscription path,
                    ' only the string "YES" leads to writing.
                    strAbgleichMeldung = MakeAppServerClientAbgleich(dsClientData, dsServerDaten, strIDProduktgruppe, datStichdatum, datLetztesStichdatum)
                    If strAbgleichMeldung = "YES" Then

                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Es sind Updates verfügbar" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updates werden geschrieben" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Daten werden geschrieben, Download von Dateien wird durchgeführt"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 4

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)

                        ' The app writer gets the open service and the keys but no date window.
                        WriteUpdateAppServerClient(dsClientData, frmAktLokalWebUpdate, bgwCopyThread, MISALORService, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey)


                        frmAktLokalWebUpdate.strCopyTxtLogText = strUpdateMeldung & frmAktLokalWebUpdate.strCopyTxtLogText

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)

                        GetWebdatenEinzel.bolNeueDaten = True

                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Updatevorgang beendet" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
                        frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)

                    Else
                        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Es wurden keine Updates gefunden" & vbNewLine _
                                                                 & frmAktLokalWebUpdate.strCopyTxtLogText
                        frmAktLokalWebUpdate.strCopyPgbGesamtText = "Updatevorgang beendet"
                        frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5

                        Application.DoEvents()
                        bgwCopyThread.ReportProgress(0)

                        MISALORService.Dispose()

                        ' As in GetWebdatenAbo, the no-updates branch also reports bolNeueDaten
                        ' True, so the caller stamps the last-update date.
                        GetWebdatenEinzel.bolNeueDaten = True
                        Exit Function
                    End If
                End If


            End If

        Catch Ex As Exception
            ' Errors are logged and shown as stage 5. The default result lets UpdateWebStart
            ' continue with the next app license.
            frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Fehler " & Ex.Message & vbNewLine _
                                                     & frmAktLokalWebUpdate.strCopyTxtLogText
            frmAktLokalWebUpdate.strCopyPgbGesamtText = "Es ist ein Fehler aufgetreten"
            frmAktLokalWebUpdate.intCopyPgbGesamtValue = 5
            Application.DoEvents()
            bgwCopyThread.ReportProgress(0)

            Exit Function
        Finally
            ' Disposes the service on every exit from the Try block.
            MISALORService.Dispose()
        End Try
    End Function
End Module

Imports System.Windows.Forms
Imports SeltaTia

''' <summary>
''' Licences and data paths (jobs 25-27): frmDBEingabe, the licence wizard and the licence removal,
''' each through the form's own handlers on a data folder made from the template databases. The
''' settings file of the program (CommonApplicationData\SeltaTia\Settings.xml) is put back after
''' each test. The web service is the stand-in that .ci/run starts on this machine, reached through
''' the proxy setting; it refuses every licence, and the forms show its answer; MsgBoxAntwort answers the
''' message boxes.
''' </summary>
Public Class LizenzTests

    Private Shared Sub MitEigenenSettings(aktion As Action)
        Dim strDatei As String = Path.Combine(New SettingsManager().GetSpecialFolder("CommonApplicationData"), "SeltaTia", "Settings.xml")
        Dim alt As Byte() = If(File.Exists(strDatei), File.ReadAllBytes(strDatei), Nothing)
        Dim strProxy As String = modGlobals.strSYSProxyServer
        modGlobals.strSYSProxyServer = "127.0.0.1:8097"
        Try
            aktion()
        Finally
            modGlobals.strSYSProxyServer = strProxy
            If alt Is Nothing Then File.Delete(strDatei) Else File.WriteAllBytes(strDatei, alt)
        End Try
    End Sub

    ''' <summary>frmDBEingabe, not yet shown, with strLokal stored as the local path (in MitEigenenSettings).</summary>
    Private Shared Sub MitDBEingabe(strLokal As String, aktion As Action(Of frmDBEingabe))
        MitEigenenSettings(
            Sub()
                Assert.True(modGetSetRegistry.RegDatenschreiben(strLokal, strLokal, "", "", "", ""))
                Using frm As New frmDBEingabe
                    frm.aktGeaendert = New clsGeaendert("", "", "", "")
                    aktion(frm)
                End Using
            End Sub)
    End Sub

    Private Const ABGELEHNT As String = "Die Lizenz wurde vom MISALOR-Service nicht bestätigt."
    Private Const NICHT_DEAKTIVIERT As String = "Die Lizenz konnte nicht deaktiviert werden"

    ''' <summary>
    ''' The form shows the stored local path with its licence row, switches to a server
    ''' path and saves it; the next start reads the server path.
    ''' </summary>
    <Fact>
    Public Sub DBEingabe_ZeigtLokalenPfadUndSpeichertServerpfad()
        Dim strLokal As String = TestData.MakeDataFolder()
        Dim strServer As String = TestData.MakeEmptyDataFolder()
        MitDBEingabe(strLokal,
            Sub(frm)
                frm.Show()
                Assert.Equal(strLokal, frm.txtPfad.Text)
                Assert.Equal("lokal", frm.optDatenort.Value)
                Assert.Equal("Muster GmbH", frm.txtName.Text)
                Assert.True(frm.txtLizenzkey.ReadOnly)
                Assert.False(frm.butSchreiben.Enabled)

                frm.optDatenort.Value = "server"
                Assert.True(frm.panServer.Visible)
                Assert.False(frm.panEinzelplatz.Visible)
                frm.txtPfadServer.Text = strServer
                frm.butSchreiben.PerformClick()

                Assert.Equal(strServer, frm.aktGeaendert.IDHaupt)
                Assert.Equal(strServer, modGetSetRegistry.RegDatenlesenLetzte())
                Dim aktPfad As modGetCheckDatenpfad.DatenpfadAktiv = modGetCheckDatenpfad.CheckDatenpfad()
                Assert.True(aktPfad.bolServerPfad)
                Assert.Equal(Date.Today, aktPfad.datServerDatum)
            End Sub)
    End Sub

    ''' <summary>
    ''' A stored licence is renewed online and the service refuses with its message; after
    ''' clearing, the empty fields get the form's message.
    ''' </summary>
    <Fact>
    Public Sub DBEingabe_VerlaengertGespeicherteLizenz()
        Dim strLokal As String = TestData.MakeDataFolder()
        MitDBEingabe(strLokal,
            Sub(frm)
                Using antwort As New MsgBoxAntwort
                    frm.Show()
                    Assert.False(frm.butManuelleAktivierung.Visible)
                    frm.butAutomatischeAktivierung.PerformClick()
                    Assert.StartsWith(ABGELEHNT, antwort.Meldungen.Single())

                    frm.butLizenzLeeren.PerformClick()
                    frm.butAutomatischeAktivierung.PerformClick()
                    Assert.Equal("Folgende Felder müssen ausgefüllt werden:" & vbNewLine & vbNewLine & "Kundenname" & vbNewLine & "Ort" & vbNewLine & "Lizenzkey" & vbNewLine, antwort.Meldungen(1))
                End Using
                Assert.Equal("", frm.aktGeaendert.IDHaupt)
            End Sub)
    End Sub

    ''' <summary>
    ''' Without a licence row the manual activation is offered; the activation data are not
    ''' made for a made-up key, and a typed unlock key is refused with the form's messages.
    ''' </summary>
    <Fact>
    Public Sub DBEingabe_ManuelleAktivierungLehntEingetippteFreischaltungAb()
        Dim strLokal As String = TestData.MakeEmptyDataFolder()
        MitDBEingabe(strLokal,
            Sub(frm)
                Using antwort As New MsgBoxAntwort(DialogResult.OK, {GetType(frmInfoManuell)})
                    frm.Show()
                    Assert.True(frm.butManuelleAktivierung.Visible)
                    frm.butClipboardLizenz.PerformClick()
                    frm.txtName.Text = "Muster GmbH"
                    frm.txtOrt.Text = "Köln"
                    frm.txtLizenzkey.Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-12345"
                    frm.butAktivierung.PerformClick()
                    frm.txtFreischaltung.Text = "FREIS-CHALT-UNGSK-EY123-45678"
                    frm.butManuelleAktivierung.PerformClick()
                    frm.txtRegistrierung.Text = "AKTIV-IERUN-GSKEY-12345-67890"
                    frm.butManuelleAktivierung.PerformClick()
                    Assert.Equal({"Bitte erstellen Sie zuerst die Aktivierung!",
                                  "Ungültiger Lizenzschlüssel!",
                                  "Folgende Felder müssen ausgefüllt werden:" & vbNewLine & vbNewLine & "Aktivierung" & vbNewLine,
                                  "Ungültiger Lizenzschlüssel!" & vbNewLine & vbNewLine & "Die eingegebenen Daten müssen mit den Registrierungsdaten übereinstimmen!"}, antwort.Meldungen.ToArray())
                End Using
                Assert.Equal("", frm.txtIDMachine.Text)
                Assert.Equal(0L, TestData.Scalar(strLokal, "MISALOR2", "SELECT COUNT(*) FROM staLizenzen"))
                Assert.Equal("", frm.aktGeaendert.IDHaupt)
            End Sub)
    End Sub

    ''' <summary>
    ''' A made-up key is refused; behind the key check the wizard sets up the data folder
    ''' with the three empty databases and asks the service, which is not reached.
    ''' </summary>
    <Fact>
    Public Sub LizenzAssistent_LegtDatenordnerAnUndFragtDenService()
        Dim strPfad As String = Path.Combine(Path.GetTempPath(), "seltatia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPfad)
        MitEigenenSettings(
            Sub()
                Dim frm As New frmLizenzAssistent
                frm.aktLizenzPur = New clsLizenzPur("", "", "", "", "", "")
                Using antwort As New MsgBoxAntwort
                    frm.Show()
                    frm.txtTab1Lizenzkey.Text = "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-12345"
                    frm.butTab1Weiter.PerformClick()
                    Assert.Equal("Der eingetragene Lizenzkey ist ungültig!", antwort.Meldungen.Single())
                    Assert.True(frm.tabGesamt.Tabs("Lizenzkey").Selected)

                    frm.tabGesamt.Tabs("Aktivierung").Visible = True
                    frm.tabGesamt.Tabs("Aktivierung").Enabled = True
                    frm.tabGesamt.Tabs("Aktivierung").Selected = True
                    frm.txtTab1aDatenpfad.Text = strPfad
                    frm.txtTab2Name.Text = "Muster GmbH"
                    frm.txtTab2Ort.Text = "Köln"
                    frm.txtTab2Lizenzkey.Text = frm.txtTab1Lizenzkey.Text
                    frm.butTab2Aktivieren.PerformClick()
                    Assert.StartsWith(ABGELEHNT, antwort.Meldungen(1))
                End Using
                For Each strDB As String In {"MISALOR2", "FGSVIG", "FGSVIS"}
                    Assert.True(File.Exists(Path.Combine(strPfad, strDB & ".fgd")))
                Next
                Assert.Equal(0L, TestData.Scalar(strPfad, "MISALOR2", "SELECT COUNT(*) FROM staLizenzen"))
                Assert.Equal("", frm.aktLizenzPur.Status)
                frm.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' The wizard's server choice, from a page whose button has the focus, stores the
    ''' chosen server folder as the last path and ends with "Erfolg".
    ''' </summary>
    <Fact>
    Public Sub LizenzAssistent_ServerpfadWirdGespeichert()
        Dim strServer As String = TestData.MakeEmptyDataFolder()
        MitEigenenSettings(
            Sub()
                Dim frm As New frmLizenzAssistent
                frm.aktLizenzPur = New clsLizenzPur("", "", "", "", "", "")
                frm.Show()
                frm.butTab1DBEingabe1.Focus()
                frm.butTab1DBEingabe1.PerformClick()
                Assert.True(frm.tabGesamt.Tabs("Serverpfad").Selected)

                frm.txtTab1bServerpfad.Text = strServer
                frm.butTab1bWeiter.PerformClick()

                Assert.Equal("Erfolg", frm.aktLizenzPur.Status)
                Assert.Equal("Server", frm.aktLizenzPur.Lizenzart)
                Dim aktPfade As modGetSetRegistry.DBPfadeDetail = modGetSetRegistry.RegDatenlesen()
                Assert.Equal(strServer, aktPfade.strLastDB)
                Assert.Equal(strServer, aktPfade.strServerDB)
                Assert.True(modGetCheckDatenpfad.CheckDatenpfad().bolServerPfad)
                frm.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' The wizard's 20 px high route buttons show their captions when the form paints them,
    ''' so the route its messages name can be found.
    ''' </summary>
    <Fact>
    Public Sub LizenzAssistent_NiedrigeKnoepfeZeigenIhreBeschriftung()
        Using frm As New frmLizenzAssistent
            For Each knopf In {frm.butTab1DBEingabe1, frm.butTab1DBEingabe2}
                Using bild As New Drawing.Bitmap(knopf.Width, knopf.Height), g = Drawing.Graphics.FromImage(bild)
                    g.Clear(Drawing.Color.White)
                    GetType(Control).GetMethod("OnPaint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(knopf, {New PaintEventArgs(g, knopf.ClientRectangle)})
                    Assert.True(Enumerable.Range(5, knopf.Width - 10).Count(Function(x) bild.GetPixel(x, knopf.Height \ 2).GetBrightness() < 0.5) > 10, knopf.Text)
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The removal form lists the subscription licences of the data folder and the first
    ''' single licence, added as "Einzelbezug"; deactivating the chosen one asks the service, which
    ''' refuses, and the rows stay.
    ''' </summary>
    <Fact>
    Public Sub LizenzLoeschen_ListetUndDienstLehntDeaktivierungAb()
        Dim strPfad As String = TestData.MakeDataFolder()
        TestData.Exec(strPfad, "MISALOR2",
            "INSERT INTO staAppLizenzen (IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung) VALUES ('AL-1', 5, 'Einzel GmbH', 'Bonn', 'EINZE-LLIZE-NZKEY-12345-67890', NULL, NULL)")
        MitEigenenSettings(
            Sub()
                modGlobals.strConnectionRead = "Provider='Microsoft.Jet.OLEDB.4.0';Mode=Read|Share Exclusive;Data Source='" & strPfad & "\MISALOR2.fgd';"
                Dim frm As New frmLizenzAssistentLoeschen
                frm.aktLizenzPur = New clsLizenzPur("", "", "", "", "", "")
                frm.Show()
                TestData.Warten(Function() frm.dgLizenzen.Rows.Count > 0)

                Dim aktZeilen = frm.dgLizenzen.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow)().ToList()
                Assert.Equal(2, aktZeilen.Count)
                Assert.Equal("EINZE-LLIZE-NZKEY-12345-67890", aktZeilen(0).Cells("Lizenzkey").Text)
                Assert.Equal("Einzelbezug", aktZeilen(0).Cells("Bezeichnung").Text)
                Assert.Equal("ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-12345", aktZeilen(1).Cells("Lizenzkey").Text)
                Assert.Equal("MISALOR Test", aktZeilen(1).Cells("Bezeichnung").Text)

                Using antwort As New MsgBoxAntwort
                    DirectCast(frm.dgLizenzen, DataGridView).Rows(1).Selected = True
                    frm.butTab1Weiter.PerformClick()
                    Assert.Equal("Muster GmbH", frm.txtTab2Name.Text)
                    frm.butTab2Aktivieren.PerformClick()
                    Assert.StartsWith(NICHT_DEAKTIVIERT, antwort.Meldungen.Single())
                End Using
                Assert.Equal(1L, TestData.Scalar(strPfad, "MISALOR2", "SELECT COUNT(*) FROM staLizenzen"))
                Assert.Equal(1L, TestData.Scalar(strPfad, "MISALOR2", "SELECT COUNT(*) FROM staAppLizenzen"))
                frm.Close()
                frm.Dispose()
            End Sub)
    End Sub

End Class

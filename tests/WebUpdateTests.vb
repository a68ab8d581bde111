Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

''' <summary>
''' The online jobs against the stand-in MISALORService (stubs/), which
''' .ci/run starts on 127.0.0.1:8097 with the folder named in MISALORSERVICE_DATEN; the first test
''' fills that folder with the server's data. The program reaches it through its proxy setting.
''' </summary>
Public Class WebUpdateTests

    Private Const PROXY As String = "127.0.0.1:8097"
    Private Const STARTSEITE As String = "<html><body><h1>MISALOR Startseite</h1><p>Neue Ausgabe 2024</p></body></html>"
    Private Const APPKEY As String = "APP-KEY-0001"
    Private Shared ReadOnly strServer As New Lazy(Of String)(AddressOf MakeServerDaten)

    Public Sub New()
        Assert.NotNull(strServer.Value)
        SeltaTia.modGlobals.strSYSProxyServer = PROXY
    End Sub

    ''' <summary>
    ''' The server's data: the test data plus a product group PG-2, a new article A-4 and a changed
    ''' A-2 with documents and index, a single-purchase licence with article E-1, the start page
    ''' and a newer reader installer.
    ''' </summary>
    Private Shared Function MakeServerDaten() As String
        Dim strZiel As String = Environment.GetEnvironmentVariable("MISALORSERVICE_DATEN")
        Assert.False(String.IsNullOrEmpty(strZiel), "MISALORSERVICE_DATEN (set by .ci/run) names the stand-in's data folder")
        Dim strPfad As String = TestData.MakeDataFolder()
        TestData.WritePdf(Path.Combine(strPfad, "A4.pdf"), "ZTV Neu", {"Neue Bauweise"})
        TestData.WritePdf(Path.Combine(strPfad, "A2.pdf"), "TL Gestein 2024", {"Splitt, Kies und Sand"})
        TestData.WritePdf(Path.Combine(strPfad, "E1.pdf"), "Einzeldokument", {"Einzelbezug"})
        TestData.Exec(strPfad, "MISALOR2",
            "INSERT INTO vgProduktgruppe VALUES ('PG-2', 8, 'MISALOR Bau', 'Neue Gruppe', 2, 1, 0, 0)",
            "INSERT INTO staArtikel (IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Ausgabedatum, Suchbegriffe) VALUES ('A-4', '400', 'ZTV Neu', 4, 'Neue Vertragsbedingungen', '\A4.pdf', 'A4.pdf', 'pdf', '" & SeltaTia.MD5FileHash(Path.Combine(strPfad, "A4.pdf")) & "', '2024-01-01 00:00:00', '')",
            "INSERT INTO staArtikelArtikelgruppen VALUES ('AG-4', 'A-4', 'G-2')",
            "UPDATE staArtikel SET Bezeichnung = 'Lieferbedingungen 2024', Aenderungsdatum = '2024-02-01 00:00:00', ArtikelLink = '\A2.pdf', md5FGD = '" & SeltaTia.MD5FileHash(Path.Combine(strPfad, "A2.pdf")) & "' WHERE IDArtikel = 'A-2'",
            "INSERT INTO staAppLizenzen (IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, IDLizenzart, IDINTApplication) VALUES ('AL-1', 2001, 'Muster GmbH', 'Köln', '" & APPKEY & "', 5, 1)",
            "INSERT INTO staAppLizenzenArtikel VALUES ('ALA-1', 'AL-1', 2001, 'E-1', '2022-01-01 00:00:00', 1)",
            "INSERT INTO staAppArtikel (IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Ausgabedatum) VALUES ('E-1', '900', 'E 1', 1, 'Einzeldokument', '\E1.pdf', 'E1.pdf', 'pdf', '" & SeltaTia.MD5FileHash(Path.Combine(strPfad, "E1.pdf")) & "', '2022-01-01 00:00:00')")
        TestData.Exec(strPfad, "FGSVIG", "INSERT INTO staArtikelInhalt (IDArtikel, Inhalt) VALUES ('A-4', 'Neue Bauweise')", "INSERT INTO staArtikelInhalt (IDArtikel, Inhalt) VALUES ('E-1', 'Einzelbezug')")
        TestData.Exec(strPfad, "FGSVIS", "INSERT INTO staArtikelInhaltSeiten (IDArtikel, Seite, Inhalt) VALUES ('A-4', 1, 'Neue Bauweise')")
        File.WriteAllText(Path.Combine(strPfad, "Start.html"), STARTSEITE)
        Directory.CreateDirectory(Path.Combine(strPfad, "Reader", "9.9.1"))
        File.WriteAllText(Path.Combine(strPfad, "Reader", "9.9.1", "MISALORReaderSetup.exe"), "Installationsprogramm 9.9.1")
        For Each strDatei As String In Directory.GetFiles(strPfad, "*", SearchOption.AllDirectories)
            Dim strNeu As String = Path.Combine(strZiel, strDatei.Substring(strPfad.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(strNeu))
            File.Copy(strDatei, strNeu, True)
        Next
        Return strZiel
    End Function

    ''' <summary>The data path and its connection strings, as the main window sets them for a local path.</summary>
    Private Shared Function Datenpfad(strPfad As String) As String
        Dim c = Function(strDB As String) "Provider='Microsoft.Jet.OLEDB.4.0';Data Source='" & strPfad & "\" & strDB & ".fgd';"
        SeltaTia.modGlobals.strSYSDBPfad = strPfad
        SeltaTia.modGlobals.strConnectionRead = c("MISALOR2")
        SeltaTia.modGlobals.strConnectionWrite = c("MISALOR2")
        SeltaTia.modGlobals.strConnectionIndexRead = c("FGSVIG")
        SeltaTia.modGlobals.strConnectionIndexWrite = c("FGSVIG")
        SeltaTia.modGlobals.strConnectionSeitenIndexRead = c("FGSVIS")
        SeltaTia.modGlobals.strConnectionSeitenIndexWrite = c("FGSVIS")
        SeltaTia.modGlobals.dtLizenzen = New DataTable
        Using da As New SqliteDataAdapter("SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Aenderung FROM staLizenzen ORDER BY Lizenznummer", "Data Source=" & Path.Combine(strPfad, "MISALOR2.fgd"))
            da.Fill(SeltaTia.modGlobals.dtLizenzen)
        End Using
        Return strPfad
    End Function

    ''' <summary>Calls a form's own Private member (the code behind its buttons).</summary>
    Private Shared Function Aufruf(frm As Object, strName As String, ParamArray args() As Object) As Object
        Return frm.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    ''' <summary>The connection test reaches the service through the proxy setting.</summary>
    <Fact>
    Public Sub VerbindungstestErreichtDenService()
        Using frm As New SeltaTia.frmMISALORServiceTesten
            Aufruf(frm, "butTab1Reaktivieren_Click", frm, EventArgs.Empty)
            Assert.Contains("Die Verbindung mit dem MISALOR-Service wurde erfolgreich hergestellt.", frm.txtMeldung.Text)
        End Using
    End Sub

    ''' <summary>The problem report is sent and the service has stored it.</summary>
    <Fact>
    Public Sub ProblemmeldungKommtAn()
        Dim strTitel As String = "Seite fehlt " & Guid.NewGuid().ToString("N")
        Using frm As New SeltaTia.frmProblemmeldung, antwort As New MsgBoxAntwort
            Aufruf(frm, "frmProblemmeldung_Load", frm, EventArgs.Empty)
            frm.strIDDokument = "A-1"
            Dim cmbProblemart As Object = frm.GetType().GetProperty("cmbIDAppProblemart", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
            cmbProblemart.Value = 2L
            frm.txtProblemTitel.Text = strTitel
            frm.txtProblemDetail.Text = "Auf Seite 2 fehlt die Tabelle."
            Aufruf(frm, "butSchreiben_Click", frm, EventArgs.Empty)
            Assert.Equal("Ihre Problemmeldung wurde erfolgreich übertragen! ", antwort.Meldungen.Single())
        End Using
        Dim strGespeichert As String = Directory.GetFiles(Path.Combine(strServer.Value, "Problemmeldungen")).Select(Function(s) File.ReadAllText(s)).Single(Function(s) s.Contains(strTitel))
        Assert.Contains("Auf Seite 2 fehlt die Tabelle.", strGespeichert)
    End Sub

    ''' <summary>The start page's worker fetches the web start page, decodes and shows it.</summary>
    <Fact>
    Public Sub StartseiteKommtVomServer()
        Using frm As New SeltaTia.frmStart
            ' the window exists, as when Load starts the worker; DoWork hands the page to it
            Dim hwnd As IntPtr = frm.Handle
            Dim bgw As BackgroundWorker = CType(frm.GetType().GetProperty("bgwCopyThread", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), BackgroundWorker)
            bgw.WorkerReportsProgress = True
            Aufruf(frm, "bgwCopyThread_DoWork", bgw, New DoWorkEventArgs(Nothing))
            Assert.Equal(STARTSEITE, frm.strCopyHTMLText)
            Assert.Equal("MISALOR Startseite" & vbLf & "Neue Ausgabe 2024" & vbLf, frm.webStartWerbung.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The web update as a user starts it: the product groups are brought in, then the update refuses with
    ''' the licence message of the client's own licence check.
    ''' </summary>
    <Fact>
    Public Sub WebUpdateVerweigertMitLizenzmeldung()
        Dim strDaten As String = Datenpfad(TestData.MakeDataFolder())
        Using frm As New SeltaTia.frmLokalWebUpdate, antwort As New MsgBoxAntwort
            Dim bgw As BackgroundWorker = CType(frm.GetType().GetProperty("bgwCopyThread", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), BackgroundWorker)
            Aufruf(frm, "butMISALORUpdate_Click", frm, EventArgs.Empty)
            Warten(Function() Not bgw.IsBusy)
            Assert.Empty(antwort.Meldungen)
            Assert.Contains("Ungültiger Lizenzschlüssel!", frm.txtLog.Text)
        End Using
        Assert.Equal("MISALOR Bau", TestData.Scalar(strDaten, "MISALOR2", "SELECT Bezeichnung FROM vgProduktgruppe WHERE IDProduktgruppe = 'PG-2'"))
        Assert.Equal(0L, TestData.Scalar(strDaten, "MISALOR2", "SELECT COUNT(*) FROM staArtikel WHERE IDArtikel = 'A-4'"))
    End Sub

    ''' <summary>
    ''' The web update behind the licence checks (as GetWebdatenAbo goes on after CheckLizenz): the server
    ''' compare and writer bring the new and changed articles, their documents from getit.aspx and
    ''' the index into the data folder.
    ''' </summary>
    <Fact>
    Public Sub WebUpdateBringtArtikelDokumenteUndIndex()
        Dim strDaten As String = Datenpfad(TestData.MakeDataFolder())
        Dim datStichdatum As Date = Now
        Using srv As New SeltaTia.MISALORService, frm As New SeltaTia.frmLokalWebUpdate, antwort As New MsgBoxAntwort
            Dim upd As SeltaTia.UpdateWebDetail = srv.UpdateServerDaten(TestData.IDProduktgruppe, "Muster GmbH", "Köln", "1", "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-12345", "REG-XYZ", "FREI-XYZ")
            Assert.Equal("", upd.strMeldung)
            Dim dsClient As New DataSet
            Assert.Equal("YES", SeltaTia.MakeServerClientAbgleich(dsClient, upd.dsServerDaten, TestData.IDProduktgruppe, datStichdatum, SeltaTia.GetLetzterStichtag(datStichdatum)))
            Dim bgw As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
            SeltaTia.WriteUpdateServerClient(dsClient, frm, bgw, srv, datStichdatum, SeltaTia.GetLetzterStichtag(datStichdatum), "Muster GmbH", "Köln", "1", "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-12345", "REG-XYZ", "FREI-XYZ")
            Assert.Empty(antwort.Meldungen)
        End Using
        Assert.Equal("Neue Vertragsbedingungen", TestData.Scalar(strDaten, "MISALOR2", "SELECT Bezeichnung FROM staArtikel WHERE IDArtikel = 'A-4'"))
        Assert.Equal("Lieferbedingungen 2024", TestData.Scalar(strDaten, "MISALOR2", "SELECT Bezeichnung FROM staArtikel WHERE IDArtikel = 'A-2'"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(strServer.Value, "A4.pdf")), File.ReadAllBytes(Path.Combine(strDaten, "A4.pdf")))
        Assert.Equal(File.ReadAllBytes(Path.Combine(strServer.Value, "A2.pdf")), File.ReadAllBytes(Path.Combine(strDaten, "A2.pdf")))
        Assert.Equal("Neue Bauweise", TestData.Scalar(strDaten, "FGSVIG", "SELECT Inhalt FROM staArtikelInhalt WHERE IDArtikel = 'A-4'"))
        Assert.Equal("Neue Bauweise", TestData.Scalar(strDaten, "FGSVIS", "SELECT Inhalt FROM staArtikelInhaltSeiten WHERE IDArtikel = 'A-4'"))
    End Sub

    ''' <summary>
    ''' The web update for a single-purchase licence behind the checks (as GetWebdatenEinzel goes on after
    ''' CheckAppLizenz): its article, document and index arrive.
    ''' </summary>
    <Fact>
    Public Sub WebUpdateEinzelbezugBringtArtikelUndDokument()
        Dim strDaten As String = Datenpfad(TestData.MakeDataFolder())
        Using srv As New SeltaTia.MISALORService, frm As New SeltaTia.frmLokalWebUpdate, antwort As New MsgBoxAntwort
            Dim upd As SeltaTia.UpdateWebDetail = srv.UpdateServerDaten("", "Muster GmbH", "Köln", "1", APPKEY, "", "")
            Assert.Equal("", upd.strMeldung)
            Dim dsClient As New DataSet
            Assert.Equal("YES", SeltaTia.MakeAppServerClientAbgleich(dsClient, upd.dsServerDaten, "", Nothing, Nothing))
            Dim bgw As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
            SeltaTia.WriteUpdateAppServerClient(dsClient, frm, bgw, srv, "Muster GmbH", "Köln", "1", APPKEY, "", "")
            Assert.Empty(antwort.Meldungen)
        End Using
        Assert.Equal("Einzeldokument", TestData.Scalar(strDaten, "MISALOR2", "SELECT Bezeichnung FROM staAppArtikel WHERE IDArtikel = 'E-1'"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(strServer.Value, "E1.pdf")), File.ReadAllBytes(Path.Combine(strDaten, "E1.pdf")))
        Assert.Equal("Einzelbezug", TestData.Scalar(strDaten, "FGSVIG", "SELECT Inhalt FROM staArtikelInhalt WHERE IDArtikel = 'E-1'"))
    End Sub

    ''' <summary>The reader update finds the newer version and downloads the installer.</summary>
    <Fact>
    Public Sub ReaderUpdateLaedtNeuereVersion()
        Dim strDatei As String = Path.Combine(Path.GetTempPath(), SeltaTia.modGlobals.strSYSUpdateDatei)
        If File.Exists(strDatei) Then File.Delete(strDatei)
        Using frm As New SeltaTia.frmReaderUpdate
            frm.aktLizenzPur = New SeltaTia.clsLizenzPur("", "", "", "", "", "")
            frm.Show()
            Warten(Function() frm.lblNachrichten.Text.Contains("(9.9.1)"))
            Assert.StartsWith("Es ist eine neuere Version des MISALOR Readers vorhanden (9.9.1).", frm.lblNachrichten.Text)
            Aufruf(frm, "butWeiter_Click", frm, EventArgs.Empty)
            Warten(Function() frm.aktLizenzPur.Status <> "")
            Assert.Equal("Update", frm.aktLizenzPur.Status)
        End Using
        Assert.Equal("Installationsprogramm 9.9.1", File.ReadAllText(strDatei))
    End Sub

    ''' <summary>
    ''' An installer the server no longer has is reported as a server problem, not as done; the
    ''' worker changes the window only on the window's thread.
    ''' </summary>
    <Fact>
    Public Sub ReaderUpdateMeldetFehlgeschlagenenDownload()
        Dim strOrdner As String = Path.Combine(strServer.Value, "Reader", "9.9.2")
        Directory.CreateDirectory(strOrdner)
        File.WriteAllText(Path.Combine(strOrdner, "MISALORReaderSetup.exe"), "Installationsprogramm 9.9.2")
        Try
            Using frm As New SeltaTia.frmReaderUpdate
                frm.aktLizenzPur = New SeltaTia.clsLizenzPur("", "", "", "", "", "")
                Dim bolFremd As Boolean = False
                AddHandler frm.lblNachrichten.TextChanged, Sub() bolFremd = bolFremd Or frm.InvokeRequired
                frm.Show()
                Warten(Function() frm.lblNachrichten.Text.Contains("(9.9.2)"))
                File.Delete(Path.Combine(strOrdner, "MISALORReaderSetup.exe"))
                Aufruf(frm, "butWeiter_Click", frm, EventArgs.Empty)
                Dim bgw As BackgroundWorker = CType(frm.GetType().GetProperty("BackgroundWorker1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), BackgroundWorker)
                Warten(Function() Not bgw.IsBusy)
                Assert.StartsWith("Es ist ein Serverproblem aufgetreten!", frm.lblNachrichten.Text)
                Assert.Equal("", frm.aktLizenzPur.Status)
                Assert.False(bolFremd)
            End Using
        Finally
            Directory.Delete(strOrdner, True)
        End Try
    End Sub

    ''' <summary>
    ''' A download stopped with the abort button or by closing the window ends without an error of
    ''' the worker, closes the window and leaves no partial installer.
    ''' </summary>
    <Fact>
    Public Sub ReaderUpdateAbbrechenUndSchliessen()
        Dim strDatei As String = Path.Combine(Path.GetTempPath(), SeltaTia.modGlobals.strSYSUpdateDatei)
        For Each strWeg As String In {"butAbbruch_Click", "Close"}
            Dim frm As New SeltaTia.frmReaderUpdate
            frm.aktLizenzPur = New SeltaTia.clsLizenzPur("", "", "", "", "", "")
            frm.Show()
            Warten(Function() frm.lblNachrichten.Text.Contains("(9.9.1)"))
            Dim bgw As BackgroundWorker = CType(frm.GetType().GetProperty("BackgroundWorker1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), BackgroundWorker)
            Dim fehler As Exception = Nothing, bolFertig As Boolean = False
            AddHandler bgw.RunWorkerCompleted, Sub(s, e)
                                                   fehler = e.Error
                                                   bolFertig = True
                                               End Sub
            Aufruf(frm, "butWeiter_Click", frm, EventArgs.Empty)
            ' before the worker's first report reaches the window
            If strWeg = "Close" Then frm.Close() Else Aufruf(frm, strWeg, frm, EventArgs.Empty)
            Warten(Function() bolFertig)
            Assert.Null(fehler)
            Assert.True(frm.IsDisposed, strWeg)
            Assert.Equal("Close", frm.aktLizenzPur.Status)
            Assert.False(File.Exists(strDatei), strWeg)
        Next
    End Sub

End Class

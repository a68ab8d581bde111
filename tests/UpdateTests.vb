Imports System.Reflection

''' <summary>
''' Update from a folder (CD), from a LAN server folder into the offline copy, and
''' the MD5 check of the local documents, each on data folders made from the template databases.
''' </summary>
Public Class UpdateTests

    ''' <summary>Calls a form's own Private member (the code behind its buttons).</summary>
    Private Shared Function Aufruf(frm As Object, strName As String, ParamArray args() As Object) As Object
        ' Only a non-public instance method with exactly this name is found. An exception thrown
        ' inside it reaches the test wrapped in a TargetInvocationException.
        Return frm.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    ''' <summary>A data folder that also holds a newer article A-4 and a changed A-2, with documents and index.</summary>
    Private Shared Function MakeNeuereDaten() As String
        Dim strPfad As String = TestData.MakeDataFolder()
        ' Both PDFs are written before the rows so that md5FGD is the hash of the file on disk.
        ' A2.pdf is overwritten, so its bytes and hash differ from A2.pdf in the target folder.
        TestData.WritePdf(Path.Combine(strPfad, "A4.pdf"), "ZTV Neu", {"Neue Bauweise"})
        TestData.WritePdf(Path.Combine(strPfad, "A2.pdf"), "TL Gestein 2024", {"Splitt, Kies und Sand"})
        ' A-4 is linked to the existing G-2. A-2 keeps its ID but gets a new title, a change date
        ' and the hash of the new A2.pdf.
        TestData.Exec(strPfad, "MISALOR2",
            "INSERT INTO staArtikel (IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Ausgabedatum, Suchbegriffe) VALUES ('A-4', '400', 'ZTV Neu', 4, 'Neue Vertragsbedingungen', 'A4.pdf', 'A4.pdf', 'pdf', '" & SeltaTia.MD5FileHash(Path.Combine(strPfad, "A4.pdf")) & "', '2024-01-01 00:00:00', '')",
            "INSERT INTO staArtikelArtikelgruppen VALUES ('AG-4', 'A-4', 'G-2')",
            "UPDATE staArtikel SET Bezeichnung = 'Lieferbedingungen 2024', Aenderungsdatum = '2024-02-01 00:00:00', md5FGD = '" & SeltaTia.MD5FileHash(Path.Combine(strPfad, "A2.pdf")) & "' WHERE IDArtikel = 'A-2'")
        ' A-4 gets index rows in both FGSVIG and FGSVIS, like the articles that are already there.
        TestData.Exec(strPfad, "FGSVIG", "INSERT INTO staArtikelInhalt (IDArtikel, Inhalt) VALUES ('A-4', 'Neue Bauweise')")
        TestData.Exec(strPfad, "FGSVIS", "INSERT INTO staArtikelInhaltSeiten (IDArtikel, Seite, Inhalt) VALUES ('A-4', 1, 'Neue Bauweise')")
        Return strPfad
    End Function

    ''' <summary>
    ''' The documents are compared byte for byte, so the check proves the file itself arrived and
    ''' not only its row.
    ''' </summary>
    Private Shared Sub AssertNeuereDaten(strQuelle As String, strZiel As String)
        Assert.Equal("Neue Vertragsbedingungen", TestData.Scalar(strZiel, "MISALOR2", "SELECT Bezeichnung FROM staArtikel WHERE IDArtikel = 'A-4'"))
        Assert.Equal("Lieferbedingungen 2024", TestData.Scalar(strZiel, "MISALOR2", "SELECT Bezeichnung FROM staArtikel WHERE IDArtikel = 'A-2'"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(strQuelle, "A4.pdf")), File.ReadAllBytes(Path.Combine(strZiel, "A4.pdf")))
        Assert.Equal(File.ReadAllBytes(Path.Combine(strQuelle, "A2.pdf")), File.ReadAllBytes(Path.Combine(strZiel, "A2.pdf")))
    End Sub

    ''' <summary>Settings.xml naming a server folder, its offline copy and the last database, as frmDBEingabe writes it.</summary>
    Private Shared Sub MitServerEinstellung(strServer As String, strOffline As String, strLastDB As String, aktion As Action)
        Dim objManager As New SeltaTia.SettingsManager
        ' Settings.xml lives in the machine-wide common application data folder. Whatever is there
        ' is saved first and put back afterwards.
        Dim strDatei As String = Path.Combine(objManager.GetSpecialFolder("CommonApplicationData"), "SeltaTia", "Settings.xml")
        ' Nothing marks that no file existed, and the Finally block then deletes the file instead
        ' of restoring it.
        Dim strAlt As String = If(File.Exists(strDatei), File.ReadAllText(strDatei), Nothing)
        Directory.CreateDirectory(Path.GetDirectoryName(strDatei))
        Dim objSettings As New SeltaTia.Settings
        objSettings.DBParameter.LastDB = strLastDB
        objSettings.DBParameter.ServerDB = strServer
        objSettings.DBParameter.OfflineDB = strOffline
        objSettings.DBParameter.ServerDBLast = "NO"
        objManager.Save(objSettings, strDatei)
        Try
            ' The global path is set to LastDB before CheckDatenpfad is called, and aktion runs
            ' only after both globals are in place.
            SeltaTia.modGlobals.strSYSDBPfad = strLastDB
            SeltaTia.modGlobals.aktSYSDatenpfad = SeltaTia.CheckDatenpfad()
            aktion()
        Finally
            ' This runs in Finally, so the earlier settings come back even when an assertion
            ' inside aktion fails.
            If strAlt Is Nothing Then File.Delete(strDatei) Else File.WriteAllText(strDatei, strAlt)
        End Try
    End Sub

    ''' <summary>The medium's new and changed articles, documents and index reach the data folder; the main window is told to reload.</summary>
    <Fact>
    Public Sub CDUpdateBringtNeueUndGeaenderteArtikel()
        Dim strDaten As String = TestData.MakeDataFolder()
        Dim strMedium As String = MakeNeuereDaten()
        ' clsGeaendert starts with four empty strings. After the import and the close handler have
        ' run, IDHaupt must read "JA".
        Dim aktGeaendert As New SeltaTia.clsGeaendert("", "", "", "")
        SeltaTia.modGlobals.strSYSDBPfad = strDaten
        ' MsgBoxAntwort lives exactly as long as the form and answers any message box with OK. An
        ' empty Meldungen therefore means none appeared, including frmMSGBoxNoLizenz.
        Using frm As New SeltaTia.frmLokalCDUpdate, antwort As New MsgBoxAntwort
            frm.aktGeaendert = aktGeaendert
            frm.strCDROMPfad = strMedium
            frm.intIDINTProduktgruppe = TestData.IDINTProduktgruppe
            ' The import routine is called directly, then the close button's handler runs as a
            ' user would click it.
            Aufruf(frm, "ImportDurchfuehren")
            Aufruf(frm, "butBeenden_Click", frm, EventArgs.Empty)
            Assert.Empty(antwort.Meldungen)
        End Using
        ' The checks run after Using, once the form and the answering timer are disposed.
        AssertNeuereDaten(strMedium, strDaten)
        Assert.Equal("Neue Bauweise", TestData.Scalar(strDaten, "FGSVIG", "SELECT Inhalt FROM staArtikelInhalt WHERE IDArtikel = 'A-4'"))
        Assert.Equal("JA", aktGeaendert.IDHaupt)
    End Sub

    ''' <summary>A medium of another product group does not match the licence and is refused with the form's message.</summary>
    <Fact>
    Public Sub CDUpdateVerweigertAndereProduktgruppe()
        Dim strDaten As String = TestData.MakeDataFolder()
        Dim strMedium As String = MakeNeuereDaten()
        ' The medium's product group becomes 8 while the form is given 7, so the medium no longer
        ' matches the licence. Only one product group row exists, so the unfiltered UPDATE changes
        ' just that row.
        TestData.Exec(strMedium, "MISALOR2", "UPDATE vgProduktgruppe SET IDINTProduktgruppe = 8")
        SeltaTia.modGlobals.strSYSDBPfad = strDaten
        Using frm As New SeltaTia.frmLokalCDUpdate, antwort As New MsgBoxAntwort
            frm.strCDROMPfad = strMedium
            frm.intIDINTProduktgruppe = TestData.IDINTProduktgruppe
            Aufruf(frm, "ImportDurchfuehren")
            ' Single() also demands that exactly one message box was shown.
            Assert.StartsWith("Die aktivierte Lizenz stimmt nicht mit den zu importierenden Daten überein!", antwort.Meldungen.Single())
        End Using
        ' A count of 0L means nothing from the refused medium was imported.
        Assert.Equal(0L, TestData.Scalar(strDaten, "MISALOR2", "SELECT COUNT(*) FROM staArtikel WHERE IDArtikel = 'A-4'"))
    End Sub

    ''' <summary>The server folder's changes (paths from Settings.xml) reach the offline folder.</summary>
    <Fact>
    Public Sub ServerUpdateBringtAenderungenInsOffline()
        Dim strServer As String = MakeNeuereDaten()
        Dim strOffline As String = TestData.MakeDataFolder()
        ' The server folder holds the newer data. Offline holds the plain test data and is also
        ' LastDB.
        MitServerEinstellung(strServer, strOffline, strOffline,
            Sub()
                Using frm As New SeltaTia.frmLokalServerUpdate, antwort As New MsgBoxAntwort
                    ' The MD5 option is off, so only changes found through the database rows are
                    ' tested here.
                    frm.chkMD5Inkl.Checked = False
                    Aufruf(frm, "butAutomatischeAktivierung_Click", frm, EventArgs.Empty)
                    Assert.Empty(antwort.Meldungen)
                End Using
            End Sub)
        AssertNeuereDaten(strServer, strOffline)
    End Sub

    ''' <summary>With the MD5 option, a local document whose MD5 differs from md5FGD is fetched again.</summary>
    <Fact>
    Public Sub MD5PruefungHoltAbweichendesDokument()
        Dim strServer As String = TestData.MakeDataFolder()
        TestData.WritePdf(Path.Combine(strServer, "E1.pdf"), "Einzeldokument", {"Einzelbezug"})
        ' A single-purchase licence with article E-1 is added, whose md5FGD is the hash of the
        ' real E1.pdf.
        TestData.Exec(strServer, "MISALOR2",
            "INSERT INTO staAppLizenzen (IDAppLizenzen, AppLizenznummer, Name, Ort, IDLizenzart, IDINTApplication) VALUES ('AL-1', 2001, 'Muster GmbH', 'Köln', 5, 1)",
            "INSERT INTO staAppLizenzenArtikel VALUES ('ALA-1', 'AL-1', 2001, 'E-1', '2022-01-01 00:00:00', 1)",
            "INSERT INTO staAppArtikel (IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Ausgabedatum) VALUES ('E-1', '900', 'E 1', 1, 'Einzeldokument', 'E1.pdf', 'E1.pdf', 'pdf', '" & SeltaTia.MD5FileHash(Path.Combine(strServer, "E1.pdf")) & "', '2022-01-01 00:00:00')")
        Dim strOffline As String = TestData.MakeEmptyDataFolder()
        ' The copy overwrites the empty templates, so offline starts with the same databases and
        ' documents as the server.
        For Each strDatei As String In Directory.GetFiles(strServer)
            File.Copy(strDatei, Path.Combine(strOffline, Path.GetFileName(strDatei)), True)
        Next
        ' E1.pdf is replaced with text, so its MD5 no longer matches md5FGD while the database
        ' rows still agree.
        File.WriteAllText(Path.Combine(strOffline, "E1.pdf"), "beschaedigt")
        ' Here LastDB is the server folder rather than the offline copy.
        MitServerEinstellung(strServer, strOffline, strServer,
            Sub()
                Using frm As New SeltaTia.frmLokalServerUpdate, antwort As New MsgBoxAntwort
                    frm.chkMD5Inkl.Checked = True
                    Aufruf(frm, "butAutomatischeAktivierung_Click", frm, EventArgs.Empty)
                    Assert.Empty(antwort.Meldungen)
                End Using
            End Sub)
        ' Byte equality with the server's E1.pdf shows the damaged document was fetched again.
        Assert.Equal(File.ReadAllBytes(Path.Combine(strServer, "E1.pdf")), File.ReadAllBytes(Path.Combine(strOffline, "E1.pdf")))
    End Sub

End Class

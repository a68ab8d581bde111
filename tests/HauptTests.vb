Imports System.Reflection
Imports System.Windows.Forms
Imports SeltaTia

''' <summary>
''' The main window, started as the program starts it: Settings.xml names a data folder
''' made by the test, frmHaupt is shown and its start timer loads the data.
''' </summary>
Public Class HauptTests
    Implements IDisposable

    ''' <summary>
    ''' The program's own settings file under CommonApplicationData; each test overwrites it, so the
    ''' constructor backs it up and Dispose puts it back.
    ''' </summary>
    Private ReadOnly strSettings As String = Path.Combine(New SettingsManager().GetSpecialFolder("CommonApplicationData"), "SeltaTia", "Settings.xml")
    Private ReadOnly strSettingsAlt As String = strSettings & ".test"
    Private ReadOnly strPfad As String
    ''' <summary>
    ''' Answers the message boxes of each test with OK; InfoUndHilfe expects the frmInfo dialog
    ''' among its Meldungen, so that type is passed as well. Dispose releases it, so a test that
    ''' swaps it must dispose the old one first.
    ''' </summary>
    Private antwort As New MsgBoxAntwort(DialogResult.OK, {GetType(frmInfo)})
    ''' <summary>
    ''' Only Starten assigns this, so Dispose checks for Nothing and for a form already closed, for
    ''' example by Ctrl+Q.
    ''' </summary>
    Private frm As frmHaupt

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own data folder and a
    ''' fresh settings file, and Dispose runs after it.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Path.GetDirectoryName(strSettings))
        ' The backup is kept only if a settings file already existed; Dispose uses its presence to
        ' choose between restoring and deleting.
        If File.Exists(strSettings) Then File.Copy(strSettings, strSettingsAlt, True)
        strPfad = TestData.MakeDataFolder()
        Dim aktSettings As New Settings
        ' LastDB and LocalDB both point to the same new folder, which is why the start test finds
        ' strSYSDBPfad equal to it and a client path.
        aktSettings.DBParameter.LastDB = strPfad
        aktSettings.DBParameter.LocalDB = strPfad
        ' The third field is read as the top and the fourth as the left edge: "0|0|10|20|…" puts
        ' the window at Point(20, 10), as the start test checks.
        aktSettings.ALLGEMEIN.Start = "0|0|10|20|900|700"
        Dim settingsManager As New SettingsManager
        settingsManager.Save(aktSettings, strSettings)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If frm IsNot Nothing AndAlso Not frm.IsDisposed Then frm.Dispose()
        antwort.Dispose()
        ' With a backup, it is copied back and then removed; without one, the settings file
        ' written by the constructor is deleted.
        If File.Exists(strSettingsAlt) Then File.Copy(strSettingsAlt, strSettings, True) : File.Delete(strSettingsAlt) Else File.Delete(strSettings)
    End Sub

    ''' <summary>Shows frmHaupt and lets its start timer run until the start is done.</summary>
    Private Sub Starten()
        ' modGlobals is shared by all tests in the process; without this reset, a flag left True
        ' by an earlier test would end the wait before the start timer runs.
        modGlobals.bolSYSStartReady = False
        modGlobals.bolSYSClosing = False
        frm = New frmHaupt
        frm.Show()
        ' Waits until the start timer reports that the start is finished, so the assertions see
        ' the loaded data.
        Warten(Function() modGlobals.bolSYSStartReady)
    End Sub

    ''' <summary>What the licence check would have set for a valid licence of the test data.</summary>
    Private Sub HinterDerLizenzpruefung()
        ' The start's own licence check rejects the test data and leaves the trees empty, so the
        ' tree and list tests set these globals before filling anything. The cut-off date lies one
        ' year ahead.
        modGlobals.strSYSIDProduktgruppe = TestData.IDProduktgruppe
        modGlobals.intSYSIDINTProduktgruppe = TestData.IDINTProduktgruppe
        modGlobals.strSYSIDLizenzen = "L-1"
        modGlobals.datPUBLizenzStichtag = Date.Today.AddYears(1)
    End Sub

    ''' <summary>Clicks a ribbon tool the way the toolbar does: ToolClick with the tool.</summary>
    Private Sub Werkzeug(strKey As String)
        Dim manager = frm.MainUltraToolbarsManager
        ' The event arguments have no public constructor, so reflection builds them around the
        ' tool that has the given key.
        Dim args = Activator.CreateInstance(GetType(Infragistics.Win.UltraWinToolbars.ToolClickEventArgs), BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {manager.Tools(strKey)}, Nothing)
        ' Calls the form's private ToolClick handler directly, so renaming the handler breaks
        ' these tests only at run time.
        frm.GetType().GetMethod("MainUltraToolbarsManager_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {manager, args})
    End Sub

    Private Function Baum(strName As String) As TreeView
        ' Reads the tree by property name, public or not; a wrong name makes GetProperty return
        ' Nothing and the call fail.
        Return CType(frm.GetType().GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(frm), TreeView)
    End Function

    Private Function Knotentexte(strName As String) As String
        Return Knotentexte(Baum(strName))
    End Function

    ''' <summary>
    ''' Walks the tree depth first and emits each node's text before its children. A parent
    ''' "Straßenbau" whose first child is "Asphalt" therefore gives "Straßenbau|Asphalt", the text
    ''' the contents test looks for.
    ''' </summary>
    Private Shared Function Knotentexte(baum As TreeView) As String
        Dim texte As New List(Of String)
        ' The lambda calls itself through the captured variable sammeln, which is already assigned
        ' by the time the first call runs.
        Dim sammeln As Action(Of TreeNodeCollection) = Sub(knoten)
                                                           For Each k As TreeNode In knoten
                                                               texte.Add(k.Text)
                                                               sammeln(k.Nodes)
                                                           Next
                                                       End Sub
        sammeln(baum.Nodes)
        Return String.Join("|", texte)
    End Function

    Private Function Treffer() As Integer
        ' Counts the rows of the result list that the search and list fill methods write into the
        ' shared dataset.
        Return dsArtikelListe.Tables("dtArtikelListe").Rows.Count
    End Function

    <Fact>
    Public Sub StartLaedtDieDatenUndDieLizenzpruefungLehntAb()
        ' no message box of the start opens below an always-on-top splash
        Dim unterSplash As New List(Of Boolean)
        ' Runs for each message box: it records True when the splash is top-most and the box is
        ' not, meaning the box would be hidden behind it.
        antwort.Beim = Sub(box) unterSplash.Add(CType(frm.GetType().GetField("aktFRMSplash", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), Form).TopMost AndAlso Not box.TopMost)
        Starten()
        ' Exactly two boxes open during the start, and neither sits below the splash.
        Assert.Equal({False, False}, unterSplash.ToArray())
        Assert.Equal(strPfad, modGlobals.strSYSDBPfad)
        Assert.True(modGlobals.aktSYSDatenpfad.bolClientPfad)
        Assert.Equal(1, modGlobals.dtLizenzen.Rows.Count)
        Assert.Equal(3, modGlobals.dtArtikel.Rows.Count)
        Assert.Contains("Die aktuelle Abo-Lizenz ist ungültig!", antwort.Meldungen)
        Assert.Equal("", modGlobals.strSYSKunde)
        ' The rejected licence leaves the contents tree empty.
        Assert.Equal(0, Baum("tvInhalt").Nodes.Count)
        Assert.Equal(New Drawing.Point(20, 10), frm.Location)
    End Sub

    <Fact>
    Public Sub OhneLizenzzeileFragtDerStartNachEinerLizenz()
        ' Without any licence row, the start asks whether licences should be entered; the new
        ' answerer declines with No.
        TestData.Exec(strPfad, "MISALOR2", "DELETE FROM staLizenzen")
        antwort.Dispose()
        antwort = New MsgBoxAntwort(DialogResult.No)
        Starten()
        Assert.Contains("Es sind noch keine Lizenzen eingetragen, wollen Sie dies tun?", antwort.Meldungen)
    End Sub

    <Fact>
    Public Sub DatenImBereitstellungsordnerWerdenBeimStartEingelesen()
        ' Builds extract files from the three databases under temporary names: "MISALOR2" becomes
        ' "TEMPFGSV2.fgd", and "FGSVIG" becomes "TEMPFGSVIG.fgd".
        For Each strName As String In {"MISALOR2", "FGSVIG", "FGSVIS"}
            Assert.True(modExtractDBFile.MakeExtractDB(strName, strPfad, "TEMP" & If(strName = "MISALOR2", "FGSV2", strName) & ".fgd"))
        Next
        ' The new article exists only in the extract, so finding it in MISALOR2 after the start
        ' shows that the start read the extract in. The extract file is gone afterwards.
        TestData.Exec(strPfad, "TEMPFGSV2", "INSERT INTO staArtikel (IDArtikel, Artikelnr, Abkuerzung, Bezeichnung, ArtikelDatei, Ausgabedatum) VALUES ('A-9', '900', 'NEU', 'Neue Richtlinie', 'A9.pdf', '2024-01-01 00:00:00')")
        Starten()
        Assert.Equal("Neue Richtlinie", TestData.Scalar(strPfad, "MISALOR2", "SELECT Bezeichnung FROM staArtikel WHERE IDArtikel = 'A-9'"))
        Assert.False(File.Exists(Path.Combine(strPfad, "TEMPFGSV2.fgd")))
        Assert.Equal(1, modGlobals.dtArtikel.Select("IDArtikel = 'A-9'").Length)
    End Sub

    <Fact>
    Public Sub InfoUndHilfe()
        Starten()
        Werkzeug("mnuHelpInfo")
        Assert.Contains("frmInfo", antwort.Meldungen)
        Werkzeug("mnuHilfeHilfe")
        ' The help PDF opens asynchronously; the flag is cleared when the opening is finished.
        Warten(Function() Not modGlobals.bolAktPDFGetOpen)
        Assert.Equal("Hilfe", frm.MdiChildren.OfType(Of frmPDF)().Single().Text)
    End Sub

    <Fact>
    Public Sub LizenzwerkzeugeImBandOeffnenIhreFormulare()
        Starten()
        Dim gruppe = frm.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzLizenz")
        ' The order of the keys is checked, not just which tools are present.
        Assert.Equal({"mnuDatenDatenpfade", "mnuDatenLizenzenHinzu", "mnuDatenLizenzenLoeschen", "mnuDatenLizenzenReaktivieren"}, gruppe.Tools.Select(Function(t) t.Key).ToArray())
        Assert.True(frm.MainUltraToolbarsManager.Tools("mnuDatenLizenzenLoeschen").SharedProps.Visible)
        ' This second answerer handles the three dialogs and records them in the order they open.
        ' Afterwards the data path is still the same.
        Using dialoge As New MsgBoxAntwort(DialogResult.OK, {GetType(frmLizenzAssistent), GetType(frmLizenzAssistentLoeschen), GetType(frmDBEingabe)})
            Werkzeug("mnuDatenLizenzenHinzu")
            Werkzeug("mnuDatenLizenzenLoeschen")
            Werkzeug("mnuDatenLizenzenReaktivieren")
            Assert.Equal({"frmLizenzAssistent", "frmLizenzAssistentLoeschen", "frmDBEingabe"}, dialoge.Meldungen.ToArray())
        End Using
        Assert.Equal(strPfad, modGlobals.strSYSDBPfad)
    End Sub

    ''' <summary>
    ''' The shortcuts of tools that sit only on the hidden toolbars, pressed as the form gets a key
    ''' (Mono hands it to ProcessCmdKey): Ctrl+O opens frmOeffnen, Ctrl+Q ends the program.
    ''' </summary>
    <Fact>
    Public Sub TastenkuerzelOeffnenUndBeenden()
        Starten()
        ' Builds a key-down message, 0x100 being WM_KEYDOWN, and calls ProcessCmdKey. The key code
        ' without modifiers goes into wParam, and the full key data goes in as keyData; for
        ' Ctrl+O, wParam carries O. The result is True when the form handled the key.
        Dim taste = Function(k As Keys) GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Message.Create(frm.Handle, &H100, New IntPtr(k And Keys.KeyCode), IntPtr.Zero), k})
        Using dialoge As New MsgBoxAntwort(DialogResult.OK, {GetType(frmOeffnen)})
            Assert.True(taste(Keys.Control Or Keys.O))
            Assert.Equal({"frmOeffnen"}, dialoge.Meldungen.ToArray())
        End Using
        ' Ctrl+Q closes the program, and the form is then disposed.
        taste(Keys.Control Or Keys.Q)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub FensterpositionWirdBeimSchliessenGespeichert()
        Starten()
        frm.Location = New Drawing.Point(33, 44)
        frm.Close()
        ' Location (33, 44) is saved as "0|0|44|33|": the top comes before the left edge, matching
        ' the order read at start.
        Assert.StartsWith("0|0|44|33|", New SettingsManager().Load(strSettings).ALLGEMEIN.Start)
    End Sub

    <Fact>
    Public Sub SucheNachTitelZeigtDieListeUndLeerenLeertSie()
        Starten()
        frm.txtBezeichnung.Text = "Asphalt"
        frm.butSuchen.PerformClick()
        Assert.Equal(1, Treffer())
        Assert.Equal("A-1", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
        frm.butLeeren.PerformClick()
        Assert.Equal("", frm.txtBezeichnung.Text)
    End Sub

    <Fact>
    Public Sub SucheNachNummerAbkuerzungUndSchlagwort()
        Starten()
        frm.txtMISALORNummer.Text = "200"
        frm.butSuchen.PerformClick()
        Assert.Equal("A-2", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
        frm.txtMISALORNummer.Text = ""
        frm.txtAbkuerzung.Text = "TL"
        frm.butSuchen.PerformClick()
        Assert.Equal("A-2", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
        frm.txtAbkuerzung.Text = ""
        frm.txtSuchbegriffe.Text = "Walzasphalt"
        frm.butSuchen.PerformClick()
        Assert.Equal("A-1", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
    End Sub

    <Fact>
    Public Sub ZurueckgezogeneNurMitUngueltigOderAlle()
        Starten()
        frm.txtBezeichnung.Text = "Vertragsbedingungen"
        frm.butSuchen.PerformClick()
        Assert.Equal(1, Treffer())
        ' Without the archive option, only one article matches "Vertragsbedingungen"; "ungueltig"
        ' gives A-3 and "alle" gives both.
        frm.optArchiv.Value = "ungueltig"
        frm.butSuchen.PerformClick()
        Assert.Equal("A-3", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
        frm.optArchiv.Value = "alle"
        frm.butSuchen.PerformClick()
        Assert.Equal(2, Treffer())
    End Sub

    <Fact>
    Public Sub VolltextsucheFindetDenInhalt()
        Starten()
        frm.txtVolltextSuchen.Text = "verdichtet"
        frm.butSuchen.PerformClick()
        Assert.Equal(1, Treffer())
        Assert.Equal("A-1", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
    End Sub

    <Fact>
    Public Sub VolltextErgebnisseiteMitSnippets()
        Starten()
        frm.chkSearchSnippet.Checked = True
        frm.txtVolltextSuchen.Text = "verdichtet"
        frm.butSuchen.PerformClick()
        ' The result page opened by the first snippet search is reused by the later searches, so
        ' the same form is checked each time.
        Dim frmSuche = frm.MdiChildren.OfType(Of frmInhalt)().FirstOrDefault()
        Assert.NotNull(frmSuche)
        ' the search text is counted as plain text, a parenthesis included
        TestData.Exec(strPfad, "FGSVIG", "UPDATE staArtikelInhalt SET Inhalt = 'Splitt und Kies (Körnung 2/32)' WHERE IDArtikel = 'A-2'")
        frm.chkSearchHaeufigkeit.Checked = True
        frm.txtVolltextSuchen.Text = "Kies (Körnung"
        frm.butSuchen.PerformClick()
        Assert.Contains("Kies (Körnung 2/32)", frmSuche.webSuchergebnis.Text)
        ' "*" is a wildcard in the content, the count, the snippet and the titles
        frm.txtVolltextSuchen.Text = "Körn*"
        frm.butSuchen.PerformClick()
        Assert.Contains("Kies (Körnung 2/32)", frmSuche.webSuchergebnis.Text)
        frm.txtVolltextSuchen.Text = "Gestein*"
        frm.butSuchen.PerformClick()
        Assert.Contains("Lieferbedingungen Gesteinskörnungen", frmSuche.webSuchergebnis.Text)
        ' "*" alone leaves no search text for the snippet of a long content
        TestData.Exec(strPfad, "FGSVIG", "UPDATE staArtikelInhalt SET Inhalt = '" & String.Join(" ", Enumerable.Repeat("Walzasphalt wird verdichtet.", 8)) & "' WHERE IDArtikel = 'A-1'")
        frm.txtVolltextSuchen.Text = "*"
        frm.butSuchen.PerformClick()
        Assert.Contains("Walzasphalt wird verdichtet.", frmSuche.webSuchergebnis.Text)
    End Sub

    <Fact>
    Public Sub InhaltsverzeichnisZeigtGruppenUndArtikel()
        Starten()
        HinterDerLizenzpruefung()
        ' Filling directly avoids the start's rejected licence check.
        frm.TreeFill()
        Assert.Contains("Straßenbau|Asphalt", Knotentexte("tvInhalt"))
        frm.ListFillArtikel("Artikelgruppe", "G-2")
        Assert.Equal(2, Treffer())
    End Sub

    <Fact>
    Public Sub DoppelklickAufArtikelPrueftDieArtikellizenz()
        Starten()
        HinterDerLizenzpruefung()
        ' The argument holds the article ID and the file, joined by "|". Without a licence for
        ' that article, the no-licence box appears and no PDF window opens.
        modPDFForm.OpenPDF("A-1|A1.pdf", "ZTV Asphalt", frm, False)
        Assert.Contains("frmMSGBoxNoLizenz", antwort.Meldungen)
        Assert.Empty(frm.MdiChildren.OfType(Of frmPDF)())
    End Sub

    <Fact>
    Public Sub SchlagwortbaumUndSuche()
        Starten()
        HinterDerLizenzpruefung()
        frm.TreeFillSuchbegriffe()
        Assert.Contains("Walzasphalt", Knotentexte("tvSuchbegriffe"))
        frm.ListFillArtikel("Suchbegriff", "S-1")
        Assert.Equal("A-1", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
    End Sub

    <Fact>
    Public Sub ArchivZeigtZurueckgezogene()
        Starten()
        HinterDerLizenzpruefung()
        frm.TreeFillArchiv()
        frm.ListFillArtikel("ArtikelgruppeArchiv", "G-2")
        Assert.Equal("A-3", dsArtikelListe.Tables("dtArtikelListe").Rows(0)("IDArtikel"))
    End Sub

    <Fact>
    Public Sub FavoritenUndChronik()
        Starten()
        HinterDerLizenzpruefung()
        modDataBinary.FavoritenDokumentSchreiben("A-2")
        frm.TreeFillFavoriten()
        Assert.Contains("TL Gestein", Knotentexte("tvFavoriten"))
        ' The favourite is removed again after the check.
        modDataBinary.FavoritenDokumentDelete("A-2")
        modVerlauf.VerlaufDokumentSchreiben("A-1", "A1.pdf")
        frm.TreeFillVerlauf()
        Assert.Contains("ZTV Asphalt", Knotentexte("tvVerlauf"))
    End Sub

    <Fact>
    Public Sub StartseiteUndFensterbefehle()
        Starten()
        Werkzeug("mnuMISALORNews")
        Assert.NotEmpty(frm.MdiChildren.OfType(Of frmStart)())
        Werkzeug("mnuFensterAlle")
        ' Lets the pending close messages run before the child windows are counted.
        Application.DoEvents()
        Assert.Empty(frm.MdiChildren)
    End Sub
End Class

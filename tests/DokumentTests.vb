Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports SeltaTia
Imports SeltaTia.modGlobals

''' <summary>
''' The document window frmPDF and the dialogs around it. The program starts on a data
''' folder the test made (its licence messages answered); each test begins behind the article
''' licence check: the product group rows as a passed check leaves them, then ShowPDF as OpenPDF
''' calls it.
''' </summary>
Public Class DokumentTests
    Implements IDisposable

    ''' <summary>
    ''' Path of the settings file the program reads at start. The constructor keeps a copy of it,
    ''' overwrites it, and Dispose writes the copy back.
    ''' </summary>
    Private ReadOnly strSettings As String = Path.Combine(New SettingsManager().GetSpecialFolder("CommonApplicationData"), "SeltaTia", "Settings.xml")
    ''' <summary>
    ''' Data folder made by TestData for this instance. xUnit builds a new class instance for each
    ''' test, so each test starts the program on a folder of its own.
    ''' </summary>
    Private ReadOnly strPfad As String
    ''' <summary>
    ''' The original bytes of each settings file, keyed by path. The value is Nothing where the file
    ''' did not exist, which tells Dispose to delete the file instead of rewriting it.
    ''' </summary>
    Private ReadOnly dateien As New Dictionary(Of String, Byte())

    ''' <summary>
    ''' Startup order matters: the data is seeded, the settings are saved, then the main window is
    ''' started on them. Only after that are the product group flags set, because dtProduktgruppen
    ''' is filled during startup.
    ''' </summary>
    Public Sub New()
        strPfad = TestData.MakeDataFolder()
        ' Adds a link row from L-2 to article A-2. A PDF link with the target "LNK|L-2" is
        ' expected to open article A-2.
        TestData.Exec(strPfad, "MISALOR2", "INSERT INTO vgArtikelLink (IDLink, Link, IDArtikel) VALUES ('LK-1', 'L-2', 'A-2')")
        ' the settings files the tests write are given back afterwards
        For Each strDatei In {strSettings, Path.Combine(Path.GetDirectoryName(strSettings), "DocSettings.xml")}
            ' The snapshot is taken before anything is written, so Dispose restores the state from
            ' before the test.
            If File.Exists(strDatei) Then dateien(strDatei) = File.ReadAllBytes(strDatei) Else dateien(strDatei) = Nothing
        Next
        ' Save needs the folder to exist. On a fresh machine the SeltaTia folder under common
        ' application data may be missing.
        Directory.CreateDirectory(Path.GetDirectoryName(strSettings))
        Dim aktSettings As New Settings
        ' LastDB and LocalDB both point at the test folder, so the program opens the test data and
        ' not a real installation.
        aktSettings.DBParameter.LastDB = strPfad
        aktSettings.DBParameter.LocalDB = strPfad
        aktSettings.ALLGEMEIN.Start = "0|0|10|20|1200|900"
        Call New SettingsManager().Save(aktSettings, strSettings)
        ' Both flags are shared and may still be set by the previous test. Warten is given a
        ' condition on bolSYSStartReady, so the flag has to start out False.
        bolSYSStartReady = False
        bolSYSClosing = False
        ' Message boxes shown while the main window starts are answered inside this Using. Boxes
        ' after it are not.
        Using New MsgBoxAntwort()
            Call New frmHaupt().Show()
            Warten(Function() bolSYSStartReady)
        End Using
        ' Drucken and PDFTextKopieren are set along with Gueltig. DruckenOhneDrucker and
        ' TextKopieren then expect the print and text-selection tools to be visible.
        For Each r As DataRow In dtProduktgruppen.Rows
            r("Gueltig") = True : r("Drucken") = True : r("PDFTextKopieren") = True
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' MDI children are closed before their parent is disposed, so each document window closes
        ' on its own.
        For Each f In aktfrmHaupt.MdiChildren
            f.Close()
        Next
        aktfrmHaupt.Dispose()
        ' Lets queued messages run, such as work posted with BeginInvoke, before the next test
        ' starts the program again.
        Application.DoEvents()
        For Each d In dateien
            ' A path whose value is Nothing had no file before the test, so the file the test
            ' wrote is removed.
            If d.Value Is Nothing Then File.Delete(d.Key) Else File.WriteAllBytes(d.Key, d.Value)
        Next
    End Sub

    ''' <summary>Opens a document as OpenPDF does once the licence check passed.</summary>
    Private Function Oeffnen(strDatei As String, strIDArtikel As String, Optional strSuchen As String = "") As frmPDF
        ' The title string passed here is what DokumentOeffnenZeigtSeitenUndTitel expects as the
        ' window caption. The closing False is passed as OpenPDF passes it once the licence check
        ' has passed.
        modPDFForm.ShowPDF(strPfad, strDatei, strIDArtikel, strSuchen, "100 ZTV Asphalt", aktfrmHaupt, False)
        ' Opening counts as finished once bolAktPDFGetOpen is clear again.
        Warten(Function() Not bolAktPDFGetOpen)
        ' The newest frmPDF is the one just opened. Last throws if no document window opened.
        Return aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Last()
    End Function

    Private Shared Function Teil(Of T As Control)(frm As Form, strName As String) As T
        ' Find searches all nested controls. Indexing with 0 throws if no control has that name,
        ' and CType throws if the control is of another type.
        Return CType(frm.Controls.Find(strName, True)(0), T)
    End Function

    Private Shared Sub Rufe(frm As Object, strName As String, ParamArray args As Object())
        ' Calls an event handler or other method by name, private ones included, as the form
        ' itself would. GetMethod returns Nothing for an unknown name, and Invoke then fails on
        ' it.
        frm.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(frm, args)
    End Sub

    ''' <summary>
    ''' Does what the user does in the next modal window of the given kind: a timer of the window's
    ''' modal loop finds it and hands it on.
    ''' </summary>
    Private Shared Sub Im(strArt As String, aktion As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread, including inside the message loop of
        ' ShowDialog. That lets the action reach a modal window while the code that opened it is
        ' still blocked. For that reason Im must be called before the click that opens the window.
        Dim tim As New Timer With {.Interval = 100}
        AddHandler tim.Tick, Sub()
                                 ' Windows are matched by short type name and visibility. The
                                 ' first visible window of that kind is used.
                                 Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = strArt)
                                 If f Is Nothing Then Return
                                 ' The timer is stopped before the action runs. The action may
                                 ' pump messages, for example when a click closes the dialog, and
                                 ' a running timer would then hand the same window over again.
                                 tim.Stop()
                                 tim.Dispose()
                                 aktion(f)
                             End Sub
        tim.Start()
    End Sub

    ''' <summary>Clicks a tool of the window's ribbon, as a click on its menu entry does.</summary>
    Private Shared Sub Werkzeug(frm As frmPDF, strKey As String)
        ' Ribbon tools are reached through the plain menu items that carry the same caption. The
        ' first ToolStripMenuItem with that caption anywhere in the form is clicked, and First
        ' throws if none matches.
        Dim strCaption = frm.MainUltraToolbarsManager.Tools(strKey).SharedProps.Caption
        Eintraege(frm.Controls).First(Function(i) i.Text = strCaption AndAlso TypeOf i Is ToolStripMenuItem).PerformClick()
        ' Lets work posted by the click finish before the caller asserts on it.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Depth-first walk over the control tree. The items of each ToolStrip, with all of their
    ''' sub-items, are yielded before the strip's own child controls are visited.
    ''' </summary>
    Private Shared Iterator Function Eintraege(ctls As Control.ControlCollection) As IEnumerable(Of ToolStripItem)
        For Each c As Control In ctls
            If TypeOf c Is ToolStrip Then
                For Each i In Unter(CType(c, ToolStrip).Items)
                    Yield i
                Next
            End If
            For Each i In Eintraege(c.Controls)
                Yield i
            Next
        Next
    End Function

    ''' <summary>
    ''' Pre-order: each item comes before the items of its drop-down, at every depth.
    ''' </summary>
    Private Shared Iterator Function Unter(items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        For Each i As ToolStripItem In items
            Yield i
            If TypeOf i Is ToolStripDropDownItem Then
                For Each u In Unter(CType(i, ToolStripDropDownItem).DropDownItems)
                    Yield u
                Next
            End If
        Next
    End Function

    Private Shared Function Seite(frm As frmPDF) As String
        ' The page field reads "n von m", for example "2 von 2" on the last page of a two-page
        ' file.
        Return Teil(Of Control)(frm, "txtSeitenanzahl").Text
    End Function

    Private Shared Function Ansicht(frm As frmPDF) As O2S.Components.PDFView4NET.PDFPageView
        Return Teil(Of O2S.Components.PDFView4NET.PDFPageView)(frm, "pdfPageView")
    End Function

    Private Shared Function Zustand(frm As frmPDF, strKey As String) As Boolean
        ' The cast throws unless the tool is a state button, so only toggle tools can be checked
        ' this way.
        Return CType(frm.MainUltraToolbarsManager.Tools(strKey), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
    End Function

    Private Shared Sub Eingabe(frm As frmPDF, strFeld As String, strText As String)
        ' WithEvents fields compile to properties in Visual Basic, so the text box is fetched
        ' through a property of the same name.
        Dim txt = CType(frm.GetType().GetProperty(strFeld, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(frm), TextBox)
        txt.Text = strText
        ' Character 13 is Enter. The field's KeyPress handler is called directly with the form as
        ' owner, as if the user had pressed Enter.
        Rufe(frm, strFeld & "_KeyPress", txt, New KeyPressEventArgs(ChrW(13)))
    End Sub

    <Fact>
    Public Sub DokumentOeffnenZeigtSeitenUndTitel()
        ' A1.pdf has two pages. The window also shows the title handed to ShowPDF, and the main
        ' window is enabled again once opening has finished.
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Assert.Equal("100 ZTV Asphalt", frm.Text)
        Assert.Equal("1 von 2", Teil(Of Control)(frm, "txtSeitenanzahl").Text)
        Assert.Equal("ZTV Asphalt", frm.txtTitel.Text)
        Assert.True(aktfrmHaupt.Enabled)
    End Sub

    ''' <summary>
    ''' A .fgp file is decrypted to a string that keeps every byte of a binary PDF (under Mono the
    ''' default encoding, UTF-8, lost them and the stamping of the document failed).
    ''' </summary>
    <Fact>
    Public Sub FgpEntschluesseltBinaerePdf()
        ' An ASCII header followed by a run of bytes, several of them outside the ASCII range. Any
        ' decode that is not one character per byte would change the length.
        Dim bytPdf = System.Text.Encoding.ASCII.GetBytes("%PDF-1.4" & vbLf).Concat({&H25, &HE2, &HE3, &HCF, &HD3, &HA, &H80, &H81, &H9D, &HFF}.Select(Function(b) CByte(b))).ToArray()
        Dim strDatei = Path.Combine(strPfad, "B.fgp")
        ' The file is encrypted with ECB mode, ISO 10126 padding and a 16-byte key, so that
        ' DoDecryptToString, as the test expects, can read it back.
        Using aes As New System.Security.Cryptography.RijndaelManaged With {.Mode = System.Security.Cryptography.CipherMode.ECB, .Padding = System.Security.Cryptography.PaddingMode.ISO10126}
            ' The key is the first 16 bytes of the SHA-256 hash of the UTF-8 passphrase, which
            ' gives a 128-bit key.
            Dim schluessel = System.Security.Cryptography.SHA256.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes("<file-passphrase>")).Take(16).ToArray()
            ' ECB uses no IV, so the 16-byte array only fills the argument.
            File.WriteAllBytes(strDatei, aes.CreateEncryptor(schluessel, New Byte(15) {}).TransformFinalBlock(bytPdf, 0, bytPdf.Length))
        End Using
        Dim strInhalt As String = Nothing
        Assert.True(modEncryptDecryptNew.DoDecryptToString(strDatei, strInhalt))
        ' One character per byte: the nine-character header plus the ten following bytes gives 19
        ' characters.
        Assert.Equal(bytPdf.Length, strInhalt.Length)
        Assert.StartsWith("%PDF-1.4" & vbLf & "%âãÏÓ", strInhalt)
    End Sub

    <Fact>
    Public Sub SeitenBlaettern()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Teil(Of Button)(frm, "butNavNext").PerformClick()
        Assert.Equal("2 von 2", Seite(frm))
        ' The form's KeyDown handler is called directly. PageUp goes back one page, from 2 to 1.
        Rufe(frm, "frmPDF_KeyDown", frm, New KeyEventArgs(Keys.PageUp))
        Assert.Equal("1 von 2", Seite(frm))
        Teil(Of Button)(frm, "butNavLast").PerformClick()
        Assert.Equal("2 von 2", Seite(frm))
        ' The typed page number followed by Enter jumps to that page.
        Eingabe(frm, "txtSeitenanzahl", "1")
        Assert.Equal("1 von 2", Seite(frm))
        ' a page past the end gives the current page back
        Eingabe(frm, "txtSeitenanzahl", "7")
        Assert.Equal("1 von 2", Seite(frm))
    End Sub

    <Fact>
    Public Sub AmEndeDasNaechsteDokument()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Teil(Of Button)(frm, "butNavLast").PerformClick()
        ' The question is answered with Yes, and its text is recorded in Meldungen.
        Using frage As New MsgBoxAntwort(DialogResult.Yes)
            Teil(Of Button)(frm, "butNavNext").PerformClick()
            ' Next on the last page starts opening the following document. The test waits until
            ' that is done.
            Warten(Function() Not bolAktPDFGetOpen)
            Assert.Contains("nachfolgende Dokument", frage.Meldungen.Single())
        End Using
        ' The following document is the newest MDI child, and it has one page.
        Dim neu = aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Last()
        Assert.Equal("A-2", neu.strIDArtikel)
        Assert.Equal("1 von 1", Seite(neu))
    End Sub

    <Fact>
    Public Sub Zoomen()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Dim pv = Ansicht(frm)
        ' Original size sets 100 %. The plus button then gives 125, and two minus clicks go 125 to
        ' 100 to 75, a step of 25 each way.
        Werkzeug(frm, "mnuAnzeigeOriginalgroesze")
        Assert.Equal("100 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        Teil(Of Button)(frm, "butZoomPlus").PerformClick()
        Assert.Equal(125.0, pv.Zoom)
        Teil(Of Button)(frm, "butZoomMinus").PerformClick()
        Teil(Of Button)(frm, "butZoomMinus").PerformClick()
        Assert.Equal("75 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        Eingabe(frm, "txtZoomProzent", "150")
        Assert.Equal(150.0, pv.Zoom)
        ' Zero is refused, and the field keeps the last valid zoom.
        Eingabe(frm, "txtZoomProzent", "0")
        Assert.Equal("150 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        ' a number too large for a Long is refused in the same way
        Eingabe(frm, "txtZoomProzent", "99999999999999999999")
        Assert.Equal("150 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        ' the page fits the view's width, then its height (points to pixels: 96 / 72)
        Werkzeug(frm, "mnuAnzeigeFensterbreite")
        ' Zoom / 75 is the pixels per point, zoom percent times 96/72 divided by 100. At 100 % a
        ' 612 pt page is 816 px wide. The check allows up to 60 px of margin inside the view's
        ' client width.
        Assert.InRange(612 * pv.Zoom / 75, pv.ClientSize.Width - 60, pv.ClientSize.Width)
        Werkzeug(frm, "mnuAnzeigeFenstergroesze")
        ' The same check for the 792 pt page height, with 30 px of slack.
        Assert.InRange(792 * pv.Zoom / 75, pv.ClientSize.Height - 30, pv.ClientSize.Height)
        Werkzeug(frm, "mnuAnzeigeZoomBereichVergroeszern")
        Assert.Equal(O2S.Components.PDFView4NET.UserInteractiveWorkMode.ZoomMarquee, pv.WorkMode)
        Werkzeug(frm, "mnuAnzeigeOriginalgroesze")
        ' The marquee drag from (60, 50) to (200, 80) covers a rectangle of 140 by 30 points.
        ' Enlarging it into the view takes the zoom well past 200 %.
        Maus(frm, New PointF(60, 50), New PointF(200, 80))
        Assert.True(pv.Zoom > 200)
        ' A second click on the same tool switches the marquee mode off.
        Werkzeug(frm, "mnuAnzeigeZoomBereichVergroeszern")
        Assert.Equal(O2S.Components.PDFView4NET.UserInteractiveWorkMode.None, pv.WorkMode)
    End Sub

    ''' <summary>
    ''' An entry above the top zoom is capped to 6400 % and the page is drawn there (libgdiplus
    ''' failed on text scaled that far, and the program ended).
    ''' </summary>
    <Fact>
    Public Sub HoechsterZoomZeigtSeite()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Dim pv = Ansicht(frm)
        ' 9000 is above the top zoom, so the field shows the capped value.
        Eingabe(frm, "txtZoomProzent", "9000")
        Assert.Equal("6400 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        ' the view is scrolled into the page's first word, "Einleitung" (18 pt at 72 pt from the left)
        pv.AutoScrollPosition = New Point(6000, 5000)
        ' WinForms reports AutoScrollPosition as negative offsets. Getting back exactly -6000 and
        ' -5000 shows the scroll area really reaches that far at 6400 %.
        Assert.Equal(New Point(-6000, -5000), pv.AutoScrollPosition)
        Using bmp As New Bitmap(pv.Width, pv.Height)
            pv.DrawToBitmap(bmp, pv.ClientRectangle)
            ' Any dark pixel in the middle row means glyphs were drawn at this zoom.
            Assert.True(Enumerable.Range(0, bmp.Width).Any(Function(x) bmp.GetPixel(x, bmp.Height \ 2).R < 100))
        End Using
    End Sub

    <Fact>
    Public Sub SeitenlayoutUndDrehen()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Dim pv = Ansicht(frm)
        Assert.Equal(O2S.Components.PDFView4NET.PDFPageDisplayLayout.OneColumn, pv.PageDisplayLayout)
        Werkzeug(frm, "mnuAnzeigeDisplayTwoColumns")
        Assert.Equal(O2S.Components.PDFView4NET.PDFPageDisplayLayout.TwoColumnLeft, pv.PageDisplayLayout)
        ' The layout tools act as a group: choosing two columns unchecks one column.
        Assert.False(Zustand(frm, "mnuAnzeigeDisplayOneColumn"))
        Werkzeug(frm, "mnuAnzeigeDisplaySinglePage")
        Assert.Equal(O2S.Components.PDFView4NET.PDFPageDisplayLayout.SinglePage, pv.PageDisplayLayout)
        Werkzeug(frm, "mnuAnzeigeRotateRight")
        Assert.Equal(90, pv.Document.Pages(0).Rotation)
        Werkzeug(frm, "mnuAnzeigeRotateLeft")
        Werkzeug(frm, "mnuAnzeigeRotateLeft")
        ' Rotation wraps: from 90, one left turn gives 0, and the next gives 270, not -90.
        Assert.Equal(270, pv.Document.Pages(0).Rotation)
    End Sub

    <Fact>
    Public Sub SucheImDokument()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Eingabe(frm, "txtSearch", "Walzasphalt")
        ' A1.pdf holds the word only on page 2, so there is one hit node.
        Assert.Equal(1, frm.tvVolltext.Nodes.Cast(Of Object).Count())
        Assert.Equal("Seite 2 - Walzasphalt", frm.tvVolltext.Nodes(0).Text)
        frm.tvVolltext.ActiveNode = frm.tvVolltext.Nodes(0)
        ' A double-click on the active hit node jumps to its page.
        Rufe(frm, "tvVolltext_DoubleClick", frm.tvVolltext, EventArgs.Empty)
        Assert.Equal("2 von 2", Seite(frm))
        ' The clear button of txtSuchen empties both the hit list and the search text.
        Rufe(frm, "txtSuchen_EditorButtonClick", frm.txtSuchen, New Infragistics.Win.UltraWinEditors.EditorButtonEventArgs(frm.txtSuchen.ButtonsRight(0)))
        Assert.Equal(0, frm.tvVolltext.Nodes.Cast(Of Object).Count())
        Assert.Equal("", frm.txtSearch.Text)
        Using antwort As New MsgBoxAntwort()
            Eingabe(frm, "txtSearch", "Beton")
            ' A term with no hit shows this message and adds no nodes.
            Assert.Equal("Die Suche brachte kein Ergebnis!", antwort.Meldungen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub DokumentMitSuchbegriffGeoeffnet()
        ' A search term given to ShowPDF is put into the search box, and the search runs at once.
        Dim frm = Oeffnen("A1.pdf", "A-1", "Walzasphalt")
        Assert.Equal("Walzasphalt", frm.txtSearch.Text)
        Assert.Equal("Seite 2 - Walzasphalt", frm.tvVolltext.Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub FavoritHinzuUndWeg()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        ' Adding a favourite writes a row to the Favoriten table and to the saved settings string.
        ' The add tool is then swapped for the remove tool.
        Werkzeug(frm, "mnuAnzeigeZuFavorit")
        Assert.Equal(1, dsFavoriten.Tables("Favoriten").Select("ID='A-1'").Length)
        Assert.Contains("A-1", SeltaTia.My.MySettings.Default.dsFavoriten)
        Assert.True(frm.MainUltraToolbarsManager.Tools("mnuAnzeigeVonFavorit").SharedProps.Visible)
        Werkzeug(frm, "mnuAnzeigeVonFavorit")
        Assert.Equal(0, dsFavoriten.Tables("Favoriten").Select("ID='A-1'").Length)
        Assert.True(frm.MainUltraToolbarsManager.Tools("mnuAnzeigeZuFavorit").SharedProps.Visible)
    End Sub

    ''' <summary>Writes the comment of the current page in the comment dialog, as a user does.</summary>
    Private Shared Sub KommentarSchreiben(frm As frmPDF, strText As String)
        ' Set inside the dialog callback. It is already set when the click below returns, because
        ' the click blocks until the modal dialog closes.
        Dim bolLeerGesperrt As Boolean
        Im("frmKommentar", Sub(f)
                                Dim k = CType(f, frmKommentar)
                                ' The text is cleared first to see whether Schreiben is disabled
                                ' on an empty comment.
                                k.txtKommentar.Text = ""
                                bolLeerGesperrt = Not k.butSchreiben.Enabled
                                k.txtKommentar.Text = strText
                                k.butSchreiben.PerformClick()
                            End Sub)
        ' This click opens frmKommentar modally. The callback registered above fills in and saves
        ' the comment inside that modal loop.
        frm.butKommentarBearbeiten.PerformClick()
        ' an empty comment cannot be saved
        Assert.True(bolLeerGesperrt)
    End Sub

    <Fact>
    Public Sub KommentareSchreibenAendernLoeschen()
        ' Comments are kept per article in a file named after the article ID. The file is deleted
        ' first so rows from earlier runs cannot change the counts, and File.Delete does not throw
        ' when the file is missing.
        Dim strDatei = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SeltaTia", "A-1.xml")
        File.Delete(strDatei)
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Werkzeug(frm, "mnuAnzeigeKommentare")
        Assert.True(frm.panKommentar.Visible)
        ' The comment goes on page 2, and the saved row records that page number.
        Teil(Of Button)(frm, "butNavNext").PerformClick()
        KommentarSchreiben(frm, "Verdichtung prüfen")
        Assert.Equal("Verdichtung prüfen", frm.txtKommentar.Text)
        Dim ds As New DataSet
        ds.ReadXml(strDatei)
        Assert.Equal("2", ds.Tables("Kommentare").Rows(0)("Seite").ToString())
        KommentarSchreiben(frm, "Verdichtung geprüft")
        ' Writing again on the same page changes the comment in place. The date field then says it
        ' was changed.
        Assert.Contains("Geändert am", frm.txtKommentarDatum.Text)
        Teil(Of Button)(frm, "butNavFirst").PerformClick()
        ' Comments follow the page: page 1 has none, and page 2 shows its comment again.
        Assert.Equal("", frm.txtKommentar.Text)
        Teil(Of Button)(frm, "butNavNext").PerformClick()
        Assert.Equal("Verdichtung geprüft", frm.txtKommentar.Text)
        ' The delete question is answered with Yes, which removes the row from the file.
        Using frage As New MsgBoxAntwort(DialogResult.Yes)
            frm.butKommentarLoeschen.PerformClick()
            Assert.Contains("löschen", frage.Meldungen.Single())
        End Using
        Assert.Equal("", frm.txtKommentar.Text)
        ds = New DataSet
        ds.ReadXml(strDatei)
        Assert.Equal(0, ds.Tables("Kommentare").Rows.Count)
    End Sub

    ''' <summary>
    ''' A two-page PDF whose first page holds the word "Verweis" with a link to strZiel over it,
    ''' and an outline "Kapitel 1", "Kapitel 2".
    ''' </summary>
    Private Shared Sub PdfMitVerweis(strDatei As String, strZiel As String)
        ' Each content stream draws one 18 pt word at (72, 720), measured from the bottom left of
        ' its page.
        Dim inhalt = {"BT /F1 18 Tf 72 720 Td (Verweis) Tj ET", "BT /F1 18 Tf 72 720 Td (Anhang) Tj ET"}
        ' Objects are numbered from 1 in list order, so object n is objs(n - 1). Every "n 0 R"
        ' reference depends on this order, for example /Contents 5 0 R pointing to the first
        ' stream.
        Dim objs As New List(Of String) From {
            "<< /Type /Catalog /Pages 2 0 R /Outlines 9 0 R >>",
            "<< /Type /Pages /Kids [4 0 R 6 0 R] /Count 2 >>",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 3 0 R >> >> /Contents 5 0 R /Annots [8 0 R] >>",
            "<< /Length " & inhalt(0).Length & " >>" & vbLf & "stream" & vbLf & inhalt(0) & vbLf & "endstream",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 3 0 R >> >> /Contents 7 0 R >>",
            "<< /Length " & inhalt(1).Length & " >>" & vbLf & "stream" & vbLf & inhalt(1) & vbLf & "endstream",
            "<< /Type /Annot /Subtype /Link /Rect [72 700 300 745] /Border [0 0 0] /A << /S /URI /URI (" & strZiel & ") >> >>",
            "<< /Type /Outlines /First 10 0 R /Last 11 0 R /Count 2 >>",
            "<< /Title (Kapitel 1) /Parent 9 0 R /Next 11 0 R /Dest [4 0 R /XYZ 0 792 0] >>",
            "<< /Title (Kapitel 2) /Parent 9 0 R /Prev 10 0 R /Dest [6 0 R /XYZ 0 792 0] >>"}
        ' All text is ASCII and is written with ASCII encoding, so string lengths equal byte
        ' counts. Both /Length and the xref offsets rely on that.
        Dim sb As New System.Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i = 0 To objs.Count - 1
            ' The offset is taken before the object is appended, so it points at its "n 0 obj"
            ' line.
            offsets.Add(sb.Length)
            sb.Append((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref = sb.Length
        ' The xref covers objects 0 to 11, which is 12 entries. Entry 0 is the head of the free
        ' list, and each entry is exactly 20 bytes including the line feed.
        sb.Append("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o In offsets
            sb.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        ' /Size matches the entry count, and startxref gives the byte offset of the xref keyword
        ' recorded above.
        sb.Append("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        File.WriteAllText(strDatei, sb.ToString(), System.Text.Encoding.ASCII)
    End Sub

    ''' <summary>A mouse press at a (page points, 100 %) and release at b in the page view.</summary>
    Private Shared Sub Maus(frm As frmPDF, a As PointF, b As PointF)
        Dim pv = Ansicht(frm)
        ' Page points are turned into pixels at 100 % with 96/72, and a fixed 10 px is added on
        ' both axes. For example, (100, 65) becomes (133 + 10, 87 + 10) = (143, 97).
        Dim f = 96.0F / 72.0F
        Dim p1 As New Point(CInt(a.X * f) + 10, CInt(a.Y * f) + 10), p2 As New Point(CInt(b.X * f) + 10, CInt(b.Y * f) + 10)
        Dim art = GetType(Control)
        ' The protected mouse handlers of Control are called through reflection. Invoke on the
        ' page view runs its own overrides.
        art.GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pv, {New MouseEventArgs(MouseButtons.Left, 1, p1.X, p1.Y, 0)})
        art.GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pv, {New MouseEventArgs(MouseButtons.Left, 0, p2.X, p2.Y, 0)})
        art.GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pv, {New MouseEventArgs(MouseButtons.Left, 1, p2.X, p2.Y, 0)})
        ' Lets work queued by the mouse events run before the caller checks the result.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub LesezeichenDesDokuments()
        PdfMitVerweis(Path.Combine(strPfad, "V.pdf"), "LNK|L-2")
        Dim frm = Oeffnen("V.pdf", "A-1")
        Dim baum = Teil(Of TreeView)(frm, "pdfBookmarksView")
        ' Each outline entry of the PDF becomes a top-level node of the bookmark tree, in order.
        Assert.Equal({"Kapitel 1", "Kapitel 2"}, baum.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
    End Sub

    <Fact>
    Public Sub TextKopieren()
        PdfMitVerweis(Path.Combine(strPfad, "V.pdf"), "LNK|L-2")
        Dim frm = Oeffnen("V.pdf", "A-1")
        Assert.True(frm.MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector").SharedProps.Visible)
        Werkzeug(frm, "mnuAnzeigeOriginalgroesze")
        Werkzeug(frm, "mnuAnzeigeTextSelector")
        ' The link rectangle spans 700 to 745 pt from the bottom, which is 47 to 92 pt from the
        ' top. The drag from 50 to 80 pt from the top, starting at 60 pt from the left, covers the
        ' word drawn at 72 pt.
        Maus(frm, New PointF(60, 50), New PointF(200, 80))
        Assert.Equal("Verweis", Clipboard.GetText())
        ' The notice about the clipboard is a modeless frmMSGBox, so it is found among the open
        ' forms and closed by hand.
        Dim hinweis = Application.OpenForms.OfType(Of frmMSGBox).Single()
        Assert.Contains("Zwischenablage", hinweis.lblNachrichten.Text)
        hinweis.Close()
    End Sub

    <Fact>
    Public Sub VerweisOeffnetDasVerknuepfteDokument()
        PdfMitVerweis(Path.Combine(strPfad, "V.pdf"), "LNK|L-2")
        Dim frm = Oeffnen("V.pdf", "A-1")
        Werkzeug(frm, "mnuAnzeigeOriginalgroesze")
        ' Press and release at the same point make a click. (100, 65) lies inside the link
        ' rectangle, which runs 72 to 300 pt across and 47 to 92 pt from the top.
        Maus(frm, New PointF(100, 65), New PointF(100, 65))
        ' The linked document opens as a second MDI child. The test waits for both the new window
        ' and the end of opening.
        Warten(Function() aktfrmHaupt.MdiChildren.Length = 2 AndAlso Not bolAktPDFGetOpen)
        Dim neu = aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Last()
        Assert.Equal("A-2", neu.strIDArtikel)
        Assert.Equal("200 TL Gestein Lieferbedingungen Gesteinskörnungen", neu.Text)
    End Sub

    <Fact>
    Public Sub DruckenOhneDrucker()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Assert.True(frm.MainUltraToolbarsManager.Tools("mnuBearbeitenDrucken").SharedProps.Visible)
        ' Registered before the print click, so the OK button of the print dialog is clicked
        ' inside its modal loop.
        Im("DialogForm", Sub(f) Alle(f).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick())
        Using antwort As New MsgBoxAntwort()
            Werkzeug(frm, "mnuBearbeitenDrucken")
            ' no printer here: the program's own answer, and the windows are usable again
            Assert.Contains(antwort.Meldungen, Function(m) m.StartsWith("Es wird bereits gedruckt!"))
        End Using
        ' After a failed print both print flags are clear, so printing is not left marked as
        ' running.
        Assert.False(bolAktDruck)
        Assert.False(bolAktPDFGetPrint)
        Assert.True(aktfrmHaupt.Enabled)
    End Sub

    ''' <summary>
    ''' The problem report of the document window goes to the stand-in service that .ci/run starts
    ''' on this machine (proxy setting 127.0.0.1:8097), which keeps it in its data folder.
    ''' </summary>
    <Fact>
    Public Sub ProblemmeldungZumDokument()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        ' The global proxy is swapped for the test and set back after the report is sent.
        Dim strProxy = strSYSProxyServer
        strSYSProxyServer = "127.0.0.1:8097"
        Dim bolUnvollstaendigGesperrt As Boolean, bolVollstaendigFrei As Boolean, intKategorien As Integer
        Using antwort As New MsgBoxAntwort()
            Im("frmProblemmeldung", Sub(f)
                                         Dim p = CType(f, frmProblemmeldung)
                                         Dim cmb As ComboBox = p.GetType().GetProperty("cmbIDAppProblemart", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p)
                                         ' the user picks the update category from the list, where each category stands once
                                         intKategorien = cmb.Items.Count
                                         cmb.SelectedIndex = cmb.FindStringExact("Updatefunktion")
                                         p.txtProblemTitel.Text = "Seite 2 fehlt"
                                         ' With a title but no detail the send button stays
                                         ' disabled. Filling the detail enables it.
                                         bolUnvollstaendigGesperrt = Not p.butSchreiben.Enabled
                                         p.txtProblemDetail.Text = "Die zweite Seite ist leer."
                                         bolVollstaendigFrei = p.butSchreiben.Enabled
                                         p.butSchreiben.PerformClick()
                                     End Sub)
            Werkzeug(frm, "mnuAnzeigeProblemmeldung")
            Assert.StartsWith("Ihre Problemmeldung wurde erfolgreich übertragen!", antwort.Meldungen.Single())
        End Using
        strSYSProxyServer = strProxy
        Assert.True(bolUnvollstaendigGesperrt)
        Assert.True(bolVollstaendigFrei)
        Dim meldung As New DataSet
        ' The newest file in the service's report folder is the report just sent.
        meldung.ReadXml(Directory.GetFiles(Path.Combine(Environment.GetEnvironmentVariable("MISALORSERVICE_DATEN"), "Problemmeldungen")).OrderBy(Function(d) File.GetLastWriteTime(d)).Last())
        Dim inhalt = meldung.Tables(0).Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("Name")), Function(r) CStr(r("Inhalt")))
        Assert.Equal("A-1", inhalt("IDDokument"))
        Assert.Equal("Seite 2 fehlt", inhalt("ProblemTitel"))
        Assert.Equal(5, intKategorien)
        ' The stored category is the ID of the entry chosen in the list, as text.
        Assert.Equal("5", inhalt("IDAppProblemart"))
    End Sub

    ''' <summary>
    ''' Empty editors as the program reads them: Enter in the cleared search boxes searches nothing,
    ''' and Senden on a fresh problem report (no category chosen) sends it.
    ''' </summary>
    <Fact>
    Public Sub LeereSucheUndFrischeProblemmeldung()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        ' The clear button empties txtSearch before Enter is sent to both empty boxes.
        Rufe(frm, "txtSearch_EditorButtonClick", frm.txtSearch, New Infragistics.Win.UltraWinEditors.EditorButtonEventArgs(frm.txtSearch.ButtonsRight(0)))
        Eingabe(frm, "txtSearch", "")
        Eingabe(frm, "txtSuchen", "")
        Assert.Equal(0, frm.tvVolltext.Nodes.Cast(Of Object).Count())
        Dim strProxy = strSYSProxyServer
        strSYSProxyServer = "127.0.0.1:8097"
        Using antwort As New MsgBoxAntwort()
            Im("frmProblemmeldung", Sub(f)
                                         ' The report is sent with nothing chosen, and the window
                                         ' is then closed from the callback.
                                         CType(f, frmProblemmeldung).butSchreiben.PerformClick()
                                         f.Close()
                                     End Sub)
            Werkzeug(frm, "mnuAnzeigeProblemmeldung")
            strSYSProxyServer = strProxy
            ' The comparison is exact, including the trailing space of the message.
            Assert.Equal("Ihre Problemmeldung wurde erfolgreich übertragen! ", antwort.Meldungen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub ProxyEinstellungenSpeichernUndLesen()
        Dim dlg As New frmOPTKonfiguration
        dlg.Show()
        dlg.txtSYSProxyServer.Text = "127.0.0.1:8080"
        dlg.txtSYSProxyUser.Text = "anna"
        dlg.txtSYSProxyPassword.Text = "geheim"
        dlg.txtSYSProxyPassword2.Text = "geheimer"
        Using antwort As New MsgBoxAntwort()
            ' Different password entries are refused with a message, and the dialog stays open.
            dlg.butSchreiben.PerformClick()
            Assert.Equal("Die Passwörter sind nicht ident!", antwort.Meldungen.Single())
        End Using
        Assert.False(dlg.IsDisposed)
        dlg.txtSYSProxyPassword2.Text = "geheim"
        ' Matching entries save the settings and close the dialog.
        dlg.butSchreiben.PerformClick()
        Assert.True(dlg.IsDisposed)
        Assert.Equal("127.0.0.1:8080", strSYSProxyServer)
        Assert.Equal("geheim", strSYSProxyPassword)
        Dim gespeichert = New SettingsManager().Load(strSettings).PROXYParameter
        Assert.Equal("anna", gespeichert.ProxyUser)
        ' The saved password does not equal what was typed, while a new dialog shows the typed
        ' text again.
        Assert.NotEqual("geheim", gespeichert.ProxyPassword)
        Assert.Equal(1S, gespeichert.ProxyAuthType)
        Dim neu As New frmOPTKonfiguration
        neu.Show()
        Assert.Equal("127.0.0.1:8080", neu.txtSYSProxyServer.Text)
        Assert.Equal("geheim", neu.txtSYSProxyPassword.Text)
        Assert.Equal(1L, CLng(neu.cmbAuthentifizierungstyp.SelectedValue))
        neu.butBeenden.PerformClick()
        ' The proxy globals are reset so later tests and windows run without a proxy.
        strSYSProxyServer = "" : strSYSProxyUser = "" : strSYSProxyPassword = "" : strSYSProxyAuthType = 0
    End Sub

    <Fact>
    Public Sub DokumentEinstellungenSpeichernUndLesen()
        Dim bolStartLaden = SeltaTia.My.MySettings.Default.bolDokumenteStartLaden
        Dim dlg As New frmOPTPDFKonfiguration
        dlg.Show()
        ' The combo is reached through its non-public WithEvents property, and its Value is set
        ' directly.
        dlg.GetType().GetProperty("cmbSYSPDFDisplayMode", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg).Value = 3L
        dlg.chkDokumenteStartLaden.Checked = Not bolStartLaden
        Assert.True(dlg.butSchreiben.Enabled)
        dlg.butSchreiben.PerformClick()
        Assert.True(dlg.IsDisposed)
        Assert.Equal(3S, strSYSPDFDisplayMode)
        Dim neu As New frmOPTPDFKonfiguration
        neu.Show()
        Assert.Equal(3L, CLng(neu.GetType().GetProperty("cmbSYSPDFDisplayMode", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(neu).Value))
        Assert.Equal(Not bolStartLaden, neu.chkDokumenteStartLaden.Checked)
        neu.butBeenden.PerformClick()
        ' a document opens in the chosen layout
        Assert.Equal(O2S.Components.PDFView4NET.PDFPageDisplayLayout.TwoColumnLeft, Ansicht(Oeffnen("A1.pdf", "A-1")).PageDisplayLayout)
        ' The start-load choice and the display mode are put back for later tests.
        SeltaTia.My.MySettings.Default.bolDokumenteStartLaden = bolStartLaden
        SeltaTia.My.MySettings.Default.Save()
        strSYSPDFDisplayMode = 2
    End Sub

    <Fact>
    Public Sub OeffnenDialogOeffnetEinDokument()
        ' The Oeffnen dialog builds its tree for the product group in strSYSIDProduktgruppe.
        strSYSIDProduktgruppe = TestData.IDProduktgruppe
        Dim dlg As New frmOeffnen With {.aktfrmHaupt = aktfrmHaupt}
        dlg.Show()
        Using antwort As New MsgBoxAntwort()
            ' a double-click on a group folder opens no document
            dlg.tvInhalt.ActiveNode = KnotenMitTag(dlg.tvInhalt.Nodes, "G")
            Rufe(dlg, "tvInhalt_DoubleClick", dlg.tvInhalt, EventArgs.Empty)
            Assert.Empty(antwort.Meldungen)
        End Using
        ' Article nodes are tagged with the article ID and the file name, joined by "|".
        Dim artikel = KnotenMitTag(dlg.tvInhalt.Nodes, "A-2|A2.pdf")
        Assert.StartsWith("Lieferbedingungen Gesteinskörnungen (", artikel.Text)
        dlg.tvInhalt.ActiveNode = artikel
        dlg.GetType().GetMethod("tvInhalt_DoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {dlg.tvInhalt, EventArgs.Empty})
        Warten(Function() aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Any() AndAlso Not bolAktPDFGetOpen)
        ' Single shows the double-click opened exactly one document window.
        Assert.Equal("A-2", aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Single().strIDArtikel)
        dlg.Close()
    End Sub

    <Fact>
    Public Sub OeffnenDialogOhneDateiLaesstKeinenSplashStehen()
        strSYSIDProduktgruppe = TestData.IDProduktgruppe
        Dim dlg As New frmOeffnen With {.aktfrmHaupt = aktfrmHaupt}
        ' Both flags start True, so the asserts fail if the callbacks never run.
        Dim unterSplash As Boolean = True
        Dim splashOffen As Boolean = True
        Using antwort As New MsgBoxAntwort()
            ' the box of the missing file does not open below the always-on-top splash
            antwort.Beim = Sub(box) unterSplash = Application.OpenForms.OfType(Of frmSplashkl)().Any(Function(s) s.TopMost AndAlso Not box.TopMost)
            ' The dialog is shown modally below, so its steps run from the timer inside that modal
            ' loop.
            Im("frmOeffnen", Sub(f)
                                 ' the root of the tree carries no file of the data folder
                                 dlg.tvInhalt.ActiveNode = dlg.tvInhalt.Nodes(0)
                                 Rufe(dlg, "tvInhalt_DoubleClick", dlg.tvInhalt, EventArgs.Empty)
                                 ' Bis waits at most 10 for opening to end with no visible splash
                                 ' left. Its result is negated, so splashOffen is True only if a
                                 ' splash stayed up.
                                 splashOffen = Not Bis(Function() Not bolAktPDFGetOpen AndAlso Not Application.OpenForms.OfType(Of frmSplashkl)().Any(Function(s) Not s.IsDisposed AndAlso s.Visible), 10)
                                 ' Closing the dialog ends ShowDialog, and the asserts below then
                                 ' run.
                                 dlg.Close()
                             End Sub)
            dlg.ShowDialog(aktfrmHaupt)
            Assert.Equal({"Die gewünschte Datei konnte nicht gefunden werden!"}, antwort.Meldungen)
        End Using
        Assert.False(unterSplash)
        Assert.False(splashOffen)
    End Sub

    Private Shared Function KnotenMitTag(knoten As Infragistics.Win.UltraWinTree.TreeNodesCollection, strTag As String) As Infragistics.Win.UltraWinTree.UltraTreeNode
        ' Depth-first search that returns the first node whose tag matches, or Nothing if there is
        ' none.
        For Each k As Infragistics.Win.UltraWinTree.UltraTreeNode In knoten
            If CStr(k.Tag) = strTag Then Return k
            Dim unter = KnotenMitTag(k.Nodes, strTag)
            If unter IsNot Nothing Then Return unter
        Next
        Return Nothing
    End Function

    Private Shared Iterator Function Alle(c As Control) As IEnumerable(Of Control)
        ' Pre-order walk that yields every descendant control at all depths.
        For Each k As Control In c.Controls
            Yield k
            For Each u In Alle(k)
                Yield u
            Next
        Next
    End Function

    <Fact>
    Public Sub FensterAusUndInDenReader()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        ' Taking the window out of the reader makes it a top-level form with no MDI parent.
        Werkzeug(frm, "mnuAnzeigeAusReader")
        Assert.Null(frm.MdiParent)
        Warten(Function() frm.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible AndAlso Form.ActiveForm Is frm)
        ' an X error on the way back hangs the program where Mono's report of it fails (mono --debug)
        Dim ausgabe As New StringWriter, konsole = Console.Out
        Console.SetOut(ausgabe)
        Try
            Werkzeug(frm, "mnuAnzeigeInReader")
        Finally
            Console.SetOut(konsole)
        End Try
        Assert.DoesNotContain("X11 Error", ausgabe.ToString())
        ' Back in the reader, the main window is the MDI parent again, and the out-of-reader tool
        ' returns.
        Assert.Same(aktfrmHaupt, frm.MdiParent)
        Warten(Function() frm.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible)
    End Sub

End Class

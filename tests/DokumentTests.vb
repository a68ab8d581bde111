Imports System.Reflection
Imports System.Windows.Forms
Imports SeltaTia
Imports SeltaTia.modGlobals

''' <summary>
''' The document window frmPDF and the dialogs around it. Each test begins behind the article
''' licence check: the data a start loads (MakeStart) with the product group rows as a passed
''' licence check leaves them, then ShowPDF as OpenPDF calls it.
''' </summary>
Public Class DokumentTests
    Implements IDisposable

    Private ReadOnly strPfad As String

    Public Sub New()
        strPfad = TestData.MakeDataFolder()
        strSYSDBPfad = strPfad
        strConnectionRead = Verbindung("MISALOR2") : strConnectionWrite = strConnectionRead
        strConnectionIndexRead = Verbindung("FGSVIG") : strConnectionIndexWrite = strConnectionIndexRead
        strConnectionSeitenIndexRead = Verbindung("FGSVIS") : strConnectionSeitenIndexWrite = strConnectionSeitenIndexRead
        ' the tables InitializeData creates before the first load
        For Each f In GetType(frmHaupt).Assembly.GetType("SeltaTia.modGlobals").GetFields()
            If f.FieldType Is GetType(DataTable) Then f.SetValue(Nothing, New DataTable)
            If f.FieldType Is GetType(DataSet) Then f.SetValue(Nothing, New DataSet)
        Next
        aktfrmHaupt = New frmHaupt
        ' the main window shows without its start sequence (the licence dialogs of a start)
        GetType(frmHaupt).GetField("bolFirsttime", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(aktfrmHaupt, False)
        aktfrmHaupt.Show()
        Assert.Equal("", SeltaTia.modDaten.MakeStart())
        For Each r As DataRow In dtProduktgruppen.Rows
            r("Gueltig") = True : r("Drucken") = True : r("PDFTextKopieren") = True
        Next
        bolAktDruck = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In aktfrmHaupt.MdiChildren
            f.Close()
        Next
        aktfrmHaupt.Dispose()
        Application.DoEvents()
    End Sub

    Private Function Verbindung(strDB As String) As String
        Return "Provider='Microsoft.Jet.OLEDB.4.0';Data Source='" & strPfad & "\" & strDB & ".fgd';"
    End Function

    ''' <summary>Opens a document as OpenPDF does once the licence check passed.</summary>
    Private Function Oeffnen(strDatei As String, strIDArtikel As String, Optional strSuchen As String = "") As frmPDF
        modPDFForm.ShowPDF(strPfad, strDatei, strIDArtikel, strSuchen, "100 ZTV Asphalt", aktfrmHaupt, False)
        Warten(Function() Not bolAktPDFGetOpen)
        Return aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Last()
    End Function

    Private Shared Sub Warten(bedingung As Func(Of Boolean))
        Dim bis = Now.AddSeconds(20)
        While Not bedingung() AndAlso Now < bis
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(bedingung())
    End Sub

    Private Shared Function Teil(Of T As Control)(frm As Form, strName As String) As T
        Return CType(frm.Controls.Find(strName, True)(0), T)
    End Function

    Private Shared Sub Rufe(frm As Object, strName As String, ParamArray args As Object())
        frm.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(frm, args)
    End Sub

    ''' <summary>
    ''' Does what the user does in the next modal window of the given kind (a message box is
    ''' "MessageBoxForm"): a timer of the window's modal loop finds it and hands it on.
    ''' </summary>
    Private Shared Sub Im(strArt As String, aktion As Action(Of Form))
        Dim tim As New Timer With {.Interval = 100}
        AddHandler tim.Tick, Sub()
                                 Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = strArt)
                                 If f Is Nothing Then Return
                                 tim.Stop()
                                 tim.Dispose()
                                 aktion(f)
                             End Sub
        tim.Start()
    End Sub

    ''' <summary>Answers the next message box; the function gives back its text.</summary>
    Private Shared Function Antworte(antwort As DialogResult) As Func(Of String)
        Dim strText As String = Nothing
        Im("MessageBoxForm", Sub(f)
                                  strText = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                  f.DialogResult = antwort
                              End Sub)
        Return Function() strText
    End Function

    ''' <summary>Clicks a tool of the window's ribbon, as a click on its menu entry does.</summary>
    Private Shared Sub Werkzeug(frm As frmPDF, strKey As String)
        Dim strCaption = frm.MainUltraToolbarsManager.Tools(strKey).SharedProps.Caption
        Eintraege(frm.Controls).First(Function(i) i.Text = strCaption AndAlso TypeOf i Is ToolStripMenuItem).PerformClick()
        Application.DoEvents()
    End Sub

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
        Return Teil(Of Control)(frm, "txtSeitenanzahl").Text
    End Function

    Private Shared Function Ansicht(frm As frmPDF) As O2S.Components.PDFView4NET.PDFPageView
        Return Teil(Of O2S.Components.PDFView4NET.PDFPageView)(frm, "pdfPageView")
    End Function

    Private Shared Function Zustand(frm As frmPDF, strKey As String) As Boolean
        Return CType(frm.MainUltraToolbarsManager.Tools(strKey), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
    End Function

    Private Shared Sub Eingabe(frm As frmPDF, strFeld As String, strText As String)
        Dim txt = CType(frm.GetType().GetProperty(strFeld, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(frm), TextBox)
        txt.Text = strText
        Rufe(frm, strFeld & "_KeyPress", txt, New KeyPressEventArgs(ChrW(13)))
    End Sub

    <Fact>
    Public Sub DokumentOeffnenZeigtSeitenUndTitel()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Assert.Equal("100 ZTV Asphalt", frm.Text)
        Assert.Equal("1 von 2", Teil(Of Control)(frm, "txtSeitenanzahl").Text)
        Assert.Equal("ZTV Asphalt", frm.txtTitel.Text)
        Assert.True(aktfrmHaupt.Enabled)
    End Sub

    <Fact>
    Public Sub SeitenBlaettern()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Teil(Of Button)(frm, "butNavNext").PerformClick()
        Assert.Equal("2 von 2", Seite(frm))
        Rufe(frm, "frmPDF_KeyDown", frm, New KeyEventArgs(Keys.PageUp))
        Assert.Equal("1 von 2", Seite(frm))
        Teil(Of Button)(frm, "butNavLast").PerformClick()
        Assert.Equal("2 von 2", Seite(frm))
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
        Dim frage = Antworte(DialogResult.Yes)
        Teil(Of Button)(frm, "butNavNext").PerformClick()
        Warten(Function() Not bolAktPDFGetOpen)
        Assert.Contains("nachfolgende Dokument", frage())
        Dim neu = aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Last()
        Assert.Equal("A-2", neu.strIDArtikel)
        Assert.Equal("1 von 1", Seite(neu))
    End Sub

    <Fact>
    Public Sub Zoomen()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Dim pv = Ansicht(frm)
        Werkzeug(frm, "mnuAnzeigeOriginalgroesze")
        Assert.Equal("100 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        Teil(Of Button)(frm, "butZoomPlus").PerformClick()
        Assert.Equal(125.0, pv.Zoom)
        Teil(Of Button)(frm, "butZoomMinus").PerformClick()
        Teil(Of Button)(frm, "butZoomMinus").PerformClick()
        Assert.Equal("75 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        Eingabe(frm, "txtZoomProzent", "150")
        Assert.Equal(150.0, pv.Zoom)
        Eingabe(frm, "txtZoomProzent", "0")
        Assert.Equal("150 %", Teil(Of Control)(frm, "txtZoomProzent").Text)
        Werkzeug(frm, "mnuAnzeigeFensterbreite")
        Dim breit = pv.Zoom
        Werkzeug(frm, "mnuAnzeigeFenstergroesze")
        Assert.NotEqual(150.0, breit)
        Assert.True(pv.Zoom < breit)
        Werkzeug(frm, "mnuAnzeigeZoomBereichVergroeszern")
        Assert.Equal(O2S.Components.PDFView4NET.UserInteractiveWorkMode.ZoomMarquee, pv.WorkMode)
        Werkzeug(frm, "mnuAnzeigeZoomBereichVergroeszern")
        Assert.Equal(O2S.Components.PDFView4NET.UserInteractiveWorkMode.None, pv.WorkMode)
    End Sub

    <Fact>
    Public Sub SeitenlayoutUndDrehen()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Dim pv = Ansicht(frm)
        Assert.Equal(O2S.Components.PDFView4NET.PDFPageDisplayLayout.OneColumn, pv.PageDisplayLayout)
        Werkzeug(frm, "mnuAnzeigeDisplayTwoColumns")
        Assert.Equal(O2S.Components.PDFView4NET.PDFPageDisplayLayout.TwoColumnLeft, pv.PageDisplayLayout)
        Assert.False(Zustand(frm, "mnuAnzeigeDisplayOneColumn"))
        Werkzeug(frm, "mnuAnzeigeDisplaySinglePage")
        Assert.Equal(O2S.Components.PDFView4NET.PDFPageDisplayLayout.SinglePage, pv.PageDisplayLayout)
        Werkzeug(frm, "mnuAnzeigeRotateRight")
        Assert.Equal(90, pv.Document.Pages(0).Rotation)
        Werkzeug(frm, "mnuAnzeigeRotateLeft")
        Werkzeug(frm, "mnuAnzeigeRotateLeft")
        Assert.Equal(270, pv.Document.Pages(0).Rotation)
    End Sub

    <Fact>
    Public Sub SucheImDokument()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Eingabe(frm, "txtSearch", "Walzasphalt")
        Assert.Equal(1, frm.tvVolltext.Nodes.Cast(Of Object).Count())
        Assert.Equal("Seite 2 - Walzasphalt", frm.tvVolltext.Nodes(0).Text)
        frm.tvVolltext.ActiveNode = frm.tvVolltext.Nodes(0)
        Rufe(frm, "tvVolltext_DoubleClick", frm.tvVolltext, EventArgs.Empty)
        Assert.Equal("2 von 2", Seite(frm))
        Rufe(frm, "txtSuchen_EditorButtonClick", frm.txtSuchen, New Infragistics.Win.UltraWinEditors.EditorButtonEventArgs(frm.txtSuchen.ButtonsRight(0)))
        Assert.Equal(0, frm.tvVolltext.Nodes.Cast(Of Object).Count())
        Assert.Equal("", frm.txtSearch.Text)
    End Sub

    <Fact>
    Public Sub FavoritHinzuUndWeg()
        Dim frm = Oeffnen("A1.pdf", "A-1")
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
        Dim bolLeerGesperrt As Boolean
        Im("frmKommentar", Sub(f)
                                Dim k = CType(f, frmKommentar)
                                k.txtKommentar.Text = ""
                                bolLeerGesperrt = Not k.butSchreiben.Enabled
                                k.txtKommentar.Text = strText
                                k.butSchreiben.PerformClick()
                            End Sub)
        frm.butKommentarBearbeiten.PerformClick()
        ' an empty comment cannot be saved
        Assert.True(bolLeerGesperrt)
    End Sub

    <Fact>
    Public Sub KommentareSchreibenAendernLoeschen()
        Dim strDatei = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SeltaTia", "A-1.xml")
        File.Delete(strDatei)
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Werkzeug(frm, "mnuAnzeigeKommentare")
        Assert.True(frm.panKommentar.Visible)
        Teil(Of Button)(frm, "butNavNext").PerformClick()
        KommentarSchreiben(frm, "Verdichtung prüfen")
        Assert.Equal("Verdichtung prüfen", frm.txtKommentar.Text)
        Dim ds As New DataSet
        ds.ReadXml(strDatei)
        Assert.Equal("2", ds.Tables("Kommentare").Rows(0)("Seite").ToString())
        KommentarSchreiben(frm, "Verdichtung geprüft")
        Assert.Contains("Geändert am", frm.txtKommentarDatum.Text)
        Teil(Of Button)(frm, "butNavFirst").PerformClick()
        Assert.Equal("", frm.txtKommentar.Text)
        Teil(Of Button)(frm, "butNavNext").PerformClick()
        Assert.Equal("Verdichtung geprüft", frm.txtKommentar.Text)
        Dim frage = Antworte(DialogResult.Yes)
        frm.butKommentarLoeschen.PerformClick()
        Assert.Contains("löschen", frage())
        Assert.Equal("", frm.txtKommentar.Text)
        ds = New DataSet
        ds.ReadXml(strDatei)
        Assert.Equal(0, ds.Tables("Kommentare").Rows.Count)
    End Sub

    <Fact>
    Public Sub FensterAusUndInDenReader()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Werkzeug(frm, "mnuAnzeigeAusReader")
        Assert.Null(frm.MdiParent)
        Warten(Function() frm.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible)
        Werkzeug(frm, "mnuAnzeigeInReader")
        Assert.Same(aktfrmHaupt, frm.MdiParent)
        Warten(Function() frm.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible)
    End Sub

End Class

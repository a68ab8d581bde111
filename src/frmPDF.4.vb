' Hosts a PDF viewer form that opens either a plain PDF file or a decrypted, personalised "fgp"
' file, then ties the viewer to toolbar state, page-number display, text search, bookmarks,
' comments and link handling. Loading runs in two stages: Load starts a timer, and the first Tick
' applies the display layout, calls MakeDaten to take over the pending document globals and load
' the file, and then enables toolbar tools according to the article's license data. Several
' members share the page offset intAktStartSeite, the article id strIDArtikel and the search flag
' incrementalSearchStarted, so the page label, the navigation buttons and the search highlighting
' stay consistent. Link clicks go through one handler that cancels the viewer's own action for
' every link type except GOTO and handles launch and URI links itself.
Imports System.IO
Imports Infragistics.Win.UltraWinToolbars
Imports O2S.Components.PDFView4NET
Imports O2S.Components.PDFView4NET.Annotations
Imports O2S.Components.PDFView4NET.Actions

Partial Public Class frmPDF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One-time start routine; bolFirstStart makes later ticks do nothing, and stopping the timer
    ''' first keeps a slow load from being re-entered by further ticks.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick
        If bolFirstStart = True Then
            bolFirstStart = False
            timStart.Stop()
            timStart.Enabled = False
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' Values 1, 2 and 3 select single page, one column or two columns; any other value
            ' falls back to one column. In each case exactly one of the three layout state buttons
            ' is left checked, so the menu matches the viewer.
            Select Case strSYSPDFDisplayMode
                Case 1
                    pdfPageView.PageDisplayLayout = PDFPageDisplayLayout.SinglePage

                    Dim aktStateEinzelseite As StateButtonTool = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplaySinglePage"), StateButtonTool)
                    aktStateEinzelseite.Checked = True

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayOneColumn"), StateButtonTool)
                    aktStateEinzelseite.Checked = False

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayTwoColumns"), StateButtonTool)
                    aktStateEinzelseite.Checked = False
                Case 2
                    pdfPageView.PageDisplayLayout = PDFPageDisplayLayout.OneColumn

                    Dim aktStateEinzelseite As StateButtonTool = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplaySinglePage"), StateButtonTool)
                    aktStateEinzelseite.Checked = False

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayOneColumn"), StateButtonTool)
                    aktStateEinzelseite.Checked = True

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayTwoColumns"), StateButtonTool)
                    aktStateEinzelseite.Checked = False
                Case 3
                    pdfPageView.PageDisplayLayout = PDFPageDisplayLayout.TwoColumnLeft

                    Dim aktStateEinzelseite As StateButtonTool = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplaySinglePage"), StateButtonTool)
                    aktStateEinzelseite.Checked = False

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayOneColumn"), StateButtonTool)
                    aktStateEinzelseite.Checked = False

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayTwoColumns"), StateButtonTool)
                    aktStateEinzelseite.Checked = True
                Case Else
                    pdfPageView.PageDisplayLayout = PDFPageDisplayLayout.OneColumn

                    Dim aktStateEinzelseite As StateButtonTool = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplaySinglePage"), StateButtonTool)
                    aktStateEinzelseite.Checked = False

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayOneColumn"), StateButtonTool)
                    aktStateEinzelseite.Checked = True

                    aktStateEinzelseite = CType(MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayTwoColumns"), StateButtonTool)
                    aktStateEinzelseite.Checked = False
            End Select

            ' MakeDaten must run before the license checks below, because it sets
            ' aktLizenzPDFDaten and strIDArtikel, which those checks read.
            MakeDaten()

            ' Text copy and printing are only ever turned on here, never off, so their default
            ' visibility comes from wherever the tools were first set up.
            If aktLizenzPDFDaten.bolPDFTextKopieren = True Then
                MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector").SharedProps.Visible = True
                MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector").SharedProps.Enabled = True
            End If

            If aktLizenzPDFDaten.bolDrucken = True Then
                MainUltraToolbarsManager.Tools("mnuBearbeitenDrucken").SharedProps.Visible = True
                MainUltraToolbarsManager.Tools("mnuBearbeitenDrucken").SharedProps.Enabled = True
            End If


            ' An empty article id means the document is not tied to an article, so problem reports
            ' and comments are hidden; otherwise comments for the article are loaded and its
            ' favourite state is checked.
            If strIDArtikel = "" Then
                MainUltraToolbarsManager.Tools("mnuAnzeigeProblemmeldung").SharedProps.Visible = False
                MainUltraToolbarsManager.Tools("mnuAnzeigeProblemmeldung").SharedProps.Enabled = False

                MainUltraToolbarsManager.Tools("mnuAnzeigeKommentare").SharedProps.Visible = False
                MainUltraToolbarsManager.Tools("mnuAnzeigeKommentare").SharedProps.Enabled = False
            Else
                KommentareDatenlesen()

                CheckFavorit()
            End If


            ' DoEvents between the steps lets pending window messages run, so the form repaints
            ' and the main form becomes usable before focus moves to the search box.
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()
            bolAktPDFGetOpen = False
            System.Windows.Forms.Application.DoEvents()
            If Not IsNothing(aktfrmHaupt) Then
                aktfrmHaupt.ResumeLayout()
                System.Windows.Forms.Application.DoEvents()
                aktfrmHaupt.Enabled = True
                System.Windows.Forms.Application.DoEvents()
            End If

            Me.Focus()

            txtSuchen.Focus()

            ' Done last, after focus is set, so the main form's ribbon reflects this window.
            If Not IsNothing(aktfrmHaupt) Then aktfrmHaupt.MakeRibbonTabSelect(Me)
        End If
    End Sub

    Private Sub frmPDF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The title label copies the form caption, which therefore has to be set before the form
        ' loads.
        lblDokuTitel.Text = Me.Text

        ' Loading is deferred to the timer so the form can appear first; the real work happens in
        ' timStart_Tick.
        timStart.Enabled = True
        timStart.Start()
    End Sub

    Private Sub frmPDF_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPDF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.PageUp
                pdfPageView.GoToPrevPage()
            Case Keys.PageDown
                pdfPageView.GoToNextPage()
        End Select
    End Sub

    ''' <summary>
    ''' Runs a search for strSuchen: the index search fills a table of hits that TreefillSearch
    ''' shows in the tree, and the viewer highlights every match. Setting incrementalSearchStarted
    ''' makes later page changes re-apply the highlights. An empty search string does nothing.
    ''' </summary>
    Public Sub MakeSuchen()
        If strSuchen = "" Then

        Else
            strAktSuchenText = strSuchen
            txtSuchen.Text = strSuchen
            txtSearch.Text = strSuchen

            Dim bsuchlist As New DataTable
            DoSearchIndexSeiten(bsuchlist, strAktSuchenText, strIDArtikel)

            TreefillSearch(bsuchlist)

            bsuchlist.Dispose()

            incrementalSearchStarted = True

            pdfPageView.SearchText(strAktSuchenText, O2S.Components.PDFView4NET.Text.PDFHighlightSearchResultsMode.AllResults)

            pdfPageView.Refresh()

            tabPDFGesamt.Tabs("Suchen").Selected = True
        End If
    End Sub


    ''' <summary>
    ''' Takes over the pending document values (name, path, search text, article id, password flag)
    ''' into the form's own fields and clears the pending globals, so a later reader finds them
    ''' empty. It then configures and loads the file, fills the page label and document information,
    ''' and starts a search if one was passed in.
    ''' </summary>
    Public Sub MakeDaten()

        strPDFName = strAktPDFName
        strPDFPfad = strAktPDFPfad
        strSuchen = strAktPDFSuchen
        strIDArtikel = strAktPDFIDArtikel
        bolOhnePasswort = bolAktPDFOhnePasswort

        strAktPDFPfad = ""
        strAktPDFSuchen = ""
        strAktPDFIDArtikel = ""
        bolAktPDFOhnePasswort = False
        strAktPDFName = ""


        ' The start-page offset is reset before the license lookup and then clamped to at least 1,
        ' so the label formulas below never see zero or a negative offset.
        intAktStartSeite = 0

        aktLizenzPDFDaten = GetArtikelLizenzPDFDaten(strIDArtikel)

        If intAktStartSeite < 1 Then intAktStartSeite = 1

        KommentareDatenfileLesen()

        pdfDocument.SerialNumber = "YOUR-PDFVIEW4NET-SERIAL-NUMBER"

        pdfDocument.DelayedLoadForFileAttachments = strSYSPDFDelayedLoadForFileAttachments
        pdfDocument.IncrementalLoad = strSYSPDFIncrementalLoad

        Dim seitenana As Long = GetArtikelSeitenAnzahl(strIDArtikel)

        ' Pre-rendering follows the setting only for documents of up to 100 pages; longer
        ' documents never pre-render.
        If seitenana <= 100 Then
            pdfDocument.PrerenderDocumentPages = strSYSPDFPrerenderDocumentPages
        Else
            pdfDocument.PrerenderDocumentPages = False
        End If

        pdfPageView.CacheRenderedPages = strSYSPDFCacheRenderedPages

        pdfDocument.IncrementalLoad = True

        pdfPageView.ZoomMode = PDFZoomMode.FitVisible

        ' The file path is built from directory and name with a backslash; if the file is missing,
        ' only a message is shown and nothing is loaded.
        Dim Datei As String = strPDFPfad & "\" & strPDFName

        If File.Exists(Datei) Then

            ' The extension is compared without its dot and with exact case, so "pdf" and "fgp"
            ' match but an upper-case "PDF" falls through to Case Else and nothing is loaded.
            strPathExt = System.IO.Path.GetExtension(Datei)
            strPathExt = Replace(strPathExt, ".", "")

            Select Case strPathExt
                Case "pdf"
                    ' Plain PDF files have no search index, so the search tab is hidden and
                    ' printing is always enabled for them.
                    pdfDocument.Load(Datei)

                    tabPDFGesamt.Tabs("Suchen").Visible = False
                    tabPDFGesamt.Tabs("Inhalt").Selected = True

                    MainUltraToolbarsManager.Tools("mnuBearbeitenDrucken").SharedProps.Visible = True
                    MainUltraToolbarsManager.Tools("mnuBearbeitenDrucken").SharedProps.Enabled = True
                Case "fgp"
                    Dim outstring As String = Nothing
                    ' An fgp file is first decrypted into a string; PersonalPDFString then writes
                    ' a PDF into the memory stream, using the customer name and place from the
                    ' subscription license if one is valid and from the application license
                    ' otherwise. Only when that succeeds is the stream loaded and a history entry
                    ' written for the article.
                    If DoDecryptToString(Datei, outstring) Then
                        Try
                            Dim ms As New IO.MemoryStream()
                            Dim res As Boolean = False
                            If bolSYSGueltigeAboLizenzVorhanden = True Then
                                res = PersonalPDFString(outstring, ms, strSYSKunde & ", " & strSYSOrt, bolSYSSchulversion)
                            Else
                                res = PersonalPDFString(outstring, ms, strSYSAppKunde & ", " & strSYSAppOrt, bolSYSAppSchulversion)
                            End If

                            If res = True Then
                                pdfDocument.Load(ms)

                                pdfPageView.ZoomMode = PDFZoomMode.FitWidth

                                If Not strIDArtikel = "" Then
                                    VerlaufDokumentSchreiben(strIDArtikel, Me.Text)

                                    aktfrmHaupt.TreeFillVerlauf()
                                End If

                            End If
                        Catch ex As Exception
                            ' Any error while personalising or loading is shown to the user and
                            ' the method goes on to the page label and search steps.
                            MsgBox(ex.Message)
                        End Try

                        Me.Refresh()
                    End If
                    outstring = Nothing
                Case Else

            End Select

            ' The zoom is shown as a whole number, so 87.6 becomes "88 %".
            txtZoomProzent.Text = CLng(pdfPageView.Zoom) & " %"
            ' With offset 1 the label is "page of count", for example "3 von 12". Otherwise pages
            ' are renumbered so that index S-1 is labelled 1: with S = 3 and 10 pages, index 0
            ' shows "-1 (-1 bis 8)" and index 2 shows "1 (-1 bis 8)".
            If intAktStartSeite = 1 Then
                txtSeitenanzahl.Text = (pdfPageView.PageNumber + 1) & " von " & pdfPageView.Document.Pages.Count
            Else
                txtSeitenanzahl.Text = (pdfPageView.PageNumber - intAktStartSeite + 2) & " (" & (2 - intAktStartSeite) & " bis " & (pdfPageView.Document.Pages.Count - intAktStartSeite + 1) & ")"

            End If


            ' Missing document information must not stop loading, so any error while reading
            ' title, author or subject is ignored.
            Try
                txtTitel.Text = pdfDocument.DocumentInformation.Title
                txtVerfasser.Text = pdfDocument.DocumentInformation.Author
                txtThema.Text = pdfDocument.DocumentInformation.Subject
            Catch ex As Exception

            End Try

            ' Same search steps as MakeSuchen, run on the document just loaded when a search text
            ' was passed in with it.
            If strSuchen = "" Then
                tabPDFGesamt.Tabs("Inhalt").Selected = True
            Else
                strAktSuchenText = strSuchen
                txtSuchen.Text = strSuchen
                txtSearch.Text = strSuchen

                Dim bsuchlist As New DataTable
                DoSearchIndexSeiten(bsuchlist, strAktSuchenText, strIDArtikel)

                TreefillSearch(bsuchlist)

                bsuchlist.Dispose()

                incrementalSearchStarted = True

                pdfPageView.SearchText(strAktSuchenText, O2S.Components.PDFView4NET.Text.PDFHighlightSearchResultsMode.AllResults)

                pdfPageView.Refresh()

                tabPDFGesamt.Tabs("Suchen").Selected = True
            End If

        Else
            MessageBox.Show("Die gewünschte Datei konnte nicht gefunden werden!", "MISALOR Reader", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        bolAufbau = False
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Replaces the characters with codes 140 and 141 in every bookmark title with a straight
    ''' double quote, walking child bookmarks recursively. The bookmark view is then detached and
    ''' given the document again, so it is bound afresh after the titles change.
    ''' </summary>
    Private Sub MakeLesezeichentext()
        Dim aktBookmark As PDFBookmark
        For Each aktBookmark In pdfPageView.Document.Bookmarks
            Dim title As String = aktBookmark.Title
            title = title.Replace(Chr(140), """"c)
            title = title.Replace(Chr(141), """"c)

            aktBookmark.Title = title

            MakeLesezeichenNode(aktBookmark)
        Next

        pdfBookmarksView.Document = Nothing
        pdfBookmarksView.Document = pdfPageView.Document

    End Sub

    ''' <summary>
    ''' Same replacement for all descendants of one bookmark, depth first.
    ''' </summary>
    Private Sub MakeLesezeichenNode(ByRef aktBookmark As PDFBookmark)
        Dim soBookmark As PDFBookmark
        For Each soBookmark In aktBookmark.Bookmarks
            Dim title As String = soBookmark.Title
            title = title.Replace(Chr(140), """"c)
            title = title.Replace(Chr(141), """"c)

            soBookmark.Title = title
            MakeLesezeichenNode(soBookmark)
        Next
    End Sub

    ''' <summary>
    ''' A non-empty selection is copied to the clipboard at once. Unless bolNotShowTextMessage is
    ''' set, a topmost notice window is shown; its label is set after Show and refreshed so the text
    ''' appears straight away.
    ''' </summary>
    Private Sub pdfPageView_AfterTextSelect(ByVal sender As Object, ByVal e As O2S.Components.PDFView4NET.AfterTextSelectEventArgs) Handles pdfPageView.AfterTextSelect
        If Not (e.TextSelection.Text = String.Empty) Then
            Clipboard.SetDataObject(e.TextSelection.Text)
            If bolNotShowTextMessage = False Then
                Dim msgnewb As New frmMSGBox
                msgnewb.TopMost = True
                msgnewb.Show()

                msgnewb.lblNachrichten.Text = "Der markierte Text wurde in die Zwischenablage kopiert!"
                msgnewb.lblNachrichten.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting e.Cancel stops the viewer's own link handling. GOTO links are left uncancelled, so
    ''' jumps inside the document still work, and every action type not listed is blocked. Any
    ''' exception, for example a failed cast of the action, is swallowed, and the link then does
    ''' whatever e.Cancel was set to so far.
    ''' </summary>
    Private Sub pdfPageView_BeforeLinkExecute(ByVal sender As Object, ByVal e As BeforeLinkExecuteEventArgs) Handles pdfPageView.BeforeLinkExecute
        Try

            Dim pdfannotation As PDFLinkAnnotation = e.Link

            Dim uri As String
            Dim filePath As String
            Dim fileSubPath As String
            Dim aktSubPath As String
            Dim newPath As String
            Dim actionType As String = UCase(pdfannotation.Action.Type.ToString)

            Select Case actionType
                Case "LAUNCH"

                    Dim launchAction As PDFLaunchAction = CType(pdfannotation.Action, PDFLaunchAction)
                    aktSubPath = launchAction.FileName

                    ' InStrRev gives the 1-based position of the last slash, which is also the
                    ' 0-based index just after it: for "a/b.txt" it returns 2 and Substring(2, 5)
                    ' gives "b.txt".
                    uri = aktSubPath.Substring(InStrRev(aktSubPath, "/"), aktSubPath.Length - InStrRev(aktSubPath, "/"))

                    e.Cancel = True

                    If InStr(aktSubPath, ".fgp") > 0 Then

                    Else
                        ' Launch targets are reduced to their bare file name and looked up in the
                        ' database folder, so any folder part of the link is dropped; the file is
                        ' opened through the shell only if it exists there.
                        fileSubPath = Replace(aktSubPath, "LAUNCH:", "")
                        fileSubPath = Replace(fileSubPath, "launch:", "")
                        fileSubPath = Replace(fileSubPath, "/", "\")

                        If InStr(fileSubPath, "\") > 0 Then
                            fileSubPath = fileSubPath.Substring(InStrRev(fileSubPath, "\"), fileSubPath.Length - InStrRev(fileSubPath, "\"))
                        End If

                        newPath = strSYSDBPfad & "\" & fileSubPath
                        filePath = strSYSDBPfad & "\"
                        If System.IO.File.Exists(newPath) Then
                            System.Diagnostics.Process.Start(newPath)
                        End If
                    End If

                Case "URI"
                    Dim uriAction As PDFUriAction = CType(pdfannotation.Action, PDFUriAction)

                    aktSubPath = uriAction.URI

                    ' The URI prefix is removed in three spellings before checking for internal
                    ' link markers.
                    uri = Replace(aktSubPath, "URI:", "")
                    uri = Replace(uri, "Uri:", "")
                    uri = Replace(uri, "uri:", "")

                    ' "LNK|" and "LINK|" mark internal links and are searched case-insensitively.
                    ' InStr is 1-based, so adding the marker length minus one gives the 0-based
                    ' index after the bar: for "LNK|42", InStr is 1, aktPos becomes 4 and the
                    ' target is "42"; for "LINK|42", aktPos becomes 5 and the target is also "42".
                    If InStr(UCase(uri), "LNK|") > 0 Then
                        e.Cancel = True

                        Dim aktPos As Long = InStr(UCase(uri), "LNK|")
                        aktPos = aktPos + 3
                        uri = uri.Substring(aktPos, uri.Length - aktPos)

                        OpenLink(uri, Me.ParentForm)
                    ElseIf InStr(UCase(uri), "LINK|") > 0 Then
                        e.Cancel = True

                        Dim aktPos As Long = InStr(UCase(uri), "LINK|")
                        aktPos = aktPos + 4
                        uri = uri.Substring(aktPos, uri.Length - aktPos)

                        OpenLink(uri, Me.ParentForm)
                    Else
                        Dim aktHTTP As Boolean = False

                        uri = uri.Trim()

                        If UCase(uri).StartsWith("HTTP://") Then
                            aktHTTP = True
                        End If

                        If UCase(uri).StartsWith("HTTPS://") Then
                            aktHTTP = True
                        End If

                        If UCase(uri).StartsWith("FTP://") Then
                            aktHTTP = True
                        End If

                        If aktHTTP = False Then
                            uri = "http://" + uri
                        End If

                        e.Cancel = True

                        Dim zielUri As System.Uri = Nothing
                        ' The shell is asked to open the address only if it parses as an absolute
                        ' URI with an http, https or ftp scheme; anything else is silently
                        ' dropped.
                        If System.Uri.TryCreate(uri, System.UriKind.Absolute, zielUri) AndAlso _
                            (zielUri.Scheme = System.Uri.UriSchemeHttp OrElse _
                             zielUri.Scheme = System.Uri.UriSchemeHttps OrElse _
                             zielUri.Scheme = System.Uri.UriSchemeFtp) Then
                            Process.Start(zielUri.AbsoluteUri)
                        End If
                    End If
                Case "GOTO"

                Case Else
                    e.Cancel = True
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pdfPageView_PageNumberChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pdfPageView.PageNumberChanged
        'da diese Meldung bereits beim Start kommt müssen wir Abfangen das noch kein Fehler kommt
        'die Seitenanzahl kann noch nicht abgefragtw erden!
        Try
            ' Refreshes the page label with the same formulas as MakeDaten, reloads the comments
            ' for the new page when an article is open, and re-applies search highlighting once a
            ' search has run.
            If intAktStartSeite = 1 Then
                txtSeitenanzahl.Text = (pdfPageView.PageNumber + 1) & " von " & pdfPageView.Document.Pages.Count
            Else
                txtSeitenanzahl.Text = (pdfPageView.PageNumber - intAktStartSeite + 2) & " (" & (2 - intAktStartSeite) & " bis " & (pdfPageView.Document.Pages.Count - intAktStartSeite + 1) & ")"
            End If

            If Not strIDArtikel = "" Then
                KommentareDatenlesen()
            End If

            If incrementalSearchStarted = True Then
                pdfPageView.SearchText(strAktSuchenText, O2S.Components.PDFView4NET.Text.PDFHighlightSearchResultsMode.AllResults)
                pdfPageView.Refresh()
            End If
        Catch ex As Exception
            ' If the document is not ready yet, the label shows "0" instead of an error.
            txtSeitenanzahl.Text = "0"
        End Try

    End Sub




    ''' <summary>
    ''' PageNumber is 0-based. On the first page, this button and butNavPrev move to the previous
    ''' article through GetNextIDArtikel(..., False) instead of a page; without an article id they
    ''' do nothing there.
    ''' </summary>
    Private Sub butNavFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNavFirst.Click
        If pdfPageView.PageNumber = 0 Then
            'back
            If Not strIDArtikel = "" Then
                GetNextIDArtikel(strIDArtikel, False)
            End If
        Else
            pdfPageView.GoToFirstPage()
        End If
    End Sub

    Private Sub butNavPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNavPrev.Click
        If pdfPageView.PageNumber = 0 Then
            'back
            If Not strIDArtikel = "" Then
                GetNextIDArtikel(strIDArtikel, False)
            End If
        Else
            pdfPageView.GoToPrevPage()
        End If
    End Sub

    ''' <summary>
    ''' On the last page (count equals index + 1), this button and butNavLast move to the next
    ''' article through GetNextIDArtikel(..., True); otherwise they navigate within the document.
    ''' </summary>
    Private Sub butNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNavNext.Click
        If pdfPageView.Document.Pages.Count = pdfPageView.PageNumber + 1 Then
            If Not strIDArtikel = "" Then
                GetNextIDArtikel(strIDArtikel, True)
            End If
        Else
            pdfPageView.GoToNextPage()
        End If
    End Sub

    Private Sub butNavLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNavLast.Click
        If pdfPageView.Document.Pages.Count = pdfPageView.PageNumber + 1 Then
            If Not strIDArtikel = "" Then
                GetNextIDArtikel(strIDArtikel, True)
            End If
        Else
            pdfPageView.GoToLastPage()
        End If
    End Sub

    ''' <summary>
    ''' Acts only on Enter. With offset 1 a number from 1 to the page count jumps to index number -
    ''' 1, and anything outside that range just restores the label.
    ''' </summary>
    Private Sub txtSeitenanzahl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSeitenanzahl.KeyPress
        Dim aktWert As Long

        If e.KeyChar = ChrW(Keys.Enter) Then
            If IsNumeric(txtSeitenanzahl.Text) Then
                aktWert = CLng(txtSeitenanzahl.Text)

                If intAktStartSeite = 1 Then
                    If aktWert <= pdfPageView.Document.Pages.Count And aktWert > 0 Then
                        pdfPageView.PageNumber = aktWert - 1
                    Else
                        txtSeitenanzahl.Text = (pdfPageView.PageNumber + 1) & " von " & pdfPageView.Document.Pages.Count
                    End If
                Else
                    ' With an offset S, typed labels are turned back into indexes as value + S -
                    ' 2: with S = 3, typing 1 goes to index 2. A value below the first label jumps
                    ' to index 0, and a value above the last label leaves the page unchanged and
                    ' restores the label.
                    If aktWert < (2 - intAktStartSeite) Then
                        aktWert = 0
                        pdfPageView.PageNumber = aktWert

                        txtSeitenanzahl.Text = (pdfPageView.PageNumber - intAktStartSeite + 2) & " (" & (2 - intAktStartSeite) & " bis " & (pdfPageView.Document.Pages.Count - intAktStartSeite + 1) & ")"
                    ElseIf aktWert <= (pdfPageView.Document.Pages.Count - intAktStartSeite + 1) Then
                        pdfPageView.PageNumber = aktWert + intAktStartSeite - 2

                        txtSeitenanzahl.Text = (pdfPageView.PageNumber - intAktStartSeite + 2) & " (" & (2 - intAktStartSeite) & " bis " & (pdfPageView.Document.Pages.Count - intAktStartSeite + 1) & ")"
                    Else
                        txtSeitenanzahl.Text = (pdfPageView.PageNumber - intAktStartSeite + 2) & " (" & (2 - intAktStartSeite) & " bis " & (pdfPageView.Document.Pages.Count - intAktStartSeite + 1) & ")"
                    End If
                End If
            Else
                ' Non-numeric input restores the current label, or shows "0" when the document has
                ' no pages.
                If pdfPageView.Document.Pages.Count > 0 Then
                    If intAktStartSeite = 1 Then
                        txtSeitenanzahl.Text = (pdfPageView.PageNumber + 1) & " von " & pdfPageView.Document.Pages.Count
                    Else
                        txtSeitenanzahl.Text = (pdfPageView.PageNumber - intAktStartSeite + 2) & " (" & (2 - intAktStartSeite) & " bis " & (pdfPageView.Document.Pages.Count - intAktStartSeite + 1) & ")"
                    End If
                Else
                    txtSeitenanzahl.Text = "0"
                End If
            End If

            ' Selecting the whole text means the next number typed replaces the label instead of
            ' being appended to it.
            txtSeitenanzahl.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Same select-all on focus, so a page number can be typed straight away.
    ''' </summary>
    Private Sub txtSeitenanzahl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeitenanzahl.GotFocus
        txtSeitenanzahl.SelectAll()
    End Sub
End Class

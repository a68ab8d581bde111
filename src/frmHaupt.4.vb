' The form's data lifecycle is managed here: resetting everything, filling the article result
' list, and opening articles from the list or from favourites. Datenloeschen empties the search
' fields, trees, combo, MDI children and all global tables, then lets TabellenAnlegen create fresh
' empty objects. ListFillArtikel picks a loader by action string, removes duplicate IDArtikel rows
' from dtArtikelListe, binds the grid, sizes its columns and shows the hit count. The
' bolArchiviert flag set there is also read by dgArtikel_InitializeLayout to show or hide the
' "Ungültig ab" column. Both openArtikel and the favourites tree pass a key of the form
' "IDArtikel|ArtikelDatei" to OpenPDF.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi
Imports System.Globalization


Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form



#Region "Datenloeschen"

    ''' <summary>
    ''' Resets the whole window to an empty state; layout is suspended and the wait cursor shown
    ''' until the end, and bolAufbau stays True until the tables have been recreated.
    ''' </summary>
    Public Sub Datenloeschen()
        Me.Cursor = Cursors.WaitCursor
        Me.SuspendLayout()

        bolAufbau = True

        'Suche
        txtVolltextSuchen.Text = ""
        txtMISALORNummer.Text = ""
        txtAbkuerzung.Text = ""
        txtBezeichnung.Text = ""
        txtSuchbegriffe.Text = ""
        txtSuchbegriffeSuchen.Text = ""

        'Aktualisierungsdatum
        lblUpdatedatum.Text = ""
        'Update-Button
        butUpdate.Visible = False
        ToolTip1.SetToolTip(butUpdate, "")

        ' The search is marked as unchanged together with the cleared search fields.
        bolSucheGeaendert = False


        'Inhalt
        tvInhalt.Nodes.Clear()
        tvArchiv.Nodes.Clear()


        ' Combos füllen (Produktgruppen)
        cmbIDProduktgruppe.DataSource = Nothing
        cmbIDProduktgruppe.Items.Clear()


        'MDI Meldungen werden geschlossen
        Dim fs As System.Windows.Forms.FormWindowState = Windows.Forms.FormWindowState.Maximized
        Dim c As Form
        ' MdiChildren returns an array of the children, so closing each one inside the loop does
        ' not disturb the iteration.
        For Each c In MdiChildren
            c.Close()
        Next

        ' Daten aus DataTables löschen
        dtLizenzen.Clear()
        dtAppLizenzen.Clear()
        dtProduktgruppen.Clear()
        dtProduktionen.Clear()
        dtNews.Clear()
        dtAppLizenzenArtikel.Clear()
        dtAppArtikel.Clear()
        dtAppArtikelLink.Clear()
        dtArtikelGruppe.Clear()
        dtArtikelArtikelgruppen.Clear()
        dtArtikelSuchbegriff.Clear()
        dtArtikelArtikelSuchbegriff.Clear()
        dtArtikelLink.Clear()
        dtArtikel.Clear()

        dsArtikelListe.Clear()


        'DataTables freigeben und löschen
        dtLizenzen.Dispose()
        dtAppLizenzen.Dispose()
        dtProduktgruppen.Dispose()
        dtProduktionen.Dispose()
        dtNews.Dispose()
        dtAppLizenzenArtikel.Dispose()
        dtAppArtikel.Dispose()
        dtAppArtikelLink.Dispose()
        dtArtikelGruppe.Dispose()
        dtArtikelArtikelgruppen.Dispose()
        dtArtikelSuchbegriff.Dispose()
        dtArtikelArtikelSuchbegriff.Dispose()
        dtArtikelLink.Dispose()
        dtArtikel.Dispose()
        dsArtikelListe.Dispose()

        ' This also replaces dsFavoriten and dsVerlauf, which were neither cleared nor disposed
        ' above.
        TabellenAnlegen()


        bolAufbau = False


        ' Liste ausblenden
        panListBack.Height = 60
        ShowPanListBack(False)
        ' Lets pending window messages, such as repaints from closed MDI children and the
        ' collapsed panel, run before layout resumes.
        Application.DoEvents()


        Me.ResumeLayout()
        Me.Refresh()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>Creates the global tables and data sets anew, empty.</summary>
    Private Sub TabellenAnlegen()
        dtLizenzen = New DataTable
        dtAppLizenzen = New DataTable
        dtProduktgruppen = New DataTable
        dtProduktionen = New DataTable
        dtNews = New DataTable
        dtAppLizenzenArtikel = New DataTable
        dtAppArtikel = New DataTable
        dtAppArtikelLink = New DataTable
        dtArtikelGruppe = New DataTable
        dtArtikelArtikelgruppen = New DataTable
        dtArtikelSuchbegriff = New DataTable
        dtArtikelArtikelSuchbegriff = New DataTable
        dtArtikelLink = New DataTable
        dtArtikel = New DataTable

        ' The new set has no tables, so ListFillArtikel can only run after a loader has added a
        ' table named "dtArtikelListe" to it.
        dsArtikelListe = New DataSet

        dsFavoriten = New DataSet
        dsVerlauf = New DataSet
    End Sub

#End Region

#Region "Artikel nach Gruppen filtern"

    ''' <summary>
    ''' strAction chooses the loader, and strID is the group, search term or numeric article ID that
    ''' the chosen case expects; an unknown action loads nothing but still runs the dedupe, binding
    ''' and count steps on the current contents.
    ''' </summary>
    Public Sub ListFillArtikel(ByVal strAction As String, Optional ByVal strID As String = "")

        Me.Cursor = Cursors.WaitCursor

        Me.SuspendLayout()

        ' Reset on every call and set True only for archive, "ungueltig"/"alle" full-text search
        ' and single-reference results; it controls the extra column and is passed to OpenInhalt.
        bolArchiviert = False


        Select Case strAction
            Case "Artikelgruppe"
                ShowPanListBack(True)
                MakeDataArtikelgruppe(strID)
            Case "ArtikelgruppeArchiv"
                ShowPanListBack(True)
                MakeDataArtikelgruppeArchiv(strID)
                bolArchiviert = True
            Case "Suchbegriff"
                ShowPanListBack(True)
                MakeDataArtikelSuchbegriff(strID)
            Case "Volltextsuche"
                ShowPanListBack(True)
                MakeDataArtikelSuchen(txtVolltextSuchen.Text, txtMISALORNummer.Text, txtAbkuerzung.Text, txtBezeichnung.Text, txtSuchbegriffe.Text, CStr(optArchiv.Value))
                Select Case optArchiv.Value
                    Case "gueltig"
                    Case "ungueltig"
                        bolArchiviert = True
                    Case "alle"
                        bolArchiviert = True
                End Select
            Case "Einzelbezug"
                ShowPanListBack(True)
                ' CLng throws for a non-numeric strID, including the default empty string.
                MakeDataAppArtikel(CLng(strID))
                bolArchiviert = True
            Case "Leeren"
                ' After clearing, the rest of the method still runs, so the count branch shows the
                ' "not found" message and collapses the panel.
                dsArtikelListe.Tables("dtArtikelListe").Clear()
                ShowPanListBack(False)
        End Select


        'doppelte Zeilen löschen
        Dim strOLD As String = ""
        Dim strNEW As String = ""
        ' Select returns a separate array sorted by IDArtikel, so duplicates are adjacent and only
        ' the first of each run is kept; for IDs 7, 3, 7 the order becomes 3, 7, 7 and the last
        ' row is deleted.
        For Each r As DataRow In dsArtikelListe.Tables("dtArtikelListe").Select("", "IDArtikel")
            strOLD = r("IDArtikel")
            If Not strOLD = strNEW Then
                strNEW = r("IDArtikel")
                r.BeginEdit()
                r.EndEdit()
            Else
                r.Delete()
            End If
        Next
        ' Commits the deletions so that Rows.Count further down counts only the kept rows.
        dsArtikelListe.Tables("dtArtikelListe").AcceptChanges()

        dsArtikelListe.Tables("dtArtikelListe").DefaultView.Sort = "Artikelnr, Abkuerzung, Bezeichnung"
        dgArtikel.DataSource = dsArtikelListe.Tables("dtArtikelListe").DefaultView
        dsArtikelListe.Tables("dtArtikelListe").DefaultView.ApplyDefaultSort = True


        ' Spaltenbreite anpassen
        If bolArchiviert Then
            dgArtikel.DisplayLayout.Bands(0).Columns(7).Hidden = False
            If panListBack.Width > 540 Then
                dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = panListBack.Width - 430
            Else
                dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 3 * 35 + 5
            End If
        Else
            dgArtikel.DisplayLayout.Bands(0).Columns(7).Hidden = True
            If panListBack.Width > 470 Then
                dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = panListBack.Width - 360
            Else
                dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 3 * 35 + 5
            End If
        End If

        dgArtikel.Refresh()


        ' Anzahl Ergebnisse im Link Dokumenteliste anzeigen
        If dsArtikelListe.Tables("dtArtikelListe").Rows.Count = 0 Then
            lblDokumenteAnzahl.Text = "Gefundene Dokumente: Die gesuchte Veröffentlichung ist in diesem Paket leider nicht enthalten."
            butListe.Visible = False

            Me.SuspendLayout()

            Try
                panListBack.Height = 60
            Catch ex As Exception
            End Try

            Me.ResumeLayout()
            Me.Refresh()

        Else
            lblDokumenteAnzahl.Text = "Gefundene Dokumente: " & dsArtikelListe.Tables("dtArtikelListe").Rows.Count
            butListe.Visible = True

            ' The panel is expanded only from the collapsed height, so a height the user has set
            ' is kept.
            If panListBack.Height = 60 Then
                Try
                    panListBack.Height = intPanListeHeightMax
                Catch ex As Exception
                End Try
            End If
        End If

        Application.DoEvents()

        ' Selektion initialisieren
        MakeArtikelSelectionClear()

        Me.ResumeLayout()
        Me.Refresh()

        ' Anzeige- Inhalte
        OpenInhalt("Dokumentliste", bolArchiviert)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs when the grid lays out its bound data; columns are addressed by position, so the column
    ''' order of dtArtikelListe must match these indices (0 and 1 hidden, 2 to 7 captioned, 8 to 11
    ''' hidden). The width rules repeat those in ListFillArtikel and have to be kept in step with
    ''' them.
    ''' </summary>
    Private Sub dgArtikel_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles dgArtikel.InitializeLayout

        ' Grid vorbereiten
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand

        ' Editing und Deleting nicht ermöglichen
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False

        ' RowSelectors unsichtbar machen
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False

        ' Nur einzelne rows zum Selektieren erlauben
        e.Layout.Override.MaxSelectedRows = 1

        ' Ermöglichen, per click die row zu selektieren
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

        'Zeilen farbig gestalten
        e.Layout.Override.RowAppearance.BackColor = Color.FromArgb(245, 245, 245)
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(245, 245, 224)


        'Spalten ausblenden
        e.Layout.Bands(0).Columns(0).Hidden = True
        e.Layout.Bands(0).Columns(1).Hidden = True

        If bolArchiviert Then
            e.Layout.Bands(0).Columns(7).Hidden = False
        Else
            e.Layout.Bands(0).Columns(7).Hidden = True
        End If
        e.Layout.Bands(0).Columns(8).Hidden = True
        e.Layout.Bands(0).Columns(9).Hidden = True
        e.Layout.Bands(0).Columns(10).Hidden = True
        e.Layout.Bands(0).Columns(11).Hidden = True

        ' Spaltenköpfe benennen
        e.Layout.Bands(0).Columns(2).Header.Caption = "MISALOR Nr."
        e.Layout.Bands(0).Columns(3).Header.Caption = "Abkürzung"
        e.Layout.Bands(0).Columns(4).Header.Caption = "Titel"
        e.Layout.Bands(0).Columns(5).Header.Caption = "Aufnahme"
        e.Layout.Bands(0).Columns(6).Header.Caption = "Änderung"
        e.Layout.Bands(0).Columns(7).Header.Caption = "Ungültig ab"

        ' The year of inclusion shows only the year, while the change date shows the German month
        ' name plus the year.
        e.Layout.Bands(0).Columns(5).Format = "yyyy"
        e.Layout.Bands(0).Columns(5).FormatInfo = CultureInfo.CreateSpecificCulture("de")
        e.Layout.Bands(0).Columns(6).Format = "MMMM, yyyy"
        e.Layout.Bands(0).Columns(6).FormatInfo = CultureInfo.CreateSpecificCulture("de")

        'Spaltenbreiten Verteilen
        e.Layout.Bands(0).Columns(2).Width = 80
        e.Layout.Bands(0).Columns(3).Width = 90
        e.Layout.Bands(0).Columns(5).Width = 70
        e.Layout.Bands(0).Columns(6).Width = 100
        If bolArchiviert Then
            e.Layout.Bands(0).Columns(7).Width = 70
            If panListBack.Width > 540 Then
                e.Layout.Bands(0).Columns(4).Width = panListBack.Width - 430
            Else
                e.Layout.Bands(0).Columns(4).Width = 3 * 35 + 5
            End If
        Else
            If panListBack.Width > 470 Then
                e.Layout.Bands(0).Columns(4).Width = panListBack.Width - 360
            Else
                e.Layout.Bands(0).Columns(4).Width = 3 * 35 + 5
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes before and after dropping the active row, the active cell and every selected row,
    ''' cell and column, so the grid redraws with nothing highlighted.
    ''' </summary>
    Private Sub MakeArtikelSelectionClear()
        dgArtikel.Refresh()
        dgArtikel.ActiveRow = Nothing
        dgArtikel.ActiveCell = Nothing
        dgArtikel.Selected.Rows.Clear()
        dgArtikel.Selected.Cells.Clear()
        dgArtikel.Selected.Columns.Clear()
        dgArtikel.Refresh()
    End Sub

#End Region

#Region "Artikel anzeigen"

    Private Sub dgArtikel_DoubleClickRow(sender As Object, e As DoubleClickRowEventArgs) Handles dgArtikel.DoubleClickRow
        ' The hidden first column must hold the value that openArtikel matches against IDArtikel.
        openArtikel(e.Row.Cells(0).Text)
    End Sub
    ''' <summary>
    ''' Finds the list row for strID, builds the key "IDArtikel|ArtikelDatei" and a title "Artikelnr
    ''' Abkuerzung Bezeichnung (issue month - expiry month)", then opens the PDF; if no row matches,
    ''' nothing happens.
    ''' </summary>
    Private Sub openArtikel(Optional ByVal strID As String = "")

        Dim dr As DataRow
        Dim drs() As DataRow = dsArtikelListe.Tables("dtArtikelListe").Select("IDArtikel='" & strID & "'")
        Dim strText As String
        Dim strKey As String

        If drs.Length > 0 Then
            dr = drs(0)

            If Not IsDBNull(dr("IDArtikel")) Then strKey = dr("IDArtikel")
            strKey = strKey & "|"
            If Not IsDBNull(dr("ArtikelDatei")) Then strKey = strKey & dr("ArtikelDatei")

            ' Null parts are skipped; if Artikelnr is null and Abkuerzung is "AB", the text starts
            ' " AB", and the Trim below removes that leading space.
            If Not IsDBNull(dr("Artikelnr")) Then strText = dr("Artikelnr")
            If Not IsDBNull(dr("Abkuerzung")) Then strText = strText & " " & dr("Abkuerzung")
            If Not IsDBNull(dr("Bezeichnung")) Then strText = strText & " " & dr("Bezeichnung")
            If Not IsDBNull(dr("Ausgabedatum")) Then
                strText = strText & " (" & Format(dr("Ausgabedatum"), "MMMM yyyy")
                If Not IsDBNull(dr("Ausserkraftdatum")) Then strText = strText & " - " & Format(dr("Ausserkraftdatum"), "MMMM yyyy")
                strText = strText & ")"
            End If

            strText = Trim(strText)

            ' A non-empty Suchtext opens the document through OpenPDFSuchen with that text; null
            ' or empty text uses plain OpenPDF.
            If Not IsDBNull(dr("Suchtext")) Then
                If dr("Suchtext") <> "" Then
                    OpenPDFSuchen(strKey, strText, Me, dr("Suchtext"))
                Else
                    OpenPDF(strKey, strText, Me, False)
                End If
            Else
                OpenPDF(strKey, strText, Me, False)
            End If

        End If

    End Sub

#End Region

#Region "Produktgruppe"
    ''' <summary>
    ''' The combo is unbound and emptied before the product-group view is bound again; the sort is
    ''' set on the table's shared DefaultView and stays there for other users of that view.
    ''' </summary>
    Private Sub DropdownFill()

        cmbIDProduktgruppe.DataSource = Nothing

        Dim dv As DataView
        dv = dtProduktgruppen.DefaultView
        dv.Sort = "IDINTProduktgruppe"

        cmbIDProduktgruppe.Items.Clear()

        cmbIDProduktgruppe.DataSource = dv
        cmbIDProduktgruppe.DisplayMember = "Bezeichnung"
        cmbIDProduktgruppe.ValueMember = "IDLizenzen"

    End Sub
#End Region


#Region "Treeview Favoriten"

    Public Sub TreeFillFavoriten()

        ' Without a favourites data set, the tree is only emptied.
        If IsNothing(dsFavoriten) Then
            tvFavoriten.Nodes.Clear()
        Else

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The tree is rebuilt in one batched update, with bolAufbau raised while nodes are
            ' added; afterwards all nodes are expanded and none is left selected.
            tvFavoriten.BeginUpdate()

            tvFavoriten.Nodes.Clear()

            bolAufbau = True

            NodeFillFavoriten()

            bolAufbau = False


            tvFavoriten.ExpandAll()

            tvFavoriten.EndUpdate()

            tvFavoriten.SelectedNodes.Clear()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Works on a copy so the helper columns added here never reach dsFavoriten, which must contain
    ''' a table "Favoriten" with the columns ID and GAm.
    ''' </summary>
    Private Sub NodeFillFavoriten()

        Dim dsFav As DataSet
        Dim dr As DataRow
        Dim drArt() As DataRow
        Dim drA As DataRow
        Dim bolDateiVorhanden As Boolean
        Dim strTitel As String
        Dim strTag As String
        Dim strDataKey As String

        dsFav = dsFavoriten.Copy
        dsFav.Tables("Favoriten").Columns.Add("Titel", System.Type.GetType("System.String"))
        dsFav.Tables("Favoriten").Columns.Add("Tag", System.Type.GetType("System.String"))
        dsFav.Tables("Favoriten").Columns.Add("DataKey", System.Type.GetType("System.String"))
        dsFav.Tables("Favoriten").Columns.Add("DateiVorhanden", System.Type.GetType("System.Boolean"))

        Dim bolBoth As Boolean = True
        bolBoth = True

        Dim nodeFavoriten As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Index As Long
        Dim Key As Date
        Dim strKey As String
        Dim strTitle As String = ""
        Dim strBez As String
        Dim strArea As String = ""

        Index = 1
        For Each dr In dsFav.Tables("Favoriten").Select("", "GAm DESC")
            bolDateiVorhanden = False
            strBez = ""
            strArea = ""
            strKey = ""
            ' Each favourite is looked up first in dtArtikel (tag "A") and only then in
            ' dtAppArtikel (tag "E"); if it is in neither, DateiVorhanden stays False.
            drArt = dtArtikel.Select("IDArtikel='" & dr("ID") & "'")
            If drArt.Length > 0 Then
                bolDateiVorhanden = True
                drA = drArt(0)
                If Not IsDBNull(drA("Artikelnr")) Then strBez = drA("Artikelnr")
                If Not IsDBNull(drA("Abkuerzung")) Then strBez = strBez & " " & drA("Abkuerzung")
                If Not IsDBNull(drA("Bezeichnung")) Then strBez = strBez & " " & drA("Bezeichnung")
                If Not IsDBNull(drA("Ausgabedatum")) Then
                    strBez = strBez & " (" & Format(drA("Ausgabedatum"), "MMMM yyyy")
                    If Not IsDBNull(drA("Ausserkraftdatum")) Then strBez = strBez & " - " & Format(drA("Ausserkraftdatum"), "MMMM yyyy")
                    strBez = strBez & ")"
                End If

                strBez = Trim(strBez)
                strArea = "A"
                ' Same key format as in openArtikel, so OpenPDF receives identical keys from both
                ' paths.
                strKey = drA("IDArtikel") & "|" & drA("ArtikelDatei")
            Else
                drArt = dtAppArtikel.Select("IDArtikel='" & dr("ID") & "'")
                If drArt.Length > 0 Then
                    bolDateiVorhanden = True
                    drA = drArt(0)
                    If Not IsDBNull(drA("Artikelnr")) Then strBez = drA("Artikelnr")
                    If Not IsDBNull(drA("Abkuerzung")) Then strBez = strBez & " " & drA("Abkuerzung")
                    If Not IsDBNull(drA("Bezeichnung")) Then strBez = strBez & " " & drA("Bezeichnung")
                    If Not IsDBNull(drA("Ausgabedatum")) Then
                        strBez = strBez & " (" & Format(drA("Ausgabedatum"), "MMMM yyyy")
                        If Not IsDBNull(drA("Ausserkraftdatum")) Then strBez = strBez & " - " & Format(drA("Ausserkraftdatum"), "MMMM yyyy")
                        strBez = strBez & ")"
                    End If

                    strBez = Trim(strBez)
                    strArea = "E"
                    strKey = drA("IDArtikel") & "|" & drA("ArtikelDatei")
                End If
            End If
            dr("Titel") = strBez
            dr("Tag") = strArea
            dr("DataKey") = strKey
            dr("DateiVorhanden") = bolDateiVorhanden
        Next
        dsFav.Tables("Favoriten").AcceptChanges()

        ' Only favourites whose article was found become nodes, ordered by title; the earlier GAm
        ' ordering does not affect the tree order.
        For Each dr In dsFav.Tables("Favoriten").Select("DateiVorhanden=True", "Titel")
            ' Keys "1", "2", … are unique because the nodes were cleared beforehand and Index only
            ' counts upward.
            nodeFavoriten = tvFavoriten.Nodes.Add(Index.ToString)
            Index = Index + 1
            With nodeFavoriten
                .Text = dr("Titel").ToString
                .Tag = dr("Tag").ToString
                .DataKey = dr("DataKey").ToString
                .Override.NodeAppearance.Image = 3
                .Override.SelectedNodeAppearance.Image = 3
            End With
        Next

        dsFav.Dispose()


    End Sub


    Private Sub tvFavoriten_DoubleClick(sender As Object, e As EventArgs) Handles tvFavoriten.DoubleClick

        If Not IsNothing(tvFavoriten.ActiveNode) Then
            ' Tag "D" deliberately does nothing; article nodes open the PDF with their stored key
            ' and node text, without a search term.
            Select Case tvFavoriten.ActiveNode.Tag
                Case "D"
                Case "A", "E"
                    OpenPDF(tvFavoriten.ActiveNode.DataKey, tvFavoriten.ActiveNode.Text, Me, False)
            End Select
        End If

    End Sub

#End Region

#Region "Treeview Verlauf"
    ''' <summary>
    ''' Follows the same batched rebuild as the favourites tree, but without a check of dsVerlauf
    ''' for Nothing and without raising bolAufbau.
    ''' </summary>
    Public Sub TreeFillVerlauf()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        tvVerlauf.BeginUpdate()

        tvVerlauf.Nodes.Clear()

        NodeFillVerlauf()

        tvVerlauf.ExpandAll()

        tvVerlauf.EndUpdate()

        tvVerlauf.SelectedNodes.Clear()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

End Class

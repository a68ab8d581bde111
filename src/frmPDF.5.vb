' Drives the PDF viewer form's zoom controls, its full-text search, the favourites menu entries,
' the centring of the page-navigation panel, and the editing and deletion of page comments. A
' search starts from either of two search boxes, txtSuchen and txtSearch, which copy their text
' into each other. The search term goes to SeltaTia.modSuchen.DoSearchIndexSeiten together with
' strIDArtikel; TreefillSearch turns the returned rows into result nodes, and the viewer
' highlights every hit. Double-clicking a result node moves the viewer to that page. The flags
' bolAufbau, bolSucheGeaendert and incrementalSearchStarted are shared by the search handlers and
' decide when the result tree is cleared.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports O2S.Components.PDFView4NET.Interactive
Imports O2S.Components.PDFView4NET.Text

Partial Public Class frmPDF
    Inherits System.Windows.Forms.Form

#Region " Deklarationen "

    '###############################
    ' Steuerelemente
    '###############################

    '###############################
    ' Variablen
    '###############################

    ' Baum wird nach Suche aufgebaut
    ' Suchtext wurde geändert (für Inkrementalsuche)
#End Region

#Region " Private Funktionen "

    ''' <summary>
    ''' Selecting the whole page-count text on mouse down, and again on double-click, lets a new
    ''' value be typed over it instead of being inserted into the old text.
    ''' </summary>
    Private Sub txtSeitenanzahl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSeitenanzahl.MouseDown
        Me.txtSeitenanzahl.SelectAll()
    End Sub
    Private Sub txtSeitenanzahl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeitenanzahl.DoubleClick
        Me.txtSeitenanzahl.SelectAll()
    End Sub

    Private Sub pdfPageView_ZoomChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pdfPageView.ZoomChanged
        ' 6400 percent is the ceiling here and also the top step of ZoomMinus and ZoomPlus. The
        ' box then shows the zoom as a whole number followed by " %", so 150.2 appears as "150 %".
        If pdfPageView.Zoom > 6400 Then
            pdfPageView.Zoom = 6400
        End If
        txtZoomProzent.Text = CLng(pdfPageView.Zoom) & " %"
    End Sub

    Private Sub txtZoomProzent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZoomProzent.KeyPress

        ' Only Enter (character 13) applies the typed value; every other key is left to the text
        ' box as normal input.
        If e.KeyChar = Chr(13) Then
            ' Wurde die ENTER-Taste gedrückt?
            Dim lngNewZoom As Long
            If IsNumeric(Me.txtZoomProzent.Text) = True Then
                ' eine gültige Zahl
                Try
                    ' CLng rounds the entry, so "250" sets 250 percent and "12.6" sets 13. A
                    ' number too large for Long ends up as 0 and is rejected below.
                    lngNewZoom = CLng(Me.txtZoomProzent.Text)
                Catch ex As OverflowException
                    lngNewZoom = 0
                End Try
                ' Zero and negative entries are rejected by rewriting the box with the current
                ' zoom, so the text never stays out of step with the viewer.
                If lngNewZoom > 0 Then
                    pdfPageView.Zoom = lngNewZoom
                Else
                    Me.txtZoomProzent.Text = CLng(pdfPageView.Zoom) & " %"
                End If
            Else
                ' keine gültige Zahl
                Me.txtZoomProzent.Text = CLng(pdfPageView.Zoom) & " %"
            End If
            ' Selecting the text again after Enter lets the next value replace it directly. The
            ' GotFocus, MouseDown and DoubleClick handlers below do the same for focus changes and
            ' clicks.
            Me.txtZoomProzent.SelectAll()
        End If
    End Sub

    Private Sub txtZoomProzent_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZoomProzent.GotFocus
        Me.txtZoomProzent.SelectAll()
    End Sub

    Private Sub txtZoomProzent_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtZoomProzent.MouseDown
        Me.txtZoomProzent.SelectAll()
    End Sub

    Private Sub txtZoomProzent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZoomProzent.DoubleClick
        Me.txtZoomProzent.SelectAll()
    End Sub

    Private Sub butZoomMinus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butZoomMinus.Click
        ZoomMinus()
    End Sub

    Private Sub butZoomPlus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butZoomPlus.Click
        ZoomPlus()
    End Sub

    Private Sub ZoomOriginal()

    End Sub

    ''' <summary>
    ''' Both fit modes leave the zoom percentage to the viewer; ZoomChanged then updates the
    ''' percentage box.
    ''' </summary>
    Private Sub ZoomFenster()
        pdfPageView.ZoomMode = O2S.Components.PDFView4NET.PDFZoomMode.FitVisible

    End Sub

    Private Sub ZoomFensterbreite()
        pdfPageView.ZoomMode = O2S.Components.PDFView4NET.PDFZoomMode.FitWidth

    End Sub

    Private Sub ZoomMinus()
        Dim lngAktuelleAnzeige As Long

        ' Assigning to a Long turns the zoom into a whole number before the ranges are matched, so
        ' 100.4 is handled as 100.
        lngAktuelleAnzeige = pdfPageView.Zoom
        ' Each range drops to the next lower step of the ladder 1, 10, 25, 50, 75, 100, 125, 150,
        ' 175, 200, 300, 400, 600, 800, 1000, 1200, 1600, 2400, 3200, 6400. For example, 130 falls
        ' in 126 To 150 and becomes 125, while exactly 125 falls in 101 To 125 and becomes 100. At
        ' 1 the zoom stays at 1, and zero or below matches no case and is left unchanged.
        Select Case lngAktuelleAnzeige
            Case 1 To 10
                pdfPageView.Zoom = 1
            Case 11 To 25
                pdfPageView.Zoom = 10
            Case 26 To 50
                pdfPageView.Zoom = 25
            Case 51 To 75
                pdfPageView.Zoom = 50
            Case 76 To 100
                pdfPageView.Zoom = 75
            Case 101 To 125
                pdfPageView.Zoom = 100
            Case 126 To 150
                pdfPageView.Zoom = 125
            Case 151 To 175
                pdfPageView.Zoom = 150

            Case 176 To 200
                pdfPageView.Zoom = 175

            Case 201 To 300
                pdfPageView.Zoom = 200

            Case 301 To 400
                pdfPageView.Zoom = 300

            Case 401 To 600
                pdfPageView.Zoom = 400

            Case 601 To 800
                pdfPageView.Zoom = 600

            Case 801 To 1000
                pdfPageView.Zoom = 800
            Case 1001 To 1200
                pdfPageView.Zoom = 1000
            Case 1201 To 1600
                pdfPageView.Zoom = 1200
            Case 1601 To 2400
                pdfPageView.Zoom = 1600
            Case 2401 To 3200
                pdfPageView.Zoom = 2400
            Case 3201 To 6400
                pdfPageView.Zoom = 3200
            Case Is > 6400
                pdfPageView.Zoom = 6400
        End Select
        ' The box is written here directly, so it shows the new step even if ZoomChanged has not
        ' run yet.
        txtZoomProzent.Text = CLng(pdfPageView.Zoom) & " %"

    End Sub

    Private Sub ZoomPlus()
        Dim lngAktuelleAnzeige As Long


        lngAktuelleAnzeige = pdfPageView.Zoom
        ' Climbs the same ladder upward. A value that lies between two steps skips past the next
        ' one: 110 falls in 101 To 125 and becomes 150, while ZoomMinus takes 110 to 100. Anything
        ' from 2401 to 6399 jumps straight to 6400.
        Select Case lngAktuelleAnzeige
            Case 1 To 10
                pdfPageView.Zoom = 25
            Case 11 To 25
                pdfPageView.Zoom = 50
            Case 26 To 50
                pdfPageView.Zoom = 75
            Case 51 To 75
                pdfPageView.Zoom = 100
            Case 76 To 100
                pdfPageView.Zoom = 125
            Case 101 To 125
                pdfPageView.Zoom = 150
            Case 126 To 150
                pdfPageView.Zoom = 175
            Case 151 To 175
                pdfPageView.Zoom = 200
            Case 176 To 200
                pdfPageView.Zoom = 300
            Case 201 To 300
                pdfPageView.Zoom = 400
            Case 301 To 400
                pdfPageView.Zoom = 600
            Case 401 To 600
                pdfPageView.Zoom = 800
            Case 601 To 800
                pdfPageView.Zoom = 1000
            Case 801 To 1000
                pdfPageView.Zoom = 1200
            Case 1001 To 1200
                pdfPageView.Zoom = 1600
            Case 1201 To 1600
                pdfPageView.Zoom = 2400
            Case 1601 To 2400
                pdfPageView.Zoom = 3200

            Case 2401 To 3200
                pdfPageView.Zoom = 6400
            Case 3201 To 6399
                pdfPageView.Zoom = 6400
            ' At or above 6400 nothing changes because 6400 is the ceiling. Zero or below matches
            ' no case and is also left as it is.
            Case Is >= 6400

        End Select
        txtZoomProzent.Text = CLng(pdfPageView.Zoom) & " %"
    End Sub


    Private Sub txtSuchen_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtSuchen.KeyPress
        ' Enter starts the full-text search for the typed term.
        If Asc(e.KeyChar) = 13 Then
            If Not (txtSuchen.Value = Nothing And IsDBNull(txtSuchen.Value)) Then
                If txtSuchen.Text <> "" Then
                    ' The term is kept in strAktSuchenText, which is shared with the other search
                    ' handlers. It is also copied into txtSearch so both boxes show the term that
                    ' produced the results.
                    strAktSuchenText = txtSuchen.Text
                    txtSearch.Text = strAktSuchenText

                    ' The index search fills the table for this term within the current article.
                    ' The table is disposed once TreefillSearch has copied its values into node
                    ' texts, tags and keys.
                    Dim oDataTableSuchIndexSeite As New DataTable
                    SeltaTia.modSuchen.DoSearchIndexSeiten(oDataTableSuchIndexSeite, strAktSuchenText, strIDArtikel)
                    TreefillSearch(oDataTableSuchIndexSeite)
                    oDataTableSuchIndexSeite.Dispose()
                    incrementalSearchStarted = True

                    ' The viewer highlights every occurrence, not only the first, and Refresh
                    ' redraws the page with the highlights.
                    pdfPageView.SearchText(strAktSuchenText, O2S.Components.PDFView4NET.Text.PDFHighlightSearchResultsMode.AllResults)
                    pdfPageView.Refresh()

                    ' Selecting the tab raises SelectedTabChanged, which puts the focus back into
                    ' txtSuchen.
                    tabPDFGesamt.Tabs.Item("Suchen").Selected = True
                Else
                    ' An empty box only clears the stored term; the tree and the viewer highlights
                    ' keep the previous search.
                    strAktSuchenText = ""
                End If
            Else
                strAktSuchenText = ""
            End If
        End If
        ' This runs for every key press, not only Enter, and copies the text into txtSearch once
        ' the key has been applied, so both boxes show the same search.
        Me.BeginInvoke(New Action(Of Control, Control)(AddressOf SuchenSpiegeln), txtSuchen, txtSearch)
    End Sub

    ''' <summary>
    ''' bolAufbau is True during the assignment, so the TextChanged handler treats the copy as
    ''' mirroring and does not clear the result tree. Setting it back to False afterwards lets the
    ''' next typed change be noticed again.
    ''' </summary>
    Private Sub SuchenSpiegeln(ByVal ctlVon As Control, ByVal ctlNach As Control)
        bolAufbau = True
        ctlNach.Text = ctlVon.Text
        bolAufbau = False
    End Sub

    Private Sub txtSuchen_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtSuchen.EditorButtonClick
        Dim oDataTableSuchIndexSeite As DataTable

        ' The button Tag picks the action. "SearchClear" resets the whole search, and
        ' "SearchSearch" runs the same sequence as pressing Enter.
        Select Case e.Button.Tag
            Case "SearchClear"
                ' Clearing empties the tree inside BeginUpdate/EndUpdate and sets both boxes to
                ' DBNull. It also drops the stored term, removes the viewer highlights and sets
                ' incrementalSearchStarted to False, then returns focus to txtSuchen.
                Cursor.Current = Cursors.WaitCursor
                Me.SuspendLayout()
                tvVolltext.BeginUpdate()
                tvVolltext.Nodes.Clear()
                tvVolltext.EndUpdate()
                txtSuchen.Value = DBNull.Value
                txtSearch.Value = DBNull.Value
                strAktSuchenText = ""
                Me.ResumeLayout()
                txtSuchen.Focus()
                pdfPageView.ClearSearch()
                incrementalSearchStarted = False
                Cursor.Current = Cursors.Default
            Case "SearchSearch"
                ' Same steps as the Enter path in txtSuchen_KeyPress: store and mirror the term,
                ' query the index, fill the tree, highlight the hits and show the search tab.
                If Not (txtSuchen.Value = Nothing And IsDBNull(txtSuchen.Value)) Then
                    If txtSuchen.Text <> "" Then
                        strAktSuchenText = txtSuchen.Text
                        txtSearch.Text = strAktSuchenText

                        oDataTableSuchIndexSeite = New DataTable
                        SeltaTia.modSuchen.DoSearchIndexSeiten(oDataTableSuchIndexSeite, strAktSuchenText, strIDArtikel)
                        TreefillSearch(oDataTableSuchIndexSeite)
                        oDataTableSuchIndexSeite.Dispose()
                        incrementalSearchStarted = True

                        pdfPageView.SearchText(strAktSuchenText, O2S.Components.PDFView4NET.Text.PDFHighlightSearchResultsMode.AllResults)
                        pdfPageView.Refresh()

                        tabPDFGesamt.Tabs.Item("Suchen").Selected = True
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Counterpart of txtSuchen_KeyPress with the direction reversed: txtSearch is the source and
    ''' txtSuchen receives the copy.
    ''' </summary>
    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtSearch.KeyPress
        If Asc(e.KeyChar) = 13 Then
            If Not (txtSearch.Value = Nothing And IsDBNull(txtSearch.Value)) Then
                If txtSearch.Text <> "" Then
                    strAktSuchenText = txtSearch.Text
                    txtSuchen.Text = strAktSuchenText

                    Dim oDataTableSuchIndexSeite As New DataTable
                    SeltaTia.modSuchen.DoSearchIndexSeiten(oDataTableSuchIndexSeite, strAktSuchenText, strIDArtikel)
                    TreefillSearch(oDataTableSuchIndexSeite)
                    oDataTableSuchIndexSeite.Dispose()
                    incrementalSearchStarted = True

                    pdfPageView.SearchText(strAktSuchenText, O2S.Components.PDFView4NET.Text.PDFHighlightSearchResultsMode.AllResults)
                    pdfPageView.Refresh()

                    tabPDFGesamt.Tabs.Item("Suchen").Selected = True
                Else
                    strAktSuchenText = ""
                End If
            Else
                strAktSuchenText = ""
            End If
        End If
        ' This runs for every key press, not only Enter, and copies the text into txtSuchen once
        ' the key has been applied, so both boxes show the same search.
        Me.BeginInvoke(New Action(Of Control, Control)(AddressOf SuchenSpiegeln), txtSearch, txtSuchen)
    End Sub

    ''' <summary>
    ''' Handles both boxes. The first change after a search, with bolAufbau and bolSucheGeaendert
    ''' both False, empties the tree because the listed hits no longer match the typed term.
    ''' bolSucheGeaendert then stays True until TreefillSearch resets it, so later edits skip the
    ''' clear.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged, txtSuchen.TextChanged
        If bolAufbau = False Then
            If bolSucheGeaendert = False Then
                bolSucheGeaendert = True
                tvVolltext.Nodes.Clear()
            End If
        End If
        ' bolAufbau is left True after every change. Further changes therefore skip the clear
        ' block until SuchenSpiegeln or TreefillSearch sets it False again.
        bolAufbau = True
    End Sub

    ''' <summary>
    ''' Works like txtSuchen_EditorButtonClick, except that after clearing the focus returns to
    ''' txtSearch.
    ''' </summary>
    Private Sub txtSearch_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtSearch.EditorButtonClick
        Dim oDataTableSuchIndexSeite As DataTable
        Select Case e.Button.Tag
            Case "SearchClear"
                Cursor.Current = Cursors.WaitCursor
                Me.SuspendLayout()
                tvVolltext.BeginUpdate()
                tvVolltext.Nodes.Clear()
                tvVolltext.EndUpdate()
                txtSuchen.Value = DBNull.Value
                txtSearch.Value = DBNull.Value
                strAktSuchenText = ""
                Me.ResumeLayout()
                txtSearch.Focus()
                pdfPageView.ClearSearch()
                incrementalSearchStarted = False
                Cursor.Current = Cursors.Default
            Case "SearchSearch"
                If Not (txtSearch.Value = Nothing And IsDBNull(txtSearch.Value)) Then
                    If txtSearch.Text <> "" Then
                        strAktSuchenText = txtSearch.Text
                        txtSuchen.Text = strAktSuchenText

                        oDataTableSuchIndexSeite = New DataTable
                        SeltaTia.modSuchen.DoSearchIndexSeiten(oDataTableSuchIndexSeite, strAktSuchenText, strIDArtikel)
                        TreefillSearch(oDataTableSuchIndexSeite)
                        oDataTableSuchIndexSeite.Dispose()
                        incrementalSearchStarted = True

                        pdfPageView.SearchText(strAktSuchenText, O2S.Components.PDFView4NET.Text.PDFHighlightSearchResultsMode.AllResults)
                        pdfPageView.Refresh()

                        tabPDFGesamt.Tabs.Item("Suchen").Selected = True
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Unlike the "SearchClear" buttons, this empties only txtSuchen, and it does so through Text
    ''' rather than by setting the value to DBNull.
    ''' </summary>
    Private Sub butLeeren_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Me.SuspendLayout()
        tvVolltext.BeginUpdate()
        tvVolltext.Nodes.Clear()
        tvVolltext.EndUpdate()
        txtSuchen.Text = ""
        strAktSuchenText = ""
        Me.ResumeLayout()
        txtSuchen.Focus()
        pdfPageView.ClearSearch()
        incrementalSearchStarted = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the result tree from a table that must have "Seite" and "Wort" columns. Each row
    ''' becomes one node.
    ''' </summary>
    Public Sub TreefillSearch(ByRef dtSuchIndexSeite As DataTable)
        Dim rowSuchIndexSeite As DataRow
        Dim rowsSuchIndexSeite() As DataRow
        Dim lngzaehl As Long

        Cursor.Current = Cursors.WaitCursor
        tvVolltext.BeginUpdate()
        tvVolltext.Nodes.Clear()

        Dim kNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        ' Suchverlauf
        bolAufbau = True

        If dtSuchIndexSeite.Rows.Count > 0 Then

            Me.SuspendLayout()
            lngzaehl = 1


            ' An empty filter returns every row, sorted by page and then by word. For example, (5,
            ' "Welle") comes before (12, "Achse"), which comes before (12, "Motor").
            rowsSuchIndexSeite = dtSuchIndexSeite.Select("", "Seite, Wort")

            For Each rowSuchIndexSeite In rowsSuchIndexSeite

                ' The counter is raised before the first Add, so node keys start at "2". They only
                ' need to be distinct.
                lngzaehl = lngzaehl + 1
                kNode = tvVolltext.Nodes.Add(lngzaehl.ToString)


                With kNode
                    .Text = "Seite " & rowSuchIndexSeite.Item("Seite") & " - " & rowSuchIndexSeite.Item("Wort")
                    ' The tag "Seite|Wort", for example "12|Motor", is parsed again by
                    ' tvVolltext_DoubleClick. DataKey keeps the page on its own.
                    .Tag = rowSuchIndexSeite.Item("Seite") & "|" & rowSuchIndexSeite.Item("Wort")
                    .DataKey = rowSuchIndexSeite.Item("Seite")

                End With
            Next

            Me.ResumeLayout()
        Else
            ' With no rows a message box reports the empty result, and the tree stays cleared.
            MsgBox("Die Suche brachte kein Ergebnis!", MsgBoxStyle.Information)
        End If

        ' Resetting both flags means the next edit in either search box clears the tree again.
        bolAufbau = False
        bolSucheGeaendert = False
        tvVolltext.EndUpdate()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub tvVolltext_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvVolltext.DoubleClick

        Dim lngSeitenID As Long

        Dim strArrayNodeTag() As String
        Dim lngTaginhalt As Long
        Dim strElement As String


        Dim strWort As String

        If IsNothing(tvVolltext.ActiveNode) = False Then
            ' es wurde auf einen Eintrag im Suchverlauf geklickt
            If Not tvVolltext.ActiveNode.Tag = "0" Then
                Cursor = Cursors.WaitCursor
                ' "12|Motor" splits into page 12 (element 0) and the word "Motor" (element 1). Any
                ' further parts are counted but ignored.
                strArrayNodeTag = Split(tvVolltext.ActiveNode.Tag, "|")
                lngTaginhalt = 0
                For Each strElement In strArrayNodeTag
                    Select Case lngTaginhalt
                        Case 0
                            lngSeitenID = CLng(strElement)
                        Case 1
                            strWort = strElement
                    End Select
                    lngTaginhalt = lngTaginhalt + 1
                Next
                incrementalSearchStarted = True
                ' The viewer's PageNumber is zero-based, as KommentareOeffnen also shows by adding
                ' 1, so result page 12 is shown by setting 11.
                pdfPageView.PageNumber = CInt(lngSeitenID - 1)
                Cursor = Cursors.Default
            End If
        End If


    End Sub


    Private Sub tabPDFGesamt_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tabPDFGesamt.SelectedTabChanged
        Dim strKey As String
        ' A Nothing tab is ignored. Choosing "Suchen" puts the focus in txtSuchen so the user can
        ' type at once.
        If IsNothing(e.Tab) = True Then
            Exit Sub
        End If
        strKey = e.Tab.Key
        Select Case strKey
            Case "Suchen"
                txtSuchen.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Builds a 10-character string by drawing characters one at a time from strZeichen with a
    ''' cryptographic random generator.
    ''' </summary>
    Private Function GetPasswort() As String

        Dim strPasswort As String
        Dim strZeichen As String
        Dim intZeichenNr As Integer

        strPasswort = ""
        strZeichen = "2345679ACDEFGHJKLMNPQRSTUVWXYZ!§$%&*#"
        Using rngZufall As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
            Dim bytZufall(3) As Byte
            While Len(strPasswort) < 10
                rngZufall.GetBytes(bytZufall)
                ' Four random bytes make a UInt32, which is taken modulo the 37 characters of the
                ' set and raised by 1 because Mid counts from 1. A draw of 40 gives 40 Mod 37 = 3,
                ' then 4, which picks "5".
                intZeichenNr = CInt(BitConverter.ToUInt32(bytZufall, 0) Mod CUInt(Len(strZeichen))) + 1

                strPasswort = strPasswort & Mid(strZeichen, intZeichenNr, 1)
            End While
        End Using


        Return strPasswort

    End Function

    ''' <summary>
    ''' Centres the navigation panel in the bottom panel. A width of 800 with a 300-wide navigation
    ''' panel gives Left = 400 - 150 = 250.
    ''' </summary>
    Private Sub panBottom_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panBottom.Resize

        Dim lngbreiteInnen As Integer
        Dim lngbreiteSeitenNavi As Integer

        lngbreiteInnen = panBottom.Width
        lngbreiteSeitenNavi = panSeitennavigation.Width
        ' When the bottom panel is no wider than the navigation panel, the navigation panel is
        ' pinned to the left edge rather than given a negative offset.
        If lngbreiteInnen <= lngbreiteSeitenNavi Then
            panSeitennavigation.Left = 0
        Else
            panSeitennavigation.Left = CInt(lngbreiteInnen / 2 - lngbreiteSeitenNavi / 2)
        End If
        panSeitennavigation.Refresh()
        txtSuchen.Refresh()

    End Sub

    Private Sub CheckFavorit()
        ' Looks up the current article's ID in the Favoriten table of dsFavoriten.
        Dim rowData() As DataRow = dsFavoriten.Tables("Favoriten").Select("ID='" & strIDArtikel & "'")

        If rowData.Length > 0 Then
            ' Artikel ist schon ein Favorit = Auswahl "Zu Favoriten" = ausblenden
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeZuFavorit").SharedProps.Visible = False
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeZuFavorit").SharedProps.Enabled = False
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeVonFavorit").SharedProps.Visible = True
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeVonFavorit").SharedProps.Enabled = True
        Else
            ' Artikel ist kein Favorit = Auswahl "Zu Favoriten" = anzeigen
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeZuFavorit").SharedProps.Visible = True
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeZuFavorit").SharedProps.Enabled = True
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeVonFavorit").SharedProps.Visible = False
            Me.MainUltraToolbarsManager.Tools.Item("mnuAnzeigeVonFavorit").SharedProps.Enabled = False
        End If

        rowData = Nothing

    End Sub

    ''' <summary>
    ''' Double-clicking either comment field opens the same dialog as the edit button.
    ''' </summary>
    Private Sub txtKommentar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKommentar.DoubleClick, txtKommentarDatum.DoubleClick
        KommentareOeffnen()
    End Sub

    Private Sub butKommentarBearbeiten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butKommentarBearbeiten.Click
        KommentareOeffnen()
    End Sub

    ''' <summary>
    ''' Opens the comment dialog modally. It receives the article ID, the current page counted from
    ''' 1, the start page, the window title and the shared comment DataSet.
    ''' </summary>
    Private Sub KommentareOeffnen()

        Dim frmDialogKommentar As New frmKommentar
        ' The dialog is given aktGeaendert, and its IDHaupt is read after the dialog closes to see
        ' whether comments were changed.
        Dim aktGeaendert As New clsGeaendert("", "", "", "")
        frmDialogKommentar.aktGeaendert = aktGeaendert
        frmDialogKommentar.strIDArtikel = strIDArtikel
        frmDialogKommentar.intLocalSeite = pdfPageView.PageNumber + 1
        frmDialogKommentar.intLocalStartSeite = intAktStartSeite
        frmDialogKommentar.strTitel = Me.Text

        frmDialogKommentar.dsKommentar = dsKommentar


        frmDialogKommentar.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        frmDialogKommentar.MaximizeBox = False
        frmDialogKommentar.MinimizeBox = False
        frmDialogKommentar.ShowInTaskbar = False
        frmDialogKommentar.ControlBox = False
        frmDialogKommentar.StartPosition = FormStartPosition.CenterParent
        ' ShowDialog blocks until the dialog closes, so the form is disposed only after the user
        ' has finished with it.
        frmDialogKommentar.ShowDialog()
        frmDialogKommentar.Dispose()

        ' When IDHaupt is "JA", the three comment routines run in the same order used after a
        ' deletion: write, read the file back, then reload.
        If aktGeaendert.IDHaupt = "JA" Then
            KommentareDatenfileSchreiben()
            KommentareDatenfileLesen()
            KommentareDatenlesen()
        End If

    End Sub

    Private Sub butKommentarLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butKommentarLoeschen.Click
        Dim auswahl As DialogResult

        ' Button2 makes "No" the default, so pressing Enter does not delete anything.
        auswahl = MessageBox.Show("Wollen Sie den Kommentar der aktuellen Seite löschen?", "Kommentar löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If auswahl = Windows.Forms.DialogResult.Yes Then

            ' Comment rows store pages relative to the start page. For a viewer at zero-based page
            ' 4 (page 5) with intAktStartSeite 3, the filter is Seite=5-2, that is 3.
            Dim rowData() As DataRow = dsKommentar.Tables("Kommentare").Select("Seite=" & pdfPageView.PageNumber + 1 - (intAktStartSeite - 1), "")
            If rowData.Length > 0 Then
                Dim rowKommentarAendern As DataRow
                rowKommentarAendern = rowData(0)
                ' Only the first matching row is deleted. AcceptChanges then removes it from the
                ' table itself instead of leaving it marked as deleted.
                rowKommentarAendern.Delete()
                dsKommentar.Tables("Kommentare").AcceptChanges()
                Dim FaFilePath As String
                FaFilePath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                Dim strKommentarDatei As String
                strKommentarDatei = FaFilePath & "\SeltaTia\" & strIDArtikel & ".xml"
                ' The data file is only rewritten and read back when it already exists in the
                ' SeltaTia folder under local application data; otherwise the deletion stays in
                ' memory only.
                If File.Exists(strKommentarDatei) = True Then
                    KommentareDatenfileSchreiben()
                    KommentareDatenfileLesen()
                    KommentareDatenlesen()
                End If
            End If
        End If
    End Sub


#End Region

End Class

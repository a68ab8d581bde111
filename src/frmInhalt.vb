' Shows one content window in one of several modes, chosen by strArt before MakeAufbauSelection
' runs: a node tree, an HTML search result page or a grid document list. The constructor hides
' every view. The toolbar handlers move the window into or out of the main window's MDI area, and
' Resize keeps the two toolbar items and the search box in step with that state. Double clicks on
' tree nodes or grid rows, and clicks on result links, become calls to OpenPDF, OpenPDFSuchen or
' OpenRTF, with the node Tag deciding the action. The shared flag bolAufbau is raised while the
' result page or search box is rebuilt, so the Navigating and TextChanged handlers ignore those
' changes.
Imports System.Text

Public Class frmInhalt

    ''' <summary>
    ''' Mode key read by MakeAufbauSelection, the tree double-click dispatch, the form Resize
    ''' handler, CheckPurple and the grid Resize handler. The recognised values are "Suche",
    ''' "Dokumentliste", "Einzelbezug", "Verlauf" and "Favoriten"; any other value, Nothing
    ''' included, takes the default branches. It must be set before MakeAufbauSelection is called.
    ''' </summary>
    Public strArt As String
    ''' <summary>
    ''' When True, grid column 7 (captioned "Ungültig ab") is shown and the title column gets 70
    ''' pixels less room. ListFillArtikel and dgArtikel_InitializeLayout both read it.
    ''' </summary>
    Public bolLocalArchiviert As Boolean = False
    ''' <summary>
    ''' Term used by MakeSearch, which returns at once when it is empty. It is also passed, trimmed,
    ''' to OpenPDFSuchen when a result link is followed, and it is set from txtSearch by Enter or
    ''' the search button.
    ''' </summary>
    Public strAktSuchenText As String = ""
    ''' <summary>
    ''' Guard flag. While it is True, webSuchergebnis_Navigating lets navigation go ahead instead of
    ''' cancelling it, and txtSearch_TextChanged returns early. It is raised around every
    ''' programmatic load of the result page and while the search box is emptied.
    ''' </summary>
    Dim bolAufbau As Boolean
    ''' <summary>
    ''' True from construction until the first Activated event clears it.
    ''' </summary>
    Dim bolFirstView As Boolean
    Dim strGroupe As String

    ''' <summary>
    ''' Hides the search panel and all three views, so nothing shows until MakeAufbauSelection picks
    ''' one. It then sets the toolbar for the docked state, offering only "mnuAnzeigeAusReader". Any
    ''' exception during this setup is swallowed, and ResumeLayout still runs after the Try block,
    ''' so layout is never left suspended.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Icon = My.Resources.MISALORIcon '--> Icon
        Application.DoEvents()
        Me.SuspendLayout()
        Try
            '** panels
            panMainTopSearch.Visible = False
            txtSearch.Visible = False
            Me.webSuchergebnis.Visible = False
            Me.dgArtikel.Visible = False
            tvInhalt.Visible = False


            '** bolFirstView
            bolFirstView = True

            '** Init Tree
            bolAufbau = True
            ' Drops onto the tree are refused, HideSelection False keeps the active node
            ' highlighted when the tree loses focus, and expansion indicators are never drawn.
            tvInhalt.AllowDrop = False
            '** tvInhalt Eigenschaften
            tvInhalt.HideSelection = False
            tvInhalt.Override.ShowExpansionIndicator = Infragistics.Win.UltraWinTree.ShowExpansionIndicator.Never

            '** Toolbars
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = False
            ' The initial toolbar state assumes the form starts as an MDI child. frmPDF_Resize
            ' later re-derives both items from MdiParent.
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = False
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = True
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = True
            ' bolAufbau is True only for the span of this setup, so any handler that tests it
            ' ignores property changes made here.
            bolAufbau = False
            Application.DoEvents()

        Catch exp As System.Exception
        End Try
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Only the first activation changes state; later activations find the flag already False.
    ''' </summary>
    Private Sub frmInhalt_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If bolFirstView = True Then
            bolFirstView = False
        End If

    End Sub

    Private Sub frmHaupt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

#Region "Toolbars"


    ''' <summary>
    ''' Handles the two toolbar items, chosen by tool Key, that attach this window to the main
    ''' window's MDI area or detach it into a free window. Both branches suspend layout while
    ''' re-parenting and swallow exceptions.
    ''' </summary>
    Private Sub RTFUltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "mnuAnzeigeInReader"
                Try
                    '*mdiParent eintragen
                    Me.SuspendLayout()
                    ' Assigning aktfrmHaupt makes the form an MDI child of the main window.
                    ' frmPDF_Resize then offers the detach item and hides txtSearch, because
                    ' MdiParent is set.
                    Me.MdiParent = aktfrmHaupt
                    Me.ResumeLayout()
                    Me.Refresh()
                Catch exp As System.Exception
                End Try
            Case "mnuAnzeigeAusReader"
                ' The size is read before detaching because clearing MdiParent and forcing Normal
                ' state can change it. It is written back afterwards, so the free window keeps the
                ' size it had while docked.
                Dim lngBreite As Long
                Dim lngHoehe As Long
                Try
                    lngBreite = Me.Width
                    lngHoehe = Me.Height
                    Me.SuspendLayout()
                    Me.MdiParent = Nothing
                    Me.StartPosition = FormStartPosition.CenterScreen
                    Me.WindowState = FormWindowState.Normal
                    ' Pending messages from the re-parenting are processed before the saved width
                    ' and height are written back.
                    Application.DoEvents()
                    Me.Width = lngBreite
                    Me.Height = lngHoehe
                    Me.ResumeLayout()
                    Me.Refresh()
                Catch exp As System.Exception
                    ' On failure, layout is still resumed and the form repainted, so it is not
                    ' left with layout suspended.
                    Me.ResumeLayout()
                    Me.Refresh()
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Runs on every resize and matches toolbar and search box to the docking state. A free window
    ''' (no MdiParent) offers "mnuAnzeigeInReader" and shows txtSearch, except in "Dokumentliste"
    ''' mode. A docked window offers "mnuAnzeigeAusReader" and always hides txtSearch.
    ''' </summary>
    Private Sub frmPDF_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        '* Parent = Haupt
        If IsNothing(Me.MdiParent) Then
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = True
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = True
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = False
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = False
            '* Button Search ausblenden
            If strArt = "Dokumentliste" Then
                txtSearch.Visible = False
            Else
                txtSearch.Visible = True
            End If

        Else
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = False
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = False
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = True
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = True
            txtSearch.Visible = False
        End If

    End Sub
#End Region

#Region "MakeAufbau"
    ''' <summary>
    ''' Switches the form to the view for strArt. First the tree is made the visible default and the
    ''' caption set to "Inhaltsverzeichnis"; then each case overrides visibility and caption, or
    ''' calls a tree fill. Layout stays suspended for the whole switch, so the in-between visibility
    ''' states are not drawn.
    ''' </summary>
    Public Sub MakeAufbauSelection()

        Me.SuspendLayout()

        '** panels
        panMainTopSearch.Visible = False
        Me.webSuchergebnis.Visible = False
        Me.dgArtikel.Visible = False
        tvInhalt.Visible = True

        '** Text Form
        Me.Text = "Inhaltsverzeichnis"

        '* Art
        Select Case strArt
            ' Search mode shows the search box and the HTML result browser. The results themselves
            ' are produced by MakeSearch, not here.
            Case "Suche"
                panMainTopSearch.Visible = True
                txtSearch.Visible = True
                Me.webSuchergebnis.Visible = True
                Me.dgArtikel.Visible = False
                tvInhalt.Visible = False
                Me.Text = "Suchergebnisse"

            ' List mode shows the grid and fills it at once through ListFillArtikel, with the
            ' search box hidden.
            Case "Dokumentliste"
                panMainTopSearch.Visible = True
                txtSearch.Visible = False
                Me.webSuchergebnis.Visible = False
                Me.dgArtikel.Visible = True
                tvInhalt.Visible = False
                Me.ListFillArtikel()
                Me.Text = "Dokumentliste"

            ' The three tree modes keep the tree visible from the defaults above. After the fill
            ' call they set both background gradient colours to white, which gives a plain white
            ' tree.
            Case "Einzelbezug"
                Me.TreeFillEinzel()
                tvInhalt.Appearance.BackColor = System.Drawing.Color.White
                tvInhalt.Appearance.BackColor2 = System.Drawing.Color.White

            Case "Verlauf"
                Me.TreeFillVerlauf()
                tvInhalt.Appearance.BackColor = System.Drawing.Color.White
                tvInhalt.Appearance.BackColor2 = System.Drawing.Color.White

            Case "Favoriten"
                Me.TreeFillFavoriten()
                tvInhalt.Appearance.BackColor = System.Drawing.Color.White
                tvInhalt.Appearance.BackColor2 = System.Drawing.Color.White
            ' Any other strArt value falls back to TreeFill and keeps the default caption.
            Case Else
                '** Tree
                Me.TreeFill()

        End Select

        Me.ResumeLayout()


    End Sub
#End Region

    Private Sub TreeFill()


    End Sub
    Private Sub TreeFillDetail(ByRef tvAktuell As Infragistics.Win.UltraWinTree.UltraTree, ByVal intIDBaumArt As Int16, ByVal strProduktgruppe As String, ByVal strIDProduktgruppe As String, ByVal bolLegende As Boolean)


    End Sub

#Region "Events"


#Region "tvInhalt"

    ''' <summary>
    ''' A double click with no active node is ignored. Otherwise the click is dispatched by strArt
    ''' to the handler for that mode; search mode takes no action here.
    ''' </summary>
    Private Sub tvInhalt_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvInhalt.DoubleClick

        '* Knoten vorhanden
        If IsNothing(tvInhalt.ActiveNode) = True Then
            Exit Sub
        End If

        Select Case strArt
            Case "Suche"
                '* eigenes Laden...
            Case "Einzelbezug"
                tvDoubleClickEinzel()
            Case "Verlauf"
                tvDoubleClickVerlauf()
            Case "Favoriten"
                tvDoubleClickFavoriten()
            Case Else
                tvDoubleClickInhalt()
        End Select

    End Sub
    ''' <summary>
    ''' Acts on the node Tag. "I" and "0" do nothing. "LIJ" and "LIN" open the DataKey as a PDF
    ''' titled with the node text. "LIJEx" and "LINEx" first tell the user the document was
    ''' withdrawn, then open it anyway. "7" passes the DataKey to OpenRTF. Any other tag is ignored.
    ''' </summary>
    Private Sub tvDoubleClickInhalt()

        ' Stays empty, so the title given to OpenPDF is just the node text.
        Dim strAktuellerNodeText As String = ""

        '* Struktur
        Select Case tvInhalt.ActiveNode.Tag
            Case "I"
                Exit Sub
            Case "LIJ"
                OpenPDF(tvInhalt.ActiveNode.DataKey, strAktuellerNodeText & tvInhalt.ActiveNode.Text, aktfrmHaupt, False)
                Exit Sub
            Case "LIN"
                OpenPDF(tvInhalt.ActiveNode.DataKey, strAktuellerNodeText & tvInhalt.ActiveNode.Text, aktfrmHaupt, False)
                Exit Sub
            Case "LIJEx"
                MsgBox("Dieses Dokument wurde zurückgezogen", MsgBoxStyle.Information)
                ' The form is repainted after the message box closes and before OpenPDF runs.
                Me.Refresh()
                OpenPDF(tvInhalt.ActiveNode.DataKey, strAktuellerNodeText & tvInhalt.ActiveNode.Text, aktfrmHaupt, False)
                Exit Sub
            Case "LINEx"
                MsgBox("Dieses Dokument wurde zurückgezogen", MsgBoxStyle.Information)
                Me.Refresh()
                OpenPDF(tvInhalt.ActiveNode.DataKey, strAktuellerNodeText & tvInhalt.ActiveNode.Text, aktfrmHaupt, False)
                Exit Sub
            Case "0"
                '* Abschluss
                Exit Sub
            Case "7"
                OpenRTF(tvInhalt.ActiveNode.DataKey, aktfrmHaupt)
            Case Else

        End Select

    End Sub
    ''' <summary>
    ''' Handles nodes of the kind built by NodeFillEinzel; tags "A", "P", "V", "I" and "0" are
    ''' ignored. For a withdrawn node (Tag "Ex"), NodeFillEinzel moved "IDStruktur|DateiDatei" into
    ''' DataKey, so DataKey is opened. For ordinary document nodes the same composite string sits in
    ''' Tag, which is why the Case Else branch passes Tag to OpenPDF.
    ''' </summary>
    Private Sub tvDoubleClickEinzel()

        Select Case tvInhalt.ActiveNode.Tag
            Case "A", "P", "V", "I", "0"
                '* if NOT Ausgabe | Produkt | Abschluss
                Exit Sub
            Case "Ex"
                '* Dokument zurückgezogen
                MsgBox("Dieses Dokument wurde zurückgezogen", MsgBoxStyle.Information)
                Me.Refresh()
                OpenPDF(tvInhalt.ActiveNode.DataKey, tvInhalt.ActiveNode.Text, aktfrmHaupt, False)
                '** Color Purple
                tvInhalt.ActiveNode.Override.NodeAppearance.ForeColor = Color.Purple
                tvInhalt.ActiveNode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
            Case Else
                '** Color Purple
                tvInhalt.ActiveNode.Override.NodeAppearance.ForeColor = Color.Purple
                tvInhalt.ActiveNode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
                ' Example: a row with IDStruktur 12 and DateiDatei "a.pdf" produced the Tag
                ' "12|a.pdf", and that whole string is what OpenPDF receives.
                OpenPDF(tvInhalt.ActiveNode.Tag, tvInhalt.ActiveNode.Text, aktfrmHaupt, False)

        End Select

    End Sub

    ''' <summary>
    ''' Date headers (Tag "D") built by NodeFillVerlauf are ignored. Document nodes are tagged "A"
    ''' or "E" by the table their article was found in, and open their DataKey
    ''' "IDArtikel|DateiDatei" as a PDF. Any other tag does nothing.
    ''' </summary>
    Private Sub tvDoubleClickVerlauf()

        Select Case tvInhalt.ActiveNode.Tag
            Case "D"
                '* Datum
                Exit Sub
            Case "A", "E"
                '* Dokument
                OpenPDF(tvInhalt.ActiveNode.DataKey, tvInhalt.ActiveNode.Text, aktfrmHaupt, False)
        End Select

    End Sub

    ''' <summary>
    ''' Same rule as the history view, applied to nodes built by NodeFillFavoriten. Its document
    ''' nodes carry "A" or "E"; "D" is ignored.
    ''' </summary>
    Private Sub tvDoubleClickFavoriten()

        Select Case tvInhalt.ActiveNode.Tag
            Case "D"
                '* Datum
                Exit Sub
            Case "A", "E"
                '* Dokument
                OpenPDF(tvInhalt.ActiveNode.DataKey, tvInhalt.ActiveNode.Text, aktfrmHaupt, False)
        End Select

    End Sub
#End Region


#End Region

#Region "Purple Markierung"


#Region "MakePurple"
    ''' <summary>
    ''' Replays the viewed-documents table: each row of dtSYSTEMPVerlauf passes its IDArtikel to
    ''' CheckPurple, so every matching node, and in list mode every matching grid row, is marked.
    ''' Each call walks the whole tree, so the cost grows with rows times nodes.
    ''' </summary>
    Private Sub MakeAufbauCheckPurple()

        For Each aktRow As DataRow In dtSYSTEMPVerlauf.Rows
            '* check Inhalt
            CheckPurple(aktRow.Item("IDArtikel"))
        Next
    End Sub
    ''' <summary>
    ''' Marks every tree node, at any depth, whose DataKey holds the ID strID as viewed. In the document
    ''' list, grid rows are marked too.
    ''' </summary>
    Public Sub CheckPurple(ByVal strID As String)

        Dim aktNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim aktRowDV As Infragistics.Win.UltraWinGrid.UltraGridRow

        '* alle Knoten der ersten Ebene
        For Each aktNode In tvInhalt.Nodes

            '* ID  Artikel
            If Split(aktNode.DataKey, "|")(0) = strID Then
                ' The ID part of the key, before any "|", must equal strID exactly.
                aktNode.Override.NodeAppearance.ForeColor = Color.Purple
                aktNode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
                aktNode.Override.NodeAppearance.FontData.Underline = Infragistics.Win.DefaultableBoolean.True
            End If

            CheckPurpleDetail(strID, aktNode)

        Next

        ' Runs only in list mode, where the grid is the visible view. Rows are compared on their
        ' IDArtikel cell as text, and only the row fore colour changes, without the bold and
        ' underline changes given to tree nodes.
        If strArt = "Dokumentliste" Then
            For Each aktRowDV In Me.dgArtikel.Rows

                If aktRowDV.GetCellValue("IDArtikel").ToString = strID Then
                    aktRowDV.Appearance.ForeColor = Color.Purple
                End If

            Next

        End If

    End Sub
    ''' <summary>
    ''' Depth-first recursion over the children of tnAktuell, with the same test and styling
    ''' CheckPurple applies to its nodes; a node without children ends the recursion. Example: the
    ''' key "12|a.pdf" splits to "12", which matches strID "12" but not "123". A key without "|" is
    ''' compared whole.
    ''' </summary>
    Private Sub CheckPurpleDetail(ByVal strID As String, ByRef tnAktuell As Infragistics.Win.UltraWinTree.UltraTreeNode)

        Dim aktNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        '* alle Knoten der Ebene - 1
        For Each aktNode In tnAktuell.Nodes

            '* ID  Artikel
            If Split(aktNode.DataKey, "|")(0) = strID Then
                aktNode.Override.NodeAppearance.ForeColor = Color.Purple
                aktNode.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
                aktNode.Override.NodeAppearance.FontData.Underline = Infragistics.Win.DefaultableBoolean.True
            End If

            '* Level 3
            CheckPurpleDetail(strID, aktNode)

        Next

    End Sub
#End Region

#End Region

#Region "FillEinzel"

    Public Sub TreeFillEinzel()


    End Sub
    ''' <summary>
    ''' Adds one child under aktTreeNodeParent for each row of aktDataTable, in Titel order, for
    ''' rows whose IDArt is 1, 2 or 3; other IDArt values add no node but still advance the counter.
    ''' intAnzahl is passed ByRef and becomes the node key, so it carries on across calls for
    ''' different parents and keys do not repeat.
    ''' </summary>
    Private Sub NodeFillEinzel(ByRef aktTreeNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByRef aktDataTable As DataTable, ByVal intArt As Int16, ByRef intAnzahl As Long)

        Dim aktDataRow As DataRow
        Dim bolChecked As Boolean = False

        Dim aktNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode = aktTreeNodeParent
        Dim aktNode As Infragistics.Win.UltraWinTree.UltraTreeNode


        '*neu
        For Each aktDataRow In aktDataTable.Select("", "Titel")
            ' The counter is raised before the key is made. Example: starting from 0, the first
            ' row gets the key "1".
            intAnzahl = intAnzahl + 1
            '* IDArt   
            Select Case aktDataRow("IDArt")

                ' IDArt 1 shows the bare title. Cases 2 and 3 below differ only in prefixing
                ' NUMMER when it is not empty.
                Case 1
                    '* Dokument
                    aktNode = aktNodeParent.Nodes.Add(intAnzahl.ToString)
                    With aktNode
                        .Text = aktDataRow("Titel")
                        ' For a live document, the composite "IDStruktur|DateiDatei" goes into Tag
                        ' and the bare IDStruktur into DataKey. tvDoubleClickEinzel opens the Tag
                        ' of such nodes, while CheckPurple matches on DataKey.
                        .Tag = aktDataRow("IDStruktur") & "|" & aktDataRow("DateiDatei")
                        .DataKey = aktDataRow("IDStruktur")
                        .Override.NodeAppearance.Image = My.Resources.picDocument16
                        .Override.SelectedNodeAppearance.Image = My.Resources.picDocument16
                        ' A document already in the viewing history is drawn purple and skips the
                        ' "neu" check. Otherwise a true "neu" flag gives light grey text on green.
                        ' A DBNull flag counts as false.
                        If CheckVerlaufTEMPDokument(aktDataRow("IDStruktur")) = True Then
                            .Override.NodeAppearance.ForeColor = Color.Purple
                        Else
                            If Not IsDBNull(aktDataRow("neu")) Then
                                If aktDataRow("neu") = True Then
                                    .Override.NodeAppearance.ForeColor = Color.LightGray
                                    .Override.NodeAppearance.BackColor = Color.Green
                                End If
                            End If
                        End If
                        ' The "geaendert" and "geloescht" checks run whatever the history check
                        ' found, so a changed or deleted document overrides the purple or green
                        ' styling. Deletion is checked last and wins over a change.
                        If Not IsDBNull(aktDataRow("geaendert")) Then
                            If aktDataRow("geaendert") = True Then
                                .Override.NodeAppearance.ForeColor = Color.LightGray
                                .Override.NodeAppearance.BackColor = Color.Blue
                            End If
                        End If
                        If Not IsDBNull(aktDataRow("geloescht")) Then
                            If aktDataRow("geloescht") = True Then
                                ' A deleted document swaps roles: Tag becomes "Ex", which
                                ' tvDoubleClickEinzel treats as withdrawn, and the composite key
                                ' moves into DataKey so that handler can still open it. Splitting
                                ' that DataKey on "|" in CheckPurple still yields IDStruktur.
                                .Tag = "Ex"
                                .DataKey = aktDataRow("IDStruktur") & "|" & aktDataRow("DateiDatei")
                                .Override.NodeAppearance.ForeColor = Color.LightGray
                                .Override.NodeAppearance.BackColor = Color.Red
                                .Override.NodeAppearance.FontData.Strikeout = Infragistics.Win.DefaultableBoolean.True
                                .Override.NodeAppearance.Image = My.Resources.picDocumentDelete16
                                .Override.SelectedNodeAppearance.Image = My.Resources.picDocumentDelete16
                            End If
                        End If
                    End With   '* Node Eigenschaften

                Case 2
                    aktNode = aktNodeParent.Nodes.Add(intAnzahl.ToString)
                    With aktNode
                        '** Text ändern | Nummer-Titel
                        If aktDataRow("NUMMER") <> "" Then
                            ' Example: NUMMER "4.1" and Titel "Regeln" give "4.1 - Regeln"; an
                            ' empty NUMMER shows only the title.
                            .Text = aktDataRow("NUMMER") & " - " & aktDataRow("Titel")
                        Else
                            .Text = aktDataRow("Titel")

                        End If
                        .Tag = aktDataRow("IDStruktur") & "|" & aktDataRow("DateiDatei")
                        .DataKey = aktDataRow("IDStruktur")
                        .Override.NodeAppearance.Image = My.Resources.picDocument16
                        .Override.SelectedNodeAppearance.Image = My.Resources.picDocument16
                        If CheckVerlaufTEMPDokument(aktDataRow("IDStruktur")) = True Then
                            .Override.NodeAppearance.ForeColor = Color.Purple
                        Else
                            If Not IsDBNull(aktDataRow("neu")) Then
                                If aktDataRow("neu") = True Then
                                    .Override.NodeAppearance.ForeColor = Color.LightGray
                                    .Override.NodeAppearance.BackColor = Color.Green
                                End If
                            End If
                        End If
                        If Not IsDBNull(aktDataRow("geaendert")) Then
                            If aktDataRow("geaendert") = True Then
                                .Override.NodeAppearance.ForeColor = Color.LightGray
                                .Override.NodeAppearance.BackColor = Color.Blue
                            End If
                        End If
                        If Not IsDBNull(aktDataRow("geloescht")) Then
                            If aktDataRow("geloescht") = True Then
                                .Tag = "Ex"
                                .DataKey = aktDataRow("IDStruktur") & "|" & aktDataRow("DateiDatei")
                                .Override.NodeAppearance.ForeColor = Color.LightGray
                                .Override.NodeAppearance.BackColor = Color.Red
                                .Override.NodeAppearance.FontData.Strikeout = Infragistics.Win.DefaultableBoolean.True
                                .Override.NodeAppearance.Image = My.Resources.picDocumentDelete16
                                .Override.SelectedNodeAppearance.Image = My.Resources.picDocumentDelete16
                            End If
                        End If
                    End With   '* Node Eigenschaften

                ' Case 3 repeats the IDArt 2 text, keys and styling unchanged.
                Case 3
                    '* LI
                    aktNode = aktNodeParent.Nodes.Add(intAnzahl.ToString)
                    With aktNode
                        '** Text ändern | Nummer-Titel
                        If aktDataRow("NUMMER") <> "" Then
                            .Text = aktDataRow("NUMMER") & " - " & aktDataRow("Titel")
                        Else
                            .Text = aktDataRow("Titel")

                        End If
                        .Tag = aktDataRow("IDStruktur") & "|" & aktDataRow("DateiDatei")
                        .DataKey = aktDataRow("IDStruktur")
                        .Override.NodeAppearance.Image = My.Resources.picDocument16
                        .Override.SelectedNodeAppearance.Image = My.Resources.picDocument16
                        If CheckVerlaufTEMPDokument(aktDataRow("IDStruktur")) = True Then
                            .Override.NodeAppearance.ForeColor = Color.Purple
                        Else
                            If Not IsDBNull(aktDataRow("neu")) Then
                                If aktDataRow("neu") = True Then
                                    .Override.NodeAppearance.ForeColor = Color.LightGray
                                    .Override.NodeAppearance.BackColor = Color.Green
                                End If
                            End If
                        End If
                        If Not IsDBNull(aktDataRow("geaendert")) Then
                            If aktDataRow("geaendert") = True Then
                                .Override.NodeAppearance.ForeColor = Color.LightGray
                                .Override.NodeAppearance.BackColor = Color.Blue
                            End If
                        End If
                        If Not IsDBNull(aktDataRow("geloescht")) Then
                            If aktDataRow("geloescht") = True Then
                                .Tag = "Ex"
                                .DataKey = aktDataRow("IDStruktur") & "|" & aktDataRow("DateiDatei")
                                .Override.NodeAppearance.ForeColor = Color.LightGray
                                .Override.NodeAppearance.BackColor = Color.Red
                                .Override.NodeAppearance.FontData.Strikeout = Infragistics.Win.DefaultableBoolean.True
                                .Override.NodeAppearance.Image = My.Resources.picDocumentDelete16
                                .Override.SelectedNodeAppearance.Image = My.Resources.picDocumentDelete16
                            End If
                        End If
                    End With   '* Node Eigenschaften

            End Select

        Next

    End Sub
#End Region

#Region "FillVerlauf"
    Public Sub TreeFillVerlauf()

    End Sub
    ''' <summary>
    ''' Builds a two-level history tree from the "Verlauf" table of dsVerlauf, newest first by GAm:
    ''' one header per calendar day, with one document node under it for each entry. Each entry's ID
    ''' is looked up first in dtArtikel (Tag "A"), then in dtAppArtikel (Tag "E"). Entries found in
    ''' neither table are skipped and create no header. Headers and documents share one key counter.
    ''' </summary>
    Private Sub NodeFillVerlauf()

        '** Datum
        Dim aktdatum As DateTime
        Dim aktdatumAlt As DateTime
        Dim bolErsterVerlaufseintrag As Boolean = True
        Dim strdatum As String = ""
        '** Artikel
        Dim aktDataRow As DataRow
        Dim aktDataRowArtikel As DataRow
        Dim aktDataRowS As DataRow()
        Dim aktAusgabeText As String
        Dim strAktStrukturID As String
        Dim bolFound As Boolean
        Dim strAktTitel As String = ""
        Dim strAktDatum As String = ""

        '** TreeNode
        Dim intNodeIndex As Long = 1
        Dim aktTreeNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim aktTreeNode2 As Infragistics.Win.UltraWinTree.UltraTreeNode

        ' Descending GAm order is what makes the grouping work. Entries from the same day arrive
        ' one after another, so a new header is needed only when the day differs from the previous
        ' found entry.
        For Each aktDataRow In dsVerlauf.Tables("Verlauf").Select("", "GAm DESC")
            bolFound = False
            strAktTitel = ""
            strAktStrukturID = ""
            aktAusgabeText = ""

            '* Artikel Daten
            '** Artikel Eigene
            aktDataRowS = dtArtikel.Select("IDArtikel='" & aktDataRow("ID") & "'", "")

            ' The ID is placed in quotes in the filter text, so the lookup compares it as a string
            ' against IDArtikel. Only the first matching row is used.
            If aktDataRowS.Length > 0 Then
                '* Artikel gefunden
                bolFound = True
                aktDataRowArtikel = aktDataRowS(0)
                If aktDataRowArtikel("NUMMER") <> "" Then
                    strAktTitel = aktDataRowArtikel("NUMMER") & " - " & aktDataRowArtikel("Titel")
                Else
                    strAktTitel = aktDataRowArtikel("Titel")
                End If
                aktAusgabeText = "A"
                ' This "IDArtikel|DateiDatei" format is what tvDoubleClickVerlauf hands to OpenPDF
                ' and what CheckPurple splits on "|".
                strAktStrukturID = aktDataRowArtikel("IDArtikel") & "|" & aktDataRowArtikel("DateiDatei")
            Else

                aktDataRowS = dtAppArtikel.Select("IDArtikel='" & aktDataRow("ID") & "'", "")
                If aktDataRowS.Length > 0 Then
                    '* Artikel gefunden
                    bolFound = True
                    aktDataRowArtikel = aktDataRowS(0)
                    If aktDataRowArtikel("NUMMER") <> "" Then
                        strAktTitel = aktDataRowArtikel("NUMMER") & " - " & aktDataRowArtikel("Titel")
                    Else
                        strAktTitel = aktDataRowArtikel("Titel")
                    End If
                    aktAusgabeText = "E"
                    strAktStrukturID = aktDataRowArtikel("IDArtikel") & "|" & aktDataRowArtikel("DateiDatei")


                End If
            End If

            '* Node
            If bolFound = True Then

                '* Datum
                If bolErsterVerlaufseintrag = True Then

                    ' The time of day is dropped by formatting GAm as ddMMyy and parsing it back,
                    ' which leaves midnight of the same day. Example: an entry at 16:05 becomes
                    ' that day at 00:00.
                    bolErsterVerlaufseintrag = False
                    aktdatum = aktDataRow("GAm")
                    strAktDatum = aktdatum.ToString("ddMMyy")
                    aktdatum = System.DateTime.ParseExact(strAktDatum, "ddMMyy", _
                            New System.Globalization.DateTimeFormatInfo())

                    '** alter DATUM
                    aktdatumAlt = aktDataRow("GAm")
                    strdatum = aktdatumAlt.ToString("ddMMyy")
                    aktdatumAlt = System.DateTime.ParseExact(strdatum, "ddMMyy", _
                                            New System.Globalization.DateTimeFormatInfo())


                    '**** TreeNode
                    aktTreeNode1 = tvInhalt.Nodes.Add(intNodeIndex.ToString)
                    intNodeIndex = intNodeIndex + 1
                    '***** Node Eigenschaften
                    With aktTreeNode1
                        ' The header text is the full weekday name followed by dd.MM.yyyy, in the
                        ' current culture.
                        .Text = aktdatum.ToString("dddd, dd.MM.yyyy")
                        .Tag = "D"
                        ' Headers carry Tag "D", which the history double-click handler ignores,
                        ' and the tree's own double-click action is switched off for them.
                        .Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.None
                        .Override.NodeAppearance.FontData.SizeInPoints = 10
                        .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        .Override.NodeAppearance.Image = My.Resources.picCalendarGray16
                        .Override.SelectedNodeAppearance.Image = My.Resources.picCalendarGray16
                    End With   '<-- Node Eigenschaften: Datum
                Else
                    aktdatum = aktDataRow("GAm")
                    strAktDatum = aktdatum.ToString("ddMMyy")
                    aktdatum = System.DateTime.ParseExact(strAktDatum, "ddMMyy", _
                                            New System.Globalization.DateTimeFormatInfo())

                    ' Both sides are midnight values, so entries from the same calendar day
                    ' compare equal whatever their times.
                    If aktdatum <> aktdatumAlt Then

                        aktdatumAlt = aktdatum
                        '**** TreeNode
                        aktTreeNode1 = tvInhalt.Nodes.Add(intNodeIndex.ToString)
                        intNodeIndex = intNodeIndex + 1
                        '***** Node Eigenschaften
                        With aktTreeNode1
                            .Text = aktdatum.ToString("dddd, dd.MM.yyyy")
                            .Tag = "D"
                            .Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.None
                            .Override.NodeAppearance.FontData.SizeInPoints = 10
                            .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                            .Override.NodeAppearance.Image = My.Resources.picCalendarGray16
                            .Override.SelectedNodeAppearance.Image = My.Resources.picCalendarGray16
                        End With   '<-- Node Eigenschaften: Datum
                    End If

                End If

                '* Artikel

                '**** TreeNode
                aktTreeNode2 = aktTreeNode1.Nodes.Add(intNodeIndex.ToString)
                ' The document node goes under the most recent header, which is the header for
                ' this entry's day.
                intNodeIndex = intNodeIndex + 1
                '***** Node Eigenschaften
                With aktTreeNode2
                    .Text = strAktTitel
                    .Tag = aktAusgabeText
                    .DataKey = strAktStrukturID
                    .Override.NodeAppearance.Image = My.Resources.picDocument16
                    .Override.SelectedNodeAppearance.Image = My.Resources.picDocument16
                End With   '<-- Node Eigenschaften: Artikel
            End If
        Next


    End Sub
#End Region
#Region "FillFavoriten"
    Public Sub TreeFillFavoriten()

    End Sub
    ''' <summary>
    ''' Builds a flat favourites list sorted by title. It works on a copy of dsFavoriten, so the
    ''' helper columns it adds never reach the shared data set. A first pass resolves each favourite
    ''' ID to a title, tag and key: a licensed dtArtikel row gives "A", a dtAppArtikel row gives
    ''' "E". A second pass adds nodes only for rows marked DateiVorhanden.
    ''' </summary>
    Private Sub NodeFillFavoriten()

        '** Clone
        Dim dsNewFavoriten As DataSet = dsFavoriten.Copy

        '** Artikel
        Dim aktDataRow As DataRow
        Dim aktDataRowArtikel As DataRow
        Dim aktDataRowS As DataRow()
        Dim bolFound As Boolean

        '** DS
        dsNewFavoriten.Tables("Favoriten").Columns.Add("Titel", Type.GetType("System.String"))
        ' The helper columns hold each result of the first pass, so the second pass can filter and
        ' sort with a single Select.
        dsNewFavoriten.Tables("Favoriten").Columns.Add("Tag", Type.GetType("System.String"))
        dsNewFavoriten.Tables("Favoriten").Columns.Add("DataKey", Type.GetType("System.String"))
        dsNewFavoriten.Tables("Favoriten").Columns.Add("DateiVorhanden", Type.GetType("System.Boolean"))

        '** Check Branch OK
        Dim bolBranchOK As Boolean = True

        '** Datum
        Dim aktdatum As Date
        Dim aktdatumAlt As Date
        Dim strdatum As String = ""
        '** Artikel
        Dim aktAusgabeText As String
        Dim strAktStrukturID As String
        Dim strAktTitel As String = ""
        Dim strAktDatum As String = ""


        '** TreeNode
        Dim intNodeIndex As Long = 1
        Dim aktTreeNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode

        '* DS Neu
        For Each aktDataRow In dsNewFavoriten.Tables("Favoriten").Select("", "GAm DESC")
            '* Standard
            bolFound = False
            ' All outputs are reset for each row, so an unresolved favourite stores empty strings
            ' with DateiVorhanden False.
            strAktTitel = ""
            aktAusgabeText = ""
            strAktStrukturID = ""

            '* Artikel Daten
            '** Artikel Eigene
            aktDataRowS = dtArtikel.Select("IDArtikel='" & aktDataRow("ID") & "'", "")
            ' Any dtArtikel match ends the search, even when LizenzOK is False: dtAppArtikel is
            ' tried only when dtArtikel has no row at all.
            If aktDataRowS.Length > 0 Then
                '* Artikel gefunden

                aktDataRowArtikel = aktDataRowS(0)

                ' A row found in dtArtikel without LizenzOK does not count as found.
                If aktDataRowArtikel("LizenzOK") = True Then
                    bolFound = True
                    If aktDataRowArtikel("NUMMER") <> "" Then
                        strAktTitel = aktDataRowArtikel("NUMMER") & " - " & aktDataRowArtikel("Titel")
                    Else
                        strAktTitel = aktDataRowArtikel("Titel")
                    End If

                    aktAusgabeText = "A"
                    strAktStrukturID = aktDataRowArtikel("IDArtikel") & "|" & aktDataRowArtikel("DateiDatei")
                End If
            Else
                aktDataRowS = dtAppArtikel.Select("IDArtikel='" & aktDataRow("ID") & "'", "")
                If aktDataRowS.Length > 0 Then
                    '* Artikel gefunden
                    bolFound = True
                    aktDataRowArtikel = aktDataRowS(0)
                    If aktDataRowArtikel("NUMMER") <> "" Then
                        strAktTitel = aktDataRowArtikel("NUMMER") & " - " & aktDataRowArtikel("Titel")
                    Else
                        strAktTitel = aktDataRowArtikel("Titel")
                    End If
                    aktAusgabeText = "E"
                    strAktStrukturID = aktDataRowArtikel("IDArtikel") & "|" & aktDataRowArtikel("DateiDatei")
                End If
            End If


            '** Neu
            aktDataRow("Titel") = strAktTitel
            ' Select returns the table's own rows, so these assignments land in the copied table
            ' that the second pass reads.
            aktDataRow("Tag") = aktAusgabeText
            aktDataRow("DataKey") = strAktStrukturID
            aktDataRow("DateiVorhanden") = bolFound


        Next
        dsNewFavoriten.Tables("Favoriten").AcceptChanges()

        ' Only resolved rows are shown, ordered by the composed title, so the GAm order of the
        ' first pass does not reach the tree.
        For Each aktDataRow In dsNewFavoriten.Tables("Favoriten").Select("DateiVorhanden=True", "Titel")


            '**** TreeNode
            aktTreeNode1 = tvInhalt.Nodes.Add(intNodeIndex.ToString)
            intNodeIndex = intNodeIndex + 1
            '***** Node Eigenschaften
            With aktTreeNode1
                .Text = aktDataRow("Titel").ToString
                .Tag = aktDataRow("Tag").ToString
                .DataKey = aktDataRow("DataKey").ToString

                ' The image is set by index here, while the other fill methods assign resource
                ' bitmaps.
                .Override.NodeAppearance.Image = 3
                .Override.SelectedNodeAppearance.Image = 3
            End With   '<-- Node Eigenschaften: Artikel


        Next

        '** Cleanup
        dsNewFavoriten.Dispose()

    End Sub
#End Region

    ''' <summary>
    ''' Repaints the whole tree on every scroll step.
    ''' </summary>
    Private Sub tvInhalt_Scroll(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.TreeScrollEventArgs) Handles tvInhalt.Scroll

        Me.tvInhalt.Refresh()

    End Sub

#Region "Artikel Liste"
    ''' <summary>
    ''' Binds the grid to the default view of the "dtArtikelListe" table in dsArtikelListe, then
    ''' sets column 7 visibility and the title width from bolLocalArchiviert. The row count goes to
    ''' lblAnzahl, and the selection is cleared so the list starts with no active or selected row.
    ''' Cursor and layout are restored at the end.
    ''' </summary>
    Public Sub ListFillArtikel()

        Me.Cursor = Cursors.WaitCursor
        Me.SuspendLayout()
        Me.dgArtikel.DataSource = dsArtikelListe.Tables("dtArtikelListe").DefaultView
        dsArtikelListe.Tables("dtArtikelListe").DefaultView.ApplyDefaultSort = True
        ' Column 4 (Titel) takes the space left by the fixed columns: 430 pixels are reserved with
        ' column 7 shown and 360 without, the difference being column 7's 70. Example: a
        ' 1000-pixel grid gives 570 or 640. Below 540 or 470 the width is fixed at 110, which is
        ' exactly the remainder at those limits, so the width never jumps.
        If bolLocalArchiviert = True Then
            Me.dgArtikel.DisplayLayout.Bands(0).Columns(7).Hidden = False
            If Me.dgArtikel.Width > 540 Then
                Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = Me.dgArtikel.Width - 430
            Else
                Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
            End If
        Else
            Me.dgArtikel.DisplayLayout.Bands(0).Columns(7).Hidden = True
            If Me.dgArtikel.Width > 470 Then
                Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = Me.dgArtikel.Width - 360
            Else
                Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
            End If
        End If
        Me.dgArtikel.Refresh()

        ' An empty table gets an explanatory message instead of a count of zero.
        If dsArtikelListe.Tables("dtArtikelListe").Rows.Count = 0 Then
            lblAnzahl.Text = "Gefundene Dokumente: Die gesuchte Veröffentlichung ist in diesem Paket leider nicht enthalten."
        Else
            lblAnzahl.Text = "Gefundene Dokumente: " & dsArtikelListe.Tables("dtArtikelListe").Rows.Count
        End If
        Application.DoEvents()

        ' Clearing happens after binding and column sizing, so nothing set during those steps
        ' stays highlighted.
        Me.MakeArtikelSelectionClear()
        Me.ResumeLayout()
        Me.Refresh()
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Sets up the bound grid as a read-only, single-band list with whole-row, single selection,
    ''' then hides key columns and sets captions, formats and widths by column position. These
    ''' positions assume the column order of dtArtikelListe: 0, 1 and 8 to 11 are hidden, 2 to 6 are
    ''' shown, and 7 follows bolLocalArchiviert.
    ''' </summary>
    Private Sub dgArtikel_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgArtikel.InitializeLayout

        '* Layout
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        '* Add New Row
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        '* Delete Rows
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        '* allow Update
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        '* RowSelector
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 1
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

        '* Colors
        e.Layout.Override.RowAppearance.BackColor = Color.FromArgb(245, 245, 245)
        ' Alternate rows get a slightly different tint from the plain rows.
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(245, 245, 224)

        '* invisible Columns
        '* hide Columns
        e.Layout.Bands(0).Columns(0).Hidden = True
        e.Layout.Bands(0).Columns(1).Hidden = True
        If bolLocalArchiviert = True Then
            e.Layout.Bands(0).Columns(7).Hidden = False
        Else
            e.Layout.Bands(0).Columns(7).Hidden = True
        End If
        e.Layout.Bands(0).Columns(8).Hidden = True
        e.Layout.Bands(0).Columns(9).Hidden = True
        e.Layout.Bands(0).Columns(10).Hidden = True
        e.Layout.Bands(0).Columns(11).Hidden = True

        '** Beschriftung
        e.Layout.Bands(0).Columns(2).Header.Caption = "MISALOR Nr."
        e.Layout.Bands(0).Columns(3).Header.Caption = "Abkürzung"
        e.Layout.Bands(0).Columns(4).Header.Caption = "Titel"
        e.Layout.Bands(0).Columns(5).Header.Caption = "Aufnahme"
        e.Layout.Bands(0).Columns(6).Header.Caption = "Änderung"
        e.Layout.Bands(0).Columns(7).Header.Caption = "Ungültig ab"

        '* Aufnahme-Datum, Änderung-Monat
        e.Layout.Bands(0).Columns(5).Format = "yyyy"
        ' Column 5 shows only the year, and column 6 the month name and year. Both use German
        ' culture, so month names appear in German.
        e.Layout.Bands(0).Columns(5).FormatInfo = System.Globalization.CultureInfo.CreateSpecificCulture("de")
        e.Layout.Bands(0).Columns(6).Format = "MMMM, yyyy"
        e.Layout.Bands(0).Columns(6).FormatInfo = System.Globalization.CultureInfo.CreateSpecificCulture("de")

        '** size  Columns
        e.Layout.Bands(0).Columns(2).Width = 80
        e.Layout.Bands(0).Columns(3).Width = 90
        e.Layout.Bands(0).Columns(5).Width = 70
        e.Layout.Bands(0).Columns(6).Width = 100
        ' The same title-width rule as ListFillArtikel and dgArtikel_Resize; all three places must
        ' stay in step when a column width changes.
        If bolLocalArchiviert = True Then
            e.Layout.Bands(0).Columns(7).Width = 70
            If Me.dgArtikel.Width > 540 Then
                e.Layout.Bands(0).Columns(4).Width = Me.dgArtikel.Width - 430
            Else
                e.Layout.Bands(0).Columns(4).Width = 110
            End If
        Else
            If Me.dgArtikel.Width > 470 Then
                e.Layout.Bands(0).Columns(4).Width = Me.dgArtikel.Width - 360
            Else
                e.Layout.Bands(0).Columns(4).Width = 110
            End If
        End If

    End Sub
    ''' <summary>
    ''' Removes the active row and cell and every selected row, cell and column, with a grid refresh
    ''' before and after.
    ''' </summary>
    Private Sub MakeArtikelSelectionClear()

        Me.dgArtikel.Refresh()

        Me.dgArtikel.ActiveRow = Nothing
        Me.dgArtikel.ActiveCell = Nothing
        Me.dgArtikel.Selected.Rows.Clear()
        Me.dgArtikel.Selected.Cells.Clear()
        Me.dgArtikel.Selected.Columns.Clear()

        Me.dgArtikel.Refresh()

    End Sub

    ''' <summary>
    ''' Recomputes the title width on resize, but only in list mode and only once the grid has a
    ''' band with columns. The guards skip resizes that happen before binding has created them. Here
    ''' the actual visibility of column 7, rather than bolLocalArchiviert, decides how much space is
    ''' reserved.
    ''' </summary>
    Private Sub dgArtikel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgArtikel.Resize

        If strArt = "Dokumentliste" Then
            If Me.dgArtikel.DisplayLayout.Bands.Count > 0 Then
                If Me.dgArtikel.DisplayLayout.Bands(0).Columns.Count > 0 Then
                    If Me.dgArtikel.DisplayLayout.Bands(0).Columns(7).Hidden = False Then
                        If Me.dgArtikel.Width > 540 Then
                            Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = Me.dgArtikel.Width - 430
                        Else
                            Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
                        End If
                    Else
                        If Me.dgArtikel.Width > 470 Then
                            Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = Me.dgArtikel.Width - 360

                        Else
                            Me.dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Column 0 holds the article ID, hidden by the layout; its text is what openArtikel looks up.
    ''' </summary>
    Private Sub dgArtikel_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgArtikel.DoubleClickRow
        '* open Artikel
        Call openArtikel(e.Row.Cells(0).Text)

    End Sub
    ''' <summary>
    ''' Looks up strID in dtArtikelListe. For the first match it builds the key
    ''' "IDArtikel|ArtikelDatei" and a title from Artikelnr, Abkuerzung, Bezeichnung and a
    ''' month-year period, skipping parts that are DBNull. A non-empty Suchtext opens the document
    ''' through OpenPDFSuchen with that text; otherwise OpenPDF is used. No match does nothing.
    ''' </summary>
    Private Sub openArtikel(Optional ByVal strID As String = "")

        Dim aktDataRow As DataRow
        Dim aktDataRowS As DataRow()
        '** Launch
        Dim strAktText As String
        Dim strAktStrukturID As String

        aktDataRowS = dsArtikelListe.Tables("dtArtikelListe").Select("IDArtikel='" & strID & "'")

        If aktDataRowS.Length > 0 Then
            aktDataRow = aktDataRowS(0)
            '*** IDStruktur
            If Not IsDBNull(aktDataRow("IDArtikel")) Then
                strAktStrukturID = aktDataRow("IDArtikel")
            End If
            ' The separator is added even when IDArtikel is DBNull, so the key always contains
            ' "|".
            strAktStrukturID &= "|"
            '*** Artikel ID
            If Not IsDBNull(aktDataRow("ArtikelDatei")) Then
                strAktStrukturID &= aktDataRow("ArtikelDatei")
            End If

            '*** Text Launch
            '**** Artikelnr
            If Not IsDBNull(aktDataRow("Artikelnr")) Then
                strAktText = aktDataRow("Artikelnr")
            End If
            '**** Abkürzung
            If Not IsDBNull(aktDataRow("Abkuerzung")) Then
                strAktText &= " " & aktDataRow("Abkuerzung")
            End If
            '**** Bezeichnung
            If Not IsDBNull(aktDataRow("Bezeichnung")) Then
                strAktText &= " " & aktDataRow("Bezeichnung")
            End If
            '**** fromTime toTime
            If Not IsDBNull(aktDataRow("Ausgabedatum")) Then
                ' The period appears only with an Ausgabedatum; an Ausserkraftdatum alone is
                ' ignored. Example: "12", "ABC" and "Titel" with just an Ausgabedatum give "12 ABC
                ' Titel (month year)".
                strAktText &= " (" & Format(aktDataRow("Ausgabedatum"), "MMMM yyyy")
                If Not IsDBNull(aktDataRow("Ausserkraftdatum")) Then
                    strAktText &= " - " & Format(aktDataRow("Ausserkraftdatum"), "MMMM yyyy")
                End If
                strAktText &= ")"
            End If
            ' Trim removes the leading space left when Artikelnr is DBNull.
            strAktText = Trim(strAktText)

            '** Suchtext
            If Not IsDBNull(aktDataRow("Suchtext")) Then
                If aktDataRow("Suchtext") <> "" Then
                    OpenPDFSuchen(strAktStrukturID, strAktText, aktfrmHaupt, aktDataRow("Suchtext"))
                Else
                    OpenPDF(strAktStrukturID, strAktText, aktfrmHaupt, False)
                End If
            Else
                OpenPDF(strAktStrukturID, strAktText, aktfrmHaupt, False)
            End If
        End If

    End Sub

#End Region

#Region "Suchen"
    ''' <summary>
    ''' Runs the full-text search for strAktSuchenText and shows the hits as HTML in
    ''' webSuchergebnis. DoSearchIndex fills a fresh DataTable; rows without ArtikelTitel are
    ''' dropped and the rest sorted. Each row becomes a link "ID=&lt;IDArtikel&gt;", followed by its
    ''' hit count and snippet. webSuchergebnis_Navigating later parses that link target. Finally
    ''' lblAnzahl reports how many documents were listed and the time taken.
    ''' </summary>
    Public Sub MakeSearch()

        Me.Cursor = Cursors.WaitCursor
        '** Stoppzeit
        Dim dtmVon As DateTime = Now()
        Dim dtmBis As DateTime

        '** only if set
        If strAktSuchenText = "" Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '** Set Text
        txtSearch.Text = strAktSuchenText

        '* Anzeige im Webbrowser

        '** 2. Datenholen
        '* Kopfdaten Artikel


        Dim aktTreeNodeFT As DataTable = New DataTable

        ' After this call the table is read for the columns IDArtikel, ArtikelTitel, bolTitel,
        ' intInhaltAnzahl and strSnippet.
        DoSearchIndex(aktTreeNodeFT, strAktSuchenText)


        ' gesammelte Angaben in ein StringBuilder zusammenfassen
        Dim aktText As New StringBuilder

        '*** Anzahl   
        Dim lngAnzahl As Long = 0

        '** Anzeige
        Dim aktDataRow As DataRow
        Dim strAktText As String
        Dim aktDataRows() As DataRow

        ' The default order puts rows with bolTitel true first, then sorts by title and then by
        ' hit count. With bolSYSSearchHaeufigkeit True, the hit count ranks first instead.
        Dim strAktSortier As String = "bolTitel DESC, ArtikelTitel, intInhaltAnzahl DESC"
        If bolSYSSearchHaeufigkeit = True Then
            '* Suchreihenfolge
            strAktSortier = "intInhaltAnzahl DESC, bolTitel DESC, ArtikelTitel"
        Else
            '* History
            strAktSortier = "bolTitel DESC, ArtikelTitel, intInhaltAnzahl DESC"
        End If

        ' The filter drops rows with an empty title, so lngAnzahl counts only documents that are
        ' actually listed.
        aktDataRows = aktTreeNodeFT.Select("ArtikelTitel<>''", strAktSortier)

        For Each aktDataRow In aktDataRows

            strAktText = ""

            ' Title and snippet are appended to the page as they are. The 'ueber' class is styled
            ' by MakeWebseitenText.
            aktText.Append("<a href='ID=" & aktDataRow("IDArtikel").ToString & "' class='ueber'>" & aktDataRow("ArtikelTitel").ToString & "</a><br />").AppendLine()

            ' Example: intInhaltAnzahl 1 prints "(1 Fundstelle)", 5 prints "(5 Fundstellen)", and
            ' 0 prints no count line.
            If aktDataRow("intInhaltAnzahl") > 0 Then
                If aktDataRow("intInhaltAnzahl") = 1 Then
                    aktText.Append("<b>(1 Fundstelle)</b><br />").AppendLine()
                Else
                    aktText.Append("<b>(" & aktDataRow("intInhaltAnzahl") & " Fundstellen)</b><br />").AppendLine()
                End If
            End If

            If aktDataRow("strSnippet").ToString <> "" Then
                aktText.Append(aktDataRow("strSnippet") & "<br /><br />").AppendLine()

            End If
            lngAnzahl += 1


        Next
        aktTreeNodeFT.Dispose()

        Call Me.MakeWebseitenText(aktText.ToString)


        '*** Anzahl
        dtmBis = Now()
        ' The elapsed time covers the index search and the page build, measured from the start of
        ' the method.
        Dim tsVon As TimeSpan = dtmBis - dtmVon

        If lngAnzahl = 1 Then
            ' The label shows the term, the count in singular or plural wording, the current time
            ' and the elapsed seconds.
            lblAnzahl.Text = "Suche nach """ & strAktSuchenText & """: 1 Dokument gefunden am " & Now().ToLongTimeString & " in " & tsVon.TotalSeconds & " Sek."
        Else
            lblAnzahl.Text = "Suche nach """ & strAktSuchenText & """: " & lngAnzahl & " Dokumente gefunden am " & Now().ToLongTimeString & " in " & tsVon.TotalSeconds & " Sek."
        End If


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Wraps the result fragment in a complete HTML page, with inline CSS for the body text and the
    ''' 'ueber' link class, and loads it into webSuchergebnis.
    ''' </summary>
    Private Sub MakeWebseitenText(ByVal strInhalt As String)

        Dim aktText As New StringBuilder
        Dim strStyle As String = ""

        aktText.Append("<html>").AppendLine()

        aktText.Append("<head>").AppendLine()
        aktText.Append("<title>Ergebnisliste</title>").AppendLine()
        aktText.Append("<meta http-equiv='content-type' content='text/html; charset=utf-8'>").AppendLine()
        aktText.Append("<style type='text/css'>").AppendLine()
        aktText.Append("body").AppendLine()
        aktText.Append("{").AppendLine()
        strStyle = "    background-color: #fff;"
        aktText.Append(strStyle).AppendLine()
        strStyle = "    color: #5b5f5f;"
        aktText.Append(strStyle).AppendLine()
        aktText.Append("    font-family: Segoe UI;").AppendLine()
        aktText.Append("    font-size: 11px;").AppendLine()
        aktText.Append("    width:700px;").AppendLine()
        aktText.Append("}").AppendLine()
        aktText.Append(".ueber").AppendLine()
        aktText.Append("{").AppendLine()
        aktText.Append("   font-family: Segoe UI, Segoe UI;").AppendLine()
        aktText.Append("   font-size: 12px;").AppendLine()
        aktText.Append("   font-weight: bold;").AppendLine()
        aktText.Append("   color: #0d59ab;").AppendLine()
        aktText.Append("   text-decoration: none;").AppendLine()
        aktText.Append("}").AppendLine()
        aktText.Append("</style>").AppendLine()
        aktText.Append("</head>").AppendLine()

        aktText.Append("<body>").AppendLine()
        '* Liste der Dokumente
        aktText.Append(strInhalt)
        aktText.Append("</body>").AppendLine()

        aktText.Append("</html>").AppendLine()

        ' Loading DocumentText starts a navigation of its own. With bolAufbau True,
        ' webSuchergebnis_Navigating lets it through instead of cancelling it, and the DoEvents
        ' calls let that navigation be processed before the flag drops.
        bolAufbau = True
        Application.DoEvents()
        Me.webSuchergebnis.DocumentText = aktText.ToString
        Me.webSuchergebnis.Update()
        Application.DoEvents()
        bolAufbau = False

    End Sub
    ''' <summary>
    ''' Turns clicks on result links into document opens. Outside a rebuild every navigation is
    ''' cancelled, so the browser stays on the result page. The article ID is the text after "ID="
    ''' in the URL. GetArtikelDokumentPDFDaten maps it to a PDF name and a full title, and
    ''' OpenPDFSuchen is called with the trimmed search term only when both are non-empty.
    ''' </summary>
    Private Sub webSuchergebnis_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles webSuchergebnis.Navigating

        '** open Dokument

        Dim aktDaten As DokumentPDFDaten
        Dim intIndex As Int16
        Dim strDokumentID As String
        Dim strAktBezeichnung As String

        If bolAufbau = False Then
            '*** Link cancel
            e.Cancel = True

            '** Link Artikel ID
            If e.Url.ToString <> "" Then

                '* ID
                strDokumentID = e.Url.ToString
                ' Example: for a URL ending in "ID=42", the index of "ID=" plus 3 points at "4",
                ' and Substring returns "42".
                intIndex = strDokumentID.IndexOf("ID=")
                intIndex += 3
                strDokumentID = strDokumentID.Substring(intIndex, strDokumentID.Length - intIndex)

                '* Artikel-ID --> Struktur-ID
                aktDaten = GetArtikelDokumentPDFDaten(strDokumentID)

                '* Daten OK
                If (aktDaten.strPDFName <> "" And aktDaten.strBezeichnungGesamt <> "") Then

                    strAktBezeichnung = aktDaten.strBezeichnungGesamt

                    '* Open
                    OpenPDFSuchen(aktDaten.strPDFName, strAktBezeichnung, aktfrmHaupt, Trim(strAktSuchenText))

                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns at once during rebuilds. Typing alone starts no search; searches start from Enter or
    ''' the search button.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        '* Ende bei Aufbau
        If bolAufbau = True Then
            Exit Sub
        End If


    End Sub
    ''' <summary>
    ''' Enter searches for the current text; an empty box clears strAktSuchenText instead. Other
    ''' keys are ignored.
    ''' </summary>
    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress

        '** Enter
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Return Then


            '** Prüfen Text ist null
            If Not (txtSearch.Value = Nothing And IsDBNull(txtSearch.Value)) Then
                If txtSearch.Text <> "" Then
                    '** text Aktuell
                    strAktSuchenText = txtSearch.Text
                    MakeSearch()
                Else
                    '** text Aktuell clear
                    strAktSuchenText = ""
                End If
            Else
                strAktSuchenText = ""
            End If
        End If

    End Sub


    ''' <summary>
    ''' Dispatches the editor buttons by their Tag. "SearchClear" calls MakeSuchenAllClear.
    ''' "SearchSearch" applies the same non-empty check as Enter, but leaves strAktSuchenText
    ''' unchanged when the box is empty.
    ''' </summary>
    Private Sub txtSearch_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtSearch.EditorButtonClick

        '* Button löschen
        Select Case e.Button.Tag.ToString
            Case "SearchClear"
                MakeSuchenAllClear()

            Case "SearchSearch"
                If Not (txtSearch.Value = Nothing And IsDBNull(txtSearch.Value)) Then
                    If txtSearch.Text <> "" Then
                        strAktSuchenText = txtSearch.Text
                        MakeSearch()
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Resets search mode: empties the box by setting its value to DBNull, blanks the count label
    ''' and loads an empty page into the browser. bolAufbau stays True over both the text change and
    ''' the page load, so the TextChanged and Navigating handlers leave them alone. Focus then
    ''' returns to the search box if it is visible.
    ''' </summary>
    Public Sub MakeSucheClear()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.SuspendLayout()
        '** Text Suche löschen
        txtSearch.Value = System.DBNull.Value
        '** Suchfunktion sperren
        bolAufbau = True
        Application.DoEvents()

        lblAnzahl.Text = ""

        '** Liste löschen
        Dim aktText As New StringBuilder
        aktText.Append("<html>").AppendLine()
        aktText.Append("<head>").AppendLine()
        aktText.Append("<title>Ergebnisliste</title>").AppendLine()
        aktText.Append("<meta http-equiv='content-type' content='text/html; charset=utf-8'>").AppendLine()
        aktText.Append("</head>").AppendLine()
        aktText.Append("<body>").AppendLine()
        aktText.Append("<p></p>").AppendLine()
        aktText.Append("</body>").AppendLine()
        aktText.Append("</html>").AppendLine()
        Me.webSuchergebnis.DocumentText = aktText.ToString
        Me.webSuchergebnis.Update()
        Application.DoEvents()

        '** Suchfunktion freigeben
        bolAufbau = False
        Application.DoEvents()

        Me.ResumeLayout()
        If txtSearch.Visible = True Then
            txtSearch.Focus()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

End Class

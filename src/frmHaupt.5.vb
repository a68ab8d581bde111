' Builds four tree views on the main form and reacts to clicks on them: a history tree grouped by
' day, a content tree of article groups with an optional single-purchase branch, an archive tree,
' and a search-term tree. TreeFill, TreeFillArchiv and TreeFillSuchbegriffe follow the same steps.
' Each wraps the work in BeginUpdate/EndUpdate, clears the tree, holds bolAufbau True while
' building, and prepares data with MakeDatenStichtag for the picker date. Each then adds a bold
' root tagged "I" and recurses over parent-id columns of DataTables. Every node's Tag carries a
' kind code or an "id|file" string, and the AfterSelect and DoubleClick handlers switch on it to
' fill the article list or open a document. Node keys come from the shared counter intAnzahl,
' which each build resets to 1 so keys stay unique within that tree.
Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds day header nodes to tvVerlauf, with one child per history row that matches an article
    ''' or app-article row. Keys come from a local counter starting at 1, and tvVerlauf is not
    ''' cleared here, so it is expected to be empty before the call. Rows that match neither table
    ''' add nothing, not even a day node.
    ''' </summary>
    Private Sub NodeFillVerlauf()
        Dim aktNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim datIDat As DateTime
        Dim rowsCount() As DataRow
        Dim rowQuerySubParent As DataRow
        Dim rowQuery As DataRow
        Dim drVerlauf() As DataRow

        Dim bolFirstNode As Boolean = True
        Dim strIDat As String = ""
        Dim datTempDat As DateTime
        Dim strTempIDat As String = ""

        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        Dim aktTreeNodeChild As Infragistics.Win.UltraWinTree.UltraTreeNode

        Dim strSchluessel As String = ""
        Dim strTitel As String = ""
        Dim strColor As String = ""
        Dim strDataKey As String = ""
        Dim bolDatensatz As Boolean = False

        Dim i As Int64
        Dim intNodeZaehler As Long = 1

        'Sortieren der Tabelle Verlauf
        drVerlauf = dsVerlauf.Tables("Verlauf").Select("", "GAm DESC")

        For Each rowQuerySubParent In drVerlauf

            ' Reset per row so a row that matches neither table cannot reuse the title, tag or key
            ' built for the previous row.
            bolDatensatz = False

            strTitel = ""
            strColor = ""
            strSchluessel = ""
            strDataKey = ""

            'Suche nach Artikel
            rowsCount = dtArtikel.Select("IDArtikel='" & rowQuerySubParent("ID") & "'")
            ' The article table takes precedence. dtAppArtikel is searched only when no article
            ' row has this ID, and only the first matching row is used.
            If rowsCount.Length > 0 Then
                bolDatensatz = True
                rowQuery = rowsCount(0)

                If Not IsDBNull(rowQuery("Artikelnr")) Then strTitel = rowQuery("Artikelnr")
                If Not IsDBNull(rowQuery("Abkuerzung")) Then strTitel = strTitel & " " & rowQuery("Abkuerzung")
                If Not IsDBNull(rowQuery("Bezeichnung")) Then strTitel = strTitel & " " & rowQuery("Bezeichnung")
                If Not IsDBNull(rowQuery("Ausgabedatum")) Then
                    strTitel = strTitel & " (" & Format(rowQuery("Ausgabedatum"), "MMMM yyyy")
                    If Not IsDBNull(rowQuery("Ausserkraftdatum")) Then
                        strTitel = strTitel & " - " & Format(rowQuery("Ausserkraftdatum"), "MMMM yyyy")
                    End If
                    strTitel = strTitel & ")"
                End If

                strTitel = Trim(strTitel)

                ' "A" marks an article entry for tvVerlauf_DoubleClick. The DataKey
                ' "IDArtikel|ArtikelDatei" is handed unchanged to OpenPDF.
                strSchluessel = "A"
                strDataKey = rowQuery("IDArtikel") & "|" & rowQuery("ArtikelDatei")

            Else

                'Suche nach Anwendungsartikel
                rowsCount = dtAppArtikel.Select("IDArtikel='" & rowQuerySubParent("ID") & "'")

                ' Fallback lookup. Title rules match the article branch, but the entry is tagged
                ' "E" instead of "A".
                If rowsCount.Length > 0 Then
                    bolDatensatz = True
                    rowQuery = rowsCount(0)

                    If Not IsDBNull(rowQuery("Artikelnr")) Then strTitel = rowQuery("Artikelnr")
                    If Not IsDBNull(rowQuery("Abkuerzung")) Then strTitel = strTitel & " " & rowQuery("Abkuerzung")
                    If Not IsDBNull(rowQuery("Bezeichnung")) Then strTitel = strTitel & " " & rowQuery("Bezeichnung")
                    If Not IsDBNull(rowQuery("Ausgabedatum")) Then
                        strTitel = strTitel & " (" & Format(rowQuery("Ausgabedatum"), "MMMM yyyy")
                        If Not IsDBNull(rowQuery("Ausserkraftdatum")) Then
                            strTitel = strTitel & " - " & Format(rowQuery("Ausserkraftdatum"), "MMMM yyyy")
                        End If
                        strTitel = strTitel & ")"
                    End If

                    strTitel = Trim(strTitel)

                    strSchluessel = "E"
                    strDataKey = rowQuery("IDArtikel") & "|" & rowQuery("ArtikelDatei")

                End If

            End If

            '1. Knoten für einen Tag
            If bolDatensatz Then

                ' The first matched row always opens a day node. datTempDat then remembers that
                ' day for the comparisons on later rows.
                If bolFirstNode Then
                    bolFirstNode = False

                    strIDat = CDate(rowQuerySubParent("GAm")).ToString("ddMMyy")
                    datIDat = DateTime.ParseExact(strIDat, "ddMMyy", New System.Globalization.DateTimeFormatInfo)

                    strTempIDat = CDate(rowQuerySubParent("GAm")).ToString("ddMMyy")
                    datTempDat = DateTime.ParseExact(strTempIDat, "ddMMyy", New System.Globalization.DateTimeFormatInfo)

                    ' Day nodes and entry nodes draw keys from the same counter, so keys run 1, 2,
                    ' 3, … across both levels in insertion order.
                    aktTreeNode = tvVerlauf.Nodes.Add(intNodeZaehler.ToString)
                    intNodeZaehler += 1

                    With aktTreeNode
                        .Text = datIDat.ToString("dddd, dd.MM.yyyy")
                        .Tag = "D"
                        ' Double-click handling is switched off for day headers. Image 6 is an
                        ' index into the tree's image list, and the same index is used selected
                        ' and unselected, so the icon does not change on selection.
                        .Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.None
                        .Override.NodeAppearance.FontData.SizeInPoints = 10
                        .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        .Override.NodeAppearance.Image = 6
                        .Override.SelectedNodeAppearance.Image = 6
                    End With

                Else

                    strIDat = CDate(rowQuerySubParent("GAm")).ToString("ddMMyy")
                    datIDat = DateTime.ParseExact(strIDat, "ddMMyy", New System.Globalization.DateTimeFormatInfo)

                    ' A new header is created only when the calendar day changes. Otherwise the
                    ' entry joins the current aktTreeNode.
                    If DateTime.Compare(datTempDat, datIDat) <> 0 Then
                        datTempDat = datIDat
                        aktTreeNode = tvVerlauf.Nodes.Add(intNodeZaehler.ToString)
                        intNodeZaehler += 1

                        With aktTreeNode
                            .Text = datIDat.ToString("dddd, dd.MM.yyyy")
                            .Tag = "D"
                            .Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.None
                            .Override.NodeAppearance.FontData.SizeInPoints = 10
                            .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                            .Override.NodeAppearance.Image = 6
                            .Override.SelectedNodeAppearance.Image = 6
                        End With

                    End If
                End If

                ' The entry hangs under the current day node. Its Tag "A" or "E" and its DataKey
                ' are what the double-click handler reads.
                aktTreeNodeChild = aktTreeNode.Nodes.Add(intNodeZaehler.ToString)
                intNodeZaehler += 1
                With aktTreeNodeChild
                    .Text = strTitel
                    .Tag = strSchluessel
                    .DataKey = strDataKey
                    .Override.NodeAppearance.Image = 3
                    .Override.SelectedNodeAppearance.Image = 3
                End With

            End If

        Next

    End Sub

    ''' <summary>
    ''' Only entry nodes ("A" or "E") open a document. Day headers ("D"), and a double-click with no
    ''' active node, do nothing.
    ''' </summary>
    Private Sub tvVerlauf_DoubleClick(sender As Object, e As EventArgs) Handles tvVerlauf.DoubleClick

        If IsNothing(tvVerlauf.ActiveNode) Then
        Else
            With tvVerlauf.ActiveNode
                Select Case .Tag
                    Case "D"
                    Case "A", "E"
                        OpenPDF(tvVerlauf.ActiveNode.DataKey, tvVerlauf.ActiveNode.Text, Me, False)
                End Select
            End With
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds tvInhalt for the current reference date. The root comes first, then the
    ''' single-purchase branch if app licences exist, then the group folders if licences exist. The
    ''' tree ends collapsed except for the root and the single-purchase branch.
    ''' </summary>
    Public Sub TreeFill()
        Cursor.Current = Cursors.WaitCursor

        tvInhalt.BeginUpdate()

        tvInhalt.Nodes.Clear()

        bolAufbau = True

        'Daten verarbeiten
        MakeDatenStichtag(CDate(dtpStichtag.Value))

        Dim FirstNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        'Root Knoten
        FirstNode = tvInhalt.Nodes.Add("1")
        With FirstNode
            ' The caption combines the combo's selected text with a fixed suffix, and Tag "I"
            ' makes the selection and double-click handlers ignore the root.
            .Text = cmbIDProduktgruppe.SelectedText & " MISALOR Struktur"
            .Tag = "I"
            .Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.None
            .Override.NodeAppearance.FontData.SizeInPoints = 10
            .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        End With

        ' The root took key "1", so the counter restarts at 1 and every later node gets 2, 3, …
        ' via the pre-increment in the fill methods.
        intAnzahl = 1

        ' The single-purchase branch exists only when dtAppLizenzen has rows. It always gets key
        ' "2" and carries the global app licence number as DataKey for tvInhalt_AfterSelect.
        If dtAppLizenzen.Rows.Count > 0 Then
            'for one shot users
            intAnzahl += 1
            aktTreeNode = FirstNode.Nodes.Add(intAnzahl.ToString)
            With aktTreeNode
                .Text = "Einzelbezug"
                .Tag = "E"
                .DataKey = intSYSAppLizenznummer

                .Override.NodeAppearance.Image = My.Resources.picFolderBlue16
                .Override.SelectedNodeAppearance.Image = My.Resources.picFolderBlueOpen16

                .Override.NodeAppearance.FontData.SizeInPoints = 10
                .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            End With
            ' Fills the branch with the app-articles of that licence number.
            NodeFillAppDateien(aktTreeNode, intSYSAppLizenznummer)
        End If

        ' Group folders are built only when dtLizenzen has rows, starting from the product group
        ' id as the top-level parent.
        If dtLizenzen.Rows.Count > 0 Then

            'Ordner
            NodeFillOrdner(FirstNode, strSYSIDProduktgruppe)

        End If

        bolAufbau = False

        tvInhalt.CollapseAll()

        FirstNode.Expanded = True
        If dtAppLizenzen.Rows.Count > 0 Then
            aktTreeNode.Expanded = True
        End If

        tvInhalt.EndUpdate()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one leaf per displayable app-article of the given licence number, sorted by article
    ''' number, abbreviation and name. Equal keys are ordered newest Ausgabedatum first.
    ''' </summary>
    Private Sub NodeFillAppDateien(ByRef aktTreeNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal intAppLizenznummer As Long)
        Dim aktDatarow As DataRow
        Dim rowsDA() As DataRow
        Dim strTitel As String
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        'Sortieren der Tabelle
        rowsDA = dtAppArtikel.Select("AppLizenznummer = " & intAppLizenznummer, "Artikelnr, Abkuerzung, Bezeichnung, Ausgabedatum DESC")

        For Each aktDatarow In rowsDA

            ' Rows whose "anzeigen" flag is False are skipped and use no key number.
            If aktDatarow("anzeigen") Then

                intAnzahl += 1

                aktTreeNode = aktTreeNodeParent.Nodes.Add(intAnzahl.ToString)

                strTitel = ""
                With aktTreeNode
                    If Not IsDBNull(aktDatarow("Artikelnr")) Then strTitel = aktDatarow("Artikelnr")
                    If Not IsDBNull(aktDatarow("Abkuerzung")) Then strTitel = strTitel & " " & aktDatarow("Abkuerzung")
                    If Not IsDBNull(aktDatarow("Bezeichnung")) Then strTitel = strTitel & " " & aktDatarow("Bezeichnung")
                    If Not IsDBNull(aktDatarow("Ausgabedatum")) Then
                        strTitel = strTitel & " (" & Format(aktDatarow("Ausgabedatum"), "MMMM yyyy")
                        If Not IsDBNull(aktDatarow("Ausserkraftdatum")) Then
                            strTitel = strTitel & " - " & Format(aktDatarow("Ausserkraftdatum"), "MMMM yyyy")
                        End If
                        strTitel = strTitel & ")"
                    End If

                    strTitel = Trim(strTitel)

                    .Text = strTitel
                    ' Leaf tags hold "IDArtikel|ArtikelDatei" rather than a kind code, so the
                    ' handlers reach these nodes through Case Else. DataKey holds only IDArtikel,
                    ' which tvInhalt_DoubleClick passes to openArtikel.
                    .Tag = aktDatarow("IDArtikel") & "|" & aktDatarow("ArtikelDatei")
                    .DataKey = aktDatarow("IDArtikel")
                    .Override.NodeAppearance.Image = 3
                    .Override.SelectedNodeAppearance.Image = 3
                End With

            End If

        Next aktDatarow

    End Sub

    ''' <summary>
    ''' Depth-first, recursive build of the group folders: the children of a group are the rows
    ''' whose IDArtikelgruppeParent equals its IDArtikelgruppe, sorted by Sortierung then
    ''' Bezeichnung. Keys are assigned in pre-order, so a folder always gets a lower number than its
    ''' descendants. Parent links must form a tree, since a cycle would recurse without end.
    ''' </summary>
    Private Sub NodeFillOrdner(ByRef aktTreeNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal strSelect As String)
        Dim aktDatarow As DataRow
        Dim rowsDA() As DataRow
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        'Sortieren der Tabelle
        rowsDA = dtArtikelGruppe.Select("IDArtikelgruppeParent='" & strSelect & "'", "Sortierung, Bezeichnung")

        For Each aktDatarow In rowsDA

            intAnzahl += 1

            aktTreeNode = aktTreeNodeParent.Nodes.Add(intAnzahl.ToString)

            With aktTreeNode
                .Text = aktDatarow("Bezeichnung")
                .Tag = "G"
                .DataKey = aktDatarow("IDArtikelgruppe")

                .Override.NodeAppearance.Image = My.Resources.picFolderBlue16
                .Override.SelectedNodeAppearance.Image = My.Resources.picFolderBlueOpen16
            End With

            ' Recurses with this folder's id as the next parent. A group with no child rows ends
            ' the recursion because Select returns an empty array.
            NodeFillOrdner(aktTreeNode, aktDatarow("IDArtikelgruppe"))

        Next aktDatarow

    End Sub

    ''' <summary>
    ''' Adds the displayable articles of one group under the given node, newest Ausgabedatum first
    ''' and then by name. The caption is the name plus "(&lt;month&gt; &lt;year&gt;)" when a date
    ''' exists, and tag and key use the same format as NodeFillAppDateien.
    ''' </summary>
    Private Sub NodeFillDateien(ByRef aktTreeNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal strSelect As String)
        Dim aktDatarow As DataRow
        Dim rowsDA() As DataRow
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode


        'Sortieren der Tabelle
        rowsDA = dtArtikelArtikelgruppen.Select("IDArtikelgruppe='" & strSelect & "'", "Ausgabedatum DESC, Bezeichnung")

        For Each aktDatarow In rowsDA

            If aktDatarow("anzeigen") Then

                intAnzahl += 1

                aktTreeNode = aktTreeNodeParent.Nodes.Add(intAnzahl.ToString)

                With aktTreeNode
                    .Text = aktDatarow("Bezeichnung").ToString
                    If Not IsDBNull(aktDatarow("Ausgabedatum")) Then
                        .Text = .Text & " (" & Format(aktDatarow("Ausgabedatum"), "MMMM yyyy") & ")"
                    End If
                    .Tag = aktDatarow("IDArtikel") & "|" & aktDatarow("ArtikelDatei")
                    .DataKey = aktDatarow("IDArtikel")
                    .Override.NodeAppearance.Image = 3
                    .Override.SelectedNodeAppearance.Image = 3
                End With

            End If

        Next aktDatarow

    End Sub

    ''' <summary>
    ''' Fills the article list for the selected node. A group shows its group's articles and the
    ''' single-purchase branch shows its licence's articles. Any leaf (Tag "id|file") shows the
    ''' single-purchase list for the global licence number, while the root ("I") does nothing.
    ''' </summary>
    Private Sub tvInhalt_AfterSelect(sender As Object, e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles tvInhalt.AfterSelect

        If IsNothing(tvInhalt.ActiveNode) Then
        Else
            With tvInhalt.ActiveNode
                Select Case .Tag
                    Case "I"
                    Case "G"
                        ListFillArtikel("Artikelgruppe", tvInhalt.ActiveNode.DataKey)
                    Case "E"
                        ListFillArtikel("Einzelbezug", tvInhalt.ActiveNode.DataKey)
                    Case Else
                        ' Suspending layout batches the control changes made by ListFillArtikel
                        ' into one layout pass; Refresh then forces a repaint.
                        Me.SuspendLayout()
                        ListFillArtikel("Einzelbezug", intSYSAppLizenznummer)
                        Me.ResumeLayout()
                        Me.Refresh()
                End Select
            End With
        End If

    End Sub

    ''' <summary>
    ''' Only leaves react. The list is refreshed first and DoEvents lets it repaint before
    ''' openArtikel runs with the node's DataKey (IDArtikel). Root, group and single-purchase nodes
    ''' do nothing.
    ''' </summary>
    Private Sub tvInhalt_DoubleClick(sender As Object, e As EventArgs) Handles tvInhalt.DoubleClick

        If IsNothing(tvInhalt.ActiveNode) Then
        Else
            With tvInhalt.ActiveNode
                Select Case .Tag
                    Case "I"
                    Case "G", "E"
                    Case Else
                        Me.SuspendLayout()
                        ListFillArtikel("Einzelbezug", intSYSAppLizenznummer)
                        Me.ResumeLayout()
                        Me.Refresh()

                        Application.DoEvents()

                        openArtikel(tvInhalt.ActiveNode.DataKey)
                End Select
            End With
        End If


    End Sub

    ''' <summary>
    ''' Same steps as TreeFill but for tvArchiv: there is no single-purchase branch, and the folders
    ''' are built without checking dtLizenzen first.
    ''' </summary>
    Public Sub TreeFillArchiv()

        Cursor.Current = Cursors.WaitCursor

        tvArchiv.BeginUpdate()

        tvArchiv.Nodes.Clear()

        bolAufbau = True

        'Daten verarbeiten
        MakeDatenStichtag(CDate(dtpStichtag.Value))

        Dim FirstNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        'Root Knoten
        FirstNode = tvArchiv.Nodes.Add("1")
        With FirstNode
            .Text = cmbIDProduktgruppe.SelectedText & " MISALOR Archiv"
            .Tag = "I"
            .Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.None
            .Override.NodeAppearance.FontData.SizeInPoints = 10
            .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        End With

        intAnzahl = 1

        '-- Ordner
        NodeFillOrdnerArchiv(FirstNode, strSYSIDProduktgruppe)

        bolAufbau = False

        tvArchiv.CollapseAll()

        FirstNode.Expanded = True

        tvArchiv.EndUpdate()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Mirrors NodeFillOrdner for the archive tree: same table, filter, sort, key sequence and
    ''' recursion, with folder nodes tagged "G".
    ''' </summary>
    Private Sub NodeFillOrdnerArchiv(ByRef aktTreeNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal strSelect As String)
        Dim aktDatarow As DataRow
        Dim rowsDA() As DataRow
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        'Sortieren der Tabelle
        rowsDA = dtArtikelGruppe.Select("IDArtikelgruppeParent='" & strSelect & "'", "Sortierung, Bezeichnung")

        For Each aktDatarow In rowsDA

            intAnzahl += 1

            aktTreeNode = aktTreeNodeParent.Nodes.Add(intAnzahl.ToString)

            With aktTreeNode
                .Text = aktDatarow("Bezeichnung")
                .Tag = "G"
                .DataKey = aktDatarow("IDArtikelgruppe")

                .Override.NodeAppearance.Image = My.Resources.picFolderBlue16
                .Override.SelectedNodeAppearance.Image = My.Resources.picFolderBlueOpen16
            End With

            NodeFillOrdnerArchiv(aktTreeNode, aktDatarow("IDArtikelgruppe"))

        Next aktDatarow

    End Sub

    ''' <summary>
    ''' Only group folders fill the list, using the archive list mode; the root and anything else
    ''' are ignored.
    ''' </summary>
    Private Sub tvArchiv_AfterSelect(sender As Object, e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles tvArchiv.AfterSelect

        If IsNothing(tvArchiv.ActiveNode) Then
        Else
            With tvArchiv.ActiveNode
                Select Case .Tag
                    Case "I"
                    Case "G"
                        ListFillArtikel("ArtikelgruppeArchiv", tvArchiv.ActiveNode.DataKey)
                    Case Else
                End Select
            End With
        End If

    End Sub

    ''' <summary>
    ''' Same steps as TreeFill for tvSuchbegriffe, with the search-term hierarchy in place of the
    ''' article groups.
    ''' </summary>
    Public Sub TreeFillSuchbegriffe()

        Cursor.Current = Cursors.WaitCursor

        tvSuchbegriffe.BeginUpdate()

        tvSuchbegriffe.Nodes.Clear()

        bolAufbau = True

        'Daten verarbeiten
        MakeDatenStichtag(CDate(dtpStichtag.Value))

        Dim FirstNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        'Root Knoten
        FirstNode = tvSuchbegriffe.Nodes.Add("1")
        With FirstNode
            .Text = cmbIDProduktgruppe.SelectedText & " MISALOR Suchbegriffe"
            .Tag = "I"
            .Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.None
            .Override.NodeAppearance.FontData.SizeInPoints = 10
            .Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        End With

        intAnzahl = 1

        '-- Ordner
        NodeFillSuchbegriffOrdner(FirstNode, strSYSIDProduktgruppe)

        bolAufbau = False

        tvSuchbegriffe.CollapseAll()

        FirstNode.Expanded = True

        tvSuchbegriffe.EndUpdate()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Recursive build of the search-term hierarchy from IDArtikelSuchbegriffParent, sorted by
    ''' Bezeichnung only. Nodes reuse Tag "G" so the select handler treats them like folders, and
    ''' the parent links must form a tree for the recursion to end.
    ''' </summary>
    Private Sub NodeFillSuchbegriffOrdner(ByRef aktTreeNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal strSelect As String)
        Dim aktDatarow As DataRow
        Dim rowsDA() As DataRow
        Dim aktTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

        'Sortieren der Tabelle
        rowsDA = dtArtikelSuchbegriff.Select("IDArtikelSuchbegriffParent='" & strSelect & "'", "Bezeichnung")

        For Each aktDatarow In rowsDA

            intAnzahl += 1

            aktTreeNode = aktTreeNodeParent.Nodes.Add(intAnzahl.ToString)

            With aktTreeNode
                .Text = aktDatarow("Bezeichnung")
                .Tag = "G"
                .DataKey = aktDatarow("IDArtikelSuchbegriff")

                .Override.NodeAppearance.Image = My.Resources.picColumnTwo16
                .Override.SelectedNodeAppearance.Image = My.Resources.picColumnTwo16
            End With

            NodeFillSuchbegriffOrdner(aktTreeNode, aktDatarow("IDArtikelSuchbegriff"))

        Next aktDatarow

    End Sub

    ''' <summary>
    ''' Selecting a search-term node lists the articles filed under that term; the root does
    ''' nothing.
    ''' </summary>
    Private Sub tvSuchbegriffe_AfterSelect(sender As Object, e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles tvSuchbegriffe.AfterSelect

        If IsNothing(tvSuchbegriffe.ActiveNode) Then
        Else
            With tvSuchbegriffe.ActiveNode
                Select Case .Tag
                    Case "I"
                    Case "G"
                        ListFillArtikel("Suchbegriff", tvSuchbegriffe.ActiveNode.DataKey)
                    Case Else
                End Select
            End With
        End If

    End Sub

    ''' <summary>
    ''' Brings an existing child form named "frmStart" to the front, or creates it as an MDI child
    ''' of this form. The wait cursor and suspended layout are undone on both paths.
    ''' </summary>
    Private Function OpenStart() As Boolean

        Me.Cursor = Cursors.WaitCursor

        Me.SuspendLayout()

        Dim frmOS As Form
        Dim FormStatus As System.Windows.Forms.FormWindowState

        'Fenstergröße übernehmen
        FormStatus = FormWindowState.Maximized

        For Each frmOS In System.Windows.Forms.Application.OpenForms
            FormStatus = frmOS.WindowState
            ' Matching is by form Name, so at most one start form is reused. Returning early
            ' avoids creating a second instance.
            If frmOS.Name = "frmStart" Then
                frmOS.Select()
                Me.ResumeLayout()
                Me.Refresh()
                frmOS.BringToFront()
                Cursor = Cursors.Default
                Exit Function
            End If
        Next

        ' Created only when no open form is named "frmStart". Setting MdiParent before Show makes
        ' it open inside this window.
        Dim frmNew As New frmStart
        frmNew.MdiParent = Me
        frmNew.Show()
        Me.ResumeLayout()
        Me.Refresh()
        Cursor = Cursors.Default

    End Function

End Class

' Shows a table of contents of article groups and their articles in an Infragistics tree, and
' opens the chosen document through the main form. On load, TreeFill clears the tree, adds a root
' node and calls NodeFillOrdner. NodeFillOrdner recurses through the group table and, for each
' group, adds its subgroups and then its articles through NodeFillDateien. Each node's Tag marks
' its kind, and both the double-click handler and the Open button branch on it. The counter
' intAnzahl is shared by all fill methods to give every node its key.
Imports SeltaTia.modGlobals
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl

Public Class frmOeffnen

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Icon = My.Resources.MISALORIcon
    End Sub

    ''' <summary>
    ''' bolAufbau is true while the tree is being built, and bolFirstView stays true until the first
    ''' activation.
    ''' </summary>
    Private bolAufbau As Boolean
    Private bolFirstView As Boolean
    Private strGroupe As String
    ''' <summary>
    ''' This main form is passed to FindNode, OpenRTF and OpenPDF by the opening handlers, so it
    ''' must be assigned before the user opens a document.
    ''' </summary>
    Public aktfrmHaupt As frmHaupt
    ''' <summary>
    ''' Holds the last node key handed out; TreeFill resets it and both fill methods increment it.
    ''' </summary>
    Private intAnzahl As Long

    ''' <summary>
    ''' Runs on every activation, but only the first one expands the tree and leaves no node active
    ''' or selected, so nothing starts highlighted.
    ''' </summary>
    Private Sub frmInhalt_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim node As UltraTreeNode

        If bolFirstView Then
            bolFirstView = False
            tvInhalt.ExpandAll()

            For Each node In tvInhalt.Nodes
                Exit For
            Next
            tvInhalt.ActiveNode = Nothing
            tvInhalt.SelectedNodes.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Builds the tree once on load with expansion indicators hidden, since TreeFill leaves every
    ''' node expanded anyway.
    ''' </summary>
    Private Sub frmHaupt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        bolFirstView = True
        bolAufbau = True
        tvInhalt.AllowDrop = False
        tvInhalt.HideSelection = False
        tvInhalt.Override.ShowExpansionIndicator = ShowExpansionIndicator.Never
        strGroupe = "Inhalt"
        Call TreeFill()
        bolAufbau = False

    End Sub

    Sub TreeFill()
        Dim RootNode As UltraTreeNode

        Cursor.Current = Cursors.WaitCursor

        ' BeginUpdate and EndUpdate bracket the rebuild so the tree repaints once instead of once
        ' per added node.
        tvInhalt.BeginUpdate()
        tvInhalt.Nodes.Clear()
        bolAufbau = True
        ' The counter restarts at 1 for the root, so keys follow depth-first order: root "1", its
        ' first group "2", that group's first subgroup "3", and so on, each used once per fill.
        intAnzahl = 1
        RootNode = tvInhalt.Nodes.Add("1")
        With RootNode
            .Text = "Inhaltsverzeichnis"
            .Tag = "I"
            .Override.NodeDoubleClickAction = NodeDoubleClickAction.None
            .Override.NodeAppearance.FontData.SizeInPoints = 10
            .Override.NodeAppearance.FontData.Bold = DefaultableBoolean.True
        End With
        ' Top-level groups are those whose parent ID equals strSYSIDProduktgruppe.
        Call NodeFillOrdner(RootNode, strSYSIDProduktgruppe)
        bolAufbau = False
        tvInhalt.ExpandAll()
        tvInhalt.EndUpdate()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub NodeFillOrdner(ByRef aktTreeNodeParent As UltraTreeNode, ByVal strSelect As String)
        Dim rowGruppe As DataRow
        Dim rowsGruppe() As DataRow

        Dim TreeNode As UltraTreeNode

        Dim i As Integer

        ' Apostrophes are doubled so the ID cannot break the DataTable filter expression; children
        ' come ordered by Sortierung, then Bezeichnung.
        rowsGruppe = dtArtikelGruppe.Select("IDArtikelgruppeParent='" & Replace(strSelect, "'", "''") & "'", "Sortierung, Bezeichnung")

        For i = 0 To rowsGruppe.Length - 1
            rowGruppe = rowsGruppe(i)
            intAnzahl = intAnzahl + 1
            TreeNode = aktTreeNodeParent.Nodes.Add(intAnzahl.ToString)

            With TreeNode
                .Text = CType(rowGruppe("Bezeichnung"), String)
                .Tag = "G"
                .DataKey = rowGruppe("IDArtikelgruppe")
                ' Image indices 1 and 2 give a group node a different icon when it is selected.
                .Override.NodeAppearance.Image = 1
                .Override.SelectedNodeAppearance.Image = 2
            End With

            ' Recursing before adding articles puts a group's subgroups above its own articles.
            Call NodeFillOrdner(TreeNode, CType(rowGruppe("IDArtikelgruppe"), String))
            Call NodeFillDateien(TreeNode, CType(rowGruppe("IDArtikelgruppe"), String))
        Next i

    End Sub

    Private Sub NodeFillDateien(ByRef aktTreeNodeParent As UltraTreeNode, ByVal strSelect As String)

        Dim rowArtikel As DataRow
        Dim rowsArtikel() As DataRow

        Dim TreeNode As UltraTreeNode

        Dim i As Integer

        ' The group's articles are looked up in dtArtikel, which holds their titles and files.
        rowsArtikel = dtArtikelArtikelgruppen.Select("IDArtikelgruppe='" & Replace(strSelect, "'", "''") & "'")
        ' Each linked article ID is escaped and quoted into an IN list; the matching articles are
        ' listed newest Ausgabedatum first, with ties sorted by Bezeichnung.
        rowsArtikel = _
            dtArtikel.Select("IDArtikel IN ('" & String.Join("','", rowsArtikel.Select(Function(r) Replace(CStr(r("IDArtikel")), "'", "''"))) & "')", "Ausgabedatum DESC, Bezeichnung")

        For i = 0 To rowsArtikel.Length - 1
            rowArtikel = rowsArtikel(i)
            intAnzahl = intAnzahl + 1
            TreeNode = aktTreeNodeParent.Nodes.Add(intAnzahl.ToString)


            With TreeNode
                .Text = CType(rowArtikel("Bezeichnung"), String)
                If Not IsDBNull(rowArtikel("Ausgabedatum")) Then
                    ' Appends the month name and four-digit year in parentheses to the title.
                    .Text = .Text & " (" & Format(rowArtikel("Ausgabedatum"), "MMMM yyyy") & ")"
                End If
                ' The Tag joins the article ID and file name with "|", and this string is what
                ' OpenPDF receives in the handlers' Case Else branch.
                .Tag = rowArtikel("IDArtikel") & "|" & rowArtikel("ArtikelDatei")
                .DataKey = rowArtikel("IDArtikel")
                .Override.NodeAppearance.Image = 3
                .Override.SelectedNodeAppearance.Image = 3
                If Not IsDBNull(rowArtikel("neu")) Then
                    If rowArtikel("neu") = True Then
                        .Override.NodeAppearance.ForeColor = Color.Red
                        .Override.NodeAppearance.FontData.Bold = DefaultableBoolean.True
                        .Override.NodeAppearance.Image = 5
                        .Override.SelectedNodeAppearance.Image = 5
                    End If
                End If
                ' This check runs after the neu check, so an article flagged both neu and zurueck
                ' ends up blue with icon 6, and shown bold as well as italic.
                If Not IsDBNull(rowArtikel("zurueck")) Then
                    If rowArtikel("zurueck") = True Then
                        .Override.NodeAppearance.ForeColor = Color.Blue
                        .Override.NodeAppearance.FontData.Italic = DefaultableBoolean.True
                        .Override.NodeAppearance.Image = 6
                        .Override.SelectedNodeAppearance.Image = 6
                    End If
                End If
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Dispatches on the active node's Tag: "Ex" shows a withdrawn notice, "0" and "G" do nothing,
    ''' "7" opens the DataKey through OpenRTF, and any other tag selects the node in the main form
    ''' and then opens it through OpenPDF.
    ''' </summary>
    Private Sub tvInhalt_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvInhalt.DoubleClick

        If IsNothing(tvInhalt.ActiveNode) Then
            Exit Sub
        End If

        Select Case tvInhalt.ActiveNode.Tag
            Case "Ex"
                MsgBox("Diese RVS wurde zurückgezogen", MsgBoxStyle.Information, "MISALOR Reader")

            Case "0", "G"
                Exit Sub

            Case "7"
                OpenRTF(CStr(tvInhalt.ActiveNode.DataKey), aktfrmHaupt)

            Case Else
                aktfrmHaupt.FindNode(tvInhalt.ActiveNode.DataKey)
                OpenPDF(tvInhalt.ActiveNode.Tag, tvInhalt.ActiveNode.Text, aktfrmHaupt, False)

        End Select

    End Sub

    Private Sub tvInhalt_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinTree.TreeScrollEventArgs) Handles tvInhalt.Scroll
        ' Forces a full repaint of the tree on each scroll.
        tvInhalt.Refresh()

    End Sub

    Private Sub ultraExplorerBar1_ActiveGroupChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs)

        ' Keeps the tag of the newly active explorer bar group in strGroupe.
        strGroupe = e.Group.Tag

    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        Me.Close()

    End Sub

    Private Sub butOeffnen_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles butOeffnen.Click
        Dim crntTab As UltraTab
        Dim crntNode As UltraTreeNode

        crntTab = UltraTabControl1.SelectedTab

        ' Only the tab tagged "Inhalt" has an action here.
        Select Case crntTab.Tag
            Case "Inhalt"
                ' Only the first selected node is handled, because every branch ends in Exit For;
                ' its tag dispatch is the same as in the double-click handler.
                For Each crntNode In tvInhalt.SelectedNodes
                    Select Case crntNode.Tag
                        Case "Ex"
                            MsgBox("Dieses Dokument wurde zurückgezogen", MsgBoxStyle.Information, "MISALOR Reader")

                        Case "0", "G"
                            Exit For

                        Case "7"
                            OpenRTF(crntNode.DataKey, aktfrmHaupt)

                        Case Else
                            aktfrmHaupt.FindNode(crntNode.DataKey)
                            OpenPDF(crntNode.Tag, crntNode.Text, aktfrmHaupt, False)

                    End Select
                    Exit For
                Next crntNode

                'Wenn kein Knoten markiert ist
                If IsNothing(crntNode) Then
                    ' Reached only when the selection was empty, because any selected node leaves
                    ' the loop with crntNode set.
                    MsgBox("Bitte wählen Sie ein Dokument aus!", MsgBoxStyle.Information, "MISALOR Reader")
                End If

        End Select

    End Sub

End Class

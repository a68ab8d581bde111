' Event handlers and helpers for the main MDI window: opening the content child window and modal
' dialogs, searching and highlighting nodes in the keyword tree, locating content nodes by data
' key, and resetting the search, date and data-path state. Keyword search works through two shared
' fields. MakeSuchenSuchbegriffe zeroes intGefunden and clears tvNodeSuchbegriff, then
' FindNodeText and FindNodeTextChild walk the tree and fill them in, and the caller reads them
' afterwards to size the panel and scroll. The bolAufbau flag is raised around programmatic
' control changes so that their change handlers return at once.
Imports Microsoft.VisualBasic.Strings
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Data.Odbc
Imports Infragistics.Win.UltraWinTree
Imports System.Data.OleDb

Partial Public Class frmHaupt
	Inherits System.Windows.Forms.Form
	
	' Inhalt aufrufen
	Private Function OpenInhalt(ByVal strArt As String, Optional ByVal bolArchiviert As Boolean = False) As Boolean
		
		Dim orgWindowState As System.Windows.Forms.FormWindowState
		Dim aktForm As Form
		Dim frmNeu As frmInhalt
		
		Dim NewForm As frmInhalt
		
		' A false setting turns this method into a no-op: nothing is shown and the cursor is never
		' changed.
		If Not IsNothing(My.Settings.bolFormInhaltLaden) Then
			If Not My.Settings.bolFormInhaltLaden Then
				Exit Function
			End If
		End If
		
		Me.Cursor = Cursors.WaitCursor
		Me.SuspendLayout()
		
		'Form bei Offen-Lassen anfang
		orgWindowState = System.Windows.Forms.FormWindowState.Maximized
		' Only one content window is kept open. If one is already listed in Application.OpenForms
		' (matched by Name), it is given the new strArt and bolLocalArchiviert values and brought
		' forward instead of creating a second one.
		For Each aktForm In Application.OpenForms
			orgWindowState = aktForm.WindowState
			If aktForm.Name = "frmInhalt" Then
				frmNeu = CType(aktForm, frmInhalt)
				frmNeu.strArt = strArt
				frmNeu.bolLocalArchiviert = bolArchiviert
				' Both fields are assigned before MakeAufbauSelection is called, and the same
				' order is kept for a new window below.
				frmNeu.MakeAufbauSelection()
				frmNeu.Select()
				frmNeu.BringToFront() 'nach oben holen
				
				' This early-exit path must undo SuspendLayout and the wait cursor itself, because
				' it skips the shared cleanup at the end of the method.
				Me.ResumeLayout()
				Me.Refresh()
				Me.Cursor = Cursors.Default
				Exit Function
				
			End If
		Next aktForm
		'Form bei Offen-Lassen ende
		
		
		' frmInhalt anzeigen
		Try
			'Form bei Offen-Lassen anfang
			NewForm = New frmInhalt
			NewForm.strArt = strArt
			NewForm.bolLocalArchiviert = bolArchiviert
			NewForm.MakeAufbauSelection()
			'Form bei Offen-Lassen ende
			NewForm.MdiParent = Me
			NewForm.Show()
			NewForm.Select()
			NewForm.BringToFront() 'nach oben holen
			
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical)
		End Try
		
		Me.ResumeLayout()
		Me.Refresh()
		Me.Cursor = Cursors.Default
		
	End Function
	
	''' <summary>
	''' Shows the open dialog modally, centred on this form, with a fixed border and no minimise or
	''' maximise buttons. ShowDialog does not dispose the form, so it is disposed explicitly once
	''' the dialog closes.
	''' </summary>
	Private Function OpenOeffnen() As Boolean
		Dim frmNeu As frmOeffnen
		
		frmNeu = New frmOeffnen
		frmNeu.aktfrmHaupt = Me
		frmNeu.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		frmNeu.MaximizeBox = False
		frmNeu.MinimizeBox = False
		frmNeu.ShowInTaskbar = False
		frmNeu.ControlBox = True
		frmNeu.StartPosition = FormStartPosition.CenterParent
		frmNeu.ShowDialog(Me)
		frmNeu.Dispose()
		
	End Function
	
	''' <summary>
	''' Case-insensitive substring search over the keyword tree: every node is reset to black on
	''' white, and each match is painted light gray on red, its ancestors are expanded, and it is
	''' counted in intGefunden. For example, the search text "abc" matches a node "XABCY" because
	''' InStr of the upper-cased strings returns 2. The caller guards against empty search text.
	''' </summary>
	Private Sub FindNodeText(ByVal aktSuchtext As String)
		
		Dim tvNodeParent7 As Infragistics.Win.UltraWinTree.UltraTreeNode
		Dim EnumChild71 As Infragistics.Win.UltraWinTree.NodeEnumerator
		Dim EnumChild72 As Infragistics.Win.UltraWinTree.NodeEnumerator
		
		' Collapsing first and then expanding only the first root clears any expansion left by an
		' earlier search, so only matched branches end up open.
		tvSuchbegriffe.CollapseAll()
		
		EnumChild71 = tvSuchbegriffe.Nodes.GetEnumerator
		Do While EnumChild71.MoveNext
			tvNodeParent7 = EnumChild71.Current
			tvNodeParent7.Expanded = True
			Exit Do
		Loop
		
		EnumChild72 = tvSuchbegriffe.Nodes.GetEnumerator
		Do While EnumChild72.MoveNext
			tvNodeParent7 = EnumChild72.Current
			tvNodeParent7.Override.NodeAppearance.ForeColor = Color.Black
			tvNodeParent7.Override.NodeAppearance.BackColor = Color.White
			If Not IsNothing(tvNodeParent7.Text) Then
				If InStr(UCase(tvNodeParent7.Text), UCase(aktSuchtext)) > 0 Then
					OpenParentNodeSuchbegriff(tvNodeParent7)
					tvNodeParent7.Override.NodeAppearance.ForeColor = Color.LightGray
					tvNodeParent7.Override.NodeAppearance.BackColor = Color.Red
					' Only the first match in traversal order is kept, so the caller can scroll to
					' it. This depends on tvNodeSuchbegriff having been cleared before the search.
					If IsNothing(tvNodeSuchbegriff) Then
						tvNodeSuchbegriff = tvNodeParent7
					End If
					intGefunden = intGefunden + 1 '1 mehr
				End If
			End If
			' Root nodes are handled here and every deeper level is handled by the recursive child
			' routine.
			If tvNodeParent7.HasNodes Then
				FindNodeTextChild(tvNodeParent7, aktSuchtext)
			End If
		Loop
		
	End Sub
	
	''' <summary>
	''' Applies the same reset, match, highlight and count steps to each descendant of tvNodeParent,
	''' depth first. A parent is checked before its children.
	''' </summary>
	Private Sub FindNodeTextChild(ByRef tvNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal aktSuchtext As String)
		
		Dim tvNodeChild7 As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
		Dim EnumChild7 As Infragistics.Win.UltraWinTree.NodeEnumerator
		
		EnumChild7 = tvNodeParent.Nodes.GetEnumerator
		Do While EnumChild7.MoveNext
			tvNodeChild7 = EnumChild7.Current
			tvNodeChild7.Override.NodeAppearance.ForeColor = Color.Black
			tvNodeChild7.Override.NodeAppearance.BackColor = Color.White
			If Not IsNothing(tvNodeChild7.Text) Then
				If InStr(UCase(tvNodeChild7.Text), UCase(aktSuchtext)) > 0 Then
					OpenParentNodeSuchbegriff(tvNodeChild7)
					tvNodeChild7.Override.NodeAppearance.ForeColor = Color.LightGray
					tvNodeChild7.Override.NodeAppearance.BackColor = Color.Red
					If IsNothing(tvNodeSuchbegriff) Then
						tvNodeSuchbegriff = tvNodeChild7
					End If
					intGefunden = intGefunden + 1 '1 mehr
				End If
			End If
			If tvNodeChild7.HasNodes Then
				FindNodeTextChild(tvNodeChild7, aktSuchtext)
			End If
		Loop
	End Sub
	
	''' <summary>
	''' Walks the Parent chain upward until it reaches Nothing, expanding each ancestor so the
	''' matched node becomes visible. The node itself keeps its own expanded state.
	''' </summary>
	Private Sub OpenParentNodeSuchbegriff(ByVal tvNode As Infragistics.Win.UltraWinTree.UltraTreeNode)
		
		Dim tvNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode
		
		tvNodeParent = tvNode.Parent
		Do While IsNothing(tvNodeParent) = False
			tvNodeParent.Expanded = True
			tvNodeParent = tvNodeParent.Parent
		Loop
		
	End Sub
	
	''' <summary>
	''' Undoes the keyword highlighting by recursively restoring black-on-white colours on every
	''' node. It then returns the tree to the same collapsed state that FindNodeText starts from,
	''' with only the first root open.
	''' </summary>
	Private Sub ClearNodeText()
		
		Dim tvNodeParent7 As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
		Dim EnumChild7 As Infragistics.Win.UltraWinTree.NodeEnumerator
		Dim EnumChild71 As Infragistics.Win.UltraWinTree.NodeEnumerator
		
		EnumChild7 = tvSuchbegriffe.Nodes.GetEnumerator
		
		Do While EnumChild7.MoveNext
			tvNodeParent7 = EnumChild7.Current
			tvNodeParent7.Override.NodeAppearance.ForeColor = Color.Black
			tvNodeParent7.Override.NodeAppearance.BackColor = Color.White
			If tvNodeParent7.HasNodes Then
				ClearNodeTextChild(tvNodeParent7)
			End If
		Loop
		
		tvSuchbegriffe.CollapseAll()
		
		EnumChild71 = tvSuchbegriffe.Nodes.GetEnumerator
		Do While EnumChild71.MoveNext
			tvNodeParent7 = EnumChild71.Current
			tvNodeParent7.Expanded = True
			Exit Do
		Loop
		
	End Sub
	
	''' <summary>
	''' Recursive part of ClearNodeText that resets the colours of every descendant of tvNodeParent.
	''' </summary>
	Private Sub ClearNodeTextChild(ByRef tvNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode)
		
		Dim tvNodeChild7 As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
		Dim EnumChild7 As Infragistics.Win.UltraWinTree.NodeEnumerator
		
		EnumChild7 = tvNodeParent.Nodes.GetEnumerator
		Do While EnumChild7.MoveNext
			tvNodeChild7 = EnumChild7.Current
			tvNodeChild7.Override.NodeAppearance.ForeColor = Color.Black
			tvNodeChild7.Override.NodeAppearance.BackColor = Color.White
			If tvNodeChild7.HasNodes Then
				ClearNodeTextChild(tvNodeChild7)
			End If
		Loop
		
	End Sub
	
	''' <summary>
	''' Looks for a content-tree node whose DataKey, converted to a string, equals aktDatakey
	''' exactly. A root match expands its ancestors, scrolls it into view, and makes it the active
	''' and selected node. Nodes with no DataKey are skipped.
	''' </summary>
	Sub FindNode(ByVal aktDatakey As String)
		
		Dim tvNodeParent5 As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
		Dim EnumChild5 As Infragistics.Win.UltraWinTree.NodeEnumerator
		
		EnumChild5 = tvInhalt.Nodes.GetEnumerator
		Do While EnumChild5.MoveNext
			tvNodeParent5 = EnumChild5.Current
			If Not IsNothing(tvNodeParent5.DataKey) Then
				If tvNodeParent5.DataKey.ToString = aktDatakey Then
					OpenParentNode(tvNodeParent5)
					tvInhalt.ActiveNode = tvNodeParent5
					tvNodeParent5.Selected = True
					Exit Sub
				End If
			End If
			If tvNodeParent5.HasNodes Then
				FindNodeChild(tvNodeParent5, aktDatakey)
			End If
		Loop
		
	End Sub
	
	''' <summary>
	''' Depth-first search of the descendants of tvNodeParent using the same match-and-select steps
	''' as FindNode.
	''' </summary>
	Private Sub FindNodeChild(ByRef tvNodeParent As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal aktDatakey As String)
		
		Dim tvNodeChild5 As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
		Dim EnumChild5 As Infragistics.Win.UltraWinTree.NodeEnumerator
		
		EnumChild5 = tvNodeParent.Nodes.GetEnumerator
		Do While EnumChild5.MoveNext
			tvNodeChild5 = EnumChild5.Current
			If Not IsNothing(tvNodeChild5.DataKey) Then
				If tvNodeChild5.DataKey.ToString = aktDatakey Then
					OpenParentNode(tvNodeChild5)
					tvInhalt.ActiveNode = tvNodeChild5
					tvNodeChild5.Selected = True
					Exit Sub
				End If
			End If
			If tvNodeChild5.HasNodes Then
				FindNodeChild(tvNodeChild5, aktDatakey)
			End If
		Loop
		
	End Sub
	
	''' <summary>
	''' Expands every ancestor of tvNode. If the node is still outside the visible area, it is
	''' scrolled to the top by assigning it as TopNode.
	''' </summary>
	Private Sub OpenParentNode(ByVal tvNode As Infragistics.Win.UltraWinTree.UltraTreeNode)
		
		Dim tvNodeParent1 As Infragistics.Win.UltraWinTree.UltraTreeNode
		
		tvNodeParent1 = tvNode.Parent
		Do While IsNothing(tvNodeParent1) = False
			tvNodeParent1.Expanded = True
			tvNodeParent1 = tvNodeParent1.Parent
		Loop
		
		If Not tvNode.IsInView Then
			tvInhalt.TopNode = tvNode
		End If
		
	End Sub
	
	Private Sub ultraExplorerBar1_ActiveGroupChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs)
		
		' The group Tag is stored in strGroupe and also picks which search box receives focus. The
		' "Inhalt" group moves no focus.
		strGroupe = e.Group.Tag
		
		Select Case e.Group.Tag
			
			Case "Suche"
				txtSuchbegriffe.Focus()
			Case "Inhalt"

			Case "Suchbegriffe"
				txtSuchbegriffeSuchen.Focus()

		End Select
		
	End Sub
	
	Private Sub tvInhalt_Scroll(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.TreeScrollEventArgs) Handles tvInhalt.Scroll
		' The whole tree is repainted on each scroll event.
		tvInhalt.Refresh()
	End Sub
	
	Private Sub tvSuchbegriffe_Scroll(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.TreeScrollEventArgs) Handles tvSuchbegriffe.Scroll
		tvSuchbegriffe.Refresh()
	End Sub
	
	Private Sub butFavoritenOeffnen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFavoritenOeffnen.Click
		Me.Cursor = Cursors.WaitCursor
		tvFavoriten.ExpandAll()
		Me.Cursor = Cursors.Default
	End Sub
	
	''' <summary>
	''' Collapses everything, then expands only the first root node and makes it active. Exit While
	''' stops after the first node, and an empty tree leaves nothing active. The other close buttons
	''' below follow the same pattern.
	''' </summary>
	Private Sub butFavoritenSchlieszen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFavoritenSchlieszen.Click
		Dim tvNodeParentFavoriten As Infragistics.Win.UltraWinTree.UltraTreeNode
		Dim EnumChildFavoriten As Infragistics.Win.UltraWinTree.NodeEnumerator
		Me.Cursor = Cursors.WaitCursor
		tvFavoriten.CollapseAll()
		
		EnumChildFavoriten = tvFavoriten.Nodes.GetEnumerator
		While EnumChildFavoriten.MoveNext
			tvNodeParentFavoriten = EnumChildFavoriten.Current
			tvNodeParentFavoriten.Expanded = True
			tvFavoriten.ActiveNode = tvNodeParentFavoriten
			Exit While
		End While
		
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butVerlaufOeffnen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butVerlaufOeffnen.Click
		Me.Cursor = Cursors.WaitCursor
		tvVerlauf.ExpandAll()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butVerlaufSchlieszen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butVerlaufSchlieszen.Click
		Dim tvNodeParentFavoriten As Infragistics.Win.UltraWinTree.UltraTreeNode
		Dim EnumChildFavoriten As Infragistics.Win.UltraWinTree.NodeEnumerator
		Me.Cursor = Cursors.WaitCursor
		tvVerlauf.CollapseAll()
		
		EnumChildFavoriten = tvVerlauf.Nodes.GetEnumerator
		While EnumChildFavoriten.MoveNext
			tvNodeParentFavoriten = EnumChildFavoriten.Current
			tvNodeParentFavoriten.Expanded = True
			tvVerlauf.ActiveNode = tvNodeParentFavoriten
			Exit While
		End While
		
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butOeffnenSVT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOeffnenInhalt.Click
		Me.Cursor = Cursors.WaitCursor
		tvInhalt.ExpandAll()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butSchlieszenSVT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSchlieszenInhalt.Click
		Dim tvNodeParentFavoriten As Infragistics.Win.UltraWinTree.UltraTreeNode
		Dim EnumChildFavoriten As Infragistics.Win.UltraWinTree.NodeEnumerator
		Me.Cursor = Cursors.WaitCursor
		tvInhalt.CollapseAll()
		
		EnumChildFavoriten = tvInhalt.Nodes.GetEnumerator
		While EnumChildFavoriten.MoveNext
			tvNodeParentFavoriten = EnumChildFavoriten.Current
			tvNodeParentFavoriten.Expanded = True
			tvInhalt.ActiveNode = tvNodeParentFavoriten
			Exit While
		End While
		
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butOeffnenArchiv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOeffnenArchiv.Click
		Me.Cursor = Cursors.WaitCursor
		tvArchiv.ExpandAll()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butSchlieszenArchiv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSchlieszenArchiv.Click
		Dim tvNodeParentFavoriten As Infragistics.Win.UltraWinTree.UltraTreeNode
		Dim EnumChildFavoriten As Infragistics.Win.UltraWinTree.NodeEnumerator
		Me.Cursor = Cursors.WaitCursor
		tvArchiv.CollapseAll()
		
		EnumChildFavoriten = tvArchiv.Nodes.GetEnumerator
		While EnumChildFavoriten.MoveNext
			tvNodeParentFavoriten = EnumChildFavoriten.Current
			tvNodeParentFavoriten.Expanded = True
			tvArchiv.ActiveNode = tvNodeParentFavoriten
			Exit While
		End While
		
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butSuchbegriffeSuchen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSuchbegriffeSuchen.Click
		MakeSuchenSuchbegriffe()
	End Sub
	
	Private Sub butSuchbegriffeLeeren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSuchbegriffeLeeren.Click
		Me.Cursor = Cursors.WaitCursor
		Me.SuspendLayout()
		' The panel height of 20 is the no-results layout; MakeSuchenSuchbegriffe switches to 40
		' when matches exist.
		panSuchbegriffeTop.Height = 20
		txtSuchbegriffeSuchen.Text = ""
		ClearNodeText()
		txtSuchbegriffeSuchen.Focus()
		
		Me.ResumeLayout()
		Me.Refresh()
		System.Windows.Forms.Application.DoEvents()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub txtSuchbegriffeSuchen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuchbegriffeSuchen.TextChanged
		' While bolAufbau is set, changes made by code are ignored.
		If bolAufbau = True Then Exit Sub
	End Sub
	
	Private Sub txtSuchbegriffeSuchen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSuchbegriffeSuchen.KeyPress
		' Only Enter (character code 13) with non-empty text starts the keyword search.
		If Asc(e.KeyChar) <> 13 Then Exit Sub
		If txtSuchbegriffeSuchen.Text = "" Then Exit Sub
		MakeSuchenSuchbegriffe()
	End Sub
	
	Private Sub MakeSuchenSuchbegriffe()
		Dim frmSplashNew As frmSplashkl

		' Empty search text jumps straight to the label, which only refocuses the search box and
		' leaves highlights, cursor and panel untouched.
		If txtSuchbegriffeSuchen.Text = "" Then GoTo ExitSub
		
		Me.Cursor = Cursors.WaitCursor
		' Both shared result fields must be reset before FindNodeText runs. Otherwise the match
		' count would keep growing across searches and the first-match node would still point to
		' an old result.
		tvNodeSuchbegriff = Nothing
		
		frmSplashNew = New frmSplashkl
		frmSplashNew.Show()
		frmSplashNew.lblNachrichten.Text = "Begriffe werden gesucht und markiert"
		frmSplashNew.lblNachrichten.Refresh()
		' DoEvents lets the splash window paint its message before the tree traversal blocks the
		' UI thread.
		System.Windows.Forms.Application.DoEvents()
		
		Me.SuspendLayout()
		intGefunden = 0
		FindNodeText(txtSuchbegriffeSuchen.Text)
		If intGefunden > 0 Then
			panSuchbegriffeTop.Height = 40
			tvSuchbegriffe.Focus()
			' The first match found is scrolled into view and placed at the top, so the user lands
			' on it directly.
			If IsNothing(tvNodeSuchbegriff) = False Then
				If tvNodeSuchbegriff.IsInView = False Then
					tvNodeSuchbegriff.BringIntoView()
					tvSuchbegriffe.TopNode = tvNodeSuchbegriff
				End If
			End If
			Me.ResumeLayout()
			Me.Refresh()
			System.Windows.Forms.Application.DoEvents()
			frmSplashNew.Close()
			frmSplashNew.Dispose()
			System.Windows.Forms.Application.DoEvents()
		Else
			panSuchbegriffeTop.Height = 20
			Me.ResumeLayout()
			Me.Refresh()
			System.Windows.Forms.Application.DoEvents()
			frmSplashNew.Close()
			frmSplashNew.Dispose()
			System.Windows.Forms.Application.DoEvents()
			MsgBox("Es wurde kein Eintrag gefunden!", MsgBoxStyle.Information, "MISALOR Reader")
		End If
		' The reference is cleared again so the next search starts from Nothing.
		tvNodeSuchbegriff = Nothing
		
		
		Me.Cursor = Cursors.Default
ExitSub:
		txtSuchbegriffeSuchen.Focus()
	End Sub
	
	Private Sub butOeffnenSuchbegriffe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOeffnenSuchbegriffe.Click
		Me.Cursor = Cursors.WaitCursor
		tvSuchbegriffe.ExpandAll()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub butSchlieszenSuchbegriffe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSchlieszenSuchbegriffe.Click
		Dim tvNodeParentFavoriten As Infragistics.Win.UltraWinTree.UltraTreeNode
		Dim EnumChildFavoriten As Infragistics.Win.UltraWinTree.NodeEnumerator
		Me.Cursor = Cursors.WaitCursor
		tvSuchbegriffe.CollapseAll()
		
		EnumChildFavoriten = tvSuchbegriffe.Nodes.GetEnumerator
		While EnumChildFavoriten.MoveNext
			tvNodeParentFavoriten = EnumChildFavoriten.Current
			tvNodeParentFavoriten.Expanded = True
			tvSuchbegriffe.ActiveNode = tvNodeParentFavoriten
			Exit While
		End While
		
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub dtpStichtag_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStichtag.GotFocus
		dtpStichtag.SelectAll()
	End Sub
	
	Private Sub dtpStichtag_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStichtag.ValueChanged
		If bolAufbau = True Then Exit Sub
		
		' Three range checks come before any reload. For example, choosing a date after today
		' shows a message and resets the picker to Now. While that reset runs, bolAufbau is set,
		' so the ValueChanged event it raises returns at the top instead of validating again.
		If dtpStichtag.Value > Now Then
			MsgBox("Der Stichtag darf nicht in der Zukunft liegen!", MsgBoxStyle.Information, "MISALOR Reader")
			bolAufbau = True
			dtpStichtag.Value = Now
			bolAufbau = False
			Exit Sub
		End If
		
		' A date earlier than datPUBDatenStichtag is likewise reset to today.
		If dtpStichtag.Value < datPUBDatenStichtag Then
			MsgBox("Der Stichtag darf nicht vor dem " & datPUBDatenStichtag & " liegen!", MsgBoxStyle.Information, "MISALOR Reader")
			bolAufbau = True
			dtpStichtag.Value = Now
			bolAufbau = False
			Exit Sub
		End If
		
		' This check compares datPUBLizenzStichtag with the current time, not with the picked
		' value, and in that case it moves the picker to the licence date.
		If datPUBLizenzStichtag < Now Then
			MsgBox("Der Stichtag darf nicht nach dem Gültigkeitsdatum der Lizenz " & datPUBLizenzStichtag & " liegen!", MsgBoxStyle.Information, "MISALOR Reader")
			bolAufbau = True
			dtpStichtag.Value = datPUBLizenzStichtag
			bolAufbau = False
			Exit Sub
		End If
		
		MsgBox("Das Inhaltsverzeichnis und der Stand der Daten entsprechen nur bei" & vbNewLine & vbNewLine & "durchgehenden, vollständigen und korrekten Updates den MISALOR-Daten!", MsgBoxStyle.Information, "MISALOR Reader")
		
		Me.Cursor = Cursors.WaitCursor
		
		' The new date and the value GetLetzterStichtag derives from it become the global date
		' state before the article list is emptied and all search inputs are cleared.
		datPUBStichtag = CDate(dtpStichtag.Value)
		datPUBLetzterStichtag = GetLetzterStichtag(datPUBStichtag)

		'Lesen Daten
		ListFillArtikel("Leeren", "")

		txtVolltextSuchen.Text = ""
		txtMISALORNummer.Text = ""
		txtAbkuerzung.Text = ""
		txtBezeichnung.Text = ""
		txtSuchbegriffe.Text = ""
		txtSuchbegriffeSuchen.Text = ""
		bolSucheGeaendert = False

		Dim child As Form
		' Every open child window is closed so that none keeps showing data from the previous
		' date, and then OpenStart is called.
		For Each child In Me.MdiChildren
			child.Close()
		Next
		OpenStart()
		Me.Cursor = Cursors.Default
	End Sub
	
	Private Sub txtVolltext_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolltextSuchen.TextChanged
		
	End Sub
	
	''' <summary>
	''' Shared by five search text boxes. Text is read through the late-bound sender, so Enter in
	''' whichever box fired starts a full-text list fill, but only if that box is not empty.
	''' </summary>
	Private Sub txtVolltextSuchen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVolltextSuchen.KeyPress, txtSuchbegriffe.KeyPress, txtBezeichnung.KeyPress, txtAbkuerzung.KeyPress, txtMISALORNummer.KeyPress
		If Asc(e.KeyChar) = 13 And sender.Text <> "" Then
			Me.Cursor = Cursors.WaitCursor
			ListFillArtikel("Volltextsuche", "")
			Me.Cursor = Cursors.Default
		End If
	End Sub
	
	Private Sub chkSearchNurImTitel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchNurImTitel.CheckedChanged
		' The three option check boxes only copy their state into the global flags that MakeSuchen
		' reads.
		bolSYSSearchNurImTitel = chkSearchNurImTitel.Checked
	End Sub
	
	Private Sub chkSearchHaeufigkeit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchHaeufigkeit.CheckedChanged
		bolSYSSearchHaeufigkeit = chkSearchHaeufigkeit.Checked
	End Sub
	
	Private Sub chkSearchSnippet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchSnippet.CheckedChanged
		bolSYSSearchSnippet = chkSearchSnippet.Checked
	End Sub

	Private Sub butSuchen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSuchen.Click
		MakeSuchen()
	End Sub

	Private Sub MakeSuchen()

		Me.Cursor = Cursors.WaitCursor
		' The combined search through MakeSuchenAll is used only when there is full-text input and
		' at least one option flag is set. Every other case falls back to the plain article list
		' fill.
		If txtVolltextSuchen.Text <> "" And (bolSYSSearchNurImTitel Or bolSYSSearchHaeufigkeit Or bolSYSSearchSnippet) Then
			MakeSuchenAll(txtVolltextSuchen.Text)
		Else
			ListFillArtikel("Volltextsuche", "")
		End If
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub butLeeren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLeeren.Click
		MakeSuchenAllClear()
	End Sub

	''' <summary>
	''' Resets the article list and all five search fields, and puts the archive option back to
	''' "gueltig".
	''' </summary>
	Sub MakeSuchenClear()
		Me.Cursor = Cursors.WaitCursor
		Me.SuspendLayout()

		'Lesen Daten
		ListFillArtikel("Leeren", "")

		txtVolltextSuchen.Text = ""
		txtMISALORNummer.Text = ""
		txtAbkuerzung.Text = ""
		txtBezeichnung.Text = ""
		txtSuchbegriffe.Text = ""
		optArchiv.Value = "gueltig"

		Me.ResumeLayout()
		Me.Refresh()

		Me.Cursor = Cursors.Default
	End Sub

	Private Sub openDBPfade()
		Dim frmNeu As frmDBEingabe
		Dim aktGeaendert As clsGeaendert

		frmNeu = New frmDBEingabe
		' The dialog returns its result through the shared clsGeaendert object. IDHaupt carries
		' the chosen database path, and an empty value leaves the current path unchanged.
		aktGeaendert = New clsGeaendert("", "", "", "") 'neu
		frmNeu.aktGeaendert = aktGeaendert 'neu
		frmNeu.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
		frmNeu.MaximizeBox = False
		frmNeu.MinimizeBox = False
		frmNeu.ShowInTaskbar = False
		frmNeu.ControlBox = False
		frmNeu.StartPosition = FormStartPosition.CenterParent
		frmNeu.ShowDialog(Me) 'neu
		frmNeu.Dispose()
		If aktGeaendert.IDHaupt = "" Then
			Exit Sub
		Else
			' Data is reloaded only when the path really changed. HauptDatenladen may set
			' bolDatenlesenNochmals, which triggers exactly one more load; it is cleared first so
			' an earlier request is not repeated.
			If strSYSDBPfad <> aktGeaendert.IDHaupt Then
				strSYSDBPfad = aktGeaendert.IDHaupt
				aktSYSDatenpfad = CheckDatenpfad()
				bolDatenlesenNochmals = False
				HauptDatenladen(False, "")
				If bolDatenlesenNochmals = True Then
					HauptDatenladen(False, "")
				End If
			End If
		End If
	End Sub

	Private Sub openLokalWebUpdate(Optional ByVal bolStart As Boolean = False)
		Dim frmNeu As frmLokalWebUpdate
		Dim aktGeaendert As clsGeaendert


		frmNeu = New frmLokalWebUpdate
		aktGeaendert = New clsGeaendert("", "", "", "") 'neu
		frmNeu.aktGeaendert = aktGeaendert 'neu
		frmNeu.aktfrmHaupt = Me

		' The selected product group is passed to the dialog as a string through strIDLizenzen.
		frmNeu.strIDLizenzen = CStr(cmbIDProduktgruppe.SelectedValue)

		frmNeu.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
		frmNeu.MaximizeBox = False
		frmNeu.MinimizeBox = False
		' When the dialog is opened at startup it is listed in the taskbar; otherwise it stays
		' hidden from the taskbar like the other dialogs.
		If bolStart = True Then
			frmNeu.ShowInTaskbar = True
		Else
			frmNeu.ShowInTaskbar = False
		End If
		frmNeu.ControlBox = False
		frmNeu.StartPosition = FormStartPosition.CenterParent
		frmNeu.ShowDialog(Me)
		frmNeu.Dispose()

	End Sub

	Private Sub openLokalCDUpdate()
		Dim frmNeu As frmLokalCDUpdate
		Dim aktGeaendert As clsGeaendert
		Dim frmSplashNew As frmSplash

		frmNeu = New frmLokalCDUpdate
		aktGeaendert = New clsGeaendert("", "", "", "") 'neu
		frmNeu.aktGeaendert = aktGeaendert 'neu
		frmNeu.aktfrmHaupt = Me
		frmNeu.strIDLizenzen = CStr(cmbIDProduktgruppe.SelectedValue)
		frmNeu.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
		frmNeu.MaximizeBox = False
		frmNeu.MinimizeBox = False
		frmNeu.ShowInTaskbar = False
		frmNeu.ControlBox = False
		frmNeu.StartPosition = FormStartPosition.CenterParent
		frmNeu.ShowDialog(Me)
		frmNeu.Dispose()

		' The update dialog reports "JA" in IDHaupt when the data must be rebuilt. The rebuild
		' deletes the data and then reloads it, in that order, on aktfrmHaupt under a splash
		' window. Finally closes the splash even if either call throws.
		If aktGeaendert.IDHaupt = "JA" Then
			'macht datenreinigun zb gelöchte Lizenz
			frmSplashNew = New frmSplash
			Try
				frmSplashNew.Show()
				frmSplashNew.lblNachrichten.Text = "Bitte warten, die Datenstruktur wird aufgebaut"
				frmSplashNew.lblNachrichten.Refresh()
				System.Windows.Forms.Application.DoEvents()
				aktfrmHaupt.Datenloeschen()
				aktfrmHaupt.HauptDatenladen(False, "")
			Catch ex As Exception
				MsgBox(ex.Message, MsgBoxStyle.Critical)
			Finally
				frmSplashNew.Close()
				frmSplashNew.Dispose()
			End Try
		End If
	End Sub

End Class

' Opens the main window's modal dialogs for licences, updates and settings, reads each dialog's
' outcome back from a clsGeaendert or clsLizenzPur object handed to it, and reloads the data
' through HauptDatenladen when a path or licence has changed. Articles listed in dtSYSTEMPVerlauf
' are marked purple in the article grid, in the favourites tree at any depth and in every open
' frmInhalt form. MakeMenu shows or hides ribbon tabs, menu tools and search controls by licence
' type. The rest keeps the list panel's height and column width in step, focuses search boxes,
' selects a PDF child's merged ribbon tab, and turns MDI tabs dropped outside the main window into
' free windows.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Data
Imports System.Web
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinEditors

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the local server update dialog when a server path is in use with a usable offline
    ''' path, or else when the file MISALOR2.fgd exists in the server path; otherwise it only shows
    ''' a message that the server could not be reached.
    ''' </summary>
    Private Sub openLokalServerUpdate()
        Dim bolDoIt As Boolean = False

        ' All three conditions must hold for bolDoIt to become True: a server path, a non-empty
        ' offline path, and an offline path other than "NO".
        If aktSYSDatenpfad.bolServerPfad = True Then
            If aktSYSDatenpfad.strOfflinePfad <> "" Then
                ' This reads as (strOfflinePfad = "NO") = False, so it is True for every value
                ' except "NO".
                If aktSYSDatenpfad.strOfflinePfad = "NO" = False Then
                    bolDoIt = True
                End If
            End If
        End If

        If bolDoIt = True Then
            ' Like every dialog in this file, it gets a fixed border, no control box and no
            ' taskbar entry, is centred on this form and shown modally, and is disposed as soon as
            ' ShowDialog returns.
            Dim frmLokalServerUpdate As New frmLokalServerUpdate

            Dim aktGeaendert As New clsGeaendert("", "", "", "")

            frmLokalServerUpdate.aktGeaendert = aktGeaendert
            frmLokalServerUpdate.aktfrmHaupt = Me
            ' The value selected in cmbIDProduktgruppe is handed over as the licence ID, as it is
            ' to HauptDatenladen when the selection changes.
            frmLokalServerUpdate.strIDLizenzen = cmbIDProduktgruppe.SelectedValue

            frmLokalServerUpdate.FormBorderStyle = FormBorderStyle.FixedSingle
            frmLokalServerUpdate.MaximizeBox = False
            frmLokalServerUpdate.MinimizeBox = False
            frmLokalServerUpdate.ShowInTaskbar = False
            frmLokalServerUpdate.ControlBox = False
            frmLokalServerUpdate.StartPosition = FormStartPosition.CenterParent

            frmLokalServerUpdate.ShowDialog(Me)
            frmLokalServerUpdate.Dispose()
        Else
            ' Dir returns an empty string when no file matches, so this branch runs only when
            ' MISALOR2.fgd is found in the server folder.
            If Dir(aktSYSDatenpfad.strServerPfad & "\MISALOR2.fgd") <> "" Then
                Dim frmLokalServerUpdate As New frmLokalServerUpdate

                Dim aktGeaendert As New clsGeaendert("", "", "", "")

                frmLokalServerUpdate.aktGeaendert = aktGeaendert
                frmLokalServerUpdate.aktfrmHaupt = Me
                frmLokalServerUpdate.strIDLizenzen = cmbIDProduktgruppe.SelectedValue

                frmLokalServerUpdate.FormBorderStyle = FormBorderStyle.FixedSingle
                frmLokalServerUpdate.MaximizeBox = False
                frmLokalServerUpdate.MinimizeBox = False
                frmLokalServerUpdate.ShowInTaskbar = False
                frmLokalServerUpdate.ControlBox = False
                frmLokalServerUpdate.StartPosition = FormStartPosition.CenterParent

                frmLokalServerUpdate.ShowDialog(Me)
                frmLokalServerUpdate.Dispose()
            Else
                MsgBox("Es konnte keine Verbindung zum Server aufgenommen werden!", MsgBoxStyle.Information, "MISALOR Reader")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The licence wizard. "Erfolg" has saved the new path as the last one; "DBEingabe" and
    ''' "Serverkey" go on to the detailed entry (frmDBEingabe) with the wizard's data. A new path is
    ''' then loaded as in openDBPfade.
    ''' </summary>
    Private Sub openLizenzHinzu()
        Dim frmNeu As New frmLizenzAssistent
        Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "", "")
        Dim strPfad As String = ""

        frmNeu.aktLizenzPur = aktLizenzPur
        frmNeu.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        frmNeu.MaximizeBox = False
        frmNeu.MinimizeBox = False
        frmNeu.ShowInTaskbar = False
        frmNeu.ControlBox = False
        frmNeu.StartPosition = FormStartPosition.CenterParent
        frmNeu.ShowDialog(Me)
        frmNeu.Dispose()

        ' Any other status, including the empty one the clsLizenzPur is created with, leaves
        ' strPfad empty and the method ends without reloading.
        Select Case aktLizenzPur.Status
            Case "Erfolg"
                strPfad = RegDatenlesenLetzte()
            Case "DBEingabe", "Serverkey"
                Dim frmDBEingabeNeu As New frmDBEingabe
                Dim aktGeaendert As New clsGeaendert("", "", "", "")
                frmDBEingabeNeu.aktGeaendert = aktGeaendert
                frmDBEingabeNeu.aktLizenzPur = aktLizenzPur
                frmDBEingabeNeu.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                frmDBEingabeNeu.MaximizeBox = False
                frmDBEingabeNeu.MinimizeBox = False
                frmDBEingabeNeu.ShowInTaskbar = False
                frmDBEingabeNeu.ControlBox = False
                frmDBEingabeNeu.StartPosition = FormStartPosition.CenterParent
                frmDBEingabeNeu.ShowDialog(Me)
                frmDBEingabeNeu.Dispose()
                ' The entry dialog writes the chosen path into the same clsGeaendert object it was
                ' given, so its IDHaupt is read back as the new path once the dialog has closed.
                strPfad = aktGeaendert.IDHaupt
        End Select
        If strPfad = "" Then Exit Sub

        ' The new path is stored in strSYSDBPfad before CheckDatenpfad is called, and its result
        ' replaces aktSYSDatenpfad before any data are loaded.
        strSYSDBPfad = strPfad
        aktSYSDatenpfad = CheckDatenpfad()
        ' The flag is reset before loading, so only a request raised during this first
        ' HauptDatenladen call leads to the second pass; a leftover True from an earlier load
        ' cannot.
        bolDatenlesenNochmals = False
        HauptDatenladen(False, "")
        If bolDatenlesenNochmals = True Then
            HauptDatenladen(False, "")
        End If
    End Sub

    ''' <summary>
    ''' Removing a licence. After a deactivation the data are read again; with no licence left the
    ''' program ends (MakeExitAfterLizenzDelete).
    ''' </summary>
    Private Sub openLizenzLoeschen()
        Dim frmNeu As New frmLizenzAssistentLoeschen
        Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "", "")

        frmNeu.aktLizenzPur = aktLizenzPur
        frmNeu.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        frmNeu.MaximizeBox = False
        frmNeu.MinimizeBox = False
        frmNeu.ShowInTaskbar = False
        frmNeu.ControlBox = False
        frmNeu.StartPosition = FormStartPosition.CenterParent
        frmNeu.ShowDialog(Me)
        frmNeu.Dispose()

        ' Any status other than "Deaktiviert" changes nothing and reloads nothing.
        If aktLizenzPur.Status = "Deaktiviert" Then
            ' A False result means MakeStart reported "Conn" and the user has already been told,
            ' so no reload is tried.
            If MakeExitAfterLizenzDelete() = True Then
                HauptDatenladen(False, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the configuration dialog; it passes and reads back no data.
    ''' </summary>
    Private Sub openProxy()
        Dim frmOPTKonfiguration As New frmOPTKonfiguration

        frmOPTKonfiguration.FormBorderStyle = FormBorderStyle.FixedDialog
        frmOPTKonfiguration.MaximizeBox = False
        frmOPTKonfiguration.MinimizeBox = False
        frmOPTKonfiguration.ShowInTaskbar = False
        frmOPTKonfiguration.ControlBox = False
        frmOPTKonfiguration.StartPosition = FormStartPosition.CenterParent

        frmOPTKonfiguration.ShowDialog(Me)
        frmOPTKonfiguration.Dispose()
    End Sub

    Private Sub openPDFOptionen()
        Dim frmOPTPDFKonfiguration As New frmOPTPDFKonfiguration

        frmOPTPDFKonfiguration.FormBorderStyle = FormBorderStyle.FixedDialog
        frmOPTPDFKonfiguration.MaximizeBox = False
        frmOPTPDFKonfiguration.MinimizeBox = False
        frmOPTPDFKonfiguration.ShowInTaskbar = False
        frmOPTPDFKonfiguration.ControlBox = False
        frmOPTPDFKonfiguration.StartPosition = FormStartPosition.CenterParent

        frmOPTPDFKonfiguration.ShowDialog(Me)
        frmOPTPDFKonfiguration.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the borderless update notice with a taskbar entry; the dialog answers through
    ''' aktGeaendert.IDHaupt.
    ''' </summary>
    Public Sub openUpdateInfo()
        Dim frmUpdateInfo As New frmUpdateInfo
        Dim aktGeaendert As New clsGeaendert("", "", "", "")

        frmUpdateInfo.aktGeaendert = aktGeaendert
        frmUpdateInfo.FormBorderStyle = FormBorderStyle.None
        frmUpdateInfo.MaximizeBox = False
        frmUpdateInfo.MinimizeBox = False
        frmUpdateInfo.ShowInTaskbar = True
        frmUpdateInfo.ControlBox = False
        frmUpdateInfo.StartPosition = FormStartPosition.CenterParent

        frmUpdateInfo.ShowDialog(Me)
        frmUpdateInfo.Dispose()

        ' Only the exact value "Ja" starts the web update; any other value, the initial empty one
        ' included, does nothing.
        If aktGeaendert.IDHaupt = "Ja" Then
            openLokalWebUpdate(False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the online service test dialog modally; it keeps its designed border style and shows
    ''' in the taskbar.
    ''' </summary>
    Public Sub openOnlineVerbindungtesten()
        Dim frmMISALORServiceTesten As New frmMISALORServiceTesten

        frmMISALORServiceTesten.MaximizeBox = False
        frmMISALORServiceTesten.MinimizeBox = False
        frmMISALORServiceTesten.ShowInTaskbar = True
        frmMISALORServiceTesten.ControlBox = False
        frmMISALORServiceTesten.StartPosition = FormStartPosition.CenterParent

        frmMISALORServiceTesten.ShowDialog(Me)
        frmMISALORServiceTesten.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the dialog that tests access rights on the data path, set up the same way as the
    ''' online test.
    ''' </summary>
    Public Sub openDBPfadBerechtigungenTesten()
        Dim frmDBPfadACLTesten As New frmDBPfadACLTesten

        frmDBPfadACLTesten.MaximizeBox = False
        frmDBPfadACLTesten.MinimizeBox = False
        frmDBPfadACLTesten.ShowInTaskbar = True
        frmDBPfadACLTesten.ControlBox = False
        frmDBPfadACLTesten.StartPosition = FormStartPosition.CenterParent

        frmDBPfadACLTesten.ShowDialog(Me)
        frmDBPfadACLTesten.Dispose()
    End Sub

    ''' <summary>
    ''' Marks every article listed in dtSYSTEMPVerlauf. Each row runs a full CheckPurple pass over
    ''' grid rows, tree nodes and open forms, so the cost grows with the product of these counts.
    ''' </summary>
    Private Sub MakeAufbauCheckPurple()
        For Each aktRow As DataRow In dtSYSTEMPVerlauf.Rows
            CheckPurple(aktRow("IDArtikel"))
        Next
    End Sub

    ''' <summary>
    ''' Colours all places where the article strID is shown purple; nothing is ever turned back from
    ''' purple here.
    ''' </summary>
    Public Sub CheckPurple(ByVal strID As String)
        For Each aktDGRow As UltraGridRow In dgArtikel.Rows
            ' Only rows whose ID equals strID are marked. For example, strID "12" does not
            ' colour "112" or "A12B".
            If aktDGRow.GetCellValue("IDArtikel").ToString = strID Then
                aktDGRow.Appearance.ForeColor = Color.Purple
            End If
        Next

        ' This loop visits only the top-level favourites, and CheckPurpleDetail covers all deeper
        ' levels. A node matches when the text before the first "|" of its DataKey equals strID,
        ' so the key "12|3" matches strID "12".
        For Each aktNode As UltraTreeNode In tvFavoriten.Nodes
            If Split(aktNode.DataKey, "|")(0) = strID Then
                aktNode.Override.NodeAppearance.ForeColor = Color.Purple
                aktNode.Override.NodeAppearance.FontData.Bold = DefaultableBoolean.False
            End If

            ' Recursion runs for every node, matched or not, because a matching child can sit
            ' below a node that does not match.
            CheckPurpleDetail(strID, aktNode)
        Next

        ' Forms are picked by their Name, and the cast below expects every form named "frmInhalt"
        ' to be of type frmInhalt.
        For Each aktOpenForm As Form In System.Windows.Forms.Application.OpenForms
            If aktOpenForm.Name = "frmInhalt" Then
                Dim aktfrmInhalt As frmInhalt = CType(aktOpenForm, frmInhalt)

                aktfrmInhalt.CheckPurple(strID)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Walks all descendants of tnAktuell depth-first with the same key test and formatting as
    ''' CheckPurple; recursion depth equals the depth of the tree.
    ''' </summary>
    Private Sub CheckPurpleDetail(ByVal strID As String, ByRef tnAktuell As UltraTreeNode)
        For Each aktNode As UltraTreeNode In tnAktuell.Nodes
            If Split(aktNode.DataKey, "|")(0) = strID Then
                aktNode.Override.NodeAppearance.ForeColor = Color.Purple
                aktNode.Override.NodeAppearance.FontData.Bold = DefaultableBoolean.False
            End If

            CheckPurpleDetail(strID, aktNode)
        Next
    End Sub

    ''' <summary>
    ''' Remembers the text shown when the combo box gains focus so that SelectedIndexChanged can
    ''' tell a real change from a repeated selection.
    ''' </summary>
    Private Sub cmbIDProduktgruppe_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIDProduktgruppe.GotFocus
        strAlterWert = cmbIDProduktgruppe.Text
    End Sub

    Private Sub cmbIDProduktgruppe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIDProduktgruppe.SelectedIndexChanged
        ' Picking the entry that is already shown leaves the text unchanged, so nothing is
        ' reloaded.
        If strAlterWert <> cmbIDProduktgruppe.Text Then
            strAlterWert = cmbIDProduktgruppe.Text
            ' While bolAufbau is True the remembered text is still updated, but no data are
            ' loaded.
            If bolAufbau = False Then

                HauptDatenladen(False, cmbIDProduktgruppe.SelectedValue)

            End If
        End If
    End Sub

    Private Sub butUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUpdate.Click
        openLokalWebUpdate(False)
    End Sub

    ''' <summary>
    ''' Toggles the list panel between collapsed (60) and the last height the user dragged it to,
    ''' kept in intPanListeHeightMax.
    ''' </summary>
    Private Sub butListe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butListe.Click
        Me.SuspendLayout()
        Try


            ' Example: at height 250 a click sets 60; panListBack_Resize then leaves
            ' intPanListeHeightMax at 250 because 60 is not above 60, so the next click restores
            ' 250. Any exception is ignored and ResumeLayout still runs after the Try block.
            If panListBack.Height > 60 Then
                panListBack.Height = 60
            Else
                panListBack.Height = intPanListeHeightMax
            End If
        Catch ex As Exception

        End Try
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Sets ribbon and menu visibility and the enabled state of the search controls by licence
    ''' type: 1 and 2 show everything for licences and updates, 3 and 4 show little more than the
    ''' data path item, and any other value, such as 0, also disables date and search input.
    ''' </summary>
    Private Function MakeMenu(ByVal intAktLizenzart As Short) As Boolean
        Select Case intAktLizenzart
            Case 1, 2
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzKonfiguration").Visible = True
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzTools").Visible = True

                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Visible = True
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateDaten").Visible = True
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateSoftware").Visible = True

                Me.MainUltraToolbarsManager.Tools("mnuDatenUpdateOnline").SharedProps.Visible = True
                Me.MainUltraToolbarsManager.Tools("mnuDatenupdateCD").SharedProps.Visible = True
                Me.MainUltraToolbarsManager.Tools("mnuDatenupdateServer").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzhinzu").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenDatenpfade").SharedProps.Visible = True
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenReaktivieren").SharedProps.Visible = True
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenHinzu").SharedProps.Visible = True
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenLoeschen").SharedProps.Visible = True
                Me.MainUltraToolbarsManager.Tools("mnuDatenProxy").SharedProps.Visible = True

                Me.MainUltraToolbarsManager.Tools("mnuHelpUpdateSuchen").SharedProps.Visible = True
                Me.MainUltraToolbarsManager.Tools("mnuHelpDBPfadBerechtigungenTesten").SharedProps.Visible = True

                Me.dtpStichtag.Enabled = True
                Me.cmbIDProduktgruppe.Enabled = True
                Me.txtSuchbegriffeSuchen.Enabled = True
                Me.butSuchbegriffeSuchen.Enabled = True
                Me.txtVolltextSuchen.Enabled = True
                Me.butSuchen.Enabled = True
            ' Type 3 hides the licence groups and update items, then shows the data update part
            ' again when an offline path exists.
            Case 3
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzKonfiguration").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzTools").Visible = False

                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateDaten").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateSoftware").Visible = False

                Me.MainUltraToolbarsManager.Tools("mnuDatenUpdateOnline").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenupdateCD").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenupdateServer").SharedProps.Visible = False

                ' Any non-empty strOfflinePfad, "NO" included, shows the Update tab with only the
                ' UpdateDaten group and the server update item.
                If aktSYSDatenpfad.strOfflinePfad <> "" Then
                    Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Visible = True
                    Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateDaten").Visible = True
                    Me.MainUltraToolbarsManager.Tools("mnuDatenupdateServer").SharedProps.Visible = True
                End If

                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzhinzu").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenDatenpfade").SharedProps.Visible = True

                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenHinzu").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenReaktivieren").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenLoeschen").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenProxy").SharedProps.Visible = False

                Me.MainUltraToolbarsManager.Tools("mnuHelpUpdateSuchen").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuHelpDBPfadBerechtigungenTesten").SharedProps.Visible = False

                Me.dtpStichtag.Enabled = True
                Me.cmbIDProduktgruppe.Enabled = True
                Me.txtSuchbegriffeSuchen.Enabled = True
                Me.butSuchbegriffeSuchen.Enabled = True
                Me.txtVolltextSuchen.Enabled = True
                Me.butSuchen.Enabled = True
            ' Type 4 hides all update and licence items and keeps only the data path item visible.
            Case 4
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzKonfiguration").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzTools").Visible = False

                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateDaten").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateSoftware").Visible = False

                Me.MainUltraToolbarsManager.Tools("mnuDatenUpdateOnline").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenupdateCD").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenupdateServer").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzhinzu").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenDatenpfade").SharedProps.Visible = True

                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenHinzu").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenReaktivieren").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenLoeschen").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenProxy").SharedProps.Visible = False

                Me.MainUltraToolbarsManager.Tools("mnuHelpUpdateSuchen").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuHelpDBPfadBerechtigungenTesten").SharedProps.Visible = False

                Me.dtpStichtag.Enabled = True
                Me.cmbIDProduktgruppe.Enabled = True
                Me.txtSuchbegriffeSuchen.Enabled = True
                Me.butSuchbegriffeSuchen.Enabled = True
                Me.txtVolltextSuchen.Enabled = True
                Me.butSuchen.Enabled = True
            ' Only this case sets butUpdate, so for the other types the button keeps whatever
            ' visibility it had before.
            Case Else
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzKonfiguration").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Lizenz").Groups("LizenzTools").Visible = False

                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateDaten").Visible = False
                Me.MainUltraToolbarsManager.Ribbon.Tabs("Update").Groups("UpdateSoftware").Visible = False

                Me.MainUltraToolbarsManager.Tools("mnuDatenupdateServer").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzhinzu").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenDatenpfade").SharedProps.Visible = True

                ' With a local data path the online and CD updates, adding and deleting licences
                ' and the button are available; with a non-local path they are hidden.
                If bolSYSDBPfadIsLocal = True Then
                    Me.MainUltraToolbarsManager.Tools("mnuDatenUpdateOnline").SharedProps.Visible = True
                    Me.MainUltraToolbarsManager.Tools("mnuDatenupdateCD").SharedProps.Visible = True
                    Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenHinzu").SharedProps.Visible = True
                    Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenLoeschen").SharedProps.Visible = True
                    Me.MainUltraToolbarsManager.Tools("mnuHelpDBPfadBerechtigungenTesten").SharedProps.Visible = True
                    Me.butUpdate.Visible = True
                Else
                    Me.MainUltraToolbarsManager.Tools("mnuDatenUpdateOnline").SharedProps.Visible = False
                    Me.MainUltraToolbarsManager.Tools("mnuDatenupdateCD").SharedProps.Visible = False
                    Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenHinzu").SharedProps.Visible = False
                    Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenLoeschen").SharedProps.Visible = False
                    Me.MainUltraToolbarsManager.Tools("mnuHelpDBPfadBerechtigungenTesten").SharedProps.Visible = False
                    Me.butUpdate.Visible = False
                End If

                Me.MainUltraToolbarsManager.Tools("mnuDatenLizenzenReaktivieren").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuDatenProxy").SharedProps.Visible = False

                Me.MainUltraToolbarsManager.Tools("mnuHelpUpdateSuchen").SharedProps.Visible = False
                Me.MainUltraToolbarsManager.Tools("mnuHelpDBPfadBerechtigungenTesten").SharedProps.Visible = False

                ' For these licence types the date and both searches cannot be used.
                Me.dtpStichtag.Enabled = False
                Me.cmbIDProduktgruppe.Enabled = False
                Me.txtSuchbegriffeSuchen.Enabled = False
                Me.butSuchbegriffeSuchen.Enabled = False
                Me.txtVolltextSuchen.Enabled = False
                Me.butSuchen.Enabled = False
        End Select

    End Function

    ''' <summary>
    ''' Clears the loaded data and starts again after a licence was removed. It returns True only
    ''' when MakeStart did not report "Conn", and the caller reloads only in that case.
    ''' </summary>
    Private Function MakeExitAfterLizenzDelete() As Boolean
        MakeExitAfterLizenzDelete = False

        ' The data are cleared before MakeStart so that the licence tables are filled anew by the
        ' restart before they are counted below.
        Datenloeschen()

        ' "Conn" means no connection to the data; the user is told to check the path and the
        ' result stays False.
        Select Case MakeStart()
            Case "Conn"
                MsgBox("Es konnte keine Verbindung zu den Daten aufgenommen werden!" & vbNewLine & vbNewLine & _
                        "Bitte überprüfen Sie den Pfad!", MsgBoxStyle.Critical)

                bolSYSLizenzAktuellGeloescht = False
            Case Else

                ' Only when neither dtLizenzen nor dtAppLizenzen holds a row is the program ended.
                If dtLizenzen.Rows.Count = 0 And dtAppLizenzen.Rows.Count = 0 Then
                    MsgBox("Die Lizenz wurde erfolgreich gelöscht, die Daten in " & vbNewLine & vbNewLine & _
                            strSYSDBPfad & vbNewLine & vbNewLine & " können nun gelöscht werden.", MsgBoxStyle.Critical)
                    Application.DoEvents()
                    ' Application.Exit does not end this method, so execution continues below, the
                    ' flag is reset and True is returned.
                    Application.Exit()
                End If

                bolSYSLizenzAktuellGeloescht = False

                MakeExitAfterLizenzDelete = True
        End Select
    End Function

    ''' <summary>
    ''' Returns the IDProduktgruppe of the row whose IDLizenzen matches, or "" when none matches.
    ''' When several rows match, the last one returned by Select wins.
    ''' </summary>
    Private Function GetAktIDProduktgruppe(ByVal strIDLizenzen As String) As String
        ' Single quotes are doubled for the DataTable filter expression, so the value A'B becomes
        ' 'A''B' and cannot end the string literal early.
        Dim aktDataRows() As DataRow = dtProduktgruppen.Select("IDLizenzen = '" & Replace(strIDLizenzen, "'", "''") & "'")
        Dim strProduktgruppe As String = ""

        For Each aktDataRow As DataRow In aktDataRows
            strProduktgruppe = aktDataRow("IDProduktgruppe")
        Next

        Return strProduktgruppe
    End Function

    ''' <summary>
    ''' Opens the PDF table of contents that is valid for the current key date, or tells the user
    ''' there is none.
    ''' </summary>
    Private Function GetDruckInhaltsverzeichnisAlt() As String
        ' DataTable filters expect dates between # signs in month/day/year order, and a new
        ' DateTimeFormatInfo gives the invariant format with "/" separators whatever the user's
        ' culture is.
        Dim aktDataRows() As DataRow = dtProduktionen.Select("Stichdatum <= #" & datPUBStichtag.ToString("MM/dd/yyyy", New DateTimeFormatInfo) & "#", "Stichdatum DESC")
        Dim strLinkPDF As String = ""
        Dim strBezeichung As String

        ' The rows are sorted newest first and the loop stops after the first row. So the link and
        ' label kept are those of the latest row dated on or before datPUBStichtag.
        For Each aktDataRow As DataRow In aktDataRows
            strLinkPDF = aktDataRow("InhaltLink")
            strBezeichung = aktDataRow("Bezeichnung")
            Exit For
        Next

        ' An empty InhaltLink in the latest row is treated the same as having no row at all, and
        ' the message is shown.
        If strLinkPDF <> "" Then
            OpenPDF(strLinkPDF, strBezeichung, Me, True)
        Else
            MsgBox("Zu dem aktuellen Stichtag gibt es kein druckbares Inhaltsverzeichnis!", MsgBoxStyle.Information, "MISALOR Reader")
        End If

    End Function

    ''' <summary>
    ''' The panel and its splitter are shown only when the setting bolPanListBackLaden is True and
    ''' bolShowIt is True; in every other case both are hidden.
    ''' </summary>
    Public Sub ShowPanListBack(ByVal bolShowIt As Boolean)
        If Not IsNothing(My.Settings.bolPanListBackLaden) Then
            If My.Settings.bolPanListBackLaden = True Then
                Me.splitDokuTop.Visible = bolShowIt
                Me.panListBack.Visible = bolShowIt
            Else
                Me.splitDokuTop.Visible = False
                Me.panListBack.Visible = False
            End If
        Else
            Me.splitDokuTop.Visible = False
            Me.panListBack.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the panel at least 60 high, records every height above 60 as the height butListe_Click
    ''' restores, and resizes column 4 of the grid to fill the width.
    ''' </summary>
    Private Sub panListBack_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panListBack.Resize
        Me.SuspendLayout()
        If panListBack.Height > 60 Then
            intPanListeHeightMax = panListBack.Height
        Else
            panListBack.Height = 60
        End If

        ' Once any columns exist, band 0 must have at least eight, since columns 7 and 4 are read
        ' by index.
        If dgArtikel.DisplayLayout.Bands.Count > 0 Then
            If dgArtikel.DisplayLayout.Bands(0).Columns.Count > 0 Then
                ' Column 4 gets the width left over: width − 430 while column 7 is visible, width
                ' − 360 while it is hidden. Example: at width 800 it gets 370 or 440. At or below
                ' the thresholds 540 and 470 it stays at 110, the same value the formulas give at
                ' those widths, so the width never jumps.
                If dgArtikel.DisplayLayout.Bands(0).Columns(7).Hidden = False Then
                    If panListBack.Width > 540 Then
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = panListBack.Width - 430
                    Else
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
                    End If
                Else
                    If panListBack.Width > 470 Then
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = panListBack.Width - 360
                    Else
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
                    End If
                End If
            End If
        End If
        Me.ResumeLayout()


    End Sub

    ''' <summary>
    ''' Moves the focus to the search box of the chosen explorer group by its Tag; "Inhalt" and any
    ''' unknown tag leave the focus where it is.
    ''' </summary>
    Private Sub ultraExplorerBar1_SelectedGroupChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs)
        Select Case e.Group.Tag
            Case "Suche"
                txtSuchbegriffe.Focus()
            Case "Inhalt"
            Case "Suchbegriffe"
                txtSuchbegriffeSuchen.Focus()
        End Select
    End Sub

    Private Sub panNavLeftBack_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panBackLeft.Resize

    End Sub

    ''' <summary>
    ''' For a PDF child form, selects the main ribbon's tab into which the child's "Dokument" tab is
    ''' merged; for any other form, or Nothing, nothing happens.
    ''' </summary>
    Public Sub MakeRibbonTabSelect(ByRef aktFormFrom As Form)
        If IsNothing(aktFormFrom) Then

        Else
            Dim strFormName As String = aktFormFrom.Name

            Select Case strFormName
                Case "frmPDF", "frmPDFWB"


                    Application.DoEvents()

                    ' Pending messages are processed first, and the method stops when no MDI child
                    ' has an active toolbars manager.
                    Dim aktRibbonTab As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = Me.MainUltraToolbarsManager.ActiveMdiChildManager

                    If aktRibbonTab Is Nothing Then
                        Exit Sub
                    End If
                    Try
                        ' AttachedParentTab is the main ribbon tab the child's tab is merged into.
                        ' A missing "Dokument" tab or any other error is ignored, and the ribbon
                        ' selection stays as it was.
                        Dim newTab As Infragistics.Win.UltraWinToolbars.RibbonTab = aktRibbonTab.Ribbon.Tabs("Dokument")
                        Dim newPTab As Infragistics.Win.UltraWinToolbars.RibbonTab = newTab.AttachedParentTab
                        Me.MainUltraToolbarsManager.Ribbon.SelectedTab = newPTab
                        newPTab.BringIntoView()
                    Catch ex As Exception

                    End Try
                Case Else

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Turns a tab dropped outside the main window into a free window placed at the main window's
    ''' top-left corner, keeping its size.
    ''' </summary>
    Private Sub UltraTabbedMdiManager1_TabDropped(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabbedMdi.MdiTabDroppedEventArgs) Handles UltraTabbedMdiManager1.TabDropped
        Dim lngMainFormXFrom As Long = Me.Location.X
        Dim lngMainFormXTo As Long = lngMainFormXFrom + Me.Width
        Dim lngMainFormYFrom As Long = Me.Location.Y
        Dim lngMainFormYTo As Long = lngMainFormYFrom + Me.Height

        ' The bounds include the edges. Example: with the main window at (100, 50) and size
        ' 800×600, a drop at (950, 300) lies outside the X range 100–900, so the tab is taken out.
        If Cursor.Position.X >= lngMainFormXFrom And Cursor.Position.X <= lngMainFormXTo And _
           Cursor.Position.Y >= lngMainFormYFrom And Cursor.Position.Y <= lngMainFormYTo Then

        Else
            Dim aktForm As Form = e.Tab.Form

            Try
                Dim myAktWidth As Long = aktForm.Width
                Dim myAktHeight As Long = aktForm.Height

                aktForm.SuspendLayout()

                ' Clearing MdiParent takes the form out of the tabbed MDI area; with StartPosition
                ' Manual and Normal state the Top and Left set here are used.
                aktForm.MdiParent = Nothing
                aktForm.StartPosition = FormStartPosition.Manual
                aktForm.WindowState = FormWindowState.Normal
                aktForm.Top = lngMainFormYFrom
                aktForm.Left = lngMainFormXFrom
                ' The width and height read before detaching are set again after pending messages
                ' are processed, so the form keeps the size it had as a tab; on an error the
                ' layout is still resumed and the form refreshed.
                Application.DoEvents()
                aktForm.Width = myAktWidth
                aktForm.Height = myAktHeight

                aktForm.ResumeLayout()

                aktForm.Refresh()

            Catch ex As Exception
                aktForm.ResumeLayout()
                aktForm.Refresh()
            End Try

        End If

    End Sub
End Class

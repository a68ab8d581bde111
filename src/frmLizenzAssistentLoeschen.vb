''' <summary>
''' Shows the stored licenses in a grid, lets the user pick one and asks a remote service to
''' deactivate it, then deletes the matching rows from the local database. Load only starts a timer,
''' and its first tick builds the list with MakeLizenzListe and shows only the "Lizenzkey" tab.
''' butTab1Weiter_Click fills the "Aktivierung" tab from the chosen row and keeps its ID in
''' strLocalIDLizenz. butTab2Aktivieren_Click looks that row up again and hands it to
''' MakeDeAktivieren, which calls the service and then DatenschreibenApp or Datenschreiben depending
''' on the key length. The outcome goes back through aktLizenzPur, which the caller must assign
''' before the form opens, because the cancel and closing handlers use it without a Nothing check.
''' </summary>
Public Class frmLizenzAssistentLoeschen

    Public bolStart As Boolean
    ''' <summary>
    ''' Result object shared with the caller: Status ends as "Close" when cancelled or "Deaktiviert"
    ''' after a successful local delete, and Name, Ort, Lizenzkey and Lizenzart are reset on
    ''' success.
    ''' </summary>
    Public aktLizenzPur As clsLizenzPur
    Private bolAufbau As Boolean
    ''' <summary>
    ''' Lets the timer tick build the list exactly once, even if the timer were to fire again.
    ''' </summary>
    Private bolFirstTime As Boolean = True
    ''' <summary>
    ''' Backing table of the grid, rebuilt by MakeLizenzListe; both button handlers search it by
    ''' IDLizenzen instead of reading grid cells.
    ''' </summary>
    Private dtLocalUpdateLizenzenListe As New DataTable
    ''' <summary>
    ''' Set by butTab1Weiter_Click and read by butTab2Aktivieren_Click, so tab 2 only works after
    ''' tab 1 has been passed with a selection.
    ''' </summary>
    Private strLocalIDLizenz As String
    Private bolPfadSelbstErzeugt As Boolean = False

    Public Sub New()
        InitializeComponent()
        Me.Icon = My.Resources.MISALORIcon
        ' Global flag reset on each new form; only the app-license path in MakeDeAktivieren sets
        ' it back to True.
        bolSYSLizenzAktuellGeloescht = False
    End Sub

    Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick

        ' Clearing the flag first means a second tick does nothing, even though the timer is also
        ' stopped.
        If bolFirstTime = True Then
            bolFirstTime = False
            Me.timStart.Stop()
            Me.timStart.Enabled = False

            ' Layout is suspended while the grid is bound and the tabs are toggled, and it is
            ' resumed after the Try even when setup fails.
            Me.SuspendLayout()
            Try
                Call MakeLizenzListe()
                Me.tabGesamt.Tabs("Lizenzkey").Visible = True
                Me.tabGesamt.Tabs("Lizenzkey").Enabled = True
                Me.tabGesamt.Tabs("Aktivierung").Visible = False
                Me.tabGesamt.Tabs("Aktivierung").Enabled = False
                Me.butTab1Abbruch.Select()
                ' Handles pending messages after the focus change, so the selection reset below
                ' runs on the grid after it has bound and drawn.
                Application.DoEvents()
                ' With no active or selected row, butTab1Weiter_Click rejects the click until the
                ' user picks a row, so no license is preselected.
                Me.dgLizenzen.ActiveRow = Nothing
                Me.dgLizenzen.ActiveCell = Nothing
                Me.dgLizenzen.Selected.Rows.Clear()
                Me.dgLizenzen.Selected.Cells.Clear()
                Me.dgLizenzen.Selected.Columns.Clear()
            Catch ex As Exception
            End Try
            Me.ResumeLayout()
        End If

    End Sub

    Private Sub frmLizenzAssistentLoeschen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is built on the first timer tick rather than in Load, so the form can appear
        ' before the database is read.
        Me.timStart.Enabled = True
        Me.timStart.Start()
    End Sub

    Private Sub frmLizenzAssistentLoeschen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the window's own close box leaves Status empty, so it becomes "Close"; a
        ' Status already set by a button, such as "Deaktiviert", is kept.
        If Me.aktLizenzPur.Status = "" Then
            Me.aktLizenzPur.Status = "Close"
        End If
    End Sub

    ''' <summary>
    ''' Reads all rows of staLizenzen with their product group, turns NULL Registrierung and
    ''' Freischaltung into "", appends the first app license as an extra row, and binds the sorted
    ''' default view to dgLizenzen.
    ''' </summary>
    Public Sub MakeLizenzListe()
        Dim drLocalUpdateLizenzenListeNeu As DataRow
        Dim drLocalUpdateAppLizenzenListeNeu As DataRow
        Dim dcFeld As DataColumn
        Dim strSQL As String
        Dim cmdCommand As OleDb.OleDbCommand
        Dim daAdapter As OleDb.OleDbDataAdapter
        Dim olCon As OleDb.OleDbConnection
        Dim ex As Exception
        ' With no read connection string the method returns at once and the grid stays unbound.
        If strConnectionRead = "" Then
            Exit Sub
        End If
        olCon = New OleDb.OleDbConnection(strConnectionRead)
        Try
            ' If opening fails, the error is shown and the method returns before the existing
            ' table is replaced.
            olCon.Open()
        Catch ex
            MsgBox(ex.Message)
            olCon.Dispose()
            Exit Sub
        End Try
        ' A fresh table is used on each call, so a second call does not add rows on top of the old
        ' list.
        dtLocalUpdateLizenzenListe.Dispose()
        dtLocalUpdateLizenzenListe = New DataTable
        Dim dtLocalUpdateAppLizenzen As New DataTable
        Try
            ' The LEFT JOIN keeps licenses without a matching product group; their group columns,
            ' including Bezeichnung, come back as DBNull.
            strSQL = "SELECT staLizenzen.IDLizenzen, vgProduktgruppe.IDProduktgruppe, vgProduktgruppe.IDINTProduktgruppe, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, vgProduktgruppe.Bezeichnung"
            strSQL = strSQL & " FROM staLizenzen LEFT JOIN vgProduktgruppe ON staLizenzen.IDINTProduktgruppe = vgProduktgruppe.IDINTProduktgruppe"
            strSQL = strSQL & " ORDER BY vgProduktgruppe.IDINTProduktgruppe, staLizenzen.IDLizenzen"
            cmdCommand = New OleDb.OleDbCommand(strSQL, olCon)
            daAdapter = New OleDb.OleDbDataAdapter(cmdCommand)
            daAdapter.Fill(dtLocalUpdateLizenzenListe)
            daAdapter.Dispose()
            cmdCommand.Dispose()
            ' App licenses are read in AppLizenznummer order, because only the first of them is
            ' used below.
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung"
            strSQL = strSQL & " FROM staAppLizenzen"
            strSQL = strSQL & " ORDER BY AppLizenznummer"
            cmdCommand = New OleDb.OleDbCommand(strSQL, olCon)
            daAdapter = New OleDb.OleDbDataAdapter(cmdCommand)
            daAdapter.Fill(dtLocalUpdateAppLizenzen)
            daAdapter.Dispose()
            cmdCommand.Dispose()
        Catch ex
            MsgBox(ex.Message)
        Finally
            daAdapter.Dispose()
            cmdCommand.Dispose()
        End Try
        '--Tabelle durchlaufen und die Felder Registrierung und Freischaltung auf DBNull prüfen und ggf. auf "" setzen
        For Each drLocalUpdateLizenzenListeNeu In dtLocalUpdateLizenzenListe.Rows
            drLocalUpdateLizenzenListeNeu.BeginEdit()
            For Each dcFeld In dtLocalUpdateLizenzenListe.Columns
                Select Case dcFeld.Caption
                    Case "Registrierung", "Registrierung", "Freischaltung"
                        If IsDBNull(drLocalUpdateLizenzenListeNeu.Item(dcFeld.Caption)) Then
                            drLocalUpdateLizenzenListeNeu.Item(dcFeld.Caption) = ""
                        End If
                End Select
            Next
            drLocalUpdateLizenzenListeNeu.EndEdit()
        Next
        ' The row edits become the original state, because this table is only displayed and
        ' searched, never written back.
        dtLocalUpdateLizenzenListe.AcceptChanges()
        '--Erste AppLizenz anhängen
        If dtLocalUpdateAppLizenzen.Rows.Count > 0 Then
            ' Only row 0 is taken; with app license numbers 3 and 7, only number 3 shows up in the
            ' grid.
            drLocalUpdateAppLizenzenListeNeu = dtLocalUpdateAppLizenzen.Rows(0)
            drLocalUpdateLizenzenListeNeu = dtLocalUpdateLizenzenListe.NewRow
            drLocalUpdateLizenzenListeNeu.BeginEdit()
            ' The app row is stored under the staLizenzen column names, so the grid layout, the
            ' lookups and the deactivation code handle both kinds of row the same way.
            drLocalUpdateLizenzenListeNeu.Item("IDLizenzen") = drLocalUpdateAppLizenzenListeNeu.Item("IDAppLizenzen")
            ' Group id 0 and the label "Einzelbezug" mark this row; in the sort below it comes
            ' before rows whose group id is greater than 0.
            drLocalUpdateLizenzenListeNeu.Item("IDINTProduktgruppe") = 0
            drLocalUpdateLizenzenListeNeu.Item("IDProduktgruppe") = "Einzel"
            drLocalUpdateLizenzenListeNeu.Item("Name") = drLocalUpdateAppLizenzenListeNeu.Item("Name")
            drLocalUpdateLizenzenListeNeu.Item("Ort") = drLocalUpdateAppLizenzenListeNeu.Item("Ort")
            drLocalUpdateLizenzenListeNeu.Item("Lizenzkey") = drLocalUpdateAppLizenzenListeNeu.Item("Lizenzkey")
            ' These values are copied after the DBNull pass, so NULL stays DBNull here;
            ' butTab2Aktivieren_Click reads DBNull as "".
            drLocalUpdateLizenzenListeNeu.Item("Registrierung") = drLocalUpdateAppLizenzenListeNeu.Item("Registrierung")
            drLocalUpdateLizenzenListeNeu.Item("Freischaltung") = drLocalUpdateAppLizenzenListeNeu.Item("Freischaltung")
            drLocalUpdateLizenzenListeNeu.Item("Bezeichnung") = "Einzelbezug"
            drLocalUpdateLizenzenListeNeu.EndEdit()
            dtLocalUpdateLizenzenListe.Rows.Add(drLocalUpdateLizenzenListeNeu)
        End If

        dtLocalUpdateLizenzenListe.AcceptChanges()
        dtLocalUpdateLizenzenListe.AcceptChanges()
        ' Sorting by group id and then license id groups the licenses by product group in the
        ' grid.
        dtLocalUpdateLizenzenListe.DefaultView.Sort = "IDINTProduktgruppe, IDLizenzen"
        dgLizenzen.DataSource = dtLocalUpdateLizenzenListe.DefaultView
        dtLocalUpdateLizenzenListe.DefaultView.ApplyDefaultSort = True
        olCon.Close()
        olCon.Dispose()
        dtLocalUpdateAppLizenzen.Dispose()
    End Sub

    ''' <summary>
    ''' Column indexes follow the first SELECT in MakeLizenzListe: 0 IDLizenzen, 1 IDProduktgruppe,
    ''' 2 IDINTProduktgruppe, 3 Name, 4 Ort, 5 Lizenzkey, 6 Registrierung, 7 Freischaltung, 8
    ''' Bezeichnung; changing that column order shifts which columns are hidden.
    ''' </summary>
    Private Sub dgLizenzen_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgLizenzen.InitializeLayout

        e.Layout.UseFixedHeaders = True
        e.Layout.GroupByBox.Hidden = True
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        ' Allgemeine Eigenschaften des Grids
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        ' One row at a time, selected by any cell click and never editable, so butTab1Weiter_Click
        ' can read Selected.Rows(0) as the user's choice.
        e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 1
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        e.Layout.Override.RowAppearance.BackColor = System.Drawing.Color.FromArgb(&HF5I, &HF5I, &HF5I)
        e.Layout.Override.RowAlternateAppearance.BackColor = System.Drawing.Color.FromArgb(&HF5I, &HF5I, &HE0I)
        ' Spalten unsichtbar machen
        e.Layout.Bands(0).Columns(0).Hidden = True
        e.Layout.Bands(0).Columns(1).Hidden = True
        e.Layout.Bands(0).Columns(2).Hidden = True
        e.Layout.Bands(0).Columns(3).Hidden = True
        e.Layout.Bands(0).Columns(4).Hidden = True
        e.Layout.Bands(0).Columns(6).Hidden = True
        e.Layout.Bands(0).Columns(7).Hidden = True
        ' Überschrift
        e.Layout.Bands(0).Columns(5).Header.Caption = "Lizenz"
        e.Layout.Bands(0).Columns(8).Header.Caption = "Produktgruppe"
        e.Layout.Bands(0).Columns(5).Width = 290
        e.Layout.Bands(0).Columns(8).Width = 100

    End Sub

    ''' <summary>
    ''' Opens the configuration dialog modally with no control box, then calls GetProxydaten after
    ''' it closes, before any later service call in MakeDeAktivieren.
    ''' </summary>
    Private Sub butTab1Proxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Proxy.Click
        Dim frmLocalOPTKonfiguration As New frmOPTKonfiguration
        frmLocalOPTKonfiguration.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        frmLocalOPTKonfiguration.MaximizeBox = False
        frmLocalOPTKonfiguration.MinimizeBox = False
        frmLocalOPTKonfiguration.ShowInTaskbar = False
        frmLocalOPTKonfiguration.ControlBox = False
        frmLocalOPTKonfiguration.StartPosition = FormStartPosition.CenterParent
        frmLocalOPTKonfiguration.ShowDialog(Me)
        frmLocalOPTKonfiguration.Dispose()
        Call GetProxydaten()
    End Sub

    Private Sub butTab2DBEingabe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.aktLizenzPur.Name = Me.txtTab2Name.Text
        Me.aktLizenzPur.Ort = Me.txtTab2Ort.Text
        Me.aktLizenzPur.Lizenzkey = Me.txtTab2Lizenzkey.Text
        Me.aktLizenzPur.Lizenzart = "Einzel"
        Me.aktLizenzPur.Status = "DBEingabe"
        Me.Close()
    End Sub

    Private Sub butTab1Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Abbruch.Click
        ' "Close" tells the caller that nothing was deactivated.
        Me.aktLizenzPur.Status = "Close"
        Me.Close()
    End Sub

    Private Sub butTab1Weiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Weiter.Click
        Dim drLocalUpdateLizenzenListeNeu As DataRow
        Dim drAktDatarow() As DataRow
        ' Guards against Selected.Rows(0) below; the timer setup clears the selection, so this
        ' fires until the user clicks a row.
        If Me.dgLizenzen.Selected.Rows.Count < 1 Then
            MsgBox("Bitte wählen Sie eine Lizenz aus!", vbInformation)
            Exit Sub
        End If
        ' Cell 0 is the hidden IDLizenzen column; its display text is used as the lookup key.
        Me.strLocalIDLizenz = Me.dgLizenzen.Selected.Rows(0).Cells(0).Text
        ' Single quotes are doubled so the ID stays one string literal in the DataTable filter
        ' expression.
        drAktDatarow = Me.dtLocalUpdateLizenzenListe.Select("IDLizenzen = '" & Replace(Me.strLocalIDLizenz, "'", "''") & "'", "")
        ' If no row matches, the text boxes keep their earlier contents, but the tab still
        ' switches below.
        If drAktDatarow.Length > 0 Then
            drLocalUpdateLizenzenListeNeu = drAktDatarow(0)
            ' Each DBNull field becomes an empty text box, because CStr on DBNull would throw.
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Name")) = False Then
                Me.txtTab2Name.Text = CStr(drLocalUpdateLizenzenListeNeu.Item("Name"))
            Else
                Me.txtTab2Name.Text = ""
            End If
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Ort")) = False Then
                Me.txtTab2Ort.Text = CStr(drLocalUpdateLizenzenListeNeu.Item("Ort"))
            Else
                Me.txtTab2Ort.Text = ""
            End If
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Lizenzkey")) = False Then
                Me.txtTab2Lizenzkey.Text = CStr(drLocalUpdateLizenzenListeNeu.Item("Lizenzkey"))
            Else
                Me.txtTab2Lizenzkey.Text = ""
            End If
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Bezeichnung")) = False Then
                Me.txtTab2Produktgruppe.Text = CStr(drLocalUpdateLizenzenListeNeu.Item("Bezeichnung"))
            Else
                Me.txtTab2Produktgruppe.Text = ""
            End If
        End If
        ' Tab 1 is hidden and disabled, so from here the user can only deactivate or cancel.
        Me.tabGesamt.Tabs("Lizenzkey").Visible = False
        Me.tabGesamt.Tabs("Lizenzkey").Enabled = False
        Me.tabGesamt.Tabs("Aktivierung").Visible = True
        Me.tabGesamt.Tabs("Aktivierung").Enabled = True
        Me.tabGesamt.Tabs("Aktivierung").Selected = True
    End Sub

    Private Sub butTab2Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab2Abbruch.Click
        Me.aktLizenzPur.Status = "Close"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the row again through strLocalIDLizenz rather than the text boxes, because
    ''' Registrierung and Freischaltung are not shown on tab 2 and the service needs them; if no row
    ''' matches, nothing happens.
    ''' </summary>
    Private Sub butTab2Aktivieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab2Aktivieren.Click
        Dim strLocalName As String = ""
        Dim strLocalOrt As String = ""
        Dim strLocalLizenzkey As String = ""
        Dim strLocalRegistrierung As String = ""
        Dim strLocalFreischaltung As String = ""
        Dim drLocalUpdateLizenzenListeNeu As DataRow
        Dim drAktDatarow() As DataRow
        drAktDatarow = Me.dtLocalUpdateLizenzenListe.Select("IDLizenzen = '" & Replace(Me.strLocalIDLizenz, "'", "''") & "'", "")
        If drAktDatarow.Length > 0 Then
            drLocalUpdateLizenzenListeNeu = drAktDatarow(0)
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Name")) = False Then
                strLocalName = CStr(drLocalUpdateLizenzenListeNeu.Item("Name"))
            End If
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Ort")) = False Then
                strLocalOrt = CStr(drLocalUpdateLizenzenListeNeu.Item("Ort"))
            End If
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Lizenzkey")) = False Then
                strLocalLizenzkey = CStr(drLocalUpdateLizenzenListeNeu.Item("Lizenzkey"))
            End If
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Registrierung")) = False Then
                strLocalRegistrierung = CStr(drLocalUpdateLizenzenListeNeu.Item("Registrierung"))
            End If
            If IsDBNull(drLocalUpdateLizenzenListeNeu.Item("Freischaltung")) = False Then
                strLocalFreischaltung = CStr(drLocalUpdateLizenzenListeNeu.Item("Freischaltung"))
            End If
            MakeDeAktivieren(strLocalName, strLocalOrt, strLocalLizenzkey, strLocalRegistrierung, strLocalFreischaltung)
        End If
    End Sub

    ''' <summary>
    ''' Asks the remote service to deactivate the license; only if it returns True are the matching
    ''' local rows deleted, and only if that succeeds is the form closed with Status "Deaktiviert".
    ''' </summary>
    Private Sub MakeDeAktivieren(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierung As String, ByVal strFreischaltung As String)
        Dim intLocalAnzahl As Integer
        Dim strLocalMessage As String
        Me.Cursor = Cursors.WaitCursor

        Dim MISALORKnotenService As New MISALORService
        Dim bolReturn As Boolean = False
        Try
            ' Any exception from the service call, such as a connection failure, ends up in the
            ' Catch, which shows proxy and firewall hints and returns without touching the
            ' database.
            bolReturn = MISALORKnotenService.DeAktivateAppLicense(strName, strOrt, strLizenzkey, strRegistrierung, strFreischaltung)
            Me.Cursor = Cursors.Default
            MISALORKnotenService.Dispose()
        Catch ex As Exception
            MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbCrLf & vbCrLf & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen." & vbCrLf & vbCrLf & "Falls Sie ein Firewall verwenden, überprüfen Sie bitte die Einstellungen.", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            MISALORKnotenService.Dispose()
            Exit Sub
        End Try
        ' The tab 2 fields are cleared as soon as the service confirms, even if the local delete
        ' that follows fails.
        If bolReturn = True Then
            strLocalMessage = ""
            Me.txtTab2Name.Text = ""
            Me.txtTab2Ort.Text = ""
            Me.txtTab2Lizenzkey.Text = ""
            Me.txtTab2Produktgruppe.Text = ""
            ' The key length picks the table: 29 characters go to staAppLizenzen, 35 to
            ' staLizenzen; with any other length the service has deactivated the license, but
            ' nothing is deleted locally and the form stays open.
            intLocalAnzahl = strLizenzkey.Length
            If intLocalAnzahl = 29 Then
                'AppLizenz
                If Me.DatenschreibenApp(strSYSDBPfad, strName, strOrt, strLizenzkey, strRegistrierung, strFreischaltung) Then
                    MsgBox("Die Lizenz wurde deaktiviert!", MsgBoxStyle.Information, "MISALOR Reader")
                    ' Only the app-license path raises the global flag reset in the constructor.
                    bolSYSLizenzAktuellGeloescht = True
                    Me.aktLizenzPur.Name = ""
                    Me.aktLizenzPur.Ort = ""
                    Me.aktLizenzPur.Lizenzkey = ""
                    Me.aktLizenzPur.Lizenzart = "Einzel"
                    Me.aktLizenzPur.Status = "Deaktiviert"
                    Me.Cursor = Cursors.Default
                    Me.Close()
                End If

            End If
            ' The two lengths never overlap, so at most one of the two branches runs for a given
            ' key.
            If intLocalAnzahl = 35 Then
                'Abo
                If Me.Datenschreiben(strSYSDBPfad, strName, strOrt, strLizenzkey, strRegistrierung, strFreischaltung) Then
                    MsgBox("Die Lizenz wurde deaktiviert!", MsgBoxStyle.Information, "MISALOR Reader")
                    Me.aktLizenzPur.Name = ""
                    Me.aktLizenzPur.Ort = ""
                    Me.aktLizenzPur.Lizenzkey = ""
                    Me.aktLizenzPur.Lizenzart = "Abo"
                    Me.aktLizenzPur.Status = "Deaktiviert"
                    Me.Cursor = Cursors.Default
                    Me.Close()
                End If
            End If
        Else
            ' A False reply means the service refused, so no local data is changed.
            MsgBox("Die Lizenz konnte nicht deaktiviert werden!", MsgBoxStyle.Critical, "MISALOR Knoten")
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the staAppLizenzen rows whose key, Registrierung and Freischaltung all match,
    ''' returning True only after the deletes are written; any failure shows a message and returns
    ''' False.
    ''' </summary>
    Private Function DatenschreibenApp(ByVal strOrgPfad As String, ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierung As String, ByVal strFreischaltung As String) As Boolean
        Dim daAdapter As OleDb.OleDbDataAdapter
        Dim drAllDatarow() As DataRow
        Dim drComDatarow As DataRow
        Dim dtComDataTable As DataTable
        Dim cmdCommand As OleDb.OleDbCommand
        Dim cbuBuilder As OleDb.OleDbCommandBuilder
        Dim olCon As OleDb.OleDbConnection
        Dim strConnection As String
        Dim strSQL As String
        Dim exOleDb As Exception
        Dim ex As Exception
        DatenschreibenApp = False
        'Hilfsweise Registry Key schreiben
        Try
            ' The registry write runs first, so a failure there aborts before the database is
            ' opened.
            Call RegDatenschreibenSmall(True, strOrgPfad, strOrgPfad, "", "", "", "")
        Catch ex
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try
        dtComDataTable = New DataTable
        ' The file MISALOR2.fgd is expected directly inside strOrgPfad, and the path is inserted
        ' into the connection string as it is.
        strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOrgPfad & "\MISALOR2.fgd';"
        ' Locking Mode 0 and the database password are part of the connection string; the same
        ' connection object is opened twice, once to read and once to write.
        olCon = New OleDb.OleDbConnection(strConnection)
        Try
            'DB-Verbindung öffnen
            olCon.Open()
            ' Commando Tabelle initialisieren
            dtComDataTable.Dispose()
            dtComDataTable = New DataTable
            'Relevante Felder aus DB lesen
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            strSQL = strSQL & " FROM staAppLizenzen"
            cmdCommand = New OleDb.OleDbCommand(strSQL, olCon)
            daAdapter = New OleDb.OleDbDataAdapter(cmdCommand)
            ' The whole table is loaded so the matching rows can be picked with a DataTable filter
            ' rather than with a SQL WHERE.
            daAdapter.Fill(dtComDataTable)
            daAdapter.Dispose()
            cmdCommand.Dispose()
            ' The connection is closed after reading and reopened for the write-back.
            olCon.Close()
        Catch exOleDb
            MsgBox(exOleDb.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            If daAdapter IsNot Nothing Then daAdapter.Dispose()
            If cmdCommand IsNot Nothing Then cmdCommand.Dispose()
            olCon.Close()
            olCon.Dispose()
            Exit Function
        Finally
        End Try
        ' ISNULL turns NULL into '', matching the "" that MakeLizenzListe and
        ' butTab2Aktivieren_Click use; a row with NULL Registrierung therefore matches
        ' strRegistrierung "". Every matching row is deleted; with no match, Update writes nothing
        ' and the function still returns True.
        drAllDatarow = dtComDataTable.Select("Lizenzkey='" & Replace(strLizenzkey, "'", "''") & "' AND ISNULL(Registrierung,'')='" & Replace(strRegistrierung, "'", "''") & "' AND ISNULL(Freischaltung,'')='" & Replace(strFreischaltung, "'", "''") & "'", "")
        For Each drComDatarow In drAllDatarow
            ' Delete only marks each row as Deleted; it is removed from the database when the
            ' adapter's Update runs.
            drComDatarow.Delete()
        Next

        Try
            olCon.Open()
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication"
            strSQL = strSQL & " FROM staAppLizenzen"
            daAdapter = New OleDb.OleDbDataAdapter(strSQL, olCon)
            ' The command builder derives its commands from this SELECT, which therefore has to
            ' include the table's key column; the DELETE it builds is used by Update for the
            ' marked rows.
            cbuBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
            daAdapter.InsertCommand = cbuBuilder.GetInsertCommand
            daAdapter.UpdateCommand = cbuBuilder.GetUpdateCommand
            ' Update sends one DELETE per row marked Deleted; rows left unchanged are not sent.
            daAdapter.Update(dtComDataTable)
            dtComDataTable.AcceptChanges()
            olCon.Close()
        Catch exOleDb
            If cbuBuilder IsNot Nothing Then cbuBuilder.Dispose()
            daAdapter.Dispose()
            olCon.Close()
            olCon.Dispose()
            MsgBox(exOleDb.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
        End Try
DatenschreibenExit:
        olCon.Dispose()
        ' The True result is what lets MakeDeAktivieren report success and close the form.
        DatenschreibenApp = True
    End Function

    ''' <summary>
    ''' Does the same as DatenschreibenApp on staLizenzen, the table for 35-character keys, with
    ''' Lizenznummer and IDINTProduktgruppe in place of the app columns.
    ''' </summary>
    Private Function Datenschreiben(ByVal strOrgPfad As String, ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierung As String, ByVal strFreischaltung As String) As Boolean
        Dim daAdapter As OleDb.OleDbDataAdapter
        Dim drAllDatarow() As DataRow
        Dim drComDatarow As DataRow
        Dim dtComDataTable As DataTable
        Dim cmdCommand As OleDb.OleDbCommand
        Dim cbuBuilder As OleDb.OleDbCommandBuilder
        Dim olCon As OleDb.OleDbConnection
        Dim strConnection As String
        Dim strSQL As String
        Dim exOleDb As Exception
        Dim ex As Exception
        Datenschreiben = False
        'Hilfsweise Registry Key schreiben
        Try
            Call RegDatenschreibenSmall(True, strOrgPfad, strOrgPfad, "", "", "", "")
        Catch ex
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try
        dtComDataTable = New DataTable
        strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOrgPfad & "\MISALOR2.fgd';"
        olCon = New OleDb.OleDbConnection(strConnection)
        Try
            'DB-Verbindung öffnen
            olCon.Open()
            ' Commando Tabelle initialisieren
            dtComDataTable.Dispose()
            dtComDataTable = New DataTable
            'Relevante Felder aus DB lesen
            strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTProduktgruppe"
            strSQL = strSQL & " FROM staLizenzen"
            cmdCommand = New OleDb.OleDbCommand(strSQL, olCon)
            daAdapter = New OleDb.OleDbDataAdapter(cmdCommand)
            daAdapter.Fill(dtComDataTable)
            daAdapter.Dispose()
            cmdCommand.Dispose()
            olCon.Close()
        Catch exOleDb
            MsgBox(exOleDb.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            If daAdapter IsNot Nothing Then daAdapter.Dispose()
            If cmdCommand IsNot Nothing Then cmdCommand.Dispose()
            olCon.Close()
            olCon.Dispose()
            Exit Function
        Finally
        End Try
        ' The same three-field match as in DatenschreibenApp, with NULL read as '', so the ""
        ' values from the grid table still match rows with NULL fields.
        drAllDatarow = dtComDataTable.Select("Lizenzkey='" & Replace(strLizenzkey, "'", "''") & "' AND ISNULL(Registrierung,'')='" & Replace(strRegistrierung, "'", "''") & "' AND ISNULL(Freischaltung,'')='" & Replace(strFreischaltung, "'", "''") & "'", "")
        For Each drComDatarow In drAllDatarow
            drComDatarow.Delete()
        Next
        Try
            olCon.Open()
            strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTProduktgruppe"
            strSQL = strSQL & " FROM staLizenzen"
            daAdapter = New OleDb.OleDbDataAdapter(strSQL, olCon)
            cbuBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
            daAdapter.InsertCommand = cbuBuilder.GetInsertCommand
            daAdapter.UpdateCommand = cbuBuilder.GetUpdateCommand
            ' Only the rows marked Deleted by the loop above are sent to the database.
            daAdapter.Update(dtComDataTable)
            dtComDataTable.AcceptChanges()
            olCon.Close()
        Catch exOleDb
            If cbuBuilder IsNot Nothing Then cbuBuilder.Dispose()
            daAdapter.Dispose()
            olCon.Close()
            olCon.Dispose()
            MsgBox(exOleDb.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
        End Try
DatenschreibenExit:
        olCon.Dispose()
        Datenschreiben = True
    End Function
End Class

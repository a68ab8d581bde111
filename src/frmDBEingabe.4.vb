Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' The data paths and the licence rows of frmDBEingabe: reading them into the fields, saving them,
''' and the handlers of the path fields and text fields.
''' </summary>
Partial Public Class frmDBEingabe
    Inherits System.Windows.Forms.Form

    Dim aktDatenpfad As modGetCheckDatenpfad.DatenpfadAktiv

    Public Sub New()
        InitializeComponent()

        Me.Icon = My.Resources.MISALORIcon
    End Sub

    ''' <summary>
    ''' bolAufbau stays True while the fields are filled, so the change handlers do not mark them.
    ''' </summary>
    Private Sub frmDBEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolAufbau = True

        Call Datenlesen()

        bolAufbau = False
        butSchreiben.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows the stored paths, the choice of the last opened path (lokal, server or offline) and
    ''' the licences of the local path. Data handed on by the licence wizard (aktLizenzPur) fill
    ''' the licence fields of a path that holds no licence yet.
    ''' </summary>
    Private Sub Datenlesen()
        aktDBPfadeDetail = modGetSetRegistry.RegDatenlesen
        aktDatenpfad = CheckDatenpfad()

        With aktDatenpfad
            txtPfad.Text = Split(aktDBPfadeDetail.strLocalDB, "|")(0)
            txtPfadServer.Text = Split(aktDBPfadeDetail.strServerDB, "|")(0)
            txtPfadOffline.Text = Split(aktDBPfadeDetail.strOfflineDB, "|")(0)
            If .bolClientPfad = True Then txtPfad.Text = .strClientPfad
            If .bolServerPfad = True Or .bolOfflinePfad = True Then
                txtPfadServer.Text = .strServerPfad
                txtPfadOffline.Text = .strOfflinePfad
            End If
            If txtPfadOffline.Text = "NO" Then txtPfadOffline.Text = ""
            chkOffline.Checked = (txtPfadOffline.Text <> "")

            If .bolOfflinePfad = True Then
                optDatenort.Value = "offline"
            ElseIf .bolServerPfad = True Or (aktLizenzPur IsNot Nothing AndAlso aktLizenzPur.Status = "Serverkey") Then
                optDatenort.Value = "server"
            Else
                optDatenort.Value = "lokal"
            End If
        End With
        txtLastDBPfad.Text = aktDBPfadeDetail.strLastDB
        strAlterWertTxtPfad = txtPfad.Text
        strAlterWertTxtPfadServer = txtPfadServer.Text

        DatenlesenLizenzenEizelplatz()

        If aktLizenzPur IsNot Nothing AndAlso aktLizenzPur.Lizenzkey <> "" Then
            ' A 29-character key is a single licence (Einzelbezug), as in the wizard.
            If Len(aktLizenzPur.Lizenzkey) = 29 Then
                If txtAppLizenzkey.Text = "" Then
                    tabLizenz.Tabs("Einzelbezug").Selected = True
                    txtAppName.Text = aktLizenzPur.Name
                    txtAppOrt.Text = aktLizenzPur.Ort
                    txtAppLizenzkey.Text = aktLizenzPur.Lizenzkey
                End If
            ElseIf txtLizenzkey.Text = "" Then
                tabLizenz.Tabs("Abo").Selected = True
                txtName.Text = aktLizenzPur.Name
                txtOrt.Text = aktLizenzPur.Ort
                txtLizenzkey.Text = aktLizenzPur.Lizenzkey
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads staLizenzen and staAppLizenzen of the local path into the two licence tabs. A stored
    ''' licence is shown read-only and can be renewed online; without one the fields are empty for
    ''' a new activation (intArt 1).
    ''' </summary>
    Private Sub DatenlesenLizenzenEizelplatz()
        Dim bolAufbauAlt As Boolean = bolAufbau
        bolAufbau = True

        dtLocalLizenzen = New DataTable
        dtLocalAppLizenzen = New DataTable
        If txtPfad.Text <> "" AndAlso File.Exists(txtPfad.Text & "\MISALOR2.fgd") Then
            Dim dbconn As New OleDbConnection(GetConnection(txtPfad.Text))
            Try
                dbconn.Open()
                Dim adap As New OleDbDataAdapter("SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, IDLizenzart, IDINTProduktgruppe FROM staLizenzen ORDER BY Lizenznummer", dbconn)
                adap.Fill(dtLocalLizenzen)
                adap.Dispose()
                adap = New OleDbDataAdapter("SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, IDLizenzart, IDINTApplication FROM staAppLizenzen ORDER BY AppLizenznummer", dbconn)
                adap.Fill(dtLocalAppLizenzen)
                adap.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Finally
                dbconn.Close()
                dbconn.Dispose()
            End Try
        End If

        Dim bolAbo As Boolean = dtLocalLizenzen.Rows.Count > 0
        strIDLizenzen = LizenzFeld(dtLocalLizenzen, "IDLizenzen")
        txtName.Text = LizenzFeld(dtLocalLizenzen, "Name")
        txtOrt.Text = LizenzFeld(dtLocalLizenzen, "Ort")
        txtLizenzkey.Text = LizenzFeld(dtLocalLizenzen, "Lizenzkey")
        txtRegistrierung.Text = LizenzFeld(dtLocalLizenzen, "Registrierung")
        txtFreischaltung.Text = LizenzFeld(dtLocalLizenzen, "Freischaltung")
        txtIDMachine.Text = ""
        txtName.ReadOnly = bolAbo
        txtOrt.ReadOnly = bolAbo
        txtLizenzkey.ReadOnly = bolAbo
        txtRegistrierung.ReadOnly = True
        butAktivierung.Visible = Not bolAbo
        butManuelleAktivierung.Visible = Not bolAbo
        butClipboardLizenz.Visible = Not bolAbo
        butAutomatischeAktivierung.Visible = True
        butAutomatischeAktivierung.Enabled = True
        intArt = If(bolAbo, 2, 1)

        Dim bolApp As Boolean = dtLocalAppLizenzen.Rows.Count > 0
        strIDAppLizenzen = LizenzFeld(dtLocalAppLizenzen, "IDAppLizenzen")
        txtAppName.Text = LizenzFeld(dtLocalAppLizenzen, "Name")
        txtAppOrt.Text = LizenzFeld(dtLocalAppLizenzen, "Ort")
        txtAppLizenzkey.Text = LizenzFeld(dtLocalAppLizenzen, "Lizenzkey")
        txtAppRegistrierung.Text = LizenzFeld(dtLocalAppLizenzen, "Registrierung")
        txtAppFreischaltung.Text = LizenzFeld(dtLocalAppLizenzen, "Freischaltung")
        txtAppIDMachine.Text = ""
        txtAppName.ReadOnly = bolApp
        txtAppOrt.ReadOnly = bolApp
        txtAppLizenzkey.ReadOnly = bolApp
        txtAppRegistrierung.ReadOnly = True
        butAppAktivierung.Visible = Not bolApp
        butAppManuelleAktivierung.Visible = Not bolApp
        butAppClipboardLizenz.Visible = Not bolApp
        butAppAutomatischeAktivierung.Enabled = True
        If bolApp = True And bolAbo = False Then tabLizenz.Tabs("Einzelbezug").Selected = True

        bolAufbau = bolAufbauAlt
    End Sub

    Private Function LizenzFeld(ByVal dtLizenz As DataTable, ByVal strFeld As String) As String
        If dtLizenz.Rows.Count = 0 Then Return ""
        Return "" & dtLizenz.Rows(0).Item(strFeld)
    End Function

    Private Function GetConnection(ByVal strPfad As String) As String
        Return "Provider='Microsoft.Jet.OLEDB.4.0'" & _
               ";Jet OLEDB:Database Password='<DB_PASSWORD>'" & _
               ";Jet OLEDB:Database Locking Mode=0" & _
               ";Data Source='" & strPfad & "\MISALOR2.fgd';"
    End Function

    ''' <summary>
    ''' Saves the path of the chosen kind (lokal, server, offline) as the last path, and for a local
    ''' path the licence row of the active tab. A local folder without data gets the empty
    ''' databases from the templates, as in the licence wizard. Returns False, with a message,
    ''' when a path is missing or cannot be written.
    ''' </summary>
    Private Function Datenschreiben() As Boolean
        Dim strLeer As String = ""
        Dim strMeldung As String = ""

        If optDatenort.Value = "lokal" And txtPfad.Text = "" Then strLeer = strLeer & "Einzelplatz - Datenpfad" & vbNewLine
        If optDatenort.Value <> "lokal" And txtPfadServer.Text = "" Then strLeer = strLeer & "Server - Datenpfad" & vbNewLine
        If (optDatenort.Value = "offline" Or (optDatenort.Value = "server" And chkOffline.Checked = True)) And txtPfadOffline.Text = "" Then strLeer = strLeer & "Offline - Datenpfad" & vbNewLine
        If strLeer <> "" Then
            MsgBox("Folgende Felder müssen ausgefüllt werden:" & vbNewLine & vbNewLine & strLeer, MsgBoxStyle.Critical)
            Return False
        End If

        If optDatenort.Value = "lokal" Then
            If File.Exists(txtPfad.Text & "\MISALOR2.fgd") = False Then
                Try
                    Directory.CreateDirectory(txtPfad.Text)
                Catch ex As Exception
                End Try
                For Each strDatei As String In New String() {"MISALOR2", "FGSVIG", "FGSVIS"}
                    If MakeExtractDB(strDatei, txtPfad.Text, strDatei & ".fgd") = False Then
                        MsgBox("In den Pfad " & txtPfad.Text & " konnte nicht geschrieben werden!", MsgBoxStyle.Critical, Nothing)
                        Return False
                    End If
                Next
            End If
            If RegDatenschreibenSmall(True, txtPfad.Text, txtPfad.Text, "", "", "", strMeldung) = False Then
                MsgBox(strMeldung, MsgBoxStyle.Critical, "MISALOR Reader")
                Return False
            End If
            txtLastDBPfad.Text = txtPfad.Text
            Return DatenschreibenLizenz(txtPfad.Text)
        End If

        ' The date of the last server connection stays while the server path is unchanged.
        Dim strDatum As String = Now.ToString("MMyyyydd", New System.Globalization.DateTimeFormatInfo())
        If txtPfadServer.Text = strAlterWertTxtPfadServer And aktDatenpfad.datServerDatum <> Nothing Then
            strDatum = aktDatenpfad.datServerDatum.ToString("MMyyyydd", New System.Globalization.DateTimeFormatInfo())
        End If
        Dim strOffline As String = ""
        If optDatenort.Value = "offline" Or chkOffline.Checked = True Then strOffline = txtPfadOffline.Text
        Dim strLast As String = txtPfadServer.Text
        If optDatenort.Value = "offline" Then strLast = txtPfadOffline.Text

        If RegDatenschreibenSmall(False, strLast, "", txtPfadServer.Text, strDatum, strOffline, strMeldung) = False Then
            MsgBox(strMeldung, MsgBoxStyle.Critical, "MISALOR Reader")
            Return False
        End If
        txtLastDBPfad.Text = strLast
        Return True
    End Function

    ''' <summary>
    ''' Writes the licence of the active tab into staLizenzen or staAppLizenzen, the way the licence
    ''' wizard does: the row with the same key is updated, else a new row gets its ID and
    ''' FreischaltungAm. Only a licence that passes the licence check is written.
    ''' </summary>
    Private Function DatenschreibenLizenz(ByVal strPfad As String) As Boolean
        Dim strSQL As String
        Dim aktWerte As New Dictionary(Of String, Object)

        If tabLizenz.SelectedTab IsNot Nothing AndAlso tabLizenz.SelectedTab.Key = "Einzelbezug" Then
            If txtAppLizenzkey.Text = "" Then Return True
            Dim aktDetail As AppLizenzDetail = GetAppLizenzGesamtDetail(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text, txtAppRegistrierung.Text, txtAppFreischaltung.Text)
            If aktDetail.bolGueltig = False Then Return True
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication FROM staAppLizenzen"
            aktWerte("AppLizenznummer") = aktDetail.intAppLizenznummer
            aktWerte("Name") = txtAppName.Text
            aktWerte("Ort") = txtAppOrt.Text
            aktWerte("Lizenzkey") = aktDetail.AppLizenzkey
            aktWerte("Registrierung") = aktDetail.AppRegistrierkey
            aktWerte("Freischaltung") = aktDetail.AppFreischaltkey
            aktWerte("IDLizenzart") = aktDetail.intLizenzart
            aktWerte("IDINTApplication") = aktDetail.intApplicationnummer
        Else
            If txtLizenzkey.Text = "" Then Return True
            Dim aktDetail As LizenzDetail = GetLizenzGesamtDetail(txtName.Text, txtOrt.Text, txtLizenzkey.Text, txtRegistrierung.Text, txtFreischaltung.Text, "")
            If aktDetail.bolGueltig = False Then Return True
            strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTProduktgruppe FROM staLizenzen"
            aktWerte("Lizenznummer") = aktDetail.intLizenznummer
            aktWerte("Name") = txtName.Text
            aktWerte("Ort") = txtOrt.Text
            aktWerte("Lizenzkey") = aktDetail.Lizenzkey
            aktWerte("Registrierung") = aktDetail.Registrierkey
            aktWerte("Freischaltung") = aktDetail.Freischaltkey
            aktWerte("IDLizenzart") = aktDetail.intLizenzart
            aktWerte("IDINTProduktgruppe") = aktDetail.intIDProduktgruppe
        End If

        Dim dbconn As New OleDbConnection(GetConnection(strPfad))
        Try
            dbconn.Open()
            Dim adap As New OleDbDataAdapter(strSQL, dbconn)
            Dim cbbook As New OleDbCommandBuilder(adap)
            Dim aktDatatable As New DataTable
            adap.Fill(aktDatatable)

            Dim aktRow As DataRow
            Dim selRow As DataRow() = aktDatatable.Select("Lizenzkey='" & Replace(aktWerte("Lizenzkey"), "'", "''") & "'", "")
            If selRow.Length > 0 Then
                aktRow = selRow(0)
            Else
                aktRow = aktDatatable.NewRow
                aktRow.Item(0) = System.Guid.NewGuid.ToString
                aktRow.Item("FreischaltungAm") = Now()
                aktDatatable.Rows.Add(aktRow)
            End If
            For Each aktWert As KeyValuePair(Of String, Object) In aktWerte
                aktRow.Item(aktWert.Key) = aktWert.Value
            Next
            adap.Update(aktDatatable)
            cbbook.Dispose()
            adap.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Return False
        Finally
            dbconn.Close()
            dbconn.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The import check for the new data, as at the start: the product group of the first licence
    ''' row of the saved path.
    ''' </summary>
    Private Sub CheckLocalDatenImport()
        Dim intIDINTProduktgruppe As Long = 0
        If dtLocalLizenzen.Rows.Count > 0 AndAlso Not IsDBNull(dtLocalLizenzen.Rows(0).Item("IDINTProduktgruppe")) Then
            intIDINTProduktgruppe = CType(dtLocalLizenzen.Rows(0).Item("IDINTProduktgruppe"), Long)
        End If
        If intIDINTProduktgruppe > 0 Then
            CheckDatenClientImport(txtLastDBPfad.Text, intIDINTProduktgruppe, dtLocalLizenzen, dtLocalAppLizenzen, Me)
        End If
    End Sub

    ''' <summary>
    ''' The form reports back through aktGeaendert.IDHaupt: the saved path, or "" when nothing was
    ''' saved.
    ''' </summary>
    Private Sub butSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSchreiben.Click
        If Datenschreiben() = True Then
            aktGeaendert.IDHaupt = txtLastDBPfad.Text
            butSchreiben.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        Me.Close()
    End Sub

    Private Sub optDatenort_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDatenort.ValueChanged
        Dim bolLokal As Boolean = (optDatenort.Value = "lokal")
        panEinzelplatz.Visible = bolLokal
        panServer.Visible = Not bolLokal
        panServer.Top = panEinzelplatz.Top
        ' The offline copy is optional for a server path and required for an offline path.
        lblExtern.Visible = (optDatenort.Value = "server")
        chkOffline.Visible = (optDatenort.Value = "server")
        If optDatenort.Value = "offline" Then chkOffline.Checked = True
        Call chkOffline_CheckedChanged(sender, e)

        If bolAufbau = False Then butSchreiben.Enabled = True
    End Sub

    Private Sub chkOffline_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOffline.CheckedChanged
        lbltxtPfadOffline.Enabled = chkOffline.Checked
        txtPfadOffline.Enabled = chkOffline.Checked
        butPfadOfflineSuchen.Enabled = chkOffline.Checked

        If bolAufbau = False Then butSchreiben.Enabled = True
    End Sub

    Private Sub TXT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtOrt.TextChanged, txtRegistrierung.TextChanged, txtFreischaltung.TextChanged, txtIDMachine.TextChanged, txtPfadOffline.TextChanged
        If bolAufbau = False Then
            sender.ForeColor = Drawing.Color.Red
            butSchreiben.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A subscription key has 35 characters; only then can its data be looked up online.
    ''' </summary>
    Private Sub txtLizenzkey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLizenzkey.TextChanged
        If bolAufbau = False Then
            Call TXT_TextChanged(sender, e)
            butAboLizenzdatenAbfragen.Visible = (txtLizenzkey.Text.Length = 35)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user choose a folder; a local or offline data folder must be writable.
    ''' Returns "" when nothing usable was chosen.
    ''' </summary>
    Private Function PfadSuchen(ByVal strBeschreibung As String, ByVal bolSchreiben As Boolean) As String
        Dim aktFolderbb As New FolderBrowserDialog
        aktFolderbb.ShowNewFolderButton = bolSchreiben
        aktFolderbb.Description = strBeschreibung
        If aktFolderbb.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return ""

        If bolSchreiben = True AndAlso CheckWriteAble(aktFolderbb.SelectedPath, "") = False Then
            MessageBox.Show("Der eingetragenen Pfad " & vbCrLf & vbCrLf & _
                            aktFolderbb.SelectedPath & vbCrLf & vbCrLf & " ist schreibgeschützt!", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ""
        End If
        Return aktFolderbb.SelectedPath
    End Function

    Private Sub butPfadSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPfadSuchen.Click
        Dim strPfad As String = PfadSuchen(Label4.Text, True)
        If strPfad = "" Then Exit Sub
        txtPfad.Text = strPfad
        DatenlesenLizenzenEizelplatz()
        butSchreiben.Enabled = True
    End Sub

    ''' <summary>
    ''' The standard data path of the licence wizard: CommonApplicationData\SeltaTia\Daten.
    ''' </summary>
    Private Sub butStandardpfad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStandardpfad.Click
        Dim MySettingsManager As New SeltaTia.SettingsManager
        txtPfad.Text = MySettingsManager.GetSpecialFolder("CommonApplicationData") & "\SeltaTia\Daten"
        DatenlesenLizenzenEizelplatz()
        butSchreiben.Enabled = True
    End Sub

    ''' <summary>
    ''' The server folder must already hold the data (MISALOR2.fgd).
    ''' </summary>
    Private Sub butPfadServerSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPfadServerSuchen.Click
        Dim strPfad As String = PfadSuchen(lblBezeichnung.Text, False)
        If strPfad = "" Then Exit Sub
        If File.Exists(strPfad & "\MISALOR2.fgd") = False Then
            MessageBox.Show("In dem eingetragenen Pfad " & vbCrLf & vbCrLf & _
                            strPfad & vbCrLf & vbCrLf & " sind keine Daten vorhanden!", "MISALOR Reader Datenpfad", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        txtPfadServer.Text = strPfad
        butSchreiben.Enabled = True
    End Sub

    Private Sub butPfadOfflineSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPfadOfflineSuchen.Click
        Dim strPfad As String = PfadSuchen(lbltxtPfadOffline.Text, True)
        If strPfad = "" Then Exit Sub
        txtPfadOffline.Text = strPfad
    End Sub

End Class

' Imports data from an installation or update medium into the local database files under the data
' path. In import mode the start timer runs the import on its own once the window is shown;
' otherwise a button finds the medium and then runs the same import. The import checks that the
' data path is writable and that the medium's product group matches the licence. It then points
' the shared global connection strings at the local files, compares the medium data with the
' client data, writes any updates and restores the saved connection strings. Progress goes into a
' log text box that can be saved, and on closing new data are reported through aktGeaendert.
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.IO

Public Class frmLokalCDUpdate
    ''' <summary>
    ''' Must be set by the caller before the user closes the window after new data were written
    ''' outside import mode, because butBeenden_Click writes IDHaupt on it.
    ''' </summary>
    Public aktGeaendert As clsGeaendert
    Public strIDLizenzen As String = ""
    ''' <summary>
    ''' Compared with the medium's IDINTProduktgruppe in CheckCDROMProduktgruppe. UpdateDurchfuehren
    ''' overwrites it with the licence's group, while import mode keeps the caller's value or the
    ''' default 0.
    ''' </summary>
    Public intIDINTProduktgruppe As Int64 = 0
    Public aktfrmHaupt As frmHaupt
    'Version mit Import
    Public bolMakeImport As Boolean = False
    ''' <summary>
    ''' Folder of the medium without a trailing separator, because file names are appended to it as
    ''' "\name".
    ''' </summary>
    Public strCDROMPfad As String
    Public intArt As Short
    Private bolAufbau As Boolean
    ''' <summary>
    ''' Set only after WriteUpdateCDClient returned without throwing; butBeenden_Click reads it.
    ''' </summary>
    Private bolNeueDaten As Boolean
    ''' <summary>
    ''' Makes the timer's start work run once.
    ''' </summary>
    Private bolFirsttime As Boolean = True
#Region "Fenstercode"

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Icon = My.Resources.Resources.MISALORIcon

        gloInfragisticsNoFocusRect = New InfragisticsNoFocusRect
        UltraTabControl1.DrawFilter = gloInfragisticsNoFocusRect

    End Sub


    ''' <summary>
    ''' The timer is stopped and the flag cleared before DoEvents, so a tick that is handled while
    ''' the display refreshes cannot start the import a second time.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick
        'Init Fenster
        If bolFirsttime Then
            timStart.Stop()
            timStart.Enabled = False
            bolFirsttime = False
            'Anzeige Refreshen
            Application.DoEvents()
            Me.Refresh()
            'Import?

            If bolMakeImport Then
                ' Hides the close and start buttons so the user cannot start a second run or close
                ' the window during the automatic import; ImportDurchfuehren shows butBeenden
                ' again when it ends.
                butBeenden.Visible = False
                butAutomatischeAktivierung.Visible = False
                Me.Text = "MISALOR Reader Datenträger Import"
                ImportDurchfuehren()
            Else
                'Focus auf Beenden
                butBeenden.Focus()
            End If
        End If
    End Sub
    Private Sub frmMitarbeiterEingabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load only starts the timer, so the window is painted before the blocking work on the
        ' first tick.
        timStart.Enabled = True
        timStart.Start()
    End Sub
#End Region
    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        ' In import mode nothing is reported through aktGeaendert, even when data were written.
        If bolNeueDaten Then
            If bolMakeImport = False Then
                aktGeaendert.IDHaupt = "JA"
            End If
        End If
        Me.Close()
    End Sub
    Private Sub butAutomatischeAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAutomatischeAktivierung.Click
        UpdateDurchfuehren()
    End Sub
    ''' <summary>
    ''' Finds the medium: the first drive from GetCDROMS that holds MISALOR2.fgd, else a folder the
    ''' user picks. Takes the product group of the activated licence and runs the import.
    ''' </summary>
    Private Sub UpdateDurchfuehren()
        Dim dtCDROMS As New DataTable
        Dim dlgOrdner As FolderBrowserDialog

        strCDROMPfad = ""
        GetCDROMS(dtCDROMS)
        For Each drCDROM As DataRow In dtCDROMS.Rows
            ' For a drive root such as "D:\", Path.Combine gives "D:\MISALOR2.fgd". TrimEnd then
            ' stores "D:", so that later concatenation with "\MISALOR2.fgd" yields the same path.
            ' The loop stops at the first drive that has the file.
            If File.Exists(Path.Combine(drCDROM("Drive"), "MISALOR2.fgd")) Then
                strCDROMPfad = CStr(drCDROM("Drive")).TrimEnd("\"c, "/"c)
                Exit For
            End If
        Next
        ' No drive held the file, so the user picks a folder; cancelling or a folder without the
        ' file ends here without an import.
        If strCDROMPfad = "" Then
            dlgOrdner = New FolderBrowserDialog
            dlgOrdner.Description = "Bitte wählen Sie das Verzeichnis mit den MISALOR-Daten aus"
            If dlgOrdner.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If File.Exists(Path.Combine(dlgOrdner.SelectedPath, "MISALOR2.fgd")) = False Then
                MsgBox("Im gewählten Verzeichnis wurden keine MISALOR-Daten gefunden!", MsgBoxStyle.Critical)
                Exit Sub
            End If
            strCDROMPfad = dlgOrdner.SelectedPath
        End If

        'Produktgruppe der aktivierten Lizenz
        intIDINTProduktgruppe = intSYSIDINTProduktgruppe

        ' Runs only once a medium path was found and the product group was taken from the licence.
        ImportDurchfuehren()
    End Sub
    Private Sub ImportDurchfuehren()
        'Import aus Installations- oder Update-Verzeichnis
        Dim dtsUpdateCDImport As DataSet
        Dim dblVersionsNr As Double
        Dim dtsClient As DataSet
        Dim strBackupClientAktion As String

        Dim strBackupClientConnection As String
        Dim strBackupClientWriteConnection As String
        Dim strBackupClientWriteConnectionIndex As String
        Dim strBackupClientWriteConnectionSeitenIndex As String
        'Prüfung Schreibschutz
        If CheckWriteAble(strSYSDBPfad, "") = False Then
            MsgBox("Der Datenpfad ist schreibgeschützt, daher kann kein Update erfolgen!", MsgBoxStyle.Critical)
            butBeenden.Visible = True
            Exit Sub
        End If

        'Prüfung, ob aktivierte Lizenz mit Daten übereinstimmt
        If CheckCDROMProduktgruppe(strCDROMPfad) = False Then
            MsgBox("Die aktivierte Lizenz stimmt nicht mit den zu importierenden Daten überein!" & vbCrLf & vbCrLf & "Bitte überprüfen Sie die Datenquelle.", MsgBoxStyle.Critical)
            butBeenden.Visible = True
            Exit Sub

        End If
        'MD5 Files nicht anlegen

        bolMakeMD5Lokal = False
        ' Hides every button during the run; the code after the Try shows butBeenden and the log
        ' button again.
        lblBitteWarten.Visible = True
        butBeenden.Visible = False
        butMeldungenLogfile.Visible = False
        butAutomatischeAktivierung.Visible = False
        txtLog.Text = ""
        ' Each entry is put in front of the existing text, so the log reads newest first.
        txtLog.Text = Now & " MISALOR-Datenträger Import wird gestartet" & vbCrLf & txtLog.Text
        'Anzeige Refreshen
        Application.DoEvents()
        Me.Refresh()

        txtLog.Text = Now & " Parameter werden eingelesen" & vbCrLf & txtLog.Text
        'Anzeige Refreshen
        Application.DoEvents()
        Me.Refresh()
        'Daten Zugangsinformation merken
        strBackupClientConnection = strConnectionRead
        strBackupClientWriteConnection = strConnectionWrite
        strBackupClientWriteConnectionIndex = strConnectionIndexWrite
        strBackupClientWriteConnectionSeitenIndex = strConnectionSeitenIndexWrite

        'Connectionstring umstellen
        strConnectionRead = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Mode=Read|Share Exclusive;" & _
"Data Source='" & strSYSDBPfad & "\MISALOR2.fgd';"
        strConnectionWrite = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;" & _
"Data Source='" & strSYSDBPfad & "\MISALOR2.fgd';"
        strConnectionIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;" & _
"Data Source='" & strSYSDBPfad & "\FGSVIG.fgd';"
        strConnectionSeitenIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;" & _
"Data Source='" & strSYSDBPfad & "\FGSVIS.fgd';"

        Try
            Cursor.Current = Cursors.WaitCursor

            txtLog.Text = Now & " MISALOR-Datenträger Abfrage unter " & strCDROMPfad & " wird gestartet" & vbCrLf & txtLog.Text
            'Anzeige Refreshen
            Application.DoEvents()
            Me.Refresh()

            'GET DVD Version
            dblVersionsNr = 0
            ' A result of 0 or less means no version was found and the import goes on. A result
            ' above the running version stops it: for example, 2.5 against 2.4 stops, while 2.4
            ' against 2.4 goes on.
            dblVersionsNr = GetClientsoftwareCDROM(strCDROMPfad)

            If dblVersionsNr > 0 Then
                If dblVersionsNr > dblSoftwareVersion Then
                    'Programminstallation notwendig
                    MsgBox("Es wird eine neuere Softwareversion benötigt!" & vbCrLf & vbCrLf & "Bitte installieren Sie diese Version!", MsgBoxStyle.Critical)
                    txtLog.Text = Now & " Es wird eine neuere Softwareversion benötigt!" & vbCrLf & txtLog.Text
                    'Anzeige Refreshen
                    Application.DoEvents()
                    Me.Refresh()
                    Cursor.Current = Cursors.Default
                    lblBitteWarten.Visible = False
                    butBeenden.Visible = True
                    ' Exit Try still runs the Finally block and the clean-up after the Try.
                    Exit Try
                End If
            End If


            'DVD Update Connection säubern
            dtsUpdateCDImport = New DataSet

            ' If the medium data cannot be read into the DataSet, the import stops before any
            ' comparison or writing.
            If modUpdateCDAbgleich.GetUpdateCDDaten(dtsUpdateCDImport, strCDROMPfad) = False Then
                Cursor.Current = Cursors.Default
                lblBitteWarten.Visible = False
                butBeenden.Visible = True
                Exit Try
            End If

            'ClientDaten
            dtsClient = New DataSet
            txtLog.Text = Now & " MISALOR-Datenträger Datenabgleich wurde gestartet" & vbCrLf & txtLog.Text
            'Anzeige Refreshen
            Application.DoEvents()
            Me.Refresh()


            ' Fills dtsClient from the comparison. Only the exact string "YES" counts as updates
            ' being available; any other value leads to the no-updates branch.
            strBackupClientAktion = MakeCDClientAbgleich(dtsClient, dtsUpdateCDImport)

            If strBackupClientAktion = "YES" Then
                txtLog.Text = Now & " Es sind Updates verfügbar" & vbCrLf & txtLog.Text
                'Anzeige Refreshen
                Application.DoEvents()
                Me.Refresh()

                txtLog.Text = Now & " Updates werden geschrieben" & vbCrLf & txtLog.Text
                'Anzeige Refreshen
                Application.DoEvents()
                Me.Refresh()

                ' Gets the form itself and the medium path along with the compared data.
                WriteUpdateCDClient(dtsClient, Me, strCDROMPfad)
                bolNeueDaten = True

                txtLog.Text = Now & " Updatevorgang beendet" & vbCrLf & txtLog.Text
                'Anzeige Refreshen
                Application.DoEvents()
                Me.Refresh()

            Else
                txtLog.Text = Now & " Es wurden keine Updates gefunden" & vbCrLf & txtLog.Text
                txtLog.Text = Now & " Updatevorgang beendet" & vbCrLf & txtLog.Text
                'Anzeige Refreshen
                Application.DoEvents()
                Me.Refresh()
                Cursor.Current = Cursors.Default
            End If

        Catch ex As Exception
            ' If WriteUpdateCDClient throws, bolNeueDaten keeps its earlier value, so closing does
            ' not report new data from this run.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Me.Text)
        Finally
            Cursor.Current = Cursors.Default
            lblBitteWarten.Visible = False
            butBeenden.Visible = True
        End Try
        'Anzeige Refreshen
        Cursor.Current = Cursors.Default
        lblBitteWarten.Visible = False
        butBeenden.Visible = True
        ' Unlike the Finally block, this also shows the log button again, which stayed hidden from
        ' the start of the import.
        butMeldungenLogfile.Visible = True
        butBeenden.Refresh()
        Me.Refresh()
        Application.DoEvents()
        Me.Refresh()
        'Connectionstring zurueckstellen
        strConnectionRead = strBackupClientConnection
        strConnectionWrite = strBackupClientWriteConnection
        strConnectionIndexWrite = strBackupClientWriteConnectionIndex
        strConnectionSeitenIndexWrite = strBackupClientWriteConnectionSeitenIndex

    End Sub
    ''' <summary>
    ''' Opens the medium's MISALOR2.fgd read-only with Share Exclusive and checks that its product
    ''' group is the licensed one.
    ''' </summary>
    Private Function CheckCDROMProduktgruppe(ByVal strPfad As String) As Boolean
        Dim dtaAdapter As OleDbDataAdapter
        Dim dtaRow As DataRow
        Dim OleDbConnection As OleDbConnection
        Dim strConnection As String

        Dim dtaProd As DataTable
        Dim sqlCMD As OleDbCommand
        Dim strSQL As String

        ' The result stays False unless the first row's group matches.
        CheckCDROMProduktgruppe = False


        dtaProd = New DataTable
        'Initialisierung
        strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';" & _
"Mode=Read|Share Exclusive;Data Source='" & strPfad & "\MISALOR2.fgd';"
        ' Open runs outside the Try, so a missing or locked file raises the error to the caller.
        OleDbConnection = New OleDbConnection(strConnection)
        'Open the connection.
        OleDbConnection.Open()
        strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe"
        strSQL = strSQL & " FROM vgProduktgruppe"
        sqlCMD = New OleDbCommand(strSQL, OleDbConnection)
        Try
            'Datenadapter
            dtaAdapter = New OleDbDataAdapter(sqlCMD)
            dtaAdapter.Fill(dtaProd)
            dtaAdapter.Dispose()
            sqlCMD.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            dtaAdapter.Dispose()
            sqlCMD.Dispose()
        End Try
        ' Only the first row counts. With a licence group of 12, a first row of 12 gives True,
        ' while 13 or DBNull gives False.
        If dtaProd.Rows.Count > 0 Then
            dtaRow = dtaProd.Rows(0)
            If Not IsDBNull(dtaRow.Item("IDINTProduktgruppe")) Then
                If intIDINTProduktgruppe = dtaRow.Item("IDINTProduktgruppe") Then
                    CheckCDROMProduktgruppe = True
                End If
            End If
        End If
        dtaProd.Dispose()
        'Verbindung schliessen und aufraeumen
        OleDbConnection.Close()
        OleDbConnection.Dispose()
    End Function
    ''' <summary>
    ''' Writes the log text box, newest entries first, to a file the user picks; an existing file of
    ''' that name is deleted and created again.
    ''' </summary>
    Private Sub butMeldungenLogfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMeldungenLogfile.Click
        Dim dlgSpeicher As New SaveFileDialog
        Dim ObjStreamToFile As StreamWriter
        Dim strDateiname As String

        dlgSpeicher.Filter = "LOG Dateien (*.log)|*.log"
        dlgSpeicher.FileName = ""
        dlgSpeicher.FilterIndex = 1
        dlgSpeicher.InitialDirectory = "C:\"
        dlgSpeicher.RestoreDirectory = True
        If dlgSpeicher.ShowDialog() = DialogResult.OK Then
            Try
                Me.Cursor = Cursors.WaitCursor
                Me.Refresh()
                If File.Exists(dlgSpeicher.FileName) Then
                    File.Delete(dlgSpeicher.FileName)
                End If
                ' The inner Finally closes the writer even when Write fails; the outer Catch then
                ' reports the error and the cursor is reset.
                ObjStreamToFile = File.CreateText(dlgSpeicher.FileName)
                Try
                    'Text rausschreiben
                    ObjStreamToFile.Write(txtLog.Text)
                Finally
                    ObjStreamToFile.Close()
                End Try

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

  
End Class

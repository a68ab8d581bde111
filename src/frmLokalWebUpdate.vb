Imports System.IO
Imports Infragistics.Win.UltraWinProgressBar
Imports Infragistics.Shared

Public Class frmLokalWebUpdate
    ''' <summary>
    ''' Main form whose data are cleared and reloaded in butBeenden_Click, so the caller must set it
    ''' before the user closes with new data.
    ''' </summary>
    Public aktfrmHaupt As frmHaupt
    Public aktGeaendert As clsGeaendert
    ''' <summary>
    ''' Licence IDs handed to aktfrmHaupt.HauptDatenladen when the data are rebuilt on closing.
    ''' </summary>
    Public strIDLizenzen As String
    Public intArt As Short
    ''' <summary>
    ''' When True, the update starts by itself on the first activation, without a click on
    ''' butMISALORUpdate.
    ''' </summary>
    Public bolAutoupdate As Boolean = False
    ''' <summary>
    ''' When True, closing skips the data rebuild even if bolNeueDaten is set.
    ''' </summary>
    Public bolKeinDatenaufbau As Boolean = False
    Private bolAufbau As Boolean
    ''' <summary>
    ''' Activated fires each time the form regains focus, so this flag keeps the auto-start to the
    ''' first activation.
    ''' </summary>
    Private bolFirstTime As Boolean = True
    ''' <summary>
    ''' Cleared on load and handed to UpdateWebStart; if it is True at closing, the main form's data
    ''' are rebuilt.
    ''' </summary>
    Private bolNeueDaten As Boolean
    ''' <summary>
    ''' Created in MakeWebUpdate and disposed again on every exit from it and in RunWorkerCompleted.
    ''' </summary>
    Private aktMISALORService As MISALORService

    Public Sub New()
        InitializeComponent()

        'Das Icon zuweisen
        Me.Icon = My.Resources.MISALORIcon
        ' Installs the shared draw filter that suppresses the focus rectangle on the tab control.
        gloInfragisticsNoFocusRect = New InfragisticsNoFocusRect
        UltraTabControl1.DrawFilter = gloInfragisticsNoFocusRect

    End Sub

    ''' <summary>
    ''' WithEvents wires the DoWork, ProgressChanged and RunWorkerCompleted handlers below to this
    ''' worker.
    ''' </summary>
    Private WithEvents bgwCopyThread As System.ComponentModel.BackgroundWorker = New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Written by the worker thread through the form reference passed to UpdateWebStart and read in
    ''' ProgressChanged; they are Long but are narrowed with CInt there, which throws
    ''' OverflowException above Int32 range.
    ''' </summary>
    Public strCopyTxtLogText As String
    Public strCopyPgbGesamtText As String
    Public intCopyPgbGesamtValue As Long
    Public strCopyPgbDetailText As String
    Public intCopyPgbDetailValue As Long
    Public intCopyPgbDetailMaximum As Long
    Public strCopyPgbDetailFileText As String
    Public intCopyPgbDetailFileValue As Long
    Public intCopyPgbDetailFileMaximum As Long

    Private Sub frmLokalWebUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strWert As String

        bolAufbau = True
        bolNeueDaten = False
        bolAufbau = False

        ' Only the exact registry value "Ja" ticks the reminder box; any other value leaves it
        ' unticked.
        strWert = RegDatenlesenUpdateRemember()
        If strWert = "Ja" Then
            chkErinnerung.Checked = True
        Else
            chkErinnerung.Checked = False
        End If
        butBeenden.Focus()
        pgbGesamt.Text = ""
        pgbDetail.Text = ""
        pgbFile.Text = ""

        ' The form always opens collapsed; FormVerkleinern subtracts 340 pixels, so the designer
        ' layout must be the expanded one.
        Call FormVerkleinern()
    End Sub

    Private Sub frmLokalWebUpdate_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If bolFirstTime = True Then
            bolFirstTime = False
            ' Lets the form paint completely before MakeWebUpdate blocks the UI thread with its
            ' synchronous service calls.
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

            If bolAutoupdate = True Then
                Call MakeWebUpdate()
            End If
        End If
    End Sub

    Private Sub frmLokalWebUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bgwCopyThread.IsBusy = True Then
            ' CancelAsync only sets CancellationPending and returns at once; the close goes on
            ' without waiting for the worker to stop.
            bgwCopyThread.CancelAsync()
        End If
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        Dim aktSplash As frmSplash

        ' The rebuild needs both conditions: new data from the update and no suppression by the
        ' caller.
        If bolNeueDaten = True Then
            If bolKeinDatenaufbau = False Then
                aktSplash = New frmSplash
                Try
                    aktSplash.Show()
                    aktSplash.lblNachrichten.Text = "Bitte warten, die Datenstruktur wird aufgebaut"
                    aktSplash.lblNachrichten.Refresh()
                    ' Pumps messages so the splash text is drawn before the reload blocks the
                    ' thread.
                    System.Windows.Forms.Application.DoEvents()

                    ' Old data are cleared first, then reloaded for strIDLizenzen; an exception in
                    ' either step is shown and the form still closes.
                    aktfrmHaupt.Datenloeschen()
                    aktfrmHaupt.HauptDatenladen(False, strIDLizenzen)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                Finally
                    If IsNothing(aktSplash) = False Then
                        aktSplash.Close()
                        aktSplash.Dispose()
                    End If
                End Try
            End If
        End If

        ' The reminder setting is saved only when closing through this button, not when the window
        ' is closed another way.
        If chkErinnerung.Checked = True Then
            Call RegDatenschreibenUpdateRemember(True)
        Else
            Call RegDatenschreibenUpdateRemember(False)
        End If

        Me.Close()
    End Sub

    Private Sub butMISALORUpdateStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAbbrechen.Click
        ' Disabled after one request so the cancel is not repeated; the worker must poll
        ' CancellationPending to actually stop.
        bgwCopyThread.CancelAsync()
        butAbbrechen.Enabled = False
    End Sub

    Private Sub butMISALORUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMISALORUpdate.Click
        ' Global flag read during the update run; chkMD5Inkl is disabled while the update runs, so
        ' the value cannot change partway through.
        If chkMD5Inkl.Checked = True Then
            bolMakeMD5Lokal = True
        Else
            bolMakeMD5Lokal = False
        End If

        Call MakeWebUpdate()
    End Sub

    Private Sub MakeWebUpdate()
        Dim dblNewSoftwareVersion As Double
        Dim strLiz As String
        Dim aktReaderVersion As ReaderVersion
        Dim dblServerFileSize As Long
        Dim dblMySoftwareVersion As Long
        Dim dblServerSoftwareVersion As Long
        Dim strServerSoftwareVersion As String
        Dim strMySoftwareVersion As String
        Dim strServerPfad As String
        Dim updDaten As UpdateWebDetail
        Dim dbrCheckLizenz As DataRow

        ' Checked before any UI changes, so a read-only data path leaves the form exactly as it
        ' was.
        If CheckWriteAble(strSYSDBPfad, "") = False Then
            MsgBox("Der Datenpfad ist schreibgeschützt, daher kann kein Update erfolgen!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Every exit path below makes butBeenden visible again but leaves butMISALORUpdate
        ' hidden, so an update runs at most once per opening of this form.
        lblBitteWarten.Visible = True
        butMISALORUpdate.Visible = False
        butBeenden.Visible = False
        butAbbrechen.Visible = True
        ' During the update the cancel button takes the place of the hidden close button.
        butAbbrechen.Top = butBeenden.Top
        picAnimation.Visible = True
        chkMD5Inkl.Enabled = False

        txtLog.Text = ""
        ' Each log line is put in front of the text, so the newest entry is always at the top.
        txtLog.Text = Now() & " Updateabfrage wird gestartet" & vbCrLf & txtLog.Text
        pgbGesamt.Text = "Updateabfrage wird gestartet"

        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()

        ' The machine ID goes to the service as part of the licence data sent below.
        strLiz = GetMachineID()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        txtLog.Text = Now() & " Updateservice wird initialisiert" & vbCrLf & txtLog.Text
        pgbGesamt.Text = "Updateservice wird initialisiert"
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()

        Try
            aktMISALORService = New MISALORService
            ' A result above 0 is the program version the server requires. With 2.5 returned and a
            ' local dblSoftwareVersion of 2.4, the update stops and asks for a new installation. A
            ' result of 0 or less skips the check.
            dblNewSoftwareVersion = aktMISALORService.CheckSoftware(1)

        Catch Except As Exception
            MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbCrLf & vbCrLf & _
                   "Überprüfen Sie bitte, ob es Ihnen möglich ist, die Seite http://www.update-portal.example zu erreichen." & vbCrLf & _
                   "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Menü/Daten/Proxy Einstellungen.", MsgBoxStyle.Critical)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            aktMISALORService.Dispose()
            txtLog.Text = Now() & " Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbCrLf & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()
            System.Windows.Forms.Cursor.Current = Cursors.Default

            lblBitteWarten.Visible = False
            butMISALORUpdate.Visible = False
            butBeenden.Visible = True
            butAbbrechen.Visible = False
            picAnimation.Visible = False
            chkMD5Inkl.Enabled = True
            butAbbrechen.Visible = False
            Exit Sub

        End Try

        Try
            If dblNewSoftwareVersion > 0 Then
                If dblNewSoftwareVersion > dblSoftwareVersion Then
                    txtLog.Text = Now() & " Es wird eine neue Softwareversion benötigt!" & vbCrLf & txtLog.Text
                    MsgBox("Es ist eine neuere Softwareversion vorhanden!" & vbCrLf & vbCrLf & _
                           "Bitte installieren Sie diese Version, da vorher kein Update möglich ist!", MsgBoxStyle.Critical)
                    pgbGesamt.Text = "Es wird eine neue Softwareversion benötigt!"
                    System.Windows.Forms.Application.DoEvents()
                    Me.Refresh()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    lblBitteWarten.Visible = False
                    butMISALORUpdate.Visible = False
                    butBeenden.Visible = True
                    butAbbrechen.Visible = False
                    picAnimation.Visible = False
                    chkMD5Inkl.Enabled = True
                    butAbbrechen.Visible = False

                    aktMISALORService.Dispose()
                    Exit Sub
                End If
            End If

            aktMISALORService.Dispose()
        Catch Except As Exception
            MsgBox(Except.Message)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            aktMISALORService.Dispose()
            lblBitteWarten.Visible = False
            butMISALORUpdate.Visible = False
            butBeenden.Visible = True
            butAbbrechen.Visible = False
            picAnimation.Visible = False
            chkMD5Inkl.Enabled = True
            butAbbrechen.Visible = False
            Exit Sub
        End Try

        Try
            aktReaderVersion = aktMISALORService.CheckReaderVersion(1)

            ' Version and path come encrypted from the service and are decrypted with
            ' strClientInfoDecrypt before use.
            strServerSoftwareVersion = strClientInfoDecrypt(aktReaderVersion.strVersion)
            strServerPfad = strClientInfoDecrypt(aktReaderVersion.strPfad)

            dblServerFileSize = aktReaderVersion.dblFileSize
            strMySoftwareVersion = strSYSSeltaTiaVersion
            ' Both version strings become numbers through their own helpers. A higher server
            ' number only shows a notice in lblReaderVersionNachricht, and the update still
            ' continues.
            dblMySoftwareVersion = MakeMySoftwareVersion(strMySoftwareVersion)
            dblServerSoftwareVersion = MakeServerSoftwareVersion(strServerSoftwareVersion)

            If dblServerSoftwareVersion > dblMySoftwareVersion Then
                lblReaderVersionNachricht.Text = "Es ist eine neuere Version des MISALOR Readers verfügbar (" & strServerSoftwareVersion & ")! [Update\Versions Update Software]" & vbCrLf
                lblReaderVersionNachricht.Visible = True
            End If

            ' Only the first licence row is sent. With no rows, the product group step is skipped,
            ' but the file update below still starts.
            If dtLizenzen.Rows.Count > 0 Then
                dbrCheckLizenz = dtLizenzen.Rows(0)
                updDaten = aktMISALORService.UpdateProduktgruppenDaten(dbrCheckLizenz.Item("Name").ToString, _
                                                                    dbrCheckLizenz.Item("Ort").ToString, _
                                                                    strLiz, _
                                                                    dbrCheckLizenz.Item("Lizenzkey").ToString, _
                                                                    dbrCheckLizenz.Item("Registrierung").ToString, _
                                                                    dbrCheckLizenz.Item("Freischaltung").ToString)

                ' An empty strMeldung means the service accepted the licence; any message causes
                ' the returned data to be ignored without a notice.
                If updDaten.strMeldung = "" Then
                    WriteProduktgruppenUpdate(updDaten.dsServerDaten)
                End If
            End If

        Catch Except As Exception
            MsgBox("Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbCrLf & vbCrLf & _
                   "Überprüfen Sie bitte, ob es Ihnen möglich ist, die Seite http://www.update-portal.example zu erreichen." & vbCrLf & _
                   "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Menü/Daten/Proxy Einstellungen.", MsgBoxStyle.Critical)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            aktMISALORService.Dispose()
            txtLog.Text = Now() & " Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbCrLf & txtLog.Text
            pgbGesamt.Text = ""
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            lblBitteWarten.Visible = False
            butMISALORUpdate.Visible = False
            butBeenden.Visible = True
            butAbbrechen.Visible = False
            picAnimation.Visible = False
            Exit Sub
        End Try

        pgbFile.Text = ""
        pgbFile.Value = 0
        pgbFile.Maximum = 0
        ' ProgressChanged is raised only if WorkerReportsProgress is True, and CancelAsync throws
        ' InvalidOperationException unless WorkerSupportsCancellation is True, so both must be set
        ' before the start.
        bgwCopyThread.WorkerReportsProgress = True
        bgwCopyThread.WorkerSupportsCancellation = True
        ' Returns at once; the rest of the update runs on a pool thread and ends in
        ' RunWorkerCompleted, which restores the buttons.
        bgwCopyThread.RunWorkerAsync()

    End Sub

    Private Sub bgwCopyThread_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles bgwCopyThread.Disposed

    End Sub


    Private Sub bgwCopyThread_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCopyThread.DoWork
        Try
            Try
                ' Cleared before the run so ProgressChanged never shows leftover values from an
                ' earlier state.
                strCopyTxtLogText = ""
                strCopyPgbGesamtText = ""
                intCopyPgbGesamtValue = 0
                strCopyPgbDetailText = ""
                intCopyPgbDetailValue = 0
                intCopyPgbDetailMaximum = 0
                strCopyPgbDetailFileText = ""
                intCopyPgbDetailFileValue = 0
                intCopyPgbDetailFileMaximum = 0

                ' UpdateWebStart gets the form to write the progress fields and the worker to
                ' raise ReportProgress.
                UpdateWebStart(Me, bgwCopyThread, bolNeueDaten)

            Catch ex As Exception
                ' Exceptions are caught here, so e.Error in RunWorkerCompleted stays Nothing for
                ' failures inside UpdateWebStart.
                MessageBox.Show(ex.Message)
            End Try
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The reported percentage is ignored, and every value comes from the
    ''' shared fields as they are at that moment.
    ''' </summary>
    Private Sub bgwCopyThread_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwCopyThread.ProgressChanged
        txtLog.Text = strCopyTxtLogText
        pgbGesamt.Text = strCopyPgbGesamtText
        pgbGesamt.Value = CInt(intCopyPgbGesamtValue)
        pgbDetail.Text = strCopyPgbDetailText
        ' Maximum is set before Value so that a new value above the old maximum falls inside the
        ' new range.
        pgbDetail.Maximum = CInt(intCopyPgbDetailMaximum)
        pgbDetail.Value = CInt(intCopyPgbDetailValue)
        pgbFile.Text = strCopyPgbDetailFileText
        pgbFile.Maximum = CInt(intCopyPgbDetailFileMaximum)
        pgbFile.Value = CInt(intCopyPgbDetailFileValue)
    End Sub

    Private Sub bgwCopyThread_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCopyThread.RunWorkerCompleted
        Dim result As String = String.Empty

        If (e.Cancelled) Then
            result = "Operation Cancelled"

        ElseIf (e.Error IsNot Nothing) Then
            result = "Operation Error " + e.Error.Message
        Else
            result = "Operation Sucessfull"
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Final cleanup after the worker has finished, whether it was cancelled, failed or
        ' succeeded.
        aktMISALORService.Dispose()
        lblBitteWarten.Visible = False
        butMISALORUpdate.Visible = False
        butBeenden.Visible = True
        butAbbrechen.Visible = False
        picAnimation.Visible = False
        chkMD5Inkl.Enabled = True
        butAbbrechen.Visible = False
        ' pgbGesamt is left as it is, so the last overall status stays visible after the run. The
        ' log gets the lines written after the last progress report (e.g. a refused licence).
        txtLog.Text = strCopyTxtLogText
        ' The detail and file bars are reset to empty, so only the overall bar keeps the last
        ' state.
        pgbDetail.Text = ""
        pgbDetail.Value = 0
        pgbDetail.Maximum = 0
        pgbFile.Text = ""
        pgbFile.Value = 0
        pgbFile.Maximum = 0
    End Sub

    ''' <summary>
    ''' Saves the current log text as a .log file at a location the user picks.
    ''' </summary>
    Private Sub butMeldungenLogfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMeldungenLogfile.Click
        Dim ObjSaveDialog As New SaveFileDialog
        Dim myStreamWriter As StreamWriter

        ObjSaveDialog.Filter = "LOG Dateien (*.log)|*.log"
        ObjSaveDialog.FileName = ""
        ObjSaveDialog.FilterIndex = 1
        ObjSaveDialog.InitialDirectory = "C:\"
        ObjSaveDialog.RestoreDirectory = True

        If ObjSaveDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                Cursor = Cursors.WaitCursor
                Refresh()

                ' An existing file is deleted first, so the log replaces it completely.
                If File.Exists(ObjSaveDialog.FileName) = True Then
                    File.Delete(ObjSaveDialog.FileName)
                End If

                ' File.CreateText writes UTF-8 text.
                myStreamWriter = File.CreateText(ObjSaveDialog.FileName)
                ' The inner Finally closes the file even if Write fails; the outer Catch then
                ' shows the error.
                Try
                    myStreamWriter.Write(txtLog.Text)
                Finally
                    myStreamWriter.Close()
                End Try

            Catch Except As Exception
                MsgBox(Except.Message, MsgBoxStyle.Critical)
            Finally
                Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub butDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDetails.Click
        ' The visibility of txtLog tells which layout is active, so the two resize methods always
        ' alternate.
        If txtLog.Visible = True Then
            Call FormVerkleinern()
        Else
            Call FormVergroessern()
        End If
    End Sub

    ''' <summary>
    ''' Hides the log area and moves the lower controls up by the same 340 pixels the form shrinks.
    ''' Calling it twice in a row would move them twice, so it must alternate with FormVergroessern.
    ''' </summary>
    Private Sub FormVerkleinern()
        Me.SuspendLayout()
        lblMeldungen.Visible = False
        txtLog.Visible = False
        butMeldungenLogfile.Visible = False
        butDetails.Text = "Details anzeigen"

        Me.Height = Me.Height - 340

        lblBitteWarten.Top = lblBitteWarten.Top - 340
        butMISALORUpdate.Top = butMISALORUpdate.Top - 340
        butBeenden.Top = butBeenden.Top - 340
        chkErinnerung.Top = chkErinnerung.Top - 340

        ' butAbbrechen follows butBeenden because it takes butBeenden's place during an update.
        butAbbrechen.Left = butBeenden.Left
        butAbbrechen.Top = butBeenden.Top

        Me.ResumeLayout()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Exact inverse of FormVerkleinern, with the same 340-pixel offset, so a collapse followed by
    ''' an expand returns every control to its starting position.
    ''' </summary>
    Private Sub FormVergroessern()
        Me.SuspendLayout()
        lblMeldungen.Visible = True
        txtLog.Visible = True
        butMeldungenLogfile.Visible = True
        butDetails.Text = "Details verbergen"

        Me.Height = Me.Height + 340

        lblBitteWarten.Top = lblBitteWarten.Top + 340
        butMISALORUpdate.Top = butMISALORUpdate.Top + 340
        butBeenden.Top = butBeenden.Top + 340
        chkErinnerung.Top = chkErinnerung.Top + 340

        butAbbrechen.Left = butBeenden.Left
        butAbbrechen.Top = butBeenden.Top

        Me.ResumeLayout()
        Me.Refresh()
    End Sub
End Class

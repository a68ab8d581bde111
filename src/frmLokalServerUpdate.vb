''' <summary>
''' A form that compares the server data path with the offline data path, writes any Abo and
''' Einzelbezug updates it finds into the offline path, and reloads the main form's data on exit if
''' anything was written. The start button first checks that both paths are writable and that the
''' server does not require a newer client version. It then runs the Abo reconciliation followed by
''' the Einzelbezug one, prepending timestamped lines to txtLog. Either reconciliation that writes
''' updates sets bolNeueDaten, which butBeenden_Click reads. The log can be saved to a file.
''' </summary>
Public Class frmLokalServerUpdate

    ''' <summary>
    ''' Must be assigned by the caller before an update is closed with the exit button, because its
    ''' Datenloeschen and HauptDatenladen are called then.
    ''' </summary>
    Public aktfrmHaupt As frmHaupt

    Public aktGeaendert As clsGeaendert

    ''' <summary>
    ''' Passed unchanged to HauptDatenladen when the main form reloads after an update.
    ''' </summary>
    Public strIDLizenzen As String
    Public intArt As Short

    ''' <summary>
    ''' True only during Load, so TXT_TextChanged leaves the log colour alone while the form is
    ''' being built.
    ''' </summary>
    Private bolAufbau As Boolean
    ''' <summary>
    ''' Set True by either reconciliation after it writes updates; decides whether closing triggers
    ''' a reload.
    ''' </summary>
    Private bolNeueDaten As Boolean

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Icon = My.Resources.MISALORIcon
        ' Assigns the shared draw filter to the tab control so its tabs are drawn without focus
        ' rectangles.
        gloInfragisticsNoFocusRect = New InfragisticsNoFocusRect
        UltraTabControl1.DrawFilter = gloInfragisticsNoFocusRect
    End Sub

    Private Sub Datenlesen()

    End Sub

    Private Sub frmMitarbeiterEingabe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "   "

        bolAufbau = True

        Call Datenlesen()

        ' Reset after loading so that closing without a run does not reload the main form.
        bolNeueDaten = False

        bolAufbau = False

        butBeenden.Focus()


    End Sub


    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click


        ' Reload only when at least one reconciliation wrote updates.
        If bolNeueDaten = True Then

            Dim frmSplash As frmSplash
            frmSplash = New frmSplash()

            Try
                frmSplash.Show()
                frmSplash.lblNachrichten.Text = "Bitte warten, die Datenstruktur wird aufgebaut"
                frmSplash.lblNachrichten.Refresh()
                ' Lets the splash message paint before the blocking clear-and-reload runs on the
                ' UI thread.
                System.Windows.Forms.Application.DoEvents()

                ' Existing data is cleared first, then reloaded with False and the stored licence
                ' IDs.
                Call aktfrmHaupt.Datenloeschen()

                aktfrmHaupt.HauptDatenladen(False, strIDLizenzen)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                ' Runs whether the reload succeeded or threw, so the splash never stays open.
                If IsNothing(frmSplash) = False Then
                    frmSplash.Close()
                    frmSplash.Dispose()
                End If
            End Try

        End If

        Me.Close()

    End Sub

    Private Sub TXT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLog.TextChanged

        If bolAufbau = False Then
            ' sender is used late-bound; after loading, any change to txtLog, including log lines
            ' from an update run, turns its text red.
            sender.ForeColor = Drawing.Color.Red
        End If

    End Sub


    Private Sub butAutomatischeAktivierung_Click(sender As Object, e As EventArgs) Handles butAutomatischeAktivierung.Click

        ' The offline path is checked with an empty second argument, the server path with the
        ' machine ID; either failure aborts before any control is changed.
        If CheckWriteAble(aktSYSDatenpfad.strOfflinePfad, "") = False Then
            MsgBox("Der Offline-Datenpfad ist schreibgeschützt, daher kann kein Update erfolgen!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If CheckWriteAble(aktSYSDatenpfad.strServerPfad, strSYSMachineID) = False Then
            MsgBox("Der Server-Datenpfad ist schreibgeschützt, daher kann kein Update erfolgen!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Copies the checkbox into the global bolMakeMD5Lokal before the reconciliations run.
        If chkMD5Inkl.Checked = True Then
            bolMakeMD5Lokal = True
        Else
            bolMakeMD5Lokal = False
        End If

        ' Hiding the start and exit buttons keeps the user from restarting or closing mid-run.
        lblBitteWarten.Visible = True
        butAutomatischeAktivierung.Visible = False
        butBeenden.Visible = False
        chkMD5Inkl.Enabled = False

        txtLog.Text = ""
        ' Each entry is prepended, so the newest line is always on top.
        txtLog.Text = Now() & " " & "Server-Updateabfrage wird gestartet" & vbNewLine & txtLog.Text
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()


        Dim s As Double = 0.0

        s = GetClientsoftwareServer(aktSYSDatenpfad.strServerPfad)

        ' A result of 0 or less skips the version check; e.g. 2.1 from the server against a
        ' running 2.0 aborts here, leaving the start button hidden.
        If s > 0.0 Then
            If s > dblSoftwareVersion Then

                MsgBox("Es wird eine neuere Softwareversion benötigt!" & vbNewLine & vbNewLine & "Bitte installieren Sie diese Version!", MsgBoxStyle.Critical)

                txtLog.Text = Now() & " " & "Es wird eine neuere Softwareversion benötigt!" & vbNewLine & txtLog.Text
                lblBitteWarten.Visible = False
                butBeenden.Visible = True
                chkMD5Inkl.Enabled = True
                System.Windows.Forms.Application.DoEvents()
                Me.Refresh()
                Exit Sub

            End If
        End If


        txtLog.Text = Now() & " " & "Parameter werden eingelesen" & vbNewLine & txtLog.Text
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()


        Cursor.Current = Cursors.WaitCursor

        txtLog.Text = Now() & " " & "Server-Abfrage unter " & aktSYSDatenpfad.strServerPfad & " wird gestartet" & vbNewLine & txtLog.Text
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()

        Try

            ' Abo runs before Einzelbezug; an exception in the first skips the second and is only
            ' shown in a message box.
            Call MakeLSAboAbgleich()

            Call MakeLSEinzelbezugAbgleich()


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            lblBitteWarten.Visible = False
            ' The start button stays hidden after a run, so each opening of the form allows one
            ' run.
            butAutomatischeAktivierung.Visible = False
            butBeenden.Visible = True
            chkMD5Inkl.Enabled = True
        End Try


    End Sub

    ''' <summary>
    ''' Declared without a return type and returns nothing; used only for its side effects. If the
    ''' server data cannot be read it exits silently without a log line.
    ''' </summary>
    Private Function MakeLSAboAbgleich()

        Dim strServerPfad As String = aktSYSDatenpfad.strServerPfad
        Dim strOfflinePfad As String = aktSYSDatenpfad.strOfflinePfad

        Dim dsServer As New DataSet

        If GetUpdateLSServerDaten(dsServer, strServerPfad) = False Then
            Exit Function
        End If

        Dim dsOffline As New DataSet

        txtLog.Text = Now() & " " & "Server Abo-Datenabgleich wurde gestartet" & vbNewLine & txtLog.Text
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()

        Dim strAbgleichOK As String

        ' dsOffline is passed in empty and later handed to WriteUpdateLSClient; only the literal
        ' "YES" counts as updates being available.
        strAbgleichOK = MakeLSAbgleich(dsOffline, dsServer, strOfflinePfad)

        If strAbgleichOK = "YES" Then

            txtLog.Text = Now() & " " & "Es sind Abo-Updates verfügbar" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

            txtLog.Text = Now() & " " & "Abo-Updates werden geschrieben" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()


            ' Receives the form itself along with both paths.
            WriteUpdateLSClient(dsOffline, Me, strServerPfad, strOfflinePfad)

            bolNeueDaten = True

            txtLog.Text = Now() & " " & "Abo-Updatevorgang beendet" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

        Else

            txtLog.Text = Now() & " " & "Es wurden keine Abo-Updates gefunden" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

        End If

    End Function

    ''' <summary>
    ''' Same sequence as MakeLSAboAbgleich, but with the App variants of the read, compare and write
    ''' routines.
    ''' </summary>
    Private Function MakeLSEinzelbezugAbgleich()

        Dim strServerPfad As String = aktSYSDatenpfad.strServerPfad
        Dim strOfflinePfad As String = aktSYSDatenpfad.strOfflinePfad

        Dim dsServer As New DataSet

        If GetUpdateAppLSServerDaten(dsServer, strServerPfad) = False Then
            Exit Function
        End If

        Dim dsOffline As New DataSet

        txtLog.Text = Now() & " " & "Server Einzelbezug-Datenabgleich wurde gestartet" & vbNewLine & txtLog.Text
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()

        Dim strAbgleichOK As String

        strAbgleichOK = MakeAppLSAbgleich(dsOffline, dsServer, strOfflinePfad)

        If strAbgleichOK = "YES" Then

            txtLog.Text = Now() & " " & "Es sind Einzelbezug-Updates verfügbar" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

            txtLog.Text = Now() & " " & "Einzelbezug-Updates werden geschrieben" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()


            WriteUpdateAppLSClient(dsOffline, Me, strServerPfad, strOfflinePfad)

            bolNeueDaten = True

            txtLog.Text = Now() & " " & "Einzelbezug-Updatevorgang beendet" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

        Else

            txtLog.Text = Now() & " " & "Es wurden keine Einzelbezug-Updates gefunden" & vbNewLine & txtLog.Text
            System.Windows.Forms.Application.DoEvents()
            Me.Refresh()

        End If

    End Function

    Private Sub butMeldungenLogfile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butMeldungenLogfile.Click


        Dim s As New SaveFileDialog
        s.Filter = ("LOG Dateien (*.log)|*.log")
        s.FileName = ""
        s.FilterIndex = 1
        s.InitialDirectory = "C:\"
        s.RestoreDirectory = True

        If s.ShowDialog() = DialogResult.OK Then

            Try

                Cursor = Cursors.WaitCursor
                Refresh()

                ' An existing file is deleted first, so the log replaces rather than appends to
                ' it.
                If System.IO.File.Exists(s.FileName) = True Then
                    System.IO.File.Delete(s.FileName)
                End If

                Dim ausgabedatei As System.IO.StreamWriter
                ausgabedatei = System.IO.File.CreateText(s.FileName)
                ' Writes the log text exactly as shown, newest entry first.
                ausgabedatei.Write(Me.txtLog.Text)
                ausgabedatei.Close()


            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                Cursor = Cursors.Default
            End Try

        End If

    End Sub

End Class

Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports System.Net

''' <summary>
''' Checks a server for a newer reader version and, after the user confirms, downloads the update
''' file into the temp folder, reporting the result to the caller only through aktLizenzPur.Status.
''' Load starts timStart, whose first tick runs ReaderVersionDatenlesen; that method fetches and
''' decrypts the version, path and size and compares both versions as numbers. butWeiter_Click
''' starts BackgroundWorker1, whose DoWork reads the file in 4096-byte blocks and passes progress
''' and the end to the UI thread through Invoke with ChangeTextsSafe and DownloadCompleteSafe. The
''' shared flags bolUpdateAble, bolUpdateInProgess and bolAbbruch decide what the Weiter and abort
''' buttons and closing do. Status becomes "Update" only after a finished download; the abort and
''' finish paths set "Close".
''' </summary>
Public Class frmReaderUpdate
	
	''' <summary>
	''' Must be assigned by the caller before the user can click Weiter or abort, because those
	''' paths and DownloadComplete write its Status to report the outcome.
	''' </summary>
	Public aktLizenzPur As clsLizenzPur
	
	Dim bolAufbau As Boolean
	''' <summary>
	''' Lets timStart_Tick run the version check once per start; butProxy_Click sets it back to True
	''' to run the check again.
	''' </summary>
	Dim bolFirstTime As Boolean = True
	
	''' <summary>
	''' Filled from the server reply after strClientInfoDecrypt; the path is the URL that DoWork
	''' downloads, and the size is shown only when it is above zero.
	''' </summary>
	Dim strSYSLocalVersion As String
	Dim strSYSLocalPfad As String
	Dim dblSYSFileSize As Long
	
	''' <summary>
	''' True only when the server version is strictly newer; butWeiter_Click uses it to choose
	''' between starting the download and closing, and clears it at once.
	''' </summary>
	Dim bolUpdateAble As Boolean = False
	''' <summary>
	''' True from the start of the download until DownloadComplete or a failed request; while set,
	''' the abort button only requests cancellation instead of closing.
	''' </summary>
	Dim bolUpdateInProgess As Boolean = False

    ''' <summary>
    ''' Set in butWeiter_Click before RunWorkerAsync, and DoWork builds the file path from it, so
    ''' the worker relies on that order.
    ''' </summary>
    Private strTempPath As String
    ''' <summary>
    ''' Set by both cancel routes before CancelAsync, so DownloadComplete takes the abort branch and
    ''' closes the window.
    ''' </summary>
    Private bolAbbruch As Boolean = False

    ''' <summary>
    ''' Only the waiting message is visible until the version check decides which buttons to show.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Icon = My.Resources.MISALORIcon

        butProxy.Visible = False
        butAbbruch.Visible = False
        pgbDetail.Visible = False
        butWeiter.Visible = False
        lblNachrichten.Text = "Es werden Updates gesucht." & vbNewLine & vbNewLine & "Bitte warten...."

    End Sub


    Private Sub frmReaderUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    ''' <summary>
    ''' The timer is started in Load, so the check runs after the form is shown; DoEvents and
    ''' Refresh let the waiting message paint before the service call blocks the UI thread. Stopping
    ''' the timer and clearing bolFirstTime keep later ticks from running it again.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick
        If bolFirstTime Then
            bolFirstTime = False
            timStart.Stop()
            timStart.Enabled = False
            Application.DoEvents()
            Me.Refresh()
            Application.DoEvents()
            ReaderVersionDatenlesen()
        End If
    End Sub

    Private Sub frmReaderUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        timStart.Enabled = True
        timStart.Start()
    End Sub

	
    Private Sub frmReaderUpdate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If BackgroundWorker1.IsBusy Then
            ' As with the abort button: the window closes in DownloadComplete, once the worker has
            ' closed and deleted the partial file.
            bolAbbruch = True
            e.Cancel = bolUpdateInProgess
            BackgroundWorker1.CancelAsync()
        End If
    End Sub

    ''' <summary>
    ''' Runs after a failed connection: shows the settings dialog modally, reloads the proxy data
    ''' with GetProxydaten, resets the window and re-arms the timer so the check repeats with the
    ''' new settings.
    ''' </summary>
    Private Sub butProxy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butProxy.Click
        ' Einstellungen öffen, da wahrscheinlich keine Konnektion möglich war

        Dim aktKonfigurations As frmOPTKonfiguration
        aktKonfigurations = New frmOPTKonfiguration
        aktKonfigurations.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        aktKonfigurations.MaximizeBox = False
        aktKonfigurations.MinimizeBox = False
        aktKonfigurations.ShowInTaskbar = False
        aktKonfigurations.ControlBox = False
        aktKonfigurations.StartPosition = FormStartPosition.CenterParent
        aktKonfigurations.ShowDialog(Me)
        aktKonfigurations.Dispose()

        GetProxydaten()

        butProxy.Visible = False
        butAbbruch.Visible = False
        pgbDetail.Visible = False
        butWeiter.Visible = False
        lblNachrichten.Text = "Es werden Updates gesucht." & vbNewLine & vbNewLine & "Bitte warten...."

        bolFirstTime = True
        timStart.Enabled = True
        timStart.Start()
    End Sub

    ''' <summary>
    ''' During a download the window is closed later, in DownloadComplete, once the worker has
    ''' stopped; otherwise it closes at once with Status "Close".
    ''' </summary>
    Private Sub butAbbruch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butAbbruch.Click
        If bolUpdateInProgess Then
            bolAbbruch = True
            BackgroundWorker1.CancelAsync()
        Else
            Me.aktLizenzPur.Status = "Close"
            Me.Close()
        End If
    End Sub

	''' <summary>
	''' Runs synchronously on the UI thread. A connection failure shows the proxy button; otherwise
	''' the decrypted versions are compared and the buttons are set for one of three outcomes:
	''' update offered, already current, or error.
	''' </summary>
	Private Sub ReaderVersionDatenlesen()

		Dim aktMISALORService As MISALORService
		Dim aktReaderVersion As ReaderVersion
        Dim stmyVersion As String
        Dim lngMyVersion As Long
        Dim lngServerVersion As Long

        Me.Cursor = Cursors.WaitCursor

		' Version des Servers einlesen.
		Try
            aktMISALORService = New MISALORService
			aktReaderVersion = aktMISALORService.CheckReaderVersion(1)
			
            strSYSLocalVersion = strClientInfoDecrypt(aktReaderVersion.strVersion)
            strSYSLocalPfad = strClientInfoDecrypt(aktReaderVersion.strPfad)
            dblSYSFileSize = aktReaderVersion.dblFileSize
		Catch ex As Exception
            lblNachrichten.Text = "Die Verbindung mit dem MISALOR-Service konnte nicht hergestellt werden." & vbNewLine & vbNewLine & "Überprüfen Sie bitte, ob es Ihnen möglich ist, die Seite http://www.reader-service.example zu erreichen." & vbNewLine & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen."
            butProxy.Visible = True
            butAbbruch.Visible = True
            pgbDetail.Visible = False
            butWeiter.Visible = False

            aktMISALORService.Dispose()
            Me.Cursor = Cursors.Default
            Exit Sub
		End Try
		
		Try
			' Exit Try goes straight to the cursor reset and leaves the buttons hidden, as the
			' constructor or the proxy handler set them.
			If strSYSLocalVersion = "" Then
                lblNachrichten.Text = "Es konnte die aktuelle Reader-Version nicht ausgelesen." & vbNewLine & vbNewLine & "Versuche Sie es bitte in Kürze nochmals."
                Exit Try
			End If

            ' Both versions go through the same weighting, so the two numbers can be compared
            ' directly.
            stmyVersion = strSYSSeltaTiaVersion
            lngMyVersion = MakeMySoftwareVersion(stmyVersion)
            lngServerVersion = MakeServerSoftwareVersion(strSYSLocalVersion)
			
            ' Example: local "2.3.15" gives 20315 and server "2.4.0" gives 20400, so an update is
            ' offered; equal or lower server numbers count as current.
            If lngServerVersion > lngMyVersion Then
                lblNachrichten.Text = "Es ist eine neuere Version des MISALOR Readers vorhanden (" & strSYSLocalVersion & ")." & vbNewLine
                If dblSYSFileSize > 0 Then
                    lblNachrichten.Text = lblNachrichten.Text & "Die Größe der Datei beträgt " & GetFileSizeKB(dblSYSFileSize) & "." & vbNewLine
                End If
                lblNachrichten.Text = lblNachrichten.Text & "Mit dem Button [Weiter] wird der Download und die Installation gestartet."

                butAbbruch.Visible = True
                butWeiter.Visible = True
                butProxy.Visible = False
                pgbDetail.Visible = False

                bolUpdateAble = True
				bolUpdateInProgess = False
			Else
				lblNachrichten.Text = "Die verwendete Version des MISALOR Readers ist aktuell."

                bolUpdateAble = False
				bolUpdateInProgess = False

                butAbbruch.Visible = False
                ' Weiter stays visible with bolUpdateAble False, so clicking it closes the window
                ' with Status "Close".
                butWeiter.Visible = True
                butProxy.Visible = False
                pgbDetail.Visible = False
				
				Me.Refresh()
                ' Dies ist die Aktuelle Version
			End If
		Catch ex As Exception
			bolUpdateAble = False
			bolUpdateInProgess = False
			
            lblNachrichten.Text = "Es ist ein Fehler aufgetreten:" & vbNewLine & vbNewLine & ex.Message

            butAbbruch.Visible = True
            butWeiter.Visible = False
            butProxy.Visible = False
            pgbDetail.Visible = False
		End Try
		
        Me.Cursor = Cursors.Default
	End Sub
	
	''' <summary>
	''' Has two roles. If an update was offered it prepares and starts the download; otherwise it
	''' closes the window with Status "Close".
	''' </summary>
	Private Sub butWeiter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butWeiter.Click
        ' mit Update weitermachen
        If bolUpdateAble Then

            bolUpdateAble = False
			
			strTempPath = System.IO.Path.GetTempPath

            ' Sollt eine Update-Datei bereits vorhanden sein, so wird diese gelöscht.
            ' Es muss dann neu heruntergeladen wendern, da die Dateien gleich heißen.
            If File.Exists(Path.Combine(strTempPath, strSYSUpdateDatei)) Then
                Try
                    File.Delete(Path.Combine(strTempPath, strSYSUpdateDatei))
                Catch ex As Exception
                    lblNachrichten.Text = "Die Update-Datei konnte nicht kopiert werden!" & vbNewLine & vbNewLine & "Das Update kann nicht durchgeführt werden!"

                    butAbbruch.Visible = False
                    butWeiter.Visible = True
                    butProxy.Visible = False
                    pgbDetail.Visible = False

                    Exit Sub
                End Try
            End If

            
            ' Set before the worker starts so that the abort button and FormClosing treat the
            ' window as downloading.
            bolUpdateInProgess = True


            ' Der Download muss durchgeführt werden
            butAbbruch.Visible = True
            butWeiter.Visible = False
            butProxy.Visible = False
            pgbDetail.Visible = True


            ' Die Datei wird mittels eines Threads kopiert
            BackgroundWorker1.RunWorkerAsync()
        Else
            butAbbruch.Visible = False
            butWeiter.Visible = False
            butProxy.Visible = False
            pgbDetail.Visible = False
            Me.aktLizenzPur.Status = "Close"
            Me.Close()
        End If
	End Sub
	
    ''' <summary>
    ''' Splits on dots and weights the parts as first*10000 + second*100 + third. For example,
    ''' "1.2.3" gives 10203. Missing parts count as 0, and parts after the third are ignored.
    ''' </summary>
    Private Function MakeMySoftwareVersion(ByVal strAktMyVersion As String) As Long
        Dim i As Long

        Dim strVersionen() As String
        Dim strValue As String

        Dim lngLVM As Long
        Dim lngLVU As Long
        Dim lngLVB As Long

        Dim lngMyVersion As Long


        strVersionen = Split(strAktMyVersion, ".")
        strValue = ""
        lngLVM = 0
        lngLVU = 0
        lngLVB = 0
        lngMyVersion = 0

        i = 1
        For Each strValue In strVersionen
            Select Case i
                Case 1
                    lngLVM = CLng(strValue) * 10000
                Case 2
                    lngLVU = CLng(strValue) * 100
                Case 3
                    lngLVB = CLng(strValue)
            End Select
            i = i + 1
        Next

        lngMyVersion = lngLVM + lngLVU + lngLVB

        MakeMySoftwareVersion = lngMyVersion

    End Function

    ''' <summary>
    ''' Uses the same scheme as MakeMySoftwareVersion so the results can be compared.
    ''' ReaderVersionDatenlesen rejects an empty version before calling it.
    ''' </summary>
    Private Function MakeServerSoftwareVersion(ByVal strAktServerVersion As String) As Long
        Dim i As Long

        Dim strVersionen() As String
        Dim strValue As String

        Dim lngLVM As Long
        Dim lngLVU As Long
        Dim lngLVB As Long

        Dim lngServerVersion As Long


        strVersionen = Split(strAktServerVersion, ".")
        strValue = ""
        lngLVM = 0
        lngLVU = 0
        lngLVB = 0
        lngServerVersion = 0

        i = 1
        For Each strValue In strVersionen
            Select Case i
                Case 1
                    lngLVM = CLng(strValue) * 10000
                Case 2
                    lngLVU = CLng(strValue) * 100
                Case 3
                    lngLVB = CLng(strValue)
            End Select
            i = i + 1
        Next

        lngServerVersion = lngLVM + lngLVU + lngLVB

        MakeServerSoftwareVersion = lngServerVersion

    End Function

    ''' <summary>
    ''' Called on the UI thread through Invoke from DoWork. bolAbbruch takes priority over
    ''' cancelled. When cancelled is True without an abort, as after a failed request, it only
    ''' resets the bar and the flag, leaving the error text and the window open.
    ''' </summary>
    Public Sub DownloadComplete(ByVal cancelled As Boolean)

        pgbDetail.Value = 0
        ' Cleared before Close: the worker is still busy during the Invoke, and FormClosing sets
        ' e.Cancel from this flag, so False lets the close go through.
        bolUpdateInProgess = False

        If bolAbbruch Then
            Me.lblNachrichten.Text = "Donwload abgebrochen"
            butProxy.Visible = False
            butAbbruch.Visible = True
            pgbDetail.Visible = True
            butWeiter.Visible = False
            Me.aktLizenzPur.Status = "Close"
            Me.Close()

        ElseIf Not cancelled Then
            Me.lblNachrichten.Text = "Download erfolgreich" & vbNewLine & vbNewLine & "Installation starten in wenigen Augenblicken."
            butProxy.Visible = False
            butAbbruch.Visible = False
            pgbDetail.Visible = False
            butWeiter.Visible = False
            Me.aktLizenzPur.Status = "Update"
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Called through Invoke after each block. percent becomes the progress bar value. Example:
    ''' length 204800 and position 102400 give "200 KB" and "Download 100 kB von 200kB (50%)", with
    ''' FormatNumber adding group separators.
    ''' </summary>
    Public Sub ChangeTexts(ByVal length As Long, ByVal position As Long, ByVal percent As Long, ByVal speed As Double)
        Me.lblNachrichten.Text = "Update-Download wird durchgeführt" & vbNewLine
        Me.lblNachrichten.Text = Me.lblNachrichten.Text & "Dateigröße: " & System.Math.Round((length / 1024), 2) & " KB" & vbNewLine

        Me.lblNachrichten.Refresh()

        Me.pgbDetail.Value = percent

        Me.pgbDetail.Text = "Download " & FormatNumber((position / 1024), 0, TriState.True, TriState.True, TriState.True) & " kB von " & FormatNumber((length / 1024), 0, TriState.True, TriState.True, TriState.True) & "kB (" & percent & "%)"
        Me.pgbDetail.Refresh()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It builds the request with optional proxy credentials, streams
    ''' the response into the temp file, and reaches the window only through Invoke.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork


        ' the http-request
        Dim b_request As HttpWebRequest

        ' the http-response
        Dim b_response As HttpWebResponse

        ' the file we will download into
        Dim i_file As FileStream

        Dim strProxyAuthType As String

        Dim ccache As CredentialCache
        Dim ccache2 As CredentialCache


        ' create the request
        Try
            b_request = DirectCast(WebRequest.Create(strSYSLocalPfad), HttpWebRequest)

            ' Check for Proxyserver

            If Not strSYSProxyServer = "" Then
                If InStr(LCase(strSYSProxyServer), "https://") = 0 Then
                    strSYSProxyServer = Replace(strSYSProxyServer, "http://", "")
                    strSYSProxyServer = "http://" & strSYSProxyServer
                End If

                ' Type der Berechtigung
                strProxyAuthType = ""

                ' Maps the stored number 0 to 9 to an authentication scheme name for
                ' CredentialCache; other values leave the name empty.
                Select Case strSYSProxyAuthType
                    Case 0
                        strProxyAuthType = "Anonymous"
                    Case 1
                        strProxyAuthType = "Basic"
                    Case 2
                        strProxyAuthType = "Negotiate"
                    Case 3
                        strProxyAuthType = "Ntlm"
                    Case 4
                        strProxyAuthType = "Digest"
                    Case 5
                        strProxyAuthType = "Sicily"
                    Case 6
                        strProxyAuthType = "Dpa"
                    Case 7
                        strProxyAuthType = "Msn"
                    Case 8
                        strProxyAuthType = "External"
                    Case 9
                        strProxyAuthType = "Kerberos"
                End Select


                ' The True argument bypasses the proxy for local addresses.
                b_request.Proxy = New WebProxy(strSYSProxyServer, True)

                If Not Trim(strSYSProxyDomain) = "" Then

                    ccache = New CredentialCache()

                    ccache.Add(New Uri(strSYSProxyServer), strProxyAuthType, New NetworkCredential(Trim(strSYSProxyDomain) & "\" & strSYSProxyUser, strSYSProxyPassword))

                    b_request.Proxy.Credentials = ccache
                Else

                    ccache2 = New CredentialCache()

                    ccache2.Add(New Uri(strSYSProxyServer), strProxyAuthType, New NetworkCredential(strSYSProxyUser, strSYSProxyPassword))

                    b_request.Proxy.Credentials = ccache2
                End If

                ' Requests through a configured proxy use HTTP/1.0 without keep-alive.
                b_request.KeepAlive = False
                b_request.ProtocolVersion = HttpVersion.Version10

            Else
                ' Without a configured proxy, the request's default proxy gets the current user's
                ' default credentials.
                b_request.Proxy.Credentials = CredentialCache.DefaultCredentials
            End If


            ' get a response from the internet-resource
            b_response = DirectCast(b_request.GetResponse(), HttpWebResponse)
            
            
        Catch ex As Exception
            ' The window's controls change on its own thread.
            Me.Invoke(New MethodInvoker(Sub()
                                            ' Weiter is shown with bolUpdateAble False, so the
                                            ' user's next click closes the window.
                                            Me.lblNachrichten.Text = "Es ist ein Serverproblem aufgetreten!" & vbNewLine & vbNewLine & "Das Update kann nicht durchgeführt werden!"

                                            bolUpdateAble = False
                                            bolUpdateInProgess = False

                                            butAbbruch.Visible = False
                                            butWeiter.Visible = True
                                            butProxy.Visible = False
                                            pgbDetail.Visible = False
                                        End Sub))
            Dim aktDownloadCompleteSafe As New DownloadCompleteSafe(AddressOf DownloadComplete)
            ' Passing True with bolAbbruch unset only resets the progress state in
            ' DownloadComplete; the window stays open with the message above.
            Me.Invoke(aktDownloadCompleteSafe, True)

            Exit Sub
        End Try

        ' get the lenght of the remote file
        Dim filesize__1 As Long = b_response.ContentLength

        Dim aktChangeTextsSafe As New ChangeTextsSafe(AddressOf ChangeTexts)
        ' Shows the file size with zero progress before the first block arrives.
        Me.Invoke(aktChangeTextsSafe, filesize__1, CLng(0), CLng(0), CDbl(0))


        ' open the file for the update
        i_file = New FileStream(Path.Combine(strTempPath, strSYSUpdateDatei), FileMode.Create)

        'used to calc the speed
        Dim mystopwatch As New Stopwatch()


        ' we will calculate the speed and percentage
        Dim readedlength As Long = 0
        Dim speed As Double = -1
        Dim percent As Long
        Dim rlength As Long

        ' Die Dateien werden im Block von 4KB heruntergeladen, so ist es schneller

        ' loop through it
        Dim count As Long = 0
        ' Cancellation is checked before each read. Read may return fewer than 4096 bytes and
        ' returns 0 at the end of the stream, which ends the loop.
        While True

            'if the download should be canceled
            If Me.BackgroundWorker1.CancellationPending Then
                Exit While
            End If

            ' start the stopwatch
            mystopwatch.Start()

            Dim rbytes() As Byte = New [Byte](4095) {}

            rlength = b_response.GetResponseStream().Read(rbytes, 0, 4096)
            count += rlength

            ' VB "/" yields a Double, and CLng rounds it to the nearest whole number. For example,
            ' 8192 of 16384 bytes gives 50.
            percent = CLng(count * 100 / filesize__1)

            ' Invoke blocks the worker until the UI has updated. The final zero-length read is
            ' also reported, so the bar reaches the full total.
            Me.Invoke(aktChangeTextsSafe, filesize__1, count, percent, speed)


            If rlength = 0 Then
                ' the job is done
                Exit While
            Else
                ' write the bytes to the file-system at the file we opened
                i_file.Write(rbytes, 0, CInt(rlength))
            End If

            ' stop the stopwatch
            mystopwatch.[Stop]()
        End While

        ' close everything
        b_response.GetResponseStream().Close()
        i_file.Close()

        ' Both cancel routes set bolAbbruch first, so DownloadComplete(True) takes its abort
        ' branch after the partial file is deleted.
        If Me.BackgroundWorker1.CancellationPending Then
            ' delete partial file
            File.Delete(Path.Combine(strTempPath, strSYSUpdateDatei))
            Dim aktDownloadCompleteSafe As New DownloadCompleteSafe(AddressOf DownloadComplete)
            Me.Invoke(aktDownloadCompleteSafe, True)
            Me.aktLizenzPur.Status = "Close"
            ' DownloadComplete has closed the window on its own thread.
            Exit Sub
        End If

        Dim aktDownloadCompleteSafe2 As New DownloadCompleteSafe(AddressOf DownloadComplete)
        ' False makes DownloadComplete set Status to "Update" and close the window.
        Me.Invoke(aktDownloadCompleteSafe2, False)

    End Sub
	
	''' <summary>
	''' The signatures match ChangeTexts and DownloadComplete, so the worker can run them on the UI
	''' thread with Control.Invoke.
	''' </summary>
	Public Delegate Sub ChangeTextsSafe(ByVal length As Long, ByVal position As Long, ByVal percent As Long, ByVal speed As Double)
	Public Delegate Sub DownloadCompleteSafe(ByVal cancelled As Boolean)
End Class

''' <summary>
''' Applies a prepared change set to the local databases during a client update.
''' WriteUpdateServerClient opens three OleDb write connections and copies its arguments into module
''' fields. It then runs the write steps in a fixed order, checking the background worker for
''' cancellation between steps. Each step walks one or more change-set tables and, steered by the
''' upNeu and upDelete flags, inserts, overwrites or deletes local rows through command-builder
''' adapters. For articles flagged for download, the last step fetches the document over HTTP with
''' WriteFile and rebuilds its full-text rows with WriteIndex. Status and progress reach the update
''' form through subMeldung and ReportProgress.
''' </summary>
Module modUpdateServerClientSchreiben
    ''' <summary>
    ''' Connection for the main data tables: product groups, productions, news, links, the structure
    ''' tables and articles. WriteUpdateServerClient opens it, and every write step uses it except
    ''' the index writes in WriteIndex.
    ''' </summary>
    Private myConnData As OleDb.OleDbConnection
    ''' <summary>
    ''' Connection for staArtikelInhalt, where WriteIndex deletes one article's index content and
    ''' inserts the received rows.
    ''' </summary>
    Private myConnIndex As OleDb.OleDbConnection
    ''' <summary>
    ''' Connection for staArtikelInhaltSeiten, the per-page index rows that WriteIndex replaces
    ''' together with staArtikelInhalt.
    ''' </summary>
    Private myConnSeitenIndex As OleDb.OleDbConnection

    ''' <summary>
    ''' Change set supplied by the caller. The write steps read these tables from it by name:
    ''' vgProduktgruppe, staCDProduktion, staLizenzenNews, vgArtikelLink, vgArtikelGruppe,
    ''' staArtikelArtikelgruppen, vgArtikelSuchbegriff, staArtikelArtikelSuchbegriff and staArtikel.
    ''' A missing table returns Nothing and makes its step throw. Rows need the flag columns
    ''' upAenderung and upNeu (most tables also upDelete) plus every column of the matching local
    ''' SELECT.
    ''' </summary>
    Private dsUpdate As DataSet
    ''' <summary>
    ''' Update form that receives log text, detail text and progress values. subMeldung and the
    ''' download loop set its properties and then signal through the worker.
    ''' </summary>
    Private frmAktLokalWebUpdate As frmLokalWebUpdate
    ''' <summary>
    ''' Worker the update runs on. Every ReportProgress call goes through it, and
    ''' WriteUpdateServerClient polls its CancellationPending flag between steps.
    ''' </summary>
    Private bgwAktCopyThread As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Service proxy used for the file metadata query in WriteFile and the index query in
    ''' WriteIndex.
    ''' </summary>
    Private aktMISALORService As MISALORService
    ''' <summary>
    ''' Cut-off date put into every download request as an eight-digit day-month-year string.
    ''' </summary>
    Private datLokalStichdatum As Date
    ''' <summary>
    ''' Previous cut-off date, sent next to datLokalStichdatum in the same eight-digit form.
    ''' </summary>
    Private datLokalLetztesStichdatum As Date
    ''' <summary>
    ''' Client identity values (name, place, machine ID and the three key strings) are copied here
    ''' once per run. They go unchanged into the metadata call and the encrypted download request in
    ''' WriteFile.
    ''' </summary>
    Private strLokalName As String
    Private strLokalOrt As String
    Private strLokalLizenzkey As String
    Private strLokalRegistrierkey As String
    Private strLokalFreischaltkey As String
    Private strLokalMachineID As String

    ''' <summary>
    ''' Runs the whole write phase and returns True only when all steps finish without an exception.
    ''' It returns False, the default of the unassigned result, in three cases: a connection cannot
    ''' be opened, cancellation is seen between steps, or a step throws. Cancellation is not checked
    ''' inside a step, so WriteStruktur, including all its downloads, runs to its end once started.
    ''' Every module field is overwritten on each call, so two calls must not overlap.
    ''' </summary>
    Public Function WriteUpdateServerClient(ByRef dsClientUPDaten As DataSet, ByRef aktFRMLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef aktFSVLokalService As MISALORService, ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As Boolean
        Try
            ' All three connections are opened before any data is touched. If the second or third
            ' Open fails, the Catch disposes what exists and nothing is written.
            myConnData = New OleDb.OleDbConnection(strConnectionWrite)
            myConnData.Open()
            myConnIndex = New OleDb.OleDbConnection(strConnectionIndexWrite)
            myConnIndex.Open()
            myConnSeitenIndex = New OleDb.OleDbConnection(strConnectionSeitenIndexWrite)
            myConnSeitenIndex.Open()
        Catch ex As Exception
            ' The Nothing checks let the same cleanup serve a failure at any of the three Open
            ' calls.
            If myConnData IsNot Nothing Then myConnData.Dispose()
            If myConnIndex IsNot Nothing Then myConnIndex.Dispose()
            If myConnSeitenIndex IsNot Nothing Then myConnSeitenIndex.Dispose()
            ' The error is shown to the user and the function leaves with its default result
            ' False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        ' The write helpers take no parameters and read everything from these module fields, so
        ' this copying must come before the first step.
        dsUpdate = dsClientUPDaten
        frmAktLokalWebUpdate = aktFRMLokalWebUpdate
        bgwAktCopyThread = bgwCopyThread
        aktMISALORService = aktFSVLokalService
        datLokalStichdatum = datStichdatum
        datLokalLetztesStichdatum = datLetztesStichdatum
        strLokalName = strName
        strLokalOrt = strOrt
        strLokalLizenzkey = strLizenzkey
        strLokalRegistrierkey = strRegistrierkey
        strLokalFreischaltkey = strFreischaltkey
        strLokalMachineID = strMachineID

        Try
            ' Product groups are written first because staCDProduktion rows carry an
            ' IDProduktgruppe. Productions, news and links follow, and WriteStruktur finishes the
            ' run.
            WriteProduktgruppe()
            ' A pending cancellation disposes the connections and returns False. Rows committed by
            ' earlier steps stay in the database, because each adapter Update commits on its own.
            If bgwCopyThread.CancellationPending Then
                myConnData.Dispose()
                myConnIndex.Dispose()
                myConnSeitenIndex.Dispose()
                Exit Function
            End If
            WriteInhalt()
            If bgwCopyThread.CancellationPending Then
                myConnData.Dispose()
                myConnIndex.Dispose()
                myConnSeitenIndex.Dispose()
                Exit Function
            End If
            WriteNews()
            If bgwCopyThread.CancellationPending Then
                myConnData.Dispose()
                myConnIndex.Dispose()
                myConnSeitenIndex.Dispose()
                Exit Function
            End If
            WriteLink()
            If bgwCopyThread.CancellationPending Then
                myConnData.Dispose()
                myConnIndex.Dispose()
                myConnSeitenIndex.Dispose()
                Exit Function
            End If
            ' WriteStruktur is last and no cancellation check follows it, so once it starts the
            ' run ends normally or by exception.
            WriteStruktur()

            ' Connections are closed only on the success path. The Dispose calls after the Try
            ' handle every path that reaches them.
            myConnData.Close()
            myConnIndex.Close()
            myConnSeitenIndex.Close()
            WriteUpdateServerClient = True

        Catch ex As Exception
            ' Any exception escaping a step ends the remaining steps. It is logged on the form,
            ' shown in a message box, and the result stays False while earlier writes are kept.
            subMeldung("Fehler Datenschreiben")
            MsgBox(ex.Message)
        End Try

        ' Reached after success and after a caught error. Disposing a connection that was already
        ' closed has no further effect.
        myConnData.Dispose()
        myConnIndex.Dispose()
        myConnSeitenIndex.Dispose()

    End Function

    ''' <summary>
    ''' Logs one status message. The text is prepended to the form's log with the current time, so
    ''' the newest entry is on top, and it also becomes the detail line of the progress display.
    ''' ReportProgress throws InvalidOperationException unless the worker has WorkerReportsProgress
    ''' enabled, so every message depends on that setting.
    ''' </summary>
    Private Sub subMeldung(strMeldung As String)
        ' Prepending builds the log newest-first. For example, a later message "B" ends up above
        ' an earlier "A", each on its own line with its timestamp.
        frmAktLokalWebUpdate.strCopyTxtLogText = CStr(Now) & " " & strMeldung & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText
        frmAktLokalWebUpdate.strCopyPgbDetailText = strMeldung
        ' DoEvents lets pending window messages run before the worker signals. ReportProgress(0)
        ' is only a wake-up call: the content travels in the form's properties, not in the
        ' percentage.
        System.Windows.Forms.Application.DoEvents()
        bgwAktCopyThread.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Downloads one document to strFilenameNew and returns a WriteClient; an empty strMeldung
    ''' means success, and strIDIndex then names the index set for WriteIndex. It asks the service
    ''' for the file's metadata, posts an encrypted request to strSYSUpdateGetFile and streams the
    ''' body into a .tmp file. Only when the temp file's length equals the announced size is it
    ''' copied over the target. Every failure path leaves a non-empty strMeldung, which is what the
    ''' caller tests.
    ''' </summary>
    Private Function WriteFile(strDatatableName As String, strIDFilename As String, strFilenameNew As String, strTitel As String) As WriteClient
        Dim ua As WriteClient

        ' Both fields start empty so the caller can compare strMeldung with an empty string
        ' whatever path was taken. Without this, the structure's strings would be Nothing.
        ua.strMeldung = ""
        ua.strIDIndex = ""

        ' The per-file bar holds a percentage, so it is reset to 0 of 100 before each new request.
        frmAktLokalWebUpdate.strCopyPgbDetailFileText = ""
        frmAktLokalWebUpdate.intCopyPgbDetailFileValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailFileMaximum = 100
        bgwAktCopyThread.ReportProgress(0)
        System.Windows.Forms.Application.DoEvents()
        Try
            ' The metadata is used throughout. dblFileSize becomes the check value for the
            ' finished download, strName appears in log lines, and strIDIndex is handed back on
            ' success.
            Dim webFileDaten As UpdateWebFileDaten = aktMISALORService.UpdateGetFileDaten(strDatatableName, strIDFilename, strLokalName, strLokalOrt, strLokalMachineID, strLokalLizenzkey, strLokalRegistrierkey, strLokalFreischaltkey)
            If webFileDaten.bolInOrdnung Then
                ' GetFileSizeKB formats the announced size for the log line shown before the
                ' transfer starts.
                subMeldung("Download von " & modFilesize.GetFileSizeKB(webFileDaten.dblFileSize) & " für die Datei " & webFileDaten.strName)
            Else
                ' When the service reports the file as not available, nothing is downloaded and ua
                ' comes back with a failure message and an empty strIDIndex. This jump also
                ' bypasses the progress reset at the end.
                ua.strMeldung = "Fehlerhafte Übertragung"
                GoTo EndeWriteFile
            End If
            Dim strID As String = ""
            Dim strNamewebFileDaten As String = ""
            Dim strResponeMeldung As String = ""
            Dim req As System.Net.HttpWebRequest
            Dim res As System.Net.HttpWebResponse
            Try
                ' A new HttpWebRequest is built for each file, and the strSYSProxy settings are
                ' applied to it below.
                req = CType(System.Net.WebRequest.Create(strSYSUpdateGetFile), System.Net.HttpWebRequest)
                If strSYSProxyServer <> "" Then
                    If InStr(LCase(strSYSProxyServer), "https://") = 0 Then
                        strSYSProxyServer = Replace(strSYSProxyServer, "http://", "")
                        strSYSProxyServer = "http://" & strSYSProxyServer
                    End If
                    Dim strProxyAuthType As String = ""
                    ' Maps the numeric setting to the scheme name under which the credentials are
                    ' stored in the CredentialCache. For example, 0 gives Anonymous, 3 gives Ntlm
                    ' and 9 gives Kerberos; a value outside 0 to 9 leaves the scheme empty.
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
                    ' The second argument True makes the proxy bypass local addresses.
                    req.Proxy = New System.Net.WebProxy(strSYSProxyServer, True)
                    If Trim(strSYSProxyDomain) <> "" Then
                        Dim myCache As New System.Net.CredentialCache
                        myCache.Add(New Uri(strSYSProxyServer), strProxyAuthType,
                                    New System.Net.NetworkCredential(Trim(strSYSProxyDomain) & "\" & strSYSProxyUser, strSYSProxyPassword))
                        req.Proxy.Credentials = myCache
                    Else
                        Dim myCache As New System.Net.CredentialCache
                        myCache.Add(New Uri(strSYSProxyServer), strProxyAuthType,
                                    New System.Net.NetworkCredential(strSYSProxyUser, strSYSProxyPassword))
                        req.Proxy.Credentials = myCache
                    End If
                    ' Through a proxy the request uses HTTP/1.0 without keep-alive, so each
                    ' download opens and ends its own connection.
                    req.KeepAlive = False
                    req.ProtocolVersion = System.Net.HttpVersion.Version10
                Else
                    req.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                End If
                ' A fixed user agent is sent with every download request.
                req.UserAgent = "SellaRenClient"

                ' The body is a form-encoded POST that carries the encrypted parameter string
                ' built below, not name=value form fields.
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"

                ' Both cut-off dates are rendered with the pattern ddMMyyyy: two-digit day,
                ' two-digit month and four-digit year, eight characters in all.
                Dim strStichdatum As String = datLokalStichdatum.ToString("ddMMyyyy")
                Dim strLetzterStichtag As String = datLokalLetztesStichdatum.ToString("ddMMyyyy")
                If Not IsNothing(datLokalStichdatum) Then
                    strStichdatum = datLokalStichdatum.ToString("ddMMyyyy")
                Else
                    datLokalStichdatum = Now()
                    strStichdatum = datLokalStichdatum.ToString("ddMMyyyy")
                End If
                If Not IsNothing(datLokalLetztesStichdatum) Then
                    strLetzterStichtag = datLokalLetztesStichdatum.ToString("ddMMyyyy")
                Else
                    datLokalLetztesStichdatum = GetLetzterStichtag(Now())
                    strLetzterStichtag = datLokalLetztesStichdatum.ToString("ddMMyyyy")
                End If
                Dim strData As String
                ' The plaintext starts with ID| and lists key=value pairs separated by pipes, with
                ' no pipe after the last pair. It holds the table name, file key, both cut-off
                ' dates and the six identity values, in that order.
                strData = "ID|"
                strData &= "strDatatableName=" & strDatatableName & "|"
                strData &= "strIDFilename=" & strIDFilename & "|"
                strData &= "strStichdatum=" & strStichdatum & "|"
                strData &= "strLetztesStichdatum=" & strLetzterStichtag & "|"
                strData &= "strName=" & strLokalName & "|"
                strData &= "strOrt=" & strLokalOrt & "|"
                strData &= "strMachineID=" & strLokalMachineID & "|"
                strData &= "strLizenzkey=" & strLokalLizenzkey & "|"
                strData &= "strRegistrierkey=" & strLokalRegistrierkey & "|"
                strData &= "strFreischaltkey=" & strLokalFreischaltkey

                ' strEncrypt turns the whole parameter string into the value that is sent. It is
                ' encoded as UTF-8, and its byte count becomes ContentLength, which has to be set
                ' before GetRequestStream.
                strData = strEncrypt(strData)

                Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(strData)
                req.ContentLength = bytes.Length
                ' The request stream is written and closed before GetResponse, so the complete
                ' body has gone out when the response is requested.
                Dim newStream As System.IO.Stream = req.GetRequestStream
                newStream.Write(bytes, 0, bytes.Length)
                newStream.Close()
                ' GetResponse throws WebException for HTTP error statuses, and that lands in the
                ' Catch below like any transport failure.
                res = CType(req.GetResponse, System.Net.HttpWebResponse)
                ' Only three response headers are read: IDDocu, DocuName and Meldung. Any other
                ' header is ignored, and a missing one leaves its variable empty.
                For Each strHeader As String In res.Headers.AllKeys
                    Select Case strHeader
                        Case "IDDocu"
                            strID = Trim(res.Headers(strHeader) & Environment.NewLine)
                        Case "DocuName"
                            strNamewebFileDaten = Trim(res.Headers(strHeader) & Environment.NewLine)
                        Case "Meldung"
                            strResponeMeldung = Trim(res.Headers(strHeader) & Environment.NewLine)
                    End Select
                Next

            Catch ex As Exception
                ' A failure while sending or receiving the headers logs the file name, sets the
                ' failure message and jumps straight to the return.
                subMeldung("Fehlerhafte Übertragung der Datei " & webFileDaten.strName)
                ua.strMeldung = "Fehlerhafte Übertragung"
                GoTo EndeWriteFile
            End Try
            ' Each header value is decrypted only when it is longer than two characters. Empty or
            ' very short values are kept as received and compared as they stand.
            If Not strID = "" And strID.Length > 2 Then strID = strClientInfoDecrypt(strID)
            If Not strNamewebFileDaten = "" And strNamewebFileDaten.Length > 2 Then strNamewebFileDaten = strClientInfoDecrypt(strNamewebFileDaten)
            If Not strResponeMeldung = "" And strResponeMeldung.Length > 2 Then strResponeMeldung = strClientInfoDecrypt(strResponeMeldung)

            ' Unless IDDocu decrypts to FEHLER, the response body is the file itself. In the
            ' FEHLER case the decrypted Meldung text is logged and returned as the failure
            ' message, and nothing is written to disk.
            If strID <> "FEHLER" Then
                ' Writing to the .tmp name first leaves the existing target file untouched until
                ' the download has passed the size check.
                Dim strFilenameNewTemp As String = strFilenameNew & ".tmp"
                Dim responseLength As Long
                ' The announced ContentLength is the total used for the percentage and the kB
                ' display while reading.
                responseLength = res.ContentLength

                Dim responseStream As System.IO.Stream = res.GetResponseStream

                Dim fstrm As New System.IO.FileStream(strFilenameNewTemp, IO.FileMode.Create)
                ' The buffer holds 4096 bytes. Read may return fewer, and only the bytes actually
                ' received are written each round.
                Dim data(4095) As Byte
                Dim bytesRead As Long

                Dim intLenBytes As Long
                Dim intProzent As Long

                Try
                    Do
                        ' A Read result of zero marks the end of the body and ends the loop.
                        bytesRead = responseStream.Read(data, 0, 4096)
                        If bytesRead = 0 Then
                            Exit Do
                        End If
                        intLenBytes = intLenBytes + bytesRead
                        ' Share of bytes received so far, rounded by CLng. For example, 2048 of
                        ' 8192 bytes gives 25, and 3000 of 8192 gives 36.62, which rounds to 37.
                        intProzent = CLng(intLenBytes * 100 / responseLength)

                        ' Both sizes appear as whole kB with digit grouping, so 2048 of 8192 bytes
                        ' reads as 2 kB of 8 kB (25%).
                        frmAktLokalWebUpdate.strCopyPgbDetailFileText = "Download " & FormatNumber((intLenBytes / 1024), 0, TriState.True, TriState.True, TriState.True) & " kB von " & FormatNumber((responseLength / 1024), 0, TriState.True, TriState.True, TriState.True) & "kB (" & intProzent & "%)"
                        frmAktLokalWebUpdate.intCopyPgbDetailFileValue = intProzent
                        ' The form is signalled once per chunk, i.e. up to once every 4096 bytes.
                        bgwAktCopyThread.ReportProgress(0)
                        System.Windows.Forms.Application.DoEvents()

                        ' bytesRead never exceeds 4096, so the CInt conversion for
                        ' FileStream.Write cannot overflow.
                        fstrm.Write(data, 0, CInt(bytesRead))
                    Loop
                Finally
                    ' The Finally closes both streams even when a read or write throws, so the
                    ' temp file is not left open. The exception then goes on to the outer Catch.
                    responseStream.Close()
                    fstrm.Close()
                End Try

                ' The temp file must have exactly the byte count the metadata announced. Any other
                ' length, shorter or longer, counts as a failed transfer.
                Dim fiDateiDownload As New System.IO.FileInfo(strFilenameNewTemp)
                If fiDateiDownload.Length = webFileDaten.dblFileSize Then
                    ' The verified temp file is copied into the target in 1024-byte blocks.
                    ' FileMode.Create truncates an existing target, so no bytes of the old file
                    ' remain past the new end.
                    Const NUMBER_OF_BYTES As Integer = 1024
                    Dim fiDateiDownloadStream As System.IO.Stream = IO.File.Open(strFilenameNewTemp, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim fiDateiNewStream As System.IO.Stream = IO.File.Open(strFilenameNew, IO.FileMode.Create, IO.FileAccess.Write)
                    Dim byteBuffer(NUMBER_OF_BYTES - 1) As Byte
                    Dim intNum As Integer = byteBuffer.Length
                    Do
                        ' intNum starts at the buffer length and is then reused as the count
                        ' returned by Read. That count also becomes the size requested in the next
                        ' round, and the loop ends when Read returns zero.
                        intNum = fiDateiDownloadStream.Read(byteBuffer, 0, intNum)
                        If intNum = 0 Then
                            Exit Do
                        End If
                        fiDateiNewStream.Write(byteBuffer, 0, intNum)
                    Loop
                    fiDateiDownloadStream.Close()
                    fiDateiNewStream.Close()
                    fiDateiDownloadStream.Dispose()
                    fiDateiNewStream.Dispose()
                    ' The target's attributes are set to an empty value, and then the temporary
                    ' copy is removed.
                    IO.File.SetAttributes(strFilenameNew, 0)
                    If IO.File.Exists(strFilenameNewTemp) Then IO.File.Delete(strFilenameNewTemp)
                    subMeldung("Datei " & webFileDaten.strName & " korrekt übertragen")
                    ' On success the metadata's strIDIndex goes back to the caller, which passes
                    ' it to WriteIndex, and strMeldung is cleared.
                    ua.strIDIndex = webFileDaten.strIDIndex
                    ua.strMeldung = ""

                Else
                    ' On a size mismatch the temp file is deleted and the existing target stays as
                    ' it was.
                    If IO.File.Exists(strFilenameNewTemp) Then IO.File.Delete(strFilenameNewTemp)
                    subMeldung("Fehlerhafte Übertragung der Datei " & webFileDaten.strName)

                    ua.strMeldung = "Fehlerhafte Übertragung"
                End If
            Else
                ' The server's decrypted message is both logged and returned, so the caller's
                ' check sees a non-empty strMeldung.
                subMeldung(strResponeMeldung)
                ua.strMeldung = strResponeMeldung
            End If
            ' The response is closed on both the FEHLER path and the file path.
            res.Close()
            res = Nothing
            req = Nothing
        Catch ex As Exception
            ' Any other exception gets this generic handling, for example from the metadata call,
            ' creating the temp file or the copy. It reports the title passed in and shows the
            ' exception text.
            subMeldung("Fehler bei Übertragung der Datei " & strTitel)
            ua.strMeldung = "Fehlerhafte Übertragung"
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "MISALOR Reader")
        End Try
        ' The per-file bar is reset on every path that does not jump to EndeWriteFile.
        frmAktLokalWebUpdate.strCopyPgbDetailFileText = ""
        frmAktLokalWebUpdate.intCopyPgbDetailFileValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailFileMaximum = 100
        bgwAktCopyThread.ReportProgress(0)
        System.Windows.Forms.Application.DoEvents()
' Jump target for the early failure paths; ua is returned as it was set before the jump.
EndeWriteFile:
        Return ua
    End Function

    ''' <summary>
    ''' Replaces one article's index rows in both index databases and returns an empty string on
    ''' success or an error text otherwise. The index comes from the service as a DataSet with
    ''' staArtikelInhalt and staArtikelInhaltSeiten tables. Existing rows for strIDArtikel are
    ''' deleted, and then the received rows are inserted through command-builder adapters. The
    ''' caller passes the strIDIndex returned by WriteFile, so that value is the key used for the
    ''' deletes.
    ''' </summary>
    Private Function WriteIndex(strIDArtikel As String) As String
        Dim dbInsertINHAcmd As OleDb.OleDbCommand
        Dim dbAdapterINHAcmd As OleDb.OleDbDataAdapter
        Dim dbBuilderINHAcmd As OleDb.OleDbCommandBuilder

        Dim strMeldung As String = ""
        ' A non-empty strMeldung from the service means no index was delivered. It is logged and
        ' returned before any local row is touched.
        Dim aktWebFileIndex As UpdateWebFileIndexDetail = aktMISALORService.UpdateGetFileIndex(strIDArtikel)
        If Not aktWebFileIndex.strMeldung = "" Then
            subMeldung(aktWebFileIndex.strMeldung)
            strMeldung = aktWebFileIndex.strMeldung
            GoTo EndeWriteIndex
        End If
        Try
            Dim strSqlString As String

            Dim dtINH As New DataTable
            Dim dtINHSEITEN As New DataTable

            ' delete staArtikelInhalt
            strSqlString = "DELETE FROM staArtikelInhalt WHERE IDArtikel = ?"
            ' The delete runs at once on the index connection, before any insert, and stands even
            ' if a later step fails. A Nothing ID becomes an empty string, so the parameter always
            ' has a value. OleDb binds ? by position, so the parameter name is only a label.
            dbInsertINHAcmd = New OleDb.OleDbCommand(strSqlString, myConnIndex)
            dbInsertINHAcmd.Parameters.AddWithValue("@IDArtikel", If(strIDArtikel, ""))
            dbInsertINHAcmd.ExecuteNonQuery()
            dbInsertINHAcmd.Dispose()
            ' delete staArtikelInhaltSeiten
            strSqlString = "DELETE FROM staArtikelInhaltSeiten WHERE IDArtikel = ?"
            ' Same delete on the page connection, so both index tables lose the article's old rows
            ' before new ones arrive.
            dbInsertINHAcmd = New OleDb.OleDbCommand(strSqlString, myConnSeitenIndex)
            dbInsertINHAcmd.Parameters.AddWithValue("@IDArtikel", If(strIDArtikel, ""))
            dbInsertINHAcmd.ExecuteNonQuery()
            dbInsertINHAcmd.Dispose()

            ' select staArtikelInhalt
            strSqlString = "SELECT ID, IDArtikel, Inhalt"
            strSqlString += " FROM staArtikelInhalt"
            strSqlString += " WHERE ID=0"
            ' Filtering on ID=0 loads the column layout of staArtikelInhalt into dtINH, so NewRow
            ' builds rows with the right columns. Rows that Fill loads are marked Unchanged, so
            ' only the rows added below get inserted.
            dbInsertINHAcmd = New OleDb.OleDbCommand(strSqlString, myConnIndex)
            dtINH = New DataTable
            dbAdapterINHAcmd = New OleDb.OleDbDataAdapter(dbInsertINHAcmd)
            dbAdapterINHAcmd.Fill(dtINH)
            dbAdapterINHAcmd.Dispose()
            dbInsertINHAcmd.Dispose()

            ' select staArtikelInhaltSeiten
            strSqlString = "SELECT ID, IDArtikel, Seite, Inhalt"
            strSqlString += " FROM staArtikelInhaltSeiten"
            strSqlString += " WHERE ID=0"
            ' Same layout query for staArtikelInhaltSeiten, giving dtINHSEITEN its four columns.
            dbInsertINHAcmd = New OleDb.OleDbCommand(strSqlString, myConnSeitenIndex)
            dtINHSEITEN = New DataTable
            dbAdapterINHAcmd = New OleDb.OleDbDataAdapter(dbInsertINHAcmd)
            dbAdapterINHAcmd.Fill(dtINHSEITEN)
            dbAdapterINHAcmd.Dispose()
            dbInsertINHAcmd.Dispose()

            ' Every received row is copied field by field into an Added row without setting ID.
            ' IDArtikel is taken from the received row, not from strIDArtikel.
            Dim dsAktIndex As DataSet = aktWebFileIndex.dsIndex
            Dim aktDataRow As DataRow
            Dim aktNewRow As DataRow
            For Each aktDataRow In dsAktIndex.Tables("staArtikelInhalt").Rows
                ' An empty staArtikelInhalt table in the received set adds nothing, and the
                ' article then ends up with no content rows.
                aktNewRow = dtINH.NewRow
                aktNewRow.BeginEdit()
                aktNewRow.Item("IDArtikel") = aktDataRow("IDArtikel")
                aktNewRow.Item("Inhalt") = aktDataRow("Inhalt")
                aktNewRow.EndEdit()
                dtINH.Rows.Add(aktNewRow)
            Next
            For Each aktDataRow In dsAktIndex.Tables("staArtikelInhaltSeiten").Rows
                aktNewRow = dtINHSEITEN.NewRow
                aktNewRow.BeginEdit()
                aktNewRow.Item("IDArtikel") = aktDataRow("IDArtikel")
                aktNewRow.Item("Seite") = aktDataRow("Seite")
                aktNewRow.Item("Inhalt") = aktDataRow("Inhalt")
                aktNewRow.EndEdit()
                dtINHSEITEN.Rows.Add(aktNewRow)
            Next
            ' insertnew staArtikelInhalt

            strSqlString = "SELECT ID, IDArtikel, Inhalt"
            strSqlString += " FROM staArtikelInhalt"

            ' The builder derives the INSERT from this full-table SELECT on the same connection.
            ' The SELECT includes the key column, which GetUpdateCommand needs to build its WHERE
            ' clause.
            dbAdapterINHAcmd = New OleDb.OleDbDataAdapter(strSqlString, myConnIndex)
            dbBuilderINHAcmd = New OleDb.OleDbCommandBuilder(dbAdapterINHAcmd)
            dbAdapterINHAcmd.InsertCommand = dbBuilderINHAcmd.GetInsertCommand
            dbAdapterINHAcmd.UpdateCommand = dbBuilderINHAcmd.GetUpdateCommand
            ' Update sends every Added row of dtINH as an INSERT. AcceptChanges then marks them
            ' committed before the table is disposed.
            dbAdapterINHAcmd.Update(dtINH)
            dtINH.AcceptChanges()
            dtINH.Dispose()
            dbBuilderINHAcmd.Dispose()
            dbAdapterINHAcmd.Dispose()
            ' insertnew staArtikelInhaltSeiten
            strSqlString = "SELECT ID, IDArtikel, Seite, Inhalt"
            strSqlString += " FROM staArtikelInhaltSeiten"
            dbAdapterINHAcmd = New OleDb.OleDbDataAdapter(strSqlString, myConnSeitenIndex)
            dbBuilderINHAcmd = New OleDb.OleDbCommandBuilder(dbAdapterINHAcmd)
            dbAdapterINHAcmd.InsertCommand = dbBuilderINHAcmd.GetInsertCommand
            dbAdapterINHAcmd.UpdateCommand = dbBuilderINHAcmd.GetUpdateCommand
            dbAdapterINHAcmd.Update(dtINHSEITEN)
            dtINHSEITEN.AcceptChanges()
            dtINHSEITEN.Dispose()
            dbBuilderINHAcmd.Dispose()
            dbAdapterINHAcmd.Dispose()
            ' Reached only when both inserts succeeded, so the empty result means the whole index
            ' was replaced.
            strMeldung = ""
            GoTo EndeWriteIndex
        Catch ex As Exception
            ' Any database error comes back as its message text, and the caller then treats the
            ' article as not taken over.
            strMeldung = ex.Message
            GoTo EndeWriteIndex
        Finally
            ' The Finally releases whatever the last step created. Dispose on an adapter, command
            ' or builder that was already disposed has no further effect, and the Nothing checks
            ' cover an early failure.
            If dbAdapterINHAcmd IsNot Nothing Then dbAdapterINHAcmd.Dispose()
            If dbInsertINHAcmd IsNot Nothing Then dbInsertINHAcmd.Dispose()
            If dbBuilderINHAcmd IsNot Nothing Then dbBuilderINHAcmd.Dispose()
        End Try
EndeWriteIndex:
        ' Single exit for the service-message, success and error paths.
        Return strMeldung
    End Function

    ''' <summary>
    ''' Brings vgProduktgruppe in line with the change set. Rows flagged upNeu are inserted, and
    ''' every other row overwrites the local row with the same IDProduktgruppe. A row with no local
    ''' counterpart is skipped without a message, and no row is ever deleted in this step. Each
    ''' written row gets its own adapter and command builder, so every change is committed one at a
    ''' time.
    ''' </summary>
    Private Function WriteProduktgruppe() As String

        Dim dbTempTable As New DataTable
        Dim dtAktDataRow As DataRow
        Dim dtNewDataRow As DataRow
        Dim intAktTemp As Long = 0

        ' ************************
        ' Produktgruppe überprüfen 
        ' ************************
        Dim dacmd As OleDb.OleDbCommand
        Dim daAdapter As OleDb.OleDbDataAdapter
        Dim daBuilder As OleDb.OleDbCommandBuilder

        Dim strSqlString As String

        ' rows only sizes the progress bar by counting rows with upAenderung True. For example, 3
        ' flagged rows out of 5 give a maximum of 3, yet the loop below visits all 5 and advances
        ' the bar for each row it actually writes.
        Dim rows() As DataRow = dsUpdate.Tables("vgProduktgruppe").Select("upAenderung = True")
        Dim rowsPC As DataColumn
        ' The detail bar restarts at zero for this step; the same reset opens each later pass.
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Produktgruppen werden überprüft")
        ' The loop covers every change-set row, whatever its upAenderung value.
        For Each dtAktDataRow In dsUpdate.Tables("vgProduktgruppe").Rows
            ' upNeu chooses between inserting and updating. A DBNull in that column makes the
            ' comparison with True throw, which ends the whole run.
            If dtAktDataRow("upNeu") = True Then
                ' select
                Try

                    ' The IS NULL filter on the key matches no stored row, so Fill returns an
                    ' empty table with vgProduktgruppe's eight columns.
                    strSqlString = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                    strSqlString += " FROM vgProduktgruppe"
                    strSqlString += " WHERE IDProduktgruppe IS NULL"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    ' The table from the previous row is disposed and replaced, so each change-set
                    ' row works on a fresh single-row or empty table.
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try
                dtNewDataRow = dbTempTable.NewRow
                dtNewDataRow.BeginEdit()
                ' Every local column is copied by name from the change-set row, so that row must
                ' contain all eight columns or the indexer throws.
                For Each rowsPC In dbTempTable.Columns
                    dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                Next
                dtNewDataRow.EndEdit()
                dbTempTable.Rows.Add(dtNewDataRow)


                ' insertnew

                strSqlString = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                strSqlString += " FROM vgProduktgruppe"


                ' The builder generates INSERT and UPDATE commands from this unfiltered SELECT.
                ' Update then sends the single Added row as an INSERT.
                daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                daAdapter.InsertCommand = daBuilder.GetInsertCommand
                daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                daAdapter.Update(dbTempTable)
                dbTempTable.AcceptChanges()
                daBuilder.Dispose()
                daAdapter.Dispose()
                ' Progress counts written rows: one step per group added or changed.
                intAktTemp += 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                ' The message uses the group's Bezeichnung from the change set, not from the local
                ' row.
                subMeldung("Produktgruppe " & dtAktDataRow.Item("Bezeichnung") & " hinzugefügt")
            Else                            ' Kein Neues
                Try

                    ' For an existing group the local row is fetched by its key so it can be
                    ' overwritten in place.
                    strSqlString = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                    strSqlString += " FROM vgProduktgruppe"
                    strSqlString += " WHERE vgProduktgruppe.IDProduktgruppe = ?"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    ' The key value comes from the change-set row and is bound to the positional ?
                    ' parameter.
                    dacmd.Parameters.AddWithValue("@IDProduktgruppe", dtAktDataRow("IDProduktgruppe"))
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try
                ' With no local row for that ID, nothing is written and neither progress nor a
                ' message is produced.
                If dbTempTable.Rows.Count > 0 Then
                    ' Overwriting each column of the fetched row marks it Modified, so Update
                    ' sends the builder-generated UPDATE for that row instead of an INSERT.
                    dtNewDataRow = dbTempTable.Rows(0)
                    dtNewDataRow.BeginEdit()
                    For Each rowsPC In dbTempTable.Columns
                        dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                    Next
                    dtNewDataRow.EndEdit()

                    ' insertnew

                    strSqlString = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                    strSqlString += " FROM vgProduktgruppe"

                    daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                    daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                    daAdapter.InsertCommand = daBuilder.GetInsertCommand
                    daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                    daAdapter.Update(dbTempTable)
                    dbTempTable.AcceptChanges()
                    daBuilder.Dispose()
                    daAdapter.Dispose()
                    intAktTemp += 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    ' Only the groups actually changed are reported; skipped rows leave no trace
                    ' in the log.
                    subMeldung("Produktgruppe " & dtAktDataRow.Item("Bezeichnung") & " geändert")
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Applies the staCDProduktion rows of the change set with the same insert-or-overwrite pattern
    ''' as WriteProduktgruppe. Existing productions are found by IDCDProduktion and never deleted in
    ''' this step. New and changed productions each advance the bar and log a message with their
    ''' Bezeichnung.
    ''' </summary>
    Private Function WriteInhalt() As String

        Dim bolAlleCDProduktionWrite As Boolean

        Dim dbTempTable As New DataTable
        Dim dtAktDataRow As DataRow
        Dim dtNewDataRow As DataRow

        Dim strSqlString As String
        Dim dbInsertINHCMD As OleDb.OleDbCommand
        Dim dbAdapterINHCMD As OleDb.OleDbDataAdapter
        Dim dbBuilder As OleDb.OleDbCommandBuilder

        bolAlleCDProduktionWrite = True

        Dim intAktTemp As Long = 0



        ' ******************************
        ' CDProduktion überprüfen und Index
        ' ******************************
        Dim rows() As DataRow = dsUpdate.Tables("staCDProduktion").Select("upAenderung = True")
        Dim rowsPC As DataColumn
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        ' The bar maximum is the number of flagged productions; the loop still visits every row of
        ' staCDProduktion.
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Produktionen werden überprüft")
        For Each dtAktDataRow In dsUpdate.Tables("staCDProduktion").Rows
            bolAlleCDProduktionWrite = True
            If bolAlleCDProduktionWrite Then
                ' A new production goes in through an empty IS NULL query and an Added row. All
                ' ten columns, including Erstelldatum, LetztesStichdatum and Stichdatum, are
                ' copied by name from the change-set row.
                If dtAktDataRow("upNeu") = True Then
                    ' select
                    Try
                        ' The IS NULL filter on IDCDProduktion makes this query return the column
                        ' layout only.
                        strSqlString = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                        strSqlString += " FROM staCDProduktion"
                        strSqlString += " WHERE IDCDProduktion IS NULL"
                        dbInsertINHCMD = New OleDb.OleDbCommand(strSqlString, myConnData)
                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        dbAdapterINHCMD = New OleDb.OleDbDataAdapter(dbInsertINHCMD)
                        dbAdapterINHCMD.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        dbAdapterINHCMD.Dispose()
                        dbInsertINHCMD.Dispose()
                    End Try

                    ' update
                    dtNewDataRow = dbTempTable.NewRow
                    dtNewDataRow.BeginEdit()
                    For Each rowsPC In dbTempTable.Columns
                        dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                    Next
                    dtNewDataRow.EndEdit()
                    dbTempTable.Rows.Add(dtNewDataRow)

                    ' insertnew
                    strSqlString = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                    strSqlString += " FROM staCDProduktion"

                    ' This SELECT lists the same ten columns as the fetch above, so the generated
                    ' INSERT matches the row's columns.
                    dbAdapterINHCMD = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                    dbBuilder = New OleDb.OleDbCommandBuilder(dbAdapterINHCMD)
                    dbAdapterINHCMD.InsertCommand = dbBuilder.GetInsertCommand
                    dbAdapterINHCMD.UpdateCommand = dbBuilder.GetUpdateCommand
                    dbAdapterINHCMD.Update(dbTempTable)
                    dbTempTable.AcceptChanges()
                    dbBuilder.Dispose()
                    dbAdapterINHCMD.Dispose()
                    intAktTemp += 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    subMeldung("Produktion " & dtAktDataRow.Item("Bezeichnung") & " hinzugefügt")
                Else                            ' Kein Neues
                    Try
                        strSqlString = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                        strSqlString += " FROM staCDProduktion"
                        strSqlString += " WHERE IDCDProduktion = ?"
                        dbInsertINHCMD = New OleDb.OleDbCommand(strSqlString, myConnData)
                        ' Lookup by IDCDProduktion; a missing local row skips this entry without a
                        ' message.
                        dbInsertINHCMD.Parameters.AddWithValue("@IDCDProduktion", dtAktDataRow("IDCDProduktion"))

                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        dbAdapterINHCMD = New OleDb.OleDbDataAdapter(dbInsertINHCMD)
                        dbAdapterINHCMD.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        dbAdapterINHCMD.Dispose()
                        dbInsertINHCMD.Dispose()
                    End Try
                    ' Only a production already present locally is overwritten, and only then do
                    ' progress and the log change.
                    If dbTempTable.Rows.Count > 0 Then
                        ' update
                        dtNewDataRow = dbTempTable.Rows(0)
                        ' The overwrite copies all ten columns, so a DBNull in the change set also
                        ' replaces a stored value.
                        dtNewDataRow.BeginEdit()
                        For Each rowsPC In dbTempTable.Columns
                            dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                        Next
                        dtNewDataRow.EndEdit()

                        ' insertnew
                        strSqlString = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                        strSqlString += " FROM staCDProduktion"
                        dbAdapterINHCMD = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        dbBuilder = New OleDb.OleDbCommandBuilder(dbAdapterINHCMD)
                        dbAdapterINHCMD.InsertCommand = dbBuilder.GetInsertCommand
                        dbAdapterINHCMD.UpdateCommand = dbBuilder.GetUpdateCommand
                        dbAdapterINHCMD.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        dbBuilder.Dispose()
                        dbAdapterINHCMD.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                        subMeldung("Produktion " & dtAktDataRow.Item("Bezeichnung") & " geändert")
                    End If
                End If
            End If
        Next


    End Function

    ''' <summary>
    ''' Applies staLizenzenNews rows. upNeu inserts, upDelete removes the local row with the same
    ''' IDLizenzenNews, and any other row overwrites the local one. Only rows already present
    ''' locally can be deleted or updated; unknown IDs are skipped. Each outcome logs its own
    ''' message using the change-set Bezeichnung.
    ''' </summary>
    Private Function WriteNews() As String

        Dim bolAlleNewsWrite As Boolean

        Dim dbTempTable As New DataTable
        Dim dtAktDataRow As DataRow
        Dim dtNewDataRow As DataRow

        Dim dacmd As OleDb.OleDbCommand
        Dim daAdapter As OleDb.OleDbDataAdapter
        Dim daBuilder As OleDb.OleDbCommandBuilder

        bolAlleNewsWrite = True

        Dim intAktTemp As Long = 0

        ' ************
        ' News Update
        ' ************
        Dim strSqlString As String
        ' The bar maximum counts the flagged news rows only, while every row of staLizenzenNews is
        ' processed.
        Dim rows() As DataRow = dsUpdate.Tables("staLizenzenNews").Select("upAenderung = True")
        Dim rowsPC As DataColumn
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("News werden überprüft")
        ' Every change-set row is handled, flagged or not.
        For Each dtAktDataRow In dsUpdate.Tables("staLizenzenNews").Rows
            bolAlleNewsWrite = True
            If bolAlleNewsWrite = True Then
                If dtAktDataRow("upNeu") = True Then
                    ' select
                    Try

                        ' Empty layout query for a new news row with all eight columns, including
                        ' Bild and the Von and Bis fields.
                        strSqlString = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSqlString += " FROM staLizenzenNews"
                        strSqlString += " WHERE IDLizenzenNews IS NULL"

                        dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                        daAdapter.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        daAdapter.Dispose()
                        dacmd.Dispose()
                    End Try

                    ' update
                    dtNewDataRow = dbTempTable.NewRow
                    dtNewDataRow.BeginEdit()
                    For Each rowsPC In dbTempTable.Columns
                        dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                    Next
                    dtNewDataRow.EndEdit()
                    ' The Added row is sent as an INSERT by the Update a few lines further down.
                    dbTempTable.Rows.Add(dtNewDataRow)

                    ' insertnew
                    strSqlString = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                    strSqlString += " FROM staLizenzenNews"

                    daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                    daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                    daAdapter.InsertCommand = daBuilder.GetInsertCommand
                    daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                    daAdapter.Update(dbTempTable)
                    dbTempTable.AcceptChanges()
                    daBuilder.Dispose()
                    daAdapter.Dispose()
                    intAktTemp += 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    subMeldung("News " & dtAktDataRow.Item("Bezeichnung") & " hinzugefügt")
                Else
                    ' select
                    Try

                        ' Existing news rows are fetched by IDLizenzenNews so they can be deleted
                        ' or overwritten.
                        strSqlString = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSqlString += " FROM staLizenzenNews"
                        strSqlString += " WHERE IDLizenzenNews = ?"

                        dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                        ' The change-set ID fills the single positional parameter.
                        dacmd.Parameters.AddWithValue("@IDLizenzenNews", dtAktDataRow("IDLizenzenNews"))
                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                        daAdapter.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        daAdapter.Dispose()
                        dacmd.Dispose()
                    End Try
                    ' The delete and update branches run only when the ID exists locally.
                    If dbTempTable.Rows.Count > 0 Then
                        ' A DBNull in upDelete makes this comparison throw, just like upNeu above.
                        If dtAktDataRow("upDelete") = True Then
                            ' delete
                            dtNewDataRow = dbTempTable.Rows(0)
                            ' Delete only marks the row. The adapter's Update then issues the
                            ' DELETE, which the command builder produces on demand even though
                            ' only the insert and update commands are assigned.
                            dtNewDataRow.Delete()

                            ' insertnew
                            strSqlString = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSqlString += " FROM staLizenzenNews"

                            daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                            daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                            daAdapter.InsertCommand = daBuilder.GetInsertCommand
                            daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                            daAdapter.Update(dbTempTable)
                            ' AcceptChanges after Update removes the deleted row from the
                            ' in-memory table.
                            dbTempTable.AcceptChanges()
                            daBuilder.Dispose()
                            daAdapter.Dispose()
                            intAktTemp += 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                            subMeldung("News " & dtAktDataRow.Item("Bezeichnung") & " gelöscht")
                        Else
                            ' Without upDelete the local row is overwritten with all eight
                            ' change-set columns.
                            dtNewDataRow = dbTempTable.Rows(0)
                            dtNewDataRow.BeginEdit()
                            For Each rowsPC In dbTempTable.Columns
                                dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                            Next
                            dtNewDataRow.EndEdit()

                            ' insertnew
                            strSqlString = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSqlString += " FROM staLizenzenNews"

                            daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                            daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                            daAdapter.InsertCommand = daBuilder.GetInsertCommand
                            daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                            daAdapter.Update(dbTempTable)
                            dbTempTable.AcceptChanges()
                            daBuilder.Dispose()
                            daAdapter.Dispose()
                            intAktTemp += 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                            ' Changed news are reported with the change-set Bezeichnung.
                            subMeldung("News " & dtAktDataRow.Item("Bezeichnung") & " geändert")
                        End If
                    End If
                End If
            End If
        Next


    End Function

    ''' <summary>
    ''' Same insert, delete and overwrite pattern for vgArtikelLink, keyed on IDLink. Before and
    ''' after the loop a message reports the row count of the change table. Unlike the other steps
    ''' it writes no per-link log line; only the bar advances.
    ''' </summary>
    Private Function WriteLink() As String

        Dim bolAlleLinkWrite As Boolean

        Dim dbTempTable As New DataTable
        Dim dtAktDataRow As DataRow
        Dim dtNewDataRow As DataRow

        Dim dacmd As OleDb.OleDbCommand
        Dim daAdapter As OleDb.OleDbDataAdapter
        Dim daBuilder As OleDb.OleDbCommandBuilder

        bolAlleLinkWrite = True

        Dim intAktTemp As Long = 0

        ' ************
        ' Link Update
        ' ************
        Dim strSqlString As String
        ' The bar maximum counts flagged links, while the messages below use the full row count.
        Dim rows() As DataRow = dsUpdate.Tables("vgArtikelLink").Select("upAenderung = True")
        Dim rowsPC As DataColumn
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Links werden überprüft")
        ' The count covers every row of the change table, not only flagged ones. For example, 1
        ' row gives the singular wording, 3 rows the plural, and 0 rows logs nothing.
        Dim longAnzahlLinks As Long = dsUpdate.Tables("vgArtikelLink").Rows.Count
        If longAnzahlLinks > 0 Then
            If longAnzahlLinks > 1 Then
                subMeldung(CStr(longAnzahlLinks) & " Links werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlLinks) & " Link wird hinzugefügt, geändert oder gelöscht")
            End If
        End If
        ' Each link row is handled whether or not it is flagged.
        For Each dtAktDataRow In dsUpdate.Tables("vgArtikelLink").Rows
            bolAlleLinkWrite = True
            If bolAlleLinkWrite = True Then
                If dtAktDataRow("upNeu") = True Then
                    ' select
                    Try

                        ' Empty layout query for a new link row with six columns, including the
                        ' three date columns.
                        strSqlString = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSqlString += " FROM vgArtikelLink"
                        strSqlString += " WHERE IDLink IS NULL"

                        dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                        daAdapter.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        daAdapter.Dispose()
                        dacmd.Dispose()
                    End Try

                    ' update
                    dtNewDataRow = dbTempTable.NewRow
                    dtNewDataRow.BeginEdit()
                    For Each rowsPC In dbTempTable.Columns
                        dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                    Next
                    dtNewDataRow.EndEdit()
                    dbTempTable.Rows.Add(dtNewDataRow)

                    ' insertnew
                    strSqlString = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                    strSqlString += " FROM vgArtikelLink"

                    daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                    daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                    daAdapter.InsertCommand = daBuilder.GetInsertCommand
                    daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                    daAdapter.Update(dbTempTable)
                    dbTempTable.AcceptChanges()
                    daBuilder.Dispose()
                    daAdapter.Dispose()
                    intAktTemp += 1
                    ' A new link only advances the bar; no message names it.
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                Else
                    ' select
                    Try

                        strSqlString = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSqlString += " FROM vgArtikelLink"
                        strSqlString += " WHERE IDLink = ?"

                        dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                        ' The existing link is looked up by IDLink from the change set.
                        dacmd.Parameters.AddWithValue("@IDLink", dtAktDataRow("IDLink"))
                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                        daAdapter.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        daAdapter.Dispose()
                        dacmd.Dispose()
                    End Try
                    If dbTempTable.Rows.Count > 0 Then
                        ' upDelete is read only for links present locally; a delete for an unknown
                        ' IDLink does nothing.
                        If dtAktDataRow("upDelete") = True Then
                            ' delete
                            dtNewDataRow = dbTempTable.Rows(0)
                            ' Marking the row deleted lets the following Update issue the
                            ' builder's DELETE for this link.
                            dtNewDataRow.Delete()

                            ' insertnew
                            strSqlString = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSqlString += " FROM vgArtikelLink"
                            daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                            daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                            daAdapter.InsertCommand = daBuilder.GetInsertCommand
                            daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                            daAdapter.Update(dbTempTable)
                            dbTempTable.AcceptChanges()
                            daBuilder.Dispose()
                            daAdapter.Dispose()
                            intAktTemp += 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                        Else
                            ' Otherwise all six columns overwrite the stored link.
                            dtNewDataRow = dbTempTable.Rows(0)
                            dtNewDataRow.BeginEdit()
                            For Each rowsPC In dbTempTable.Columns
                                dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                            Next
                            dtNewDataRow.EndEdit()

                            ' insertnew
                            strSqlString = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSqlString += " FROM vgArtikelLink"

                            daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                            daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                            daAdapter.InsertCommand = daBuilder.GetInsertCommand
                            daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                            daAdapter.Update(dbTempTable)
                            dbTempTable.AcceptChanges()
                            daBuilder.Dispose()
                            daAdapter.Dispose()
                            intAktTemp += 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                        End If
                    End If
                End If
            End If
        Next
        ' The closing message repeats the same row count, whether or not each row was actually
        ' written.
        If longAnzahlLinks > 0 Then
            If longAnzahlLinks > 1 Then
                subMeldung(CStr(longAnzahlLinks) & " Links wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlLinks) & " Link wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

    End Function

    ''' <summary>
    ''' Runs five passes in order: article groups, article-group assignments, search terms,
    ''' search-term assignments and finally articles. The first four use the shared insert, delete
    ''' and overwrite pattern on their own key columns. The article pass downloads documents and
    ''' rebuilds their index before writing a row, and skips the row when any of that fails. Each
    ''' pass resets the progress bar and reuses rows and longAnzahlGruppen for its own table.
    ''' </summary>
    Private Function WriteStruktur() As String

        Dim bolDataOK As Boolean

        Dim dbTempTable As New DataTable
        Dim dtAktDataRow As DataRow
        Dim dtNewDataRow As DataRow

        Dim dacmd As OleDb.OleDbCommand
        Dim daAdapter As OleDb.OleDbDataAdapter
        Dim daBuilder As OleDb.OleDbCommandBuilder

        bolDataOK = True

        Dim intAktTemp As Long = 0

        ' ************************************
        ' Strukturdaten Update vgArtikelGruppe
        ' ************************************
        Dim strSqlString As String
        ' First pass: vgArtikelGruppe. The bar maximum counts its flagged rows.
        Dim rows() As DataRow = dsUpdate.Tables("vgArtikelGruppe").Select("upAenderung = True")
        Dim rowsPC As DataColumn
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Artikelgruppen werden überprüft")
        ' longAnzahlGruppen holds the row count of the current pass and is reset before each later
        ' pass.
        Dim longAnzahlGruppen As Long = 0
        longAnzahlGruppen = dsUpdate.Tables("vgArtikelGruppe").Rows.Count
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Artikelgruppen werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Artikelgruppe wird hinzugefügt, geändert oder gelöscht")
            End If
        End If
        For Each dtAktDataRow In dsUpdate.Tables("vgArtikelGruppe").Rows
            ' New groups are inserted with all nine columns, including IDArtikelgruppeParent,
            ' copied from the change-set row.
            If dtAktDataRow("upNeu") = True Then
                ' select
                Try

                    ' The IS NULL filter returns no rows, only the layout of vgArtikelGruppe.
                    strSqlString = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                    strSqlString += " FROM vgArtikelGruppe"
                    strSqlString += " WHERE IDArtikelgruppe IS NULL"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try

                ' update
                dtNewDataRow = dbTempTable.NewRow
                dtNewDataRow.BeginEdit()
                For Each rowsPC In dbTempTable.Columns
                    dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                Next
                dtNewDataRow.EndEdit()
                dbTempTable.Rows.Add(dtNewDataRow)

                ' insertnew

                strSqlString = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                strSqlString += " FROM vgArtikelGruppe"

                daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                daAdapter.InsertCommand = daBuilder.GetInsertCommand
                daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                daAdapter.Update(dbTempTable)
                dbTempTable.AcceptChanges()
                daBuilder.Dispose()
                daAdapter.Dispose()
                intAktTemp += 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
            Else                            ' Kein Neues
                Try

                    strSqlString = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                    strSqlString += " FROM vgArtikelGruppe"
                    strSqlString += " WHERE IDArtikelgruppe = ?"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    ' Existing groups are fetched by IDArtikelgruppe from the change set.
                    dacmd.Parameters.AddWithValue("@IDArtikelgruppe", dtAktDataRow("IDArtikelgruppe"))
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try
                ' A group missing locally is skipped in both the delete and the update case.
                If dbTempTable.Rows.Count > 0 Then

                    ' upDelete removes the local group row; otherwise the row is overwritten.
                    If dtAktDataRow("upDelete") = True Then
                        ' delete
                        dtNewDataRow = dbTempTable.Rows(0)
                        ' The builder's DELETE is sent by the Update below once the row is marked.
                        dtNewDataRow.Delete()

                        ' insertnew

                        strSqlString = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                        strSqlString += " FROM vgArtikelGruppe"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        ' Deletions advance the bar like inserts and updates; this pass logs only
                        ' its total counts.
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    Else
                        ' update
                        dtNewDataRow = dbTempTable.Rows(0)
                        ' Overwriting all nine columns turns the fetched row Modified for the
                        ' builder's UPDATE.
                        dtNewDataRow.BeginEdit()
                        For Each rowsPC In dbTempTable.Columns
                            dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                        Next
                        dtNewDataRow.EndEdit()

                        ' insertnew

                        strSqlString = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                        strSqlString += " FROM vgArtikelGruppe"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp

                    End If
                End If
            End If
        Next
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Artikelgruppen wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Artikelgruppe wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If
        ' ***************************************
        ' Zuordnung Artikel&Gruppe Update staArtikelArtikelGruppen
        ' ***************************************
        rows = dsUpdate.Tables("staArtikelArtikelgruppen").Select("upAenderung = True")

        ' Second pass: staArtikelArtikelgruppen, keyed on IDArtikelArtikelgruppen. It runs after
        ' the groups, so groups added above already exist when assignments naming their
        ' IDArtikelgruppe are written.
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Zuordnungen Artikel <-> ArtikelGruppe werden überprüft")
        longAnzahlGruppen = 0
        ' The count is taken from the assignment table and reused for its before and after
        ' messages.
        longAnzahlGruppen = dsUpdate.Tables("staArtikelArtikelgruppen").Rows.Count
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnungen Artikel <-> ArtikelGruppe werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnung Artikel <-> ArtikelGruppe wird hinzugefügt, geändert oder gelöscht")
            End If
        End If
        For Each dtAktDataRow In dsUpdate.Tables("staArtikelArtikelgruppen").Rows
            ' New assignments are inserted with their three columns: ID, IDArtikel and
            ' IDArtikelgruppe.
            If dtAktDataRow("upNeu") = True Then
                ' select
                Try

                    ' Empty layout query on the assignment table.
                    strSqlString = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                    strSqlString += " FROM staArtikelArtikelgruppen"
                    strSqlString += " WHERE IDArtikelArtikelgruppen IS NULL"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try

                ' update
                dtNewDataRow = dbTempTable.NewRow
                dtNewDataRow.BeginEdit()
                For Each rowsPC In dbTempTable.Columns
                    dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                Next
                dtNewDataRow.EndEdit()
                dbTempTable.Rows.Add(dtNewDataRow)

                ' insertnew

                strSqlString = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                strSqlString += " FROM staArtikelArtikelgruppen"

                daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                daAdapter.InsertCommand = daBuilder.GetInsertCommand
                daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                daAdapter.Update(dbTempTable)
                dbTempTable.AcceptChanges()
                daBuilder.Dispose()
                daAdapter.Dispose()
                intAktTemp += 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
            Else                            ' Kein Neues                    
                Try

                    strSqlString = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                    strSqlString += " FROM staArtikelArtikelgruppen"
                    strSqlString += " WHERE IDArtikelArtikelgruppen = ?"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    ' Existing assignments are looked up by IDArtikelArtikelgruppen.
                    dacmd.Parameters.AddWithValue("@IDArtikelArtikelgruppen", dtAktDataRow("IDArtikelArtikelgruppen"))
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try
                If dbTempTable.Rows.Count > 0 Then
                    ' A flagged assignment is removed; otherwise its article and group IDs are
                    ' overwritten.
                    If dtAktDataRow("upDelete") = True Then
                        ' delete
                        dtNewDataRow = dbTempTable.Rows(0)
                        ' Only marked here; the DELETE goes out with the Update below.
                        dtNewDataRow.Delete()


                        ' insertnew

                        strSqlString = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                        strSqlString += " FROM staArtikelArtikelgruppen"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    Else
                        ' update
                        dtNewDataRow = dbTempTable.Rows(0)
                        ' The overwrite can move an assignment to another article or group,
                        ' because both ID columns are copied.
                        dtNewDataRow.BeginEdit()
                        For Each rowsPC In dbTempTable.Columns
                            dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                        Next
                        dtNewDataRow.EndEdit()


                        ' insertnew

                        strSqlString = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                        strSqlString += " FROM staArtikelArtikelgruppen"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    End If
                End If
            End If
        Next
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnungen Artikel <-> ArtikelGruppe wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnung Artikel <-> ArtikelGruppe wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' ***************************************
        ' Strukturdaten Update vgArtikelSuchbegriff
        ' ***************************************
        rows = dsUpdate.Tables("vgArtikelSuchbegriff").Select("upAenderung = True")

        ' Third pass: search terms in vgArtikelSuchbegriff, keyed on IDArtikelSuchbegriff and
        ' carrying a parent ID like the groups.
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Artikel Suchbegriffe werden überprüft")
        longAnzahlGruppen = 0
        longAnzahlGruppen = dsUpdate.Tables("vgArtikelSuchbegriff").Rows.Count
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Artikel Suchbegriffe werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Artikel Suchbegriff wird hinzugefügt, geändert oder gelöscht")
            End If
        End If
        For Each dtAktDataRow In dsUpdate.Tables("vgArtikelSuchbegriff").Rows
            If dtAktDataRow("upNeu") = True Then
                ' select
                Try

                    ' Empty layout query with the seven search-term columns.
                    strSqlString = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                    strSqlString += " FROM vgArtikelSuchbegriff"
                    strSqlString += " WHERE IDArtikelSuchbegriff IS NULL"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try

                ' update
                dtNewDataRow = dbTempTable.NewRow
                dtNewDataRow.BeginEdit()
                For Each rowsPC In dbTempTable.Columns
                    dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                Next
                dtNewDataRow.EndEdit()
                dbTempTable.Rows.Add(dtNewDataRow)

                ' insertnew

                strSqlString = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                ' The extra space before FROM has no effect on the SQL.
                strSqlString += "  FROM vgArtikelSuchbegriff"

                daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                daAdapter.InsertCommand = daBuilder.GetInsertCommand
                daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                daAdapter.Update(dbTempTable)
                dbTempTable.AcceptChanges()
                daBuilder.Dispose()
                daAdapter.Dispose()
                intAktTemp += 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
            Else                            ' Kein Neues
                Try

                    strSqlString = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                    strSqlString += "  FROM vgArtikelSuchbegriff"
                    strSqlString += " WHERE IDArtikelSuchbegriff = ?"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    ' Existing search terms are fetched by IDArtikelSuchbegriff from the change
                    ' set.
                    dacmd.Parameters.AddWithValue("@IDArtikelSuchbegriff", dtAktDataRow("IDArtikelSuchbegriff"))
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try
                If dbTempTable.Rows.Count > 0 Then

                    ' upDelete removes the local search term; otherwise all seven columns are
                    ' overwritten.
                    If dtAktDataRow("upDelete") = True Then
                        ' delete
                        dtNewDataRow = dbTempTable.Rows(0)
                        ' The marked row is removed by the builder's DELETE during the Update
                        ' below.
                        dtNewDataRow.Delete()

                        ' insertnew

                        strSqlString = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                        strSqlString += "  FROM vgArtikelSuchbegriff"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    Else
                        ' update
                        dtNewDataRow = dbTempTable.Rows(0)
                        dtNewDataRow.BeginEdit()
                        For Each rowsPC In dbTempTable.Columns
                            dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                        Next
                        dtNewDataRow.EndEdit()

                        ' insertnew

                        strSqlString = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                        strSqlString += "  FROM vgArtikelSuchbegriff"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp

                    End If
                End If
            End If
        Next
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Artikel Suchbegriffe wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Artikel Suchbegriff wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If
        ' ***************************************
        ' Zuordnung Artikel&Suchbegriff Update staArtikelArtikelSuchbegriff
        ' ***************************************
        rows = dsUpdate.Tables("staArtikelArtikelSuchbegriff").Select("upAenderung = True")
        ' Fourth pass: staArtikelArtikelSuchbegriff, linking articles to search terms. It runs
        ' after the search terms have been written.
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Zuordnungen Suchbegriff <-> Artikel werden überprüft")
        longAnzahlGruppen = 0
        longAnzahlGruppen = dsUpdate.Tables("staArtikelArtikelSuchbegriff").Rows.Count
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnungen Suchbegriff <-> Artikel werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnung Suchbegriff <-> Artikel wird hinzugefügt, geändert oder gelöscht")
            End If
        End If
        For Each dtAktDataRow In dsUpdate.Tables("staArtikelArtikelSuchbegriff").Rows
            ' New links between article and search term are inserted with their three ID columns.
            If dtAktDataRow("upNeu") = True Then
                ' select
                Try

                    ' Empty layout query on the article/search-term link table.
                    strSqlString = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                    strSqlString += " FROM staArtikelArtikelSuchbegriff"
                    strSqlString += " WHERE IDArtikelArtikelSuchbegriff IS NULL"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try

                ' update
                dtNewDataRow = dbTempTable.NewRow
                dtNewDataRow.BeginEdit()
                For Each rowsPC In dbTempTable.Columns
                    dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                Next
                dtNewDataRow.EndEdit()
                dbTempTable.Rows.Add(dtNewDataRow)

                ' insertnew

                strSqlString = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                strSqlString += " FROM staArtikelArtikelSuchbegriff"

                daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                daAdapter.InsertCommand = daBuilder.GetInsertCommand
                daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                daAdapter.Update(dbTempTable)
                dbTempTable.AcceptChanges()
                daBuilder.Dispose()
                daAdapter.Dispose()
                intAktTemp += 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
            Else                            ' Kein Neues                    
                Try

                    strSqlString = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                    strSqlString += " FROM staArtikelArtikelSuchbegriff"
                    strSqlString += " WHERE IDArtikelArtikelSuchbegriff = ?"

                    dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                    ' Existing links are fetched by IDArtikelArtikelSuchbegriff.
                    dacmd.Parameters.AddWithValue("@IDArtikelArtikelSuchbegriff", dtAktDataRow("IDArtikelArtikelSuchbegriff"))
                    dbTempTable.Dispose()
                    dbTempTable = New DataTable
                    daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                    daAdapter.Fill(dbTempTable)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    daAdapter.Dispose()
                    dacmd.Dispose()
                End Try
                If dbTempTable.Rows.Count > 0 Then
                    If dtAktDataRow("upDelete") = True Then
                        ' delete
                        dtNewDataRow = dbTempTable.Rows(0)
                        ' Marking the link deleted lets the Update below send its DELETE.
                        dtNewDataRow.Delete()


                        ' insertnew

                        strSqlString = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                        strSqlString += " FROM staArtikelArtikelSuchbegriff"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    Else
                        ' update
                        dtNewDataRow = dbTempTable.Rows(0)
                        dtNewDataRow.BeginEdit()
                        For Each rowsPC In dbTempTable.Columns
                            dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                        Next
                        dtNewDataRow.EndEdit()


                        ' insertnew

                        strSqlString = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                        strSqlString += " FROM staArtikelArtikelSuchbegriff"

                        daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                        daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                        daAdapter.InsertCommand = daBuilder.GetInsertCommand
                        daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                        daAdapter.Update(dbTempTable)
                        dbTempTable.AcceptChanges()
                        daBuilder.Dispose()
                        daAdapter.Dispose()
                        intAktTemp += 1
                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    End If
                End If
            End If
        Next
        If longAnzahlGruppen > 0 Then
            If longAnzahlGruppen > 1 Then
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnungen Suchbegriff <-> Artikel wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(longAnzahlGruppen) & " Zuordnung Suchbegriff <-> Artikel wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' ***********************
        ' Artikel Update
        ' ***********************
        rows = dsUpdate.Tables("staArtikel").Select("upAenderung = True")

        ' Final pass over staArtikel. The bar counts only rows written to the database, not
        ' downloads.
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rows.Length
        intAktTemp = 0
        subMeldung("Artikel werden überprüft")
        ' Articles come last, so groups and search terms referenced by them are already in place.
        For Each dtAktDataRow In dsUpdate.Tables("staArtikel").Rows
            ' bolDataOK starts True for each article and turns False when the path check, the
            ' download or the index rebuild fails. A False value leaves the database row
            ' unwritten, so no row is stored whose file or index could not be updated.
            bolDataOK = True
            ' Downloads happen only for rows with upDownload True and a non-null ArtikelLink.
            ' Other rows go straight to the database step, and a DBNull in upDownload makes the
            ' comparison throw.
            If dtAktDataRow("upDownload") = True Then
                If Not IsDBNull(dtAktDataRow.Item("ArtikelLink")) Then
                    ' The target path is strSYSDBPfad with ArtikelLink appended as given, with no
                    ' separator added in between.
                    Dim strZielDatei As String = CStr(strSYSDBPfad & dtAktDataRow.Item("ArtikelLink"))
                    ' IstImBasisordner rejects targets that resolve outside the database folder,
                    ' for example a link whose ..\ segments climb above it. Such an article is
                    ' reported and its row skipped.
                    If Not IstImBasisordner(CStr(strSYSDBPfad), strZielDatei) Then
                        bolDataOK = False
                        subMeldung("Artikel " & dtAktDataRow("ArtikelDatei") & " wurde nicht übernommen")
                    Else
                        ' WriteFile gets the table name, the article ID as the file key, the
                        ' target path and ArtikelDatei as the title for its messages.
                        Dim ua As WriteClient = WriteFile("staArtikel", CStr(dtAktDataRow.Item("IDArtikel")), strZielDatei, CStr(dtAktDataRow.Item("ArtikelDatei")))
                        ' A non-empty strMeldung is the only failure signal WriteFile gives. The
                        ' index is then left alone and the row is skipped.
                        If ua.strMeldung <> "" Then
                            bolDataOK = False
                            subMeldung("Artikel " & dtAktDataRow("ArtikelDatei") & " wurde nicht übernommen")
                        Else
                            Dim strMeldung1 As String
                            ' The index is rebuilt only after a successful download, using the
                            ' strIDIndex that WriteFile returned.
                            strMeldung1 = WriteIndex(ua.strIDIndex)
                            If strMeldung1 <> "" Then
                                bolDataOK = False
                                subMeldung("Artikel " & dtAktDataRow("ArtikelDatei") & " wurde nicht übernommen")
                            End If
                        End If
                    End If
                End If
            End If
            ' Every article with bolDataOK still True is written, including those that needed no
            ' download.
            If bolDataOK Then
                If dtAktDataRow("upNeu") = True Then
                    ' select
                    Try

                        ' All 22 columns of staArtikel are read, so the change-set row must supply
                        ' each of them for the copy below.
                        strSqlString = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSqlString += " FROM staArtikel"
                        strSqlString += " WHERE IDArtikel IS NULL"

                        dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                        daAdapter.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        daAdapter.Dispose()
                        dacmd.Dispose()
                    End Try

                    ' update
                    dtNewDataRow = dbTempTable.NewRow
                    dtNewDataRow.BeginEdit()
                    For Each rowsPC In dbTempTable.Columns
                        dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                    Next
                    dtNewDataRow.EndEdit()
                    dbTempTable.Rows.Add(dtNewDataRow)

                    ' insertnew

                    strSqlString = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                    strSqlString += " FROM staArtikel"

                    daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                    daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                    daAdapter.InsertCommand = daBuilder.GetInsertCommand
                    daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                    ' A new article goes in as one INSERT after its file and index, if any, have
                    ' been stored.
                    daAdapter.Update(dbTempTable)
                    dbTempTable.AcceptChanges()
                    daBuilder.Dispose()
                    daAdapter.Dispose()
                    intAktTemp += 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                    subMeldung("Artikel " & dtAktDataRow.Item("Bezeichnung") & " hinzugefügt")
                Else                    ' Not neu
                    Try

                        strSqlString = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSqlString += " FROM staArtikel"
                        strSqlString += " WHERE IDArtikel = ?"

                        dacmd = New OleDb.OleDbCommand(strSqlString, myConnData)
                        ' Existing articles are fetched by IDArtikel from the change set.
                        dacmd.Parameters.AddWithValue("@IDArtikel", dtAktDataRow("IDArtikel"))
                        dbTempTable.Dispose()
                        dbTempTable = New DataTable
                        daAdapter = New OleDb.OleDbDataAdapter(dacmd)
                        daAdapter.Fill(dbTempTable)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        daAdapter.Dispose()
                        dacmd.Dispose()
                    End Try
                    ' An article missing locally is skipped even when its file was just
                    ' downloaded.
                    If dbTempTable.Rows.Count > 0 Then
                        ' A DBNull in upDelete makes this comparison throw and ends the run.
                        If dtAktDataRow("upDelete") = True Then
                            Dim strDateiURL As String = ""


                            ' delete
                            dtNewDataRow = dbTempTable.Rows(0)
                            ' ArtikelDatei is read before Delete because a deleted DataRow no
                            ' longer lets its current values be read. A DBNull value leaves the
                            ' name empty, and then no file is removed.
                            If Not IsDBNull(dtNewDataRow("ArtikelDatei")) Then strDateiURL = CStr(dtNewDataRow("ArtikelDatei"))
                            dtNewDataRow.Delete()

                            ' insertnew

                            strSqlString = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSqlString += " FROM staArtikel"

                            daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                            daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                            daAdapter.InsertCommand = daBuilder.GetInsertCommand
                            daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                            ' The DELETE is committed before the file is touched, so the row is
                            ' gone even if the file stays.
                            daAdapter.Update(dbTempTable)
                            dbTempTable.AcceptChanges()
                            daBuilder.Dispose()
                            daAdapter.Dispose()
                            Try
                                ' After the row is deleted, the stored file is removed only when
                                ' its name is non-empty and the joined path resolves inside
                                ' strSYSDBPfad. Here a backslash is placed between folder and
                                ' name, and any error while deleting is swallowed so the database
                                ' change stands.
                                If strDateiURL <> "" AndAlso IstImBasisordner(CStr(strSYSDBPfad), CStr(strSYSDBPfad & "\" & strDateiURL)) Then
                                    If IO.File.Exists(strSYSDBPfad & "\" & strDateiURL) Then IO.File.Delete(strSYSDBPfad & "\" & strDateiURL)
                                End If
                            Catch ex As Exception
                            End Try
                            ' Deletions advance the bar and log the article's Bezeichnung from the
                            ' change set.
                            intAktTemp += 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                            subMeldung("Artikel " & dtAktDataRow.Item("Bezeichnung") & " gelöscht")
                        Else
                            ' update
                            dtNewDataRow = dbTempTable.Rows(0)
                            ' For a changed article all 22 columns are overwritten, including
                            ' ArtikelLink and ArtikelDatei, so the row points at the file just
                            ' downloaded.
                            dtNewDataRow.BeginEdit()
                            For Each rowsPC In dbTempTable.Columns
                                dtNewDataRow(rowsPC.ColumnName) = dtAktDataRow(rowsPC.ColumnName)
                            Next
                            dtNewDataRow.EndEdit()

                            ' insertnew

                            strSqlString = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSqlString += " FROM staArtikel"

                            daAdapter = New OleDb.OleDbDataAdapter(strSqlString, myConnData)
                            daBuilder = New OleDb.OleDbCommandBuilder(daAdapter)
                            daAdapter.InsertCommand = daBuilder.GetInsertCommand
                            daAdapter.UpdateCommand = daBuilder.GetUpdateCommand
                            ' The builder's UPDATE writes the changed article back on the data
                            ' connection.
                            daAdapter.Update(dbTempTable)
                            dbTempTable.AcceptChanges()
                            daBuilder.Dispose()
                            daAdapter.Dispose()
                            intAktTemp += 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = intAktTemp
                            subMeldung("Artikel " & dtAktDataRow.Item("Bezeichnung") & " geändert")
                        End If
                    End If
                End If
            End If
        Next


    End Function
    ''' <summary>
    ''' Returns True when strPfad, after full resolution, lies below strBasis. Both paths are made
    ''' absolute with GetFullPath, which resolves . and .. segments. The base gets exactly one
    ''' trailing separator, so a sibling folder sharing the prefix does not match: base C:\Db gives
    ''' C:\Db\, which C:\DbOld\a.pdf does not start with. An empty or Nothing base means the current
    ''' directory, and the comparison ignores case.
    ''' </summary>
    Private Function IstImBasisordner(strBasis As String, strPfad As String) As Boolean
        Try
            ' Trimming both separator kinds before adding one handles bases given with or without
            ' a trailing slash: C:\Db and C:\Db\ both become C:\Db\.
            Dim strBasisVoll As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(strBasis), ".", strBasis)).TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
            Dim strPfadVoll As String = IO.Path.GetFullPath(strPfad)
            ' A path equal to the base itself, such as C:\Db, lacks the trailing separator and is
            ' rejected; only entries below the base pass.
            Return strPfadVoll.StartsWith(strBasisVoll, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' GetFullPath throws on invalid characters or malformed paths, and such inputs are
            ' treated as outside the base.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Result of WriteFile. An empty strMeldung means success, and strIDIndex then holds the key
    ''' for WriteIndex; on any failure strIDIndex stays empty.
    ''' </summary>
    Private Structure WriteClient
        ''' <summary>
        ''' Set only on a successful transfer, from the metadata's strIDIndex.
        ''' </summary>
        Dim strIDIndex As String
        ''' <summary>
        ''' Empty on success; on failure it holds either a fixed failure text or the server's
        ''' decrypted message.
        ''' </summary>
        Dim strMeldung As String
    End Structure

End Module

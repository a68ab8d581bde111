' Applies a server-supplied update DataSet to three local OLE DB databases, reached through the
' connections named data, index and page index, and downloads changed article files over HTTP.
' WriteUpdateAppServerClient opens the connections and stores its arguments in module-level
' fields. It then runs four steps in a fixed order: license articles, news, links and articles,
' checking the BackgroundWorker for cancellation between them. Each step walks one table of the
' update data and inserts, overwrites or deletes the matching local row according to the upNeu and
' upDelete flags. The article step first fetches the file through WriteFile and rebuilds its index
' rows through WriteIndex, and only on success changes the database row. Log text and progress
' values are written to fields of the update form and signalled through subMeldung and
' ReportProgress.
Imports System.Data.OleDb
Imports System.Net
Imports System.Windows
Imports System.IO
Imports System.Text
Imports SeltaTia.MISALORService
Imports System.ComponentModel

''' <summary>
''' All state below lives in module-level fields that WriteUpdateAppServerClient overwrites on each
''' call. The private Write* methods, WriteFile, WriteIndex and subMeldung therefore only work
''' inside such a call. Two overlapping calls would share, and overwrite, the same connections,
''' form, worker and service.
''' </summary>
Module modUpdateAppServerClientSchreiben

    'Deklaration der Conamden für die lokale Datenbank
    Dim myConnData As OleDbConnection
    ''' <summary>
    ''' myConnData above and these two connections are opened together in WriteUpdateAppServerClient
    ''' and closed in its Finally. myConnData receives the license, news, link and article rows.
    ''' myConnIndex receives the staArtikelInhalt rows and myConnSeitenIndex the
    ''' staArtikelInhaltSeiten rows, both written by WriteIndex.
    ''' </summary>
    Dim myConnIndex As OleDbConnection
    Dim myConnSeitenIndex As OleDbConnection

    ''' <summary>
    ''' Holds the caller's update DataSet. The steps read its tables staAppLizenzenArtikel,
    ''' staLizenzenNews, vgArtikelLink and staArtikel, each of which must carry the flag columns
    ''' upAenderung, upNeu and upDelete; staArtikel must also carry upDownload.
    ''' </summary>
    Dim dsUpdate As DataSet
    ''' <summary>
    ''' Form whose public fields carry the log text and the overall and per-file progress values.
    ''' This module only sets those fields and then calls ReportProgress(0), so the percentage
    ''' argument itself carries no information.
    ''' </summary>
    Dim frmAktLokalWebUpdate As frmLokalWebUpdate
    ''' <summary>
    ''' Worker used for the cancellation checks between steps and for the ReportProgress call that
    ''' follows every progress or log update.
    ''' </summary>
    Dim bgwAktCopyThread As BackgroundWorker
    ''' <summary>
    ''' Service object used by WriteFile for file metadata (UpdateGetFileDaten) and by WriteIndex
    ''' for index data (UpdateGetFileIndex).
    ''' </summary>
    Dim aktMISALORService As MISALORService

    ''' <summary>
    ''' Set to Now once at the start of each run, so every file request in that run sends the same
    ''' value. datLokalLetztesStichdatum is derived from it through GetLetzterStichtag. Both are
    ''' sent in the download request in ddMMyyyy form.
    ''' </summary>
    Dim datLokalStichdatum As DateTime
    Dim datLokalLetztesStichdatum As DateTime
    ''' <summary>
    ''' Client identity values copied from the caller. WriteFile sends all six (name, place, machine
    ''' ID and the three keys) both to UpdateGetFileDaten and inside the POST body that is passed
    ''' through strEncrypt.
    ''' </summary>
    Dim strLokalName As String
    Dim strLokalOrt As String
    Dim strLokalLizenzkey As String
    Dim strLokalRegistrierkey As String
    Dim strLokalFreischaltkey As String
    Dim strLokalMachineID As String

    ''' <summary>
    ''' Result of WriteFile. The caller treats an empty strMeldung as success. strIDIndex is filled
    ''' only on the verified-download path, with the index ID reported by the service; WriteStruktur
    ''' then hands that ID to WriteIndex.
    ''' </summary>
    Private Structure WriteClient
        Public strIDIndex As String
        Public strMeldung As String
    End Structure

    ''' <summary>
    ''' The ByRef parameters are only read and stored in module fields, never reassigned. The
    ''' connection strings come from strConnectionWrite, strConnectionIndexWrite and
    ''' strConnectionSeitenIndexWrite.
    ''' </summary>
    Public Function WriteUpdateAppServerClient(ByRef dsClientUPDaten As DataSet, ByRef aktFRMLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As BackgroundWorker, ByRef aktRENBEDORLokalService As MISALORService, strName As String, strOrt As String, strMachineID As String, strLizenzkey As String, strRegistrierkey As String, strFreischaltkey As String) As Boolean

        ' All three connections must be open before any step runs, because the steps use them
        ' without checking their state.
        Try
            myConnData = New OleDbConnection(strConnectionWrite)
            myConnData.Open()

            myConnIndex = New OleDbConnection(strConnectionIndexWrite)
            myConnIndex.Open()

            myConnSeitenIndex = New OleDbConnection(strConnectionSeitenIndexWrite)
            myConnSeitenIndex.Open()
        Catch ex As Exception
            ' Connections not yet created when Open failed are still Nothing, hence the checks.
            ' The function returns without touching any data and leaves its result at the default
            ' False.
            If myConnData IsNot Nothing Then myConnData.Dispose()
            If myConnIndex IsNot Nothing Then myConnIndex.Dispose()
            If myConnSeitenIndex IsNot Nothing Then myConnSeitenIndex.Dispose()

            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        ' This cancellation check sits before the Try/Finally below, so the connections opened
        ' above must be disposed here explicitly.
        If bgwCopyThread.CancellationPending Then
            myConnData.Dispose()
            myConnIndex.Dispose()
            myConnSeitenIndex.Dispose()
            Exit Function
        End If

        ' These assignments must come before the step calls. The steps, WriteFile, WriteIndex and
        ' subMeldung read the update data, form, worker and service only from these module fields.
        dsUpdate = dsClientUPDaten
        frmAktLokalWebUpdate = aktFRMLokalWebUpdate
        bgwAktCopyThread = bgwCopyThread
        aktMISALORService = aktRENBEDORLokalService

        ' Both reference dates are fixed once per run. GetLetzterStichtag derives the second one
        ' from the current time.
        datLokalStichdatum = Now
        datLokalLetztesStichdatum = GetLetzterStichtag(Now)
        strLokalName = strName
        strLokalOrt = strOrt
        strLokalLizenzkey = strLizenzkey
        strLokalRegistrierkey = strRegistrierkey
        strLokalFreischaltkey = strFreischaltkey
        strLokalMachineID = strMachineID

        ' Each step writes its rows as it goes, so a cancellation or an exception between steps
        ' leaves the earlier steps applied. Exceptions are not caught here; they reach the caller
        ' after the Finally has closed the connections.
        Try
            WriteAppLizenzenArtikel()
            ' Exit Function inside the Try still runs the Finally, so these connections are closed
            ' and disposed once more there.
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

            ' No cancellation check follows the article step, and the download loop in WriteFile
            ' does not check for cancellation either.
            WriteStruktur()

        Finally
            ' Runs on normal completion, on each cancellation exit inside the Try, and when a step
            ' throws.
            myConnData.Close()
            myConnIndex.Close()
            myConnSeitenIndex.Close()
            myConnData.Dispose()
            myConnIndex.Dispose()
            myConnSeitenIndex.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when strPfad, after full-path normalization, lies inside strOrdner. The
    ''' base gets exactly one trailing separator. For the folder C:\Daten, the path
    ''' C:\DatenAlt\x.pdf therefore does not match, and neither does C:\Daten itself, while
    ''' C:\Daten\Sub\..\x.pdf normalizes to C:\Daten\x.pdf and does match. An empty folder means the
    ''' current directory. The comparison ignores case, and any exception from GetFullPath yields
    ''' False.
    ''' </summary>
    Private Function blnPfadInOrdner(strOrdner As String, strPfad As String) As Boolean
        Try
            Dim strBasis As String = Path.GetFullPath(If(String.IsNullOrEmpty(strOrdner), ".", strOrdner)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim strVoll As String = Path.GetFullPath(strPfad)
            Return strVoll.StartsWith(strBasis, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prepends a timestamped line to the form's log text, so the newest entry is always on top,
    ''' and shows the message as the current detail text. DoEvents pumps the message loop.
    ''' ReportProgress needs WorkerReportsProgress enabled on the worker, otherwise it throws
    ''' InvalidOperationException.
    ''' </summary>
    Private Sub subMeldung(strMeldung As String)

        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " " & strMeldung & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText
        frmAktLokalWebUpdate.strCopyPgbDetailText = strMeldung
        Windows.Forms.Application.DoEvents()
        bgwAktCopyThread.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Downloads one file to strFilenameNew in two stages. First, UpdateGetFileDaten supplies the
    ''' expected size, display name and index ID. Then an HTTP POST to strSYSUpdateGetFile returns
    ''' the file body together with status headers. The body lands in a .tmp file and replaces the
    ''' target only if its length matches the size from the service. strTitel appears only in the
    ''' outer error message.
    ''' </summary>
    Private Function WriteFile(strDatatableName As String, strIDFilename As String, strFilenameNew As String, strTitel As String) As WriteClient

        Dim wcWrtieClient As New WriteClient
        wcWrtieClient.strMeldung = ""
        wcWrtieClient.strIDIndex = ""
        ' Resets the per-file progress. The maximum is 100 because the download loop reports a
        ' percentage.
        frmAktLokalWebUpdate.strCopyPgbDetailFileText = ""
        frmAktLokalWebUpdate.intCopyPgbDetailFileValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailFileMaximum = 100
        bgwAktCopyThread.ReportProgress(0)
        Windows.Forms.Application.DoEvents()
        Try
            ' This service call sits outside the inner Try, so its exceptions reach the outer
            ' handler, which also shows a message box.
            Dim aktUpdateWebFileDaten As UpdateWebFileDaten = aktMISALORService.UpdateGetFileDaten(strDatatableName, strIDFilename, strLokalName, strLokalOrt, strLokalMachineID, strLokalLizenzkey, strLokalRegistrierkey, strLokalFreischaltkey)

            If aktUpdateWebFileDaten.bolInOrdnung Then
                subMeldung("Download" & " von " & GetFileSizeKB(aktUpdateWebFileDaten.dblFileSize) & " für die Datei " & aktUpdateWebFileDaten.strName)
            Else
                ' When the service marks the file as not in order, strIDIndex stays empty and
                ' strMeldung is set, so the caller skips the row.
                wcWrtieClient.strMeldung = "Fehlerhafte Übertragung"
                Return wcWrtieClient
            End If

            Dim strIDFile As String = ""
            Dim strFilename As String = ""
            Dim strErrorMessage As String = ""
            Dim testRequest As HttpWebRequest
            Dim testResponse As HttpWebResponse
            Try
                Dim strPostData As String
                ' Every file comes from this one endpoint; the POST body names the table and the
                ' file ID that are wanted.
                testRequest = HttpWebRequest.Create(strSYSUpdateGetFile)
                If strSYSProxyServer <> "" Then
                    If InStr(LCase(strSYSProxyServer), "https://") = 0 Then
                        strSYSProxyServer = Replace(strSYSProxyServer, "http://", "")
                        strSYSProxyServer = "http://" & strSYSProxyServer
                    End If
                    Dim strAuthTypeHTTPS As String = ""
                    ' Maps the numeric setting strSYSProxyAuthType to the scheme name that
                    ' CredentialCache.Add expects. Only 0 through 9 are mapped; any other value
                    ' leaves the empty string.
                    Select Case strSYSProxyAuthType
                        Case 0
                            strAuthTypeHTTPS = "Anonymous"
                        Case 1
                            strAuthTypeHTTPS = "Basic"
                        Case 2
                            strAuthTypeHTTPS = "Negotiate"
                        Case 3
                            strAuthTypeHTTPS = "Ntlm"
                        Case 4
                            strAuthTypeHTTPS = "Digest"
                        Case 5
                            strAuthTypeHTTPS = "Sicily"
                        Case 6
                            strAuthTypeHTTPS = "Dpa"
                        Case 7
                            strAuthTypeHTTPS = "Msn"
                        Case 8
                            strAuthTypeHTTPS = "External"
                        Case 9
                            strAuthTypeHTTPS = "Kerberos"
                    End Select
                    testRequest.Proxy = New WebProxy(strSYSProxyServer, True)
                    If Trim(strSYSProxyDomain) <> "" Then
                        Dim cc As New CredentialCache()
                        cc.Add(New Uri(strSYSProxyServer), strAuthTypeHTTPS, New NetworkCredential(Trim(strSYSProxyDomain) & "\" & strSYSProxyUser, strSYSProxyPassword))
                        testRequest.Proxy.Credentials = cc
                    Else
                        Dim cc As New CredentialCache()
                        cc.Add(New Uri(strSYSProxyServer), strAuthTypeHTTPS, New NetworkCredential(strSYSProxyUser, strSYSProxyPassword))
                        testRequest.Proxy.Credentials = cc
                    End If
                    testRequest.KeepAlive = False
                    testRequest.ProtocolVersion = HttpVersion.Version10
                Else
                    ' Without a configured proxy, the request's default proxy is given the
                    ' credentials of the current security context.
                    testRequest.Proxy.Credentials = CredentialCache.DefaultCredentials
                End If
                testRequest.UserAgent = "SellaRenClient"
                testRequest.Method = "POST"
                testRequest.ContentType = "application/x-www-form-urlencoded"
                ' Dates are sent as a two-digit day, a two-digit month and a four-digit year, with
                ' no separators.
                Dim strStichdatum As String = datLokalStichdatum.ToString("ddMMyyyy")
                Dim strLetztesStichdatum As String = datLokalLetztesStichdatum.ToString("ddMMyyyy")
                If Not IsNothing(datLokalStichdatum) Then
                    strStichdatum = datLokalStichdatum.ToString("ddMMyyyy")
                Else
                    datLokalStichdatum = Now
                    strStichdatum = datLokalStichdatum.ToString("ddMMyyyy")
                End If
                If Not IsNothing(datLokalLetztesStichdatum) Then
                    strLetztesStichdatum = datLokalLetztesStichdatum.ToString("ddMMyyyy")
                Else
                    datLokalLetztesStichdatum = GetLetzterStichtag(Now)
                    strLetztesStichdatum = datLokalLetztesStichdatum.ToString("ddMMyyyy")
                End If
                ' The body is one pipe-separated line that starts with ID| and continues with
                ' key=value pairs in a fixed order, with values inserted as they are. The whole
                ' line goes through strEncrypt and is sent UTF-8 encoded. ContentLength is taken
                ' from the encoded byte array, so it matches the bytes written.
                Dim strZeile As String = "ID|"
                strZeile = strZeile & "strDatatableName=" & strDatatableName & "|"
                strZeile = strZeile & "strIDFilename=" & strIDFilename & "|"
                strZeile = strZeile & "strStichdatum=" & strStichdatum & "|"
                strZeile = strZeile & "strLetztesStichdatum=" & strLetztesStichdatum & "|"
                strZeile = strZeile & "strName=" & strLokalName & "|"
                strZeile = strZeile & "strOrt=" & strLokalOrt & "|"
                strZeile = strZeile & "strMachineID=" & strLokalMachineID & "|"
                strZeile = strZeile & "strLizenzkey=" & strLokalLizenzkey & "|"
                strZeile = strZeile & "strRegistrierkey=" & strLokalRegistrierkey & "|"
                strZeile = strZeile & "strFreischaltkey=" & strLokalFreischaltkey
                strZeile = strEncrypt(strZeile)
                strPostData = strZeile
                Dim encoding As New UTF8Encoding
                Dim byteData As Byte() = encoding.GetBytes(strPostData)
                testRequest.ContentLength = byteData.Length
                Dim newStream As Stream = testRequest.GetRequestStream()
                newStream.Write(byteData, 0, byteData.Length)
                newStream.Close()
                ' GetResponse sends the request and waits for the headers. An HTTP error status
                ' throws WebException, which the handler below reports as a failed transfer.
                testResponse = testRequest.GetResponse()
                ' Only the IDDocu, DocuName and Meldung headers are read; all other headers are
                ' ignored.
                For Each strKey In testResponse.Headers.AllKeys
                    Select Case strKey
                        Case "IDDocu"
                            strIDFile = Trim(testResponse.Headers(strKey) & vbNewLine)
                        Case "DocuName"
                            strFilename = Trim(testResponse.Headers(strKey) & vbNewLine)
                        Case "Meldung"
                            strErrorMessage = Trim(testResponse.Headers(strKey) & vbNewLine)
                    End Select
                Next
            Catch ex As Exception
                subMeldung("Fehlerhafte Übertragung der Datei " & aktUpdateWebFileDaten.strName)
                wcWrtieClient.strMeldung = "Fehlerhafte Übertragung"
                Return wcWrtieClient
            End Try

            ' Header values longer than two characters go through strClientInfoDecrypt. Shorter or
            ' empty values are kept as they arrived.
            If strIDFile <> "" And strIDFile.Length > 2 Then
                strIDFile = strClientInfoDecrypt(strIDFile)
            End If
            If strFilename <> "" And strFilename.Length > 2 Then
                strFilename = strClientInfoDecrypt(strFilename)
            End If
            If strErrorMessage <> "" And strErrorMessage.Length > 2 Then
                strErrorMessage = strClientInfoDecrypt(strErrorMessage)
            End If

            ' After decoding, only the exact value FEHLER takes the error branch, which logs and
            ' returns the Meldung text. Any other IDDocu value, including an empty one, proceeds
            ' to read the body as the file.
            If strIDFile <> "FEHLER" Then

                Dim tempFile As String = strFilenameNew & ".tmp"

                ' The response's ContentLength drives only the progress display. The completeness
                ' check below compares against the size from the service instead.
                Dim dblFileSize As Long = testResponse.ContentLength
                Dim intDownload As Long = 0
                ' FileMode.Create truncates any .tmp file left over from an earlier attempt.
                Dim writeStream As New FileStream(tempFile, System.IO.FileMode.Create)
                Dim readBuffer As Byte() = New Byte(4095) {}
                Dim chunkLength As Long

                Try
                    'Download des Files
                    Do
                        ' Reads in 4096-byte chunks until Read returns 0. The percentage is
                        ' computed in floating point and rounded when assigned to Long. With 10000
                        ' bytes expected, a first chunk of 4096 gives 40.96, shown as 41.
                        chunkLength = testResponse.GetResponseStream.Read(readBuffer, 0, 4096)
                        If chunkLength = 0 Then Exit Do
                        intDownload = intDownload + chunkLength
                        Dim intPercent As Long = (intDownload * 100) / dblFileSize
                        ' Sizes are shown in whole kB with group separators. For example, 10000
                        ' bytes / 1024 = 9.77, which is shown as 10.
                        frmAktLokalWebUpdate.strCopyPgbDetailFileText = "Download " & FormatNumber((intDownload / 1024), 0, TriState.True, TriState.True, TriState.True) & " kB von " & FormatNumber((dblFileSize / 1024), 0, TriState.True, TriState.True, TriState.True) & "kB " & "(" & intPercent & "%)"
                        frmAktLokalWebUpdate.intCopyPgbDetailFileValue = intPercent
                        bgwAktCopyThread.ReportProgress(0)
                        Windows.Forms.Application.DoEvents()
                        writeStream.Write(readBuffer, 0, chunkLength)
                    Loop
                Finally
                    ' Both streams are closed even when reading or writing throws. The exception
                    ' then reaches the outer handler, and the .tmp file stays on disk.
                    testResponse.GetResponseStream.Close()
                    writeStream.Close()
                End Try

                ' Compares the length of the temp file on disk with the size from
                ' UpdateGetFileDaten. Only an exact match lets the file replace the target.
                Dim fileinfoFile As System.IO.FileInfo = New System.IO.FileInfo(tempFile)

                'Test ob die Dateigroesse richtig ist
                If fileinfoFile.Length = aktUpdateWebFileDaten.dblFileSize Then

                    Dim aktFileStreamInput As System.IO.Stream
                    Dim aktFileStreamOutput As System.IO.Stream
                    ' The target is created or truncated and filled in 1024-byte blocks.
                    ' intBytesRead starts at the buffer size so that the loop is entered, and a 0
                    ' from Read ends it. Afterwards the temp file is deleted, so only the verified
                    ' copy remains.
                    aktFileStreamInput = System.IO.File.Open(tempFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    aktFileStreamOutput = System.IO.File.Open(strFilenameNew, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                    Dim bufferBytes(1023) As Byte
                    Dim intBytesRead As Integer = bufferBytes.Length
                    Do Until intBytesRead = 0
                        intBytesRead = aktFileStreamInput.Read(bufferBytes, 0, intBytesRead)
                        If intBytesRead = 0 Then Exit Do
                        aktFileStreamOutput.Write(bufferBytes, 0, intBytesRead)
                    Loop
                    aktFileStreamInput.Close()
                    aktFileStreamOutput.Close()
                    aktFileStreamInput.Dispose()
                    aktFileStreamOutput.Dispose()
                    File.SetAttributes(strFilenameNew, FileAttribute.Normal)
                    If File.Exists(tempFile) Then
                        File.Delete(tempFile)
                    End If
                    subMeldung("Datei " & aktUpdateWebFileDaten.strName & " korrekt übertragen")
                    ' This is the only path that fills strIDIndex.
                    wcWrtieClient.strIDIndex = aktUpdateWebFileDaten.strIDIndex
                    wcWrtieClient.strMeldung = ""
                Else
                    ' On a size mismatch the temp file is discarded and the existing target is
                    ' left untouched.
                    If File.Exists(tempFile) Then
                        File.Delete(tempFile)
                    End If
                    subMeldung("Fehlerhafte Übertragung der Datei " & aktUpdateWebFileDaten.strName)
                    wcWrtieClient.strMeldung = "Fehlerhafte Übertragung"
                End If

            Else
                subMeldung(strErrorMessage)
                wcWrtieClient.strMeldung = strErrorMessage
            End If
            testResponse.Close()
            testResponse = Nothing
            testRequest = Nothing

        Catch ex As Exception
            ' Catches exceptions from the service call, the download loop and the file copy. It
            ' logs them with strTitel and also shows a message box, and strIDIndex stays empty.
            subMeldung("Fehler bei Übertragung der Datei " & strTitel)
            wcWrtieClient.strMeldung = "Fehlerhafte Übertragung"
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "RENBEDOR Reader")
        End Try
        ' Clears the per-file progress for the next file. The early returns after a failed
        ' metadata check or a failed request skip this reset.
        frmAktLokalWebUpdate.strCopyPgbDetailFileText = ""
        frmAktLokalWebUpdate.intCopyPgbDetailFileValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailFileMaximum = 100
        bgwAktCopyThread.ReportProgress(0)
        Windows.Forms.Application.DoEvents()
        Return wcWrtieClient
    End Function

    ''' <summary>
    ''' Replaces all index rows of one article in the index and page-index databases with the rows
    ''' delivered by UpdateGetFileIndex. It returns an empty string on success and a message
    ''' otherwise. strIDArtikel serves as the key for the service call and for the deletes, while
    ''' the inserted rows take their IDArtikel from the service data.
    ''' </summary>
    Private Function WriteIndex(strIDArtikel As String) As String

        Dim strMeldung As String = ""

        Dim aktFileIndex As UpdateWebFileIndexDetail = aktMISALORService.UpdateGetFileIndex(strIDArtikel)
        ' A message from the service aborts before anything is deleted, so the old index rows stay
        ' in place.
        If aktFileIndex.strMeldung <> "" Then
            subMeldung(aktFileIndex.strMeldung)
            strMeldung = aktFileIndex.strMeldung
            Return strMeldung
        End If

        Dim myCmd As OleDbCommand = Nothing
        Dim myDataAdapter As OleDbDataAdapter = Nothing
        Dim myCommandBuilder As OleDbCommandBuilder = Nothing
        Try
            Dim myTableInhalt As New DataTable
            Dim myTableSeiten As New DataTable

            Dim strSelect As String

            'Rohdaten loeschen
            strSelect = "DELETE FROM staArtikelInhalt WHERE IDArtikel = ?"
            ' OLE DB binds ? markers by position, so the parameter name is only a label, and
            ' Nothing is bound as an empty string. The deletes run first and outside any
            ' transaction. If a later insert fails, the article is left without index rows and the
            ' exception text is returned.
            myCmd = New OleDbCommand(strSelect, myConnIndex)
            myCmd.Parameters.AddWithValue("@IDArtikel", If(strIDArtikel, ""))
            myCmd.ExecuteNonQuery()
            myCmd.Dispose()

            strSelect = "DELETE FROM staArtikelInhaltSeiten WHERE IDArtikel = ?"
            myCmd = New OleDbCommand(strSelect, myConnSeitenIndex)
            myCmd.Parameters.AddWithValue("@IDArtikel", If(strIDArtikel, ""))
            myCmd.ExecuteNonQuery()
            myCmd.Dispose()

            ' The ID=0 filter serves to load the column layout into an empty table. A row with ID
            ' 0 would also be loaded, but since it is unchanged, Update would not write it back.
            strSelect = "SELECT ID, IDArtikel, Inhalt"
            strSelect = strSelect & " FROM staArtikelInhalt"
            strSelect = strSelect & " WHERE ID=0"
            myCmd = New OleDbCommand(strSelect, myConnIndex)

            myTableInhalt = New DataTable
            myDataAdapter = New OleDbDataAdapter(myCmd)
            myDataAdapter.Fill(myTableInhalt)
            myDataAdapter.Dispose()
            myCmd.Dispose()

            strSelect = "SELECT ID, IDArtikel, Seite, Inhalt"
            strSelect = strSelect & " FROM staArtikelInhaltSeiten"
            strSelect = strSelect & " WHERE ID=0"
            myCmd = New OleDbCommand(strSelect, myConnSeitenIndex)

            myTableSeiten = New DataTable
            myDataAdapter = New OleDbDataAdapter(myCmd)
            myDataAdapter.Fill(myTableSeiten)
            myDataAdapter.Dispose()
            myCmd.Dispose()

            'Datatable fuellen
            Dim dsIndex As DataSet = aktFileIndex.dsIndex
            Dim aktDatatable As DataTable
            Dim aktDatarow As DataRow

            ' Only IDArtikel and Inhalt are copied, plus Seite for pages; ID is not assigned on
            ' the new rows. If dsIndex lacks either table, the resulting exception is caught below
            ' and its message is returned.
            aktDatatable = dsIndex.Tables("staArtikelInhalt")
            For Each aktDatarow In aktDatatable.Rows
                Dim newDatarow As DataRow
                newDatarow = myTableInhalt.NewRow
                newDatarow.BeginEdit()
                newDatarow("IDArtikel") = aktDatarow("IDArtikel")
                newDatarow("Inhalt") = aktDatarow("Inhalt")
                newDatarow.EndEdit()
                myTableInhalt.Rows.Add(newDatarow)
            Next
            aktDatatable = dsIndex.Tables("staArtikelInhaltSeiten")
            For Each aktDatarow In aktDatatable.Rows
                Dim newDatarow As DataRow
                newDatarow = myTableSeiten.NewRow
                newDatarow.BeginEdit()
                newDatarow("IDArtikel") = aktDatarow("IDArtikel")
                newDatarow("Seite") = aktDatarow("Seite")
                newDatarow("Inhalt") = aktDatarow("Inhalt")
                newDatarow.EndEdit()
                myTableSeiten.Rows.Add(newDatarow)
            Next

            ' A fresh adapter over the whole table feeds the command builder, and Update then
            ' sends one INSERT for each added row.
            strSelect = "SELECT ID, IDArtikel, Inhalt"
            strSelect = strSelect & " FROM staArtikelInhalt"
            myDataAdapter = New OleDbDataAdapter(strSelect, myConnIndex)
            myCommandBuilder = New OleDbCommandBuilder(myDataAdapter)
            myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand
            myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand
            myDataAdapter.Update(myTableInhalt)
            myTableInhalt.AcceptChanges()
            myTableInhalt.Dispose()
            myCommandBuilder.Dispose()
            myDataAdapter.Dispose()

            strSelect = "SELECT ID, IDArtikel, Seite, Inhalt"
            strSelect = strSelect & " FROM staArtikelInhaltSeiten"
            myDataAdapter = New OleDbDataAdapter(strSelect, myConnSeitenIndex)
            myCommandBuilder = New OleDbCommandBuilder(myDataAdapter)
            myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand
            myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand
            myDataAdapter.Update(myTableSeiten)
            myTableSeiten.AcceptChanges()
            myTableSeiten.Dispose()
            myCommandBuilder.Dispose()
            myDataAdapter.Dispose()

            strMeldung = ""
        Catch ex As Exception
            ' Any failure while deleting, loading or writing returns the exception text, which
            ' WriteStruktur treats as a failed article.
            strMeldung = ex.Message
        Finally
            If myDataAdapter IsNot Nothing Then myDataAdapter.Dispose()
            myCmd.Dispose()
            If myCommandBuilder IsNot Nothing Then myCommandBuilder.Dispose()
        End Try

        Return strMeldung

    End Function

    ''' <summary>
    ''' Applies the staAppLizenzenArtikel rows of the update data to the local table with the same
    ''' name. An upNeu row is inserted. Otherwise the local row with the same IDAppLizenzenArtikel
    ''' is deleted when upDelete is set, or overwritten column by column. Rows whose key is missing
    ''' locally are skipped without a message. Each change is written at once through its own
    ''' adapter and command builder.
    ''' </summary>
    Private Function WriteAppLizenzenArtikel() As String

        Dim myTable As New DataTable
        Dim blnOK As Boolean = True
        Dim strSelect As String
        Dim myCmd As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim aktDatarow As DataRow
        Dim aktDatacolumn As DataColumn
        Dim newDatarow As DataRow
        Dim aktDatatable As DataTable = dsUpdate.Tables("staAppLizenzenArtikel")

        ' This selection only sizes the progress bar. The loop visits every row, so rows without
        ' upAenderung are still applied according to upNeu and upDelete.
        Dim aktDatarows() As DataRow = aktDatatable.Select("upAenderung = True")
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktDatarows.Length
        Dim lngPosition As Long = 0
        subMeldung("Einzelbezug Artikelbrechtigungen werden überprüft")
        For Each aktDatarow In aktDatatable.Rows
            blnOK = True
            If blnOK Then
                ' The flag columns must hold Booleans. A DBNull makes this late-bound comparison
                ' throw, and nothing in this loop catches it, so the whole run ends.
                If aktDatarow("upNeu") = True Then
                    'neuer Artikel
                    Try

                        ' IS NULL on the key yields no rows and only supplies the local column
                        ' layout for the new row. A Fill failure shows a message box, and the row
                        ' is still processed afterwards.
                        strSelect = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                        strSelect = strSelect & " FROM staAppLizenzenArtikel"
                        strSelect = strSelect & " WHERE IDAppLizenzenArtikel IS NULL"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    ' Values are copied by local column name, so the update row must contain every
                    ' local column. A missing column throws ArgumentException, which ends the run.
                    newDatarow = myTable.NewRow
                    newDatarow.BeginEdit()
                    For Each aktDatacolumn In myTable.Columns
                        newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                    Next
                    newDatarow.EndEdit()
                    myTable.Rows.Add(newDatarow)

                    strSelect = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                    strSelect = strSelect & " FROM staAppLizenzenArtikel"

                    ' InsertCommand and UpdateCommand are taken from the builder explicitly. For
                    ' UPDATE and DELETE the builder needs the select to return a key column.
                    Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                    Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                    myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                    myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                    myUpdateDataAdapter.Update(myTable)
                    myTable.AcceptChanges()
                    myUpdateCommandBuilder.Dispose()
                    myUpdateDataAdapter.Dispose()
                    lngPosition = lngPosition + 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                    subMeldung("Einzelbezug Artikelbrechtigung " & aktDatarow("IDAppLizenzenArtikel") & " hinzugefügt")

                Else
                    'Update oder delete
                    Try

                        strSelect = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                        strSelect = strSelect & " FROM staAppLizenzenArtikel"
                        strSelect = strSelect & " WHERE IDAppLizenzenArtikel = ?"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        ' Loads the single local row with the same key. If none exists, nothing is
                        ' written and no progress step is counted.
                        myCmd.Parameters.AddWithValue("@IDAppLizenzenArtikel", aktDatarow("IDAppLizenzenArtikel"))
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    If myTable.Rows.Count > 0 Then
                        If aktDatarow("upDelete") = True Then
                            'delete
                            newDatarow = myTable.Rows(0)
                            newDatarow.Delete()

                            strSelect = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                            strSelect = strSelect & " FROM staAppLizenzenArtikel"

                            ' Delete above only marks the row. With no DeleteCommand assigned, the
                            ' command builder generates the DELETE while Update runs.
                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                            subMeldung("Einzelbezug Artikelbrechtigung " & aktDatarow("IDAppLizenzenArtikel") & " gelöscht")

                        Else
                            'Update
                            newDatarow = myTable.Rows(0)
                            ' Overwrites every local column, including the key, with the update
                            ' row's values, and Update then sends a single UPDATE.
                            newDatarow.BeginEdit()
                            For Each aktDatacolumn In myTable.Columns
                                newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                            Next
                            newDatarow.EndEdit()

                            strSelect = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                            strSelect = strSelect & " FROM staAppLizenzenArtikel"

                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                            subMeldung("Einzelbezug Artikelbrechtigung " & aktDatarow("IDAppLizenzenArtikel") & " geändert")
                        End If
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Uses the same insert/overwrite/delete pattern as the license articles, applied to
    ''' staLizenzenNews keyed by IDLizenzenNews. Each change is logged with the news item's
    ''' Bezeichnung.
    ''' </summary>
    Private Function WriteNews() As String

        Dim myTable As New DataTable
        Dim blnOK As Boolean = True
        Dim strSelect As String
        Dim myCmd As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim aktDatarow As DataRow
        Dim aktDatacolumn As DataColumn
        Dim newDatarow As DataRow
        Dim aktDatatable As DataTable = dsUpdate.Tables("staLizenzenNews")

        ' As in the other steps, this selection sets only the progress maximum, while the loop
        ' covers every row.
        Dim aktDatarows() As DataRow = aktDatatable.Select("upAenderung = True")
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktDatarows.Length
        Dim lngPosition As Long = 0
        subMeldung("News werden überprüft")
        For Each aktDatarow In aktDatatable.Rows
            blnOK = True
            If blnOK Then
                If aktDatarow("upNeu") = True Then
                    'neuer Artikel
                    Try

                        strSelect = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSelect = strSelect & " FROM staLizenzenNews"
                        strSelect = strSelect & " WHERE IDLizenzenNews IS NULL"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    newDatarow = myTable.NewRow
                    newDatarow.BeginEdit()
                    For Each aktDatacolumn In myTable.Columns
                        newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                    Next
                    newDatarow.EndEdit()
                    myTable.Rows.Add(newDatarow)

                    strSelect = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                    strSelect = strSelect & " FROM staLizenzenNews"

                    Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                    Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                    myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                    myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                    myUpdateDataAdapter.Update(myTable)
                    myTable.AcceptChanges()
                    myUpdateCommandBuilder.Dispose()
                    myUpdateDataAdapter.Dispose()
                    lngPosition = lngPosition + 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                    subMeldung("News " & aktDatarow("Bezeichnung") & " hinzugefügt")

                Else
                    'Update oder delete
                    Try

                        strSelect = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSelect = strSelect & " FROM staLizenzenNews"
                        strSelect = strSelect & " WHERE IDLizenzenNews = ?"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        ' The key value is taken straight from the update row, so the local and
                        ' update tables must use the same IDLizenzenNews values.
                        myCmd.Parameters.AddWithValue("@IDLizenzenNews", aktDatarow("IDLizenzenNews"))
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    If myTable.Rows.Count > 0 Then
                        If aktDatarow("upDelete") = True Then
                            'delete
                            newDatarow = myTable.Rows(0)
                            newDatarow.Delete()

                            strSelect = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSelect = strSelect & " FROM staLizenzenNews"

                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                            subMeldung("News " & aktDatarow("Bezeichnung") & " gelöscht")

                        Else
                            'Update
                            newDatarow = myTable.Rows(0)
                            newDatarow.BeginEdit()
                            For Each aktDatacolumn In myTable.Columns
                                newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                            Next
                            newDatarow.EndEdit()

                            strSelect = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSelect = strSelect & " FROM staLizenzenNews"

                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                            subMeldung("News " & aktDatarow("Bezeichnung") & " geändert")
                        End If
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Writes the rows of the update table vgArtikelLink into the local source vgAppArtikelLink,
    ''' keyed by IDLink, using the same per-row pattern as the other steps. Instead of a message per
    ''' row, it logs one count before the loop and one after it.
    ''' </summary>
    Private Function WriteLink() As String

        Dim myTable As New DataTable
        Dim blnOK As Boolean = True
        Dim strSelect As String
        Dim myCmd As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim aktDatarow As DataRow
        Dim aktDatacolumn As DataColumn
        Dim newDatarow As DataRow
        Dim aktDatatable As DataTable = dsUpdate.Tables("vgArtikelLink")

        Dim aktDatarows() As DataRow = aktDatatable.Select("upAenderung = True")
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktDatarows.Length
        Dim lngPosition As Long = 0

        subMeldung("Einzelbezug Links werden überprüft")
        ' lngAnz counts all rows of the table, not just the changed ones, and selects the wording:
        ' 0 prints nothing, 1 the singular text, and 3 prints "3 Einzelbezug Links werden …".
        Dim lngAnz As Long = dsUpdate.Tables("vgArtikelLink").Rows.Count
        If lngAnz > 0 Then
            If lngAnz > 1 Then
                subMeldung(lngAnz & " Einzelbezug Links werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(lngAnz & " Einzelbezug Link wird hinzugefügt, geändert oder gelöscht")
            End If
        End If
        For Each aktDatarow In aktDatatable.Rows
            blnOK = True
            If blnOK Then
                If aktDatarow("upNeu") = True Then
                    'neuer Artikel
                    Try

                        ' The local source must accept inserts, updates and deletes through the
                        ' command builder, and for the latter two it must expose a key.
                        strSelect = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSelect = strSelect & " FROM vgAppArtikelLink"
                        strSelect = strSelect & " WHERE IDLink IS NULL"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    newDatarow = myTable.NewRow
                    newDatarow.BeginEdit()
                    For Each aktDatacolumn In myTable.Columns
                        newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                    Next
                    newDatarow.EndEdit()
                    myTable.Rows.Add(newDatarow)

                    strSelect = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                    strSelect = strSelect & " FROM vgAppArtikelLink"

                    Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                    Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                    myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                    myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                    myUpdateDataAdapter.Update(myTable)
                    myTable.AcceptChanges()
                    myUpdateCommandBuilder.Dispose()
                    myUpdateDataAdapter.Dispose()
                    lngPosition = lngPosition + 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition

                Else
                    'Update oder delete
                    Try

                        strSelect = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSelect = strSelect & " FROM vgAppArtikelLink"
                        strSelect = strSelect & " WHERE IDLink = ?"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        myCmd.Parameters.AddWithValue("@IDLink", aktDatarow("IDLink"))
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    If myTable.Rows.Count > 0 Then
                        If aktDatarow("upDelete") = True Then
                            'delete
                            newDatarow = myTable.Rows(0)
                            newDatarow.Delete()

                            strSelect = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSelect = strSelect & " FROM vgAppArtikelLink"

                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition

                        Else
                            'Update
                            newDatarow = myTable.Rows(0)
                            newDatarow.BeginEdit()
                            For Each aktDatacolumn In myTable.Columns
                                newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                            Next
                            newDatarow.EndEdit()

                            strSelect = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSelect = strSelect & " FROM vgAppArtikelLink"

                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition

                        End If
                    End If
                End If
            End If
        Next

        ' The closing count repeats lngAnz, even for rows that were skipped because their key was
        ' missing locally.
        If lngAnz > 0 Then
            If lngAnz > 1 Then
                subMeldung(lngAnz & " Einzelbezug Links wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(lngAnz & " Einzelbezug Link wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes the staArtikel rows of the update data into the local staAppArtikel table. Rows
    ''' flagged upDownload with an ArtikelLink first have their file downloaded under strSYSDBPfad
    ''' and their index rebuilt. If the target path leaves that folder, the download fails or the
    ''' index cannot be written, blnOK becomes False and the database row stays untouched. A delete
    ''' also removes the article's file from disk.
    ''' </summary>
    Private Function WriteStruktur() As String

        Dim myTable As New DataTable
        Dim blnOK As Boolean = True
        Dim strSelect As String
        Dim myCmd As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim aktDatarow As DataRow
        Dim aktDatacolumn As DataColumn
        Dim newDatarow As DataRow
        Dim aktDatatable As DataTable = dsUpdate.Tables("staArtikel")

        Dim aktDatarows() As DataRow = aktDatatable.Select("upAenderung = True")
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktDatarows.Length
        Dim lngPosition As Long = 0
        subMeldung("Einzelbezug Artikel werden überprüft")

        For Each aktDatarow In aktDatatable.Rows
            blnOK = True
            ' A row with upDownload set but a DBNull ArtikelLink skips the download and still gets
            ' its database change.
            If aktDatarow("upDownload") = True Then
                If Not IsDBNull(aktDatarow("ArtikelLink")) Then
                    ' The link is appended to strSYSDBPfad as it is and the result is checked by
                    ' blnPfadInOrdner. For example, with C:\Daten\ and the link ..\x.pdf, the path
                    ' resolves to C:\x.pdf and is refused.
                    Dim strZielDatei As String = strSYSDBPfad & aktDatarow("ArtikelLink")
                    If Not blnPfadInOrdner(strSYSDBPfad, strZielDatei) Then
                        'Zielpfad liegt ausserhalb des Datenbankordners
                        blnOK = False
                        subMeldung("Artikel " & aktDatarow("ArtikelDatei") & " wurde nicht übernommen")
                    Else
                        Dim wcWriteClient As WriteClient = WriteFile("staArtikel", aktDatarow("IDArtikel"), strZielDatei, aktDatarow("ArtikelDatei"))
                        If wcWriteClient.strMeldung <> "" Then
                            'Fehlerhafte Datei
                            blnOK = False
                            subMeldung("Artikel " & aktDatarow("ArtikelDatei") & " wurde nicht übernommen")
                        Else
                            ' The index ID comes from the service's file metadata, not from the
                            ' article row. A non-empty result from WriteIndex marks the article as
                            ' failed, even though the new file is already on disk.
                            Dim strIndex As String = WriteIndex(wcWriteClient.strIDIndex)
                            If strIndex <> "" Then
                                'Fehlerhafte Datei
                                blnOK = False
                                subMeldung("Artikel " & aktDatarow("ArtikelDatei") & " wurde nicht übernommen")
                            End If
                        End If
                    End If
                End If
            End If
            ' blnOK is False only after a refused or failed download. Such rows are neither
            ' inserted, overwritten nor deleted in this run.
            If blnOK Then
                If aktDatarow("upNeu") = True Then
                    'neuer Artikel
                    Try

                        strSelect = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSelect = strSelect & " FROM staAppArtikel"
                        strSelect = strSelect & " WHERE IDArtikel IS NULL"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    newDatarow = myTable.NewRow
                    newDatarow.BeginEdit()
                    For Each aktDatacolumn In myTable.Columns
                        newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                    Next
                    newDatarow.EndEdit()
                    myTable.Rows.Add(newDatarow)

                    strSelect = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                    strSelect = strSelect & " FROM staAppArtikel"

                    Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                    Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                    myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                    myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                    myUpdateDataAdapter.Update(myTable)
                    myTable.AcceptChanges()
                    myUpdateCommandBuilder.Dispose()
                    myUpdateDataAdapter.Dispose()
                    lngPosition = lngPosition + 1
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                    subMeldung("Einzelbezug Artikel " & aktDatarow("Bezeichnung") & " hinzugefügt")
                Else
                    'Update oder delete
                    Try

                        strSelect = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSelect = strSelect & " FROM staAppArtikel"
                        strSelect = strSelect & " WHERE IDArtikel = ?"

                        myCmd = New OleDbCommand(strSelect, myConnData)
                        myCmd.Parameters.AddWithValue("@IDArtikel", aktDatarow("IDArtikel"))
                        myTable.Dispose()
                        myTable = New DataTable
                        myDataAdapter = New OleDbDataAdapter(myCmd)
                        myDataAdapter.Fill(myTable)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        myDataAdapter.Dispose()
                        myCmd.Dispose()
                    End Try

                    If myTable.Rows.Count > 0 Then
                        If aktDatarow("upDelete") = True Then
                            'delete
                            Dim strArtikeldatei As String = ""
                            ' ArtikelDatei must be read before Delete, because a row marked
                            ' Deleted no longer exposes its current values.
                            newDatarow = myTable.Rows(0)
                            If Not IsDBNull(newDatarow("ArtikelDatei")) Then
                                strArtikeldatei = newDatarow("ArtikelDatei")
                            End If
                            newDatarow.Delete()

                            strSelect = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSelect = strSelect & " FROM staAppArtikel"

                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            Try
                                ' After the database delete, the file strSYSDBPfad\ArtikelDatei is
                                ' removed if it lies inside the database folder and exists. File
                                ' errors are ignored, so the delete still counts as done.
                                If strArtikeldatei <> "" AndAlso blnPfadInOrdner(strSYSDBPfad, strSYSDBPfad & "\" & strArtikeldatei) Then
                                    If File.Exists(strSYSDBPfad & "\" & strArtikeldatei) Then
                                        File.Delete(strSYSDBPfad & "\" & strArtikeldatei)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                            subMeldung("Einzelbezug Artikel " & aktDatarow("Bezeichnung") & " gelöscht")

                        Else
                            'Update
                            newDatarow = myTable.Rows(0)
                            ' Overwrites every local column with the update row, so a changed
                            ' ArtikelLink or ArtikelDatei takes effect in the database.
                            newDatarow.BeginEdit()
                            For Each aktDatacolumn In myTable.Columns
                                newDatarow(aktDatacolumn.ColumnName) = aktDatarow(aktDatacolumn.ColumnName)
                            Next
                            newDatarow.EndEdit()

                            strSelect = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSelect = strSelect & " FROM staAppArtikel"

                            Dim myUpdateDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(strSelect, myConnData)
                            Dim myUpdateCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(myUpdateDataAdapter)
                            myUpdateDataAdapter.InsertCommand = myUpdateCommandBuilder.GetInsertCommand
                            myUpdateDataAdapter.UpdateCommand = myUpdateCommandBuilder.GetUpdateCommand
                            myUpdateDataAdapter.Update(myTable)
                            myTable.AcceptChanges()
                            myUpdateCommandBuilder.Dispose()
                            myUpdateDataAdapter.Dispose()
                            lngPosition = lngPosition + 1
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = lngPosition
                            subMeldung("Einzelbezug Artikel " & aktDatarow("Bezeichnung") & " geändert")

                        End If
                    End If
                End If
            End If
        Next

    End Function

End Module

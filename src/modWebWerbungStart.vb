' Fetches HTML text for the start form from a server. WebWerbungStart clears the form's
' strCopyHTMLText and lets GetHTMLReaderStart fill it from the response body. It then reports
' progress on the background worker so the start form can pick up the text. GetHTMLReaderStart
' posts an encrypted, pipe-separated description of the licence data and the client machine,
' optionally through a configured proxy. It reads the reply's status headers before deciding
' whether to read the body.
Imports System.Windows.Forms
Imports System.IO
Imports System.Net

Module modWebWerbungStart
    Private Structure Aktivierung
        Public bolNeueDaten As Boolean
        Public strMeldung As String
    End Structure
    ''' <summary>
    ''' Always returns True, whatever the request did. The caller learns the outcome only through
    ''' strCopyHTMLText, which stays empty if the request failed or was refused.
    ''' </summary>
    Public Function WebWerbungStart(ByRef frmAktStart As frmStart, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker) As Boolean
        Dim bolReturn As Boolean = False
        ' Cleared first so that a failed fetch cannot leave text from an earlier run in place.
        frmAktStart.strCopyHTMLText = ""
        GetHTMLReaderStart(frmAktStart)
        ' Signals the worker's ProgressChanged handler once the text has been set.
        bgwCopyThread.ReportProgress(0)
        Application.DoEvents()
        bolReturn = True
        Return bolReturn
    End Function
    ''' <summary>
    ''' Any error while building or sending the request, or while reading its headers, leaves
    ''' silently through the inner Catch. Errors after that point show a message box.
    ''' </summary>
    Private Function GetHTMLReaderStart(ByRef frmAktStart As frmStart) As Boolean
        Try
            Dim strXMLPost As String = ""
            Dim strFehlerMeldung As String = ""
            Dim strMeldung As String = ""
            Dim req As System.Net.HttpWebRequest
            Dim m_resp As HttpWebResponse
            Try
                req = WebRequest.Create(strSYSGetStart)
                If strSYSProxyServer <> "" Then
                    If InStr(LCase(strSYSProxyServer), "https://") = 0 Then
                        strSYSProxyServer = Replace(strSYSProxyServer, "http://", "")
                        strSYSProxyServer = "http://" & strSYSProxyServer
                    End If

                    Dim strAuthType As String = ""
                    ' Maps the numeric setting 0 to 9 onto authentication scheme names for the
                    ' credential cache. Any other value leaves the scheme name empty.
                    Select Case strSYSProxyAuthType
                        Case 0 : strAuthType = "Anonymous"
                        Case 1 : strAuthType = "Basic"
                        Case 2 : strAuthType = "Negotiate"
                        Case 3 : strAuthType = "Ntlm"
                        Case 4 : strAuthType = "Digest"
                        Case 5 : strAuthType = "Sicily"
                        Case 6 : strAuthType = "Dpa"
                        Case 7 : strAuthType = "Msn"
                        Case 8 : strAuthType = "External"
                        Case 9 : strAuthType = "Kerberos"
                    End Select

                    ' The True argument makes the request bypass the proxy for local addresses.
                    req.Proxy = New System.Net.WebProxy(strSYSProxyServer, True)
                    If Trim(strSYSProxyDomain) <> "" Then
                        Dim creds As New System.Net.CredentialCache()
                        creds.Add(New Uri(strSYSProxyServer), strAuthType, New System.Net.NetworkCredential(Trim(strSYSProxyDomain) & "\" & strSYSProxyUser, strSYSProxyPassword))
                        req.Proxy.Credentials = creds
                    Else
                        Dim creds As New System.Net.CredentialCache()
                        creds.Add(New Uri(strSYSProxyServer), strAuthType, New System.Net.NetworkCredential(strSYSProxyUser, strSYSProxyPassword))
                        req.Proxy.Credentials = creds
                    End If
                    ' Through a proxy, the request uses HTTP 1.0 without a persistent connection.
                    req.KeepAlive = False
                    req.ProtocolVersion = Net.HttpVersion.Version10
                Else
                    ' Without a configured proxy, the default proxy is given the current Windows
                    ' user's credentials.
                    req.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                End If
                req.UserAgent = "SellaRenClient"
                req.Method = "POST"
                req.ContentType = "application/x-www-form-urlencoded"


                Dim strClientKunde As String = ""
                Dim strClientOrt As String = ""
                Dim strClientLizenzkey As String = ""
                Dim strClientRegistrierkey As String = ""
                Dim strClientFreischaltkey As String = ""
                Dim strClientRechnerName As String = ""
                Dim strClientDomainName As String = ""
                Dim strClientUserName As String = ""
                Dim strCryptText As String

                ' Each client value comes from the strSYS setting when that is non-empty, and
                ' otherwise from the matching strSYSApp value.
                If strSYSKunde <> "" Then
                    strClientKunde = strSYSKunde
                Else
                    strClientKunde = strSYSAppKunde
                End If
                If strSYSOrt <> "" Then
                    strClientOrt = strSYSOrt
                Else
                    strClientOrt = strSYSAppOrt
                End If
                If strSYSLizenzkey <> "" Then
                    strClientLizenzkey = strSYSLizenzkey
                Else
                    strClientLizenzkey = strSYSAppLizenzkey
                End If
                If strSYSRegistrierkey <> "" Then
                    strClientRegistrierkey = strSYSRegistrierkey
                Else
                    strClientRegistrierkey = strSYSAppRegistrierkey
                End If
                If strSYSLizenzkey <> "" Then
                    strClientLizenzkey = strSYSLizenzkey
                Else
                    strClientLizenzkey = strSYSAppLizenzkey
                End If
                If strSYSFreischaltkey <> "" Then
                    strClientFreischaltkey = strSYSFreischaltkey
                Else
                    strClientFreischaltkey = strSYSAppFreischaltkey
                End If
                Try
                    ' The machine, domain and user names are cut to 50 characters, and each
                    ' becomes empty if reading it throws.
                    strClientRechnerName = System.Environment.MachineName
                    If strClientRechnerName.Length > 50 Then
                        strClientRechnerName = strClientRechnerName.Substring(0, 50)
                    End If
                Catch ex As Exception
                    strClientRechnerName = ""
                End Try
                Try
                    strClientDomainName = System.Environment.UserDomainName
                    If strClientDomainName.Length > 50 Then
                        strClientDomainName = strClientDomainName.Substring(0, 50)
                    End If
                Catch ex As Exception
                    strClientDomainName = ""
                End Try
                Try
                    strClientUserName = System.Environment.UserName
                    If strClientUserName.Length > 50 Then
                        strClientUserName = strClientUserName.Substring(0, 50)
                    End If
                Catch ex As Exception
                    strClientUserName = ""
                End Try


                ' The payload starts with ID| and holds one key=value pair per field, each ended
                ' by a pipe, for example strOrt=X|. The whole text goes through strEncrypt before
                ' being UTF-8 encoded.
                strCryptText = "ID" & "|"
                strCryptText = strCryptText & "strName=" & strClientKunde & "|"
                strCryptText = strCryptText & "strOrt=" & strClientOrt & "|"
                strCryptText = strCryptText & "strMachineID=" & strSYSMachineID & "|"
                strCryptText = strCryptText & "strLizenzkey=" & strClientLizenzkey & "|"
                strCryptText = strCryptText & "strRegistrierkey=" & strClientRegistrierkey & "|"
                strCryptText = strCryptText & "strFreischaltkey=" & strClientFreischaltkey & "|"
                strCryptText = strCryptText & "strClientRechnerName=" & strClientRechnerName & "|"
                strCryptText = strCryptText & "strClientDomainName=" & strClientDomainName & "|"
                strCryptText = strCryptText & "strClientUserName=" & strClientUserName & "|"
                strCryptText = strCryptText & "strReaderVersion=" & strSYSSeltaTiaVersion & "|"

                strCryptText = strEncrypt(strCryptText)
                Dim postBytes As Byte()
                postBytes = Text.Encoding.UTF8.GetBytes(strCryptText)
                ' ContentLength must be set before GetRequestStream is called, and it must equal
                ' the number of bytes written.
                req.ContentLength = postBytes.Length

                Dim requestStream As Stream
                requestStream = req.GetRequestStream()
                requestStream.Write(postBytes, 0, postBytes.Length)
                requestStream.Close()


                m_resp = req.GetResponse()

                ' The server reports its outcome in the ErrMeldung and Meldung response headers;
                ' other headers are ignored.
                For Each strKey As String In m_resp.Headers.AllKeys
                    Select Case strKey
                        Case "ErrMeldung" : strFehlerMeldung = Trim(m_resp.Headers(strKey) & System.Environment.NewLine)
                        Case "Meldung" : strMeldung = Trim(m_resp.Headers(strKey) & System.Environment.NewLine)
                    End Select
                Next strKey
            Catch ex As Exception
                Exit Function
            End Try

            ' Only header values longer than two characters are passed to strClientInfoDecrypt.
            If strFehlerMeldung <> "" And strFehlerMeldung.Length > 2 Then
                strFehlerMeldung = strClientInfoDecrypt(strFehlerMeldung)
            End If
            If strMeldung <> "" And strMeldung.Length > 2 Then
                strMeldung = strClientInfoDecrypt(strMeldung)
            End If
            ' A decrypted error text equal to FEHLER means the body is not read, so
            ' strCopyHTMLText stays empty. Otherwise the whole body is read as UTF-8.
            If strFehlerMeldung <> "FEHLER" Then
                Dim receiveStream As Stream = m_resp.GetResponseStream()
                Dim encode As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
                Dim readStream As New StreamReader(receiveStream, encode)
                Try
                    frmAktStart.strCopyHTMLText = readStream.ReadToEnd
                Finally
                    ' The response stream is closed in Finally, so it is released even when
                    ' reading the body fails.
                    m_resp.GetResponseStream.Close()
                End Try
            End If
            m_resp.Close()
            m_resp = Nothing
            req = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "RENBEDOR Reader")
        End Try
        Application.DoEvents()
    End Function
End Module

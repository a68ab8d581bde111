' Stand-in for the web service MISALORService (src/Reference.vb, SOAP 1.1) and for the download
' server (getit.aspx, getstart.aspx, the reader download). The program reaches it as its HTTP proxy
' (Settings.xml ProxyServer = 127.0.0.1:PORT). Every answer comes from the data folder named on the
' command line: MISALOR2.fgd, FGSVIG.fgd, FGSVIS.fgd (SQLite files in the program's schema), the
' documents beside them (ArtikelDatei), Start.html (the web start page) and Reader\<Version>\<file>
' (the reader installer). Problem reports are stored in Problemmeldungen\. Licence methods always
' refuse.
' Start: mono MISALORService.exe PORT DATENORDNER
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Xml.Serialization
Imports Mono.Data.Sqlite

<XmlType([Namespace]:="http://msdn.microsoft.com/vbasic/")>
Public Class ReaderVersion
    Public strMeldung As String
    Public strVersion As String
    Public strPfad As String
    Public dblFileSize As Long
End Class

Module modMISALORService
    Private Const NS As String = "http://msdn.microsoft.com/vbasic/"
    Private Const SOAPNS As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const LIZENZMELDUNG As String = "Die Lizenz wurde vom MISALOR-Service nicht bestätigt. Dieser Server vergibt, prüft und verlängert keine Lizenzen."
    Private strDatenPfad As String

    Sub Main(args() As String)
        If args.Length <> 2 OrElse Not Directory.Exists(args(1)) Then
            Console.Error.WriteLine("Aufruf: mono MISALORService.exe PORT DATENORDNER")
            Environment.Exit(2)
        End If
        strDatenPfad = Path.GetFullPath(args(1)).TrimEnd("/"c)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("MISALORService auf Port " & args(0) & ", Daten: " & strDatenPfad)
        Do
            Threading.ThreadPool.QueueUserWorkItem(AddressOf Bearbeiten, listener.GetContext())
        Loop
    End Sub

    Private Sub Bearbeiten(state As Object)
        Dim ctx As HttpListenerContext = CType(state, HttpListenerContext)
        Dim strPfad As String = ctx.Request.Url.AbsolutePath
        Dim strWas As String = ""
        Try
            If strPfad.EndsWith(".asmx", StringComparison.OrdinalIgnoreCase) Then
                strWas = SoapBearbeiten(ctx)
            ElseIf strPfad.EndsWith("/getit.aspx", StringComparison.OrdinalIgnoreCase) Then
                GetIt(ctx)
            ElseIf strPfad.EndsWith("/getstart.aspx", StringComparison.OrdinalIgnoreCase) Then
                GetStart(ctx)
            ElseIf strPfad.StartsWith("/Reader/", StringComparison.OrdinalIgnoreCase) Then
                ReaderDownload(ctx)
            Else
                ctx.Response.StatusCode = 404
            End If
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
            Try
                ' A call that throws ends here with status 500 and an empty body, whereas an
                ' ASP.NET web service answers a SOAP call that throws with a soap:Server fault
                ' inside the envelope.
                ctx.Response.StatusCode = 500
            Catch
            End Try
        End Try
        Console.WriteLine(Now.ToString("s") & " " & ctx.Request.HttpMethod & " " & ctx.Request.RawUrl & " " & strWas & " -> " & ctx.Response.StatusCode)
        ctx.Response.Close()
    End Sub

    Private Sub Senden(ctx As HttpListenerContext, bytDaten() As Byte, strTyp As String)
        ctx.Response.ContentType = strTyp
        ctx.Response.ContentLength64 = bytDaten.Length
        ctx.Response.OutputStream.Write(bytDaten, 0, bytDaten.Length)
    End Sub

#Region "SOAP"
    ' Returns the method name for the log.
    Private Function SoapBearbeiten(ctx As HttpListenerContext) As String
        Dim doc As New XmlDocument
        doc.Load(ctx.Request.InputStream)
        Dim nsm As New XmlNamespaceManager(doc.NameTable)
        nsm.AddNamespace("soap", SOAPNS)
        Dim req As XmlElement = CType(doc.SelectSingleNode("/soap:Envelope/soap:Body/*", nsm), XmlElement)
        Dim p = Function(strName As String) If(req(strName, NS) Is Nothing, "", req(strName, NS).InnerText)
        Dim ergebnis As Object
        ' The method is picked only by the local name of the first element in the SOAP body, and
        ' the SOAPAction header is never read; an ASP.NET web service by default routes a request
        ' by that header instead.
        Select Case req.LocalName
            Case "CheckSoftware"
                ergebnis = CheckSoftware(CShort(p("intProgrammart")))
            Case "CheckReaderVersion"
                ' the host the program asked for (the proxy form of the request names it)
                ergebnis = CheckReaderVersion(If(ctx.Request.RawUrl.StartsWith("http"), New Uri(ctx.Request.RawUrl), ctx.Request.Url).Authority)
            Case "UpdateStart"
                ergebnis = UpdateStart(p("strMachineID"), DataSetParameter(req, "dsClientDaten"))
            Case "UpdateProduktgruppenDaten"
                Dim ds As New DataSet("dsServerDaten")
                ds.Tables.Add(Abfrage("MISALOR2.fgd", "vgProduktgruppe", "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv FROM vgProduktgruppe"))
                ergebnis = New UpdateWebDetail With {.strMeldung = "", .dsServerDaten = ds}
            Case "UpdateServerDaten"
                ergebnis = UpdateServerDaten(p("strIDProduktgruppe"), p("strLizenzkey"))
            Case "UpdateGetFileDaten"
                ergebnis = UpdateGetFileDaten(p("strDatatableName"), p("strIDFilename"))
            Case "UpdateGetFileIndex"
                ergebnis = UpdateGetFileIndex(p("strIDFilename"))
            Case "AppProblemMeldung"
                ergebnis = AppProblemMeldung({"strName", p("strName"), "strOrt", p("strOrt"), "strMachineID", p("strMachineID"), "strLizenzkey", p("strLizenzkey"), "strRegistrierkey", p("strRegistrierkey"), "strFreischaltkey", p("strFreischaltkey")}, DataSetParameter(req, "dsClientDaten"))
            Case "ShowLicense", "AktivateLicense", "ReAktivateLicense"
                ergebnis = New LizenzWebDetail With {.strMeldung = LIZENZMELDUNG}
            Case "CheckLizenz"
                ergebnis = New CheckLizenzDetail With {.bolGueltig = False, .strMeldung = LIZENZMELDUNG}
            Case "AktivateAppLicense"
                ergebnis = New AppLizenzWebDetail With {.strMeldung = LIZENZMELDUNG}
            Case "DeAktivateAppLicense"
                ergebnis = False
            Case "CheckAppLizenz"
                ergebnis = New CheckAppLizenzDetail With {.bolGueltig = False, .strMeldung = LIZENZMELDUNG}
            Case Else
                ctx.Response.StatusCode = 500
                ergebnis = Nothing
        End Select

        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SOAPNS)
            w.WriteStartElement("Body", SOAPNS)
            If ergebnis Is Nothing Then
                w.WriteStartElement("Fault", SOAPNS)
                w.WriteElementString("faultcode", "soap:Client")
                w.WriteElementString("faultstring", "Unbekannte Methode " & req.LocalName)
            Else
                w.WriteStartElement(req.LocalName & "Response", NS)
                Dim xs As New XmlSerializer(ergebnis.GetType(), New XmlRootAttribute(req.LocalName & "Result") With {.Namespace = NS})
                xs.Serialize(w, ergebnis)
            End If
            w.WriteEndDocument()
        End Using
        Senden(ctx, ms.ToArray(), "text/xml; charset=utf-8")
        Return req.LocalName
    End Function

    Private Function DataSetParameter(req As XmlElement, strName As String) As DataSet
        If req(strName, NS) Is Nothing Then Return Nothing
        Dim xs As New XmlSerializer(GetType(DataSet), New XmlRootAttribute(strName) With {.Namespace = NS})
        Return CType(xs.Deserialize(New XmlNodeReader(req(strName, NS))), DataSet)
    End Function
#End Region

#Region "Daten"
    Private Function Abfrage(strDatei As String, strTabelle As String, strSQL As String, ParamArray werte() As Object) As DataTable
        Using con As New SqliteConnection("Data Source=" & Path.Combine(strDatenPfad, strDatei) & ";FailIfMissing=True;Read Only=True")
            con.Open()
            Using cmd As New SqliteCommand(strSQL, con)
                For Each wert In werte
                    cmd.Parameters.Add(New SqliteParameter With {.Value = wert})
                Next
                Dim dt As New DataTable(strTabelle)
                Using da As New SqliteDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Using
    End Function

    Private Function CheckSoftware(intProgrammart As Short) As Double
        Dim dt As DataTable = Abfrage("MISALOR2.fgd", "vgSoftwareServer", "SELECT Version FROM vgSoftwareServer WHERE IDSoftwareServer = ?", intProgrammart)
        If dt.Rows.Count = 0 OrElse Convert.ToString(dt.Rows(0)(0)) = "" Then Return 0
        Return Convert.ToDouble(dt.Rows(0)(0))
    End Function

    ' The client info the program sends (Name/Inhalt, encrypted) must name the calling machine.
    Private Function UpdateStart(strMachineID As String, dsClient As DataSet) As UpdateWebBegin
        Dim ub As New UpdateWebBegin With {.bolInOrdnung = False, .strMeldung = "Die Client-Informationen fehlen oder passen nicht zum Rechner."}
        If dsClient Is Nothing OrElse Not dsClient.Tables.Contains("ClientInfo") Then Return ub
        For Each dr As DataRow In dsClient.Tables("ClientInfo").Rows
            If strClientInfoDecrypt(dr("Name").ToString()) = "IDMachine" AndAlso strClientInfoDecrypt(dr("Inhalt").ToString()) = strMachineID Then
                ub.bolInOrdnung = True
                ub.strMeldung = ""
            End If
        Next
        Return ub
    End Function

    ' A product group gets the whole catalogue (the nine tables MakeServerClientAbgleich compares);
    ' without one (single-purchase licence) the four tables of MakeAppServerClientAbgleich, limited to
    ' the articles of the server's staAppLizenzen row with that licence key.
    Private Function UpdateServerDaten(strIDProduktgruppe As String, strLizenzkey As String) As UpdateWebDetail
        Const ARTIKEL As String = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv FROM "
        Const LINK As String = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum FROM "
        Const NEWS As String = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon FROM staLizenzenNews"
        Const APPARTIKEL As String = " WHERE IDArtikel IN (SELECT IDArtikel FROM staAppLizenzenArtikel WHERE IDAppLizenzen IN (SELECT IDAppLizenzen FROM staAppLizenzen WHERE Lizenzkey = ?))"
        Dim uw As New UpdateWebDetail With {.strMeldung = ""}
        Dim strTabellen() As String
        If strIDProduktgruppe <> "" Then
            If Abfrage("MISALOR2.fgd", "vgProduktgruppe", "SELECT IDProduktgruppe FROM vgProduktgruppe WHERE IDProduktgruppe = ?", strIDProduktgruppe).Rows.Count = 0 Then
                uw.strMeldung = "Die Produktgruppe ist auf dem MISALOR-Server nicht vorhanden."
                Return uw
            End If
            strTabellen = {"vgProduktgruppe", "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv FROM vgProduktgruppe",
                "staCDProduktion", "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv FROM staCDProduktion",
                "staLizenzenNews", NEWS,
                "vgArtikelLink", LINK & "vgArtikelLink",
                "vgArtikelGruppe", "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung FROM vgArtikelGruppe",
                "staArtikelArtikelgruppen", "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe FROM staArtikelArtikelgruppen",
                "vgArtikelSuchbegriff", "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung FROM vgArtikelSuchbegriff",
                "staArtikelArtikelSuchbegriff", "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff FROM staArtikelArtikelSuchbegriff",
                "staArtikel", ARTIKEL & "staArtikel"}
        Else
            If Abfrage("MISALOR2.fgd", "staAppLizenzen", "SELECT IDAppLizenzen FROM staAppLizenzen WHERE Lizenzkey = ?", strLizenzkey).Rows.Count = 0 Then
                uw.strMeldung = "Die Einzelbezugs-Lizenz ist auf dem MISALOR-Server nicht vorhanden."
                Return uw
            End If
            strTabellen = {"staAppLizenzenArtikel", "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv FROM staAppLizenzenArtikel WHERE IDAppLizenzen IN (SELECT IDAppLizenzen FROM staAppLizenzen WHERE Lizenzkey = ?)",
                "staLizenzenNews", NEWS,
                "vgArtikelLink", LINK & "vgAppArtikelLink" & APPARTIKEL,
                "staArtikel", ARTIKEL & "staAppArtikel" & APPARTIKEL}
        End If
        uw.dsServerDaten = New DataSet("dsServerDaten")
        For i As Integer = 0 To strTabellen.Length - 1 Step 2
            Dim strSQL As String = strTabellen(i + 1)
            uw.dsServerDaten.Tables.Add(If(strSQL.Contains("?"), Abfrage("MISALOR2.fgd", strTabellen(i), strSQL, strLizenzkey), Abfrage("MISALOR2.fgd", strTabellen(i), strSQL)))
        Next
        Return uw
    End Function

    ' The document of an article (staArtikel, else staAppArtikel): its file in the data folder, or
    ' Nothing.
    Private Function ArtikelDatei(strDatatableName As String, strIDArtikel As String) As String
        If strDatatableName <> "staArtikel" Then Return Nothing
        For Each strTabelle In {"staArtikel", "staAppArtikel"}
            Dim dt As DataTable = Abfrage("MISALOR2.fgd", strTabelle, "SELECT ArtikelDatei FROM " & strTabelle & " WHERE IDArtikel = ?", strIDArtikel)
            If dt.Rows.Count > 0 AndAlso Convert.ToString(dt.Rows(0)(0)) <> "" Then
                Dim strDatei As String = Path.GetFullPath(Path.Combine(strDatenPfad, dt.Rows(0)(0).ToString().Replace("\", "/").TrimStart("/"c)))
                Return If(strDatei.StartsWith(strDatenPfad & "/") AndAlso File.Exists(strDatei), strDatei, Nothing)
            End If
        Next
        Return Nothing
    End Function

    Private Function UpdateGetFileDaten(strDatatableName As String, strIDFilename As String) As UpdateWebFileDaten
        Dim strDatei As String = ArtikelDatei(strDatatableName, strIDFilename)
        If strDatei Is Nothing Then Return New UpdateWebFileDaten With {.bolInOrdnung = False, .strMeldung = "Das Dokument ist auf dem MISALOR-Server nicht vorhanden."}
        Return New UpdateWebFileDaten With {.bolInOrdnung = True, .strMeldung = "", .dblFileSize = New FileInfo(strDatei).Length,
            .strName = Path.GetFileName(strDatei), .strIDIndex = strIDFilename, .strMD5 = MD5FileHash(strDatei)}
    End Function

    Private Function UpdateGetFileIndex(strIDArtikel As String) As UpdateWebFileIndexDetail
        If ArtikelDatei("staArtikel", strIDArtikel) Is Nothing Then Return New UpdateWebFileIndexDetail With {.bolInOrdnung = False, .strMeldung = "Zum Dokument gibt es auf dem MISALOR-Server keinen Index."}
        Dim ds As New DataSet("dsIndex")
        ds.Tables.Add(Abfrage("FGSVIG.fgd", "staArtikelInhalt", "SELECT ID, IDArtikel, Inhalt FROM staArtikelInhalt WHERE IDArtikel = ?", strIDArtikel))
        ds.Tables.Add(Abfrage("FGSVIS.fgd", "staArtikelInhaltSeiten", "SELECT ID, IDArtikel, Seite, Inhalt FROM staArtikelInhaltSeiten WHERE IDArtikel = ? ORDER BY Seite", strIDArtikel))
        Return New UpdateWebFileIndexDetail With {.bolInOrdnung = True, .strMeldung = "", .dsIndex = ds}
    End Function

    ' Stores the report, decrypted, as Problemmeldungen\<time>.xml.
    Private Function AppProblemMeldung(strAbsender() As String, dsMeldung As DataSet) As UpdateWebBegin
        If dsMeldung Is Nothing OrElse dsMeldung.Tables.Count = 0 Then Return New UpdateWebBegin With {.bolInOrdnung = False, .strMeldung = "Es wurde keine Problemmeldung übertragen."}
        Dim dt As New DataTable("Problemmeldung")
        dt.Columns.Add("Name")
        dt.Columns.Add("Inhalt")
        For i As Integer = 0 To strAbsender.Length - 1 Step 2
            dt.Rows.Add(strAbsender(i), strAbsender(i + 1))
        Next
        For Each dr As DataRow In dsMeldung.Tables(0).Rows
            dt.Rows.Add(strClientInfoDecrypt(dr("Name").ToString()), If(IsDBNull(dr("Inhalt")), "", strClientInfoDecrypt(dr("Inhalt").ToString())))
        Next
        Dim strOrdner As String = Path.Combine(strDatenPfad, "Problemmeldungen")
        Directory.CreateDirectory(strOrdner)
        dt.WriteXml(Path.Combine(strOrdner, Now.ToString("yyyyMMdd-HHmmss-fffffff") & ".xml"))
        Return New UpdateWebBegin With {.bolInOrdnung = True, .strMeldung = ""}
    End Function
#End Region

#Region "Reader"
    ' The highest version folder under Reader\ that holds a file; its first file is the download.
    Private Function CheckReaderVersion(strHost As String) As ReaderVersion
        Dim strOrdner As String = Path.Combine(strDatenPfad, "Reader")
        Dim verNeu As Version = Nothing
        Dim strNeu As String = Nothing
        If Directory.Exists(strOrdner) Then
            For Each strVersion In Directory.GetDirectories(strOrdner)
                Dim ver As Version = Nothing
                If Version.TryParse(Path.GetFileName(strVersion), ver) AndAlso Directory.GetFiles(strVersion).Length > 0 AndAlso (verNeu Is Nothing OrElse ver > verNeu) Then
                    verNeu = ver
                    strNeu = Directory.GetFiles(strVersion).OrderBy(Function(s) s).First()
                End If
            Next
        End If
        If strNeu Is Nothing Then Return New ReaderVersion With {.strMeldung = "Es ist keine Reader-Version vorhanden.", .strVersion = strClientInfoEncrypt(""), .strPfad = strClientInfoEncrypt("")}
        Dim strVer As String = Path.GetFileName(Path.GetDirectoryName(strNeu))
        Return New ReaderVersion With {.strMeldung = "", .strVersion = strClientInfoEncrypt(strVer), .dblFileSize = New FileInfo(strNeu).Length,
            .strPfad = strClientInfoEncrypt("http://" & strHost & "/Reader/" & Uri.EscapeDataString(strVer) & "/" & Uri.EscapeDataString(Path.GetFileName(strNeu)))}
    End Function

    Private Sub ReaderDownload(ctx As HttpListenerContext)
        Dim strDatei As String = Path.GetFullPath(Path.Combine(strDatenPfad, Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath).TrimStart("/"c)))
        If strDatei.StartsWith(Path.Combine(strDatenPfad, "Reader") & "/") AndAlso File.Exists(strDatei) Then
            Senden(ctx, File.ReadAllBytes(strDatei), "application/octet-stream")
        Else
            ctx.Response.StatusCode = 404
        End If
    End Sub
#End Region

#Region "getit.aspx, getstart.aspx"
    ' The POST body: strEncrypt("ID|key=value|key=value...").
    Private Function Anfrage(ctx As HttpListenerContext) As Dictionary(Of String, String)
        Dim strText As String
        Using sr As New StreamReader(ctx.Request.InputStream, Text.Encoding.UTF8)
            strText = strDecrypt(sr.ReadToEnd())
        End Using
        Dim werte As New Dictionary(Of String, String)
        For Each strTeil In strText.Split("|"c)
            Dim i As Integer = strTeil.IndexOf("="c)
            If i > 0 Then werte(strTeil.Substring(0, i)) = strTeil.Substring(i + 1)
        Next
        Return werte
    End Function

    Private Sub GetIt(ctx As HttpListenerContext)
        Dim werte As Dictionary(Of String, String) = Anfrage(ctx)
        Dim strIDArtikel As String = If(werte.ContainsKey("strIDFilename"), werte("strIDFilename"), "")
        Dim strDatei As String = ArtikelDatei(If(werte.ContainsKey("strDatatableName"), werte("strDatatableName"), ""), strIDArtikel)
        If strDatei Is Nothing Then
            ctx.Response.AddHeader("IDDocu", strClientInfoEncrypt("FEHLER"))
            ctx.Response.AddHeader("Meldung", strClientInfoEncrypt("Das Dokument ist auf dem MISALOR-Server nicht vorhanden."))
            Senden(ctx, New Byte() {}, "text/plain")
        Else
            ctx.Response.AddHeader("IDDocu", strClientInfoEncrypt(strIDArtikel))
            ctx.Response.AddHeader("DocuName", strClientInfoEncrypt(Path.GetFileName(strDatei)))
            ctx.Response.AddHeader("Meldung", strClientInfoEncrypt(""))
            Senden(ctx, File.ReadAllBytes(strDatei), "application/octet-stream")
        End If
    End Sub

    ' The request must decrypt; the start page is Start.html of the data folder, sent as Base64.
    Private Sub GetStart(ctx As HttpListenerContext)
        Anfrage(ctx)
        Dim strDatei As String = Path.Combine(strDatenPfad, "Start.html")
        If Not File.Exists(strDatei) Then
            ctx.Response.AddHeader("ErrMeldung", strClientInfoEncrypt("FEHLER"))
            ctx.Response.AddHeader("Meldung", strClientInfoEncrypt("Es ist keine Startseite vorhanden."))
            Senden(ctx, New Byte() {}, "text/plain")
        Else
            ctx.Response.AddHeader("ErrMeldung", strClientInfoEncrypt(""))
            ctx.Response.AddHeader("Meldung", strClientInfoEncrypt(""))
            Senden(ctx, Text.Encoding.UTF8.GetBytes(Convert.ToBase64String(File.ReadAllBytes(strDatei))), "text/plain")
        End If
    End Sub
#End Region
End Module

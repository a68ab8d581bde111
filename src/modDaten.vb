' Loads licence, production, news, article, link, group and search-term data from an OLE DB source
' into shared DataTables once, and serves every later article list from memory. MakeStart opens
' one connection, fills each table in a fixed order, evaluates licence validity into added Boolean
' columns, closes the connection and then reads the history and favourites data. MakeDatenStichtag
' derives the neu, zurueck and anzeigen flags against a cut-off date. The MakeData methods rebuild
' the single shared table dtArtikelListe in dsArtikelListe by group, search term, app licence or
' combined search. Each MakeData call clears that list first, so it only holds the latest request,
' and MakeStart must run before any of them because it creates the tables and the list's columns.
Imports System.Data.OleDb

Module modDaten

    ''' <summary>
    ''' Used only by the fill blocks of MakeStart; it is opened once there and closed and disposed
    ''' at the end of the same call.
    ''' </summary>
    Private myConn As OleDbConnection ' Objekt, das eigentliche Verbindung zur Datenquelle
    '*******************************************************************
    Public Function MakeStart() As String
        ' Returns an empty string when the connection opens and "Conn" only when Open throws. A
        ' failing fill block shows a message box and does not change the result, so a table whose
        ' query failed stays empty while the remaining tables still load.
        Dim strSQL As String

        MakeStart = ""

        ' strConnectionRead must be set before this call; a new connection object is created on
        ' every run, so calling MakeStart again reloads everything from the source.
        myConn = New OleDbConnection(strConnectionRead)

        ' Verbindung zu Datenquelle herstellen
        ' ------------------------------------------------------------
        Try
            myConn.Open()
        Catch ex As Exception
            MakeStart = "Conn"
            ' Returning here skips all disposing and reloading, so any tables from an earlier run
            ' stay as they were.
            Exit Function
        End Try
        '------------------------------------------------------------

        dtLizenzen.Dispose()
        ' The old objects are disposed before new instances are assigned, so each of these shared
        ' variables must already hold an object when MakeStart runs; dsFavoriten is only recreated
        ' below, not disposed.
        dtAppLizenzen.Dispose()
        dtProduktgruppen.Dispose()
        dtProduktionen.Dispose()
        dtNews.Dispose()
        dtAppLizenzenArtikel.Dispose()
        dtAppArtikel.Dispose()
        dtAppArtikelLink.Dispose()
        dtArtikelGruppe.Dispose()
        dtArtikelArtikelgruppen.Dispose()
        dtArtikelSuchbegriff.Dispose()
        dtArtikelArtikelSuchbegriff.Dispose()
        dtArtikelLink.Dispose()
        dtArtikel.Dispose()
        dsArtikelListe.Dispose()
        dsVerlauf.Dispose()

        '-----------------------------------------------------------------------------
        dtLizenzen = New DataTable()
        ' These tables start without a schema: each Fill below creates the columns from its
        ' query's result set, and the computed columns are appended only after the Fill.
        dtAppLizenzen = New DataTable()
        dtProduktgruppen = New DataTable()
        dtProduktionen = New DataTable()
        dtNews = New DataTable()
        dtAppLizenzenArtikel = New DataTable()
        dtAppArtikel = New DataTable()
        dtAppArtikelLink = New DataTable()
        dtArtikelGruppe = New DataTable()
        dtArtikelArtikelgruppen = New DataTable()
        dtArtikelSuchbegriff = New DataTable()
        dtArtikelArtikelSuchbegriff = New DataTable()
        dtArtikelLink = New DataTable()
        dtArtikel = New DataTable()
        '-----------------------------------------------------------------------------
        dsArtikelListe = New DataSet
        ' dsArtikelListe starts with no tables; its dtArtikelListe table is added in the last fill
        ' block.
        dsFavoriten = New DataSet
        dsVerlauf = New DataSet

        ' The ORDER BY and the DefaultView sort both use Lizenznummer, so views bound to
        ' DefaultView keep that order after later edits.
        strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Aenderung"
        strSQL = strSQL & " FROM staLizenzen"
        strSQL = strSQL & " ORDER BY Lizenznummer"

        Dim sqlCommand As New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        ' One adapter variable is reassigned by every block below, and each block creates a new
        ' command on the shared connection just before its Try.
        Dim myDataAdapter As OleDbDataAdapter

        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtLizenzen)

            dtLizenzen.DefaultView.Sort = "Lizenznummer"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            ' The disposal is repeated in Finally so that it also happens when Fill throws and the
            ' message box path is taken.
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        ' Replaces DBNull with an empty string in the text columns. Names in the Case list that
        ' the query does not select, such as LizenzkeyZusatz, never match, because Caption equals
        ' the column name unless it is set otherwise.
        For Each dtRowIn As DataRow In dtLizenzen.Rows
            dtRowIn.BeginEdit()
            For Each dtColIn As DataColumn In dtLizenzen.Columns
                Select Case dtColIn.Caption
                    Case "Name", "Ort", "Lizenzkey", "Registrierung", "Freischaltung", "LizenzkeyZusatz"
                        If IsDBNull(dtRowIn.Item(dtColIn.Caption)) Then dtRowIn.Item(dtColIn.Caption) = ""
                End Select
            Next
            dtRowIn.EndEdit()
        Next
        ' AcceptChanges marks the edited rows as unchanged, so the table carries no pending
        ' modifications.
        dtLizenzen.AcceptChanges()

        ' App licences get no DBNull replacement loop; their rows go to
        ' MakeAuswertungAppLizenzenZusatz exactly as loaded.
        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
        strSQL = strSQL & " FROM staAppLizenzen"
        strSQL = strSQL & " ORDER BY AppLizenznummer"

        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtAppLizenzen)

            dtAppLizenzen.DefaultView.Sort = "AppLizenznummer"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()

            ' Zusätzliche Columns
            dtAppLizenzen.Columns.Add("Schulversion", Type.GetType("System.Boolean"))
            ' The computed columns are DBNull in every row until MakeAuswertungAppLizenzenZusatz
            ' fills them; the same eight columns are added to dtProduktgruppen below.
            dtAppLizenzen.Columns.Add("PDFDrucken", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFSpeichern", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFSeitenSpeichern", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("PDFTextKopieren", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("Drucken", Type.GetType("System.Boolean"))
            dtAppLizenzen.Columns.Add("GueltigAb", Type.GetType("System.DateTime"))
            dtAppLizenzen.Columns.Add("Gueltig", Type.GetType("System.Boolean"))

            ' This evaluation runs inside the Try, so an exception from it, such as a non-numeric
            ' machine ID, ends in the message box instead of leaving MakeStart.
            MakeAuswertungAppLizenzenZusatz(dtAppLizenzen)
            ' ---------------------------------------------------------------
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try

        ' Joins product groups to licences on IDINTProduktgruppe. Only licences with a matching
        ' group appear, one row per licence and group pair.
        strSQL = "SELECT staLizenzen.IDLizenzen, vgProduktgruppe.IDProduktgruppe, vgProduktgruppe.IDINTProduktgruppe, vgProduktgruppe.Bezeichnung, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenznummer, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.IDLizenzart"
        strSQL = strSQL & " FROM vgProduktgruppe INNER JOIN staLizenzen ON vgProduktgruppe.IDINTProduktgruppe = staLizenzen.IDINTProduktgruppe"
        strSQL = strSQL & " ORDER BY vgProduktgruppe.IDINTProduktgruppe"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtProduktgruppen)

            dtProduktgruppen.DefaultView.Sort = "IDINTProduktgruppe"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()

            ' Zusätzliche Columns
            dtProduktgruppen.Columns.Add("Schulversion", Type.GetType("System.Boolean"))
            dtProduktgruppen.Columns.Add("PDFDrucken", Type.GetType("System.Boolean"))
            dtProduktgruppen.Columns.Add("PDFSpeichern", Type.GetType("System.Boolean"))
            dtProduktgruppen.Columns.Add("PDFSeitenSpeichern", Type.GetType("System.Boolean"))
            dtProduktgruppen.Columns.Add("PDFTextKopieren", Type.GetType("System.Boolean"))
            dtProduktgruppen.Columns.Add("Drucken", Type.GetType("System.Boolean"))
            dtProduktgruppen.Columns.Add("GueltigAb", Type.GetType("System.DateTime"))
            dtProduktgruppen.Columns.Add("Gueltig", Type.GetType("System.Boolean"))

            ' ---------------------------------------------------------------
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        ' Same DBNull replacement as for dtLizenzen, extended with False for NurArtikelgruppen and
        ' Stichtag and 0 for IDBaumArt. None of the four extra names is in the select list, so for
        ' this query only Name, Ort, Lizenzkey, Registrierung and Freischaltung change.
        ' IDINTProduktgruppe is matched only so that it is left untouched.
        For Each dtRowIn As DataRow In dtProduktgruppen.Rows
            dtRowIn.BeginEdit()
            For Each dtColIn As DataColumn In dtProduktgruppen.Columns
                Select Case dtColIn.Caption
                    Case "IDINTProduktgruppe"
                    Case "Name", "Ort", "Lizenzkey", "Registrierung", "Freischaltung", "LizenzkeyZusatz"
                        If IsDBNull(dtRowIn.Item(dtColIn.Caption)) Then dtRowIn.Item(dtColIn.Caption) = ""
                    Case "NurArtikelgruppen", "Stichtag"
                        If IsDBNull(dtRowIn.Item(dtColIn.Caption)) Then dtRowIn.Item(dtColIn.Caption) = False
                    Case "IDBaumArt"
                        If IsDBNull(dtRowIn.Item(dtColIn.Caption)) Then dtRowIn.Item(dtColIn.Caption) = 0
                End Select
            Next
            dtRowIn.EndEdit()
        Next
        dtProduktgruppen.AcceptChanges()

        ' Runs after the DBNull replacement, so the licence evaluation receives empty strings
        ' instead of DBNull for the five text fields. Unlike the app licence call it sits outside
        ' any Try, so an exception here propagates out of MakeStart.
        MakeAuswertungLizenzenZusatz(dtProduktgruppen)

        ' Productions are loaded without a filter on nAktiv and sorted by Stichdatum both in SQL
        ' and in the DefaultView.
        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
        strSQL = strSQL & " FROM staCDProduktion"
        strSQL = strSQL & " ORDER BY Stichdatum"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtProduktionen)

            dtProduktionen.DefaultView.Sort = "Stichdatum"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"
        ' The cut-off datPUBStichtag is written as a #month/day/year# literal, so only news whose
        ' Von to Bis range contains that day is loaded. A later change of datPUBStichtag does not
        ' refresh dtNews until MakeStart runs again.
        strSQL = strSQL & " WHERE Von <= #" & datPUBStichtag.Month.ToString & "/" & datPUBStichtag.Day.ToString & "/" & datPUBStichtag.Year.ToString & "# AND Bis >= #" & datPUBStichtag.Month.ToString & "/" & datPUBStichtag.Day.ToString & "/" & datPUBStichtag.Year.ToString & "#"
        strSQL = strSQL & " ORDER BY Von"
        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtNews)

            dtNews.DefaultView.Sort = "Von"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
        ' The link table between app licences and articles is loaded without a filter or ORDER BY;
        ' only its DefaultView is sorted, newest Ausgabedatum first.
        strSQL = strSQL & " FROM staAppLizenzenArtikel"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtAppLizenzenArtikel)

            dtAppLizenzenArtikel.DefaultView.Sort = "Ausgabedatum DESC"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT staAppLizenzenArtikel.IDAppLizenzenArtikel, staAppLizenzenArtikel.IDAppLizenzen, staAppLizenzenArtikel.AppLizenznummer, staAppLizenzenArtikel.IDArtikel, staAppArtikel.Artikelnr," _
         & " staAppArtikel.Abkuerzung, staAppArtikel.Sortierung, staAppArtikel.Bezeichnung, staAppArtikel.BezeichnungGB, staAppArtikel.ArtikelLink, staAppArtikel.ArtikelDatei, staAppArtikel.ArtikelExt," _
         & " staAppArtikel.md5FGD, staAppArtikel.Erstelldatum, staAppArtikel.Ausgabedatum, staAppArtikel.Aenderungsdatum, staAppArtikel.Ausserkraftdatum, staAppArtikel.Ausserkraftzahl, staAppArtikel.Ersetzt," _
         & " staAppArtikel.ErsetztDurch, staAppArtikel.Personal, staAppArtikel.NeuBis, staAppArtikel.Neu, staAppArtikel.Suchbegriffe, staAppArtikel.nAktiv"
        ' Each row is one article assigned to one app licence, so an article given to several
        ' licences appears several times. Rows whose nAktiv is neither NULL nor 0 are dropped.
        strSQL = strSQL & " FROM staAppLizenzenArtikel INNER JOIN staAppArtikel ON staAppLizenzenArtikel.IDArtikel = staAppArtikel.IDArtikel"
        strSQL = strSQL & " WHERE staAppArtikel.nAktiv IS NULL OR staAppArtikel.nAktiv = 0"
        strSQL = strSQL & " ORDER BY staAppArtikel.Ausgabedatum DESC"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtAppArtikel)

            ' neu, zurueck and anzeigen start as DBNull and are filled by MakeDatenStichtag.
            ' dtArtikelListe copies them, so MakeDatenStichtag has to run before list rows are
            ' built if the flags are to carry values.
            dtAppArtikel.Columns.Add("neu", Type.GetType("System.Boolean"))
            dtAppArtikel.Columns.Add("zurueck", Type.GetType("System.Boolean"))
            dtAppArtikel.Columns.Add("anzeigen", Type.GetType("System.Boolean"))

            dtAppArtikel.DefaultView.Sort = "Ausgabedatum DESC"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        ' Link rows for app articles, newest issue first and, for equal Ausgabedatum, newest
        ' change first.
        strSQL = strSQL & " FROM vgAppArtikelLink"
        strSQL = strSQL & " ORDER BY Ausgabedatum DESC, Aenderungsdatum DESC"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtAppArtikelLink)

            dtAppArtikelLink.DefaultView.Sort = "Ausgabedatum DESC, Aenderungsdatum DESC"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        ' Same layout and ordering for the regular article links, read from a separate view.
        strSQL = strSQL & " FROM vgArtikelLink"
        strSQL = strSQL & " ORDER BY Ausgabedatum DESC, Aenderungsdatum DESC"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtArtikelLink)

            dtArtikelLink.DefaultView.Sort = "Ausgabedatum DESC, Aenderungsdatum DESC"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
        ' Article groups carry their parent ID in IDArtikelgruppeParent and are ordered by
        ' Sortierung, then by Bezeichnung.
        strSQL = strSQL & " FROM vgArtikelGruppe"
        strSQL = strSQL & " ORDER BY Sortierung, Bezeichnung"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtArtikelGruppe)

            dtArtikelGruppe.DefaultView.Sort = "Sortierung, Bezeichnung"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
        ' Junction between articles and groups; MakeDataArtikelgruppe and its archive variant take
        ' article IDs from here.
        strSQL = strSQL & " FROM staArtikelArtikelgruppen"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtArtikelArtikelgruppen)

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
        ' Search terms sorted by name; MakeDataArtikelSuchen matches their Bezeichnung, and
        ' MakeDataArtikelSuchbegriff selects by their ID through the junction loaded next.
        strSQL = strSQL & "  FROM vgArtikelSuchbegriff"
        strSQL = strSQL & " ORDER BY Bezeichnung"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtArtikelSuchbegriff)

            dtArtikelSuchbegriff.DefaultView.Sort = "Bezeichnung"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
        strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtArtikelArtikelSuchbegriff)

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------


        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt," _
         & " md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt," _
         & " ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
        ' Main article table, restricted like dtAppArtikel to rows whose nAktiv is NULL or 0.
        ' Every list-building method reads from it, so inactive articles never reach
        ' dtArtikelListe through dtArtikel.
        strSQL = strSQL & " FROM staArtikel"
        strSQL = strSQL & " WHERE nAktiv IS NULL OR nAktiv = 0"
        strSQL = strSQL & " ORDER BY Ausgabedatum DESC"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dtArtikel)

            dtArtikel.Columns.Add("neu", Type.GetType("System.Boolean"))
            dtArtikel.Columns.Add("zurueck", Type.GetType("System.Boolean"))
            dtArtikel.Columns.Add("anzeigen", Type.GetType("System.Boolean"))

            dtArtikel.DefaultView.Sort = "Ausgabedatum DESC"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        strSQL = "SELECT IDArtikel, ArtikelDatei, Artikelnr, Abkuerzung, Bezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        strSQL = strSQL & " FROM staArtikel"
        ' With IDArtikel IS NULL, Fill mainly supplies the structure: the adapter adds the eight
        ' selected columns even when no row matches, and the MakeData methods later clear the
        ' table and fill it in memory.
        strSQL = strSQL & " WHERE IDArtikel IS NULL"

        ' Verbindung zu Datenquelle erzeugen
        ' ------------------------------------------------------------
        sqlCommand = New OleDbCommand(strSQL, myConn)   ' Command Objekt zur Datenquelle
        Try   ' Recordset ausfüllen
            dsArtikelListe.Tables.Add("dtArtikelListe")
            myDataAdapter = New OleDbDataAdapter(sqlCommand)   ' Objekt, das Datenquelle mit Recordset verbindet
            myDataAdapter.Fill(dsArtikelListe, "dtArtikelListe")

            ' Suchtext is filled only by MakeDataArtikelSuchen. Every copy loop reads the other
            ' columns by name from dtArtikel or dtAppArtikel, so each column here except Suchtext
            ' must also exist in those source tables.
            dsArtikelListe.Tables("dtArtikelListe").Columns.Add("Suchtext", Type.GetType("System.String"))
            dsArtikelListe.Tables("dtArtikelListe").Columns.Add("neu", Type.GetType("System.Boolean"))
            dsArtikelListe.Tables("dtArtikelListe").Columns.Add("zurueck", Type.GetType("System.Boolean"))
            dsArtikelListe.Tables("dtArtikelListe").Columns.Add("anzeigen", Type.GetType("System.Boolean"))

            dsArtikelListe.Tables("dtArtikelListe").DefaultView.Sort = "Bezeichnung"

            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            myDataAdapter.Dispose()
            sqlCommand.Dispose()
        End Try
        '------------------------------------------------------------

        myConn.Close()
        ' The connection lives only for the fill blocks above; history and favourites are read
        ' afterwards, once all shared tables exist.
        myConn.Dispose()

        ' Daten für die Verlaufsliste aufbereiten
        ' ------------------------------------------------------------
        VerlaufDatenfileLesen()

        ' Daten für die Favoritenliste aufbereiten
        ' ------------------------------------------------------------
        FavoritenDatenLesen()

    End Function

    ''' <summary>
    ''' Sets neu, zurueck and anzeigen on every row of dtArtikel and dtAppArtikel for a cut-off
    ''' date. neu is True when Ausgabedatum plus two months is on or after the cut-off, and zurueck
    ''' is True when Ausserkraftdatum plus two months is. For dtArtikel, anzeigen turns False when
    ''' the article has no Ausgabedatum, is issued after the cut-off, or expired more than two
    ''' months before it.
    ''' </summary>
    Public Sub MakeDatenStichtag(datStichdatum As Date)

        For Each dtRowIn As DataRow In dtArtikel.Rows
            dtRowIn.BeginEdit()

            ' anzeigen starts as True and the checks below can only switch it off, so a row stays
            ' visible when no rule excludes it.
            dtRowIn.Item("anzeigen") = True
            ' Ausgabedatum
            If Not IsDBNull(dtRowIn.Item("Ausgabedatum")) Then
                Dim datAusgabedatum As Date = dtRowIn.Item("Ausgabedatum")
                ' Example: an issue on the 15th of a month gives a limit on the 15th two months
                ' later. A cut-off on the 10th of that later month gives neu True, one on the 20th
                ' gives False. AddMonths clamps to the last day of a shorter month.
                datAusgabedatum = datAusgabedatum.AddMonths(2)
                If datAusgabedatum >= datStichdatum Then
                    dtRowIn.Item("neu") = True
                Else
                    dtRowIn.Item("neu") = False
                End If

                datAusgabedatum = dtRowIn.Item("Ausgabedatum")
                ' The comparison is strict, so an article issued on the cut-off day itself is
                ' still shown.
                If datAusgabedatum > datStichdatum Then
                    dtRowIn.Item("anzeigen") = False
                End If
            Else
                ' Without Ausgabedatum the article is neither new nor shown, whatever its
                ' Ausserkraftdatum says.
                dtRowIn.Item("neu") = False
                dtRowIn.Item("anzeigen") = False
            End If

            ' Außerkraftdatum
            If Not IsDBNull(dtRowIn.Item("Ausserkraftdatum")) Then
                Dim datAusserkraftdatum As Date = dtRowIn.Item("Ausserkraftdatum")
                datAusserkraftdatum = datAusserkraftdatum.AddMonths(2)
                ' Any Ausserkraftdatum up to two months before the cut-off, including dates still
                ' in the future, gives zurueck True and keeps the row visible; an older one hides
                ' it. A null Ausserkraftdatum leaves anzeigen as set above.
                If datAusserkraftdatum >= datStichdatum Then
                    dtRowIn.Item("zurueck") = True
                Else
                    dtRowIn.Item("zurueck") = False
                    dtRowIn.Item("anzeigen") = False
                End If
            Else
                dtRowIn.Item("zurueck") = False
            End If

            dtRowIn.EndEdit()
        Next
        ' Committing here keeps the recomputed flags from appearing as pending edits.
        dtArtikel.AcceptChanges()

        ' Same rules for the app articles, which can hold one row per licence for the same
        ' article.
        For Each dtRowIn As DataRow In dtAppArtikel.Rows
            dtRowIn.BeginEdit()

            dtRowIn.Item("anzeigen") = True
            ' Ausgabedatum
            If Not IsDBNull(dtRowIn.Item("Ausgabedatum")) Then
                Dim datAusgabedatum As Date = dtRowIn.Item("Ausgabedatum")
                datAusgabedatum = datAusgabedatum.AddMonths(2)
                If datAusgabedatum >= datStichdatum Then
                    dtRowIn.Item("neu") = True
                Else
                    dtRowIn.Item("neu") = False
                End If

                datAusgabedatum = dtRowIn.Item("Ausgabedatum")
                If datAusgabedatum > datStichdatum Then
                    dtRowIn.Item("anzeigen") = False
                End If
            Else
                dtRowIn.Item("neu") = False
                dtRowIn.Item("anzeigen") = False
            End If

            ' Außerkraftdatum
            If Not IsDBNull(dtRowIn.Item("Ausserkraftdatum")) Then
                Dim datAusserkraftdatum As Date = dtRowIn.Item("Ausserkraftdatum")
                datAusserkraftdatum = datAusserkraftdatum.AddMonths(2)
                If datAusserkraftdatum >= datStichdatum Then
                    dtRowIn.Item("zurueck") = True
                Else
                    dtRowIn.Item("zurueck") = False
                    dtRowIn.Item("anzeigen") = False
                End If
            Else
                dtRowIn.Item("zurueck") = False
            End If

            ' This assignment follows all checks, so anzeigen ends True for every app article row
            ' and only neu and zurueck depend on the cut-off here.
            dtRowIn.Item("anzeigen") = True

            dtRowIn.EndEdit()
        Next
        dtAppArtikel.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Rebuilds dtArtikelListe from the articles linked to one group through
    ''' dtArtikelArtikelgruppen. It keeps only dtArtikel rows without an Ausserkraftdatum or with
    ''' one after today and includes no app articles. An article linked to the group twice is listed
    ''' twice.
    ''' </summary>
    Public Sub MakeDataArtikelgruppe(ByVal strIDArtikelgruppe As String)

        ' ArtikelListe füllen
        dsArtikelListe.Tables("dtArtikelListe").Clear()
        ' Clear followed by AcceptChanges leaves an empty list with no pending deletions before
        ' new rows are added.
        dsArtikelListe.AcceptChanges()

        Dim dtCol As DataColumn
        Dim dtRowInArtikel As DataRow
        For Each dtRowArtikelArtikelgruppen As DataRow In dtArtikelArtikelgruppen.Select("IDArtikelgruppe = '" & strIDArtikelgruppe & "'")
            ' The comparison uses today's date without a time, so an Ausserkraftdatum equal to
            ' today counts as expired here and as archived in MakeDataArtikelgruppeArchiv.
            For Each dtRowArtikel As DataRow In dtArtikel.Select("IDArtikel='" & dtRowArtikelArtikelgruppen.Item("IDArtikel") & "' AND (Ausserkraftdatum IS NULL OR Ausserkraftdatum > '" & Now.ToShortDateString & "')")

                dtRowInArtikel = dsArtikelListe.Tables("dtArtikelListe").NewRow

                dtRowInArtikel.BeginEdit()
                ' Every list column except Suchtext is copied by name from the source row;
                ' Suchtext stays DBNull in this list.
                For Each dtCol In dsArtikelListe.Tables("dtArtikelListe").Columns
                    Select Case dtCol.ColumnName
                        Case "Suchtext"
                        Case Else
                            dtRowInArtikel.Item(dtCol.ColumnName) = dtRowArtikel.Item(dtCol.ColumnName)
                    End Select
                Next
                dtRowInArtikel.EndEdit()

                dsArtikelListe.Tables("dtArtikelListe").Rows.Add(dtRowInArtikel)
            Next
        Next

        ' AcceptChanges leaves the new rows Unchanged, so the list reports no pending inserts.
        dsArtikelListe.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Counterpart of MakeDataArtikelgruppe that lists the group's articles whose Ausserkraftdatum
    ''' is today or earlier. A null Ausserkraftdatum fails the comparison, so undated articles
    ''' appear only in the non-archive list.
    ''' </summary>
    Public Sub MakeDataArtikelgruppeArchiv(ByVal strIDArtikelgruppe As String)

        ' ArtikelListe füllen
        dsArtikelListe.Tables("dtArtikelListe").Clear()
        dsArtikelListe.AcceptChanges()

        Dim dtCol As DataColumn
        Dim dtRowInArtikel As DataRow
        For Each dtRowArtikelArtikelgruppen As DataRow In dtArtikelArtikelgruppen.Select("IDArtikelgruppe = '" & strIDArtikelgruppe & "'")
            For Each dtRowArtikel As DataRow In dtArtikel.Select("IDArtikel='" & dtRowArtikelArtikelgruppen.Item("IDArtikel") & "' AND (Ausserkraftdatum <= '" & Now.ToShortDateString & "')")

                dtRowInArtikel = dsArtikelListe.Tables("dtArtikelListe").NewRow

                dtRowInArtikel.BeginEdit()
                For Each dtCol In dsArtikelListe.Tables("dtArtikelListe").Columns
                    Select Case dtCol.ColumnName
                        Case "Suchtext"
                        Case Else
                            dtRowInArtikel.Item(dtCol.ColumnName) = dtRowArtikel.Item(dtCol.ColumnName)
                    End Select
                Next
                dtRowInArtikel.EndEdit()

                dsArtikelListe.Tables("dtArtikelListe").Rows.Add(dtRowInArtikel)
            Next
        Next

        dsArtikelListe.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Lists every dtArtikel article linked to one search term through dtArtikelArtikelSuchbegriff.
    ''' There is no date filter, so current and expired articles appear together.
    ''' </summary>
    Public Sub MakeDataArtikelSuchbegriff(ByVal strIDArtikelSuchbegriff As String)

        ' ArtikelListe füllen
        dsArtikelListe.Tables("dtArtikelListe").Clear()
        dsArtikelListe.AcceptChanges()

        Dim dtCol As DataColumn
        Dim dtRowInArtikel As DataRow
        For Each dtRowArtikelArtikelSuchbegriff As DataRow In dtArtikelArtikelSuchbegriff.Select("IDArtikelSuchbegriff = '" & strIDArtikelSuchbegriff & "'")
            For Each dtRowArtikel As DataRow In dtArtikel.Select("IDArtikel='" & dtRowArtikelArtikelSuchbegriff.Item("IDArtikel") & "'")

                dtRowInArtikel = dsArtikelListe.Tables("dtArtikelListe").NewRow

                dtRowInArtikel.BeginEdit()
                For Each dtCol In dsArtikelListe.Tables("dtArtikelListe").Columns
                    Select Case dtCol.ColumnName
                        Case "Suchtext"
                        Case Else
                            dtRowInArtikel.Item(dtCol.ColumnName) = dtRowArtikel.Item(dtCol.ColumnName)
                    End Select
                Next
                dtRowInArtikel.EndEdit()

                dsArtikelListe.Tables("dtArtikelListe").Rows.Add(dtRowInArtikel)
            Next
        Next

        dsArtikelListe.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Builds dtArtikelListe from up to five criteria combined with AND. The first non-empty
    ''' criterion seeds dtSortIndex with its article IDs, and each later one removes, through
    ''' CheckTables, the IDs it does not contain. strArchiv picks current, expired or all articles
    ''' in the final lookup. Example: if the number "12" matches articles A and B and the name
    ''' matches B and C, only B is left.
    ''' </summary>
    Public Sub MakeDataArtikelSuchen(ByVal strVolltextSuchen As String, ByVal strMISALORNummer As String, ByVal strAbkuerzung As String, ByVal strBezeichnung As String, ByVal strSuchbegriffe As String, ByVal strArchiv As String)

        Dim dtTreffer As New DataTable
        Dim dtRowTreffer As DataRow
        Dim dtRowSortIndex As DataRow
        Dim bolSortIndexVorhanden As Boolean

        ' dtSortIndex holds the surviving IDs together with the full-text string; dtTrefferTeil is
        ' rebuilt for each criterion and holds that criterion's hits alone.
        Dim dtSortIndex As New DataTable
        Dim dtTrefferTeil As New DataTable
        dtSortIndex.Columns.Add("IDArtikel", Type.GetType("System.String"))
        dtSortIndex.Columns.Add("Suchtext", Type.GetType("System.String"))

        bolSortIndexVorhanden = False

        ' -----------------------------------------------------------
        ' Index-Liste in dsArtikelListe löschen
        ' -----------------------------------------------------------
        dsArtikelListe.Tables("dtArtikelListe").Clear()
        dsArtikelListe.AcceptChanges()

        ' -----------------------------------------------------------
        '           vollständig durchsuchen
        ' -----------------------------------------------------------
        If strVolltextSuchen <> "" Then
            ' DoSearchIndex fills dtTreffer with the full-text hits; the loop below reads their
            ' IDArtikel column.
            DoSearchIndex(dtTreffer, strVolltextSuchen)

            If dtTreffer.Rows.Count = 0 Then
                dsArtikelListe.Tables("dtArtikelListe").Clear()
                dsArtikelListe.AcceptChanges()
                ' When there is no full-text hit, the search ends at once with an empty list,
                ' since the AND with the other criteria could only be empty as well.
                GoTo Ende
            Else
                For Each dtRowTreffer In dtTreffer.Rows
                    dtRowSortIndex = dtSortIndex.NewRow

                    dtRowSortIndex.BeginEdit()
                    dtRowSortIndex.Item("IDArtikel") = dtRowTreffer.Item("IDArtikel")
                    ' Only full-text hits carry Suchtext; IDs added by another criterion when no
                    ' full-text term is given leave it DBNull.
                    dtRowSortIndex.Item("Suchtext") = strVolltextSuchen
                    dtRowSortIndex.EndEdit()

                    dtSortIndex.Rows.Add(dtRowSortIndex)
                Next
            End If

            bolSortIndexVorhanden = True
        End If

        If strMISALORNummer <> "" Then
            dtTrefferTeil.Dispose()

            dtTrefferTeil = New DataTable
            dtTrefferTeil.Columns.Add("IDArtikel", Type.GetType("System.String"))

            ' Like with % on both sides gives a contains match, and doubling single quotes keeps
            ' the input inside the filter's string literal. Hits come from both dtArtikel and
            ' dtAppArtikel, so one ID can appear more than once in dtTrefferTeil.
            For Each dtRowIn As DataRow In dtArtikel.Select("Artikelnr Like '%" & Replace(strMISALORNummer, "'", "''") & "%'")
                dtRowSortIndex = dtTrefferTeil.NewRow

                dtRowSortIndex.BeginEdit()
                dtRowSortIndex.Item("IDArtikel") = dtRowIn.Item("IDArtikel")
                dtRowSortIndex.EndEdit()

                dtTrefferTeil.Rows.Add(dtRowSortIndex)
            Next

            For Each dtRowIn As DataRow In dtAppArtikel.Select("Artikelnr Like '%" & Replace(strMISALORNummer, "'", "''") & "%'")
                dtRowSortIndex = dtTrefferTeil.NewRow

                dtRowSortIndex.BeginEdit()
                dtRowSortIndex.Item("IDArtikel") = dtRowIn.Item("IDArtikel")
                dtRowSortIndex.EndEdit()

                dtTrefferTeil.Rows.Add(dtRowSortIndex)
            Next

            If bolSortIndexVorhanden = True Then
                ' Intersects with the IDs gathered so far; an empty dtTrefferTeil removes every
                ' row.
                CheckTables(dtSortIndex, dtTrefferTeil)
            Else
                bolSortIndexVorhanden = True

                ' As the first active criterion, its hits, duplicates included, become the
                ' starting set.
                For Each dtRowTreffer In dtTrefferTeil.Rows
                    dtRowSortIndex = dtSortIndex.NewRow

                    dtRowSortIndex.BeginEdit()
                    dtRowSortIndex.Item("IDArtikel") = dtRowTreffer.Item("IDArtikel")
                    dtRowSortIndex.EndEdit()

                    dtSortIndex.Rows.Add(dtRowSortIndex)
                Next
            End If

            dtSortIndex.AcceptChanges()
        End If

        ' Same pattern as the article number, matched against Abkuerzung.
        If strAbkuerzung <> "" Then
            dtTrefferTeil.Dispose()

            dtTrefferTeil = New DataTable
            dtTrefferTeil.Columns.Add("IDArtikel", Type.GetType("System.String"))

            For Each dtRowIn As DataRow In dtArtikel.Select("Abkuerzung Like '%" & Replace(strAbkuerzung, "'", "''") & "%'")
                dtRowSortIndex = dtTrefferTeil.NewRow

                dtRowSortIndex.BeginEdit()
                dtRowSortIndex.Item("IDArtikel") = dtRowIn.Item("IDArtikel")
                dtRowSortIndex.EndEdit()

                dtTrefferTeil.Rows.Add(dtRowSortIndex)
            Next

            For Each dtRowIn As DataRow In dtAppArtikel.Select("Abkuerzung Like '%" & Replace(strAbkuerzung, "'", "''") & "%'")
                dtRowSortIndex = dtTrefferTeil.NewRow

                dtRowSortIndex.BeginEdit()
                dtRowSortIndex.Item("IDArtikel") = dtRowIn.Item("IDArtikel")
                dtRowSortIndex.EndEdit()

                dtTrefferTeil.Rows.Add(dtRowSortIndex)
            Next

            If bolSortIndexVorhanden = True Then
                CheckTables(dtSortIndex, dtTrefferTeil)
            Else
                bolSortIndexVorhanden = True

                For Each dtRowTreffer In dtTrefferTeil.Rows
                    dtRowSortIndex = dtSortIndex.NewRow

                    dtRowSortIndex.BeginEdit()
                    dtRowSortIndex.Item("IDArtikel") = dtRowTreffer.Item("IDArtikel")
                    dtRowSortIndex.EndEdit()

                    dtSortIndex.Rows.Add(dtRowSortIndex)
                Next
            End If

            dtSortIndex.AcceptChanges()
        End If

        ' Same pattern again, matched against Bezeichnung.
        If strBezeichnung <> "" Then
            dtTrefferTeil.Dispose()

            dtTrefferTeil = New DataTable
            dtTrefferTeil.Columns.Add("IDArtikel", Type.GetType("System.String"))

            For Each dtRowIn As DataRow In dtArtikel.Select("Bezeichnung Like '%" & Replace(strBezeichnung, "'", "''") & "%'")
                dtRowSortIndex = dtTrefferTeil.NewRow

                dtRowSortIndex.BeginEdit()
                dtRowSortIndex.Item("IDArtikel") = dtRowIn.Item("IDArtikel")
                dtRowSortIndex.EndEdit()

                dtTrefferTeil.Rows.Add(dtRowSortIndex)
            Next

            For Each dtRowIn As DataRow In dtAppArtikel.Select("Bezeichnung Like '%" & Replace(strBezeichnung, "'", "''") & "%'")
                dtRowSortIndex = dtTrefferTeil.NewRow

                dtRowSortIndex.BeginEdit()
                dtRowSortIndex.Item("IDArtikel") = dtRowIn.Item("IDArtikel")
                dtRowSortIndex.EndEdit()

                dtTrefferTeil.Rows.Add(dtRowSortIndex)
            Next

            If bolSortIndexVorhanden = True Then
                CheckTables(dtSortIndex, dtTrefferTeil)
            Else
                bolSortIndexVorhanden = True

                For Each dtRowTreffer In dtTrefferTeil.Rows
                    dtRowSortIndex = dtSortIndex.NewRow

                    dtRowSortIndex.BeginEdit()
                    dtRowSortIndex.Item("IDArtikel") = dtRowTreffer.Item("IDArtikel")
                    dtRowSortIndex.EndEdit()

                    dtSortIndex.Rows.Add(dtRowSortIndex)
                Next
            End If

            dtSortIndex.AcceptChanges()
        End If

        If strSuchbegriffe <> "" Then
            dtTrefferTeil.Dispose()

            dtTrefferTeil = New DataTable
            dtTrefferTeil.Columns.Add("IDArtikel", Type.GetType("System.String"))

            ' Search terms are matched by name and then mapped to article IDs through the junction
            ' table, which alone supplies the IDs for this criterion.
            For Each dtRowIn As DataRow In dtArtikelSuchbegriff.Select("Bezeichnung Like '%" & Replace(strSuchbegriffe, "'", "''") & "%'")
                For Each dtRowSearch As DataRow In dtArtikelArtikelSuchbegriff.Select("IDArtikelSuchbegriff = '" & dtRowIn.Item("IDArtikelSuchbegriff") & "'")
                    dtRowSortIndex = dtTrefferTeil.NewRow

                    dtRowSortIndex.BeginEdit()
                    dtRowSortIndex.Item("IDArtikel") = dtRowSearch.Item("IDArtikel")
                    dtRowSortIndex.EndEdit()

                    dtTrefferTeil.Rows.Add(dtRowSortIndex)
                Next
            Next

            If bolSortIndexVorhanden = True Then
                CheckTables(dtSortIndex, dtTrefferTeil)
            Else
                bolSortIndexVorhanden = True

                For Each dtRowTreffer In dtTrefferTeil.Rows
                    dtRowSortIndex = dtSortIndex.NewRow

                    dtRowSortIndex.BeginEdit()
                    dtRowSortIndex.Item("IDArtikel") = dtRowTreffer.Item("IDArtikel")
                    dtRowSortIndex.EndEdit()

                    dtSortIndex.Rows.Add(dtRowSortIndex)
                Next
            End If

            dtSortIndex.AcceptChanges()
        End If

        ' ArtikelListe füllen
        Dim dtRowInArtikel As DataRow
        Dim dtCol As DataColumn
        ' With every criterion empty, dtSortIndex has no rows and the list stays empty.
        For Each dtRowSortIndex In dtSortIndex.Rows
            ' Archiv berücksichtigen
            Dim dtRows() As DataRow
            ' strArchiv has to be one of these three keys for dtRows to receive a result.
            Select Case strArchiv
                Case "gueltig"
                    dtRows = dtArtikel.Select("IDArtikel='" & dtRowSortIndex.Item("IDArtikel") & "' AND (Ausserkraftdatum IS NULL OR Ausserkraftdatum > '" & Now.ToShortDateString & "')")
                Case "ungueltig"
                    dtRows = dtArtikel.Select("IDArtikel='" & dtRowSortIndex.Item("IDArtikel") & "' AND (Ausserkraftdatum <= '" & Now.ToShortDateString & "')")
                Case "alle"
                    dtRows = dtArtikel.Select("IDArtikel='" & dtRowSortIndex.Item("IDArtikel") & "'")
            End Select

            ' dtAppArtikel is searched only when dtArtikel has no matching row, so an ID present
            ' in both is taken from dtArtikel. An app article can yield one row per licence.
            If dtRows.Length = 0 Then
                Select Case strArchiv
                    Case "gueltig"
                        dtRows = dtAppArtikel.Select("IDArtikel='" & dtRowSortIndex.Item("IDArtikel") & "' AND (Ausserkraftdatum IS NULL OR Ausserkraftdatum > '" & Now.ToShortDateString & "')")
                    Case "ungueltig"
                        dtRows = dtAppArtikel.Select("IDArtikel='" & dtRowSortIndex.Item("IDArtikel") & "' AND (Ausserkraftdatum <= '" & Now.ToShortDateString & "')")
                    Case "alle"
                        dtRows = dtAppArtikel.Select("IDArtikel='" & dtRowSortIndex.Item("IDArtikel") & "'")
                End Select
            End If

            ' Each ID entry adds one list row per matching article row, so duplicate IDs in
            ' dtSortIndex give duplicate list rows.
            For Each dtRowArtikel As DataRow In dtRows

                dtRowInArtikel = dsArtikelListe.Tables("dtArtikelListe").NewRow

                dtRowInArtikel.BeginEdit()
                For Each dtCol In dsArtikelListe.Tables("dtArtikelListe").Columns
                    Select Case dtCol.ColumnName
                        Case "Suchtext"
                            dtRowInArtikel.Item("Suchtext") = dtRowSortIndex.Item("Suchtext")
                        Case Else
                            dtRowInArtikel.Item(dtCol.ColumnName) = dtRowArtikel.Item(dtCol.ColumnName)
                    End Select
                Next
                dtRowInArtikel.EndEdit()

                dsArtikelListe.Tables("dtArtikelListe").Rows.Add(dtRowInArtikel)
            Next
        Next

' Both the normal path and the empty full-text result reach this point, so the temporary tables
' are disposed either way.
Ende:
        dsArtikelListe.AcceptChanges()

        dtTreffer.Dispose()
        dtSortIndex.Dispose()
        dtTrefferTeil.Dispose()

    End Sub

    ''' <summary>
    ''' Lists the app articles assigned to one app licence number. The number goes into the filter
    ''' without quotes, so it is compared numerically with AppLizenznummer, and neither a date nor
    ''' anzeigen is filtered.
    ''' </summary>
    Public Sub MakeDataAppArtikel(ByVal intAppLizenznummer As Long)

        ' ArtikelListe füllen
        dsArtikelListe.Tables("dtArtikelListe").Clear()
        dsArtikelListe.AcceptChanges()

        Dim dtCol As DataColumn
        Dim dtRowInArtikel As DataRow
        For Each dtrowAppLizenzenArtikel As DataRow In dtAppArtikel.Select("AppLizenznummer = " & intAppLizenznummer)

            dtRowInArtikel = dsArtikelListe.Tables("dtArtikelListe").NewRow

            dtRowInArtikel.BeginEdit()
            For Each dtCol In dsArtikelListe.Tables("dtArtikelListe").Columns
                Select Case dtCol.ColumnName
                    Case "Suchtext"
                    Case Else
                        dtRowInArtikel.Item(dtCol.ColumnName) = dtrowAppLizenzenArtikel.Item(dtCol.ColumnName)
                End Select
            Next
            dtRowInArtikel.EndEdit()

            dsArtikelListe.Tables("dtArtikelListe").Rows.Add(dtRowInArtikel)
        Next

        dsArtikelListe.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Evaluates each licence row through GetLizenzGesamtDetail and writes the result into the
    ''' computed columns. Only a row with no message and bolGueltig True can change from the
    ''' defaults. Types 1 and 2 must match strSYSMachineID and types 3 and 4 are accepted without
    ''' it. Types 1 and 3 clear Schulversion even when the machine check fails. Example: type 1 on
    ''' another machine ends with Gueltig and Schulversion both False, and type 4 ends with both
    ''' True.
    ''' </summary>
    Private Sub MakeAuswertungLizenzenZusatz(ByRef dtAkt As DataTable)

        Dim astrLicDetail As LizenzDetail
        Dim bolSchulverion As Boolean
        Dim zwLizenzkeyZusatz As LizenzkeyZusatzWert
        Dim epLizenzkeyZusatz As LizenzkeyZusatzWert

        For Each dtRowIn As DataRow In dtAkt.Rows
            ' PDFSeitenSpeichern and GueltigAb are not reset here; GueltigAb is set only when a
            ' Zusatz key exists and otherwise keeps its previous value, which is DBNull after
            ' MakeStart.
            dtRowIn.Item("Schulversion") = True
            dtRowIn.Item("PDFDrucken") = False
            dtRowIn.Item("PDFSpeichern") = False
            dtRowIn.Item("PDFTextKopieren") = False
            dtRowIn.Item("Drucken") = False
            dtRowIn.Item("Gueltig") = False
            bolSchulverion = False

            ' The five text fields should not be DBNull when they reach this call, which the
            ' replacement loop in MakeStart provides for dtProduktgruppen.
            astrLicDetail = GetLizenzGesamtDetail(dtRowIn.Item("Name"), dtRowIn.Item("Ort"), dtRowIn.Item("Lizenzkey"), _
                                                   dtRowIn.Item("Registrierung"), dtRowIn.Item("Freischaltung"), "")

            If astrLicDetail.strMeldung = "" Then
                If astrLicDetail.bolGueltig = True Then
                    If (astrLicDetail.intLizenzart = 1 Or astrLicDetail.intLizenzart = 2) Then
                        ' CLng converts the stored machine ID for comparison; a non-numeric value
                        ' raises an exception out of this method.
                        If astrLicDetail.intHDNrGesamt = CLng(strSYSMachineID) Then
                            If astrLicDetail.LizenzkeyZusatz <> "" Then
                                zwLizenzkeyZusatz.intZusatzWert = astrLicDetail.intZusatzWert
                                ' GetLizenzZusatzWert derives the permission flags of the
                                ' structure from intZusatzWert, and those flags are then copied
                                ' into the row.
                                GetLizenzZusatzWert(zwLizenzkeyZusatz)
                                dtRowIn.Item("PDFDrucken") = zwLizenzkeyZusatz.bolPDFDrucken
                                dtRowIn.Item("PDFSpeichern") = zwLizenzkeyZusatz.bolPDFSpeichern
                                dtRowIn.Item("PDFTextKopieren") = zwLizenzkeyZusatz.bolPDFTextKopieren
                                dtRowIn.Item("Drucken") = zwLizenzkeyZusatz.bolDrucken
                                dtRowIn.Item("GueltigAb") = astrLicDetail.datGueltigAb
                            End If
                            dtRowIn.Item("Gueltig") = True
                        End If
                    ElseIf astrLicDetail.intLizenzart = 3 Or astrLicDetail.intLizenzart = 4 Then
                        If astrLicDetail.LizenzkeyZusatz <> "" Then
                            epLizenzkeyZusatz.intZusatzWert = astrLicDetail.intZusatzWert
                            GetLizenzZusatzWert(epLizenzkeyZusatz)
                            dtRowIn.Item("PDFDrucken") = epLizenzkeyZusatz.bolPDFDrucken
                            dtRowIn.Item("PDFSpeichern") = epLizenzkeyZusatz.bolPDFSpeichern
                            dtRowIn.Item("PDFTextKopieren") = epLizenzkeyZusatz.bolPDFTextKopieren
                            dtRowIn.Item("Drucken") = epLizenzkeyZusatz.bolDrucken
                            dtRowIn.Item("GueltigAb") = astrLicDetail.datGueltigAb
                        End If
                        dtRowIn.Item("Gueltig") = True
                    End If

                    ' This check lies outside the machine check, so a type 1 licence bound to
                    ' another machine is still marked as not Schulversion.
                    If astrLicDetail.intLizenzart = 1 Or astrLicDetail.intLizenzart = 3 Then dtRowIn.Item("Schulversion") = False
                End If
            End If
        Next
        ' Committing leaves the evaluated flags as the rows' current, unchanged values.
        dtAkt.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Applies the same validity rules as MakeAuswertungLizenzenZusatz, but through
    ''' GetAppLizenzGesamtDetail and without a Zusatz key. The PDF and print flags end False in
    ''' every case, so only Gueltig and Schulversion depend on the licence.
    ''' </summary>
    Private Sub MakeAuswertungAppLizenzenZusatz(ByRef dtAkt As DataTable)

        Dim astrLicDetail As AppLizenzDetail
        Dim bolSchulverion As Boolean

        For Each dtRowIn As DataRow In dtAkt.Rows
            dtRowIn.Item("Schulversion") = True
            dtRowIn.Item("PDFDrucken") = False
            dtRowIn.Item("PDFSpeichern") = False
            dtRowIn.Item("PDFTextKopieren") = False
            dtRowIn.Item("Drucken") = False
            dtRowIn.Item("Gueltig") = False
            bolSchulverion = False

            astrLicDetail = GetAppLizenzGesamtDetail(dtRowIn.Item("Name"), dtRowIn.Item("Ort"), dtRowIn.Item("Lizenzkey"), _
                                                   dtRowIn.Item("Registrierung"), dtRowIn.Item("Freischaltung"))

            If astrLicDetail.strMeldung = "" Then
                If astrLicDetail.bolGueltig = True Then
                    If (astrLicDetail.intLizenzart = 1 Or astrLicDetail.intLizenzart = 2) Then
                        If astrLicDetail.intHDNrGesamt = CLng(strSYSMachineID) Then
                            dtRowIn.Item("PDFDrucken") = False
                            dtRowIn.Item("PDFSpeichern") = False
                            dtRowIn.Item("PDFTextKopieren") = False
                            dtRowIn.Item("Drucken") = False
                            dtRowIn.Item("Gueltig") = True
                        End If
                    ElseIf astrLicDetail.intLizenzart = 3 Or astrLicDetail.intLizenzart = 4 Then
                        dtRowIn.Item("PDFDrucken") = False
                        dtRowIn.Item("PDFSpeichern") = False
                        dtRowIn.Item("PDFTextKopieren") = False
                        dtRowIn.Item("Drucken") = False
                        dtRowIn.Item("Gueltig") = True
                    End If

                    If astrLicDetail.intLizenzart = 1 Or astrLicDetail.intLizenzart = 3 Then dtRowIn.Item("Schulversion") = False
                End If
            End If
        Next
        dtAkt.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Keeps in dtHaupt only the rows whose IDArtikel also occurs in dtNeben, an in-place
    ''' intersection used by MakeDataArtikelSuchen.
    ''' </summary>
    Private Sub CheckTables(ByRef dtHaupt As DataTable, ByRef dtNeben As DataTable)

        ' Einträge in der Haupttabelle löschen, die nicht in der Nebentabelle vorhanden sind
        While 1 = 1
            ' AcceptChanges at the start of each pass removes the row marked deleted in the
            ' previous pass, so the For Each never walks over a deleted row.
            dtHaupt.AcceptChanges()
            For Each dtRowTab1 As DataRow In dtHaupt.Rows

                Dim dtRowN As DataRow() = dtNeben.Select("IDArtikel = '" & dtRowTab1.Item("IDArtikel") & "'")
                If dtRowN.Length = 0 Then
                    ' After one deletion the scan restarts from the first row instead of
                    ' continuing over the changed collection. The While ends only after a pass
                    ' with no deletion, so n removals take n+1 passes.
                    dtRowTab1.Delete()
                    Continue While
                End If
            Next
            Exit While
        End While
        ' Commits the last pass so that the caller gets dtHaupt without pending deletions.
        dtHaupt.AcceptChanges()

    End Sub

End Module

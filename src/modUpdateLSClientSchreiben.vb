' Applies a prepared update DataSet to three local Jet database files in an offline folder, and
' copies content files from a server folder when rows ask for it. WriteUpdateLSClient opens the
' connections and stores the DataSet, the progress form and both folder paths in module fields
' that every helper reads. It then runs the table writers in a fixed sequence. Each writer walks
' its update tables row by row and, guided by the flags upNeu, upDelete and upDownload, inserts,
' updates or deletes the matching local row through a command-builder adapter. WriteFile and
' WriteIndex copy a row's file and rebuild its index rows, and subMeldung logs timestamped
' progress to the form.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Report
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree

Imports System.IO
Imports O2S.Components.PDFView4NET
Imports O2S.Components.PDF4NET
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Management

Imports System.Drawing.Imaging
Imports System.Drawing.Bitmap
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win
Imports System.Windows.Forms.RichTextBoxStreamType

''' <summary>
''' Option Strict Off lets the writers compare DataRow values with True and pass row values to
''' String parameters without casts. These conversions are late-bound and happen at run time, so a
''' value that cannot be converted fails only when the loop reaches that row, not at compile time.
''' </summary>
Module modUpdateLSClientSchreiben

#Region " Variables "

    '--- Struktur zum Rückgabewert WriteClient()
    Private Structure WriteClient
        ''' <summary>
        ''' WriteFile sets this to the ID it was given, but only after a successful copy; when the
        ''' source file is missing it stays empty. The writers pass it on to WriteIndex as the
        ''' article key.
        ''' </summary>
        Dim strIDIndex As String
        ''' <summary>
        ''' Empty on success; holds the failure text when the source file is missing. Callers
        ''' compare it with an empty string to decide whether the row goes on to the index and
        ''' database steps.
        ''' </summary>
        Dim strMeldung As String

    End Structure

    '--- Connection Pfade 
    Private myConnData As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Open for the whole run on the first index file; WriteIndex deletes and inserts rows of
    ''' staArtikelInhalt through it.
    ''' </summary>
    Private myConnIndex As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Open for the whole run on the second index file; WriteIndex uses it for
    ''' staArtikelInhaltSeiten, whose rows also carry a Seite value.
    ''' </summary>
    Private myConnSeitenIndex As System.Data.OleDb.OleDbConnection

    '--- DataSet Update
    Private dsUpdate As DataSet

    '--- Übergabeform
    Private frmAktLokalServerUpdate As frmLokalServerUpdate

    '--- Pfade
    Private strAktServerPfad As String
    ''' <summary>
    ''' Destination folder for WriteFile copies and location of the three database files.
    ''' strAktServerPfad is the copy source and is also handed to the index builder in WriteIndex.
    ''' </summary>
    Private strAktOfflinePfad As String
#End Region

    ''' <summary>
    ''' Returns True only when all five writers finish without raising. When a connection fails to
    ''' open, it shows a message box and returns False, because Exit Function leaves the default
    ''' False in place. An exception from a writer is not caught here: the Finally block closes and
    ''' disposes the connections, and the exception then reaches the caller. The DataSet must
    ''' contain every table the writers name. For a missing one, Tables(...) returns Nothing and the
    ''' first access to Rows raises.
    ''' </summary>
    Public Function WriteUpdateLSClient(ByRef dsClientUPDaten As DataSet, ByRef aktfrmLokalServerUpdate As frmLokalServerUpdate, ByVal strServerPfad As String, ByVal strOfflinePfad As String) As Boolean

        '--- Connections zur LS-Client Datendatei
        Dim strConnection As String
        Dim strConnectionIndex As String
        Dim strConnectionSeitenIndex As String

        ' The connections are opened one after another. If the second or third open fails, the
        ' Catch disposes whatever was already created, so no database file stays open after the
        ' early return.
        Try
            '--- Connection aufbauen
            strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOfflinePfad & "\MISALOR2.fgd';"
            ' Same provider settings as the data connection, but pointed at the index file that
            ' holds staArtikelInhalt.
            strConnectionIndex = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOfflinePfad & "\FGSVIG.fgd';"
            ' Third connection, for the index file that holds staArtikelInhaltSeiten.
            strConnectionSeitenIndex = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOfflinePfad & "\FGSVIS.fgd';"

            '--- Connection öffnen
            myConnData = New System.Data.OleDb.OleDbConnection(strConnection)
            ' Every command and adapter below reuses these already open connections. An adapter
            ' that finds its connection open leaves it open after Fill or Update, so the files
            ' stay open until the Finally block at the end of this function.
            myConnData.Open()
            myConnIndex = New System.Data.OleDb.OleDbConnection(strConnectionIndex)
            myConnIndex.Open()
            myConnSeitenIndex = New System.Data.OleDb.OleDbConnection(strConnectionSeitenIndex)
            myConnSeitenIndex.Open()

        Catch ex As Exception
            '--- Fehlermeldung anzeigen
            If myConnData IsNot Nothing Then myConnData.Dispose()
            If myConnIndex IsNot Nothing Then myConnIndex.Dispose()
            If myConnSeitenIndex IsNot Nothing Then myConnSeitenIndex.Dispose()
            ' The exception text is shown to the user, no writer runs, and the function ends with
            ' False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        ' Only the reference is stored; the writers read the caller's DataSet directly and never
        ' change its rows.
        dsUpdate = dsClientUPDaten

        ' subMeldung writes every progress line to this form, so it must be assigned before the
        ' first writer runs.
        frmAktLokalServerUpdate = aktfrmLokalServerUpdate

        ' Both folders are later joined to file names with a backslash, here in the connection
        ' strings and in WriteFile.
        strAktServerPfad = strServerPfad
        strAktOfflinePfad = strOfflinePfad

        '--- Übergebe einzelne Tabellen
        Try
            ' The writers run strictly one after another, and each finishes all of its rows before
            ' the next starts. The first exception from any of them skips the remaining writers
            ' and goes straight to the Finally block.
            Call WriteProduktgruppe()

            Call WriteInhalt()

            Call WriteNews()

            Call WriteLink()

            Call WriteStruktur()

            ' Reached only when all five calls returned normally.
            WriteUpdateLSClient = True

        Finally
            '--- Connection schließen
            myConnData.Close()
            myConnIndex.Close()
            myConnSeitenIndex.Close()
            myConnData.Dispose()
            myConnIndex.Dispose()
            myConnSeitenIndex.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Prepends the current date and time and the message to txtLog, so the newest line is always
    ''' on top. For example, "Datei X wird kopiert" becomes the timestamp, a space and that text,
    ''' followed by the earlier log. DoEvents lets the form process pending messages while the long
    ''' update runs on the UI thread, and Refresh redraws at once. The whole log string is rebuilt
    ''' on each call, so each call costs more as the log grows.
    ''' </summary>
    Private Sub subMeldung(ByVal strMeldung As String)

        '--- Meldung ausgeben
        frmAktLokalServerUpdate.txtLog.Text = Now() & " " & strMeldung & vbCrLf & frmAktLokalServerUpdate.txtLog.Text
        '--- Displayobjekte abarbeiten
        System.Windows.Forms.Application.DoEvents()
        '--- Fenster aktualisieren
        frmAktLokalServerUpdate.Refresh()

    End Sub

    ''' <summary>
    ''' Copies strFilename from the server folder into the offline folder under the same name and
    ''' replaces any existing copy. The result comes back in the WriteClient structure. strTitel
    ''' appears only in log lines. Errors while opening, reading or writing the streams are not
    ''' caught here; they propagate through the calling writer to WriteUpdateLSClient.
    ''' </summary>
    Private Function WriteFile(ByVal strFilename As String, ByVal strTitel As String, ByVal strIDIndex As String) As WriteClient

        '--- Datei kopieren
        WriteFile.strMeldung = ""
        WriteFile.strIDIndex = ""

        Call subMeldung("Datei " & strTitel & " wird kopiert")

        '--- Prüfen ob die Datei vorhanden ist
        If (File.Exists(strAktServerPfad & "\" & strFilename)) = False Then

            ' The missing file is both logged and returned, so the caller can skip the database
            ' step for this row.
            Call subMeldung("Datei " & strTitel & " ist nicht vorhanden")
            WriteFile.strMeldung = "Datei " & strTitel & " ist nicht vorhanden"

        Else

            Dim strLokalTabelle As String
            Dim mybytebuffer() As Byte
            Dim blocksread As Integer

            strLokalTabelle = strFilename & ".tmp"


            ' The source is opened for reading only. FileMode.Create on the destination truncates
            ' an existing file of that name or creates a new one. The Using blocks close both
            ' streams even if a read or write throws, and they close them before the attributes
            ' are changed below.
            Using objFile As Stream = File.Open(strAktServerPfad & "\" & strFilename, FileMode.Open, FileAccess.Read)
                Using objNewFile As Stream = File.Open(strAktOfflinePfad & "\" & strFilename, FileMode.Create, FileAccess.Write)

                    ' A 1024-byte buffer, so at most 1024 bytes move per loop pass.
                    ReDim mybytebuffer(1023)
                    blocksread = mybytebuffer.Length

                    ' Each Read asks for as many bytes as the previous Read returned, starting
                    ' with 1024, and the loop stops when a read returns zero. Example: a 2500-byte
                    ' file read in full blocks copies 1024, 1024 and then 452 bytes; the next
                    ' request for 452 bytes returns 0 and the loop ends.
                    Do While blocksread > 0
                        blocksread = objFile.Read(mybytebuffer, 0, blocksread)
                        If blocksread = 0 Then Exit Do
                        objNewFile.Write(mybytebuffer, 0, blocksread)
                    Loop
                End Using
            End Using

            ' Sets the copied file's attribute flags to zero, so the copy carries no read-only,
            ' hidden or archive flag.
            File.SetAttributes(strAktOfflinePfad & "\" & strFilename, CType(0, FileAttributes))

            Call subMeldung("Datei " & strTitel & " korrekt übertragen")

            ' The ID is echoed only on this success path; the caller hands it to WriteIndex as the
            ' key of the index rows.
            WriteFile.strIDIndex = strIDIndex
            WriteFile.strMeldung = ""

        End If

    End Function

    ''' <summary>
    ''' Rebuilds the index rows of one article in both index databases. The article's existing rows
    ''' are deleted, then the rows produced by GetUpdateServerFileIndex from the server folder are
    ''' inserted. It returns an empty string on success, the builder's message when the builder
    ''' reports a problem (nothing is deleted in that case), or the exception text when a database
    ''' step fails. The deletes take effect as they run, so a later failed insert does not restore
    ''' them.
    ''' </summary>
    Private Function WriteIndex(ByVal strIDArtikel As String) As String

        '--- Index kopieren
        Dim subIndex As modUpdateCDGetIndex.UpdateCDFileIndexDetail
        Dim strSQL As String
        Dim com As System.Data.OleDb.OleDbCommandBuilder
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim rowOrig As DataRow
        Dim rowNew As DataRow
        Dim lDataSet As DataSet


        '--- Index aufbauen
        subIndex = modUpdateCDGetIndex.GetUpdateServerFileIndex(strIDArtikel, strAktServerPfad)

        '--- Prüfen ob Index aufgebaut werden konnte
        If subIndex.strMeldung <> "" Then

            ' The builder's message is logged here and returned unchanged. The calling writer then
            ' logs that the row was not taken over and skips its database write.
            Call subMeldung(subIndex.strMeldung)

            WriteIndex = subIndex.strMeldung

        Else

            Try

                '--- Strukturtabellen einlesen
                Dim dtArtikelInhalt As DataTable
                Dim dtArtikelInhaltSeiten As DataTable


                dtArtikelInhalt = New DataTable
                dtArtikelInhaltSeiten = New DataTable

                '--- Destination Tabelle leeren
                strSQL = "DELETE FROM staArtikelInhalt WHERE IDArtikel = ?"
                '--- SQL Command
                objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnIndex)
                ' OLE DB binds ? placeholders by position, so the parameter name is only a label.
                ' If(strIDArtikel, "") turns Nothing into an empty string, so the parameter always
                ' carries a value.
                objCommand.Parameters.AddWithValue("@IDArtikel", If(strIDArtikel, ""))
                ' Removes every current content row of this article from the first index file
                ' before the new rows are added, so a repeated update does not duplicate them.
                objCommand.ExecuteNonQuery()
                objCommand.Dispose()

                '--- Destination Tabelle leeren
                strSQL = "DELETE FROM staArtikelInhaltSeiten WHERE IDArtikel = ?"
                '--- SQL Command
                objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnSeitenIndex)
                objCommand.Parameters.AddWithValue("@IDArtikel", If(strIDArtikel, ""))
                ' The same removal for the article's rows in the second index file.
                objCommand.ExecuteNonQuery()
                objCommand.Dispose()

                strSQL = "SELECT ID, IDArtikel, Inhalt"
                strSQL = strSQL & " FROM staArtikelInhalt"
                ' The WHERE ID=0 query is used only to get the table's columns for the new rows.
                ' Any row that did have ID 0 would be loaded as unchanged and would not be sent
                ' back by Update.
                strSQL = strSQL & " WHERE ID=0"
                objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnIndex)
                dtArtikelInhalt = New DataTable
                da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                ' The adapter and command are disposed right after Fill; the DataTable keeps the
                ' schema it read.
                da.Fill(dtArtikelInhalt)

                da.Dispose()
                objCommand.Dispose()

                strSQL = "SELECT ID, IDArtikel, Seite, Inhalt"
                strSQL = strSQL & " FROM staArtikelInhaltSeiten"
                strSQL = strSQL & " WHERE ID=0"
                objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnSeitenIndex)
                dtArtikelInhaltSeiten = New DataTable
                da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                da.Fill(dtArtikelInhaltSeiten)

                da.Dispose()
                objCommand.Dispose()

                '--- DataSet importieren
                lDataSet = subIndex.dsIndex

                ' Only IDArtikel and Inhalt are copied; ID is not taken from the builder's rows,
                ' so the new rows carry no ID value.
                For Each rowOrig In lDataSet.Tables("staArtikelInhalt").Rows

                    rowNew = dtArtikelInhalt.NewRow()
                    rowNew.BeginEdit()
                    '-- Add columns
                    rowNew("IDArtikel") = rowOrig("IDArtikel")
                    rowNew("Inhalt") = rowOrig("Inhalt")
                    rowNew.EndEdit()
                    dtArtikelInhalt.Rows.Add(rowNew)

                Next

                ' Copies IDArtikel, Seite and Inhalt for each row; ID is again left unset.
                For Each rowOrig In lDataSet.Tables("staArtikelInhaltSeiten").Rows

                    rowNew = dtArtikelInhaltSeiten.NewRow()
                    rowNew.BeginEdit()
                    '-- Add columns
                    rowNew("IDArtikel") = rowOrig("IDArtikel")
                    rowNew("Seite") = rowOrig("Seite")
                    rowNew("Inhalt") = rowOrig("Inhalt")
                    rowNew.EndEdit()
                    dtArtikelInhaltSeiten.Rows.Add(rowNew)

                Next

                strSQL = "SELECT ID, IDArtikel, Inhalt"
                strSQL = strSQL & " FROM staArtikelInhalt"

                ' The adapter selects the whole table without a WHERE. The command builder reads
                ' only the schema of this query, not its rows, to generate the INSERT and UPDATE
                ' statements.
                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnIndex)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                ' Every row in dtArtikelInhalt is in the Added state, so Update sends one INSERT
                ' per row. For example, three content rows from the builder give three INSERTs,
                ' and zero rows send nothing.
                da.Update(dtArtikelInhalt)
                dtArtikelInhalt.AcceptChanges()

                dtArtikelInhalt.Dispose()
                com.Dispose()
                da.Dispose()

                strSQL = "SELECT ID, IDArtikel, Seite, Inhalt"
                strSQL = strSQL & " FROM staArtikelInhaltSeiten"

                ' The same write-back for the second table, through the second index connection.
                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnSeitenIndex)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                da.Update(dtArtikelInhaltSeiten)
                dtArtikelInhaltSeiten.AcceptChanges()

                dtArtikelInhaltSeiten.Dispose()
                com.Dispose()
                da.Dispose()

                ' Reached only when both write-backs succeeded; callers treat the empty string as
                ' success.
                WriteIndex = ""

            Catch ex As Exception
                ' Any database or data error in the block above is returned as text instead of
                ' raised. The calling writer can then skip the row and go on with the next one.
                WriteIndex = ex.Message
            Finally

            End Try

        End If

    End Function

    ''' <summary>
    ''' Applies the vgProduktgruppe rows of the update DataSet to the local table of the same name.
    ''' Rows flagged upNeu are inserted with all selected columns, including the key IDProduktgruppe
    ''' taken from the update row. Every other row overwrites the local row with the same key. No
    ''' row is deleted here, so upDelete is not read, and a non-new row whose key is not found
    ''' locally is skipped without a log line.
    ''' </summary>
    Private Function WriteProduktgruppe() As String

        Call subMeldung("Produktgruppen werden überprüft")

        '--- Datatable zum Speicher anlegen
        Dim strSQL As String
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim com As System.Data.OleDb.OleDbCommandBuilder
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim dtProduktgruppe As DataTable
        Dim rowOrig As DataRow
        Dim colOrig As DataColumn
        Dim rowNew As DataRow

        ' Replaced with a fresh table for each row, so each Update call only ever sees the single
        ' change made in that iteration.
        dtProduktgruppe = New DataTable

        ' Each update row needs a Boolean-convertible upNeu and every column named in the SELECT
        ' below, because values are copied by column name and a missing name raises.
        For Each rowOrig In dsUpdate.Tables("vgProduktgruppe").Rows

            '--- Prüfen ob Produktgruppe hinzugefügt wurde
            If rowOrig("upNeu") = True Then

                Try

                    strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                    strSQL = strSQL & " FROM vgProduktgruppe"
                    ' Selects rows whose key is null. With the key as primary key, this yields an
                    ' empty table that still carries the column layout the new row needs.
                    strSQL = strSQL & " WHERE IDProduktgruppe IS NULL"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' The previous iteration's table is disposed before the next read.
                    dtProduktgruppe.Dispose()
                    dtProduktgruppe = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtProduktgruppe)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    ' Runs even when Fill fails. In that case the message box has already been
                    ' shown, and the code after the Try continues with the table as it stands.
                    da.Dispose()
                    objCommand.Dispose()

                End Try

                ' The new row is detached until it is added to Rows below; the copy loop fills
                ' only the columns of the local table, so the update flags are not carried over.
                rowNew = dtProduktgruppe.NewRow()
                rowNew.BeginEdit()

                '-- Loop through each DataColumn object of the collection.
                For Each colOrig In dtProduktgruppe.Columns
                    '-- Add columns
                    rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                Next colOrig
                rowNew.EndEdit()

                ' Adding puts the row in the Added state, which is what makes Update send an
                ' INSERT for it.
                dtProduktgruppe.Rows.Add(rowNew)

                '--- Tabelle zurückschreiben
                strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                strSQL = strSQL & " FROM vgProduktgruppe"

                ' Built on the same SELECT without a WHERE, so the command builder generates
                ' statements for the whole table. To produce the UPDATE, the builder needs the
                ' selected columns to include a primary key or a unique column.
                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                ' The builder runs its schema query when these statements are generated. Without
                ' key information GetUpdateCommand raises, and the exception leaves this writer
                ' uncaught.
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                ' Sends one INSERT for the added row. A duplicate key raises, and the exception
                ' reaches WriteUpdateLSClient and stops the remaining writers.
                da.Update(dtProduktgruppe)
                ' Update already accepts the rows it sent successfully; this call leaves the table
                ' with no pending change.
                dtProduktgruppe.AcceptChanges()

                com.Dispose()
                da.Dispose()

                '--- Ausgabe der Meldung
                Call subMeldung("Produktgruppe " & rowOrig("Bezeichnung") & " hinzugefügt")

            Else

                Try

                    strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                    strSQL = strSQL & " FROM vgProduktgruppe"
                    strSQL = strSQL & " WHERE vgProduktgruppe.IDProduktgruppe = ?"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' The key is passed as text, for example 12 as "12".
                    objCommand.Parameters.AddWithValue("@IDProduktgruppe", rowOrig("IDProduktgruppe").ToString())
                    dtProduktgruppe.Dispose()
                    dtProduktgruppe = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtProduktgruppe)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                ' The row is changed only when its key exists locally. A changed row that is
                ' absent locally is neither inserted nor logged.
                If dtProduktgruppe.Rows.Count > 0 Then
                    '--- Orginal SQL-Table
                    rowNew = dtProduktgruppe.Rows(0)
                    '--- Start Edit
                    rowNew.BeginEdit()
                    ' Overwrites every selected column of the loaded row, the key included with
                    ' its own value, which puts the row in the Modified state.
                    For Each colOrig In dtProduktgruppe.Columns
                        '-- Add columns
                        rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                    Next colOrig
                    '--- End Edit
                    rowNew.EndEdit()

                    '--- Tabelle zurückschreiben
                    strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
                    strSQL = strSQL & " FROM vgProduktgruppe"

                    da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                    com = New System.Data.OleDb.OleDbCommandBuilder(da)
                    da.InsertCommand = com.GetInsertCommand()
                    da.UpdateCommand = com.GetUpdateCommand()

                    ' The generated UPDATE finds the row by its key and by the original values
                    ' just loaded. If another process changes the row between Fill and this call,
                    ' Update raises a concurrency exception.
                    da.Update(dtProduktgruppe)
                    dtProduktgruppe.AcceptChanges()

                    com.Dispose()
                    da.Dispose()

                    '--- Ausgabe der Meldung
                    Call subMeldung("Produktgruppe " & rowOrig("Bezeichnung") & " geändert")

                End If

            End If

        Next rowOrig

    End Function

    ''' <summary>
    ''' Applies the staCDProduktion rows to the local table of the same name. When a row asks for a
    ''' download, its content file is copied and its index is rebuilt first. The row is written to
    ''' the database only if that step succeeded or was not needed; otherwise it is logged as not
    ''' taken over and the local row stays as it was. As in WriteProduktgruppe, upNeu rows are
    ''' inserted, other rows update an existing local row, and upDelete is not read.
    ''' </summary>
    Private Function WriteInhalt() As String

        Call subMeldung("Inhaltsverzeichnisse werden überprüft")

        '--- Datatable zum Speicher anlegen
        Dim strSQL As String
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim com As System.Data.OleDb.OleDbCommandBuilder
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim dtInhalt As DataTable
        Dim rowOrig As DataRow
        Dim colOrig As DataColumn
        Dim rowNew As DataRow
        Dim subWrite As WriteClient
        Dim lCDUpdate As Boolean
        Dim strMeldung As String

        dtInhalt = New DataTable

        lCDUpdate = True

        For Each rowOrig In dsUpdate.Tables("staCDProduktion").Rows

            ' Reset for every row, so a failed copy for one row does not block the rows after it.
            lCDUpdate = True

            '--- eigentlichen Artikel kopieren wenn Updateeigenschaften so festgelegt wurden
            If rowOrig("upDownload") = True Then

                '--- Kopieren nur wenn Link Datei vorhanden
                If IsDBNull(rowOrig("InhaltLink")) = False Then

                    '--- Update Index und Datei
                    subWrite = WriteFile(rowOrig("InhaltDatei"), rowOrig("Bezeichnung"), rowOrig("IDCDProduktion"))

                    ' WriteFile returns a message only when the source file is missing. Example:
                    ' upDownload is True, InhaltLink is set, but the InhaltDatei file is not in
                    ' the server folder. The row is logged as not taken over, WriteIndex is not
                    ' called, and no database write happens for it.
                    If subWrite.strMeldung <> "" Then

                        lCDUpdate = False

                        Call subMeldung("Inhaltsverzeichnis " & rowOrig("Bezeichnung") & " wurde nicht übernommen")

                    Else

                        '--- Update Index und Datei
                        strMeldung = WriteIndex(subWrite.strIDIndex)

                        ' WriteIndex received IDCDProduktion through strIDIndex, so the index rows
                        ' are keyed by that ID. An index failure also skips the row, but the file
                        ' already copied stays in the offline folder.
                        If strMeldung <> "" Then

                            lCDUpdate = False

                            Call subMeldung("Inhaltsverzeichnis " & rowOrig("Bezeichnung") & " wurde nicht übernommen")

                        End If

                    End If

                End If

            End If

            ' True here when no download was requested, when InhaltLink is DBNull, or when both
            ' the copy and the index rebuild succeeded.
            If lCDUpdate = True Then

                '--- Prüfen ob Artikel hinzugefügt wurde
                If rowOrig("upNeu") = True Then

                    Try

                        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                        strSQL = strSQL & " FROM staCDProduktion"
                        strSQL = strSQL & " WHERE IDCDProduktion IS NULL"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        dtInhalt.Dispose()
                        dtInhalt = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtInhalt)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    ' The new row takes every selected column from the update row, including
                    ' IDCDProduktion, so the local row keeps the same key as the update data.
                    rowNew = dtInhalt.NewRow()
                    rowNew.BeginEdit()

                    '-- Loop through each DataColumn object of the collection.
                    For Each colOrig In dtInhalt.Columns
                        '-- Add columns
                        rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                    Next colOrig
                    rowNew.EndEdit()

                    dtInhalt.Rows.Add(rowNew)

                    '--- Tabelle zurückschreiben
                    strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                    strSQL = strSQL & " FROM staCDProduktion"

                    da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                    com = New System.Data.OleDb.OleDbCommandBuilder(da)
                    da.InsertCommand = com.GetInsertCommand()
                    da.UpdateCommand = com.GetUpdateCommand()

                    ' One INSERT for the single added row; a failure propagates out of WriteInhalt
                    ' and stops the run.
                    da.Update(dtInhalt)
                    dtInhalt.AcceptChanges()

                    com.Dispose()
                    da.Dispose()

                    '--- Meldung ausgeben
                    Call subMeldung("Inhaltsverzeichnis " & rowOrig("Bezeichnung") & " hinzugefügt")

                Else

                    Try

                        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                        strSQL = strSQL & " FROM staCDProduktion"
                        strSQL = strSQL & " WHERE IDCDProduktion = ?"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        ' Looks up the local row by IDCDProduktion, passed as text.
                        objCommand.Parameters.AddWithValue("@IDCDProduktion", rowOrig("IDCDProduktion").ToString())
                        dtInhalt.Dispose()
                        dtInhalt = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtInhalt)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    ' As with product groups, a changed row without a local counterpart is skipped
                    ' without a message.
                    If dtInhalt.Rows.Count > 0 Then
                        '--- Orginal SQL-Table
                        rowNew = dtInhalt.Rows(0)
                        '--- Start Edit
                        rowNew.BeginEdit()
                        For Each colOrig In dtInhalt.Columns
                            '-- Add columns
                            rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                        Next colOrig
                        '--- End Edit
                        rowNew.EndEdit()

                        '--- Tabelle zurückschreiben
                        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
                        strSQL = strSQL & " FROM staCDProduktion"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        ' Writes the overwritten columns back through the generated UPDATE, which
                        ' matches on the values just loaded.
                        da.Update(dtInhalt)
                        dtInhalt.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                        '--- Ausgabe der Meldung
                        Call subMeldung("Inhaltsverzeichnis " & rowOrig("Bezeichnung") & " geändert")

                    End If

                End If

            End If

        Next rowOrig

    End Function

    ''' <summary>
    ''' Applies the staLizenzenNews rows. upNeu rows are inserted. Any other row is deleted locally
    ''' when upDelete is True, or overwritten otherwise; both happen only if a local row with the
    ''' same IDLizenzenNews exists. No files are copied for news rows, and each row is committed on
    ''' its own before the next is read.
    ''' </summary>
    Private Function WriteNews() As String

        Call subMeldung("News werden überprüft")

        '--- Datatable zum Speicher anlegen
        Dim strSQL As String
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim com As System.Data.OleDb.OleDbCommandBuilder
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim dtNews As DataTable
        Dim rowOrig As DataRow
        Dim colOrig As DataColumn
        Dim rowNew As DataRow
        Dim subWrite As WriteClient
        Dim lCDUpdate As Boolean
        Dim strMeldung As String

        dtNews = New DataTable

        lCDUpdate = True

        ' Rows are processed in the order they appear in the update table.
        For Each rowOrig In dsUpdate.Tables("staLizenzenNews").Rows

            lCDUpdate = True

            If lCDUpdate = True Then

                '--- Prüfen ob News hinzugefügt wurde
                If rowOrig("upNeu") = True Then

                    Try

                        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staLizenzenNews"
                        strSQL = strSQL & " WHERE IDLizenzenNews IS NULL"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        dtNews.Dispose()
                        dtNews = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtNews)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    rowNew = dtNews.NewRow()
                    rowNew.BeginEdit()

                    '-- Loop through each DataColumn object of the collection.
                    For Each colOrig In dtNews.Columns
                        '-- Add columns
                        rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                    Next colOrig
                    rowNew.EndEdit()

                    ' The new row is the only row in dtNews, so the Update below sends exactly one
                    ' INSERT.
                    dtNews.Rows.Add(rowNew)

                    '--- Tabelle zurückschreiben
                    strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staLizenzenNews"

                    da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                    com = New System.Data.OleDb.OleDbCommandBuilder(da)
                    da.InsertCommand = com.GetInsertCommand()
                    da.UpdateCommand = com.GetUpdateCommand()

                    da.Update(dtNews)
                    dtNews.AcceptChanges()

                    com.Dispose()
                    da.Dispose()

                    '--- Meldung ausgeben
                    Call subMeldung("News " & rowOrig("Bezeichnung") & " hinzugefügt")

                Else

                    Try

                        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staLizenzenNews"
                        strSQL = strSQL & " WHERE IDLizenzenNews = ?"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        ' Looks up the local news row by IDLizenzenNews, passed as text.
                        objCommand.Parameters.AddWithValue("@IDLizenzenNews", rowOrig("IDLizenzenNews").ToString())
                        dtNews.Dispose()
                        dtNews = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtNews)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    If dtNews.Rows.Count > 0 Then

                        ' upDelete is checked only for rows not flagged upNeu, so a row with both
                        ' flags set is inserted, not deleted.
                        If rowOrig("upDelete") = True Then

                            '--- Löschen
                            rowNew = dtNews.Rows(0)
                            ' Delete only marks the loaded row as Deleted, keeping its original
                            ' values, so Update can still build a DELETE for it.
                            rowNew.Delete()

                            strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSQL = strSQL & " FROM staLizenzenNews"

                            ' DeleteCommand is not assigned. The command builder attached to this
                            ' adapter supplies the DELETE when Update meets the Deleted row.
                            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                            com = New System.Data.OleDb.OleDbCommandBuilder(da)
                            da.InsertCommand = com.GetInsertCommand()
                            da.UpdateCommand = com.GetUpdateCommand()

                            da.Update(dtNews)
                            ' After the DELETE succeeds the row is gone from dtNews; the table is
                            ' replaced in the next iteration anyway.
                            dtNews.AcceptChanges()

                            com.Dispose()
                            da.Dispose()

                            '--- Ausgabe der Meldung
                            Call subMeldung("News " & rowOrig("Bezeichnung") & " gelöscht")

                        Else

                            '--- Orginal SQL-Table
                            rowNew = dtNews.Rows(0)
                            '--- Start Edit
                            rowNew.BeginEdit()
                            ' Overwrites all selected columns of the local news row with the
                            ' update row's values.
                            For Each colOrig In dtNews.Columns
                                '-- Add columns
                                rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                            Next colOrig
                            '--- End Edit
                            rowNew.EndEdit()

                            '--- Tabelle zurückschreiben
                            strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSQL = strSQL & " FROM staLizenzenNews"

                            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                            com = New System.Data.OleDb.OleDbCommandBuilder(da)
                            da.InsertCommand = com.GetInsertCommand()
                            da.UpdateCommand = com.GetUpdateCommand()

                            ' Writes the changed news row through the generated UPDATE.
                            da.Update(dtNews)
                            dtNews.AcceptChanges()

                            com.Dispose()
                            da.Dispose()

                            '--- Ausgabe der Meldung
                            Call subMeldung("News " & rowOrig("Bezeichnung") & " geändert")

                        End If

                    End If

                End If

            End If

        Next rowOrig

    End Function

    ''' <summary>
    ''' Applies the vgArtikelLink rows with the same insert, delete and overwrite rules as
    ''' WriteNews, keyed by IDLink. Instead of one log line per row, it logs the total row count
    ''' before and after the loop. The wording is singular for exactly one row, and nothing is
    ''' logged for an empty table.
    ''' </summary>
    Private Function WriteLink() As String

        Call subMeldung("Links werden überprüft")

        '--- Datatable zum Speicher anlegen
        Dim strSQL As String
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim com As System.Data.OleDb.OleDbCommandBuilder
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim dtLink As DataTable
        Dim rowOrig As DataRow
        Dim colOrig As DataColumn
        Dim rowNew As DataRow
        Dim subWrite As WriteClient
        Dim lCDUpdate As Boolean
        Dim strMeldung As String

        dtLink = New DataTable

        lCDUpdate = True

        Dim lCount As Long

        '--- Anzahl der Datensätze ermitteln
        lCount = dsUpdate.Tables("vgArtikelLink").Rows.Count

        '--- Meldung
        If lCount > 0 Then
            ' Example: three rows give "3 Links werden …", one row gives "1 Link wird …", and zero
            ' rows skip both messages.
            If lCount > 1 Then
                Call subMeldung(lCount & " Links werden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Link wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        For Each rowOrig In dsUpdate.Tables("vgArtikelLink").Rows

            lCDUpdate = True

            If lCDUpdate = True Then

                '--- Prüfen ob Link hinzugefügt wurde
                If rowOrig("upNeu") = True Then

                    Try

                        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSQL = strSQL & " FROM vgArtikelLink"
                        strSQL = strSQL & " WHERE IDLink IS NULL"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        dtLink.Dispose()
                        dtLink = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtLink)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    rowNew = dtLink.NewRow()
                    rowNew.BeginEdit()

                    '-- Loop through each DataColumn object of the collection.
                    For Each colOrig In dtLink.Columns
                        '-- Add columns
                        rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                    Next colOrig
                    rowNew.EndEdit()

                    ' The inserted link keeps the IDLink of the update row, because the key is one
                    ' of the copied columns.
                    dtLink.Rows.Add(rowNew)

                    '--- Tabelle zurückschreiben
                    strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                    strSQL = strSQL & " FROM vgArtikelLink"

                    da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                    com = New System.Data.OleDb.OleDbCommandBuilder(da)
                    da.InsertCommand = com.GetInsertCommand()
                    da.UpdateCommand = com.GetUpdateCommand()

                    da.Update(dtLink)
                    dtLink.AcceptChanges()

                    com.Dispose()
                    da.Dispose()

                Else

                    Try

                        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSQL = strSQL & " FROM vgArtikelLink"
                        strSQL = strSQL & " WHERE IDLink = ?"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        ' Looks up the local link by IDLink, passed as text.
                        objCommand.Parameters.AddWithValue("@IDLink", rowOrig("IDLink").ToString())
                        dtLink.Dispose()
                        dtLink = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtLink)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    If dtLink.Rows.Count > 0 Then

                        ' Delete and overwrite follow WriteNews, except that no per-row log line
                        ' is written.
                        If rowOrig("upDelete") = True Then

                            '--- Löschen
                            rowNew = dtLink.Rows(0)
                            rowNew.Delete()

                            strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSQL = strSQL & " FROM vgArtikelLink"

                            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                            com = New System.Data.OleDb.OleDbCommandBuilder(da)
                            da.InsertCommand = com.GetInsertCommand()
                            da.UpdateCommand = com.GetUpdateCommand()

                            ' The builder attached to this adapter supplies the DELETE for the
                            ' Deleted row.
                            da.Update(dtLink)
                            dtLink.AcceptChanges()

                            com.Dispose()
                            da.Dispose()

                        Else

                            '--- Orginal SQL-Table
                            rowNew = dtLink.Rows(0)
                            '--- Start Edit
                            rowNew.BeginEdit()
                            For Each colOrig In dtLink.Columns
                                '-- Add columns
                                rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                            Next colOrig
                            '--- End Edit
                            rowNew.EndEdit()

                            '--- Tabelle zurückschreiben
                            strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSQL = strSQL & " FROM vgArtikelLink"

                            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                            com = New System.Data.OleDb.OleDbCommandBuilder(da)
                            da.InsertCommand = com.GetInsertCommand()
                            da.UpdateCommand = com.GetUpdateCommand()

                            ' Sends the UPDATE for the overwritten link row.
                            da.Update(dtLink)
                            dtLink.AcceptChanges()

                            com.Dispose()
                            da.Dispose()

                        End If

                    End If

                End If

            End If

        Next rowOrig

        ' lCount is the total taken before the loop, so the closing count also includes rows that
        ' were skipped because no local row matched.
        If lCount > 0 Then
            '--- Meldung
            If lCount > 1 Then
                Call subMeldung(lCount & " Links wurden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Link wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

    End Function

    ''' <summary>
    ''' Runs six passes over the update DataSet in this order: staLizenzen, vgArtikelGruppe,
    ''' staArtikelArtikelgruppen, vgArtikelSuchbegriff, staArtikelArtikelSuchbegriff and staArtikel.
    ''' Each pass applies the insert, delete and overwrite rules of WriteNews to its own table and
    ''' key. Only the staLizenzen and staArtikel passes log each row; the other passes log counts
    ''' before and after, as WriteLink does. The staArtikel pass adds the file copy and index
    ''' rebuild of WriteInhalt, and it removes the local file when an article row is deleted.
    ''' </summary>
    Private Function WriteStruktur() As String

        Dim rowNew As DataRow
        Dim strSQL As String
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim com As System.Data.OleDb.OleDbCommandBuilder
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim dtstaArtikel As DataTable
        Dim rowOrig As DataRow
        Dim colOrig As DataColumn
        Dim subWrite As WriteClient
        Dim lCDUpdate As Boolean
        Dim strMeldung As String

        ' One table variable serves all six passes. It is disposed and replaced before every read,
        ' so no pass sees rows left over from another.
        dtstaArtikel = New DataTable

        Call subMeldung("Lizenzen werden überprüft")

        lCDUpdate = True

        ' staLizenzen rows are keyed by IDLizenzen and appear in the log with their Lizenznummer.
        For Each rowOrig In dsUpdate.Tables("staLizenzen").Rows

            '--- Prüfen ob Lizenz hinzugefügt wurde
            If rowOrig("upNeu") = True Then

                Try

                    strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Aenderung"
                    strSQL = strSQL & " FROM staLizenzen"
                    strSQL = strSQL & " WHERE IDLizenzen IS NULL"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                rowNew = dtstaArtikel.NewRow()
                rowNew.BeginEdit()

                '-- Loop through each DataColumn object of the collection.
                For Each colOrig In dtstaArtikel.Columns
                    '-- Add columns
                    rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                Next colOrig
                rowNew.EndEdit()

                dtstaArtikel.Rows.Add(rowNew)

                '--- Tabelle zurückschreiben
                strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Aenderung"
                strSQL = strSQL & " FROM staLizenzen"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                ' Inserts the new staLizenzen row with the key taken from the update row.
                da.Update(dtstaArtikel)
                dtstaArtikel.AcceptChanges()

                com.Dispose()
                da.Dispose()

                '--- Ausgabe
                Call subMeldung("Lizenz " & rowOrig("Lizenznummer") & " hinzugefügt")

            Else

                Try

                    strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Aenderung"
                    strSQL = strSQL & " FROM staLizenzen"
                    strSQL = strSQL & " WHERE IDLizenzen = ?"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' Looks up the local staLizenzen row by IDLizenzen, passed as text.
                    objCommand.Parameters.AddWithValue("@IDLizenzen", rowOrig("IDLizenzen").ToString())
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                If dtstaArtikel.Rows.Count > 0 Then

                    If rowOrig("upDelete") = True Then

                        '--- Löschen
                        rowNew = dtstaArtikel.Rows(0)
                        ' Marks the row Deleted; the Update below sends the DELETE generated by
                        ' the attached builder.
                        rowNew.Delete()

                        strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Aenderung"
                        strSQL = strSQL & " FROM staLizenzen"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                        '--- Ausgabe
                        Call subMeldung("Lizenz " & rowOrig("Lizenznummer") & " gelöscht")

                    Else

                        '--- Orginal SQL-Table
                        rowNew = dtstaArtikel.Rows(0)
                        '--- Start Edit
                        rowNew.BeginEdit()
                        For Each colOrig In dtstaArtikel.Columns
                            '-- Add columns
                            rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                        Next colOrig
                        '--- End Edit
                        rowNew.EndEdit()

                        '--- Tabelle zurückschreiben
                        strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Aenderung"
                        strSQL = strSQL & " FROM staLizenzen"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        ' Sends the UPDATE for the overwritten staLizenzen row.
                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                        '--- Ausgabe
                        Call subMeldung("Lizenz " & rowOrig("Lizenznummer") & " geändert")

                    End If

                End If

            End If

        Next rowOrig

        ' This pass writes no per-row log line, only the counts around the loop.
        Call subMeldung("Artikelgruppen werden überprüft")

        Dim lCount As Long
        ' lCount is reset before each count is read; only the value from Rows.Count is used in the
        ' messages.
        lCount = 0

        '--- Anzahl Artikelgruppe ermitteln
        lCount = dsUpdate.Tables("vgArtikelGruppe").Rows.Count

        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Artikelgruppen werden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Artikelgruppe wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' vgArtikelGruppe rows are keyed by IDArtikelgruppe and written in the update table's
        ' order. IDArtikelgruppeParent is copied like any other column, and nothing here checks
        ' that the parent row exists.
        For Each rowOrig In dsUpdate.Tables("vgArtikelGruppe").Rows

            '--- eigentlichen Artikel kopieren wenn Updateeigenschaften so festgelegt wurden
            If rowOrig("upNeu") = True Then

                Try

                    strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                    strSQL = strSQL & " FROM vgArtikelGruppe"
                    strSQL = strSQL & " WHERE IDArtikelgruppe IS NULL"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                rowNew = dtstaArtikel.NewRow()
                rowNew.BeginEdit()

                '-- Loop through each DataColumn object of the collection.
                For Each colOrig In dtstaArtikel.Columns
                    '-- Add columns
                    rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                Next colOrig
                rowNew.EndEdit()

                dtstaArtikel.Rows.Add(rowNew)

                '--- Tabelle zurückschreiben
                strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                strSQL = strSQL & " FROM vgArtikelGruppe"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                ' One INSERT for the new group row; a failure propagates and ends WriteStruktur.
                da.Update(dtstaArtikel)
                dtstaArtikel.AcceptChanges()

                com.Dispose()
                da.Dispose()

            Else

                Try

                    strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                    strSQL = strSQL & " FROM vgArtikelGruppe"
                    strSQL = strSQL & " WHERE IDArtikelgruppe = ?"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' Looks up the local group by IDArtikelgruppe, passed as text.
                    objCommand.Parameters.AddWithValue("@IDArtikelgruppe", rowOrig("IDArtikelgruppe").ToString())
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                If dtstaArtikel.Rows.Count > 0 Then

                    If rowOrig("upDelete") = True Then

                        '--- Löschen
                        rowNew = dtstaArtikel.Rows(0)
                        ' A group is deleted only when upDelete is True and the group exists
                        ' locally.
                        rowNew.Delete()

                        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                        strSQL = strSQL & " FROM vgArtikelGruppe"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    Else

                        '--- Orginal SQL-Table
                        rowNew = dtstaArtikel.Rows(0)
                        '--- Start Edit
                        rowNew.BeginEdit()
                        For Each colOrig In dtstaArtikel.Columns
                            '-- Add columns
                            rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                        Next colOrig
                        '--- End Edit
                        rowNew.EndEdit()

                        '--- Tabelle zurückschreiben
                        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                        strSQL = strSQL & " FROM vgArtikelGruppe"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        ' Writes the overwritten group columns back through the generated UPDATE.
                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    End If

                End If

            End If

        Next rowOrig


        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Artikelgruppen wurden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Artikelgruppe wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If


        ' Rows of staArtikelArtikelgruppen link IDArtikel to IDArtikelgruppe under their own key
        ' IDArtikelArtikelgruppen. They are written after the group pass and before the staArtikel
        ' pass of this function.
        Call subMeldung("Zuordnungen Artikel <-> ArtikelGruppe werden überprüft")

        lCount = 0
        lCount = dsUpdate.Tables("staArtikelArtikelgruppen").Rows.Count
        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Zuordnungen Artikel <-> ArtikelGruppe werden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Zuordnung Artikel <-> ArtikelGruppe wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' Same insert, delete and overwrite rules, keyed by IDArtikelArtikelgruppen.
        For Each rowOrig In dsUpdate.Tables("staArtikelArtikelgruppen").Rows

            '--- eigentlichen Artikel kopieren wenn Updateeigenschaften so festgelegt wurden
            If rowOrig("upNeu") = True Then

                Try

                    strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                    strSQL = strSQL & " FROM staArtikelArtikelgruppen"
                    strSQL = strSQL & " WHERE IDArtikelArtikelgruppen IS NULL"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                rowNew = dtstaArtikel.NewRow()
                rowNew.BeginEdit()

                '-- Loop through each DataColumn object of the collection.
                For Each colOrig In dtstaArtikel.Columns
                    '-- Add columns
                    rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                Next colOrig
                rowNew.EndEdit()

                dtstaArtikel.Rows.Add(rowNew)

                '--- Tabelle zurückschreiben
                strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                strSQL = strSQL & " FROM staArtikelArtikelgruppen"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                ' Inserts the new assignment with its key, article ID and group ID exactly as in
                ' the update row.
                da.Update(dtstaArtikel)
                dtstaArtikel.AcceptChanges()

                com.Dispose()
                da.Dispose()

            Else

                Try

                    strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                    strSQL = strSQL & " FROM staArtikelArtikelgruppen"
                    strSQL = strSQL & " WHERE IDArtikelArtikelgruppen = ?"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' Looks up the local assignment by IDArtikelArtikelgruppen, passed as text.
                    objCommand.Parameters.AddWithValue("@IDArtikelArtikelgruppen", rowOrig("IDArtikelArtikelgruppen").ToString())
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                If dtstaArtikel.Rows.Count > 0 Then

                    If rowOrig("upDelete") = True Then

                        '--- Löschen
                        rowNew = dtstaArtikel.Rows(0)
                        ' Marks the assignment Deleted so the following Update removes it locally.
                        rowNew.Delete()

                        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                        strSQL = strSQL & " FROM staArtikelArtikelgruppen"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    Else

                        '--- Orginal SQL-Table
                        rowNew = dtstaArtikel.Rows(0)
                        '--- Start Edit
                        rowNew.BeginEdit()
                        For Each colOrig In dtstaArtikel.Columns
                            '-- Add columns
                            rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                        Next colOrig
                        '--- End Edit
                        rowNew.EndEdit()

                        '--- Tabelle zurückschreiben
                        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                        strSQL = strSQL & " FROM staArtikelArtikelgruppen"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        ' Sends the UPDATE for the overwritten assignment.
                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    End If

                End If

            End If

        Next rowOrig


        ' lCount still holds this pass's total, so the message counts all rows, including skipped
        ' ones.
        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Zuordnungen Artikel <-> ArtikelGruppe wurden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Zuordnung Artikel <-> ArtikelGruppe wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If


        Call subMeldung("Artikel Suchbegriffe werden überprüft")


        lCount = 0
        lCount = dsUpdate.Tables("vgArtikelSuchbegriff").Rows.Count
        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Artikel Suchbegriffe werden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Artikel Suchbegriff wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' vgArtikelSuchbegriff rows are keyed by IDArtikelSuchbegriff. IDArtikelSuchbegriffParent
        ' is copied like the other columns, and rows are written in table order.
        For Each rowOrig In dsUpdate.Tables("vgArtikelSuchbegriff").Rows

            '--- eigentlichen Artikel kopieren wenn Updateeigenschaften so festgelegt wurden
            If rowOrig("upNeu") = True Then

                Try

                    strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                    strSQL = strSQL & " FROM vgArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelSuchbegriff IS NULL"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                rowNew = dtstaArtikel.NewRow()
                rowNew.BeginEdit()

                '-- Loop through each DataColumn object of the collection.
                For Each colOrig In dtstaArtikel.Columns
                    '-- Add columns
                    rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                Next colOrig
                rowNew.EndEdit()

                dtstaArtikel.Rows.Add(rowNew)

                '--- Tabelle zurückschreiben
                strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                strSQL = strSQL & "  FROM vgArtikelSuchbegriff"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                ' One INSERT for the new search term row.
                da.Update(dtstaArtikel)
                dtstaArtikel.AcceptChanges()

                com.Dispose()
                da.Dispose()

            Else

                Try

                    strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                    strSQL = strSQL & "  FROM vgArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelSuchbegriff = ?"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' Looks up the local search term by IDArtikelSuchbegriff, passed as text.
                    objCommand.Parameters.AddWithValue("@IDArtikelSuchbegriff", rowOrig("IDArtikelSuchbegriff").ToString())
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                If dtstaArtikel.Rows.Count > 0 Then

                    If rowOrig("upDelete") = True Then

                        '--- Löschen
                        rowNew = dtstaArtikel.Rows(0)
                        ' Marks the search term Deleted for the builder-generated DELETE.
                        rowNew.Delete()

                        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                        strSQL = strSQL & "  FROM vgArtikelSuchbegriff"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    Else

                        '--- Orginal SQL-Table
                        rowNew = dtstaArtikel.Rows(0)
                        '--- Start Edit
                        rowNew.BeginEdit()
                        For Each colOrig In dtstaArtikel.Columns
                            '-- Add columns
                            rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                        Next colOrig
                        '--- End Edit
                        rowNew.EndEdit()

                        '--- Tabelle zurückschreiben
                        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
                        strSQL = strSQL & "  FROM vgArtikelSuchbegriff"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        ' Sends the UPDATE for the overwritten search term.
                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    End If

                End If

            End If

        Next rowOrig


        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Artikel Suchbegriffe wurden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Artikel Suchbegriff wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If


        Call subMeldung("Zuordnungen Suchbegriff <-> Artikel werden überprüft")


        lCount = 0
        lCount = dsUpdate.Tables("staArtikelArtikelSuchbegriff").Rows.Count
        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Zuordnungen Suchbegriff <-> Artikel werden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Zuordnung Suchbegriff <-> Artikel wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' staArtikelArtikelSuchbegriff rows link IDArtikel to IDArtikelSuchbegriff under the key
        ' IDArtikelArtikelSuchbegriff, with the same three-way handling.
        For Each rowOrig In dsUpdate.Tables("staArtikelArtikelSuchbegriff").Rows

            '--- eigentlichen Artikel kopieren wenn Updateeigenschaften so festgelegt wurden
            If rowOrig("upNeu") = True Then

                Try

                    strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                    strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelArtikelSuchbegriff IS NULL"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                rowNew = dtstaArtikel.NewRow()
                rowNew.BeginEdit()

                '-- Loop through each DataColumn object of the collection.
                For Each colOrig In dtstaArtikel.Columns
                    '-- Add columns
                    rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                Next colOrig
                rowNew.EndEdit()

                dtstaArtikel.Rows.Add(rowNew)

                '--- Tabelle zurückschreiben
                strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                com = New System.Data.OleDb.OleDbCommandBuilder(da)
                da.InsertCommand = com.GetInsertCommand()
                da.UpdateCommand = com.GetUpdateCommand()

                ' Inserts the new assignment row unchanged from the update row.
                da.Update(dtstaArtikel)
                dtstaArtikel.AcceptChanges()

                com.Dispose()
                da.Dispose()

            Else

                Try

                    strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                    strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelArtikelSuchbegriff = ?"
                    '--- SQL Command
                    objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' Looks up the local assignment by IDArtikelArtikelSuchbegriff, passed as
                    ' text.
                    objCommand.Parameters.AddWithValue("@IDArtikelArtikelSuchbegriff", rowOrig("IDArtikelArtikelSuchbegriff").ToString())
                    dtstaArtikel.Dispose()
                    dtstaArtikel = New DataTable
                    da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                    da.Fill(dtstaArtikel)

                Catch ex As Exception
                    '--- Fehlermeldung anzeigen
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                Finally

                    da.Dispose()
                    objCommand.Dispose()

                End Try

                If dtstaArtikel.Rows.Count > 0 Then

                    If rowOrig("upDelete") = True Then

                        '--- Löschen
                        rowNew = dtstaArtikel.Rows(0)
                        ' Marks the assignment Deleted for the builder-generated DELETE.
                        rowNew.Delete()

                        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                        strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    Else

                        '--- Orginal SQL-Table
                        rowNew = dtstaArtikel.Rows(0)
                        '--- Start Edit
                        rowNew.BeginEdit()
                        For Each colOrig In dtstaArtikel.Columns
                            '-- Add columns
                            rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                        Next colOrig
                        '--- End Edit
                        rowNew.EndEdit()

                        '--- Tabelle zurückschreiben
                        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                        strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

                        da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                        com = New System.Data.OleDb.OleDbCommandBuilder(da)
                        da.InsertCommand = com.GetInsertCommand()
                        da.UpdateCommand = com.GetUpdateCommand()

                        ' Sends the UPDATE for the overwritten assignment.
                        da.Update(dtstaArtikel)
                        dtstaArtikel.AcceptChanges()

                        com.Dispose()
                        da.Dispose()

                    End If

                End If

            End If

        Next rowOrig


        If lCount > 0 Then
            If lCount > 1 Then
                Call subMeldung(lCount & " Zuordnungen Suchbegriff <-> Artikel wurden hinzugefügt, geändert oder gelöscht")
            Else
                Call subMeldung(lCount & " Zuordnung Suchbegriff <-> Artikel wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If


        Call subMeldung("Artikel werden überprüft")


        ' The article pass combines the download step of WriteInhalt with the insert, delete and
        ' overwrite rules of the other passes, and it logs each article by Bezeichnung.
        For Each rowOrig In dsUpdate.Tables("staArtikel").Rows

            ' Reset for each article, so only a failed copy or index rebuild of this row keeps it
            ' from being written.
            lCDUpdate = True

            '--- eigentlichen Artikel kopieren wenn Updateeigenschaften so festgelegt wurden
            If rowOrig("upDownload") = True Then

                '--- Kopieren nur wenn Link Datei vorhanden
                If IsDBNull(rowOrig("ArtikelLink")) = False Then

                    '--- Update Index und Datei
                    subWrite = WriteFile(rowOrig("ArtikelDatei"), rowOrig("ArtikelDatei"), rowOrig("IDArtikel"))

                    ' ArtikelDatei served as both the file name and the log title in WriteFile,
                    ' and IDArtikel as the index key. A missing source file skips the article.
                    If subWrite.strMeldung <> "" Then

                        lCDUpdate = False

                        Call subMeldung("Artikel " & rowOrig("ArtikelDatei") & " wurde nicht übernommen")

                    Else

                        '--- Update Index und Datei
                        strMeldung = WriteIndex(subWrite.strIDIndex)

                        ' A failed index rebuild also skips the article, while the file already
                        ' copied stays in the offline folder.
                        If strMeldung <> "" Then

                            lCDUpdate = False

                            Call subMeldung("Artikel " & rowOrig("ArtikelDatei") & " wurde nicht übernommen")

                        End If

                    End If

                End If

            End If

            ' True when no download was requested, when ArtikelLink is DBNull, or when the copy
            ' and the index both succeeded.
            If lCDUpdate = True Then

                '--- Prüfen ob Artikel hinzugefügt wurde
                If rowOrig("upNeu") = True Then

                    Try

                        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSQL = strSQL & " FROM staArtikel"
                        strSQL = strSQL & " WHERE IDArtikel IS NULL"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        dtstaArtikel.Dispose()
                        dtstaArtikel = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtstaArtikel)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    rowNew = dtstaArtikel.NewRow()
                    rowNew.BeginEdit()

                    '-- Loop through each DataColumn object of the collection.
                    For Each colOrig In dtstaArtikel.Columns
                        '-- Add columns
                        rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)

                    Next colOrig
                    rowNew.EndEdit()

                    dtstaArtikel.Rows.Add(rowNew)

                    '--- Tabelle zurückschreiben
                    strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                    strSQL = strSQL & " FROM staArtikel"

                    da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                    com = New System.Data.OleDb.OleDbCommandBuilder(da)
                    da.InsertCommand = com.GetInsertCommand()
                    da.UpdateCommand = com.GetUpdateCommand()

                    ' Inserts the new article with all selected columns, IDArtikel included.
                    da.Update(dtstaArtikel)
                    dtstaArtikel.AcceptChanges()

                    com.Dispose()
                    da.Dispose()

                    '--- Meldung ausgeben
                    Call subMeldung("Artikel " & rowOrig("Bezeichnung") & " hinzugefügt")

                Else

                    Try

                        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSQL = strSQL & " FROM staArtikel"
                        strSQL = strSQL & " WHERE IDArtikel = ?"
                        '--- SQL Command
                        objCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        ' Looks up the local article by IDArtikel, passed as text.
                        objCommand.Parameters.AddWithValue("@IDArtikel", rowOrig("IDArtikel").ToString())
                        dtstaArtikel.Dispose()
                        dtstaArtikel = New DataTable
                        da = New System.Data.OleDb.OleDbDataAdapter(objCommand)
                        da.Fill(dtstaArtikel)

                    Catch ex As Exception
                        '--- Fehlermeldung anzeigen
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")

                    Finally

                        da.Dispose()
                        objCommand.Dispose()

                    End Try

                    If dtstaArtikel.Rows.Count > 0 Then

                        If rowOrig("upDelete") = True Then

                            ' Captured before Delete, because the current values of a Deleted row
                            ' can no longer be read.
                            Dim strDateiname As String = ""

                            '--- Löschen
                            rowNew = dtstaArtikel.Rows(0)
                            ' A DBNull file name leaves strDateiname empty, and then no file
                            ' removal is attempted.
                            If IsDBNull(rowNew("ArtikelDatei")) = False Then
                                strDateiname = rowNew("ArtikelDatei")
                            End If
                            rowNew.Delete()

                            strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSQL = strSQL & " FROM staArtikel"

                            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                            com = New System.Data.OleDb.OleDbCommandBuilder(da)
                            da.InsertCommand = com.GetInsertCommand()
                            da.UpdateCommand = com.GetUpdateCommand()

                            ' The database delete runs first. If it raises, the exception leaves
                            ' the function before the file step, so the file stays where it is.
                            da.Update(dtstaArtikel)
                            dtstaArtikel.AcceptChanges()

                            com.Dispose()
                            da.Dispose()

                            ' Any error while removing the file is ignored by the empty Catch, so
                            ' the article is still logged as deleted when the file could not be
                            ' removed.
                            Try

                                '--- Kopierte Datei löschen
                                If strDateiname <> "" Then
                                    ' The file is looked up in the folder held in strSYSDBPfad,
                                    ' not in strAktOfflinePfad, where WriteFile copies files.
                                    If File.Exists(strSYSDBPfad & "\" & strDateiname) = True Then
                                        File.Delete(strSYSDBPfad & "\" & strDateiname)
                                    End If
                                End If

                            Catch ex As Exception

                            End Try

                            '--- Ausgabe der Meldung
                            Call subMeldung("Artikel " & rowOrig("Bezeichnung") & " gelöscht")

                        Else

                            '--- Orginal SQL-Table
                            rowNew = dtstaArtikel.Rows(0)
                            '--- Start Edit
                            rowNew.BeginEdit()
                            ' Overwrites all selected article columns with the update row's
                            ' values, which puts the local row in the Modified state.
                            For Each colOrig In dtstaArtikel.Columns
                                '-- Add columns
                                rowNew(colOrig.ColumnName) = rowOrig(colOrig.ColumnName)
                            Next colOrig
                            '--- End Edit
                            rowNew.EndEdit()

                            '--- Tabelle zurückschreiben
                            strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSQL = strSQL & " FROM staArtikel"

                            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)

                            com = New System.Data.OleDb.OleDbCommandBuilder(da)
                            da.InsertCommand = com.GetInsertCommand()
                            da.UpdateCommand = com.GetUpdateCommand()

                            ' Sends the UPDATE for the article; this is the last database write of
                            ' the whole update run.
                            da.Update(dtstaArtikel)
                            dtstaArtikel.AcceptChanges()

                            com.Dispose()
                            da.Dispose()

                            '--- Ausgabe der Meldung
                            Call subMeldung("Artikel " & rowOrig("Bezeichnung") & " geändert")

                        End If

                    End If

                End If

            End If

        Next rowOrig

    End Function

End Module

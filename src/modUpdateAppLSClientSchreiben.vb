' Copies a client update, delivered as a DataSet of changed rows, into three local Jet databases
' in the offline folder, and copies article files from the server folder next to them.
' WriteUpdateAppLSClient opens all three connections first. It then stores the DataSet, progress
' form and both folders in module fields and runs the license, license-article, news, link and
' article steps in that fixed order. Each step walks one DataSet table and uses the row flags
' upNeu and upDelete to insert, delete or overwrite the matching local record through an
' OleDbDataAdapter with a command builder. The article step also copies the article file and
' rebuilds the article's rows in the two index databases before the record itself is written.
' Every step reports progress into the form's log box.
Imports System.Data.OleDb
Imports System.IO

Module modUpdateAppLSClientSchreiben
    ''' <summary>
    ''' Connections to the three local databases. They are open only between the first Try in
    ''' WriteUpdateAppLSClient and its Finally, so every Write routine must run inside that window.
    ''' myConnData serves the record tables; the other two are used only by WriteIndex.
    ''' </summary>
    Private myConnData As OleDbConnection
    Private myConnIndex As OleDbConnection
    Private myConnSeitenIndex As OleDbConnection

    ''' <summary>
    ''' Set once per run by WriteUpdateAppLSClient and read by every Write routine. The routines
    ''' look up the tables staAppLizenzen, staAppLizenzenArtikel, staLizenzenNews, vgArtikelLink and
    ''' staArtikel by name and read Boolean upNeu and upDelete columns on each row; staArtikel rows
    ''' also need upDownload.
    ''' </summary>
    Private dsUpdate As DataSet
    ''' <summary>
    ''' Form whose txtLog box receives every progress line written by subMeldung.
    ''' </summary>
    Private frmAktLokalServerUpdate As frmLokalServerUpdate
    ''' <summary>
    ''' Source folder for article files, which is also passed to GetUpdateServerFileIndex; the
    ''' offline folder below holds the local databases and receives the copied files.
    ''' </summary>
    Private strAktServerPfad As String
    Private strAktOfflinePfad As String

    ''' <summary>
    ''' Entry point. If any connection cannot be opened, the connections created so far are
    ''' disposed, the error is shown and nothing is written. Otherwise the five steps run in order,
    ''' and the Finally closes and disposes all three connections, even when a step throws.
    ''' </summary>
    Public Function WriteUpdateAppLSClient(ByRef dsClientUPDaten As DataSet, ByRef aktfrmLokalServerUpdate As frmLokalServerUpdate, strServerPfad As String, strOfflinePfad As String) As Boolean

        'prüfen Offline Update Datei
        Try
            ' The three connection strings differ only in the database file name, and each file
            ' lies directly in strOfflinePfad.
            Dim myProvData As String = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOfflinePfad & "\MISALOR2.fgd';"
            Dim myProvIndex As String = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOfflinePfad & "\FGSVIG.fgd';"
            Dim myProvSeitenIndex As String = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='DB_PASSWORD_PLACEHOLDER';Jet OLEDB:Database Locking Mode=0;Data Source='" & strOfflinePfad & "\FGSVIS.fgd';"
            ' The connections are opened in this order. If the second or third Open throws, the
            ' connections created before it are disposed in the Catch.
            myConnData = New OleDbConnection(myProvData)
            myConnData.Open()
            myConnIndex = New OleDbConnection(myProvIndex)
            myConnIndex.Open()
            myConnSeitenIndex = New OleDbConnection(myProvSeitenIndex)
            myConnSeitenIndex.Open()
        Catch ex As Exception
            ' Disposing an OleDbConnection also closes it, so an already opened connection is
            ' released here without a separate Close.
            If myConnData IsNot Nothing Then myConnData.Dispose()
            If myConnIndex IsNot Nothing Then myConnIndex.Dispose()
            If myConnSeitenIndex IsNot Nothing Then myConnSeitenIndex.Dispose()

            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        ' These values are stored only after all connections are open, because subMeldung and the
        ' Write routines read the module fields instead of taking parameters.
        dsUpdate = dsClientUPDaten
        frmAktLokalServerUpdate = aktfrmLokalServerUpdate
        strAktServerPfad = strServerPfad
        strAktOfflinePfad = strOfflinePfad

        ' This Try has no Catch. An exception thrown by any step skips the steps after it and
        ' propagates to the caller once the Finally has closed the connections.
        Try
            WriteLizenzen()
            WriteAppLizenzenArtikel()
            WriteNews()
            WriteLink()
            WriteStruktur()

        Finally
            ' Close and then Dispose on each connection; this runs whether the steps succeed or
            ' throw.
            myConnData.Close()
            myConnIndex.Close()
            myConnSeitenIndex.Close()

            myConnData.Dispose()
            myConnIndex.Dispose()
            myConnSeitenIndex.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Result of WriteFile. On success strMeldung is empty and strIDIndex carries the article ID
    ''' for WriteIndex. When the source file is missing, strMeldung holds the message and strIDIndex
    ''' stays empty.
    ''' </summary>
    Private Structure WriteClient
        Public strIDIndex As String
        Public strMeldung As String
    End Structure

    ''' <summary>
    ''' Prepends a timestamped line to the log text, so the newest message is always on top.
    ''' </summary>
    Private Sub subMeldung(strMeldung As String)
        frmAktLokalServerUpdate.txtLog.Text = Now & " " & strMeldung & vbNewLine & frmAktLokalServerUpdate.txtLog.Text
        ' The whole update runs synchronously on the UI thread; DoEvents and Refresh let the form
        ' repaint and show each message while the work continues.
        Application.DoEvents()
        frmAktLokalServerUpdate.Refresh()
    End Sub

    ''' <summary>
    ''' Copies strFilename from the server folder to the offline folder under the same name.
    ''' strTitel only feeds the log texts, and strIDIndex is handed back unchanged on success.
    ''' </summary>
    Private Function WriteFile(strFilename As String, strTitel As String, strIDIndex As String) As WriteClient
        WriteFile.strMeldung = ""
        WriteFile.strIDIndex = ""


        subMeldung("Datei " & strTitel & " wird kopiert")

        ' A missing source file does not raise an exception. It is logged and reported through
        ' strMeldung, so that WriteStruktur can skip the article.
        If System.IO.File.Exists(strAktServerPfad & "\" & strFilename) = False Then
            subMeldung("Datei " & strTitel & " ist nicht vorhanden")
            WriteFile.strMeldung = "Datei " & strTitel & " ist nicht vorhanden"
        Else
            Dim strFGDTMP As String = strFilename & ".tmp"
            Using fsInput As Stream = File.Open(strAktServerPfad & "\" & strFilename, FileMode.Open, FileAccess.Read)
                ' FileMode.Create truncates an existing target file. An IO exception during the
                ' copy is not caught in this module and ends the remaining steps of the run.
                Using fsOutput As Stream = File.Open(strAktOfflinePfad & "\" & strFilename, FileMode.Create, FileAccess.Write)

                    ' The buffer holds 1 KB. For a 2500-byte file, the reads return 1024, 1024,
                    ' 452 and then 0, which ends the loop after 2500 bytes have been written.
                    Dim bytes(1023) As Byte
                    ' Starts at the full buffer length so that the first Read requests 1024 bytes;
                    ' each later Read asks for as many bytes as the previous one returned.
                    Dim numBytesRead As Integer = bytes.Length
                    While True
                        numBytesRead = fsInput.Read(bytes, 0, numBytesRead)
                        If numBytesRead = 0 Then
                            Exit While
                        End If
                        fsOutput.Write(bytes, 0, numBytesRead)
                    End While
                End Using
            End Using
            ' Setting the attributes to 0 leaves the copied file without flags such as read-only
            ' or hidden.
            System.IO.File.SetAttributes(strAktOfflinePfad & "\" & strFilename, 0)

            subMeldung("Datei " & strTitel & " korrekt übertragen")
            ' The ID is handed back only on this path, so WriteStruktur calls WriteIndex only
            ' after the file has been copied.
            WriteFile.strIDIndex = strIDIndex
            WriteFile.strMeldung = ""

        End If

    End Function

    ''' <summary>
    ''' Replaces one article's rows in both index databases with the rows delivered by
    ''' GetUpdateServerFileIndex. Returns an empty string on success; otherwise it returns the
    ''' message from that call or from a caught exception, and WriteStruktur treats either as
    ''' failure.
    ''' </summary>
    Private Function WriteIndex(strIDArtikel As String) As String
        WriteIndex = ""
        Dim dsUpdateIndex As UpdateCDFileIndexDetail
        dsUpdateIndex = GetUpdateServerFileIndex(strIDArtikel, strAktServerPfad)
        ' A non-empty strMeldung means the server index could not be read; in that case no local
        ' table is touched.
        If dsUpdateIndex.strMeldung <> "" Then
            subMeldung(dsUpdateIndex.strMeldung)
            WriteIndex = dsUpdateIndex.strMeldung
            Exit Function
        End If

        Try
            Dim daIndex As OleDbDataAdapter
            Dim cmdIndex As OleDbCommand
            Dim cmbIndex As OleDbCommandBuilder
            Dim dtIndex As New DataTable
            Dim dtSeitenIndex As New DataTable

            Dim strSQL As String = ""

            ' The article's old rows are removed first, so the inserts below do not add to
            ' existing entries. The index and the page index live in separate databases, so each
            ' statement uses its own connection. No transaction spans these deletes and the
            ' inserts that follow.
            strSQL = "DELETE FROM staArtikelInhalt WHERE IDArtikel = ?"
            cmdIndex = New OleDbCommand(strSQL, myConnIndex)
            cmdIndex.Parameters.AddWithValue("@IDArtikel", strIDArtikel)
            cmdIndex.ExecuteNonQuery()
            cmdIndex.Dispose()

            strSQL = "DELETE FROM staArtikelInhaltSeiten WHERE IDArtikel = ?"
            cmdIndex = New OleDbCommand(strSQL, myConnSeitenIndex)
            cmdIndex.Parameters.AddWithValue("@IDArtikel", strIDArtikel)
            cmdIndex.ExecuteNonQuery()
            cmdIndex.Dispose()

            'Daten mit neuer id einfügen
            strSQL = "SELECT ID, IDArtikel, Inhalt"
            strSQL = strSQL & " FROM staArtikelInhalt"
            strSQL = strSQL & " WHERE ID=0"
            ' This query only loads the column layout of staArtikelInhalt into dtIndex; any rows
            ' it returns stay Unchanged and are not written back by Update.
            cmdIndex = New OleDbCommand(strSQL, myConnIndex)

            dtIndex = New DataTable
            daIndex = New OleDbDataAdapter(cmdIndex)
            daIndex.Fill(dtIndex)

            daIndex.Dispose()
            cmdIndex.Dispose()

            strSQL = "SELECT ID, IDArtikel, Seite, Inhalt"
            strSQL = strSQL & " FROM staArtikelInhaltSeiten"
            strSQL = strSQL & " WHERE ID=0"
            cmdIndex = New OleDbCommand(strSQL, myConnSeitenIndex)

            dtSeitenIndex = New DataTable
            daIndex = New OleDbDataAdapter(cmdIndex)
            daIndex.Fill(dtSeitenIndex)

            daIndex.Dispose()
            cmdIndex.Dispose()

            ' The source DataSet must contain tables named staArtikelInhalt and
            ' staArtikelInhaltSeiten. If it does not, the loops below throw and the exception text
            ' becomes the return value.
            Dim dsIndex As DataSet = dsUpdateIndex.dsIndex

            Dim row As DataRow
            Dim rowOff As DataRow
            ' ID is not copied from the source rows, so the ID of each inserted row is left to the
            ' database. Only IDArtikel and Inhalt (plus Seite for pages) carry over.
            For Each row In dsIndex.Tables("staArtikelInhalt").Rows
                rowOff = dtIndex.NewRow()
                rowOff.BeginEdit()
                rowOff("IDArtikel") = row("IDArtikel")
                rowOff("Inhalt") = row("Inhalt")
                rowOff.EndEdit()

                dtIndex.Rows.Add(rowOff)
            Next

            For Each row In dsIndex.Tables("staArtikelInhaltSeiten").Rows
                rowOff = dtSeitenIndex.NewRow()
                rowOff.BeginEdit()
                rowOff("IDArtikel") = row("IDArtikel")
                rowOff("Seite") = row("Seite")
                rowOff("Inhalt") = row("Inhalt")
                rowOff.EndEdit()

                dtSeitenIndex.Rows.Add(rowOff)

            Next

            ' The save adapter selects the same columns as the layout query, so the command
            ' builder's INSERT matches the columns of dtIndex.
            strSQL = "SELECT ID, IDArtikel, Inhalt"
            strSQL = strSQL & " FROM staArtikelInhalt"
            daIndex = New OleDbDataAdapter(strSQL, myConnIndex)
            cmbIndex = New OleDbCommandBuilder(daIndex)
            daIndex.InsertCommand = cmbIndex.GetInsertCommand
            daIndex.UpdateCommand = cmbIndex.GetUpdateCommand
            ' Every row in dtIndex is in the Added state, so Update issues one INSERT per row; for
            ' example, 40 source rows produce 40 inserts.
            daIndex.Update(dtIndex)
            dtIndex.AcceptChanges()
            dtIndex.Dispose()
            cmbIndex.Dispose()
            daIndex.Dispose()

            strSQL = "SELECT ID, IDArtikel, Seite, Inhalt"
            strSQL = strSQL & " FROM staArtikelInhaltSeiten"
            daIndex = New OleDbDataAdapter(strSQL, myConnSeitenIndex)
            cmbIndex = New OleDbCommandBuilder(daIndex)
            daIndex.InsertCommand = cmbIndex.GetInsertCommand
            daIndex.UpdateCommand = cmbIndex.GetUpdateCommand
            daIndex.Update(dtSeitenIndex)
            dtSeitenIndex.AcceptChanges()
            dtSeitenIndex.Dispose()
            cmbIndex.Dispose()
            daIndex.Dispose()

            ' Reached only when both tables have been written; the empty string signals success to
            ' WriteStruktur.
            WriteIndex = ""


        Catch ex As Exception
            ' Any failure in the deletes, layout queries, copy loops or inserts is returned as
            ' text instead of being thrown.
            WriteIndex = ex.Message
        Finally

        End Try


    End Function

    ''' <summary>
    ''' Applies staAppLizenzen changes to the local table of the same name. For each row, upNeu True
    ''' inserts a copy. Otherwise the local record with the same IDAppLizenzen is loaded, then
    ''' deleted when upDelete is True or overwritten column by column. A row that is neither new nor
    ''' found locally is skipped without a log line.
    ''' </summary>
    Private Function WriteLizenzen() As String

        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim cmb As OleDbCommandBuilder
        Dim row As DataRow
        Dim col As DataColumn

        Dim dtTmp As New DataTable
        Dim rowTmp As DataRow

        subMeldung("Einzelbezug Lizenzen werden überprüft")

        Dim strSQL As String

        For Each row In dsUpdate.Tables("staAppLizenzen").Rows

            ' upNeu is checked before upDelete, so a row flagged as both new and deleted is
            ' inserted.
            If row("upNeu") = True Then

                Try

                    strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
                    strSQL = strSQL & " FROM staAppLizenzen"
                    ' Loads only the column layout of staAppLizenzen into the fresh dtTmp; only
                    ' records whose key is NULL could come back.
                    strSQL = strSQL & " WHERE IDAppLizenzen IS NULL"
                    cmd = New OleDbCommand(strSQL, myConnData)

                    dtTmp.Dispose()
                    dtTmp = New DataTable
                    da = New OleDbDataAdapter(cmd)
                    da.Fill(dtTmp)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    da.Dispose()
                    cmd.Dispose()
                End Try

                rowTmp = dtTmp.NewRow()
                rowTmp.BeginEdit()
                ' Columns are copied by name following the layout of dtTmp, so the update row must
                ' contain every selected column, while extra columns such as upNeu are ignored.
                ' The key is copied too, so the local record takes the ID from the update data.
                For Each col In dtTmp.Columns
                    rowTmp(col.ColumnName) = row(col.ColumnName)
                Next
                rowTmp.EndEdit()

                dtTmp.Rows.Add(rowTmp)

                ' This SELECT must list the same columns as the query that filled dtTmp, because
                ' the command builder derives its statements from it and matches them to the
                ' columns of dtTmp.
                strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
                strSQL = strSQL & " FROM staAppLizenzen"
                da = New OleDbDataAdapter(strSQL, myConnData)
                ' The command builder also supplies the DELETE statement used in the delete
                ' branch, because it fills in any command the adapter has not been given.
                cmb = New OleDbCommandBuilder(da)
                da.InsertCommand = cmb.GetInsertCommand
                da.UpdateCommand = cmb.GetUpdateCommand
                ' dtTmp holds exactly one Added row here, so Update sends a single INSERT.
                da.Update(dtTmp)
                dtTmp.AcceptChanges()
                cmb.Dispose()
                da.Dispose()

                subMeldung("Einzelbezug Lizenz " & row("AppLizenznummer") & " hinzugefügt")

            Else
                Try

                    strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
                    strSQL = strSQL & " FROM staAppLizenzen"
                    strSQL = strSQL & " WHERE IDAppLizenzen = ?"
                    cmd = New OleDbCommand(strSQL, myConnData)
                    ' The key is passed as the string form of the update row's value.
                    cmd.Parameters.AddWithValue("@IDAppLizenzen", row("IDAppLizenzen").ToString())

                    dtTmp.Dispose()
                    dtTmp = New DataTable
                    da = New OleDbDataAdapter(cmd)
                    da.Fill(dtTmp)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    da.Dispose()
                    cmd.Dispose()
                End Try

                ' Zero rows means the record does not exist locally. In that case nothing is
                ' deleted or changed and nothing is logged, even for rows marked for change.
                If dtTmp.Rows.Count > 0 Then
                    If row("upDelete") = True Then
                        rowTmp = dtTmp.Rows(0)
                        ' Delete only marks the loaded row; the DELETE reaches the database in the
                        ' Update call below.
                        rowTmp.Delete()

                        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
                        strSQL = strSQL & " FROM staAppLizenzen"
                        da = New OleDbDataAdapter(strSQL, myConnData)
                        cmb = New OleDbCommandBuilder(da)
                        da.InsertCommand = cmb.GetInsertCommand
                        da.UpdateCommand = cmb.GetUpdateCommand
                        da.Update(dtTmp)
                        dtTmp.AcceptChanges()
                        cmb.Dispose()
                        da.Dispose()

                        subMeldung("Einzelbezug Lizenz " & row("AppLizenznummer") & " gelöscht")

                    Else
                        ' Overwrites every selected column of the loaded record, key included. If
                        ' the key query returned several rows, only the first would be changed.
                        rowTmp = dtTmp.Rows(0)

                        rowTmp.BeginEdit()
                        For Each col In dtTmp.Columns
                            rowTmp(col.ColumnName) = row(col.ColumnName)
                        Next
                        rowTmp.EndEdit()

                        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
                        strSQL = strSQL & " FROM staAppLizenzen"
                        da = New OleDbDataAdapter(strSQL, myConnData)
                        cmb = New OleDbCommandBuilder(da)
                        da.InsertCommand = cmb.GetInsertCommand
                        da.UpdateCommand = cmb.GetUpdateCommand
                        da.Update(dtTmp)
                        dtTmp.AcceptChanges()
                        cmb.Dispose()
                        da.Dispose()

                        subMeldung("Einzelbezug Lizenz " & row("AppLizenznummer") & " geändert")

                    End If

                End If
            End If

        Next

    End Function

    ''' <summary>
    ''' Applies staAppLizenzenArtikel changes to the local table of the same name, keyed by
    ''' IDAppLizenzenArtikel, with the same insert, delete and overwrite procedure as WriteLizenzen;
    ''' its log lines name the row's IDArtikel.
    ''' </summary>
    Private Function WriteAppLizenzenArtikel() As String

        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim cmb As OleDbCommandBuilder
        Dim row As DataRow
        Dim col As DataColumn

        Dim dtTmp As New DataTable
        Dim rowTmp As DataRow

        subMeldung("Einzelbezug Lizenzen Artikel werden überprüft")

        Dim strSQL As String

        For Each row In dsUpdate.Tables("staAppLizenzenArtikel").Rows

            If row("upNeu") = True Then

                Try

                    strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                    strSQL = strSQL & " FROM staAppLizenzenArtikel"
                    ' Loads only the column layout for the new row; the copy loop below then needs
                    ' every one of these six columns in the update row.
                    strSQL = strSQL & " WHERE IDAppLizenzenArtikel IS NULL"
                    cmd = New OleDbCommand(strSQL, myConnData)

                    dtTmp.Dispose()
                    dtTmp = New DataTable
                    da = New OleDbDataAdapter(cmd)
                    da.Fill(dtTmp)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    da.Dispose()
                    cmd.Dispose()
                End Try

                rowTmp = dtTmp.NewRow()
                rowTmp.BeginEdit()
                For Each col In dtTmp.Columns
                    rowTmp(col.ColumnName) = row(col.ColumnName)
                Next
                rowTmp.EndEdit()

                dtTmp.Rows.Add(rowTmp)

                strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                strSQL = strSQL & " FROM staAppLizenzenArtikel"
                da = New OleDbDataAdapter(strSQL, myConnData)
                cmb = New OleDbCommandBuilder(da)
                da.InsertCommand = cmb.GetInsertCommand
                da.UpdateCommand = cmb.GetUpdateCommand
                da.Update(dtTmp)
                dtTmp.AcceptChanges()
                cmb.Dispose()
                da.Dispose()

                subMeldung("Einzelbezug Lizenz Artikel " & row("IDArtikel") & " hinzugefügt")

            Else
                Try

                    strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                    strSQL = strSQL & " FROM staAppLizenzenArtikel"
                    strSQL = strSQL & " WHERE IDAppLizenzenArtikel = ?"
                    cmd = New OleDbCommand(strSQL, myConnData)
                    cmd.Parameters.AddWithValue("@IDAppLizenzenArtikel", row("IDAppLizenzenArtikel").ToString())

                    dtTmp.Dispose()
                    dtTmp = New DataTable
                    da = New OleDbDataAdapter(cmd)
                    da.Fill(dtTmp)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    da.Dispose()
                    cmd.Dispose()
                End Try

                If dtTmp.Rows.Count > 0 Then
                    If row("upDelete") = True Then
                        rowTmp = dtTmp.Rows(0)
                        rowTmp.Delete()

                        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                        strSQL = strSQL & " FROM staAppLizenzenArtikel"
                        da = New OleDbDataAdapter(strSQL, myConnData)
                        cmb = New OleDbCommandBuilder(da)
                        da.InsertCommand = cmb.GetInsertCommand
                        da.UpdateCommand = cmb.GetUpdateCommand
                        da.Update(dtTmp)
                        dtTmp.AcceptChanges()
                        cmb.Dispose()
                        da.Dispose()

                        subMeldung("Einzelbezug Lizenz Artikel " & row("IDArtikel") & " gelöscht")

                    Else
                        rowTmp = dtTmp.Rows(0)

                        rowTmp.BeginEdit()
                        For Each col In dtTmp.Columns
                            rowTmp(col.ColumnName) = row(col.ColumnName)
                        Next
                        rowTmp.EndEdit()

                        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
                        strSQL = strSQL & " FROM staAppLizenzenArtikel"
                        da = New OleDbDataAdapter(strSQL, myConnData)
                        cmb = New OleDbCommandBuilder(da)
                        da.InsertCommand = cmb.GetInsertCommand
                        da.UpdateCommand = cmb.GetUpdateCommand
                        da.Update(dtTmp)
                        dtTmp.AcceptChanges()
                        cmb.Dispose()
                        da.Dispose()

                        subMeldung("Einzelbezug Lizenz Artikel " & row("IDArtikel") & " geändert")

                    End If

                End If
            End If

        Next

    End Function

    ''' <summary>
    ''' Applies staLizenzenNews changes to the local table of the same name, keyed by
    ''' IDLizenzenNews, with the same procedure as WriteLizenzen, and logs each row by Bezeichnung.
    ''' </summary>
    Private Function WriteNews() As String

        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim cmb As OleDbCommandBuilder
        Dim row As DataRow
        Dim col As DataColumn

        Dim dtTmp As New DataTable
        Dim rowTmp As DataRow


        Dim x1 As WriteClient
        Dim strMeldung As String
        Dim blnOK As Boolean

        blnOK = True

        subMeldung("News werden überprüft")
        Dim strSQL As String

        For Each row In dsUpdate.Tables("staLizenzenNews").Rows

            blnOK = True
            If blnOK Then
                If row("upNeu") = True Then

                    Try

                        ' Bild is copied like every other column through the column loop, so its
                        ' value moves with the row without being read here.
                        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staLizenzenNews"
                        strSQL = strSQL & " WHERE IDLizenzenNews IS NULL"
                        cmd = New OleDbCommand(strSQL, myConnData)

                        dtTmp.Dispose()
                        dtTmp = New DataTable
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dtTmp)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        da.Dispose()
                        cmd.Dispose()
                    End Try

                    rowTmp = dtTmp.NewRow()
                    rowTmp.BeginEdit()
                    For Each col In dtTmp.Columns
                        rowTmp(col.ColumnName) = row(col.ColumnName)
                    Next
                    rowTmp.EndEdit()

                    dtTmp.Rows.Add(rowTmp)

                    strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staLizenzenNews"
                    da = New OleDbDataAdapter(strSQL, myConnData)
                    cmb = New OleDbCommandBuilder(da)
                    da.InsertCommand = cmb.GetInsertCommand
                    da.UpdateCommand = cmb.GetUpdateCommand
                    da.Update(dtTmp)
                    dtTmp.AcceptChanges()
                    cmb.Dispose()
                    da.Dispose()

                    subMeldung("News " & row("Bezeichnung") & " hinzugefügt")

                Else
                    Try

                        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staLizenzenNews"
                        strSQL = strSQL & " WHERE IDLizenzenNews = ?"
                        cmd = New OleDbCommand(strSQL, myConnData)
                        cmd.Parameters.AddWithValue("@IDLizenzenNews", row("IDLizenzenNews").ToString())

                        dtTmp.Dispose()
                        dtTmp = New DataTable
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dtTmp)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        da.Dispose()
                        cmd.Dispose()
                    End Try

                    If dtTmp.Rows.Count > 0 Then
                        If row("upDelete") = True Then
                            rowTmp = dtTmp.Rows(0)
                            rowTmp.Delete()

                            strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSQL = strSQL & " FROM staLizenzenNews"
                            da = New OleDbDataAdapter(strSQL, myConnData)
                            cmb = New OleDbCommandBuilder(da)
                            da.InsertCommand = cmb.GetInsertCommand
                            da.UpdateCommand = cmb.GetUpdateCommand
                            da.Update(dtTmp)
                            dtTmp.AcceptChanges()
                            cmb.Dispose()
                            da.Dispose()

                            subMeldung("News " & row("Bezeichnung") & " gelöscht")

                        Else
                            rowTmp = dtTmp.Rows(0)

                            rowTmp.BeginEdit()
                            For Each col In dtTmp.Columns
                                rowTmp(col.ColumnName) = row(col.ColumnName)
                            Next
                            rowTmp.EndEdit()

                            strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSQL = strSQL & " FROM staLizenzenNews"
                            da = New OleDbDataAdapter(strSQL, myConnData)
                            cmb = New OleDbCommandBuilder(da)
                            da.InsertCommand = cmb.GetInsertCommand
                            da.UpdateCommand = cmb.GetUpdateCommand
                            da.Update(dtTmp)
                            dtTmp.AcceptChanges()
                            cmb.Dispose()
                            da.Dispose()

                            subMeldung("News " & row("Bezeichnung") & " geändert")

                        End If

                    End If
                End If
            End If

        Next

    End Function

    ''' <summary>
    ''' Writes the DataSet table vgArtikelLink into the local table vgAppArtikelLink, keyed by
    ''' IDLink, with the same insert, delete and overwrite procedure. Unlike the other steps, it
    ''' logs only the row count before and after the loop, not each row.
    ''' </summary>
    Private Function WriteLink() As String

        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim cmb As OleDbCommandBuilder
        Dim row As DataRow
        Dim col As DataColumn

        Dim dtTmp As New DataTable
        Dim rowTmp As DataRow


        Dim x1 As WriteClient
        Dim strMeldung As String
        Dim blnOK As Boolean

        blnOK = True

        subMeldung("Einzelbezug Links werden überprüft")

        ' For example, 3 rows log the plural text with the number 3, 1 row uses the singular text,
        ' and 0 rows log nothing.
        Dim intAnzahl As Long = dsUpdate.Tables("vgArtikelLink").Rows.Count
        If intAnzahl > 0 Then
            If intAnzahl > 1 Then
                subMeldung(intAnzahl & " Einzelbezug Links werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(intAnzahl & " Einzelbezug Link wird hinzugefügt, geändert oder gelöscht")
            End If
        End If


        Dim strSQL As String

        For Each row In dsUpdate.Tables("vgArtikelLink").Rows

            blnOK = True
            If blnOK Then
                If row("upNeu") = True Then

                    Try

                        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        ' The local table name differs from the DataSet table name read in the
                        ' loop, but the copied columns must still match by name.
                        strSQL = strSQL & " FROM vgAppArtikelLink"
                        strSQL = strSQL & " WHERE IDLink IS NULL"
                        cmd = New OleDbCommand(strSQL, myConnData)

                        dtTmp.Dispose()
                        dtTmp = New DataTable
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dtTmp)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        da.Dispose()
                        cmd.Dispose()
                    End Try

                    rowTmp = dtTmp.NewRow()
                    rowTmp.BeginEdit()
                    For Each col In dtTmp.Columns
                        rowTmp(col.ColumnName) = row(col.ColumnName)
                    Next
                    rowTmp.EndEdit()

                    dtTmp.Rows.Add(rowTmp)

                    strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                    strSQL = strSQL & " FROM vgAppArtikelLink"
                    da = New OleDbDataAdapter(strSQL, myConnData)
                    cmb = New OleDbCommandBuilder(da)
                    da.InsertCommand = cmb.GetInsertCommand
                    da.UpdateCommand = cmb.GetUpdateCommand
                    da.Update(dtTmp)
                    dtTmp.AcceptChanges()
                    cmb.Dispose()
                    da.Dispose()

                Else
                    Try

                        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSQL = strSQL & " FROM vgAppArtikelLink"
                        ' As in the other steps, a link that is not found locally is neither
                        ' inserted nor reported.
                        strSQL = strSQL & " WHERE IDLink = ?"
                        cmd = New OleDbCommand(strSQL, myConnData)
                        cmd.Parameters.AddWithValue("@IDLink", row("IDLink").ToString())

                        dtTmp.Dispose()
                        dtTmp = New DataTable
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dtTmp)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        da.Dispose()
                        cmd.Dispose()
                    End Try

                    If dtTmp.Rows.Count > 0 Then
                        If row("upDelete") = True Then
                            rowTmp = dtTmp.Rows(0)
                            rowTmp.Delete()

                            strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSQL = strSQL & " FROM vgAppArtikelLink"
                            da = New OleDbDataAdapter(strSQL, myConnData)
                            cmb = New OleDbCommandBuilder(da)
                            da.InsertCommand = cmb.GetInsertCommand
                            da.UpdateCommand = cmb.GetUpdateCommand
                            da.Update(dtTmp)
                            dtTmp.AcceptChanges()
                            cmb.Dispose()
                            da.Dispose()

                        Else
                            rowTmp = dtTmp.Rows(0)

                            rowTmp.BeginEdit()
                            For Each col In dtTmp.Columns
                                rowTmp(col.ColumnName) = row(col.ColumnName)
                            Next
                            rowTmp.EndEdit()

                            strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSQL = strSQL & " FROM vgAppArtikelLink"
                            da = New OleDbDataAdapter(strSQL, myConnData)
                            cmb = New OleDbCommandBuilder(da)
                            da.InsertCommand = cmb.GetInsertCommand
                            da.UpdateCommand = cmb.GetUpdateCommand
                            da.Update(dtTmp)
                            dtTmp.AcceptChanges()
                            cmb.Dispose()
                            da.Dispose()

                        End If

                    End If
                End If
            End If

        Next
        ' Repeats the count taken before the loop, whether or not each row was actually found and
        ' written locally.
        If intAnzahl > 0 Then
            If intAnzahl > 1 Then
                subMeldung(intAnzahl & " Einzelbezug Links wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(intAnzahl & " Einzelbezug Link wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

    End Function

    ''' <summary>
    ''' Handles staArtikel rows, which may also carry a file. When upDownload is True and
    ''' ArtikelLink is not null, the file named in ArtikelDatei is copied and its index rebuilt
    ''' before the record itself is written. If either of those fails, the record change for that
    ''' row is skipped and a message is logged. Deleting a record also removes its file.
    ''' </summary>
    Private Function WriteStruktur() As String

        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim cmb As OleDbCommandBuilder
        Dim row As DataRow
        Dim col As DataColumn

        Dim dtTmp As New DataTable
        Dim rowTmp As DataRow


        Dim x1 As WriteClient
        Dim strMeldung As String
        Dim blnOK As Boolean

        blnOK = True

        subMeldung("Einzelbezug Artikel werden überprüft")
        Dim strSQL As String

        For Each row In dsUpdate.Tables("staArtikel").Rows

            blnOK = True
            ' Rows without upDownload, or with a null ArtikelLink, go straight to the record step
            ' with blnOK still True.
            If row("upDownload") = True Then
                If Not IsDBNull(row("ArtikelLink")) Then
                    ' ArtikelDatei serves as both the file name and the log title; IDArtikel comes
                    ' back in strIDIndex on success.
                    x1 = WriteFile(row("ArtikelDatei"), row("ArtikelDatei"), row("IDArtikel"))
                    If x1.strMeldung <> "" Then
                        blnOK = False
                        subMeldung("Einzelbezug Artikel " & row("ArtikelDatei") & " wurde nicht übernommen")
                    Else
                        ' Runs only after a successful copy. WriteIndex deletes the article's old
                        ' index rows before inserting, so a failure there can leave the index
                        ' partly replaced while the record stays as it was.
                        strMeldung = WriteIndex(x1.strIDIndex)
                        If strMeldung <> "" Then
                            blnOK = False
                            subMeldung("Einzelbezug Artikel " & row("ArtikelDatei") & " wurde nicht übernommen")
                        End If
                    End If
                End If
            End If
            ' For example, a row with upDownload True whose file is missing on the server gets
            ' blnOK False and is neither inserted, changed nor deleted.
            If blnOK Then
                If row("upNeu") = True Then

                    Try

                        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSQL = strSQL & " FROM staAppArtikel"
                        ' Loads only the column layout of staAppArtikel; all 22 selected columns
                        ' must be present in the update row for the copy loop below.
                        strSQL = strSQL & " WHERE IDArtikel IS NULL"
                        cmd = New OleDbCommand(strSQL, myConnData)

                        dtTmp.Dispose()
                        dtTmp = New DataTable
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dtTmp)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        da.Dispose()
                        cmd.Dispose()
                    End Try

                    rowTmp = dtTmp.NewRow()
                    rowTmp.BeginEdit()
                    For Each col In dtTmp.Columns
                        rowTmp(col.ColumnName) = row(col.ColumnName)
                    Next
                    rowTmp.EndEdit()

                    dtTmp.Rows.Add(rowTmp)

                    strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                    strSQL = strSQL & " FROM staAppArtikel"
                    da = New OleDbDataAdapter(strSQL, myConnData)
                    cmb = New OleDbCommandBuilder(da)
                    da.InsertCommand = cmb.GetInsertCommand
                    da.UpdateCommand = cmb.GetUpdateCommand
                    da.Update(dtTmp)
                    dtTmp.AcceptChanges()
                    cmb.Dispose()
                    da.Dispose()

                    subMeldung("Einzelbezug Artikel " & row("Bezeichnung") & " hinzugefügt")

                Else
                    Try

                        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSQL = strSQL & " FROM staAppArtikel"
                        strSQL = strSQL & " WHERE IDArtikel = ?"
                        cmd = New OleDbCommand(strSQL, myConnData)
                        cmd.Parameters.AddWithValue("@IDArtikel", row("IDArtikel").ToString())

                        dtTmp.Dispose()
                        dtTmp = New DataTable
                        da = New OleDbDataAdapter(cmd)
                        da.Fill(dtTmp)

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        da.Dispose()
                        cmd.Dispose()
                    End Try

                    ' As in the other steps, an article that is not found locally is skipped here,
                    ' even when its file was just copied.
                    If dtTmp.Rows.Count > 0 Then
                        If row("upDelete") = True Then
                            Dim strArtikelDatei As String = ""
                            rowTmp = dtTmp.Rows(0)
                            ' The file name must be read before Delete, because the current values
                            ' of a deleted DataRow can no longer be read.
                            If Not IsDBNull(rowTmp("ArtikelDatei")) Then
                                strArtikelDatei = rowTmp("ArtikelDatei")
                            End If

                            rowTmp.Delete()

                            strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSQL = strSQL & " FROM staAppArtikel"
                            da = New OleDbDataAdapter(strSQL, myConnData)
                            cmb = New OleDbCommandBuilder(da)
                            da.InsertCommand = cmb.GetInsertCommand
                            da.UpdateCommand = cmb.GetUpdateCommand
                            da.Update(dtTmp)
                            dtTmp.AcceptChanges()
                            cmb.Dispose()
                            da.Dispose()

                            'Artikeldatei löschen
                            Try
                                ' Runs only after the record has been deleted. The file is looked
                                ' up under strSYSDBPfad, and any error while deleting it is
                                ' ignored, so the step always goes on to the log line.
                                If strArtikelDatei <> "" Then
                                    If System.IO.File.Exists(strSYSDBPfad & "\" & strArtikelDatei) = True Then
                                        System.IO.File.Delete(strSYSDBPfad & "\" & strArtikelDatei)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            subMeldung("Einzelbezug Artikel " & row("Bezeichnung") & " gelöscht")

                        Else
                            ' Overwriting copies the new ArtikelDatei value along with the other
                            ' columns; the file itself was already copied above when upDownload
                            ' was set.
                            rowTmp = dtTmp.Rows(0)

                            rowTmp.BeginEdit()
                            For Each col In dtTmp.Columns
                                rowTmp(col.ColumnName) = row(col.ColumnName)
                            Next
                            rowTmp.EndEdit()

                            strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSQL = strSQL & " FROM staAppArtikel"
                            da = New OleDbDataAdapter(strSQL, myConnData)
                            cmb = New OleDbCommandBuilder(da)
                            da.InsertCommand = cmb.GetInsertCommand
                            da.UpdateCommand = cmb.GetUpdateCommand
                            da.Update(dtTmp)
                            dtTmp.AcceptChanges()
                            cmb.Dispose()
                            da.Dispose()

                            subMeldung("Einzelbezug Artikel " & row("Bezeichnung") & " geändert")

                        End If

                    End If
                End If
            End If

        Next

    End Function

End Module

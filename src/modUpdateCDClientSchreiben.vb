''' <summary>
''' Applies an update data set to the local databases. Rows of nine tables are inserted or changed,
''' and in seven of them also deleted, through OleDb adapters. Documents flagged for download are
''' copied from the medium folder and get their full-text and page index rebuilt.
''' WriteUpdateCDClient opens three module-level connections and stores the data set, the log form
''' and the medium path in fields. It then calls WriteProduktgruppe, WriteInhalt, WriteNews,
''' WriteLink and WriteStruktur in that order, and each routine logs through subMeldung. WriteInhalt
''' and WriteStruktur call WriteFile and then WriteIndex for each downloaded document, and the copy
''' always comes first.
''' </summary>
Module modUpdateCDClientSchreiben

    ''' <summary>
    ''' Connection to the main data database. Every Write routine reads and writes its tables
    ''' through this one connection, while WriteIndex uses only the other two.
    ''' </summary>
    Private myConnData As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Connection to the full-text index database that holds staArtikelInhalt. Only WriteIndex uses
    ''' it, both to delete the old rows of an ID and to insert the new ones.
    ''' </summary>
    Private myConnIndex As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Connection to the page index database that holds staArtikelInhaltSeiten. Only WriteIndex
    ''' uses it, in the same delete-then-insert sequence as the full-text connection.
    ''' </summary>
    Private myConnSeitenIndex As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Update data set being applied. Each Write routine looks up one or more of its tables by
    ''' name. If a table is missing, Tables returns Nothing and the For Each over its Rows throws,
    ''' which stops the whole update.
    ''' </summary>
    Private dsUpdate As DataSet
    ''' <summary>
    ''' Form whose txtLog text box receives every progress line written through subMeldung.
    ''' </summary>
    Private frmAktLokalCDUpdate As frmLokalCDUpdate
    ''' <summary>
    ''' Folder of the medium. WriteFile builds every source path from it, and WriteIndex passes it
    ''' on to GetUpdateServerFileIndex together with the ID to index.
    ''' </summary>
    Private strAktCDPfad As String

    ''' <summary>
    ''' Applies the update data set to the local databases. The three connections are module fields
    ''' shared by all Write* routines, so only one update can run at a time. They are valid only
    ''' between the opens below and the closes at the end. The data set must contain
    ''' vgProduktgruppe, staCDProduktion, staLizenzenNews, vgArtikelLink, vgArtikelGruppe,
    ''' staArtikelArtikelgruppen, vgArtikelSuchbegriff, staArtikelArtikelSuchbegriff and staArtikel.
    ''' </summary>
    Public Function WriteUpdateCDClient(ByRef dsClientUPDaten As System.Data.DataSet, ByRef aktfrmLokalCDUpdate As frmLokalCDUpdate, strCDPfad As String) As Boolean

        Try
            ' All three connections stay open for the whole run, so every row of every table
            ' reuses them instead of connecting again. They are opened in the order data, index,
            ' page index.
            myConnData = New OleDb.OleDbConnection(strConnectionWrite)
            myConnData.Open()
            myConnIndex = New OleDb.OleDbConnection(strConnectionIndexWrite)
            myConnIndex.Open()
            myConnSeitenIndex = New OleDb.OleDbConnection(strConnectionSeitenIndexWrite)
            myConnSeitenIndex.Open()
        Catch ex As Exception
            ' When one open fails, this disposes whichever connections were already created, and
            ' nothing is written.
            If myConnData IsNot Nothing Then myConnData.Dispose()
            If myConnIndex IsNot Nothing Then myConnIndex.Dispose()
            If myConnSeitenIndex IsNot Nothing Then myConnSeitenIndex.Dispose()
            ' The error text is shown in a modal box and not rethrown, so the caller learns of the
            ' failure only through the result.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            ' Leaving here without assigning the result returns False, the Boolean default. So a
            ' False result means that no table was touched and no file was copied.
            Exit Function
        End Try

        ' These fields must be set before any Write* call, because the routines read the update
        ' data, write to the log form and copy from the medium path through them. They keep
        ' referring to the caller's objects after this function returns.
        dsUpdate = dsClientUPDaten
        frmAktLokalCDUpdate = aktfrmLokalCDUpdate
        strAktCDPfad = strCDPfad
        ' The steps run in a fixed sequence: product groups, tables of contents with their files,
        ' news, links, then article groups, search terms, their assignments and articles with
        ' their files.
        Try
            ' Product groups are written first, so a table of contents or another row written
            ' later in this run can already refer to a group added in the same update.
            WriteProduktgruppe()
            WriteInhalt()
            WriteNews()
            WriteLink()
            WriteStruktur()
            ' True is assigned only after all five routines have returned. An exception from any
            ' of them is not caught here. The Finally closes the connections and the exception
            ' reaches the caller, while every row and file written before that point stays in
            ' place, because nothing runs inside a transaction.
            WriteUpdateCDClient = True
        Finally
            ' Close and Dispose run on every path after a successful open, including when a Write
            ' routine throws, so no connection stays open after a failed run.
            myConnData.Close()
            myConnIndex.Close()
            myConnSeitenIndex.Close()
            ' After disposal the module fields still refer to the disposed connections until the
            ' next run assigns new ones. The catch of the next open can therefore dispose an
            ' object a second time, which connections tolerate.
            myConnData.Dispose()
            myConnIndex.Dispose()
            myConnSeitenIndex.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Puts a timestamped line at the top of the log, so the newest entry comes first; Now is
    ''' formatted with the current culture. DoEvents lets the form repaint during the long
    ''' synchronous run, but it also processes pending input, so the form's own handlers can run
    ''' between two writes. Call this only on the UI thread, because it touches the controls
    ''' directly.
    ''' </summary>
    Private Sub subMeldung(strMeldung As String)
        ' The whole text is rebuilt on every call, and nothing trims it, so the log grows by one
        ' line per message for the entire run. Its cost per message grows with the number of lines
        ' already logged.
        frmAktLokalCDUpdate.txtLog.Text = CStr(Now) & " " & strMeldung & vbCrLf & frmAktLokalCDUpdate.txtLog.Text
        System.Windows.Forms.Application.DoEvents()
        frmAktLokalCDUpdate.Refresh()
    End Sub

    ''' <summary>
    ''' Result of WriteFile. An empty strMeldung means the file is in place and strIDIndex names the
    ''' ID to index.
    ''' </summary>
    Private Structure WriteClient
        Public strIDIndex As String
        Public strMeldung As String
    End Structure

    ''' <summary>
    ''' Copies one file from the medium into strSYSDBPfad under the same name. On success strMeldung
    ''' is empty and strIDIndex holds the passed ID. When the source is missing, strIDIndex stays
    ''' empty and strMeldung holds the reason.
    ''' </summary>
    Private Function WriteFile(strFilename As String, strTitel As String, strIDIndex As String) As WriteClient
        ' Both fields start empty, so each early exit returns a defined result in which strIDIndex
        ' is empty.
        WriteFile.strMeldung = ""
        WriteFile.strIDIndex = ""

        ' This log line is written before the existence check, so a missing file produces two
        ' lines: the copy notice and then the not-present notice.
        subMeldung("Datei " & strTitel & " wird kopiert")

        ' The source path is the medium folder, a backslash and the stored name, so strFilename
        ' must be relative to that folder.
        If System.IO.File.Exists(strAktCDPfad & "\" & strFilename) = False Then
            subMeldung("Datei " & strTitel & " ist nicht vorhanden")
            ' The same text goes into the result. Callers only test it for being non-empty and
            ' write their own line saying that the table of contents or the article was not
            ' applied.
            WriteFile.strMeldung = "Datei " & strTitel & " ist nicht vorhanden"
            Exit Function
        Else
            Dim strTmpFilename As String = strFilename & ".tmp"

            ' The source is opened read-only. An exception from either Open or from the copy, such
            ' as a locked target file or a full disk, is not caught here and passes up through the
            ' calling Write routine, ending the update.
            Using aktStream As System.IO.Stream = System.IO.File.Open(strAktCDPfad & "\" & strFilename, IO.FileMode.Open, IO.FileAccess.Read)
                ' FileMode.Create overwrites an existing local file of the same name, so the previous
                ' document is replaced in place.
                Using aktTmpStream As System.IO.Stream = System.IO.File.Open(strSYSDBPfad & "\" & strFilename, IO.FileMode.Create, IO.FileAccess.Write)
                    Dim Buffer(1023) As Byte
                    ' Bytes starts at the buffer length, so the first Read asks for a full 1024
                    ' bytes.
                    Dim Bytes As Integer = Buffer.Length
                    ' The copy runs in blocks of at most 1024 bytes until Read returns 0 at the end of the
                    ' stream.
                    Do
                        ' Each Read asks for as many bytes as the previous one returned. For a
                        ' 2500-byte file on disk the reads typically return 1024, 1024 and 452,
                        ' and the fourth, asking for 452, returns 0 and ends the loop.
                        Bytes = aktStream.Read(Buffer, 0, Bytes)
                        If Bytes = 0 Then Exit Do
                        ' Only the bytes actually read are written, so the last short block
                        ' carries no stale data left in the buffer from the previous pass.
                        aktTmpStream.Write(Buffer, 0, Bytes)
                    Loop
                End Using
            End Using
            ' Sets the attribute flags of the local copy to none.
            System.IO.File.SetAttributes(strSYSDBPfad & "\" & strFilename, CType(0, System.IO.FileAttributes))

            subMeldung("Datei " & strTitel & " korrekt übertragen")
            ' strIDIndex is filled only on this path, so a non-empty value always means that the
            ' copy ran to the end without an exception.
            WriteFile.strIDIndex = strIDIndex
            WriteFile.strMeldung = ""
        End If
    End Function

    ''' <summary>
    ''' Replaces the full-text index and page index of one ID with the data delivered for it from
    ''' the medium. Returns an empty string on success and a message otherwise.
    ''' </summary>
    Private Function WriteIndex(strIDArtikel As String) As String

        ' The result starts empty, and each failure path overwrites it with a message. The callers
        ' test only whether it is non-empty.
        WriteIndex = ""
        Dim dsIndex As System.Data.DataSet
        Dim dtaWrite As System.Data.DataTable
        Dim dtaWriteSeiten As System.Data.DataTable
        Dim aktCommand As OleDb.OleDbCommand
        Dim aktDataAdapter As OleDb.OleDbDataAdapter


        ' GetUpdateServerFileIndex is evaluated once. Its strMeldung decides success. On success
        ' its dsIndex must contain the tables staArtikelInhalt and staArtikelInhaltSeiten.
        With GetUpdateServerFileIndex(strIDArtikel, strAktCDPfad)
            ' A message here means that nothing has been deleted or inserted yet, so the ID keeps
            ' its old index rows in both databases.
            If .strMeldung <> "" Then
                subMeldung(.strMeldung)
                WriteIndex = .strMeldung
                Exit Function
            Else
                Dim strSQL As String

                Try
                    dtaWrite = New DataTable
                    dtaWriteSeiten = New DataTable

                    ' The old index rows of this ID are removed before the new ones are inserted,
                    ' so the index is replaced rather than appended to. Deletes and inserts run on
                    ' two connections without a shared transaction. An exception after the deletes
                    ' leaves the ID with partial or no index rows, and the message is returned.
                    strSQL = "DELETE FROM staArtikelInhalt WHERE IDArtikel = ?"
                    ' The full-text delete runs first and the page delete second, each on its own
                    ' connection. If the first delete throws, the catch returns before anything is
                    ' removed. If the second throws, the full-text rows are already gone while the
                    ' page rows remain.
                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnIndex)
                    ' The ID is bound as a positional parameter, so its text never becomes part of
                    ' the SQL statement.
                    aktCommand.Parameters.AddWithValue("@IDArtikel", strIDArtikel)
                    aktCommand.ExecuteNonQuery()
                    aktCommand.Dispose()

                    strSQL = "DELETE FROM staArtikelInhaltSeiten WHERE IDArtikel = ?"
                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnSeitenIndex)
                    aktCommand.Parameters.AddWithValue("@IDArtikel", strIDArtikel)
                    aktCommand.ExecuteNonQuery()
                    aktCommand.Dispose()

                    ' WHERE ID=0 serves to obtain the columns for the new rows. Any row it returns
                    ' stays Unchanged and is not written back.
                    strSQL = "SELECT ID, IDArtikel, Inhalt"
                    strSQL = strSQL & " FROM staArtikelInhalt"
                    strSQL = strSQL & " WHERE ID=0"
                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnIndex)
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    ' Fill leaves the connection open afterwards, because it was already open when
                    ' Fill was called. This matters because the same connection is used again for
                    ' the inserts below.
                    aktDataAdapter.Fill(dtaWrite)
                    ' Only the fill adapter and its command are disposed here. The table keeps the
                    ' columns Fill built, which NewRow needs below.
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()

                    strSQL = "SELECT ID, IDArtikel, Seite, Inhalt"
                    strSQL = strSQL & " FROM staArtikelInhaltSeiten"
                    strSQL = strSQL & " WHERE ID=0"
                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnSeitenIndex)
                    dtaWriteSeiten = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWriteSeiten)
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()

                    ' Both tables read below must exist in this data set. If one is missing, its
                    ' For Each throws, and the catch returns the message after both deletes have
                    ' already run.
                    dsIndex = .dsIndex
                    Dim aktRow, aktNewRow As DataRow
                    ' ID is not copied and stays unset in each new row. Every source row becomes
                    ' one Added row, so the Update calls below issue inserts only.
                    For Each aktRow In dsIndex.Tables("staArtikelInhalt").Rows
                        aktNewRow = dtaWrite.NewRow
                        aktNewRow.BeginEdit()
                        ' IDArtikel is taken from each source row, not from strIDArtikel. The new
                        ' rows therefore belong to the ID whose old rows were deleted only if the
                        ' delivered rows carry that same value.
                        aktNewRow("IDArtikel") = aktRow("IDArtikel")
                        aktNewRow("Inhalt") = aktRow("Inhalt")
                        aktNewRow.EndEdit()
                        ' Rows.Add sets the row state to Added, which is what makes the adapter
                        ' below generate an INSERT for it.
                        dtaWrite.Rows.Add(aktNewRow)
                    Next
                    ' The page table gets the same copy and also carries Seite. Each delivered
                    ' page row becomes one Added row, in the order of the source table.
                    For Each aktRow In dsIndex.Tables("staArtikelInhaltSeiten").Rows
                        aktNewRow = dtaWriteSeiten.NewRow
                        aktNewRow.BeginEdit()
                        aktNewRow("IDArtikel") = aktRow("IDArtikel")
                        aktNewRow("Seite") = aktRow("Seite")
                        aktNewRow("Inhalt") = aktRow("Inhalt")
                        aktNewRow.EndEdit()
                        dtaWriteSeiten.Rows.Add(aktNewRow)
                    Next

                    ' The builder needs this SELECT only to derive the INSERT, because all rows in
                    ' dtaWrite are Added.
                    strSQL = "SELECT ID, IDArtikel, Inhalt"
                    strSQL = strSQL & " FROM staArtikelInhalt"
                    ' A new adapter on the same connection is created for the write, because the
                    ' fill adapter was already disposed. Its SELECT has no WHERE, since it only
                    ' feeds the command builder.
                    aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnIndex)
                    Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                    aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                    aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                    ' Update sends one INSERT per Added row. With zero source rows it sends
                    ' nothing, and the ID ends with no full-text rows at all, because its old ones
                    ' were deleted above.
                    aktDataAdapter.Update(dtaWrite)
                    dtaWrite.AcceptChanges()
                    dtaWrite.Dispose()
                    aktAccessCommandBuilder.Dispose()
                    aktDataAdapter.Dispose()

                    strSQL = "SELECT ID, IDArtikel, Seite, Inhalt"
                    strSQL = strSQL & " FROM staArtikelInhaltSeiten"
                    aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnSeitenIndex)
                    Dim aktAccessSeitenCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                    aktDataAdapter.InsertCommand = aktAccessSeitenCommandBuilder.GetInsertCommand
                    aktDataAdapter.UpdateCommand = aktAccessSeitenCommandBuilder.GetUpdateCommand
                    ' The page index is written only after the full-text insert succeeded. If this
                    ' insert throws, the ID keeps its new full-text rows but has no page rows, and
                    ' the message is returned.
                    aktDataAdapter.Update(dtaWriteSeiten)
                    dtaWriteSeiten.AcceptChanges()
                    dtaWriteSeiten.Dispose()
                    aktAccessSeitenCommandBuilder.Dispose()
                    aktDataAdapter.Dispose()

                    WriteIndex = ""
                    ' Exit Function inside the Try still passes through the empty Finally before
                    ' returning the empty string.
                    Exit Function

                Catch ex As Exception
                    ' Any failure returns the exception text, and callers treat every non-empty
                    ' string as failure.
                    WriteIndex = ex.Message
                    Exit Function
                Finally
                End Try
            End If
        End With
    End Function

    ''' <summary>
    ''' Inserts or changes product groups from vgProduktgruppe of the update data, one row at a
    ''' time.
    ''' </summary>
    Private Function WriteProduktgruppe() As String
        Dim aktUPDRow, aktRow As DataRow
        ' dtaWrite is replaced for each update row. This first instance exists so that the first
        ' Dispose call in the loop has an object to dispose.
        Dim dtaWrite As New DataTable
        Dim aktCommand As OleDb.OleDbCommand
        Dim aktDataAdapter As OleDb.OleDbDataAdapter
        Dim aktColumn As DataColumn
        Dim strSQL As String

        subMeldung("Produktgruppen werden überprüft")

        ' Each update row costs one read and one write statement on the data connection, and the
        ' rows are applied in the order they stand in the update table.
        For Each aktUPDRow In dsUpdate.Tables("vgProduktgruppe").Rows
            ' upNeu selects insert or update. The flag is compared late-bound, so it must be
            ' non-null in every row, because a DBNull flag throws here. Product groups are only
            ' added or changed, and upDelete is not read for this table.
            If aktUPDRow("upNeu") = True Then
                Try
                    ' This column list decides which fields are copied from the update row. A
                    ' column that exists in the local table but not in this list is never written
                    ' by the update.
                    strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, " & _
                                "Langtext, Sortierung, CD, Intern, nAktiv"
                    strSQL = strSQL & " FROM vgProduktgruppe"
                    ' This condition matches no key, so Fill returns no rows but still builds the
                    ' columns. NewRow below then gets exactly the columns of this SELECT.
                    strSQL = strSQL & " WHERE IDProduktgruppe IS NULL"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    ' A fresh table for each update row keeps rows and columns from the previous
                    ' iteration away from NewRow, Rows(0) and Update.
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    ' A failed Fill is only reported in a message box. Execution then continues
                    ' below the Try with whatever table dtaWrite holds at that moment.
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    ' The Finally disposes the fill adapter and command whether or not Fill
                    ' worked.
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                ' Example: an update row with upNeu True and IDProduktgruppe 17. Fill returns an
                ' empty table with the eight columns, NewRow gives a detached row with those
                ' columns, the loop fills all eight, and Update sends one INSERT carrying
                ' IDProduktgruppe 17.
                aktRow = dtaWrite.NewRow
                aktRow.BeginEdit()

                ' The loop walks the target columns, so every column named in the SELECT must
                ' exist in the update row, or the indexer throws ArgumentException. Extra columns
                ' in the update row are ignored. The key is copied as well, so the local row keeps
                ' the ID from the update data.
                For Each aktColumn In dtaWrite.Columns
                    aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                Next
                aktRow.EndEdit()
                dtaWrite.Rows.Add(aktRow)

                strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, " & _
                            "Langtext, Sortierung, CD, Intern, nAktiv"
                strSQL = strSQL & " FROM vgProduktgruppe"

                aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                ' The command builder derives INSERT, UPDATE and DELETE from this SELECT text and
                ' does not load data with it. The column list must match the fill query above and
                ' include the key, or GetUpdateCommand throws. This same pattern is repeated in
                ' every Write* routine below.
                Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                ' Update sends only rows in state Added, Modified or Deleted. The table holds just
                ' this one row, so one statement is issued.
                aktDataAdapter.Update(dtaWrite)
                ' AcceptChanges marks the written row as Unchanged, so the row would not be sent a
                ' second time if Update were called again on this table.
                dtaWrite.AcceptChanges()
                aktAccessCommandBuilder.Dispose()
                aktDataAdapter.Dispose()

                subMeldung("Produktgruppe " & aktUPDRow("Bezeichnung") & " hinzugefügt")

            Else
                Try
                    strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, " & _
                                "Langtext, Sortierung, CD, Intern, nAktiv"
                    strSQL = strSQL & " FROM vgProduktgruppe"
                    strSQL = strSQL & " WHERE vgProduktgruppe.IDProduktgruppe = ?"

                    ' Example: an update row with upNeu False and IDProduktgruppe 17. The query
                    ' binds "17", at most the first returned row is changed, and one UPDATE is
                    ' sent. If no local row has that ID, nothing is sent.
                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    ' OLE DB binds ? placeholders by position, so the parameter name is only a
                    ' label. The ID is passed as text and converted by the provider to the column
                    ' type.
                    aktCommand.Parameters.AddWithValue("@IDProduktgruppe", aktUPDRow("IDProduktgruppe").ToString)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try
                ' When the row does not exist locally, the change is dropped. There is no insert
                ' fallback and no log line.
                If dtaWrite.Rows.Count > 0 Then
                    ' Only Rows(0) is changed, and it is overwritten column by column, key
                    ' included, with the values of the update row. After EndEdit the row counts as
                    ' Modified for Update.
                    aktRow = dtaWrite.Rows(0)
                    aktRow.BeginEdit()

                    For Each aktColumn In dtaWrite.Columns
                        aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                    Next
                    aktRow.EndEdit()

                    strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, " & _
                                "Langtext, Sortierung, CD, Intern, nAktiv"
                    strSQL = strSQL & " FROM vgProduktgruppe"

                    aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                    Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                    aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                    aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                    ' The generated UPDATE finds the row through the original values read just
                    ' above. If the stored row changed between the read and this write, no row
                    ' matches and Update throws DBConcurrencyException, which ends the whole
                    ' update.
                    aktDataAdapter.Update(dtaWrite)
                    dtaWrite.AcceptChanges()
                    aktAccessCommandBuilder.Dispose()
                    aktDataAdapter.Dispose()

                    subMeldung("Produktgruppe " & aktUPDRow("Bezeichnung") & " geändert")

                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Writes tables of contents from staCDProduktion. When a row asks for a download, its file is
    ''' copied and indexed first. Rows are only added or changed, and upDelete is not read.
    ''' </summary>
    Private Function WriteInhalt() As String
        Dim aktUPDRow, aktRow As DataRow
        Dim dtaWrite As New DataTable
        Dim aktCommand As OleDb.OleDbCommand
        Dim aktDataAdapter As OleDb.OleDbDataAdapter
        Dim aktColumn As DataColumn
        Dim strSQL As String
        Dim bolFileCopy As Boolean = True
        Dim aktMeldung As WriteClient
        Dim strMeldung As String

        subMeldung("Inhaltsverzeichnisse werden überprüft")

        For Each aktUPDRow In dsUpdate.Tables("staCDProduktion").Rows
            ' bolFileCopy is reset for every row, so a failed copy or index for one table of
            ' contents never blocks the next row.
            bolFileCopy = True
            ' upDownload is compared late-bound in the same way as upNeu, so it must not be DBNull
            ' in any row of staCDProduktion. For a row with upDownload True and InhaltLink set,
            ' the order is copy, index, then database write. Without those, only the database
            ' write runs.
            If aktUPDRow("upDownload") = True Then
                ' A file is copied and indexed only when the row is flagged for download and has
                ' an InhaltLink. Other rows update the database record alone.
                If IsDBNull(aktUPDRow("InhaltLink")) = False Then
                    ' IDCDProduktion is passed through as strIDIndex, so the index rows of a table
                    ' of contents are stored with IDArtikel equal to that ID.
                    aktMeldung = WriteFile(aktUPDRow("InhaltDatei"), aktUPDRow("Bezeichnung"), aktUPDRow("IDCDProduktion"))
                    If aktMeldung.strMeldung <> "" Then
                        ' When the copy or the indexing fails, the staCDProduktion row below is
                        ' not written and the local record keeps its old state. If only the
                        ' indexing failed, the local file has already been replaced by then.
                        bolFileCopy = False
                        subMeldung("Inhaltsverzeichnis " & aktUPDRow("Bezeichnung") & " wurde nicht übernommen")
                    Else
                        ' Indexing runs only after the copy succeeded, and it uses the ID that
                        ' WriteFile handed back.
                        strMeldung = WriteIndex(aktMeldung.strIDIndex)
                        If strMeldung <> "" Then
                            bolFileCopy = False
                            subMeldung("Inhaltsverzeichnis " & aktUPDRow("Bezeichnung") & " wurde nicht übernommen")
                        End If
                    End If
                End If
            End If
            ' A False flag skips both the insert and the update for this row.
            If bolFileCopy = True Then
                ' For a new table of contents, its file and index are already in place before the
                ' row that names them is inserted.
                If aktUPDRow("upNeu") = True Then
                    Try
                        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, " & _
                                    "InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, " & _
                                    "LetztesStichdatum, Stichdatum, nAktiv"
                        strSQL = strSQL & " FROM staCDProduktion"
                        strSQL = strSQL & " WHERE IDCDProduktion IS NULL"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    aktRow = dtaWrite.NewRow
                    aktRow.BeginEdit()

                    For Each aktColumn In dtaWrite.Columns
                        aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                    Next
                    aktRow.EndEdit()
                    dtaWrite.Rows.Add(aktRow)

                    strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, " & _
                                    "InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, " & _
                                    "LetztesStichdatum, Stichdatum, nAktiv"
                    strSQL = strSQL & " FROM staCDProduktion"

                    aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                    Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                    aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                    aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                    ' If this insert throws, the exception leaves WriteInhalt uncaught and the
                    ' update stops. The file and index copied for this row stay replaced, while
                    ' the record is not written.
                    aktDataAdapter.Update(dtaWrite)
                    dtaWrite.AcceptChanges()
                    aktAccessCommandBuilder.Dispose()
                    aktDataAdapter.Dispose()

                    subMeldung("Inhaltsverzeichnis " & aktUPDRow("Bezeichnung") & " hinzugefügt")
                Else
                    Try
                        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, " & _
                                    "InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, " & _
                                    "LetztesStichdatum, Stichdatum, nAktiv"
                        strSQL = strSQL & " FROM staCDProduktion"
                        strSQL = strSQL & " WHERE IDCDProduktion = ?"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        aktCommand.Parameters.AddWithValue("@IDCDProduktion", aktUPDRow("IDCDProduktion").ToString)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    ' When the ID is unknown locally, a file and index copied above for this row
                    ' remain in place although no record refers to them.
                    If dtaWrite.Rows.Count > 0 Then
                        aktRow = dtaWrite.Rows(0)
                        aktRow.BeginEdit()

                        For Each aktColumn In dtaWrite.Columns
                            aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                        Next
                        aktRow.EndEdit()

                        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, " & _
                                    "InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, " & _
                                    "LetztesStichdatum, Stichdatum, nAktiv"
                        strSQL = strSQL & " FROM staCDProduktion"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                        subMeldung("Inhaltsverzeichnis " & aktUPDRow("Bezeichnung") & " geändert")
                    End If
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Inserts, changes or deletes news from staLizenzenNews. No files are involved.
    ''' </summary>
    Private Function WriteNews() As String
        Dim aktUPDRow, aktRow As DataRow
        Dim dtaWrite As New DataTable
        Dim aktCommand As OleDb.OleDbCommand
        Dim aktDataAdapter As OleDb.OleDbDataAdapter
        Dim aktColumn As DataColumn
        Dim strSQL As String
        Dim bolFileCopy As Boolean = True
        Dim aktMeldung As WriteClient
        Dim strMeldung As String

        subMeldung("News werden überprüft")

        ' Each news row is handled on its own, so inserts, changes and deletes may appear in any
        ' order within the table.
        For Each aktUPDRow In dsUpdate.Tables("staLizenzenNews").Rows
            bolFileCopy = True
            ' bolFileCopy is set to True on the line above, and nothing in this routine clears it,
            ' so every news row continues to the insert, change or delete logic.
            If bolFileCopy = True Then
                ' upNeu is tested before upDelete, so a row flagged both new and deleted is
                ' inserted, and its upDelete flag is never read.
                If aktUPDRow("upNeu") = True Then
                    Try
                        ' Bild is copied as a column value like any other field. No image file is
                        ' copied or removed for news.
                        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staLizenzenNews"
                        strSQL = strSQL & " WHERE IDLizenzenNews IS NULL"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    aktRow = dtaWrite.NewRow
                    aktRow.BeginEdit()

                    For Each aktColumn In dtaWrite.Columns
                        aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                    Next
                    aktRow.EndEdit()
                    dtaWrite.Rows.Add(aktRow)

                    strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                    strSQL = strSQL & " FROM staLizenzenNews"

                    aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                    Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                    aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                    aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                    aktDataAdapter.Update(dtaWrite)
                    dtaWrite.AcceptChanges()
                    aktAccessCommandBuilder.Dispose()
                    aktDataAdapter.Dispose()

                    subMeldung("News " & aktUPDRow("Bezeichnung") & " hinzugefügt")
                Else
                    Try
                        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                        strSQL = strSQL & " FROM staLizenzenNews"
                        strSQL = strSQL & " WHERE IDLizenzenNews = ?"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        aktCommand.Parameters.AddWithValue("@IDLizenzenNews", aktUPDRow("IDLizenzenNews").ToString)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    If dtaWrite.Rows.Count > 0 Then
                        ' upDelete is honoured only for rows that already exist locally. A delete
                        ' for an unknown ID does nothing.
                        If aktUPDRow("upDelete") = True Then
                            aktRow = dtaWrite.Rows(0)
                            ' Delete only marks the row. The DELETE generated by the builder
                            ' matches the key and the original values read just above. If the
                            ' stored row changed in between, Update throws DBConcurrencyException.
                            aktRow.Delete()

                            strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSQL = strSQL & " FROM staLizenzenNews"

                            aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                            ' No DeleteCommand is assigned. The builder supplies it during Update
                            ' for the row marked Deleted, so the builder must stay alive until
                            ' after Update and be disposed only then.
                            Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                            aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                            aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                            aktDataAdapter.Update(dtaWrite)
                            dtaWrite.AcceptChanges()
                            aktAccessCommandBuilder.Dispose()
                            aktDataAdapter.Dispose()
                            subMeldung("News " & aktUPDRow("Bezeichnung") & " gelöscht")
                        Else
                            ' Without upDelete, the stored news row takes every column from the
                            ' update row, key included, and the UPDATE is matched on the original
                            ' values as in the other routines.
                            aktRow = dtaWrite.Rows(0)
                            aktRow.BeginEdit()

                            For Each aktColumn In dtaWrite.Columns
                                aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                            Next
                            aktRow.EndEdit()

                            strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
                            strSQL = strSQL & " FROM staLizenzenNews"

                            aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                            Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                            aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                            aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                            aktDataAdapter.Update(dtaWrite)
                            dtaWrite.AcceptChanges()
                            aktAccessCommandBuilder.Dispose()
                            aktDataAdapter.Dispose()
                            subMeldung("News " & aktUPDRow("Bezeichnung") & " geändert")
                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Inserts, changes or deletes links from vgArtikelLink, matched by IDLink. Links carry no file
    ''' and are logged only as a total.
    ''' </summary>
    Private Function WriteLink() As String
        Dim aktUPDRow, aktRow As DataRow
        Dim dtaWrite As New DataTable
        Dim aktCommand As OleDb.OleDbCommand
        Dim aktDataAdapter As OleDb.OleDbDataAdapter
        Dim aktColumn As DataColumn
        Dim strSQL As String
        Dim bolFileCopy As Boolean = True
        Dim aktMeldung As WriteClient
        Dim strMeldung As String

        ' Holds the row count of vgArtikelLink and is used only for the opening and closing log
        ' lines.
        Dim intCounter As Long

        subMeldung("Links werden überprüft")
        ' intCounter is the row count of the update table, not the number of rows applied. Rows
        ' skipped because they are missing locally still count in the closing message.
        intCounter = dsUpdate.Tables("vgArtikelLink").Rows.Count
        ' One row gives the singular wording, two or more give the plural, and zero rows skip both
        ' messages. For 3 rows the log reads "3 Links werden ..." before the loop and "3 Links
        ' wurden ..." after it.
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Links werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Link wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        For Each aktUPDRow In dsUpdate.Tables("vgArtikelLink").Rows
            bolFileCopy = True
            If bolFileCopy = True Then
                ' As in WriteNews, upNeu is checked first, so it takes precedence over upDelete
                ' when both are set.
                If aktUPDRow("upNeu") = True Then
                    Try
                        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSQL = strSQL & " FROM vgArtikelLink"
                        strSQL = strSQL & " WHERE IDLink IS NULL"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    aktRow = dtaWrite.NewRow
                    aktRow.BeginEdit()

                    For Each aktColumn In dtaWrite.Columns
                        aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                    Next
                    aktRow.EndEdit()
                    dtaWrite.Rows.Add(aktRow)

                    strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                    strSQL = strSQL & " FROM vgArtikelLink"

                    aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                    Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                    aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                    aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                    ' Links write no per-row log line, so a failed insert shows only through the
                    ' exception that leaves WriteLink and stops the update.
                    aktDataAdapter.Update(dtaWrite)
                    dtaWrite.AcceptChanges()
                    aktAccessCommandBuilder.Dispose()
                    aktDataAdapter.Dispose()

                Else
                    Try
                        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                        strSQL = strSQL & " FROM vgArtikelLink"
                        strSQL = strSQL & " WHERE IDLink = ?"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        aktCommand.Parameters.AddWithValue("@IDLink", aktUPDRow("IDLink").ToString)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    If dtaWrite.Rows.Count > 0 Then
                        ' A delete is sent only for a link found locally. The row to delete is the
                        ' one just read, and its original values form the condition of the DELETE.
                        If aktUPDRow("upDelete") = True Then
                            aktRow = dtaWrite.Rows(0)
                            aktRow.Delete()

                            strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSQL = strSQL & " FROM vgArtikelLink"

                            aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                            Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                            aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                            aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                            aktDataAdapter.Update(dtaWrite)
                            dtaWrite.AcceptChanges()
                            aktAccessCommandBuilder.Dispose()
                            aktDataAdapter.Dispose()
                        Else
                            aktRow = dtaWrite.Rows(0)
                            aktRow.BeginEdit()

                            For Each aktColumn In dtaWrite.Columns
                                aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                            Next
                            aktRow.EndEdit()

                            strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
                            strSQL = strSQL & " FROM vgArtikelLink"

                            aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                            Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                            aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                            aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                            aktDataAdapter.Update(dtaWrite)
                            dtaWrite.AcceptChanges()
                            aktAccessCommandBuilder.Dispose()
                            aktDataAdapter.Dispose()
                        End If
                    End If
                End If
            End If
        Next
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Links wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Link wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes article groups, group assignments, search terms, search-term assignments and finally
    ''' articles, each table in its own pass and in that order.
    ''' </summary>
    Private Function WriteStruktur() As String
        Dim aktUPDRow, aktRow As DataRow
        Dim dtaWrite As New DataTable
        Dim aktCommand As OleDb.OleDbCommand
        Dim aktDataAdapter As OleDb.OleDbDataAdapter
        Dim aktColumn As DataColumn
        Dim strSQL As String
        Dim bolFileCopy As Boolean = True
        Dim aktMeldung As WriteClient
        Dim strMeldung As String

        ' intCounter is reused for the four counted sections. Each section assigns it the row
        ' count of its own table before the loop and reads it again after the loop.
        Dim intCounter As Long = 0

        subMeldung("Artikelgruppen werden überprüft")
        intCounter = dsUpdate.Tables("vgArtikelGruppe").Rows.Count
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Artikelgruppen werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Artikelgruppe wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        For Each aktUPDRow In dsUpdate.Tables("vgArtikelGruppe").Rows
            ' Rows are applied in the order of the update table. Nothing here sorts groups so that
            ' a parent in IDArtikelgruppeParent comes before its children.
            If aktUPDRow("upNeu") = True Then
                Try
                    ' Article groups keep their parent in IDArtikelgruppeParent and their order in
                    ' Sortierung. Both are copied like any other column, with no check that the
                    ' parent exists.
                    strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, " & _
                                "Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                    strSQL = strSQL & " FROM vgArtikelGruppe"
                    strSQL = strSQL & " WHERE IDArtikelgruppe IS NULL"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                aktRow = dtaWrite.NewRow
                aktRow.BeginEdit()

                For Each aktColumn In dtaWrite.Columns
                    aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                Next
                aktRow.EndEdit()
                dtaWrite.Rows.Add(aktRow)

                strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, " & _
                                "Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                strSQL = strSQL & " FROM vgArtikelGruppe"

                aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                ' Article groups, like links, write no per-row log line, so only the counts before
                ' and after the loop appear in the log.
                aktDataAdapter.Update(dtaWrite)
                dtaWrite.AcceptChanges()
                aktAccessCommandBuilder.Dispose()
                aktDataAdapter.Dispose()

            Else
                Try
                    strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, " & _
                                "Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                    strSQL = strSQL & " FROM vgArtikelGruppe"
                    strSQL = strSQL & " WHERE IDArtikelgruppe = ?"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    aktCommand.Parameters.AddWithValue("@IDArtikelgruppe", aktUPDRow("IDArtikelgruppe").ToString)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                If dtaWrite.Rows.Count > 0 Then
                    ' Deleting a group removes only its own row. Assignment rows in
                    ' staArtikelArtikelgruppen that name it change only if they arrive as rows of
                    ' their own in the next pass.
                    If aktUPDRow("upDelete") = True Then
                        aktRow = dtaWrite.Rows(0)
                        aktRow.Delete()

                        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, " & _
                                                    "Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                        strSQL = strSQL & " FROM vgArtikelGruppe"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    Else
                        aktRow = dtaWrite.Rows(0)
                        aktRow.BeginEdit()

                        For Each aktColumn In dtaWrite.Columns
                            aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                        Next
                        aktRow.EndEdit()

                        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, " & _
                                                    "Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
                        strSQL = strSQL & " FROM vgArtikelGruppe"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    End If
                End If
            End If
        Next
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Artikelgruppen wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Artikelgruppe wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

        subMeldung("Zuordnungen Artikel <-> ArtikelGruppe werden überprüft")
        ' Each section counts its own table, so the messages of one section never include rows of
        ' another.
        intCounter = 0 : intCounter = dsUpdate.Tables("staArtikelArtikelgruppen").Rows.Count
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Zuordnungen Artikel <-> ArtikelGruppe werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Zuordnung Artikel <-> ArtikelGruppe wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' Assignment rows link one IDArtikel to one IDArtikelgruppe. They are applied before any
        ' article of this update, so an assignment may name an article that is inserted only in
        ' the last pass.
        For Each aktUPDRow In dsUpdate.Tables("staArtikelArtikelgruppen").Rows
            If aktUPDRow("upNeu") = True Then
                Try
                    ' Changes and deletes find an assignment by IDArtikelArtikelgruppen alone, not
                    ' by its pair of article and group, so the update data must carry the same key
                    ' as the local row.
                    strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                    strSQL = strSQL & " FROM staArtikelArtikelgruppen"
                    strSQL = strSQL & " WHERE IDArtikelArtikelgruppen IS NULL"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                aktRow = dtaWrite.NewRow
                aktRow.BeginEdit()

                For Each aktColumn In dtaWrite.Columns
                    aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                Next
                aktRow.EndEdit()
                dtaWrite.Rows.Add(aktRow)

                strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                strSQL = strSQL & " FROM staArtikelArtikelgruppen"

                aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                aktDataAdapter.Update(dtaWrite)
                dtaWrite.AcceptChanges()
                aktAccessCommandBuilder.Dispose()
                aktDataAdapter.Dispose()

            Else
                Try
                    strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                    strSQL = strSQL & " FROM staArtikelArtikelgruppen"
                    strSQL = strSQL & " WHERE IDArtikelArtikelgruppen = ?"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    aktCommand.Parameters.AddWithValue("@IDArtikelArtikelgruppen", aktUPDRow("IDArtikelArtikelgruppen").ToString)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                If dtaWrite.Rows.Count > 0 Then
                    If aktUPDRow("upDelete") = True Then
                        aktRow = dtaWrite.Rows(0)
                        aktRow.Delete()

                        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                        strSQL = strSQL & " FROM staArtikelArtikelgruppen"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    Else
                        aktRow = dtaWrite.Rows(0)
                        aktRow.BeginEdit()

                        For Each aktColumn In dtaWrite.Columns
                            aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                        Next
                        aktRow.EndEdit()

                        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
                        strSQL = strSQL & " FROM staArtikelArtikelgruppen"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    End If
                End If
            End If
        Next
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Zuordnungen Artikel <-> ArtikelGruppe wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Zuordnung Artikel <-> ArtikelGruppe wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

        subMeldung("Artikel Suchbegriffe werden überprüft")
        intCounter = 0 : intCounter = dsUpdate.Tables("vgArtikelSuchbegriff").Rows.Count
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Artikel Suchbegriffe werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Artikel Suchbegriff wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' Search terms form a tree through IDArtikelSuchbegriffParent and are applied in table
        ' order like article groups, with upNeu taking precedence over upDelete.
        For Each aktUPDRow In dsUpdate.Tables("vgArtikelSuchbegriff").Rows
            If aktUPDRow("upNeu") = True Then
                Try
                    strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, " & _
                                "Langtext, CD, nAktiv, Sortierung"
                    strSQL = strSQL & " FROM vgArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelSuchbegriff IS NULL"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                aktRow = dtaWrite.NewRow
                aktRow.BeginEdit()

                For Each aktColumn In dtaWrite.Columns
                    aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                Next
                aktRow.EndEdit()
                dtaWrite.Rows.Add(aktRow)

                strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, " & _
                                            "Langtext, CD, nAktiv, Sortierung"
                strSQL = strSQL & "  FROM vgArtikelSuchbegriff"

                aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                aktDataAdapter.Update(dtaWrite)
                dtaWrite.AcceptChanges()
                aktAccessCommandBuilder.Dispose()
                aktDataAdapter.Dispose()

            Else
                Try
                    strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, " & _
                                            "Langtext, CD, nAktiv, Sortierung"
                    strSQL = strSQL & "  FROM vgArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelSuchbegriff = ?"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    aktCommand.Parameters.AddWithValue("@IDArtikelSuchbegriff", aktUPDRow("IDArtikelSuchbegriff").ToString)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                If dtaWrite.Rows.Count > 0 Then
                    If aktUPDRow("upDelete") = True Then
                        aktRow = dtaWrite.Rows(0)
                        aktRow.Delete()

                        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, " & _
                                                                                    "Langtext, CD, nAktiv, Sortierung"
                        strSQL = strSQL & "  FROM vgArtikelSuchbegriff"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand()
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand()
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    Else
                        aktRow = dtaWrite.Rows(0)
                        aktRow.BeginEdit()

                        For Each aktColumn In dtaWrite.Columns
                            aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                        Next
                        aktRow.EndEdit()

                        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, " & _
                                            "Langtext, CD, nAktiv, Sortierung"
                        strSQL = strSQL & "  FROM vgArtikelSuchbegriff"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    End If
                End If
            End If
        Next
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Artikel Suchbegriffe wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Artikel Suchbegriff wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

        subMeldung("Zuordnungen Suchbegriff <-> Artikel werden überprüft")
        intCounter = 0 : intCounter = dsUpdate.Tables("staArtikelArtikelSuchbegriff").Rows.Count
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Zuordnungen Suchbegriff <-> Artikel werden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Zuordnung Suchbegriff <-> Artikel wird hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' Search-term assignments are matched by IDArtikelArtikelSuchbegriff alone and, like the
        ' group assignments, are written before any article of this update.
        For Each aktUPDRow In dsUpdate.Tables("staArtikelArtikelSuchbegriff").Rows
            If aktUPDRow("upNeu") = True Then
                Try
                    strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                    strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelArtikelSuchbegriff IS NULL"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                aktRow = dtaWrite.NewRow
                aktRow.BeginEdit()

                For Each aktColumn In dtaWrite.Columns
                    aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                Next
                aktRow.EndEdit()
                dtaWrite.Rows.Add(aktRow)

                strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

                aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                aktDataAdapter.Update(dtaWrite)
                dtaWrite.AcceptChanges()
                aktAccessCommandBuilder.Dispose()
                aktDataAdapter.Dispose()
            Else
                Try
                    strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                    strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"
                    strSQL = strSQL & " WHERE IDArtikelArtikelSuchbegriff = ?"

                    aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                    aktCommand.Parameters.AddWithValue("@IDArtikelArtikelSuchbegriff", aktUPDRow("IDArtikelArtikelSuchbegriff").ToString)
                    dtaWrite.Dispose()
                    dtaWrite = New DataTable
                    aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                    aktDataAdapter.Fill(dtaWrite)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Finally
                    aktDataAdapter.Dispose()
                    aktCommand.Dispose()
                End Try

                If dtaWrite.Rows.Count > 0 Then
                    If aktUPDRow("upDelete") = True Then
                        aktRow = dtaWrite.Rows(0)
                        aktRow.Delete()

                        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                        strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    Else
                        aktRow = dtaWrite.Rows(0)
                        aktRow.BeginEdit()

                        For Each aktColumn In dtaWrite.Columns
                            aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                        Next
                        aktRow.EndEdit()

                        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
                        strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

                        aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                        Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                        aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                        aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                        aktDataAdapter.Update(dtaWrite)
                        dtaWrite.AcceptChanges()
                        aktAccessCommandBuilder.Dispose()
                        aktDataAdapter.Dispose()
                    End If
                End If
            End If
        Next
        If intCounter > 0 Then
            If intCounter > 1 Then
                subMeldung(CStr(intCounter) & " Zuordnungen Suchbegriff <-> Artikel wurden hinzugefügt, geändert oder gelöscht")
            Else
                subMeldung(CStr(intCounter) & " Zuordnung Suchbegriff <-> Artikel wurde hinzugefügt, geändert oder gelöscht")
            End If
        End If

        ' This pass logs each article by name and has no count messages. intCounter keeps the last
        ' section's value and is not shown again.
        subMeldung("Artikel werden überprüft")
        ' Articles come last, after groups, search terms and both assignment tables.
        For Each aktUPDRow In dsUpdate.Tables("staArtikel").Rows
            ' Reset for each article, so one failed download affects only its own row.
            bolFileCopy = True
            ' As for tables of contents, only rows flagged for download that have an ArtikelLink
            ' copy ArtikelDatei and rebuild the index under IDArtikel. A failure in either step
            ' skips the database write for this article.
            If aktUPDRow("upDownload") = True Then
                If IsDBNull(aktUPDRow("ArtikelLink")) = False Then
                    ' The file name serves as both file and title, so the log names the file
                    ' rather than the article.
                    aktMeldung = WriteFile(aktUPDRow("ArtikelDatei"), aktUPDRow("ArtikelDatei"), aktUPDRow("IDArtikel"))
                    If aktMeldung.strMeldung <> "" Then
                        bolFileCopy = False
                        subMeldung("Artikel " & aktUPDRow("ArtikelDatei") & " wurde nicht übernommen")
                    Else
                        ' The index is rebuilt under the ID that WriteFile returned, which is this
                        ' row's IDArtikel converted to text.
                        strMeldung = WriteIndex(aktMeldung.strIDIndex)
                        If strMeldung <> "" Then
                            bolFileCopy = False
                            subMeldung("Artikel " & aktUPDRow("ArtikelDatei") & " wurde nicht übernommen")
                        End If
                    End If
                End If
            End If
            ' When bolFileCopy is False, the article row is left untouched, including any pending
            ' upDelete.
            If bolFileCopy = True Then
                ' For a new article with a download, its file and index are written before the
                ' article row. If the insert then throws, they stay in place and the update stops.
                If aktUPDRow("upNeu") = True Then
                    Try
                        ' md5FGD is copied as delivered like the other columns. Nothing here
                        ' compares it with the file copied above.
                        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, " & _
                                    "md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, " & _
                                    "Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSQL = strSQL & " FROM staArtikel"
                        strSQL = strSQL & " WHERE IDArtikel IS NULL"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    aktRow = dtaWrite.NewRow
                    aktRow.BeginEdit()

                    For Each aktColumn In dtaWrite.Columns
                        aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                    Next
                    aktRow.EndEdit()
                    dtaWrite.Rows.Add(aktRow)

                    strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, " & _
                                    "md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, " & _
                                    "Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                    strSQL = strSQL & " FROM staArtikel"

                    aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                    Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                    aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                    aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                    aktDataAdapter.Update(dtaWrite)
                    dtaWrite.AcceptChanges()
                    aktAccessCommandBuilder.Dispose()
                    aktDataAdapter.Dispose()

                    subMeldung("Artikel " & aktUPDRow("Bezeichnung") & " hinzugefügt")
                Else
                    Try
                        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, " & _
                                    "md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, " & _
                                    "Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                        strSQL = strSQL & " FROM staArtikel"
                        strSQL = strSQL & " WHERE IDArtikel = ?"

                        aktCommand = New OleDb.OleDbCommand(strSQL, myConnData)
                        aktCommand.Parameters.AddWithValue("@IDArtikel", aktUPDRow("IDArtikel").ToString)
                        dtaWrite.Dispose()
                        dtaWrite = New DataTable
                        aktDataAdapter = New OleDb.OleDbDataAdapter(aktCommand)
                        aktDataAdapter.Fill(dtaWrite)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                    Finally
                        aktDataAdapter.Dispose()
                        aktCommand.Dispose()
                    End Try

                    ' Without a local row, neither a change nor a delete takes place, although a
                    ' download above may already have replaced this article's file and index.
                    If dtaWrite.Rows.Count > 0 Then
                        ' Deleting an article removes both its database row and its local document
                        ' file.
                        If aktUPDRow("upDelete") = True Then
                            ' An empty name means that there is no file to remove.
                            Dim strDeleteArtikelFile As String = ""
                            aktRow = dtaWrite.Rows(0)
                            ' The file name is read before Delete because a row marked Deleted no
                            ' longer gives access to its current values, and reading ArtikelDatei
                            ' afterwards would throw. A DBNull name leaves the string empty, which
                            ' skips the file step below.
                            If Not IsDBNull(aktRow("ArtikelDatei")) Then
                                ' The name comes from the local row, so the file removed is the
                                ' one the local database named, even if the update row carries a
                                ' different ArtikelDatei.
                                strDeleteArtikelFile = aktRow("ArtikelDatei")
                            End If
                            aktRow.Delete()

                            strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, " & _
                                        "md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, " & _
                                        "Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSQL = strSQL & " FROM staArtikel"

                            aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                            Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                            aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                            aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                            ' This branch does not remove the article's rows in the two index
                            ' databases. WriteIndex touches those only when a document is
                            ' downloaded.
                            aktDataAdapter.Update(dtaWrite)
                            dtaWrite.AcceptChanges()
                            aktAccessCommandBuilder.Dispose()
                            aktDataAdapter.Dispose()

                            ' The file is removed only after the database row is gone. Any
                            ' file-system error, such as a locked file or missing rights, is
                            ' swallowed. The article then still counts as deleted and its file
                            ' stays in strSYSDBPfad.
                            Try
                                If strDeleteArtikelFile <> "" Then
                                    ' A file that no longer exists is skipped, so deleting an
                                    ' article whose document was never copied still completes.
                                    If System.IO.File.Exists(strSYSDBPfad & "\" & strDeleteArtikelFile) = True Then
                                        System.IO.File.Delete(strSYSDBPfad & "\" & strDeleteArtikelFile)
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            subMeldung("Artikel " & aktUPDRow("Bezeichnung") & " gelöscht")
                        Else
                            ' When the update changes ArtikelDatei, the record afterwards names
                            ' the newly copied file. The file under the old name stays in
                            ' strSYSDBPfad, because nothing here removes it.
                            aktRow = dtaWrite.Rows(0)
                            aktRow.BeginEdit()

                            For Each aktColumn In dtaWrite.Columns
                                aktRow(aktColumn.ColumnName) = aktUPDRow(aktColumn.ColumnName)
                            Next
                            aktRow.EndEdit()

                            strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, " & _
                                        "md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, " & _
                                        "Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
                            strSQL = strSQL & " FROM staArtikel"

                            aktDataAdapter = New OleDb.OleDbDataAdapter(strSQL, myConnData)
                            Dim aktAccessCommandBuilder As New OleDb.OleDbCommandBuilder(aktDataAdapter)
                            aktDataAdapter.InsertCommand = aktAccessCommandBuilder.GetInsertCommand
                            aktDataAdapter.UpdateCommand = aktAccessCommandBuilder.GetUpdateCommand
                            aktDataAdapter.Update(dtaWrite)
                            dtaWrite.AcceptChanges()
                            aktAccessCommandBuilder.Dispose()
                            aktDataAdapter.Dispose()
                            subMeldung("Artikel " & aktUPDRow("Bezeichnung") & " geändert")
                        End If
                    End If
                End If
            End If
        Next
    End Function

End Module

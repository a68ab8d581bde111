''' <summary>
''' Reconciles an offline client data set with a newer server data set across ten tables and
''' returns, through a ByRef argument, a data set that holds only the client rows that must be
''' written back. MakeLSAbgleich loads the client tables from an offline path and adds up to four
''' Boolean flag columns per table. It then calls MakeVergleich, which walks each server table,
''' overwrites differing client rows or appends missing ones, marks client rows that are missing on
''' the server for deletion, and records every outcome in the flags. If anything differed,
''' MakeLSAbgleich clones the client schema, empties the ten tables, and MakeNeu fills them with
''' exactly the rows whose upAenderung flag is True. The flags carry the result rather than DataRow
''' states, because every table is committed with AcceptChanges during the comparison, and the
''' caller's server rows are also modified while values are normalised.
''' </summary>
Module modUpdateLSAbgleich

    'Funktion vergleicht den neueren Datenstand von einem Server mit einen älteren Offline-Datenstand
    Public Function MakeLSAbgleich(ByRef dsClientUp As DataSet, ByRef dsServer As DataSet, ByVal strOfflinepfad As String) As String

        ' Working copy of the offline state, filled from strOfflinepfad by GetUpdateLSClientDaten.
        ' All normalising and flagging happens on this set, and the caller never sees it directly,
        ' only the filtered copy built from it into dsClientUp.
        Dim dsClient As New Data.DataSet
        ' Set by exactly one of the two branches below, so a normal return is always either "NO"
        ' or "YES".
        Dim strResult As String = ""

        'laden der LS-Daten als Client-Stand
        Call GetUpdateLSClientDaten(dsClient, strOfflinepfad)

        'Abgleichfelder je Tabelle den Tabellen hinzufügen
        dsClient.Tables("staLizenzen").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        ' Columns.Add without a DefaultValue leaves every row already loaded with DBNull in the
        ' new column. upAenderung is the master flag: MakeVergleich sets it True on each row it
        ' overwrites, appends or marks for deletion, and MakeNeu copies only rows where it is
        ' True, so rows that stay at DBNull never reach dsClientUp. Each named table must already
        ' exist and must not already have a column of this name; otherwise Tables(...) yields
        ' Nothing or Add throws.
        dsClient.Tables("vgProduktgruppe").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staCDProduktion").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))

        ' upNeu separates appended rows from overwritten ones. MakeVergleich sets it True on rows
        ' created from server rows that had no client match and False on rows it overwrote. Rows
        ' that are only marked for deletion keep DBNull here, which MakeNeu turns into False in
        ' the output copy.
        dsClient.Tables("staLizenzen").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgProduktgruppe").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staCDProduktion").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))

        ' upDownload is set on new rows of staCDProduktion, staLizenzenNews, vgArtikelLink and
        ' staArtikel, and is False on new rows of the other six tables. On overwritten rows it is
        ' False everywhere except staArtikel, where the md5FGD value or one of six named columns
        ' decides it.
        dsClient.Tables("staLizenzen").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgProduktgruppe").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staCDProduktion").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))

        ' Only eight tables get upDelete. vgProduktgruppe and staCDProduktion are left out, and
        ' MakeVergleich runs no deletion pass for those two, so both sides must change together: a
        ' deletion pass for either table needs this column added first, or writing "upDelete"
        ' throws.
        dsClient.Tables("staLizenzen").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))

        'Info
        'alle update / new auf false werden standartmässig gesetzt
        'staArtikel", "md5FGD" => Änderungsbehandlung muss Vergleich ohne "C:\ ..." Pfad durchgeführt werden. Bei Änderungen wird dann "upDownload" auf True gesetzt


        'Änderungsvergleich der Datensätze zwischen dieser neuen verbesserten Version und dem Server
        If Not MakeVergleich(dsServer, dsClient) Then
            ' "NO" means no table showed any change, addition or deletion. In this branch
            ' dsClientUp is not assigned, so the caller keeps whatever it passed in. dsServer has
            ' nonetheless been altered by MakeVergleich (Boolean and String DBNulls replaced,
            ' md5FGD uppercased).
            strResult = "NO"
        Else
            'jetzt müssen alle neu hinzugefügten Datensätze noch ermittelt,  bzw geschrieben werden
            'die Update-Daten von den Neu-Daten trennen

            dsClientUp = dsClient.Copy
            ' Copy on the line above duplicates the schema, including the flag columns, together
            ' with all rows. Clearing the ten tables keeps the identical column layout but removes
            ' the rows, so MakeNeu can write flagged rows by column name into empty tables. Any
            ' further table in dsClient keeps its copied rows.
            dsClientUp.Tables("staLizenzen").Clear()
            dsClientUp.Tables("vgProduktgruppe").Clear()
            dsClientUp.Tables("staCDProduktion").Clear()
            dsClientUp.Tables("staLizenzenNews").Clear()
            dsClientUp.Tables("vgArtikelLink").Clear()
            dsClientUp.Tables("vgArtikelGruppe").Clear()
            dsClientUp.Tables("vgArtikelSuchbegriff").Clear()
            dsClientUp.Tables("staArtikelArtikelgruppen").Clear()
            dsClientUp.Tables("staArtikelArtikelSuchbegriff").Clear()
            dsClientUp.Tables("staArtikel").Clear()

            ' Must run after the Copy and Clear steps, because MakeNeu relies on dsClientUp having
            ' the same tables and columns as dsClient. Its Boolean result is discarded.
            Call MakeNeu(dsClient, dsClientUp)
            ' "YES" means at least one row in one of the ten tables was overwritten, appended or
            ' marked for deletion, and dsClientUp now holds exactly those rows.
            strResult = "YES"
        End If

        ' The string only reports whether anything changed; the data itself travels back through
        ' the ByRef dsClientUp.
        Return strResult
    End Function


    ''' <summary>
    ''' Processes the ten tables one after another in a fixed sequence. Each table gets a server
    ''' pass that looks up the client row by its ID column, normalises DBNull Booleans and Strings
    ''' on both rows, compares every server column, and either overwrites a differing client row or
    ''' appends a missing one. Eight tables then get a client pass that flags rows whose ID is
    ''' absent on the server. Returns True once any row anywhere was touched, and False when client
    ''' and server already agree in every compared column.
    ''' </summary>
    Private Function MakeVergleich(ByRef dsServer As DataSet, ByRef dsClient As DataSet) As Boolean

        ' Only ever switched from False to True, never back, so a single change in any table is
        ' enough for MakeLSAbgleich to answer "YES".
        Dim blnResult As Boolean = False
        ' Row-level change marker. It is reset before each matched row's column loop, so one
        ' table's or row's result never leaks into the next row.
        Dim blnChged As Boolean = False
        Dim drclCol As DataColumn
        Dim drNaviC As DataRow
        Dim drNaviCSelect() As DataRow
        Dim drNaviS As DataRow
        ' strValueS and strValueC hold the raw md5FGD values of the server and client row, read
        ' before the rows are uppercased in place. Only the staArtikel pass uses them.
        Dim strValueS As String
        Dim strValueC As String

        'Umwandeln aller c-Dates und Memos in leere Werte aber keine NULL-Werte.
        'Am Server gibt es keine leeren Datümer oder Memos.
        'Dadurch entsteht immer ein Update der Daten

        'Vergleich Lizenzen
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("staLizenzen").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("staLizenzen").Select("IDLizenzen = '" & drNaviS.Item("IDLizenzen") & "'")

            ' Select returns every client row whose ID equals the server row's ID, which is
            ' inserted into the filter as a quoted literal. An empty array means the server row is
            ' new for the client and goes to the append branch below.
            If drNaviCSelect.GetLength(0) > 0 Then
                ' Only the first match is compared and overwritten. A duplicate client row with
                ' the same ID is never updated here, and the deletion pass does not flag it
                ' either, because its ID exists on the server.
                drNaviC = drNaviCSelect(0)

                blnChged = False
                ' The loop runs over the server's columns, so client-only columns such as the up*
                ' flags are never compared or overwritten. Every server column name must also
                ' exist in the client table, or the DataRow indexer throws.
                For Each drclCol In dsServer.Tables("staLizenzen").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        ' A DBNull Boolean becomes False on both sides, so a DBNull server
                        ' Boolean next to a client False does not count as a change.
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        ' This writes into the caller's server row. After this pass dsServer holds
                        ' False instead of DBNull here, and the row's RowState is Modified,
                        ' because dsServer is never committed in this module.
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    ' String DBNull becomes "" on both sides for the same reason, so a client
                    ' DBNull next to a server "" compares equal. The replacement stays in both
                    ' rows afterwards.
                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    ' After the two normalisations, only columns of other types, for example
                    ' DateTime or numeric, can still be DBNull here. Both DBNull means no change.
                    ' One side DBNull means a change in either direction. Two values go to the <>
                    ' comparison: a numeric column with client 5 and server 7 marks the row, while
                    ' client DBNull and server 7 also marks it, through the Else branch below.
                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                ' The loop does not stop at the first difference, so every column
                                ' of the row is still normalised even after blnChged is already
                                ' True.
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                ' A changed row is overwritten wholesale from the server row, not column by
                ' column, and is then flagged as an update.
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' A DateTime that is DBNull on the server does not erase the client's date;
                    ' the client value is kept. Example: server DBNull, client holding a date
                    ' leaves the client date in place, even though the comparison above counted
                    ' this pair as a change.
                    For Each drclCol In dsServer.Tables("staLizenzen").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            ' Every non-DateTime column is copied as is, DBNull included. Boolean
                            ' and String values are already normalised at this point, so they
                            ' arrive as False or "" rather than DBNull.
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    ' An overwritten row is an update, not a new row, and needs no download in
                    ' this table. upDelete is not touched, so it stays DBNull until MakeNeu turns
                    ' it into False.
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("staLizenzen").NewRow
                ' NewRow takes the client table's schema, so all four flag columns exist but start
                ' as DBNull. upDelete is not set on appended rows and ends up False only in
                ' MakeNeu's copy.
                drNaviC.BeginEdit()
                ' Server DateTime values that are DBNull are skipped, which leaves the new row at
                ' the column's default (DBNull unless the client schema defines a DefaultValue).
                ' All other columns, DBNull included, are copied from the server row.
                For Each drclCol In dsServer.Tables("staLizenzen").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                ' New staLizenzen rows count as both changed and new, but do not ask for a
                ' download.
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                drNaviC("upDownload") = False
                drNaviC.EndEdit()
                ' The row is added only after EndEdit. It is visited again by the deletion pass
                ' below, where its ID is found on the server, so it is never marked for deletion.
                dsClient.Tables("staLizenzen").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("staLizenzen").Rows
            ' Deletion pass: each client row, appended ones included, is looked up on the server
            ' by IDLizenzen. Rows that only exist on the client keep all their data and get
            ' upAenderung and upDelete set to True. Their upNeu and upDownload stay DBNull.
            drNaviCSelect = dsServer.Tables("staLizenzen").Select("IDLizenzen = '" & drNaviC("IDLizenzen") & "'")
            ' Zero server matches is the only case that flags a deletion. A client ID that occurs
            ' several times on the server is treated as present.
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits every row of the table, so RowState no longer tells changed, added or flagged
        ' rows apart. From here on only the up* columns record the outcome, and that is what
        ' MakeNeu filters on.
        dsClient.Tables("staLizenzen").AcceptChanges()


        'Vergleich vgProduktgruppe
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("vgProduktgruppe").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("vgProduktgruppe").Select("IDProduktgruppe = '" & drNaviS.Item("IDProduktgruppe") & "'")

            ' vgProduktgruppe is matched on IDProduktgruppe with the same first-match rule as
            ' staLizenzen. A second client row with the same ID is neither compared nor flagged.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("vgProduktgruppe").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    ' The same null-aware comparison as for staLizenzen, including its asymmetry:
                    ' the row is marked when either side alone is DBNull in a column that is
                    ' neither Boolean nor String.
                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' Overwrite from the server row with the same rule: a DBNull server DateTime
                    ' keeps the client's value, and every other column is copied outright.
                    For Each drclCol In dsServer.Tables("vgProduktgruppe").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("vgProduktgruppe").NewRow
                ' Appended vgProduktgruppe rows copy all non-DateTime columns and the non-null
                ' DateTime columns, leaving the remaining DateTimes at the client table's default.
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("vgProduktgruppe").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' Like staLizenzen, new product-group rows are not marked for download.
                drNaviC("upDownload") = False
                drNaviC.EndEdit()
                dsClient.Tables("vgProduktgruppe").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        ' vgProduktgruppe has no deletion pass and no upDelete column. A client row whose ID has
        ' vanished from the server keeps upAenderung at DBNull and is simply left out of
        ' dsClientUp.
        dsClient.Tables("vgProduktgruppe").AcceptChanges()


        'Vergleich staCDProduktion
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("staCDProduktion").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("staCDProduktion").Select("IDCDProduktion = '" & drNaviS.Item("IDCDProduktion") & "'")

            ' staCDProduktion is matched on IDCDProduktion. Its update path is identical to the
            ' tables above.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("staCDProduktion").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' For an existing staCDProduktion row that changed, upDownload is set False
                    ' below, whatever changed; only appended rows ask for a download in this
                    ' table.
                    For Each drclCol In dsServer.Tables("staCDProduktion").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("staCDProduktion").NewRow
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("staCDProduktion").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' Unlike the first two tables, new staCDProduktion rows are flagged for download
                ' as well as new.
                drNaviC("upDownload") = True
                drNaviC.EndEdit()
                dsClient.Tables("staCDProduktion").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        ' staCDProduktion has no deletion pass either, so client rows missing on the server are
        ' not flagged and never reach dsClientUp.
        dsClient.Tables("staCDProduktion").AcceptChanges()


        'Vergleich staLizenzenNews
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("staLizenzenNews").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("staLizenzenNews").Select("IDLizenzenNews = '" & drNaviS.Item("IDLizenzenNews") & "'")

            ' staLizenzenNews is matched on IDLizenzenNews, taking the first client match only.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("staLizenzenNews").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' Changed news rows are overwritten from the server with the DateTime
                    ' exception described for staLizenzen.
                    For Each drclCol In dsServer.Tables("staLizenzenNews").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("staLizenzenNews").NewRow
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("staLizenzenNews").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' New staLizenzenNews rows get upDownload True, while overwritten ones get False
                ' above.
                drNaviC("upDownload") = True
                drNaviC.EndEdit()
                dsClient.Tables("staLizenzenNews").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("staLizenzenNews").Rows
            ' Deletion pass on IDLizenzenNews: a client news row with no server counterpart is
            ' flagged for deletion, and its data is left unchanged.
            drNaviCSelect = dsServer.Tables("staLizenzenNews").Select("IDLizenzenNews = '" & drNaviC("IDLizenzenNews") & "'")
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits staLizenzenNews; from here its upAenderung, upNeu, upDownload and upDelete
        ' values are the only record of what this pass did.
        dsClient.Tables("staLizenzenNews").AcceptChanges()


        'Vergleich vgArtikelLink
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("vgArtikelLink").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("vgArtikelLink").Select("IDLink = '" & drNaviS.Item("IDLink") & "'")

            ' vgArtikelLink is matched on IDLink.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("vgArtikelLink").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' Changed link rows are overwritten in full, except that a DBNull server
                    ' DateTime keeps the client's value.
                    For Each drclCol In dsServer.Tables("vgArtikelLink").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("vgArtikelLink").NewRow
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("vgArtikelLink").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' New vgArtikelLink rows are flagged for download, the same as new staCDProduktion
                ' and staLizenzenNews rows.
                drNaviC("upDownload") = True
                drNaviC.EndEdit()
                dsClient.Tables("vgArtikelLink").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("vgArtikelLink").Rows
            ' Deletion pass on IDLink: client links that the server no longer has get upAenderung
            ' and upDelete True.
            drNaviCSelect = dsServer.Tables("vgArtikelLink").Select("IDLink = '" & drNaviC("IDLink") & "'")
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits vgArtikelLink so its flag columns, not row states, carry the result.
        dsClient.Tables("vgArtikelLink").AcceptChanges()


        'Vergleich vgArtikelGruppe
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("vgArtikelGruppe").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("vgArtikelGruppe").Select("IDArtikelgruppe = '" & drNaviS.Item("IDArtikelgruppe") & "'")

            ' vgArtikelGruppe is matched on IDArtikelgruppe, first client match only.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("vgArtikelGruppe").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' Overwrite of a changed article-group row; flags are set after the copy,
                    ' inside the same edit.
                    For Each drclCol In dsServer.Tables("vgArtikelGruppe").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("vgArtikelGruppe").NewRow
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("vgArtikelGruppe").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' New vgArtikelGruppe rows do not ask for a download.
                drNaviC("upDownload") = False
                drNaviC.EndEdit()
                dsClient.Tables("vgArtikelGruppe").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("vgArtikelGruppe").Rows
            ' Deletion pass on IDArtikelgruppe.
            drNaviCSelect = dsServer.Tables("vgArtikelGruppe").Select("IDArtikelgruppe = '" & drNaviC("IDArtikelgruppe") & "'")
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits vgArtikelGruppe before the next table is processed.
        dsClient.Tables("vgArtikelGruppe").AcceptChanges()


        'Vergleich staArtikelArtikelgruppen
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("staArtikelArtikelgruppen").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("staArtikelArtikelgruppen").Select("IDArtikelArtikelgruppen = '" & drNaviS.Item("IDArtikelArtikelgruppen") & "'")

            ' staArtikelArtikelgruppen is matched on IDArtikelArtikelgruppen.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("staArtikelArtikelgruppen").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' Changed rows of this table are overwritten from the server with the usual
                    ' DateTime exception.
                    For Each drclCol In dsServer.Tables("staArtikelArtikelgruppen").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("staArtikelArtikelgruppen").NewRow
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("staArtikelArtikelgruppen").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' New rows of staArtikelArtikelgruppen are marked new without a download.
                drNaviC("upDownload") = False
                drNaviC.EndEdit()
                dsClient.Tables("staArtikelArtikelgruppen").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("staArtikelArtikelgruppen").Rows
            ' Deletion pass on IDArtikelArtikelgruppen; rows that are absent on the server are
            ' flagged, not removed.
            drNaviCSelect = dsServer.Tables("staArtikelArtikelgruppen").Select("IDArtikelArtikelgruppen = '" & drNaviC("IDArtikelArtikelgruppen") & "'")
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits staArtikelArtikelgruppen.
        dsClient.Tables("staArtikelArtikelgruppen").AcceptChanges()


        'Vergleich vgArtikelSuchbegriff
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("vgArtikelSuchbegriff").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("vgArtikelSuchbegriff").Select("IDArtikelSuchbegriff = '" & drNaviS.Item("IDArtikelSuchbegriff") & "'")

            ' vgArtikelSuchbegriff is matched on IDArtikelSuchbegriff.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("vgArtikelSuchbegriff").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' Overwrite of a changed search-term row from the server row.
                    For Each drclCol In dsServer.Tables("vgArtikelSuchbegriff").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("vgArtikelSuchbegriff").NewRow
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("vgArtikelSuchbegriff").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' New vgArtikelSuchbegriff rows get no download flag.
                drNaviC("upDownload") = False
                drNaviC.EndEdit()
                dsClient.Tables("vgArtikelSuchbegriff").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("vgArtikelSuchbegriff").Rows
            ' Deletion pass on IDArtikelSuchbegriff.
            drNaviCSelect = dsServer.Tables("vgArtikelSuchbegriff").Select("IDArtikelSuchbegriff = '" & drNaviC("IDArtikelSuchbegriff") & "'")
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits vgArtikelSuchbegriff.
        dsClient.Tables("vgArtikelSuchbegriff").AcceptChanges()


        'Vergleich staArtikelArtikelSuchbegriff
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("staArtikelArtikelSuchbegriff").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("staArtikelArtikelSuchbegriff").Select("IDArtikelArtikelSuchbegriff = '" & drNaviS.Item("IDArtikelArtikelSuchbegriff") & "'")

            ' staArtikelArtikelSuchbegriff is matched on IDArtikelArtikelSuchbegriff.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                For Each drclCol In dsServer.Tables("staArtikelArtikelSuchbegriff").Columns
                    'Prüfen, ob dynamische Datenfelder identisch sind
                    If drclCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = False
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = False
                            drNaviS.EndEdit()
                        End If
                    End If

                    If drclCol.DataType.ToString = "System.String" Then
                        If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                            drNaviC.BeginEdit()
                            drNaviC(drclCol.ColumnName) = ""
                            drNaviC.EndEdit()
                        End If

                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviS.BeginEdit()
                            drNaviS(drclCol.ColumnName) = ""
                            drNaviS.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                blnChged = True
                            End If
                        Else
                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                    blnChged = True
                                End If
                            Else
                                blnChged = True
                            End If
                        End If
                    End If
                Next
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten
                    drNaviC.BeginEdit()
                    ' Overwrite of a changed row from the server, keeping the client DateTime
                    ' where the server has none.
                    For Each drclCol In dsServer.Tables("staArtikelArtikelSuchbegriff").Columns
                        If drclCol.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        Else
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Next
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC("upDownload") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("staArtikelArtikelSuchbegriff").NewRow
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("staArtikelArtikelSuchbegriff").Columns
                    If drclCol.DataType.ToString = "System.DateTime" Then
                        If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                            drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                        End If
                    Else
                        drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                    End If
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' New rows of staArtikelArtikelSuchbegriff are not flagged for download.
                drNaviC("upDownload") = False
                drNaviC.EndEdit()
                dsClient.Tables("staArtikelArtikelSuchbegriff").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("staArtikelArtikelSuchbegriff").Rows
            ' Deletion pass on IDArtikelArtikelSuchbegriff.
            drNaviCSelect = dsServer.Tables("staArtikelArtikelSuchbegriff").Select("IDArtikelArtikelSuchbegriff = '" & drNaviC("IDArtikelArtikelSuchbegriff") & "'")
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits staArtikelArtikelSuchbegriff before the article table, which has its own
        ' comparison rules.
        dsClient.Tables("staArtikelArtikelSuchbegriff").AcceptChanges()


        'Vergleich staArtikel
        'zuerst wird am Server eine Änderung gesucht. Dann zum Anschluss wird noch am Client nach einen anderen Datensatz als am Server gesucht
        'andernfalss kann es nicht zu Löschungen kommen.
        For Each drNaviS In dsServer.Tables("staArtikel").Rows
            'den entsprechenden Clientdatensatz suchen

            drNaviCSelect = dsClient.Tables("staArtikel").Select("IDArtikel = '" & drNaviS.Item("IDArtikel") & "'")

            ' staArtikel is matched on IDArtikel. Its comparison treats md5FGD separately and
            ' decides upDownload column by column.
            If drNaviCSelect.GetLength(0) > 0 Then
                drNaviC = drNaviCSelect(0)

                blnChged = False
                ' Every server column is visited even after a change is found. This matters here,
                ' because the overwrite loop further down uppercases md5FGD and relies on this
                ' loop having already replaced its DBNull with "" on both rows.
                For Each drclCol In dsServer.Tables("staArtikel").Columns
                    ' md5FGD is compared case-insensitively, whatever its declared column type.
                    ' Its DBNull is turned into "" and any value is uppercased in place on both
                    ' rows, so both rows end up holding the uppercase form.
                    If drclCol.ColumnName = "md5FGD" Then
                        ' Start from "" so that a DBNull md5FGD compares as an empty string in the
                        ' check below.
                        strValueC = ""
                        strValueS = ""
                        If Not IsDBNull(drNaviC("md5FGD")) Then
                            ' The raw value is captured before uppercasing; the comparison
                            ' uppercases it again, so the order does not change the outcome.
                            strValueC = drNaviC("md5FGD")
                            drNaviC.BeginEdit()
                            drNaviC("md5FGD") = UCase(drNaviC("md5FGD"))
                            drNaviC.EndEdit()
                        Else
                            'kann nur da passieren, wenn über die XML-Imports die MD5FGD gelöscht wurden.
                            'es soll kein content in den Daten einfach verlorengehen. Ansonsten bleiben die Downloads unklar
                            drNaviC.BeginEdit()
                            drNaviC("md5FGD") = ""
                            drNaviC.EndEdit()
                        End If
                        ' The server row is normalised the same way, which again writes into the
                        ' caller's dsServer.
                        If Not IsDBNull(drNaviS("md5FGD")) Then
                            strValueS = drNaviS("md5FGD")
                            drNaviS.BeginEdit()
                            drNaviS("md5FGD") = UCase(drNaviS("md5FGD"))
                            drNaviS.EndEdit()
                        Else
                            'kann nur da passieren, wenn über die XML-Imports die MD5FGD gelöscht wurden.
                            'es soll kein content in den Daten einfach verlorengehen. Ansonsten bleiben die Downloads unklar
                            drNaviS.BeginEdit()
                            drNaviS("md5FGD") = ""
                            drNaviS.EndEdit()
                        End If

                        ' Example: client "ab12" and server "AB12" are equal after UCase, so no
                        ' change is recorded, but both rows now hold "AB12". A client DBNull
                        ' (captured as "") against server "AB12" differs and marks the row.
                        If UCase(strValueC) <> UCase(strValueS) Then
                            blnChged = True
                        End If
                    Else
                        'Prüfen, ob dynamische Datenfelder identisch sind
                        If drclCol.DataType.ToString = "System.Boolean" Then
                            ' Boolean DBNull becomes False on both sides, just as in the other
                            ' tables.
                            If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                drNaviC.BeginEdit()
                                drNaviC(drclCol.ColumnName) = False
                                drNaviC.EndEdit()
                            End If

                            If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviS.BeginEdit()
                                drNaviS(drclCol.ColumnName) = False
                                drNaviS.EndEdit()
                            End If
                        End If

                        ' String DBNull becomes "" on both sides, exactly as in the other tables.
                        If drclCol.DataType.ToString = "System.String" Then
                            If IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                drNaviC.BeginEdit()
                                drNaviC(drclCol.ColumnName) = ""
                                drNaviC.EndEdit()
                            End If

                            If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                drNaviS.BeginEdit()
                                drNaviS(drclCol.ColumnName) = ""
                                drNaviS.EndEdit()
                            End If
                        End If

                        ' The staArtikel comparison differs from the other tables when only the
                        ' server side is DBNull. It then counts as a change only for a Boolean
                        ' column holding True. Boolean and String DBNulls were already replaced
                        ' above, so a DateTime or numeric column that is DBNull on the server
                        ' while the client has a value does not mark the row.
                        If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                            If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                    If drclCol.DataType.ToString = "System.Boolean" Then
                                        If drNaviC(drclCol.ColumnName) = True Then
                                            blnChged = True
                                        End If
                                    End If
                                End If
                            Else
                                ' With a server value present, DateTime and all other types follow
                                ' the same rule: a client DBNull or any difference marks the row.
                                ' The split by type has no effect on the result.
                                If drclCol.DataType.ToString = "System.DateTime" Then
                                    If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                        If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                            blnChged = True
                                        End If
                                    Else
                                        blnChged = True
                                    End If
                                Else
                                    If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                        If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                            blnChged = True
                                        End If
                                    Else
                                        blnChged = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' A changed article row is overwritten column by column, and upDownload is decided
                ' during the copy instead of being set to a fixed value.
                If blnChged Then
                    'Vorgang interpretieren als Änderung
                    'alle Daten schreiben. Hauptbedeutung, dass der Status "Änderung" richtig gesetzt wird
                    'es werden immer alle Daten geschrieben. Lediglich die Status übernehmen von den Alten

                    drNaviC.BeginEdit()
                    ' Reset first, so upDownload ends True only if the md5FGD value or one of the
                    ' six named columns below actually differs in this overwrite. A change
                    ' confined to any other column leaves it False.
                    drNaviC("upDownload") = False
                    For Each drclCol In dsServer.Tables("staArtikel").Columns
                        If drclCol.ColumnName = "md5FGD" Then
                            'wenn die Kennungen unterschiedlich sind, dann Art.Kennung neu laden
                            If UCase(drNaviC("md5FGD")) <> UCase(drNaviS("md5FGD")) Then
                                drNaviC("upDownload") = True
                            End If
                            drNaviC("md5FGD") = UCase(drNaviS("md5FGD"))
                        Else
                            If drclCol.DataType.ToString = "System.DateTime" Then
                                ' A DBNull server DateTime is skipped entirely: the client keeps
                                ' its value, and the column cannot trigger a download.
                                If Not IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                    ' blnChged is reused here as a per-column marker. The row is
                                    ' already known to be changed, and the row-level value is not
                                    ' needed again until the next row resets it.
                                    blnChged = False
                                    If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                                        If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                                If drclCol.DataType.ToString = "System.Boolean" Then
                                                    If drNaviC(drclCol.ColumnName) = True Then
                                                        blnChged = True
                                                    End If
                                                End If
                                            End If
                                        Else
                                            If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                                If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                                    blnChged = True
                                                End If
                                            Else
                                                blnChged = True
                                            End If
                                        End If
                                    End If
                                    ' Only a real difference in one of the six columns named below
                                    ' sets upDownload. Example: when the two rows hold different
                                    ' values in ArtikelDatei, upDownload becomes True; the same
                                    ' difference in a column not listed is copied without a
                                    ' download.
                                    If blnChged Then
                                        'besondere Behandlung, da hier auf Veränderung in den Feldern geprüft werden muss
                                        Select Case drclCol.ColumnName
                                            Case "Erstelldatum"
                                                drNaviC("upDownload") = True
                                            Case "Ausgabedatum"
                                                drNaviC("upDownload") = True
                                            Case "Aenderungsdatum"
                                                drNaviC("upDownload") = True
                                            Case "ArtikelLink"
                                                drNaviC("upDownload") = True
                                            Case "ArtikelDatei"
                                                drNaviC("upDownload") = True
                                            Case "ArtikelExt"
                                                drNaviC("upDownload") = True
                                        End Select
                                    End If

                                    ' The server DateTime is copied after the download check,
                                    ' because the check needs the client's old value.
                                    drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                                End If
                            Else
                                ' Non-DateTime columns get the same per-column check, but they are
                                ' copied even when the server value is DBNull, so a server DBNull
                                ' overwrites a client value here.
                                blnChged = False
                                If Not (IsDBNull(drNaviC(drclCol.ColumnName)) And IsDBNull(drNaviS(drclCol.ColumnName))) Then
                                    If IsDBNull(drNaviS(drclCol.ColumnName)) Then
                                        If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                            If drclCol.DataType.ToString = "System.Boolean" Then
                                                If drNaviC(drclCol.ColumnName) = True Then
                                                    blnChged = True
                                                End If
                                            End If
                                        End If
                                    Else
                                        If Not IsDBNull(drNaviC(drclCol.ColumnName)) Then
                                            If drNaviC(drclCol.ColumnName) <> drNaviS(drclCol.ColumnName) Then
                                                blnChged = True
                                            End If
                                        Else
                                            blnChged = True
                                        End If
                                    End If
                                End If
                                ' The same six column names are checked for non-DateTime columns,
                                ' so ArtikelLink, ArtikelDatei and ArtikelExt trigger a download
                                ' when their values differ.
                                If blnChged Then
                                    'besondere Behandlung, da hier auf Veränderung in den Feldern geprüft werden muss
                                    Select Case drclCol.ColumnName
                                        Case "Erstelldatum"
                                            drNaviC("upDownload") = True
                                        Case "Ausgabedatum"
                                            drNaviC("upDownload") = True
                                        Case "Aenderungsdatum"
                                            drNaviC("upDownload") = True
                                        Case "ArtikelLink"
                                            drNaviC("upDownload") = True
                                        Case "ArtikelDatei"
                                            drNaviC("upDownload") = True
                                        Case "ArtikelExt"
                                            drNaviC("upDownload") = True
                                    End Select
                                End If

                                ' Copied after the check, for the same reason as the DateTime
                                ' branch: the check compares against the client's previous value.
                                drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                            End If
                        End If
                    Next
                    ' upDownload keeps the value computed in the loop, and upDelete is left
                    ' untouched, as in the other tables.
                    drNaviC("upAenderung") = True
                    drNaviC("upNeu") = False
                    drNaviC.EndEdit()

                    blnResult = True
                End If
            Else
                'Datensatz ist im Client nicht vorhanden
                'Neuer Datensatz, da UD keinen Datensatz im Client aufgerufen werden kann
                drNaviC = dsClient.Tables("staArtikel").NewRow
                ' New article rows copy every server column, DateTime DBNulls included, since
                ' there is no earlier client value to keep.
                drNaviC.BeginEdit()
                For Each drclCol In dsServer.Tables("staArtikel").Columns
                    drNaviC(drclCol.ColumnName) = drNaviS(drclCol.ColumnName)
                Next
                drNaviC("upAenderung") = True
                drNaviC("upNeu") = True
                ' Every new article is flagged for download as well as new.
                drNaviC("upDownload") = True
                drNaviC.EndEdit()
                dsClient.Tables("staArtikel").Rows.Add(drNaviC)

                blnResult = True
            End If
        Next

        'jetzt alle Daten die im Client nicht am Server existieren löschen
        'es wird hier das Kennzeichen "Löschen" gesetzt
        For Each drNaviC In dsClient.Tables("staArtikel").Rows
            ' Deletion pass on IDArtikel: client articles with no server row are flagged for
            ' deletion, and their data and download flag are left as they were.
            drNaviCSelect = dsServer.Tables("staArtikel").Select("IDArtikel = '" & drNaviC("IDArtikel") & "'")
            If drNaviCSelect.GetLength(0) = 0 Then
                drNaviC.BeginEdit()
                drNaviC("upAenderung") = True
                drNaviC("upDelete") = True
                drNaviC.EndEdit()

                blnResult = True
            End If
        Next
        ' Commits staArtikel.
        dsClient.Tables("staArtikel").AcceptChanges()
        ' Commits the whole client set, which also covers any table other than the ten processed
        ' above.
        dsClient.AcceptChanges()

        ' True if any of the ten tables had an overwritten, appended or deletion-flagged row.
        Return blnResult
    End Function

    ''' <summary>
    ''' Builds the write-back set by copying, table by table, every client row whose upAenderung is
    ''' True into the same-named emptied table of dsClientUp, column by column. It depends on
    ''' dsClientUp having the same columns as dsClient, which MakeLSAbgleich guarantees by Copy
    ''' followed by Clear. No value is returned explicitly, and the caller ignores the result.
    ''' </summary>
    Private Function MakeNeu(ByRef dsClient As DataSet, ByRef dsClientUp As DataSet) As Boolean

        Dim dtlCol As DataColumn
        Dim drClient As DataRow
        Dim drClientUpdate As DataRow
        ' Slots 1 to 10 are used to match the loop bounds below; slots 0 and 11 stay Nothing and
        ' are never read.
        Dim strTabellen(11) As String
        Dim intCount As Short

        ' The list order is the order in which the output tables are filled. Each name must exist
        ' in both data sets, or Tables(...) yields Nothing.
        strTabellen(1) = "vgProduktgruppe"
        strTabellen(2) = "staCDProduktion"
        strTabellen(3) = "vgArtikelGruppe"
        strTabellen(4) = "staArtikelArtikelgruppen"
        strTabellen(5) = "vgArtikelSuchbegriff"
        strTabellen(6) = "staArtikelArtikelSuchbegriff"
        strTabellen(7) = "staArtikel"
        strTabellen(8) = "staLizenzen"
        strTabellen(9) = "staLizenzenNews"
        strTabellen(10) = "vgArtikelLink"


        'da alle Datensätze, die als Update gekennzeichnet sind nur mit der vorhandenen Stuktur existieren können, wird von diesen
        'alle Daten in die Rückgabetabelle kopiert.

        For intCount = 1 To 10
            'Clientstruktur der Update-Daten kopieren aber keine neuen Zeilen

            'Datensätze kopieren
            For Each drClient In dsClient.Tables(strTabellen(intCount)).Select("upAenderung = True")

                ' Only rows matched by "upAenderung = True" get here: overwritten, appended or
                ' deletion-flagged rows. Untouched rows still hold DBNull in that column, and a
                ' comparison with DBNull never matches in a DataTable filter. NewRow uses the
                ' output table's schema, which is a copy of the client table's.
                drClientUpdate = dsClientUp.Tables(strTabellen(intCount)).NewRow

                drClientUpdate.BeginEdit()
                ' Every client column is copied, the flag columns included, so a deletion-flagged
                ' row still carries upDelete True in dsClientUp, and appended rows carry upNeu
                ' True.
                For Each dtlCol In dsClient.Tables(strTabellen(intCount)).Columns
                    'Löschstati für die neuen Datensätze in der Up-Tabelle wieder rauswerfen

                    drClientUpdate(dtlCol.ColumnName) = drClient(dtlCol.ColumnName)

                    ' DBNull Booleans become False in the copy only. Example: an overwritten row
                    ' has upDelete DBNull and gets False; a deletion-flagged row has upNeu and
                    ' upDownload DBNull and gets False for both. Boolean data columns of a
                    ' client-only row, which the comparison never normalised, are also turned into
                    ' False here.
                    If dtlCol.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(drClientUpdate(dtlCol.ColumnName)) Then
                            drClientUpdate(dtlCol.ColumnName) = False
                        End If
                    End If
                Next
                ' EndEdit must come before Rows.Add so the row enters the table with its finished
                ' values.
                drClientUpdate.EndEdit()

                ' Rows are appended in the order the Select returned them.
                dsClientUp.Tables(strTabellen(intCount)).Rows.Add(drClientUpdate)
            Next

            ' Each output table is committed right after it is filled, so its rows reach the
            ' caller as Unchanged and only the flag columns mark their kind.
            dsClientUp.Tables(strTabellen(intCount)).AcceptChanges()
        Next

        'bei jeder Zeile im Dateiclient werden die alten Daten übernommen
        dsClientUp.AcceptChanges()

    End Function

End Module

' Works out how the client data differs from the server data for four tables:
' staAppLizenzenArtikel, staLizenzenNews, vgArtikelLink and staArtikel. The result tells the
' caller which rows are new, changed or gone. MakeAppServerClientAbgleich loads the client data,
' adds four Boolean flag columns (upAenderung, upNeu, upDownload, upDelete) to each of those
' tables, and hands both datasets to MakeVergleich. MakeVergleich matches every server row by its
' ID column, normalises nulls, compares column values and writes the flags into the client rows; a
' second pass flags client rows that have no server counterpart. If anything was flagged, MakeNeu
' copies only the flagged rows into an emptied copy of the client dataset, which is returned
' through dsClientUp. The flag columns must exist before MakeVergleich runs, and MakeNeu depends
' on the flags MakeVergleich wrote.
Imports SeltaTia.modGlobals
Imports SeltaTia.modMakeTables
Imports SeltaTia.modUpdateAppGetClientDaten
Module modUpdateAppServerClientAbgleich

    ''' <summary>
    ''' Erstellen des Updateabgleiches (Datenbasis: Server und Client).
    ''' </summary>
    ''' <param name="dsClientUp">Rückgabeparameter Differenzmenge (neu | update | delete) der Relevanten Tabellen.</param>
    ''' <param name="dsServer">Eingabeparameter Serverdaten.</param>
    ''' <param name="strIDProduktgruppe">Eingabeparameter Produktgruppe.</param>
    ''' <param name="datStichdatum">Eingabeparameter für ggf. zu prüfendes Stichdatum der Server und Client Daten.</param>
    ''' <param name="datLetztesStichdatum">Eingabeparameter für ggf. zu prüfendes Stichdatum der Server und Client Daten.</param>
    ''' <returns>Rückgabe: YES | NO | ERROR</returns>
    ''' <history>
    ''' 	[unknown]	15.09.2011	Created
    ''' </history>
    Public Function MakeAppServerClientAbgleich(ByRef dsClientUp As DataSet, ByRef dsServer As DataSet, _
    strIDProduktgruppe As String, _
    datStichdatum As DateTime, _
    datLetztesStichdatum As DateTime) As String

        Dim column As DataColumn
        Dim row As DataRow
        Dim foundRows() As DataRow
        Dim rowBeilage As DataRow

        ' Holds the local side of the comparison. GetUpdateAppClientDaten fills it, and it later
        ' serves as the template for dsClientUp, so its table and column names must match those of
        ' dsServer.
        Dim dsClient As New DataSet

        Dim strHinweis As String = ""

        ' Must run before the Columns.Add calls below. The four tables are looked up by name, and
        ' a missing table makes Tables(...) return Nothing, so the following Add would fail.
        Call GetUpdateAppClientDaten(dsClient)

        ' The flag columns exist only on the client side: MakeVergleich writes them and MakeNeu
        ' filters on upAenderung. Every loaded row starts with DBNull in them, so a row that is
        ' never touched keeps upAenderung null and is not picked up by the filter 'upAenderung =
        ' True'.
        dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upAenderung", Type.GetType("System.Boolean"))

        ' upNeu becomes True only for rows inserted because the server has an ID the client lacks;
        ' updated rows get False here.
        dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upNeu", Type.GetType("System.Boolean"))

        ' upDownload asks the consumer to fetch associated content again. For staArtikel it is
        ' decided per column; for the other three tables any update or insert sets it.
        dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upDownload", Type.GetType("System.Boolean"))

        ' upDelete is set only in the reverse pass of MakeVergleich, for client rows whose ID no
        ' longer appears on the server.
        dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upDelete", Type.GetType("System.Boolean"))

        ''Vergleich durchführen 
        If Not MakeVergleich(dsServer, dsClient) Then

            ' No differences found: dsClientUp is not assigned, so the caller keeps whatever
            ' dataset reference it passed in.
            strHinweis = "NO"

            ''Vergleichsergebnisse verarbeitne für relevante Tabellen 
        Else
            ' Copy takes schema and data, including the new flag columns. The four compared tables
            ' are then emptied so they hold only the delta rows MakeNeu adds; any table other than
            ' these four is not cleared.
            dsClientUp = dsClient.Copy
            dsClientUp.Tables("staAppLizenzenArtikel").Clear()
            dsClientUp.Tables("staLizenzenNews").Clear()
            dsClientUp.Tables("vgArtikelLink").Clear()
            dsClientUp.Tables("staArtikel").Clear()

            ' Adds every row whose upAenderung is True to the emptied tables, so new, changed and
            ' deleted rows all end up in dsClientUp.
            Call MakeNeu(dsClient, dsClientUp)

            strHinweis = "YES"

        End If

        ' YES when MakeVergleich reported at least one new, changed or deleted row, otherwise NO.
        Return strHinweis


    End Function

    ''' <summary>
    ''' Compares the four tables row by row and marks differences in the client dataset; it returns
    ''' True if any row was added, updated or flagged for deletion. Both datasets change in place:
    ''' null Booleans and strings are replaced on server and client rows alike, md5FGD values are
    ''' upper-cased, and client rows receive server values. Every server column name must also exist
    ''' in the client table, because values are read and written by name.
    ''' </summary>
    Private Function MakeVergleich(ByRef dsServer As DataSet, ByRef dsClient As DataSet) As Boolean

        ' Once set to True it is never reset, so one difference in any table is enough for a True
        ' result.
        Dim boResult As Boolean = False
        ' Reset for each matched server row; any differing column sets it.
        Dim boRowChangeUpdate As Boolean = False
        ' Read once so every row of every table uses the same cut-off. Server date values later
        ' than this moment are neither compared nor copied. Example: datNow 10:00, server
        ' Aenderungsdatum 11:00 and client 08:00 leaves that column out of the decision.
        Dim datNow As System.DateTime = Now

        Dim column As DataColumn
        Dim row As DataRow
        Dim foundRows() As DataRow
        Dim rowBeilage As DataRow


#Region "staAppLizenzenArtikel"

        ''STAMMTABELLEN
        ''Zunächst staAppLizenzenArtikel 
        For Each rowServer As DataRow In dsServer.Tables("staAppLizenzenArtikel").Rows

            ' Finds the client row by putting the server ID in quotes inside a Select filter. If
            ' the client holds several rows with that ID, only the first is compared and updated.
            foundRows = dsClient.Tables("staAppLizenzenArtikel").Select("IDAppLizenzenArtikel = '" & rowServer("IDAppLizenzenArtikel") & "'")

            If foundRows.GetLength(0) > 0 Then

                row = foundRows(0)

                boRowChangeUpdate = False

                For Each column In dsServer.Tables("staAppLizenzenArtikel").Columns

                    ' A null Boolean becomes False on both sides, so a null on one side equals a
                    ' False on the other.
                    If column.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(row(column.ColumnName)) Then
                            row.BeginEdit()
                            row(column.ColumnName) = False
                            row.EndEdit()
                        End If
                        If IsDBNull(rowServer(column.ColumnName)) Then
                            rowServer.BeginEdit()
                            rowServer(column.ColumnName) = False
                            rowServer.EndEdit()
                        End If
                    End If
                    ' Strings get the same treatment with an empty string, so a null on one side
                    ' and "" on the other count as equal.
                    If column.DataType.ToString = "System.String" Then
                        If IsDBNull(row(column.ColumnName)) Then
                            row.BeginEdit()
                            row(column.ColumnName) = ""
                            row.EndEdit()
                        End If
                        If IsDBNull(rowServer(column.ColumnName)) Then
                            rowServer.BeginEdit()
                            rowServer(column.ColumnName) = ""
                            rowServer.EndEdit()
                        End If
                    End If

                    ' Skips the column when both sides are null. After the normalisation above,
                    ' this mainly matters for dates and numbers. A value the client has but the
                    ' server lacks does not mark the row; a server value missing on the client
                    ' does.
                    If Not (IsDBNull(row(column.ColumnName)) And IsDBNull(rowServer(column.ColumnName))) Then

                        If IsDBNull(rowServer(column.ColumnName)) Then
                            If Not IsDBNull(row(column.ColumnName)) Then
                                If column.DataType.ToString = "System.Boolean" Then
                                    If row(column.ColumnName) = True Then
                                        boRowChangeUpdate = True
                                    End If
                                End If
                            End If
                        Else

                            If column.DataType.ToString = "System.DateTime" Then
                                ' A server date later than datNow is ignored, even if the client
                                ' holds a different value or none at all.
                                If Not rowServer(column.ColumnName) > datNow Then
                                    If Not IsDBNull(row(column.ColumnName)) Then
                                        ' Values are compared as late-bound Objects. Example:
                                        ' client 08:00 against server 09:00 differs and marks the
                                        ' row.
                                        If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                            boRowChangeUpdate = True
                                        End If
                                    Else
                                        boRowChangeUpdate = True
                                    End If
                                End If
                            Else

                                ' Covers every type other than dates. A client null against a
                                ' server value counts as a change.
                                If Not IsDBNull(row(column.ColumnName)) Then
                                    If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                        boRowChangeUpdate = True
                                    End If
                                Else
                                    boRowChangeUpdate = True
                                End If
                            End If
                        End If
                    End If
                Next

                ' After any difference the whole server row is copied over, not just the differing
                ' columns.
                If boRowChangeUpdate = True Then
                    row.BeginEdit()

                    For Each column In dsServer.Tables("staAppLizenzenArtikel").Columns

                        ' A date column is copied only when the server value is non-null and not
                        ' later than datNow; otherwise the client keeps its own date. Every other
                        ' column is overwritten, even with a server null.
                        If column.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(rowServer(column.ColumnName)) Then
                                If Not rowServer(column.ColumnName) > datNow Then
                                    row(column.ColumnName) = rowServer(column.ColumnName)
                                End If
                            End If
                        Else
                            row(column.ColumnName) = rowServer(column.ColumnName)
                        End If
                    Next

                    ' For this table an update always requests a download, and upNeu False tells
                    ' it apart from an insert. upDelete stays null here.
                    row("upAenderung") = True
                    row("upNeu") = False
                    row("upDownload") = True
                    row.EndEdit()
                    boResult = True
                End If

            Else
                ' The server ID is unknown on the client, so a new client row is built from all
                ' server columns. Client-only columns other than the flags stay null.
                row = dsClient.Tables("staAppLizenzenArtikel").NewRow()
                row.BeginEdit()
                For Each column In dsServer.Tables("staAppLizenzenArtikel").Columns
                    row(column.ColumnName) = rowServer(column.ColumnName)
                Next
                row("upAenderung") = True
                row("upNeu") = True
                row("upDownload") = True
                row.EndEdit()
                ' Once added, the row is visible to later Select calls on this table, so a second
                ' server row with the same ID would take the update path against it.
                dsClient.Tables("staAppLizenzenArtikel").Rows.Add(row)
                boResult = True
            End If
        Next

        ' Reverse pass over the client table, which now also holds the rows just inserted. Those
        ' find their server counterpart, so only client rows whose ID has vanished from the server
        ' are flagged.
        For Each rowClient As DataRow In dsClient.Tables("staAppLizenzenArtikel").Rows

            foundRows = dsServer.Tables("staAppLizenzenArtikel").Select("IDAppLizenzenArtikel = '" & rowClient("IDAppLizenzenArtikel") & "'")

            If foundRows.GetLength(0) = 0 Then
                ' A row flagged for deletion keeps its old values, and its upNeu and upDownload
                ' stay null; MakeNeu turns those nulls into False in the copy.
                rowClient.BeginEdit()
                rowClient("upAenderung") = True
                rowClient("upDelete") = True
                rowClient.EndEdit()
                boResult = True
            End If
        Next

        ' Commits the inserted and edited rows so they carry no pending row state. The flag values
        ' stay in place, and MakeNeu filters on them.
        dsClient.Tables("staAppLizenzenArtikel").AcceptChanges()

#End Region

#Region "staLizenzenNews"

        ''staLizenzenNews 
        For Each rowServer As DataRow In dsServer.Tables("staLizenzenNews").Rows

            ' Same procedure as for staAppLizenzenArtikel, keyed on IDLizenzenNews.
            foundRows = dsClient.Tables("staLizenzenNews").Select("IDLizenzenNews = '" & rowServer("IDLizenzenNews") & "'")

            If foundRows.GetLength(0) > 0 Then

                row = foundRows(0)

                boRowChangeUpdate = False

                For Each column In dsServer.Tables("staLizenzenNews").Columns


                    ' The null normalisation here also writes into the server row, so dsServer
                    ' leaves this method with False and "" where it held nulls.
                    If column.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(row(column.ColumnName)) Then
                            row.BeginEdit()
                            row(column.ColumnName) = False
                            row.EndEdit()
                        End If
                        If IsDBNull(rowServer(column.ColumnName)) Then
                            rowServer.BeginEdit()
                            rowServer(column.ColumnName) = False
                            rowServer.EndEdit()
                        End If
                    End If
                    If column.DataType.ToString = "System.String" Then
                        If IsDBNull(row(column.ColumnName)) Then
                            row.BeginEdit()
                            row(column.ColumnName) = ""
                            row.EndEdit()
                        End If
                        If IsDBNull(rowServer(column.ColumnName)) Then
                            rowServer.BeginEdit()
                            rowServer(column.ColumnName) = ""
                            rowServer.EndEdit()
                        End If
                    End If

                    If Not (IsDBNull(row(column.ColumnName)) And IsDBNull(rowServer(column.ColumnName))) Then

                        If IsDBNull(rowServer(column.ColumnName)) Then
                            If Not IsDBNull(row(column.ColumnName)) Then
                                If column.DataType.ToString = "System.Boolean" Then
                                    If row(column.ColumnName) = True Then
                                        boRowChangeUpdate = True
                                    End If
                                End If
                            End If
                        Else

                            If column.DataType.ToString = "System.DateTime" Then
                                ' Future server dates are excluded from the comparison here as
                                ' well.
                                If Not rowServer(column.ColumnName) > datNow Then
                                    If Not IsDBNull(row(column.ColumnName)) Then
                                        If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                            boRowChangeUpdate = True
                                        End If
                                    Else
                                        boRowChangeUpdate = True
                                    End If
                                End If
                            Else

                                If Not IsDBNull(row(column.ColumnName)) Then
                                    If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                        boRowChangeUpdate = True
                                    End If
                                Else
                                    boRowChangeUpdate = True
                                End If

                            End If
                        End If
                    End If

                Next

                ' As in the first table, any difference copies the full server row with the same
                ' date exception and requests a download.
                If boRowChangeUpdate = True Then
                    row.BeginEdit()

                    For Each column In dsServer.Tables("staLizenzenNews").Columns

                        If column.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(rowServer(column.ColumnName)) Then
                                If Not rowServer(column.ColumnName) > datNow Then
                                    row(column.ColumnName) = rowServer(column.ColumnName)
                                End If
                            End If
                        Else
                            row(column.ColumnName) = rowServer(column.ColumnName)
                        End If

                    Next

                    row("upAenderung") = True
                    row("upNeu") = False
                    row("upDownload") = True
                    row.EndEdit()
                    boResult = True
                End If

            Else
                ' Insert path: the client row is built from the server row and flagged as new and
                ' to be downloaded.
                row = dsClient.Tables("staLizenzenNews").NewRow()
                row.BeginEdit()
                For Each column In dsServer.Tables("staLizenzenNews").Columns
                    row(column.ColumnName) = rowServer(column.ColumnName)
                Next
                row("upAenderung") = True
                row("upNeu") = True
                row("upDownload") = True
                row.EndEdit()
                dsClient.Tables("staLizenzenNews").Rows.Add(row)
                boResult = True
            End If
        Next

        For Each rowClient As DataRow In dsClient.Tables("staLizenzenNews").Rows

            ' Deletion pass keyed on IDLizenzenNews.
            foundRows = dsServer.Tables("staLizenzenNews").Select("IDLizenzenNews = '" & rowClient("IDLizenzenNews") & "'")

            If foundRows.GetLength(0) = 0 Then
                rowClient.BeginEdit()
                rowClient("upAenderung") = True
                rowClient("upDelete") = True
                rowClient.EndEdit()
                boResult = True
            End If
        Next

        ' Commits this table before the next one is processed.
        dsClient.Tables("staLizenzenNews").AcceptChanges()

#End Region

#Region "vgArtikelLink"

        ''vgArtikelLink 
        For Each rowServer As DataRow In dsServer.Tables("vgArtikelLink").Rows

            ' Same procedure keyed on IDLink.
            foundRows = dsClient.Tables("vgArtikelLink").Select("IDLink = '" & rowServer("IDLink") & "'")

            If foundRows.GetLength(0) > 0 Then

                row = foundRows(0)

                boRowChangeUpdate = False

                For Each column In dsServer.Tables("vgArtikelLink").Columns
                    If column.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(row(column.ColumnName)) Then
                            row.BeginEdit()
                            row(column.ColumnName) = False
                            row.EndEdit()
                        End If
                        If IsDBNull(rowServer(column.ColumnName)) Then
                            rowServer.BeginEdit()
                            rowServer(column.ColumnName) = False
                            rowServer.EndEdit()
                        End If
                    End If
                    If column.DataType.ToString = "System.String" Then
                        If IsDBNull(row(column.ColumnName)) Then
                            row.BeginEdit()
                            row(column.ColumnName) = ""
                            row.EndEdit()
                        End If
                        If IsDBNull(rowServer(column.ColumnName)) Then
                            rowServer.BeginEdit()
                            rowServer(column.ColumnName) = ""
                            rowServer.EndEdit()
                        End If
                    End If

                    ' Same rule as above: a value the client has but the server lacks does not
                    ' mark the row.
                    If Not (IsDBNull(row(column.ColumnName)) And IsDBNull(rowServer(column.ColumnName))) Then

                        If IsDBNull(rowServer(column.ColumnName)) Then
                            If Not IsDBNull(row(column.ColumnName)) Then
                                If column.DataType.ToString = "System.Boolean" Then
                                    If row(column.ColumnName) = True Then
                                        boRowChangeUpdate = True
                                    End If
                                End If
                            End If
                        Else

                            If column.DataType.ToString = "System.DateTime" Then
                                If Not rowServer(column.ColumnName) > datNow Then
                                    If Not IsDBNull(row(column.ColumnName)) Then
                                        If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                            boRowChangeUpdate = True
                                        End If
                                    Else
                                        boRowChangeUpdate = True
                                    End If
                                End If
                            Else

                                If Not IsDBNull(row(column.ColumnName)) Then
                                    If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                        boRowChangeUpdate = True
                                    End If
                                Else
                                    boRowChangeUpdate = True
                                End If
                            End If
                        End If

                    End If

                Next

                ' The update copies all server columns except null or future dates, and always
                ' sets upDownload.
                If boRowChangeUpdate = True Then
                    row.BeginEdit()

                    For Each column In dsServer.Tables("vgArtikelLink").Columns
                        If column.DataType.ToString = "System.DateTime" Then
                            If Not IsDBNull(rowServer(column.ColumnName)) Then
                                If Not rowServer(column.ColumnName) > datNow Then
                                    row(column.ColumnName) = rowServer(column.ColumnName)
                                End If
                            End If
                        Else
                            row(column.ColumnName) = rowServer(column.ColumnName)
                        End If
                    Next

                    row("upAenderung") = True
                    row("upNeu") = False
                    row("upDownload") = True
                    row.EndEdit()
                    boResult = True
                End If

            Else
                ' Insert path for an IDLink the client does not have yet.
                row = dsClient.Tables("vgArtikelLink").NewRow()
                row.BeginEdit()
                For Each column In dsServer.Tables("vgArtikelLink").Columns
                    row(column.ColumnName) = rowServer(column.ColumnName)
                Next
                row("upAenderung") = True
                row("upNeu") = True
                row("upDownload") = True
                row.EndEdit()
                dsClient.Tables("vgArtikelLink").Rows.Add(row)
                boResult = True
            End If
        Next

        For Each rowClient As DataRow In dsClient.Tables("vgArtikelLink").Rows

            ' Deletion pass keyed on IDLink.
            foundRows = dsServer.Tables("vgArtikelLink").Select("IDLink = '" & rowClient("IDLink") & "'")

            If foundRows.GetLength(0) = 0 Then
                rowClient.BeginEdit()
                rowClient("upAenderung") = True
                rowClient("upDelete") = True
                rowClient.EndEdit()
                boResult = True
            End If
        Next

        ' Commits this table's changes.
        dsClient.Tables("vgArtikelLink").AcceptChanges()

#End Region

#Region "staArtikel"

        ''staArtikel 
        For Each rowServer As DataRow In dsServer.Tables("staArtikel").Rows

            ' Same lookup keyed on IDArtikel. This table differs from the others in two ways:
            ' md5FGD gets its own comparison, and upDownload is decided per column.
            foundRows = dsClient.Tables("staArtikel").Select("IDArtikel = '" & rowServer("IDArtikel") & "'")

            If foundRows.GetLength(0) > 0 Then

                row = foundRows(0)

                boRowChangeUpdate = False

                For Each column In dsServer.Tables("staArtikel").Columns
                    'Prüfung auf Download der Dateien erfolgt über md5FGD oder md5FGDCheck
                    If column.ColumnName = "md5FGD" Then
                        ' Local copies hold the values from before upper-casing. All comparisons
                        ' below apply UCase anyway, so the letter case of a stored hash never
                        ' counts as a difference.
                        Dim strMd5FGD As String
                        Dim strMd5FGDCheck As String
                        Dim strMd5FGDServer As String

                        strMd5FGD = ""
                        strMd5FGDCheck = ""
                        strMd5FGDServer = ""

                        ' Side effect: the client md5FGD is stored upper-cased, or as "" when
                        ' null, and that form is later copied into dsClientUp.
                        If Not IsDBNull(row("md5FGD")) Then
                            strMd5FGD = row("md5FGD")
                            row.BeginEdit()
                            row("md5FGD") = UCase(row("md5FGD"))
                            row.EndEdit()
                        Else
                            row.BeginEdit()
                            row("md5FGD") = ""
                            row.EndEdit()
                        End If

                        ' md5FGDCheck is read from the client row only; the server table need not
                        ' have it, but the client table must.
                        If Not IsDBNull(row("md5FGDCheck")) Then
                            strMd5FGDCheck = row("md5FGDCheck")
                            row.BeginEdit()
                            row("md5FGDCheck") = UCase(row("md5FGDCheck"))
                            row.EndEdit()
                        Else
                            row.BeginEdit()
                            row("md5FGDCheck") = ""
                            row.EndEdit()
                        End If

                        ' The server row is normalised the same way, so dsServer keeps the
                        ' upper-cased hash afterwards.
                        If Not IsDBNull(rowServer("md5FGD")) Then
                            strMd5FGDServer = rowServer("md5FGD")
                            rowServer.BeginEdit()
                            rowServer("md5FGD") = UCase(rowServer("md5FGD"))
                            rowServer.EndEdit()
                        Else
                            rowServer.BeginEdit()
                            rowServer("md5FGD") = ""
                            rowServer.EndEdit()
                        End If

                        ' When bolMakeMD5Lokal is set, the client's md5FGDCheck is compared with
                        ' the server hash; if they agree, md5FGD must also match md5FGDCheck.
                        ' Example: check A1, server A1, md5FGD B2 marks the row, while md5FGD a1
                        ' would not. When the flag is off, only md5FGD is compared with the server
                        ' hash.
                        If bolMakeMD5Lokal Then
                            If UCase(strMd5FGDCheck) <> UCase(strMd5FGDServer) Then
                                boRowChangeUpdate = True
                            ElseIf UCase(strMd5FGD) <> UCase(strMd5FGDCheck) Then
                                boRowChangeUpdate = True
                            End If
                        Else
                            If UCase(strMd5FGD) <> UCase(strMd5FGDServer) Then
                                boRowChangeUpdate = True
                            End If
                        End If

                    Else

                        ' All other columns follow the same null normalisation and comparison
                        ' rules as in the other tables.
                        If column.DataType.ToString = "System.Boolean" Then
                            If IsDBNull(row(column.ColumnName)) Then
                                row.BeginEdit()
                                row(column.ColumnName) = False
                                row.EndEdit()
                            End If
                            If IsDBNull(rowServer(column.ColumnName)) Then
                                rowServer.BeginEdit()
                                rowServer(column.ColumnName) = False
                                rowServer.EndEdit()
                            End If
                        End If
                        If column.DataType.ToString = "System.String" Then
                            If IsDBNull(row(column.ColumnName)) Then
                                row.BeginEdit()
                                row(column.ColumnName) = ""
                                row.EndEdit()
                            End If
                            If IsDBNull(rowServer(column.ColumnName)) Then
                                rowServer.BeginEdit()
                                rowServer(column.ColumnName) = ""
                                rowServer.EndEdit()
                            End If
                        End If

                        If Not (IsDBNull(row(column.ColumnName)) And IsDBNull(rowServer(column.ColumnName))) Then

                            If IsDBNull(rowServer(column.ColumnName)) Then
                                If Not IsDBNull(row(column.ColumnName)) Then
                                    If column.DataType.ToString = "System.Boolean" Then
                                        If row(column.ColumnName) = True Then
                                            boRowChangeUpdate = True
                                        End If
                                    End If
                                End If
                            Else

                                ' Future server dates are skipped here as in the other tables.
                                If column.DataType.ToString = "System.DateTime" Then
                                    If Not rowServer(column.ColumnName) > datNow Then
                                        If Not IsDBNull(row(column.ColumnName)) Then
                                            If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                                boRowChangeUpdate = True
                                            End If
                                        Else
                                            boRowChangeUpdate = True
                                        End If
                                    End If
                                Else


                                    If Not IsDBNull(row(column.ColumnName)) Then
                                        If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                            boRowChangeUpdate = True
                                        End If
                                    Else
                                        boRowChangeUpdate = True
                                    End If
                                End If
                            End If

                        End If

                    End If
                Next

                ' Unlike the other tables, upDownload starts at False. Only a hash mismatch or a
                ' change in one of the listed content columns raises it.
                If boRowChangeUpdate = True Then
                    row.BeginEdit()

                    row("upDownload") = False

                    For Each column In dsServer.Tables("staArtikel").Columns
                        If column.ColumnName = "md5FGD" Then
                            ' Uses the same choice of client hash as the detection above:
                            ' md5FGDCheck when bolMakeMD5Lokal is set, otherwise md5FGD. If a row
                            ' was marked only because md5FGD and md5FGDCheck differ on the client,
                            ' this test does not request a download.
                            If bolMakeMD5Lokal Then
                                If UCase(row("md5FGDCheck")) <> UCase(rowServer("md5FGD")) Then
                                    row("upDownload") = True
                                End If
                            Else
                                If UCase(row("md5FGD")) <> UCase(rowServer("md5FGD")) Then
                                    row("upDownload") = True
                                End If
                            End If
                            ' The client md5FGD always takes the upper-cased server hash, whether
                            ' or not it differed.
                            row("md5FGD") = UCase(rowServer("md5FGD"))

                        Else
                            ' A date with a null or future server value leaves the client date
                            ' untouched and raises nothing.
                            If column.DataType.ToString = "System.DateTime" Then
                                If Not IsDBNull(rowServer(column.ColumnName)) Then

                                    If Not rowServer(column.ColumnName) > datNow Then
                                        ' boRowChangeUpdate is reused here as a flag for each
                                        ' column. The row is already committed to the update, so
                                        ' resetting it does not undo the upAenderung set after
                                        ' this loop.
                                        boRowChangeUpdate = False
                                        If Not (IsDBNull(row(column.ColumnName)) And IsDBNull(rowServer(column.ColumnName))) Then

                                            If IsDBNull(rowServer(column.ColumnName)) Then
                                                If Not IsDBNull(row(column.ColumnName)) Then
                                                    If column.DataType.ToString = "System.Boolean" Then
                                                        If row(column.ColumnName) = True Then
                                                            boRowChangeUpdate = True
                                                        End If
                                                    End If
                                                End If
                                            Else

                                                If Not IsDBNull(row(column.ColumnName)) Then
                                                    If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                                        boRowChangeUpdate = True
                                                    End If
                                                Else
                                                    boRowChangeUpdate = True
                                                End If
                                            End If

                                        End If

                                        ' Only the listed column names raise upDownload; a changed
                                        ' value in any other column is copied without requesting a
                                        ' download. Example: server Aenderungsdatum 09:00, client
                                        ' 08:00, datNow 10:00 sets upDownload True.
                                        If boRowChangeUpdate = True Then
                                            Select Case column.ColumnName
                                                Case "Erstelldatum"
                                                    row("upDownload") = True
                                                Case "Ausgabedatum"
                                                    row("upDownload") = True
                                                Case "Aenderungsdatum"
                                                    row("upDownload") = True
                                                Case "ArtikelLink"
                                                    row("upDownload") = True
                                                Case "ArtikelDatei"
                                                    row("upDownload") = True
                                                Case "ArtikelExt"
                                                    row("upDownload") = True
                                            End Select
                                        End If

                                        ' Copied only after the comparison, so the check still
                                        ' sees the old client value.
                                        row(column.ColumnName) = rowServer(column.ColumnName)
                                    End If
                                End If
                            Else
                                ' Columns that are neither md5FGD nor a date get the same
                                ' per-column comparison, then the server value is copied
                                ' unconditionally, null included.
                                boRowChangeUpdate = False

                                If Not (IsDBNull(row(column.ColumnName)) And IsDBNull(rowServer(column.ColumnName))) Then

                                    If IsDBNull(rowServer(column.ColumnName)) Then
                                        If Not IsDBNull(row(column.ColumnName)) Then
                                            If column.DataType.ToString = "System.Boolean" Then
                                                If row(column.ColumnName) = True Then
                                                    boRowChangeUpdate = True
                                                End If
                                            End If
                                        End If
                                    Else

                                        If Not IsDBNull(row(column.ColumnName)) Then
                                            If row(column.ColumnName) <> rowServer(column.ColumnName) Then
                                                boRowChangeUpdate = True
                                            End If
                                        Else
                                            boRowChangeUpdate = True
                                        End If
                                    End If

                                End If

                                ' Same list of names as in the date branch. A differing column not
                                ' in the list is still copied but does not request a download.
                                If boRowChangeUpdate = True Then
                                    Select Case column.ColumnName
                                        Case "Erstelldatum"
                                            row("upDownload") = True
                                        Case "Ausgabedatum"
                                            row("upDownload") = True
                                        Case "Aenderungsdatum"
                                            row("upDownload") = True
                                        Case "ArtikelLink"
                                            row("upDownload") = True
                                        Case "ArtikelDatei"
                                            row("upDownload") = True
                                        Case "ArtikelExt"
                                            row("upDownload") = True
                                    End Select
                                End If

                                row(column.ColumnName) = rowServer(column.ColumnName)
                            End If
                        End If

                    Next

                    ' upDelete stays null, and upDownload was already decided above.
                    row("upAenderung") = True
                    row("upNeu") = False
                    row.EndEdit()
                    boResult = True
                End If

            Else
                ' A new article always requests a download, whatever its hash.
                row = dsClient.Tables("staArtikel").NewRow()
                row.BeginEdit()
                For Each column In dsServer.Tables("staArtikel").Columns

                    row(column.ColumnName) = rowServer(column.ColumnName)

                Next
                row("upAenderung") = True
                row("upNeu") = True
                row("upDownload") = True
                row.EndEdit()
                dsClient.Tables("staArtikel").Rows.Add(row)
                boResult = True
            End If
        Next

        For Each rowClient As DataRow In dsClient.Tables("staArtikel").Rows

            ' Deletion pass keyed on IDArtikel.
            foundRows = dsServer.Tables("staArtikel").Select("IDArtikel = '" & rowClient("IDArtikel") & "'")

            If foundRows.GetLength(0) = 0 Then
                rowClient.BeginEdit()
                rowClient("upAenderung") = True
                rowClient("upDelete") = True
                rowClient.EndEdit()
                boResult = True
            End If
        Next

        ' Commits this table's changes.
        dsClient.Tables("staArtikel").AcceptChanges()

#End Region


        ' Final commit over the whole dataset, including any tables not compared here.
        dsClient.AcceptChanges()

        ' True if any of the four tables gained, changed or lost a row.
        Return boResult

    End Function

    ''' <summary>
    ''' Copies every client row flagged upAenderung = True from the four tables into the matching
    ''' emptied tables of dsClientUp. Values are copied by column name, so dsClientUp needs the same
    ''' columns; it has them because it was made with dsClient.Copy.
    ''' </summary>
    Private Function MakeNeu(ByRef dsClient As DataSet, ByRef dsClientUp As DataSet) As Boolean

        Dim boResult As Boolean
        Dim column As DataColumn
        Dim row As DataRow
        Dim rowUp As DataRow
        Dim i As Short
        ' Only indices 1 to 4 are filled and read. Their order fixes the order in which the tables
        ' are processed.
        Dim arrTables(5) As String
        Dim foundRows() As DataRow

        arrTables(1) = "staAppLizenzenArtikel"
        arrTables(2) = "staArtikel"
        arrTables(3) = "staLizenzenNews"
        arrTables(4) = "vgArtikelLink"

        For i = 1 To 4

            ' Rows whose upAenderung is null do not match this filter, so untouched rows are left
            ' out.
            foundRows = dsClient.Tables(arrTables(i)).Select("upAenderung = True")

            For rowCount As Int32 = 0 To foundRows.Length - 1
                row = foundRows(rowCount)

                ' The row is created from the target table so it belongs to dsClientUp's schema; a
                ' row from dsClient cannot be added to another table directly.
                rowUp = dsClientUp.Tables(arrTables(i)).NewRow()
                rowUp.BeginEdit()
                For Each column In dsClient.Tables(arrTables(i)).Columns
                    rowUp(column.ColumnName) = row(column.ColumnName)
                    ' Null Booleans become False in the copy. A deleted row thus shows upNeu and
                    ' upDownload as False, and an inserted or updated row shows upDelete as False.
                    ' The client rows themselves keep their nulls.
                    If column.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(rowUp(column.ColumnName)) Then
                            rowUp(column.ColumnName) = False
                        End If
                    End If
                Next
                rowUp.EndEdit()
                dsClientUp.Tables(arrTables(i)).Rows.Add(rowUp)
            Next
            ' Commits the added rows, so dsClientUp reaches the caller with every delta row in the
            ' unchanged row state.
            dsClientUp.Tables(arrTables(i)).AcceptChanges()

        Next

        dsClientUp.AcceptChanges()

        Return boResult

    End Function

End Module

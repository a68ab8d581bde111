' Builds the upload set for a client/server comparison. Client data is loaded into a fresh
' DataSet, and four Boolean flag columns are added to each of nine tables. MakeVergleich then
' compares that set with the server DataSet table by table. If nothing changed, the process stops
' with "NO". Otherwise the flagged client set is copied for its schema, the copy is emptied, and
' MakeNeu refills it with only the rows whose upAenderung flag is True. The flag columns link the
' steps: the comparison helpers receive dsClient after the columns exist, and MakeNeu reads them
' afterwards.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Module modUpdateAbgleich
    ''' <summary>
    ''' Hier findet der komplette Abgleich zwischen Client Daten und Serve Daten statt
    ''' </summary>
    ''' <param name="dsClientUp">DataSet vom Client die aktualisiert werden sollen. Datenstruktur vom Server ohne Daten, da Edit vorhandnen ist</param>
    Public Function MakeServerClientAbgleich(ByRef dsClientUp As DataSet, ByRef dsServer As DataSet, ByVal strIDProduktgruppe As String, ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date) As String
        ' Created anew on each call and filled by GetUpdateClientDaten. All nine tables named
        ' below must exist in it under these exact names, because the Tables indexer returns
        ' Nothing for an unknown name and the following Columns call then throws.
        Dim dsClient As New DataSet
        Dim bolChanges As Boolean

        ' A call that completes replaces this empty default with "NO" or "YES"; exceptions from
        ' the steps below are not caught here and reach the caller.
        MakeServerClientAbgleich = ""

        GetUpdateClientDaten(dsClient)

        ' Added columns have no default value, so every existing row holds DBNull in them until
        ' something assigns a value. MakeNeu's Select on upAenderung = True therefore never picks
        ' up a row that was not flagged.
        dsClient.Tables("vgProduktgruppe").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staCDProduktion").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upAenderung", Type.GetType("System.Boolean"))

        dsClient.Tables("vgProduktgruppe").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staCDProduktion").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upNeu", Type.GetType("System.Boolean"))

        dsClient.Tables("vgProduktgruppe").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staCDProduktion").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upDownload", Type.GetType("System.Boolean"))

        ' Each of the four flag groups covers the same nine tables. A table left out of the
        ' upAenderung group would reach MakeNeu without that column, and its Select filter would
        ' then fail.
        dsClient.Tables("vgProduktgruppe").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("staCDProduktion").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("staLizenzenNews").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelLink").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelGruppe").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("vgArtikelSuchbegriff").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelgruppen").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upDelete", Type.GetType("System.Boolean"))
        dsClient.Tables("staArtikel").Columns.Add("upDelete", Type.GetType("System.Boolean"))

        ' Only datStichdatum is passed on. The result is True when any of the table helpers
        ' reported a change.
        bolChanges = MakeVergleich(dsServer, dsClient, datStichdatum)

        ' The early exit leaves dsClientUp exactly as the caller passed it, because the assignment
        ' below is never reached.
        If Not bolChanges Then
            MakeServerClientAbgleich = "NO"
            Exit Function
        End If

        ' Copy takes schema and rows, including the four flag columns, so dsClientUp gets the same
        ' column layout that MakeNeu copies by name. The caller's DataSet is replaced here rather
        ' than filled.
        dsClientUp = dsClient.Copy

        With dsClientUp
            ' Clear drops the copied rows but keeps the columns, leaving empty tables for MakeNeu
            ' to refill with changed rows only.
            .Tables("vgProduktgruppe").Clear()
            .Tables("staCDProduktion").Clear()
            .Tables("staLizenzenNews").Clear()
            .Tables("vgArtikelLink").Clear()
            .Tables("vgArtikelGruppe").Clear()
            .Tables("vgArtikelSuchbegriff").Clear()
            .Tables("staArtikelArtikelgruppen").Clear()
            .Tables("staArtikelArtikelSuchbegriff").Clear()
            .Tables("staArtikel").Clear()
        End With

        bolChanges = MakeNeu(dsClient, dsClientUp)

        ' "YES" is returned whenever the comparison found changes, regardless of how many rows
        ' MakeNeu copied.
        MakeServerClientAbgleich = "YES"
    End Function
    ''' <summary>
    ''' Es wird der Vergleich zwischen Server und Client Daten gemacht
    ''' </summary>
    ''' <param name="dsServer">Server Daten</param>
    ''' <param name="dsClient">Client Daten</param>
    ''' <returns>True == Änderungen festgestellt</returns>
    Private Function MakeVergleich(ByRef dsServer As DataSet, ByRef dsClient As DataSet, ByVal datStichdatum As Date) As Boolean
        ' Starts False and is handed to every helper call below. Whatever it holds after the last
        ' call is the return value, so a change found in any single table makes the whole
        ' comparison True.
        Dim bolChanges As Boolean = False
        ' vgProduktgruppe is compared but, unlike the other eight tables, gets no
        ' MakeDetailVergleichDelete pass.
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "vgProduktgruppe", "IDProduktgruppe", datStichdatum)
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "staCDProduktion", "IDCDProduktion", datStichdatum)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "staCDProduktion", "IDCDProduktion")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "staLizenzenNews", "IDLizenzenNews", datStichdatum)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "staLizenzenNews", "IDLizenzenNews")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "vgArtikelLink", "IDLink", datStichdatum)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "vgArtikelLink", "IDLink")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "vgArtikelGruppe", "IDArtikelgruppe", datStichdatum)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "vgArtikelGruppe", "IDArtikelgruppe")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "staArtikelArtikelgruppen", "IDArtikelArtikelgruppen", datStichdatum)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "staArtikelArtikelgruppen", "IDArtikelArtikelgruppen")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "vgArtikelSuchbegriff", "IDArtikelSuchbegriff", datStichdatum)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "vgArtikelSuchbegriff", "IDArtikelSuchbegriff")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, bolChanges, "staArtikelArtikelSuchbegriff", "IDArtikelArtikelSuchbegriff", datStichdatum)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "staArtikelArtikelSuchbegriff", "IDArtikelArtikelSuchbegriff")


        ' staArtikel alone goes through MakeDetailVergleichMitDatei, with the extra Boolean
        ' argument set to False, followed by its Delete pass.
        MakeDetailVergleichMitDatei(dsServer, dsClient, bolChanges, "staArtikel", "IDArtikel", datStichdatum, False)
        MakeDetailVergleichDelete(dsServer, dsClient, bolChanges, "staArtikel", "IDArtikel")

        ' Commits every pending edit the helpers made to dsClient. Flag values thus become the
        ' rows' current and original values, and row states are Unchanged before
        ' MakeServerClientAbgleich copies the set.
        dsClient.AcceptChanges()
        Return bolChanges
    End Function
    ''' <summary>
    ''' Copies each row flagged upAenderung = True from the nine client tables into the matching
    ''' empty table of dsClientUp. Values are copied column by column, by name; both sets share one
    ''' schema because dsClientUp is a copy of dsClient.
    ''' </summary>
    Private Function MakeNeu(ByRef dsClient As DataSet, ByRef dsClientUp As DataSet) As Boolean
        Dim dc As DataColumn
        Dim row As DataRow
        Dim rowNew As DataRow
        ' Declared with upper bound 10, so it has eleven slots. The loop uses only indices 1
        ' through 9, leaving 0 and 10 as Nothing.
        Dim strTables(10) As String
        ' j is Integer, so it can count every matching row of a table.
        Dim i, j As Integer
        Dim drTemp() As DataRow

        strTables(1) = "vgProduktgruppe"
        strTables(2) = "staCDProduktion"
        strTables(3) = "vgArtikelGruppe"
        strTables(4) = "staArtikelArtikelgruppen"
        strTables(5) = "vgArtikelSuchbegriff"
        strTables(6) = "staArtikelArtikelSuchbegriff"
        strTables(7) = "staArtikel"
        strTables(8) = "staLizenzenNews"
        strTables(9) = "vgArtikelLink"

        ' These are the same nine tables flagged in MakeServerClientAbgleich, in a different
        ' order. The order here only decides the sequence in which tables are filled.
        For i = 1 To 9

            ' Rows whose upAenderung is DBNull or False are not returned. Example: a table of 5
            ' rows with 2 flagged gives drTemp.Length = 2, so j runs 0 to 1; with none flagged, j
            ' runs 0 to -1 and the inner loop is skipped.
            drTemp = dsClient.Tables(strTables(i)).Select("upAenderung = True")

            For j = 0 To drTemp.Length - 1
                row = drTemp(j)
                rowNew = dsClientUp.Tables(strTables(i)).NewRow
                rowNew.BeginEdit()
                ' The columns come from the source table, and rowNew takes them by name. This
                ' works because dsClientUp's tables were copied from dsClient with identical
                ' columns.
                For Each dc In dsClient.Tables(strTables(i)).Columns
                    rowNew.Item(dc.ColumnName) = row.Item(dc.ColumnName)
                    ' Applies to every Boolean column, not only the four flags: any DBNull Boolean
                    ' arrives in dsClientUp as False. For example, a changed row whose upNeu was
                    ' never set is uploaded with upNeu = False.
                    If dc.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(rowNew.Item(dc.ColumnName)) Then
                            rowNew.Item(dc.ColumnName) = False
                        End If
                    End If
                Next
                rowNew.EndEdit()
                dsClientUp.Tables(strTables(i)).Rows.Add(rowNew)
            Next

            ' Marks the added rows Unchanged instead of Added. The dataset-wide AcceptChanges
            ' after the loop repeats this for all tables.
            dsClientUp.Tables(strTables(i)).AcceptChanges()
        Next i

        dsClientUp.AcceptChanges()
    End Function
End Module

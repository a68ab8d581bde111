''' <summary>
''' Builds the set of client rows to update by comparing locally loaded client data with a server
''' DataSet. MakeCDClientAbgleich loads the client tables through GetUpdateClientDaten and adds four
''' Boolean flag columns to nine tables. It then hands the result to MakeVergleich, which runs one
''' comparison routine per table against the server data and returns a Boolean that decides whether
''' a result is built. Only when that Boolean is True is the client DataSet copied into dsClientUp,
''' emptied, and refilled by MakeNeu with the rows whose upAenderung flag is True. The outcome is
''' reported as the string YES or NO, and the rows themselves are passed back through the ByRef
''' parameter.
''' </summary>
Module modUpdateCDClientAbgleich
    Public Function MakeCDClientAbgleich(ByRef dsClientUp As DataSet, ByRef dsServer As DataSet) As String

        ' Working DataSet that holds the client data and, after the comparison, the per-row flags;
        ' it is never returned directly, only copied.
        Dim dsAbgleich As New DataSet
        Dim strLastSync As String = ""
        GetUpdateClientDaten(dsAbgleich)
        ' The flag columns upAenderung, upNeu, upDownload and upDelete are added to each of the
        ' nine compared tables before the comparison runs. MakeNeu later filters on upAenderung,
        ' and DataTable.Select throws if a filter names a missing column. Existing rows hold
        ' DBNull in these new columns until something sets them.
        dsAbgleich.Tables("vgProduktgruppe").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staCDProduktion").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staLizenzenNews").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))

        dsAbgleich.Tables("vgArtikelLink").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelGruppe").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelSuchbegriff").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelgruppen").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikel").Columns.Add("upAenderung", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgProduktgruppe").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staCDProduktion").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staLizenzenNews").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))

        dsAbgleich.Tables("vgArtikelLink").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelGruppe").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelSuchbegriff").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelgruppen").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikel").Columns.Add("upNeu", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgProduktgruppe").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staCDProduktion").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staLizenzenNews").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))

        dsAbgleich.Tables("vgArtikelLink").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelGruppe").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelSuchbegriff").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelgruppen").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikel").Columns.Add("upDownload", System.Type.GetType("System.Boolean"))

        dsAbgleich.Tables("vgProduktgruppe").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staCDProduktion").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staLizenzenNews").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))

        dsAbgleich.Tables("vgArtikelLink").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelGruppe").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("vgArtikelSuchbegriff").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelgruppen").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikelArtikelSuchbegriff").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        dsAbgleich.Tables("staArtikel").Columns.Add("upDelete", System.Type.GetType("System.Boolean"))
        ' When the comparison returns False, the function answers NO and leaves dsClientUp as the
        ' caller passed it.
        If MakeVergleich(dsServer, dsAbgleich) = False Then
            MakeCDClientAbgleich = "NO"
            Exit Function
        End If
        ' Copy duplicates schema and rows, so dsClientUp gets the same tables and flag columns as
        ' dsAbgleich. The nine tables are then emptied so that only the rows MakeNeu adds remain
        ' in them.
        dsClientUp = dsAbgleich.Copy
        dsClientUp.Tables("vgProduktgruppe").Clear()
        dsClientUp.Tables("staCDProduktion").Clear()
        dsClientUp.Tables("staLizenzenNews").Clear()
        dsClientUp.Tables("vgArtikelLink").Clear()
        dsClientUp.Tables("vgArtikelGruppe").Clear()
        dsClientUp.Tables("vgArtikelSuchbegriff").Clear()
        dsClientUp.Tables("staArtikelArtikelgruppen").Clear()
        dsClientUp.Tables("staArtikelArtikelSuchbegriff").Clear()
        dsClientUp.Tables("staArtikel").Clear()

        MakeNeu(dsAbgleich, dsClientUp)

        ' YES is returned even when no row carries upAenderung = True; in that case the nine
        ' tables in dsClientUp stay empty.
        MakeCDClientAbgleich = "YES"

    End Function

    ''' <summary>
    ''' Runs one comparison per table against the server data, passing each table name with its key
    ''' column, and returns the Boolean strCheck after all calls. It starts False, so False comes
    ''' back unless a comparison routine changes it through that argument.
    ''' </summary>
    Private Function MakeVergleich(ByRef dsServer As DataSet, ByRef dsClient As DataSet) As Boolean

        Dim strCheck As Boolean = False

        ' Now is evaluated separately for each call, so the timestamps handed to the routines can
        ' differ slightly. vgProduktgruppe and staCDProduktion get no Delete pass; every other
        ' table is followed by one.
        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "vgProduktgruppe", "IDProduktgruppe", Now)
        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "staCDProduktion", "IDCDProduktion", Now)
        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "staLizenzenNews", "IDLizenzenNews", Now)
        MakeDetailVergleichDelete(dsServer, dsClient, strCheck, "staLizenzenNews", "IDLizenzenNews")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "vgArtikelLink", "IDLink", Now)
        MakeDetailVergleichDelete(dsServer, dsClient, strCheck, "vgArtikelLink", "IDLink")

        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "vgArtikelGruppe", "IDArtikelgruppe", Now)
        MakeDetailVergleichDelete(dsServer, dsClient, strCheck, "vgArtikelGruppe", "IDArtikelgruppe")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "staArtikelArtikelgruppen", "IDArtikelArtikelgruppen", Now)
        MakeDetailVergleichDelete(dsServer, dsClient, strCheck, "staArtikelArtikelgruppen", "IDArtikelArtikelgruppen")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "vgArtikelSuchbegriff", "IDArtikelSuchbegriff", Now)
        MakeDetailVergleichDelete(dsServer, dsClient, strCheck, "vgArtikelSuchbegriff", "IDArtikelSuchbegriff")
        MakeDetailVergleichOhneDatei(dsServer, dsClient, strCheck, "staArtikelArtikelSuchbegriff", "IDArtikelArtikelSuchbegriff", Now)
        MakeDetailVergleichDelete(dsServer, dsClient, strCheck, "staArtikelArtikelSuchbegriff", "IDArtikelArtikelSuchbegriff")

        ' staArtikel alone goes through the MitDatei variant, with an extra False argument.
        MakeDetailVergleichMitDatei(dsServer, dsClient, strCheck, "staArtikel", "IDArtikel", Now, False)
        MakeDetailVergleichDelete(dsServer, dsClient, strCheck, "staArtikel", "IDArtikel")

        ' AcceptChanges commits all edits made during the comparison: modified and added rows
        ' become Unchanged, and rows marked Deleted are removed before the copy in
        ' MakeCDClientAbgleich.
        dsClient.AcceptChanges()

        MakeVergleich = strCheck

    End Function

    ''' <summary>
    ''' Copies every row flagged upAenderung = True from each of the nine tables of dsClient into
    ''' the same-named, already emptied table of dsClientUp.
    ''' </summary>
    Private Function MakeNeu(ByRef dsClient As DataSet, ByRef dsClientUp As DataSet) As Boolean

        Dim btfield As DataColumn
        Dim strDetail() As String = New String(10) {}
        Dim btRowUnten As DataRow
        Dim btRowOben As DataRow
        Dim intCount As Short
        Dim rowArray() As DataRow

        ' The table names occupy indices 1 to 9 to match the loop bounds; indices 0 and 10 stay
        ' empty.
        strDetail(1) = "vgProduktgruppe"
        strDetail(2) = "staCDProduktion"
        strDetail(3) = "vgArtikelGruppe"
        strDetail(4) = "staArtikelArtikelgruppen"
        strDetail(5) = "vgArtikelSuchbegriff"
        strDetail(6) = "staArtikelArtikelSuchbegriff"
        strDetail(7) = "staArtikel"
        strDetail(8) = "staLizenzenNews"
        strDetail(9) = "vgArtikelLink"


        For intCount = 1 To 9

            ' Select returns only rows whose upAenderung is True; rows where it is False or DBNull
            ' are skipped.
            rowArray = dsClient.Tables(strDetail(intCount)).Select("upAenderung = True")
            For i As Integer = 0 To rowArray.Length - 1
                btRowOben = rowArray(i)
                btRowUnten = dsClientUp.Tables(strDetail(intCount)).NewRow
                btRowUnten.BeginEdit()
                ' Values are copied column by column by name, which relies on dsClientUp having
                ' the same schema as dsClient, as produced by Copy.
                For Each btfield In dsClient.Tables(strDetail(intCount)).Columns
                    btRowUnten.Item(btfield.ColumnName) = btRowOben.Item(btfield.ColumnName)
                    ' Boolean columns left DBNull are written as False. For example, a row with
                    ' upAenderung True and upNeu never set arrives with upNeu = False. Nulls in
                    ' non-Boolean columns are copied unchanged.
                    If btfield.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(btRowUnten.Item(btfield.ColumnName)) Then
                            btRowUnten.Item(btfield.ColumnName) = False
                        End If
                    End If
                Next

                btRowUnten.EndEdit()
                dsClientUp.Tables(strDetail(intCount)).Rows.Add(btRowUnten)

            Next i
            ' Committing per table marks the added rows Unchanged, so dsClientUp carries them as
            ' plain data rather than as pending inserts.
            dsClientUp.Tables(strDetail(intCount)).AcceptChanges()
        Next intCount

        ' A final AcceptChanges covers every table in the DataSet, including any outside the nine
        ' handled above.
        dsClientUp.AcceptChanges()

    End Function

End Module

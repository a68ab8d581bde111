''' <summary>
''' Finds the article next to or before the given one within the same article group and offers to
''' open it. The articles are ordered by Artikelnr, Abkuerzung and Bezeichnung. GetNextIDArtikel
''' copies the group's articles that are still in force into an empty clone of dtArtikelListe, then
''' walks that clone in sorted order. It keeps the last row seen before the current article, or with
''' bolNaechster takes the row after it. It returns the neighbour's ID whether or not the user
''' chooses to open it, and an empty string when there is no neighbour.
''' </summary>
Module modDatenFindNextDocument
    Public Function GetNextIDArtikel(ByVal strIDArtikel As String, ByVal bolNaechster As Boolean) As String
        Dim dtmpArtikeListeNext As Data.DataTable
        Dim drArtikelListeNext As Data.DataRow
        Dim dtColumn As Data.DataColumn
        Dim drSourceArtikelgruppen As Data.DataRow
        Dim drRowInhalte() As Data.DataRow
        Dim drRowInhalt As Data.DataRow
        Dim dtSourceArtikelgruppen() As Data.DataRow
        Dim drVerweis As Data.DataRow

        Dim strArtNexttId As String
        Dim strArtNextTitle As String
        Dim strArtNextSearch As String
        Dim bolPrevFound As Boolean

        GetNextIDArtikel = ""

        Dim lizPDFDatenNext As LizenzPDFDaten = GetArtikelLizenzPDFDaten(strIDArtikel)

        If lizPDFDatenNext.strIDArtikelgruppe = "" Then
            Exit Function
        End If

        ' Copy followed by Clear gives an empty table with the list's schema, so rows can be
        ' filled below by column name.
        dtmpArtikeListeNext = dsArtikelListe.Tables("dtArtikelListe").Copy
        dtmpArtikeListeNext.Clear()

        dtSourceArtikelgruppen = dtArtikelArtikelgruppen.Select("IDArtikelgruppe = '" & lizPDFDatenNext.strIDArtikelgruppe & "'")
        For Each drSourceArtikelgruppen In dtSourceArtikelgruppen
            ' Keeps only articles with no Ausserkraftdatum or one later than today. An article
            ' that is itself out of force is missing from the list, so the walk never finds it and
            ' the result stays empty.
            drRowInhalte = dtArtikel.Select("IDArtikel='" & drSourceArtikelgruppen("IDArtikel") & "' AND (Ausserkraftdatum IS NULL OR Ausserkraftdatum > '" & Now.ToShortDateString & "')")
            For Each drRowInhalt In drRowInhalte
                drArtikelListeNext = dtmpArtikeListeNext.NewRow
                drArtikelListeNext.BeginEdit()
                For Each dtColumn In dtmpArtikeListeNext.Columns
                    Select Case dtColumn.ColumnName
                        ' Suchtext is left unset in the copied rows.
                        Case "Suchtext"
                        Case Else
                            drArtikelListeNext(dtColumn.ColumnName) = drRowInhalt(dtColumn.ColumnName)
                    End Select
                Next
                drArtikelListeNext.EndEdit()
                dtmpArtikeListeNext.Rows.Add(drArtikelListeNext)
            Next
        Next
        strArtNextSearch = ""
        strArtNextTitle = ""
        strArtNexttId = ""

        bolPrevFound = False
        ' Example with sorted IDs A, B, C and current B: for next, A is remembered, B sets
        ' bolPrevFound and is skipped, and C is returned once its title is built. For previous,
        ' reaching B returns A, whose title is still held from the pass before. If B is first
        ' (previous) or last (next), the result is empty.
        For Each drVerweis In dtmpArtikeListeNext.Select("", "Artikelnr, Abkuerzung, Bezeichnung")
            If drVerweis("IDArtikel") <> strIDArtikel Then
                ' Each other row overwrites the candidate, so when the current row is reached the
                ' candidate is the row just before it.
                strArtNexttId = CType(drVerweis("IDArtikel"), String)
            Else
                If bolNaechster Then
                    bolPrevFound = True
                    Continue For
                End If
                ' No row precedes the current one, so there is no previous document.
                If strArtNexttId = "" Then
                    Exit For
                End If
                GetNextIDArtikel = strArtNexttId

                ' The search string and title still describe the preceding row, because the
                ' current row leaves the loop before they are rebuilt.
                If MessageBox.Show("Sie sind am Anfang des Dokumentes angelangt." & vbCrLf & vbCrLf & _
                                   "Wollen Sie das vorhergehende Dokument:" & vbCrLf & vbCrLf & _
                                   strArtNextTitle & vbCrLf & vbCrLf & _
                                   "öffnen?", "Dokument Ende", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    OpenPDF(strArtNextSearch, strArtNextTitle, aktfrmHaupt, False)
                End If
                Exit For
            End If
            ' The search string has the form IDArtikel|ArtikelDatei, with either part empty when
            ' its column is null.
            strArtNextSearch = ""
            strArtNextTitle = ""
            If Not IsDBNull(drVerweis("IDArtikel")) Then
                strArtNextSearch = drVerweis("IDArtikel")
            End If
            strArtNextSearch &= "|"

            If Not IsDBNull(drVerweis("ArtikelDatei")) Then
                strArtNextSearch &= drVerweis("ArtikelDatei")
            End If

            If Not IsDBNull(drVerweis("Artikelnr")) Then
                strArtNextTitle = drVerweis("Artikelnr")
            End If
            If Not IsDBNull(drVerweis("Abkuerzung")) Then
                strArtNextTitle &= " " & drVerweis("Abkuerzung")
            End If
            If Not IsDBNull(drVerweis("Bezeichnung")) Then
                strArtNextTitle &= " " & drVerweis("Bezeichnung")
            End If
            If Not IsDBNull(drVerweis("Ausgabedatum")) Then
                ' Builds a title like "Artikelnr Abkuerzung Bezeichnung (month year - month
                ' year)". Trim removes the leading space left when Artikelnr is null.
                strArtNextTitle &= " (" & Format(drVerweis("Ausgabedatum"), "MMMM yyyy")
                If Not IsDBNull(drVerweis("Ausserkraftdatum")) Then
                    strArtNextTitle &= " - " & Format(drVerweis("Ausserkraftdatum"), "MMMM yyyy")
                End If
                strArtNextTitle &= ")"
            End If
            strArtNextTitle = Trim(strArtNextTitle)
            ' Only true on the row after the current one, once that row's title is complete.
            If bolPrevFound Then
                GetNextIDArtikel = strArtNexttId

                If MessageBox.Show("Sie sind am Ende des Dokumentes angelangt." & vbCrLf & vbCrLf & _
                                  "Wollen Sie das nachfolgende Dokument:" & vbCrLf & vbCrLf & _
                                  strArtNextTitle & vbCrLf & vbCrLf & _
                                  "öffnen?", "Dokument Ende", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    OpenPDF(strArtNextSearch, strArtNextTitle, aktfrmHaupt, False)
                End If

                Exit For
            End If

        Next

    End Function

End Module

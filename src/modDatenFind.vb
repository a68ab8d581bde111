' Builds license and document descriptions for one article ID by querying shared in-memory
' DataTables with DataTable.Select filters. GetArtikelLizenzPDFDaten collects the article's groups
' from dtArtikelArtikelgruppen and maps each group to its topmost ancestor through
' GetLastIDArtikelgruppeParent and the recursive FindLastIDArtikelgruppeParent. It then reads
' license fields from the matching dtProduktgruppen rows. If no customer name turns up and the
' article is listed in dtAppArtikel, it falls back to the first dtAppLizenzen row.
' GetArtikelDokumentPDFDaten reads display data from dtArtikel and then lets dtAppArtikel rows
' overwrite it; both lookups start from explicit defaults, so unmatched fields come back empty
' rather than unset.
Option Explicit On
Imports System.Data.OleDb

Module modDatenFind
    ''' <summary>
    ''' Result of the license lookup. GetArtikelLizenzPDFDaten gives every member a default before
    ''' searching: bolSchulversion starts True, and every other flag starts False.
    ''' </summary>
    Public Structure LizenzPDFDaten
        Public strKunde As String
        Public strOrt As String
        Public Lizenzkey As String
        Public Registrierkey As String
        Public Freischaltkey As String
        Public LizenzkeyZusatz As String
        Public strIDArtikelgruppe As String
        Public strIDINTProduktgruppe As String
        Public bolPDFDrucken As Boolean
        Public bolPDFSpeichern As Boolean
        Public bolPDFSeitenSpeichern As Boolean
        Public bolPDFTextKopieren As Boolean
        Public bolDrucken As Boolean
        ''' <summary>
        ''' Starts True and stays True only if every license row consulted has a non-null
        ''' Schulversion that is True.
        ''' </summary>
        Public bolSchulversion As Boolean
        ''' <summary>
        ''' Taken from the last consulted dtProduktgruppen row with a non-null GueltigAb. The
        ''' dtAppLizenzen fallback never sets it, so it can remain Nothing.
        ''' </summary>
        Public datGueltigAb As Date
        ''' <summary>
        ''' Becomes True once any consulted product-group row has Gueltig True, and is always True
        ''' when the dtAppLizenzen fallback runs.
        ''' </summary>
        Public bolGueltig As Boolean
        Public strIDWoerterbuchProduktion As String
    End Structure

    ''' <summary>
    ''' Finds the license data for strIDArtikel. Any field that no source row supplies keeps the
    ''' default set below.
    ''' </summary>
    Public Function GetArtikelLizenzPDFDaten(strIDArtikel As String) As LizenzPDFDaten
        Dim dr As DataRow
        Dim drAppLizenzen As DataRow
        Dim LizenzPDF As LizenzPDFDaten
        Dim rows() As DataRow
        Dim artikelrows() As DataRow
        Dim bolAppLizenzGefunden As Boolean
        ' Scratch table pairing each of the article's group IDs with the product group found for
        ' it.
        Dim dtArtikelIDProdukte As New System.Data.DataTable

        LizenzPDF.bolGueltig = False

        LizenzPDF.strKunde = ""
        LizenzPDF.strOrt = ""
        LizenzPDF.Lizenzkey = ""
        LizenzPDF.Registrierkey = ""
        LizenzPDF.Freischaltkey = ""
        LizenzPDF.LizenzkeyZusatz = ""
        LizenzPDF.strIDArtikelgruppe = ""
        LizenzPDF.strIDINTProduktgruppe = ""
        LizenzPDF.bolPDFDrucken = False
        LizenzPDF.bolPDFSpeichern = False
        LizenzPDF.bolPDFSeitenSpeichern = False
        LizenzPDF.bolPDFTextKopieren = False
        LizenzPDF.bolDrucken = False
        ' Starts True so that the Schulversion checks below can only switch it off, never on.
        LizenzPDF.bolSchulversion = True
        LizenzPDF.datGueltigAb = Nothing
        LizenzPDF.strIDWoerterbuchProduktion = ""
        bolAppLizenzGefunden = False

        dtArtikelIDProdukte.Columns.Add("IDArtikelgruppe", System.Type.GetType("System.String"))
        dtArtikelIDProdukte.Columns.Add("IDProduktgruppe", System.Type.GetType("System.String"))

        ' Collects the article's group IDs, skipping null and empty ones.
        rows = dtArtikelArtikelgruppen.Select("IDArtikel='" & strIDArtikel & "'", "")
        For Each dr In rows
            If Not IsDBNull(dr.Item("IDArtikelgruppe")) Then
                If Not dr.Item("IDArtikelgruppe") = "" Then
                    drAppLizenzen = dtArtikelIDProdukte.NewRow
                    drAppLizenzen.BeginEdit()
                    drAppLizenzen.Item("IDArtikelgruppe") = dr.Item("IDArtikelgruppe")
                    drAppLizenzen.EndEdit()
                    dtArtikelIDProdukte.Rows.Add(drAppLizenzen)
                End If
            End If
        Next

        ' Committing the added rows makes them Unchanged, so Delete in the next loop only marks a
        ' row and does not remove it from the collection being enumerated. A row still in the
        ' Added state would be removed at once.
        dtArtikelIDProdukte.AcceptChanges()

        Dim strIDArtikelgruppeA As String = ""
        Dim strIDArtikelgruppeB As String = ""

        ' Drops a group ID only when it equals the row just before it, so A, A, B becomes A, B,
        ' while A, B, A keeps all three. The Select above used no sort, so duplicates that are not
        ' adjacent survive and are simply looked up twice.
        For Each dr In dtArtikelIDProdukte.Rows

            strIDArtikelgruppeA = dr.Item("IDArtikelgruppe")

            If Not strIDArtikelgruppeA = strIDArtikelgruppeB Then
                strIDArtikelgruppeB = strIDArtikelgruppeA
            Else
                dr.Delete()
            End If
        Next

        ' Removes the rows that the previous loop marked as deleted.
        dtArtikelIDProdukte.AcceptChanges()

        ' Replaces each group with the product group at the top of its parent chain, or with an
        ' empty string when that top ID is not in dtProduktgruppen.
        For Each dr In dtArtikelIDProdukte.Rows
            dr.Item("IDProduktgruppe") = GetLastIDArtikelgruppeParent(dr.Item("IDArtikelgruppe"))
        Next

        ' Only records whether the article exists in dtAppArtikel, which decides whether the
        ' dtAppLizenzen fallback may run.
        artikelrows = dtAppArtikel.Select("IDArtikel='" & strIDArtikel & "'", "")

        If artikelrows.Length > 0 Then
            bolAppLizenzGefunden = True
        End If

        For Each dr In dtArtikelIDProdukte.Rows
            ' Rows come sorted by IDINTProduktgruppe, so within one product group the row with the
            ' lowest IDINTProduktgruppe is tried first.
            rows = dtProduktgruppen.Select("IDProduktgruppe='" & dr.Item("IDProduktgruppe") & "'", "IDINTProduktgruppe")
            For Each drAppLizenzen In rows
                ' Overwritten for every row visited, so it names the group of the last row
                ' consulted, not necessarily the group that supplied the customer.
                LizenzPDF.strIDArtikelgruppe = dr.Item("IDArtikelgruppe")
                ' Each text field keeps the first non-null, non-empty value seen across all rows
                ' and groups. Later rows only fill fields that are still empty.
                If LizenzPDF.strKunde = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Name")) Then
                        If Not drAppLizenzen.Item("Name") = "" Then
                            LizenzPDF.strKunde = drAppLizenzen.Item("Name")
                        End If
                    End If
                End If
                If LizenzPDF.strOrt = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Ort")) Then
                        If Not drAppLizenzen.Item("Ort") = "" Then
                            LizenzPDF.strOrt = drAppLizenzen.Item("Ort")
                        End If
                    End If
                End If
                If LizenzPDF.Lizenzkey = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Lizenzkey")) Then
                        If Not drAppLizenzen.Item("Lizenzkey") = "" Then
                            LizenzPDF.Lizenzkey = drAppLizenzen.Item("Lizenzkey")
                        End If
                    End If
                End If
                If LizenzPDF.Registrierkey = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Registrierung")) Then
                        If Not drAppLizenzen.Item("Registrierung") = "" Then
                            LizenzPDF.Registrierkey = drAppLizenzen.Item("Registrierung")
                        End If
                    End If
                End If
                If LizenzPDF.Freischaltkey = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Freischaltung")) Then
                        If Not drAppLizenzen.Item("Freischaltung") = "" Then
                            LizenzPDF.Freischaltkey = drAppLizenzen.Item("Freischaltung")
                        End If
                    End If
                End If

                ' Only a positive value is taken, and the number is stored in its string form.
                If LizenzPDF.strIDINTProduktgruppe = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("IDINTProduktgruppe")) Then
                        If drAppLizenzen.Item("IDINTProduktgruppe") > 0 Then
                            LizenzPDF.strIDINTProduktgruppe = drAppLizenzen.Item("IDINTProduktgruppe")
                        End If
                    End If
                End If

                ' Any matching product-group row grants all five PDF and print permissions,
                ' whatever its contents.
                If Not LizenzPDF.bolPDFDrucken = True Then
                    LizenzPDF.bolPDFDrucken = True
                End If

                If Not LizenzPDF.bolPDFSpeichern = True Then
                    LizenzPDF.bolPDFSpeichern = True
                End If

                If Not LizenzPDF.bolPDFSeitenSpeichern = True Then
                    LizenzPDF.bolPDFSeitenSpeichern = True
                End If

                If Not LizenzPDF.bolPDFTextKopieren = True Then
                    LizenzPDF.bolPDFTextKopieren = True
                End If

                If Not LizenzPDF.bolDrucken = True Then
                    LizenzPDF.bolDrucken = True
                End If

                If LizenzPDF.bolSchulversion = True Then
                    If Not IsDBNull(drAppLizenzen.Item("Schulversion")) Then
                        If drAppLizenzen.Item("Schulversion") = False Then
                            LizenzPDF.bolSchulversion = False
                        End If
                    Else
                        LizenzPDF.bolSchulversion = False
                    End If
                End If

                ' Unlike the text fields, each non-null GueltigAb overwrites the previous one.
                If Not IsDBNull(drAppLizenzen.Item("GueltigAb")) Then
                    LizenzPDF.datGueltigAb = drAppLizenzen.Item("GueltigAb")
                End If

                If Not LizenzPDF.bolGueltig = True Then
                    If Not IsDBNull(drAppLizenzen.Item("Gueltig")) Then
                        If drAppLizenzen.Item("Gueltig") = True Then
                            LizenzPDF.bolGueltig = True
                        End If
                    End If
                End If

                ' Finding a customer name ends this row loop, and the check after it ends the
                ' group loop, so no row after that one is read.
                If Not LizenzPDF.strKunde = "" Then
                    Exit For
                End If
            Next
            If Not LizenzPDF.strKunde = "" Then
                Exit For
            End If
        Next

        ' Fallback for when no product-group row yielded a customer name but the article is in
        ' dtAppArtikel. It uses the first dtAppLizenzen row without filtering by article, and does
        ' nothing if that table is empty.
        If LizenzPDF.strKunde = "" And bolAppLizenzGefunden Then
            If dtAppLizenzen.Rows.Count > 0 Then
                drAppLizenzen = dtAppLizenzen.Rows(0)
                ' Fields already filled from product-group rows are kept; only empty ones are
                ' taken from this row.
                If LizenzPDF.strKunde = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Name")) Then
                        If Not drAppLizenzen.Item("Name") = "" Then
                            LizenzPDF.strKunde = drAppLizenzen.Item("Name")
                        End If
                    End If
                End If
                If LizenzPDF.strOrt = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Ort")) Then
                        If Not drAppLizenzen.Item("Ort") = "" Then
                            LizenzPDF.strOrt = drAppLizenzen.Item("Ort")
                        End If
                    End If
                End If
                If LizenzPDF.Lizenzkey = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Lizenzkey")) Then
                        If Not drAppLizenzen.Item("Lizenzkey") = "" Then
                            LizenzPDF.Lizenzkey = drAppLizenzen.Item("Lizenzkey")
                        End If
                    End If
                End If
                If LizenzPDF.Registrierkey = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Registrierung")) Then
                        If Not drAppLizenzen.Item("Registrierung") = "" Then
                            LizenzPDF.Registrierkey = drAppLizenzen.Item("Registrierung")
                        End If
                    End If
                End If
                If LizenzPDF.Freischaltkey = "" Then
                    If Not IsDBNull(drAppLizenzen.Item("Freischaltung")) Then
                        If Not drAppLizenzen.Item("Freischaltung") = "" Then
                            LizenzPDF.Freischaltkey = drAppLizenzen.Item("Freischaltung")
                        End If
                    End If
                End If

                ' The fallback grants the same permissions and, further down, marks the license
                ' valid without reading any Gueltig column. IDINTProduktgruppe and GueltigAb are
                ' not taken from this row.
                If Not LizenzPDF.bolPDFDrucken = True Then
                    LizenzPDF.bolPDFDrucken = True
                End If

                If Not LizenzPDF.bolPDFSpeichern = True Then
                    LizenzPDF.bolPDFSpeichern = True
                End If

                If Not LizenzPDF.bolPDFSeitenSpeichern = True Then
                    LizenzPDF.bolPDFSeitenSpeichern = True
                End If

                If Not LizenzPDF.bolPDFTextKopieren = True Then
                    LizenzPDF.bolPDFTextKopieren = True
                End If

                If Not LizenzPDF.bolDrucken = True Then
                    LizenzPDF.bolDrucken = True
                End If

                ' A null Schulversion here also clears the flag, the same rule as in the
                ' product-group loop.
                If LizenzPDF.bolSchulversion = True Then
                    If Not IsDBNull(drAppLizenzen.Item("Schulversion")) Then
                        If drAppLizenzen.Item("Schulversion") = False Then
                            LizenzPDF.bolSchulversion = False
                        End If
                    Else
                        LizenzPDF.bolSchulversion = False
                    End If
                End If

                If Not LizenzPDF.bolGueltig = True Then
                    LizenzPDF.bolGueltig = True
                End If
            End If
        End If

        GetArtikelLizenzPDFDaten = LizenzPDF
    End Function

    ''' <summary>
    ''' Returns the topmost ancestor ID of strIDArtikelgruppe in dtArtikelGruppe, but only if that
    ''' ID also exists as an IDProduktgruppe in dtProduktgruppen; otherwise it returns an empty
    ''' string. Example: group 30, whose parent is 20, whose parent 10 has no parent, yields 10 when
    ''' dtProduktgruppen holds 10. A group with no parent is not used itself and yields an empty
    ''' string.
    ''' </summary>
    Private Function GetLastIDArtikelgruppeParent(strIDArtikelgruppe As String) As String
        Dim ArtikelGruppeDaten As DataRow
        Dim ArtikelGruppeGefundenDaten() As DataRow
        Dim ProduktGruppeDaten() As DataRow
        Dim strLastIDArtikelgruppeParent As String

        strLastIDArtikelgruppeParent = ""
        ' If the ID appears more than once, only the first matching row is used.
        ArtikelGruppeGefundenDaten = dtArtikelGruppe.Select("IDArtikelgruppe='" & strIDArtikelgruppe & "'")
        If ArtikelGruppeGefundenDaten.Length > 0 Then
            ArtikelGruppeDaten = ArtikelGruppeGefundenDaten(0)
            If Not ArtikelGruppeDaten.Item("IDArtikelgruppeParent").ToString = "" Then
                strLastIDArtikelgruppeParent = ArtikelGruppeDaten.Item("IDArtikelgruppeParent").ToString
                FindLastIDArtikelgruppeParent(strLastIDArtikelgruppeParent)
            End If
        End If
        ' Checks the end of the chain against dtProduktgruppen and discards an ancestor that is
        ' not a product group.
        ProduktGruppeDaten = dtProduktgruppen.Select("IDProduktgruppe='" & strLastIDArtikelgruppeParent & "'")
        If ProduktGruppeDaten.Length = 0 Then
            strLastIDArtikelgruppeParent = ""
        End If
        GetLastIDArtikelgruppeParent = strLastIDArtikelgruppeParent
    End Function

    ''' <summary>
    ''' Walks up the parent links, overwriting the ByRef argument with each parent in turn. It stops
    ''' at a group whose parent is empty, or at an ID missing from dtArtikelGruppe, and leaves that
    ''' last ID in place. Each step is a recursive call, so the links must come to an end.
    ''' </summary>
    Private Sub FindLastIDArtikelgruppeParent(ByRef strLastIDArtikelgruppeParent As String)
        Dim ArtikelGruppeDaten As DataRow
        Dim ArtikelGruppeGefundenDaten() As DataRow

        ArtikelGruppeGefundenDaten = dtArtikelGruppe.Select("IDArtikelgruppe='" & strLastIDArtikelgruppeParent & "'")
        If ArtikelGruppeGefundenDaten.Length > 0 Then
            ArtikelGruppeDaten = ArtikelGruppeGefundenDaten(0)
            If Not ArtikelGruppeDaten.Item("IDArtikelgruppeParent").ToString = "" Then
                strLastIDArtikelgruppeParent = ArtikelGruppeDaten.Item("IDArtikelgruppeParent").ToString
                FindLastIDArtikelgruppeParent(strLastIDArtikelgruppeParent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Display and file-name data for one article, filled by GetArtikelDokumentPDFDaten.
    ''' </summary>
    Public Structure DokumentPDFDaten
        Public strIDArtikel As String
        Public strNummer As String
        Public strBezeichnung As String
        Public strBezeichnungGesamt As String
        Public strArtikelDatei As String
        ''' <summary>
        ''' Built as IDArtikel, a pipe, then ArtikelDatei, so the pipe is present even when either
        ''' part is null.
        ''' </summary>
        Public strPDFName As String
        Public strIDProduktgruppe As String
        Public strProduktgruppe As String
    End Structure

    ''' <summary>
    ''' Reads the article from dtArtikel and then from dtAppArtikel. Both loops write the same
    ''' fields, so a dtAppArtikel row overrides the dtArtikel data, and within each table the last
    ''' matching row wins. With no match in either table, every field stays empty.
    ''' </summary>
    Public Function GetArtikelDokumentPDFDaten(strIDArtikel As String) As DokumentPDFDaten
        Dim dr As DataRow
        Dim strPDFName As String
        Dim strBezeichnungGesamt As String
        Dim DokumentPDF As DokumentPDFDaten
        Dim rows() As DataRow

        DokumentPDF.strIDArtikel = ""
        DokumentPDF.strNummer = ""
        DokumentPDF.strBezeichnung = ""
        DokumentPDF.strBezeichnungGesamt = ""
        DokumentPDF.strArtikelDatei = ""
        DokumentPDF.strPDFName = ""
        DokumentPDF.strIDProduktgruppe = ""
        DokumentPDF.strProduktgruppe = ""

        rows = dtArtikel.Select("IDArtikel='" & strIDArtikel & "'", "")

        For Each dr In rows
            DokumentPDF.strIDArtikel = dr.Item("IDArtikel")

            If Not IsDBNull(dr.Item("Artikelnr")) Then
                DokumentPDF.strNummer = dr.Item("Artikelnr")
            End If

            If Not IsDBNull(dr.Item("Bezeichnung")) Then
                DokumentPDF.strBezeichnung = dr.Item("Bezeichnung")
            End If

            ' Reset for each row so that parts from a previous row do not carry over.
            strPDFName = ""
            strBezeichnungGesamt = ""

            If Not IsDBNull(dr.Item("IDArtikel")) Then
                strPDFName = dr.Item("IDArtikel")
            End If
            strPDFName = strPDFName & "|"
            If Not IsDBNull(dr.Item("ArtikelDatei")) Then
                strPDFName = strPDFName & dr.Item("ArtikelDatei")
            End If

            ' Builds "Artikelnr Abkuerzung Bezeichnung (issue month - expiry month)" from
            ' whichever parts are non-null. For example, Artikelnr A12 with a null Abkuerzung,
            ' Bezeichnung Handbuch and no Ausgabedatum gives "A12 Handbuch". The expiry part is
            ' added only when an issue date exists, and Trim removes the leading space left when
            ' Artikelnr is null.
            If Not IsDBNull(dr.Item("Artikelnr")) Then
                strBezeichnungGesamt = dr.Item("Artikelnr")
            End If
            If Not IsDBNull(dr.Item("Abkuerzung")) Then
                strBezeichnungGesamt = strBezeichnungGesamt & " " & dr.Item("Abkuerzung")
            End If
            If Not IsDBNull(dr.Item("Bezeichnung")) Then
                strBezeichnungGesamt = strBezeichnungGesamt & " " & dr.Item("Bezeichnung")
            End If
            If Not IsDBNull(dr.Item("Ausgabedatum")) Then
                ' Format with "MMMM yyyy" writes the full month name in the current culture,
                ' followed by the four-digit year.
                strBezeichnungGesamt = strBezeichnungGesamt & " (" & Format(dr.Item("Ausgabedatum"), "MMMM yyyy")
                If Not IsDBNull(dr.Item("Ausserkraftdatum")) Then
                    strBezeichnungGesamt = strBezeichnungGesamt & " - " & Format(dr.Item("Ausserkraftdatum"), "MMMM yyyy")
                End If
                strBezeichnungGesamt = strBezeichnungGesamt & ")"
            End If
            DokumentPDF.strBezeichnungGesamt = Trim(strBezeichnungGesamt)

            DokumentPDF.strPDFName = strPDFName
            DokumentPDF.strProduktgruppe = ""
        Next

        rows = dtAppArtikel.Select("IDArtikel='" & strIDArtikel & "'", "")

        For Each dr In rows
            DokumentPDF.strIDArtikel = dr.Item("IDArtikel")

            ' This table's article number comes from the NUMMER column, while the combined label
            ' below still reads Artikelnr.
            If Not IsDBNull(dr.Item("NUMMER")) Then
                DokumentPDF.strNummer = dr.Item("NUMMER")
            End If

            If Not IsDBNull(dr.Item("Bezeichnung")) Then
                DokumentPDF.strBezeichnung = dr.Item("Bezeichnung")
            End If

            strPDFName = ""
            strBezeichnungGesamt = ""

            If Not IsDBNull(dr.Item("IDArtikel")) Then
                strPDFName = dr.Item("IDArtikel")
            End If
            strPDFName = strPDFName & "|"
            If Not IsDBNull(dr.Item("ArtikelDatei")) Then
                strPDFName = strPDFName & dr.Item("ArtikelDatei")
            End If

            If Not IsDBNull(dr.Item("Artikelnr")) Then
                strBezeichnungGesamt = dr.Item("Artikelnr")
            End If
            If Not IsDBNull(dr.Item("Abkuerzung")) Then
                strBezeichnungGesamt = strBezeichnungGesamt & " " & dr.Item("Abkuerzung")
            End If
            If Not IsDBNull(dr.Item("Bezeichnung")) Then
                strBezeichnungGesamt = strBezeichnungGesamt & " " & dr.Item("Bezeichnung")
            End If
            If Not IsDBNull(dr.Item("Ausgabedatum")) Then
                strBezeichnungGesamt = strBezeichnungGesamt & " (" & Format(dr.Item("Ausgabedatum"), "MMMM yyyy")
                If Not IsDBNull(dr.Item("Ausserkraftdatum")) Then
                    strBezeichnungGesamt = strBezeichnungGesamt & " - " & Format(dr.Item("Ausserkraftdatum"), "MMMM yyyy")
                End If
                strBezeichnungGesamt = strBezeichnungGesamt & ")"
            End If
            DokumentPDF.strBezeichnungGesamt = Trim(strBezeichnungGesamt)

            DokumentPDF.strPDFName = strPDFName
            ' The product group fields always end empty, whichever table matched.
            DokumentPDF.strIDProduktgruppe = ""
            DokumentPDF.strProduktgruppe = ""
        Next
        GetArtikelDokumentPDFDaten = DokumentPDF
    End Function


    ''' <summary>
    ''' Returns 0 for every article; the argument is not read.
    ''' </summary>
    Public Function GetArtikelSeitenAnzahl(strIDArtikel As String) As Long
        GetArtikelSeitenAnzahl = 0
    End Function

    ''' <summary>
    ''' Returns False for every article; the argument is not read.
    ''' </summary>
    Public Function GetArtikelOhneLizenz(strIDArtikel As String) As Boolean
        GetArtikelOhneLizenz = False
    End Function
End Module

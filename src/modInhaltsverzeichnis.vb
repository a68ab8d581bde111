' Turns the article group hierarchy into a flat, ordered table of contents, where each row holds a
' running number, a title, a kind (1 for folder, 2 for file) and a depth. NodeFillOrdner walks the
' groups depth first, starting from the current product group. For each group it writes the
' group's row, then its subgroups, then the group's articles via NodeFillDateien. The running
' number lives in a module field that all these calls share and that the entry method resets, so
' numbers follow row order starting at 1.
Imports Infragistics.Win.UltraWinTree
Imports System.Data
Imports System.Math

Module modInhaltsverzeichnis
    Private intAnzahl As Int64


    Public Sub MakeInhaltsverzeichnisDaten(ByRef dtAktInhalt As DataTable)
        ' The columns are added here, so the passed table must not contain them already; adding
        ' IDAnzahl a second time throws.
        intAnzahl = 0

        'Add columns.
        dtAktInhalt.Columns.Add("IDAnzahl", System.Type.GetType("System.Int64"))
        dtAktInhalt.Columns.Add("Titel", System.Type.GetType("System.String"))
        dtAktInhalt.Columns.Add("Art", System.Type.GetType("System.Int16")) '1=Ordner, 2=Datei
        dtAktInhalt.Columns.Add("Ebene", System.Type.GetType("System.Int16"))

        ' Level 0 receives only groups; articles attached directly to the product group itself are
        ' never read.
        NodeFillOrdner(dtAktInhalt, modGlobals.strSYSIDProduktgruppe, 0)

        dtAktInhalt.AcceptChanges()

    End Sub

    Private Sub NodeFillOrdner(ByRef dtAktInhalt As DataTable, ByVal strSelect As String, ByVal intEbene As Int16)
        'erzeugt alle Ordner/Unterordner
        Dim rowaktualOrdner As DataRow
        Dim rowOV As DataRow
        Dim counter As Integer

        'Ordner zuerst
        Dim cRowOrdner() As DataRow
        cRowOrdner = modGlobals.dtArtikelGruppe.Select("IDArtikelgruppeParent='" & strSelect & "'", "Sortierung, Bezeichnung")

        For counter = 0 To cRowOrdner.Length - 1 Step 1
            rowaktualOrdner = cRowOrdner(counter)

            intAnzahl += 1
            rowOV = dtAktInhalt.NewRow
            rowOV.BeginEdit()
            rowOV.Item("IDAnzahl") = intAnzahl
            rowOV.Item("Titel") = CStr(rowaktualOrdner.Item("Bezeichnung"))
            rowOV.Item("Art") = 1 'Ordner
            rowOV.Item("Ebene") = intEbene
            rowOV.EndEdit()
            dtAktInhalt.Rows.Add(rowOV)


            ' Example: group A holds subgroup B and article a1, and B holds article b1. The rows
            ' are 1 A (0), 2 B (1), 3 b1 (2), 4 a1 (1), because a group's subgroups are written
            ' before its own articles.
            NodeFillOrdner(dtAktInhalt, rowaktualOrdner.Item("IDArtikelgruppe"), CType(intEbene + 1, Int16))
            NodeFillDateien(dtAktInhalt, rowaktualOrdner.Item("IDArtikelgruppe"), CType(intEbene + 1, Int16))
        Next
    End Sub

    Private Sub NodeFillDateien(ByRef dtAktInhalt As DataTable, ByVal strSelect As String, ByVal intEbene As Int16)
        'erzeugt alle Dateien
        Dim rowaktualOrdner As DataRow
        Dim rowOV As DataRow
        Dim counter As Integer

        'Dateien 
        Dim cRowOrdner() As DataRow
        cRowOrdner = modGlobals.dtArtikelArtikelgruppen.Select("IDArtikelgruppe='" & strSelect & "'", "Ausgabedatum DESC, Bezeichnung")
        For counter = 0 To cRowOrdner.Length - 1 Step 1
            rowaktualOrdner = cRowOrdner(counter)

            intAnzahl += 1
            rowOV = dtAktInhalt.NewRow
            rowOV.BeginEdit()
            rowOV.Item("IDAnzahl") = intAnzahl
            rowOV.Item("Titel") = CStr(rowaktualOrdner.Item("Bezeichnung"))
            rowOV.Item("Art") = 2 'Datei
            rowOV.Item("Ebene") = intEbene
            rowOV.EndEdit()
            dtAktInhalt.Rows.Add(rowOV)
        Next
    End Sub

End Module

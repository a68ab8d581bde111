' Opens articles in PDF windows by finding their rows in the article tables and passing an ID
' string and a display title to OpenPDF. OpenLink first resolves a link text through
' dtArtikelLink, and it refuses while a print job runs or when too many PDF child windows are
' open. openArtikelAllgemein opens by article ID from dtAppArtikel or dtArtikel. Both build the ID
' string as IDArtikel, a bar, then ArtikelDatei, and build the title from article number,
' abbreviation and name.
Imports Infragistics.Win.UltraWinTree
Imports System.Data
Imports System.Windows.Forms


Partial Module modPDFForm
    Public Function OpenLink(ByVal strLink As String, ByVal parentForm As Form) As Boolean
        Dim rowArtikelLink As DataRow
        Dim cRowArtikelLink() As DataRow
        Dim rowArtikel As DataRow
        Dim cRowArtikel() As DataRow
        Dim strAktPDFID As String
        Dim strAktPDFBez As String

        If modGlobals.bolAktDruck = True Then
            MsgBox("Es wird ein Dokument gedruckt!" & vbNewLine & vbNewLine & "Bitte warten Sie den vorhergehenden Druckauftrag ab.", MsgBoxStyle.Information, "MISALOR Reader")
            Exit Function
        End If

        ' Example: with 10 PDF windows open, 10 > 10 is false, so an eleventh window opens; with
        ' 11 open, the request is refused.
        If modPDFForm.CountPDFForms(parentForm) > 10 Then
            MsgBox("Die maximale Anzahl Dateien ist bereits geöffnet. Vor dem Öffnen anderer Dateien müssen Sie einige schließen.", MsgBoxStyle.Information, "MISALOR Reader")
            Exit Function
        End If

        ' Only the first matching link and the first matching article are used. If either lookup
        ' finds nothing, nothing opens and no message is shown.
        cRowArtikelLink = modGlobals.dtArtikelLink.Select("Link='" & strLink & "'")
        If cRowArtikelLink.Length > 0 Then
            rowArtikelLink = cRowArtikelLink(0)
            cRowArtikel = modGlobals.dtArtikel.Select("IDArtikel='" & rowArtikelLink("IDArtikel") & "'")

            If cRowArtikel.Length > 0 Then
                rowArtikel = cRowArtikel(0)
                If Not IsDBNull(rowArtikel("IDArtikel")) Then strAktPDFID = rowArtikel("IDArtikel")
                ' The bar is appended even when IDArtikel is null, which gives a string that
                ' starts with the bar.
                strAktPDFID = strAktPDFID & "|"
                If Not IsDBNull(rowArtikel("ArtikelDatei")) Then strAktPDFID = strAktPDFID & rowArtikel("ArtikelDatei")

                If Not IsDBNull(rowArtikel("Artikelnr")) Then strAktPDFBez = rowArtikel("Artikelnr")
                If Not IsDBNull(rowArtikel("Abkuerzung")) Then strAktPDFBez = strAktPDFBez & " " & rowArtikel("Abkuerzung")
                If Not IsDBNull(rowArtikel("Bezeichnung")) Then strAktPDFBez = strAktPDFBez & " " & rowArtikel("Bezeichnung")
                ' Each present part gets a leading space, so only a missing article number leaves
                ' a space for Trim to remove. Example: null Artikelnr, abbreviation X and name Y
                ' give X Y.
                strAktPDFBez = Trim(strAktPDFBez)

                OpenPDF(strAktPDFID, strAktPDFBez, parentForm, False)
            End If
        End If

    End Function

    Private Function GetArtikelDBMD5(ByVal strIDArtikel As String) As String
        Dim strReturn As String = ""
        Dim cRowArtikel() As DataRow
        Dim rowAR As DataRow

        cRowArtikel = modGlobals.dtArtikel.Select("IDArtikel = '" & strIDArtikel & "'")
        If cRowArtikel.Length > 0 Then
            rowAR = cRowArtikel(0)
            If Not IsDBNull(rowAR.Item("md5FGD")) Then strReturn = rowAR.Item("md5FGD")
        End If

        ' The app table is read second, so its md5FGD value wins when both tables hold the ID.
        ' With no match or only null values, the result is an empty string.
        cRowArtikel = modGlobals.dtAppArtikel.Select("IDArtikel = '" & strIDArtikel & "'")
        If cRowArtikel.Length > 0 Then
            rowAR = cRowArtikel(0)
            If Not IsDBNull(rowAR.Item("md5FGD")) Then strReturn = rowAR.Item("md5FGD")
        End If

        Return strReturn

    End Function

    Private Function CountPDFForms(ByVal parentForm As Form) As Long
        CountPDFForms = 0

        Dim MdiFrm As Form
        Dim counter As Long
        counter = 0
        For Each MdiFrm In parentForm.MdiChildren
            ' Windows are matched by Name, so only child windows named frmPDF count toward the
            ' limit in OpenLink.
            If MdiFrm.Name = "frmPDF" Then counter += 1
        Next
        CountPDFForms = counter

    End Function

    Public Sub openArtikelAllgemein(ByVal strID As String, ByVal bolEinzelbezug As Boolean)
        'öffnet einen Artikel

        Dim aktDataRow As DataRow
        Dim rowsArtikel() As DataRow
        Dim strBez As String
        Dim strIDs As String

        If bolEinzelbezug = True Then
            rowsArtikel = modGlobals.dtAppArtikel.Select("IDArtikel='" & strID & "'")
        Else
            rowsArtikel = modGlobals.dtArtikel.Select("IDArtikel='" & strID & "'")
        End If

        If rowsArtikel.Length > 0 Then
            aktDataRow = rowsArtikel(0)
            If Not IsDBNull(aktDataRow("IDArtikel")) Then strIDs = aktDataRow("IDArtikel")
            strIDs = strIDs & "|"
            If Not IsDBNull(aktDataRow("ArtikelDatei")) Then strIDs = strIDs & aktDataRow("ArtikelDatei")

            If Not IsDBNull(aktDataRow("Artikelnr")) Then strBez = aktDataRow("Artikelnr")
            If Not IsDBNull(aktDataRow("Abkuerzung")) Then strBez = strBez & " " & aktDataRow("Abkuerzung")
            If Not IsDBNull(aktDataRow("Bezeichnung")) Then strBez = strBez & " " & aktDataRow("Bezeichnung")
            If Not IsDBNull(aktDataRow("Ausgabedatum")) Then
                ' When an issue date exists, the title gets its month name and year in
                ' parentheses, plus a dash and the expiry month and year if the expiry date is
                ' set. An expiry date on its own is not shown.
                strBez = strBez & " (" & Format(aktDataRow("Ausgabedatum"), "MMMM yyyy")
                If Not IsDBNull(aktDataRow("Ausserkraftdatum")) Then strBez = strBez & " - " & Format(aktDataRow("Ausserkraftdatum"), "MMMM yyyy")
                strBez = strBez & ")"
            End If

            strBez = Trim(strBez)
            OpenPDF(strIDs, strBez, modGlobals.aktfrmHaupt, False)
        End If

    End Sub

End Module

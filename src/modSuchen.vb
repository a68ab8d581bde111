' Searches an article full-text index over OleDb and returns the hits through the DataTable the
' caller passes in. DoSearchIndex merges content hits with title matches from the in-memory tables
' dtArtikel and dtAppArtikel. It then adds flags and a title line to each row, plus a hit count
' from CountSearchPhrase and an excerpt from GetSnippet. DoSearchIndexAlt returns only the
' distinct article IDs whose content matches. DoSearchIndexSeiten lists the pages of one article
' that match the phrase or its single words. All three share the module connection field, and the
' string they return is always empty.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Module modSuchen

    ''' <summary>
    ''' Holds the connection of whichever search is running. Each public search replaces it, opens
    ''' it, and closes and disposes it at its end, so a second search started before the first
    ''' finishes would take it over and later close it under the first.
    ''' </summary>
    Private myConn As OleDbConnection

    ''' <summary>
    ''' The table must not yet contain the eleven added columns, or Columns.Add throws, the Catch
    ''' shows the message and the method returns with the table only partly built.
    ''' </summary>
    Public Function DoSearchIndex(ByRef tabGesamt As DataTable, strSearch As String) As String

        DoSearchIndex = ""

        Dim adapterGesamt As OleDbDataAdapter
        Dim cmdGesamt As OleDbCommand

        Dim strSearchNeu As String

        Dim rowSearch, rowFind As DataRow
        Dim arrRowsSearch(), arrRowsFind() As DataRow
        Dim strIDArtikelArtikelDatei As String
        Dim strArtikelTitel As String

        ' Only the exact empty string stops here. A search of blanks trims to empty below, and the
        ' content pattern "%%" then matches every row with non-null content.
        If strSearch = "" Then
            Return DoSearchIndex
        End If

        myConn = New OleDbConnection(strConnectionIndexRead)
        Try
            myConn.Open()
        Catch x As Exception
            MsgBox(x.Message)
            Return DoSearchIndex
        End Try
        Try

            strSearchNeu = ""
            strSearchNeu = Trim(strSearch)
            ' The same string feeds the SQL Like parameter, both title filters, the regex in
            ' CountSearchPhrase and the snippet search, so "*" and "%" are a wildcard in all four.
            ' Example: "abc*" becomes "abc%".
            strSearchNeu = Replace(strSearchNeu, "*", "%")

            Dim mySelectQuery As String
            mySelectQuery = "SELECT staArtikelInhalt.IDArtikel, staArtikelInhalt.Inhalt"
            mySelectQuery += " FROM staArtikelInhalt"
            ' In title-only mode the Like filter is replaced by ID IS NULL and no parameter is
            ' bound, so content does not decide the result, and the loop below gives such rows no
            ' count or snippet.
            If bolSYSSearchNurImTitel = True Then
                mySelectQuery += " WHERE staArtikelInhalt.ID IS NULL"
            Else
                mySelectQuery += " WHERE staArtikelInhalt.Inhalt Like ?"
            End If

            Try

                cmdGesamt = New OleDbCommand(mySelectQuery, myConn)
                If bolSYSSearchNurImTitel = False Then
                    ' OleDb binds the single positional ? by order, not by the given name. The %
                    ' on both sides lets the search occur anywhere, e.g. "abc" becomes "%abc%".
                    cmdGesamt.Parameters.AddWithValue("@Inhalt", "%" & strSearchNeu & "%")
                End If

                adapterGesamt = New OleDbDataAdapter(cmdGesamt)
                adapterGesamt.Fill(tabGesamt)

                tabGesamt.Columns.Add("IDArtikelArtikelDatei", Type.GetType("System.String"))
                tabGesamt.Columns.Add("ArtikelTitel", Type.GetType("System.String"))
                tabGesamt.Columns.Add("ArtikelLink", Type.GetType("System.String"))
                tabGesamt.Columns.Add("ArtikelDatei", Type.GetType("System.String"))
                tabGesamt.Columns.Add("ArtikelExt", Type.GetType("System.String"))
                tabGesamt.Columns.Add("IDProduktgruppe", Type.GetType("System.String"))

                tabGesamt.Columns.Add("bolEinzelbezug", Type.GetType("System.Boolean"))
                tabGesamt.Columns.Add("bolTitel", Type.GetType("System.Boolean"))
                tabGesamt.Columns.Add("bolInhalt", Type.GetType("System.Boolean"))
                tabGesamt.Columns.Add("intInhaltAnzahl", Type.GetType("System.Int64"))
                tabGesamt.Columns.Add("strSnippet", Type.GetType("System.String"))

            Catch x As Exception
                MsgBox(x.Message)
                Return DoSearchIndex
            Finally
                adapterGesamt.Dispose()
                cmdGesamt.Dispose()
            End Try

            ' Every content row gets defaults in the added columns. This is the only place
            ' bolInhalt is set True, which marks rows found by content.
            For Each rowSearch In tabGesamt.Rows
                rowSearch("IDArtikelArtikelDatei") = ""
                rowSearch("ArtikelTitel") = ""
                rowSearch("ArtikelLink") = ""
                rowSearch("ArtikelDatei") = ""
                rowSearch("ArtikelExt") = ""
                rowSearch("IDProduktgruppe") = "0"

                rowSearch("bolEinzelbezug") = False
                rowSearch("bolTitel") = False
                rowSearch("bolInhalt") = True
                rowSearch("intInhaltAnzahl") = 0
                rowSearch("strSnippet") = ""
                ' Counting and snippets both read Inhalt, so they must run before that column is
                ' removed at the end.
                If bolSYSSearchHaeufigkeit = True And bolSYSSearchNurImTitel = False Then
                    rowSearch("intInhaltAnzahl") = CountSearchPhrase(strSearchNeu, rowSearch("Inhalt"))
                Else
                    rowSearch("intInhaltAnzahl") = 0
                End If
                If bolSYSSearchSnippet = True And bolSYSSearchNurImTitel = False Then
                    ' The snippet is taken around the text before the first wildcard.
                    rowSearch("strSnippet") = GetSnippet(Split(strSearchNeu.Trim("%"c), "%")(0), rowSearch("Inhalt"))
                Else
                    rowSearch("strSnippet") = ""
                End If
            Next
            tabGesamt.AcceptChanges()

            ' Title matches come from dtArtikel by Bezeichnung. Single quotes are doubled because
            ' the text sits inside a quoted filter literal, e.g. it's becomes 'it''s'.
            For Each rowSearch In dtArtikel.Select("Bezeichnung Like '%" & Replace(strSearchNeu, "'", "''") & "%'", "")

                strIDArtikelArtikelDatei = ""
                strArtikelTitel = ""

                ' The content query does not group, so tabGesamt can hold several rows for one
                ' IDArtikel, and only the first found row is updated. An article found only by
                ' title gets a new row with bolInhalt False.
                arrRowsFind = tabGesamt.Select("IDArtikel = '" & rowSearch("IDArtikel") & "'", "")
                If arrRowsFind.Length = 0 Then

                    rowFind = tabGesamt.NewRow
                    rowFind("IDArtikel") = rowSearch("IDArtikel")

                    rowFind("IDArtikelArtikelDatei") = ""
                    rowFind("ArtikelTitel") = ""
                    rowFind("ArtikelLink") = ""
                    rowFind("ArtikelDatei") = ""
                    rowFind("ArtikelExt") = ""
                    rowFind("IDProduktgruppe") = "0"
                    rowFind("bolEinzelbezug") = False
                    rowFind("bolTitel") = False
                    rowFind("bolInhalt") = False
                    rowFind("intInhaltAnzahl") = 0
                    rowFind("strSnippet") = ""
                    tabGesamt.Rows.Add(rowFind)
                Else
                    rowFind = arrRowsFind(0)
                End If
                rowFind("ArtikelLink") = rowSearch("ArtikelLink")
                rowFind("ArtikelDatei") = rowSearch("ArtikelDatei")
                rowFind("ArtikelExt") = rowSearch("ArtikelExt")
                rowFind("bolTitel") = True
            Next
            tabGesamt.AcceptChanges()

            ' dtAppArtikel is merged the same way, but its hits are also marked bolEinzelbezug and
            ' get IDProduktgruppe reset to "0", even when the row existed from an earlier phase.
            arrRowsSearch = dtAppArtikel.Select("Bezeichnung Like '%" & Replace(strSearchNeu, "'", "''") & "%'", "")
            For Each rowSearch In arrRowsSearch

                arrRowsFind = tabGesamt.Select("IDArtikel = '" & rowSearch("IDArtikel") & "'", "")
                If arrRowsFind.Length = 0 Then

                    rowFind = tabGesamt.NewRow
                    rowFind("IDArtikel") = rowSearch("IDArtikel")
                    rowFind("IDArtikelArtikelDatei") = ""
                    rowFind("ArtikelTitel") = ""
                    rowFind("ArtikelLink") = ""
                    rowFind("ArtikelDatei") = ""
                    rowFind("ArtikelExt") = ""
                    rowFind("IDProduktgruppe") = "0"
                    rowFind("bolEinzelbezug") = False
                    rowFind("bolTitel") = False
                    rowFind("bolInhalt") = False
                    rowFind("intInhaltAnzahl") = 0
                    rowFind("strSnippet") = ""
                    tabGesamt.Rows.Add(rowFind)
                Else
                    rowFind = arrRowsFind(0)
                End If

                rowFind("ArtikelLink") = rowSearch("ArtikelLink")
                rowFind("ArtikelDatei") = rowSearch("ArtikelDatei")
                rowFind("ArtikelExt") = rowSearch("ArtikelExt")
                rowFind("IDProduktgruppe") = "0"
                rowFind("bolEinzelbezug") = True
                rowFind("bolTitel") = True
            Next
            tabGesamt.AcceptChanges()


            ' Each row, from any phase, is completed first from dtArtikel and then from
            ' dtAppArtikel. When an ID is in both tables, the dtAppArtikel values are written
            ' second and win.
            For Each rowFind In tabGesamt.Rows

                arrRowsSearch = dtArtikel.Select("IDArtikel='" & rowFind("IDArtikel") & "'", "")
                If arrRowsSearch.Length > 0 Then
                    rowSearch = arrRowsSearch(0)
                    strIDArtikelArtikelDatei = ""
                    strArtikelTitel = ""
                    If Not IsDBNull(rowSearch("IDArtikel")) Then strIDArtikelArtikelDatei = rowSearch("IDArtikel")
                    ' The value has the form "ID|file", e.g. ID 7 with ArtikelDatei a.pdf gives
                    ' "7|a.pdf", and a null file leaves "7|".
                    strIDArtikelArtikelDatei += "|"
                    If Not IsDBNull(rowSearch("ArtikelDatei")) Then strIDArtikelArtikelDatei &= rowSearch("ArtikelDatei")

                    If Not IsDBNull(rowSearch("Artikelnr")) Then strArtikelTitel = rowSearch("Artikelnr")
                    If Not IsDBNull(rowSearch("Abkuerzung")) Then strArtikelTitel &= " " & rowSearch("Abkuerzung")
                    If Not IsDBNull(rowSearch("Bezeichnung")) Then strArtikelTitel &= " " & rowSearch("Bezeichnung")

                    If Not IsDBNull(rowSearch("Ausgabedatum")) Then
                        ' The period shows month name and four-digit year in the current culture,
                        ' and an end month is added only when an issue month exists. Example: "12
                        ' AB Name (<month> <year> - <month> <year>)". Trim removes the leading
                        ' blank left when Artikelnr is null.
                        strArtikelTitel &= " (" & Format(rowSearch("Ausgabedatum"), "MMMM yyyy")
                        If Not IsDBNull(rowSearch("Ausserkraftdatum")) Then
                            strArtikelTitel &= " - " & Format(rowSearch("Ausserkraftdatum"), "MMMM yyyy")
                        End If
                        strArtikelTitel &= ")"
                    End If
                    strArtikelTitel = Trim(strArtikelTitel)

                    rowFind("IDArtikelArtikelDatei") = strIDArtikelArtikelDatei
                    rowFind("ArtikelTitel") = strArtikelTitel
                    rowFind("ArtikelLink") = rowSearch("ArtikelLink")
                    rowFind("ArtikelDatei") = rowSearch("ArtikelDatei")
                    rowFind("ArtikelExt") = rowSearch("ArtikelExt")

                End If

                arrRowsSearch = dtAppArtikel.Select("IDArtikel='" & rowFind("IDArtikel") & "'", "")
                If arrRowsSearch.Length > 0 Then
                    rowSearch = arrRowsSearch(0)
                    strIDArtikelArtikelDatei = ""
                    strArtikelTitel = ""
                    If Not IsDBNull(rowSearch("IDArtikel")) Then strIDArtikelArtikelDatei = rowSearch("IDArtikel")
                    strIDArtikelArtikelDatei += "|"
                    If Not IsDBNull(rowSearch("ArtikelDatei")) Then strIDArtikelArtikelDatei &= rowSearch("ArtikelDatei")

                    If Not IsDBNull(rowSearch("Artikelnr")) Then strArtikelTitel = rowSearch("Artikelnr")
                    If Not IsDBNull(rowSearch("Abkuerzung")) Then strArtikelTitel &= " " & rowSearch("Abkuerzung")
                    If Not IsDBNull(rowSearch("Bezeichnung")) Then strArtikelTitel &= " " & rowSearch("Bezeichnung")

                    If Not IsDBNull(rowSearch("Ausgabedatum")) Then
                        strArtikelTitel &= " (" & Format(rowSearch("Ausgabedatum"), "MMMM yyyy")
                        If Not IsDBNull(rowSearch("Ausserkraftdatum")) Then
                            strArtikelTitel &= " - " & Format(rowSearch("Ausserkraftdatum"), "MMMM yyyy")
                        End If
                        strArtikelTitel &= ")"
                    End If
                    strArtikelTitel = Trim(strArtikelTitel)

                    rowFind("IDArtikelArtikelDatei") = strIDArtikelArtikelDatei
                    rowFind("ArtikelTitel") = strArtikelTitel
                    rowFind("ArtikelLink") = rowSearch("ArtikelLink")
                    rowFind("ArtikelDatei") = rowSearch("ArtikelDatei")
                    rowFind("ArtikelExt") = rowSearch("ArtikelExt")
                    ' Any article present in dtAppArtikel is flagged here, including rows found
                    ' only by content.
                    rowFind("bolEinzelbezug") = True
                End If


            Next
            ' Inhalt is dropped after counts and snippets have been built from it, so the caller
            ' gets the derived columns without the full text.
            tabGesamt.Columns.Remove("Inhalt")
            tabGesamt.AcceptChanges()

        Finally
            myConn.Close()
            myConn.Dispose()
        End Try

        Return DoSearchIndex
    End Function

    ''' <summary>
    ''' Counts runs of non-whitespace, e.g. "a  b c" gives 3, and whitespace alone gives 0.
    ''' </summary>
    Private Function CountWords(ByVal strFind As String) As Integer
        Dim matches As MatchCollection

        matches = Regex.Matches(strFind, "\S+")
        Return matches.Count
    End Function

    ''' <summary>
    ''' strSearch is matched as literal text, except that each "%" from DoSearchIndex stands for
    ''' any text, as in the SQL Like. Matches are counted case-insensitively and do not overlap.
    ''' </summary>
    Private Function CountSearchPhrase(ByVal strSearch As String, ByVal strFind As String) As Integer
        Dim matches As MatchCollection
        ' Regex.Escape leaves % untouched, so each % becomes the lazy .*?, which ends at the first
        ' place the rest fits. Without Singleline the dot skips line breaks. Example: "ab%cd" in
        ' "abXcd abYcd" counts 2.
        matches = Regex.Matches(strFind, Regex.Escape(strSearch).Replace("%", ".*?"), RegexOptions.IgnoreCase)
        Return matches.Count
    End Function

    ''' <summary>
    ''' Builds an excerpt around the first case-insensitive occurrence of strSearch. Line breaks
    ''' become spaces, the front is cut so the hit sits near the start, and the tail is cut near 150
    ''' characters at a word end. Each cut is marked with "...".
    ''' </summary>
    Private Function GetSnippet(ByVal strSearch As String, ByVal strFind As String) As String

        GetSnippet = ""
        Dim intPos As Long
        Dim intSpace As Long
        Dim intWordLen As Long

        GetSnippet = strFind
        GetSnippet = GetSnippet.Replace(ControlChars.Cr, " ")
        GetSnippet = GetSnippet.Replace(ControlChars.Lf, " ")
        ' Two fixed passes shorten runs of spaces, so longer runs can keep more than one space.
        GetSnippet = GetSnippet.Replace("   ", " ")
        GetSnippet = GetSnippet.Replace("  ", " ")


        intPos = GetSnippet.IndexOf(strSearch, StringComparison.OrdinalIgnoreCase)
        ' Without a hit or search text (e.g. "*"), the whole normalised text is returned at any
        ' length; an empty text would be marked at every position without end.
        If intPos < 0 Or strSearch = "" Then
            Return GetSnippet
        End If


        Dim prae As String = ""
        ' A hit past index 50 is moved to index 50 by cutting the front, e.g. a hit at 120 removes
        ' the first 70 characters. The search is repeated because the old position no longer
        ' applies.
        If intPos > 50 Then
            Dim offset As Long = intPos - 50
            GetSnippet = GetSnippet.Substring(offset, GetSnippet.Length - offset)
            intPos = GetSnippet.IndexOf(strSearch, StringComparison.OrdinalIgnoreCase)
            prae = "..."
        End If

        intSpace = GetSnippet.IndexOf(" ")
        ' Text before the first space is dropped when that space precedes the hit, which removes a
        ' word cut in half at the front. This also drops the first word of uncut text, and the
        ' leading space stays.
        If intSpace > 0 And intSpace < intPos Then
            GetSnippet = GetSnippet.Substring(intSpace, GetSnippet.Length - intSpace)
        End If

        ' Excerpts of up to 150 characters are returned here, with the prefix only when the front
        ' was cut, and do not reach the ReplaceZCHtmlBig call at the end.
        If GetSnippet.Length <= 150 Then
            GetSnippet = prae & GetSnippet
            Return GetSnippet
        End If

        Dim nach As String = GetSnippet.Substring(150, GetSnippet.Length - 150)
        GetSnippet = GetSnippet.Substring(0, 150)
        intSpace = nach.IndexOf(" ")
        ' The word cut at character 150 is completed only when a space follows within 1 to 14
        ' characters. For example, a tail "xyz rest" adds "xyz", while a tail that starts with a
        ' space, has a later space, or has none adds nothing.
        If intSpace > 0 And intSpace < 15 Then
            nach = nach.Substring(0, intSpace)
        Else
            nach = ""
        End If
        If nach = "" Then
            intSpace = GetSnippet.IndexOf(" ")
            ' Without an addition, the excerpt is cut back to its last space, but it keeps at
            ' least the first space position plus the search length. For example, a first space at
            ' 4 and a search of length 6 keep at least 10 characters.
            intWordLen = intSpace + strSearch.Length
            Dim space2 As Long = GetSnippet.LastIndexOf(" ")
            If space2 > intWordLen Then
                GetSnippet = GetSnippet.Substring(0, space2)
            Else
                GetSnippet = GetSnippet.Substring(0, intWordLen)
            End If
            GetSnippet = prae & GetSnippet & "..."
        Else
            GetSnippet = prae & GetSnippet & nach & "..."
        End If

        GetSnippet = GetSnippet.ReplaceZCHtmlBig(strSearch, StringComparison.OrdinalIgnoreCase)


        Return GetSnippet

    End Function

    ''' <summary>
    ''' Appends to dtSearchIndex one row per IDArtikel whose content contains the words of strSearch
    ''' in the given order, grouped by the query. Errors show a message box, and the connection is
    ''' closed either way.
    ''' </summary>
    Public Function DoSearchIndexAlt(ByRef dtSearchIndex As DataTable, strSearch As String) As String

        DoSearchIndexAlt = ""

        Dim adapterAssSearch As OleDbDataAdapter
        Dim cmdAssSearch As OleDbCommand
        Dim mySelectQuery As String

        Dim strSearchAnz As String

        Try
            myConn = New OleDbConnection(strConnectionIndexRead)
            myConn.Open()

            ' Blanks and * both become %, so "alpha beta" becomes "%alpha%beta%" and matches both
            ' words in this order with any text between them.
            strSearchAnz = Replace(strSearch, " ", "%")
            strSearchAnz = Replace(strSearchAnz, "*", "%")

            mySelectQuery = "SELECT IDArtikel"
            mySelectQuery += " FROM staArtikelInhalt"
            mySelectQuery += " WHERE Inhalt Like ?"
            mySelectQuery += " GROUP BY IDArtikel"

            cmdAssSearch = New OleDbCommand(mySelectQuery, myConn)
            cmdAssSearch.Parameters.AddWithValue("@Inhalt", "%" & strSearchAnz & "%")

            adapterAssSearch = New OleDbDataAdapter(cmdAssSearch)
            adapterAssSearch.Fill(dtSearchIndex)

        Catch x As Exception
            MsgBox(x.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If adapterAssSearch IsNot Nothing Then adapterAssSearch.Dispose()
            If cmdAssSearch IsNot Nothing Then cmdAssSearch.Dispose()
        End Try

        myConn.Close()
        myConn.Dispose()

        Return DoSearchIndexAlt
    End Function

    ''' <summary>
    ''' Lists the pages of strIDArtikel that match the whole search, tagged with the search in Wort.
    ''' For several words, each word is then looked up alone and tagged with itself, so one page can
    ''' appear several times.
    ''' </summary>
    Public Function DoSearchIndexSeiten(ByRef dtSearchIndexSeiten As DataTable, strSearch As String, strIDArtikel As String) As String

        DoSearchIndexSeiten = ""

        Dim dtSearchIndexSeitenResult As DataTable = New DataTable

        Dim mycmd As OleDbCommand
        Dim myadapter As OleDbDataAdapter

        Dim row As DataRow
        Dim rowNew As DataRow
        Dim intSeite As Long
        Dim mySelect As String
        Dim strSearch1 As String
        Dim strSearch2 As String
        Dim lngSearch As Long
        Dim arrSearch() As String


        myConn = New OleDbConnection(strConnectionSeitenIndexRead)
        Try
            myConn.Open()
        Catch x As Exception
            MsgBox(x.Message)
            Return DoSearchIndexSeiten
        End Try


        strSearch1 = ""
        strSearch2 = ""

        ' "*" counts as a word separator for the split. Empty words from adjacent separators
        ' are dropped.
        strSearch1 = Replace(strSearch, "*", " ")

        arrSearch = strSearch1.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        lngSearch = 0
        ' For example, "alpha*beta gamma" gives the words alpha, beta and gamma, and the phrase
        ' pattern "%alpha%beta%gamma%".
        strSearch1 = Replace(strSearch, " ", "%")
        strSearch1 = Replace(strSearch1, "*", "%")

        ' These columns are added outside any Try, so the caller's table must not have them yet.
        dtSearchIndexSeiten.Columns.Add("IDArtikel", Type.GetType("System.String"))
        dtSearchIndexSeiten.Columns.Add("Seite", Type.GetType("System.Int64"))
        dtSearchIndexSeiten.Columns.Add("Wort", Type.GetType("System.String"))

        Try
            ' Fill appends to an existing table, so a new table for each query keeps its result
            ' apart from the previous one. Query errors are ignored and simply add no rows.
            dtSearchIndexSeitenResult.Dispose()
            dtSearchIndexSeitenResult = New DataTable

            mySelect = "SELECT IDArtikel, Seite"
            mySelect += " FROM staArtikelInhaltSeiten"
            mySelect += " WHERE IDArtikel = ? AND Inhalt Like ?"
            mycmd = New OleDbCommand(mySelect, myConn)
            mycmd.Parameters.AddWithValue("@IDArtikel", strIDArtikel)
            mycmd.Parameters.AddWithValue("@Inhalt", "%" & strSearch1 & "%")

            myadapter = New OleDbDataAdapter(mycmd)
            myadapter.Fill(dtSearchIndexSeitenResult)
        Catch ex As Exception

        Finally
            myadapter.Dispose()
            mycmd.Dispose()
        End Try
        For Each row In dtSearchIndexSeitenResult.Rows
            rowNew = dtSearchIndexSeiten.NewRow
            rowNew.BeginEdit()
            rowNew("IDArtikel") = row("IDArtikel")
            rowNew("Seite") = row("Seite")
            rowNew("Wort") = strSearch
            rowNew.EndEdit()
            dtSearchIndexSeiten.Rows.Add(rowNew)
        Next


        ' Per-word queries run only for two or more words, since a single word would repeat the
        ' phrase query.
        If arrSearch.Length > 1 Then
            For Each strWord As String In arrSearch
                strSearch2 = strWord


                Try
                    dtSearchIndexSeitenResult.Dispose()
                    dtSearchIndexSeitenResult = New DataTable

                    mySelect = "SELECT IDArtikel, Seite"
                    mySelect += " FROM staArtikelInhaltSeiten"
                    mySelect += " WHERE IDArtikel = ? AND Inhalt Like ?"
                    mycmd = New OleDbCommand(mySelect, myConn)
                    mycmd.Parameters.AddWithValue("@IDArtikel", strIDArtikel)
                    mycmd.Parameters.AddWithValue("@Inhalt", "%" & strSearch2 & "%")

                    myadapter = New OleDbDataAdapter(mycmd)
                    myadapter.Fill(dtSearchIndexSeitenResult)
                Catch ex As Exception

                Finally
                    myadapter.Dispose()
                    mycmd.Dispose()
                End Try
                For Each row In dtSearchIndexSeitenResult.Rows
                    rowNew = dtSearchIndexSeiten.NewRow
                    rowNew.BeginEdit()
                    rowNew("IDArtikel") = row("IDArtikel")
                    rowNew("Seite") = row("Seite")
                    rowNew("Wort") = strSearch2
                    rowNew.EndEdit()
                    dtSearchIndexSeiten.Rows.Add(rowNew)
                Next
            Next
        End If

        dtSearchIndexSeitenResult.Dispose()
        myConn.Close()
        myConn.Dispose()


        Return DoSearchIndexSeiten

    End Function

End Module

Imports Mono.Data.Sqlite

''' <summary>
''' Test data: a data folder made from the program's own template databases (MakeExtractDB), filled
''' with a few rows, and small PDF documents.
''' </summary>
Public Module TestData

    ''' <summary>
    ''' IDProduktgruppe is the text key of the product group row that MakeDataFolder writes. The
    ''' group tree, keyword and CD production rows refer to it. IDINTProduktgruppe is the numeric
    ''' group stored in both vgProduktgruppe and staLizenzen, so the licence row and the data agree.
    ''' The CD update tests hand this same number to the form as the licensed group.
    ''' </summary>
    Public Const IDProduktgruppe As String = "PG-1"
    Public Const IDINTProduktgruppe As Long = 7

    ''' <summary>A new temp folder holding MISALOR2.fgd, FGSVIG.fgd and FGSVIS.fgd from the templates.</summary>
    Public Function MakeEmptyDataFolder() As String
        ' The 32-digit GUID in "N" form gives each call its own folder, so repeated or parallel
        ' tests do not share database files.
        Dim strPfad As String = Path.Combine(Path.GetTempPath(), "seltatia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPfad)
        For Each strName As String In {"MISALOR2", "FGSVIG", "FGSVIS"}
            ' MakeExtractDB writes each template database under the name <name>.fgd. The assert
            ' stops the test as soon as a template fails, rather than letting the INSERTs fail
            ' later on a missing file.
            Assert.True(SeltaTia.modExtractDBFile.MakeExtractDB(strName, strPfad, strName & ".fgd"))
        Next
        Return strPfad
    End Function

    ''' <summary>
    ''' A data folder with one product group, a licence row with made-up keys, a group tree, three
    ''' articles (A1 and A2 valid, A3 withdrawn) with their PDFs, keywords, news and the page index.
    ''' </summary>
    Public Function MakeDataFolder() As String
        Dim strPfad As String = MakeEmptyDataFolder()
        ' Date.Today has a zero time, so this gives text such as "2024-05-01 00:00:00", the same
        ' shape as the other timestamps in the rows.
        Dim heute As String = Date.Today.ToString("yyyy-MM-dd HH:mm:ss")
        ' The rows build a product group and a two-level tree, with G-1 under the product group
        ' and G-2 under G-1. All three articles hang on G-2. A-3 alone has an Ausserkraftdatum.
        ' Keyword S-1 is tied only to A-1. The news row runs from 2000 to 2099, so it is current
        ' on any test day.
        Exec(strPfad, "MISALOR2",
             "INSERT INTO vgProduktgruppe VALUES ('" & IDProduktgruppe & "', " & IDINTProduktgruppe & ", 'MISALOR Test', 'Testdaten', 1, 1, 0, 0)",
             "INSERT INTO staLizenzen (IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, IDLizenzart, IDINTProduktgruppe) VALUES ('L-1', 1001, 'Muster GmbH', 'Köln', 'ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-12345', 'REG-XYZ', 'FREI-XYZ', 1, " & IDINTProduktgruppe & ")",
             "INSERT INTO vgArtikelGruppe VALUES ('G-1', '" & IDProduktgruppe & "', 'Straßenbau', '', 1, 0, 0, 0, 1)",
             "INSERT INTO vgArtikelGruppe VALUES ('G-2', 'G-1', 'Asphalt', '', 1, 0, 0, 0, 1)",
             "INSERT INTO staArtikel (IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, ArtikelDatei, ArtikelExt, Ausgabedatum, Suchbegriffe) VALUES ('A-1', '100', 'ZTV Asphalt', 1, 'Technische Vertragsbedingungen Asphalt', 'A1.pdf', 'pdf', '2020-01-01 00:00:00', 'Walzasphalt')",
             "INSERT INTO staArtikel (IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, ArtikelDatei, ArtikelExt, Ausgabedatum, Suchbegriffe) VALUES ('A-2', '200', 'TL Gestein', 2, 'Lieferbedingungen Gesteinskörnungen', 'A2.pdf', 'pdf', '2021-01-01 00:00:00', 'Splitt')",
             "INSERT INTO staArtikel (IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, ArtikelDatei, ArtikelExt, Ausgabedatum, Ausserkraftdatum, Suchbegriffe) VALUES ('A-3', '300', 'ZTV alt', 3, 'Zurückgezogene Vertragsbedingungen', 'A3.pdf', 'pdf', '2000-01-01 00:00:00', '2010-01-01 00:00:00', '')",
             "INSERT INTO staArtikelArtikelgruppen VALUES ('AG-1', 'A-1', 'G-2')",
             "INSERT INTO staArtikelArtikelgruppen VALUES ('AG-2', 'A-2', 'G-2')",
             "INSERT INTO staArtikelArtikelgruppen VALUES ('AG-3', 'A-3', 'G-2')",
             "INSERT INTO vgArtikelSuchbegriff (IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, IDProduktgruppe, Bezeichnung, Sortierung) VALUES ('S-1', '" & IDProduktgruppe & "', '" & IDProduktgruppe & "', 'Walzasphalt', 1)",
             "INSERT INTO staArtikelArtikelSuchbegriff VALUES ('AS-1', 'A-1', 'S-1')",
             "INSERT INTO staLizenzenNews VALUES ('N-1', 'Neuigkeiten', '{\rtf1 Neue Ausgabe}', '', '2000-01-01 00:00:00', '2099-12-31 00:00:00', '" & heute & "', 'Test')",
             "INSERT INTO staCDProduktion (IDCDProduktion, IDProduktgruppe, Bezeichnung, Erstelldatum, Stichdatum, LetztesStichdatum) VALUES ('CD-1', '" & IDProduktgruppe & "', 'Ausgabe', '" & heute & "', '" & heute & "', '" & heute & "')",
             "INSERT INTO vgSoftwareClient VALUES (1, 3.0)")
        ' FGSVIG holds one full-text row per article. A-3 gets none.
        Exec(strPfad, "FGSVIG",
             "INSERT INTO staArtikelInhalt (IDArtikel, Inhalt) VALUES ('A-1', 'Walzasphalt wird verdichtet. Asphaltbinder')",
             "INSERT INTO staArtikelInhalt (IDArtikel, Inhalt) VALUES ('A-2', 'Splitt und Kies')")
        ' FGSVIS holds text per page. A-1 has two pages, matching the two pages that WritePdf
        ' gives A1.pdf below.
        Exec(strPfad, "FGSVIS",
             "INSERT INTO staArtikelInhaltSeiten (IDArtikel, Seite, Inhalt) VALUES ('A-1', 1, 'Einleitung')",
             "INSERT INTO staArtikelInhaltSeiten (IDArtikel, Seite, Inhalt) VALUES ('A-1', 2, 'Walzasphalt wird verdichtet')",
             "INSERT INTO staArtikelInhaltSeiten (IDArtikel, Seite, Inhalt) VALUES ('A-2', 1, 'Splitt und Kies')")
        WritePdf(Path.Combine(strPfad, "A1.pdf"), "ZTV Asphalt", {"Einleitung", "Walzasphalt wird verdichtet"})
        WritePdf(Path.Combine(strPfad, "A2.pdf"), "TL Gestein", {"Splitt und Kies"})
        ' The text uses "ue" rather than "ü" because WritePdf writes ASCII, which would turn "ü"
        ' into "?".
        WritePdf(Path.Combine(strPfad, "A3.pdf"), "ZTV alt", {"Zurueckgezogen"})
        Return strPfad
    End Function

    ''' <summary>Runs SQL statements on one database of the folder.</summary>
    Public Sub Exec(strPfad As String, strDB As String, ParamArray strSQL As String())
        ' Each call opens its own connection to <folder>\<db>.fgd and disposes it. No handle stays
        ' open while the program under test uses the same file.
        Using conn As New SqliteConnection("Data Source=" & Path.Combine(strPfad, strDB & ".fgd"))
            conn.Open()
            ' The statements run in the order given, each as its own command and outside a
            ' transaction. A failing statement throws, and the statements before it stay applied.
            For Each s As String In strSQL
                Using cmd As New SqliteCommand(s, conn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Reads one value from a database of the folder.</summary>
    Public Function Scalar(strPfad As String, strDB As String, strSQL As String) As Object
        Using conn As New SqliteConnection("Data Source=" & Path.Combine(strPfad, strDB & ".fgd"))
            conn.Open()
            Using cmd As New SqliteCommand(strSQL, conn)
                ' ExecuteScalar gives the first column of the first row, or Nothing when no row
                ' matches. COUNT(*) comes back as a Long, which is why the tests compare against
                ' 0L.
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Writes a small PDF with one text line per page and the given title.</summary>
    Public Sub WritePdf(strDatei As String, strTitel As String, seiten As String())
        ' Object numbering: 1 is the catalog, 2 the page tree and 3 the font. Page i is object
        ' 4+2i and its content stream is 5+2i. The info dictionary comes last. For two pages this
        ' gives pages 4 and 6, streams 5 and 7, and info 8.
        Dim objs As New List(Of String)
        Dim n As Integer = seiten.Length
        objs.Add("<< /Type /Catalog /Pages 2 0 R >>")
        ' Kids lists only the page objects; for n = 2 it reads "4 0 R 6 0 R".
        Dim kids As String = String.Join(" ", Enumerable.Range(0, n).Select(Function(i) (4 + i * 2) & " 0 R"))
        objs.Add("<< /Type /Pages /Kids [" & kids & "] /Count " & n & " >>")
        objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>")
        For i As Integer = 0 To n - 1
            ' The page text goes unescaped into a PDF string, so a page text must not contain
            ' unbalanced parentheses or backslashes.
            Dim inhalt As String = "BT /F1 18 Tf 72 720 Td (" & seiten(i) & ") Tj ET"
            objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + i * 2) & " 0 R >>")
            ' /Length counts characters. That equals the byte count because the whole file is
            ' ASCII.
            objs.Add("<< /Length " & inhalt.Length & " >>" & vbLf & "stream" & vbLf & inhalt & vbLf & "endstream")
        Next
        objs.Add("<< /Title (" & strTitel & ") >>")
        Dim sb As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i As Integer = 0 To objs.Count - 1
            ' The offset is taken before each object is appended. With ASCII only, the character
            ' position is the byte offset the xref needs. The 9-character header "%PDF-1.4" plus
            ' LF puts object 1 at offset 9.
            offsets.Add(sb.Length)
            sb.Append((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = sb.Length
        ' The subsection starts at object 0 and has objs.Count+1 entries. Entry 0 is the free head
        ' with generation 65535. Every entry is exactly 20 bytes: 10 offset digits, space, 5
        ' digits, space, "n", space, LF.
        sb.Append("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o As Integer In offsets
            sb.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        ' /Size equals the xref entry count, /Root is the catalog (object 1), and /Info is the
        ' last object, which holds the title.
        sb.Append("trailer" & vbLf & "<< /Size " & (objs.Count + 1) & " /Root 1 0 R /Info " & objs.Count & " 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        File.WriteAllText(strDatei, sb.ToString(), Text.Encoding.ASCII)
    End Sub

    ''' <summary>Lets the program's events run until the condition holds (at most 30 s), and asserts it.</summary>
    Public Sub Warten(bedingung As Func(Of Boolean))
        Assert.True(Bis(bedingung))
    End Sub

    ''' <summary>
    ''' Lets the program's events run until the condition holds or the time is up, and gives the
    ''' condition; for a modal loop, where a failed assertion would not reach the test.
    ''' </summary>
    Public Function Bis(bedingung As Func(Of Boolean), Optional sekunden As Integer = 30) As Boolean
        Dim ende As Date = Now.AddSeconds(sekunden)
        ' DoEvents runs the messages queued on the test thread, such as MsgBoxAntwort's timer and
        ' a BackgroundWorker's progress and completion events. The 20 ms sleep keeps the loop from
        ' spinning.
        While Not bedingung() AndAlso Now < ende
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' A last round of events and a fresh evaluation mean a condition that turns true right at
        ' the deadline still counts.
        System.Windows.Forms.Application.DoEvents()
        Return bedingung()
    End Function

End Module

' Stands in for O2S PDFView4NET (O2S.Components.PDFView4NET.dll): the document, its pages,
' bookmarks, links and printing. Reading the PDF is handed on to PdfPig (Apache-2.0); a page is
' kept as its words and link areas, in points from the top left corner of the unrotated page.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports O2S.Components.PDFView4NET.Actions
Imports O2S.Components.PDFView4NET.Annotations
Imports UglyToad.PdfPig

Namespace O2S.Components.PDFView4NET

    Public Enum PDFPageLayout
        SinglePage
    End Enum

    Public Enum PDFPageMode
        UseNone
    End Enum

    Public Class PDFDocument
        Inherits Component

        Private pig As UglyToad.PdfPig.PdfDocument

        ''' <summary>
        ''' This and the next six properties are only stored, and no code in this stub reads them;
        ''' PDFView4NET uses the serial number as its license key.
        ''' </summary>
        Public Property SerialNumber As String
        Public Property DelayedLoadForFileAttachments As Boolean
        Public Property IncrementalLoad As Boolean
        Public Property PrerenderDocumentPages As Boolean
        Public Property Metadata As Object
        Public Property PageLayout As PDFPageLayout
        Public Property PageMode As PDFPageMode
        Public ReadOnly Property Pages As New List(Of PDFPage)
        Public ReadOnly Property Bookmarks As New List(Of PDFBookmark)
        Public ReadOnly Property DocumentInformation As New PDFDocumentInformation

        Friend Event Geladen As EventHandler

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub Load(ByVal fileName As String)
            Laden(File.ReadAllBytes(fileName))
        End Sub

        ' The stream is read whole from its start, wherever its position stands.
        Public Sub Load(ByVal stream As Stream)
            Dim ms As New MemoryStream()
            If stream.CanSeek Then stream.Position = 0
            stream.CopyTo(ms)
            Laden(ms.ToArray())
        End Sub

        Private Sub Laden(ByVal daten As Byte())
            Dim neu = UglyToad.PdfPig.PdfDocument.Open(daten)
            If pig IsNot Nothing Then pig.Dispose()
            pig = neu
            Pages.Clear()
            For i = 1 To pig.NumberOfPages
                Pages.Add(New PDFPage(Me, i))
            Next
            DocumentInformation.Title = pig.Information.Title
            DocumentInformation.Author = pig.Information.Author
            DocumentInformation.Subject = pig.Information.Subject
            Bookmarks.Clear()
            Dim outline As Outline.Bookmarks = Nothing
            If pig.TryGetBookmarks(outline, False) Then
                For Each knoten In outline.Roots
                    Bookmarks.Add(New PDFBookmark(knoten))
                Next
            End If
            RaiseEvent Geladen(Me, EventArgs.Empty)
        End Sub

        Friend Function PigSeite(ByVal nummer As Integer) As Content.Page
            Return pig.GetPage(nummer)
        End Function

        ' Prints the chosen pages (all, or From to To) as their text; copies are the printer's.
        Public Sub Print(ByVal settings As Printing.PDFPrintSettings)
            Dim ps = settings.PrinterSettings
            Dim nr = 0, bis = Pages.Count - 1
            If ps.PrintRange = PrintRange.SomePages Then nr = ps.FromPage - 1 : bis = Math.Min(ps.ToPage, Pages.Count) - 1
            Using pd As New PrintDocument()
                pd.PrinterSettings = ps
                AddHandler pd.PrintPage,
                    Sub(s, e)
                        Dim seite = Pages(nr)
                        Dim r As RectangleF = If(settings.PageScaling = Printing.PageScaling.FitToPrinterMargins, e.MarginBounds, e.PageBounds)
                        ' the page is fitted into r (printer units are 1/100 inch)
                        Dim groesse = seite.Anzeigegroesse(1)
                        Dim f = Math.Min(r.Width / groesse.Width, r.Height / groesse.Height)
                        Dim m = seite.Abbildung(f)
                        m.Translate(r.X, r.Y, MatrixOrder.Append)
                        seite.Zeichnen(e.Graphics, m, Nothing, Nothing)
                        nr += 1
                        e.HasMorePages = nr <= bis
                    End Sub
                If nr <= bis Then pd.Print()
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso pig IsNot Nothing Then pig.Dispose() : pig = Nothing
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' Only title, author and subject are kept here, whereas PDFView4NET also exposes the other
    ''' entries of the document's info dictionary, such as keywords, creator and producer.
    ''' </summary>
    Public Class PDFDocumentInformation
        Public Property Title As String
        Public Property Author As String
        Public Property Subject As String
    End Class

    Public Class PDFBookmark
        Public Property Title As String
        Public ReadOnly Property Bookmarks As New List(Of PDFBookmark)
        ' zero-based page the bookmark leads to, -1 for none in this document
        Friend ReadOnly Seite As Integer = -1

        Friend Sub New(ByVal knoten As Outline.BookmarkNode)
            Title = knoten.Title
            Dim ziel = TryCast(knoten, Outline.DocumentBookmarkNode)
            If ziel IsNot Nothing Then Seite = ziel.PageNumber - 1
            For Each kind In knoten.Children
                Bookmarks.Add(New PDFBookmark(kind))
            Next
        End Sub
    End Class

    Public Class PDFPage
        Private ReadOnly dokument As PDFDocument
        Private ReadOnly nummer As Integer
        Private gelesen As Boolean
        Private breite, hoehe As Double
        Private drehung As Integer

        ' words of the page and the links on it
        Friend Woerter As New List(Of KeyValuePair(Of String, RectangleF))
        Friend Schriftgroessen As New List(Of Single)
        Friend Links As New List(Of KeyValuePair(Of RectangleF, PDFLinkAnnotation))

        Friend Event Gedreht As EventHandler

        Friend Sub New(ByVal doc As PDFDocument, ByVal nr As Integer)
            dokument = doc
            nummer = nr
        End Sub

        Public Property Rotation As Integer
            Get
                Lesen()
                Return drehung
            End Get
            Set(ByVal value As Integer)
                Lesen()
                drehung = ((value Mod 360) + 360) Mod 360
                RaiseEvent Gedreht(Me, EventArgs.Empty)
            End Set
        End Property

        Friend Sub Lesen()
            If gelesen Then Return
            gelesen = True
            Dim p = dokument.PigSeite(nummer)
            breite = p.Width : hoehe = p.Height : drehung = p.Rotation.Value
            For Each w In p.GetWords()
                Dim b = w.BoundingBox
                Woerter.Add(New KeyValuePair(Of String, RectangleF)(w.Text, New RectangleF(CSng(b.Left), CSng(hoehe - b.Top), CSng(b.Width), CSng(b.Height))))
                Schriftgroessen.Add(CSng(If(w.Letters.Count > 0 AndAlso w.Letters(0).PointSize > 0, w.Letters(0).PointSize, b.Height)))
            Next
            For Each a In p.GetAnnotations()
                If a.Type = UglyToad.PdfPig.Annotations.AnnotationType.Link AndAlso a.Action IsNot Nothing Then
                    Dim b = a.Rectangle
                    Links.Add(New KeyValuePair(Of RectangleF, PDFLinkAnnotation)(New RectangleF(CSng(b.Left), CSng(hoehe - b.Top), CSng(b.Width), CSng(b.Height)), New PDFLinkAnnotation(PDFAction.Aus(a.Action))))
                End If
            Next
        End Sub

        ' size of the page as shown (turned by Rotation), in points times scale
        Friend Function Anzeigegroesse(ByVal scale As Double) As SizeF
            Lesen()
            If drehung = 90 OrElse drehung = 270 Then Return New SizeF(CSng(hoehe * scale), CSng(breite * scale))
            Return New SizeF(CSng(breite * scale), CSng(hoehe * scale))
        End Function

        ' maps page points to the shown page (origin top left), scaled and turned clockwise
        Friend Function Abbildung(ByVal scale As Double) As Matrix
            Dim g = Anzeigegroesse(scale)
            Dim m As New Matrix()
            m.Translate(g.Width / 2, g.Height / 2)
            m.Rotate(drehung)
            m.Scale(CSng(scale), CSng(scale))
            m.Translate(CSng(-breite / 2), CSng(-hoehe / 2))
            Return m
        End Function

        ' draws the page: white sheet, marked words (hits, selection) and the words
        Friend Sub Zeichnen(ByVal g As System.Drawing.Graphics, ByVal m As Matrix, ByVal treffer As ICollection(Of Integer), ByVal auswahl As ICollection(Of Integer))
            ' PDFView4NET renders the page's own content. This stub shows only the words extracted
            ' from the page, in a generic sans-serif font on a white sheet, so images, vector
            ' graphics and the page's fonts are not drawn.
            Lesen()
            Dim alt = g.Transform
            g.Transform = m
            g.FillRectangle(Brushes.White, 0, 0, CSng(breite), CSng(hoehe))
            Using gelb As New SolidBrush(Color.FromArgb(128, Color.Yellow)), blau As New SolidBrush(Color.FromArgb(96, Color.SteelBlue))
                For i = 0 To Woerter.Count - 1
                    If treffer IsNot Nothing AndAlso treffer.Contains(i) Then g.FillRectangle(gelb, Woerter(i).Value)
                    If auswahl IsNot Nothing AndAlso auswahl.Contains(i) Then g.FillRectangle(blau, Woerter(i).Value)
                Next
            End Using
            ' the words are drawn at their shown size under the map without its scale: libgdiplus
            ' fails on text the map itself scales far (12 pt at 6400 %), not on as large a font
            Dim s = CSng(Math.Sqrt(m.Elements(0) ^ 2 + m.Elements(1) ^ 2))
            Dim ohneMassstab = m.Clone()
            ohneMassstab.Scale(1 / s, 1 / s)
            g.Transform = ohneMassstab
            Dim schriften As New Dictionary(Of Single, Font)
            For i = 0 To Woerter.Count - 1
                Dim gr = Math.Max(1, CSng(Math.Round(Schriftgroessen(i))))
                If Not schriften.ContainsKey(gr) Then schriften(gr) = New Font(FontFamily.GenericSansSerif, gr * s, GraphicsUnit.World)
                Dim r = Woerter(i).Value
                g.DrawString(Woerter(i).Key, schriften(gr), Brushes.Black, r.X * s, (r.Bottom - gr) * s)
            Next
            For Each f In schriften.Values
                f.Dispose()
            Next
            g.Transform = alt
        End Sub
    End Class

End Namespace

Namespace O2S.Components.PDFView4NET.Actions

    Public Class PDFAction
        Public ReadOnly Property Type As UglyToad.PdfPig.Actions.ActionType
        ' zero-based target page of a GoTo action, else -1
        Friend Seite As Integer = -1

        Friend Sub New(ByVal typ As UglyToad.PdfPig.Actions.ActionType)
            Type = typ
        End Sub

        Friend Shared Function Aus(ByVal a As UglyToad.PdfPig.Actions.PdfAction) As PDFAction
            If TypeOf a Is UglyToad.PdfPig.Actions.LaunchAction Then Return New PDFLaunchAction With {.FileName = CType(a, UglyToad.PdfPig.Actions.LaunchAction).FileName}
            If TypeOf a Is UglyToad.PdfPig.Actions.UriAction Then Return New PDFUriAction With {.URI = CType(a, UglyToad.PdfPig.Actions.UriAction).Uri}
            Dim neu As New PDFAction(a.Type)
            Dim gehe = TryCast(a, UglyToad.PdfPig.Actions.GoToAction)
            If gehe IsNot Nothing AndAlso gehe.Destination IsNot Nothing Then neu.Seite = gehe.Destination.PageNumber - 1
            Return neu
        End Function
    End Class

    Public Class PDFLaunchAction
        Inherits PDFAction
        Public Property FileName As String
        Friend Sub New()
            MyBase.New(UglyToad.PdfPig.Actions.ActionType.Launch)
        End Sub
    End Class

    Public Class PDFUriAction
        Inherits PDFAction
        Public Property URI As String
        Friend Sub New()
            MyBase.New(UglyToad.PdfPig.Actions.ActionType.URI)
        End Sub
    End Class

End Namespace

Namespace O2S.Components.PDFView4NET.Annotations

    Public Class PDFLinkAnnotation
        Public ReadOnly Property Action As PDFAction
        Friend Sub New(ByVal a As PDFAction)
            Action = a
        End Sub
    End Class

End Namespace

Namespace O2S.Components.PDFView4NET.Printing

    Public Enum PageScaling
        FitToPrinterMargins
    End Enum

    Public Class PDFPrintSettings
        Public Property PageScaling As PageScaling
        Friend ReadOnly PrinterSettings As PrinterSettings
        Public Sub New(ByVal printerSettings As PrinterSettings)
            Me.PrinterSettings = printerSettings
        End Sub
    End Class

End Namespace

' Stands in for the page view of O2S PDFView4NET (PDFPageView). Not a renderer: it shows the
' current page's words at their places (zoom scales them), marks search hits, selects text with
' the mouse in TextSelect mode, zooms to a marked area in ZoomMarquee mode and runs links on a
' click.
Imports System.Drawing.Drawing2D
Imports O2S.Components.PDFView4NET.Annotations
Imports O2S.Components.PDFView4NET.Text

Namespace O2S.Components.PDFView4NET

    Public Enum PDFPageDisplayLayout
        DocumentDefault
        SinglePage
        OneColumn
        TwoColumnLeft
    End Enum

    Public Enum PDFZoomMode
        FitWidth
        FitHeight
        FitVisible
    End Enum

    Public Enum UserInteractiveWorkMode
        None
        PanAndScan
        TextSelect
        ZoomMarquee
        ZoomDynamic
    End Enum

    Public Enum PDFRenderingProgressDisplayMode
        None
    End Enum

    Public Class AfterTextSelectEventArgs
        Inherits EventArgs
        Public ReadOnly Property TextSelection As PDFTextSelection
        Friend Sub New(ByVal auswahl As PDFTextSelection)
            TextSelection = auswahl
        End Sub
    End Class

    Public Class BeforeLinkExecuteEventArgs
        Inherits EventArgs
        Public ReadOnly Property Link As PDFLinkAnnotation
        Public Property Cancel As Boolean
        Friend Sub New(ByVal l As PDFLinkAnnotation)
            Link = l
        End Sub
    End Class

    Public Class PDFPageView
        Inherits ScrollableControl

        Private doc As PDFDocument
        Private seiteNr As Integer
        Private zoomWert As Double = 100
        Private zoomArt As PDFZoomMode?
        Private ReadOnly treffer As New HashSet(Of Integer)
        Private ReadOnly auswahl As New HashSet(Of Integer)
        Private ziehStart As Point?
        Private Const Rand As Integer = 10

        Public Event PageNumberChanged As EventHandler
        Public Event ZoomChanged As EventHandler
        Public Event AfterTextSelect(ByVal sender As Object, ByVal e As AfterTextSelectEventArgs)
        Public Event BeforeLinkExecute(ByVal sender As Object, ByVal e As BeforeLinkExecuteEventArgs)

        Public Property WorkMode As UserInteractiveWorkMode
        Public Property PageDisplayLayout As PDFPageDisplayLayout
        Public Property TextSelectionColor As Color
        Public Property CacheRenderedPages As Boolean
        Public Property DefaultEllipseAnnotationBorderWidth As Double
        Public Property DefaultInkAnnotationWidth As Double
        Public Property DefaultRectangleAnnotationBorderWidth As Double
        Public Property DownscaleLargeImages As Boolean
        Public Property EnableRepeatedKeys As Boolean
        Public Property HorizontalPageSpacing As Integer
        Public Property VerticalPageSpacing As Integer
        Public Property RenderingProgressColor As Color
        Public Property RenderingProgressDisplay As PDFRenderingProgressDisplayMode
        Public Property RequiredFormFieldHighlightColor As Color
        Public Property SubstituteFonts As Object

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property Document As PDFDocument
            Get
                Return doc
            End Get
            Set(ByVal value As PDFDocument)
                If doc IsNot Nothing Then RemoveHandler doc.Geladen, AddressOf DokumentGeladen
                doc = value
                If doc IsNot Nothing Then AddHandler doc.Geladen, AddressOf DokumentGeladen
                DokumentGeladen(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub DokumentGeladen(ByVal sender As Object, ByVal e As EventArgs)
            For Each p In If(doc Is Nothing, New List(Of PDFPage), doc.Pages)
                RemoveHandler p.Gedreht, AddressOf Neuaufbau
                AddHandler p.Gedreht, AddressOf Neuaufbau
            Next
            seiteNr = -1
            PageNumber = 0
        End Sub

        Private ReadOnly Property Seite As PDFPage
            Get
                If doc Is Nothing OrElse seiteNr < 0 OrElse seiteNr >= doc.Pages.Count Then Return Nothing
                Return doc.Pages(seiteNr)
            End Get
        End Property

        ' zero-based
        Public Property PageNumber As Integer
            Get
                Return Math.Max(seiteNr, 0)
            End Get
            Set(ByVal value As Integer)
                If doc Is Nothing OrElse doc.Pages.Count = 0 Then seiteNr = value : Return
                value = Math.Max(0, Math.Min(value, doc.Pages.Count - 1))
                If value = seiteNr Then Return
                seiteNr = value
                treffer.Clear() : auswahl.Clear()
                Neuaufbau(Me, EventArgs.Empty)
                AutoScrollPosition = Point.Empty
                RaiseEvent PageNumberChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub GoToFirstPage()
            PageNumber = 0
        End Sub

        Public Sub GoToPrevPage()
            PageNumber = PageNumber - 1
        End Sub

        Public Sub GoToNextPage()
            PageNumber = PageNumber + 1
        End Sub

        Public Sub GoToLastPage()
            If doc IsNot Nothing Then PageNumber = doc.Pages.Count - 1
        End Sub

        ' percent
        Public Property Zoom As Double
            Get
                Return zoomWert
            End Get
            Set(ByVal value As Double)
                zoomArt = Nothing
                ZoomSetzen(value)
            End Set
        End Property

        Public WriteOnly Property ZoomMode As PDFZoomMode
            Set(ByVal value As PDFZoomMode)
                zoomArt = value
                Neuaufbau(Me, EventArgs.Empty)
            End Set
        End Property

        Public WriteOnly Property ScrollPosition As Point
            Set(ByVal value As Point)
                AutoScrollPosition = value
            End Set
        End Property

        Private Sub ZoomSetzen(ByVal wert As Double)
            If wert <= 0 Then Return
            Dim alt = zoomWert
            zoomWert = wert
            AutoScrollMinSize = If(Seite Is Nothing, Size.Empty, Size.Ceiling(Seite.Anzeigegroesse(Massstab)) + New Size(2 * Rand, 2 * Rand))
            Invalidate()
            If alt <> wert Then RaiseEvent ZoomChanged(Me, EventArgs.Empty)
        End Sub

        ' pixels per point
        Private ReadOnly Property Massstab As Double
            Get
                Return zoomWert / 100 * 96 / 72
            End Get
        End Property

        ' the zoom mode is applied again whenever the page or the size changes
        Private Sub Neuaufbau(ByVal sender As Object, ByVal e As EventArgs)
            Dim wert = zoomWert
            If zoomArt.HasValue AndAlso Seite IsNot Nothing Then
                Dim g = Seite.Anzeigegroesse(96 / 72)
                Dim fb = (ClientSize.Width - 2 * Rand - SystemInformation.VerticalScrollBarWidth) / g.Width
                Dim fh = (ClientSize.Height - 2 * Rand) / g.Height
                Dim f = If(zoomArt.Value = PDFZoomMode.FitWidth, fb, If(zoomArt.Value = PDFZoomMode.FitHeight, fh, Math.Min(fb, fh)))
                If f > 0 Then wert = f * 100
            End If
            ZoomSetzen(wert)
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            If zoomArt.HasValue Then Neuaufbau(Me, e)
        End Sub

        Private Function Abbildung() As Matrix
            Dim m = Seite.Abbildung(Massstab)
            m.Translate(AutoScrollPosition.X + Rand, AutoScrollPosition.Y + Rand, MatrixOrder.Append)
            Return m
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Seite Is Nothing Then Return
            Seite.Zeichnen(e.Graphics, Abbildung(), treffer, auswahl)
        End Sub

        ' marks every place of the text on the current page
        Public Sub SearchText(ByVal text As String, ByVal mode As PDFHighlightSearchResultsMode)
            treffer.Clear()
            If Seite IsNot Nothing AndAlso Not String.IsNullOrEmpty(text) Then
                Seite.Lesen()
                ' the page's words joined by blanks, with the word each character belongs to
                Dim sb As New System.Text.StringBuilder()
                Dim wortVon As New List(Of Integer)
                For i = 0 To Seite.Woerter.Count - 1
                    If i > 0 Then sb.Append(" "c) : wortVon.Add(i)
                    sb.Append(Seite.Woerter(i).Key)
                    wortVon.AddRange(Enumerable.Repeat(i, Seite.Woerter(i).Key.Length))
                Next
                Dim s = sb.ToString(), pos = s.IndexOf(text, StringComparison.CurrentCultureIgnoreCase)
                While pos >= 0
                    For k = pos To pos + text.Length - 1
                        treffer.Add(wortVon(k))
                    Next
                    pos = s.IndexOf(text, pos + Math.Max(text.Length, 1), StringComparison.CurrentCultureIgnoreCase)
                End While
            End If
            Invalidate()
        End Sub

        Public Sub ClearSearch()
            treffer.Clear()
            Invalidate()
        End Sub

        ' mouse point in page points
        Private Function Seitenpunkt(ByVal p As Point) As PointF
            Dim m = Abbildung()
            m.Invert()
            Dim pts = {New PointF(p.X, p.Y)}
            m.TransformPoints(pts)
            Return pts(0)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            If e.Button = MouseButtons.Left Then ziehStart = e.Location
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not ziehStart.HasValue OrElse WorkMode <> UserInteractiveWorkMode.TextSelect OrElse Seite Is Nothing Then Return
            Dim a = Seitenpunkt(ziehStart.Value), b = Seitenpunkt(e.Location)
            Dim r = RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
            auswahl.Clear()
            For i = 0 To Seite.Woerter.Count - 1
                If Seite.Woerter(i).Value.IntersectsWith(r) Then auswahl.Add(i)
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not ziehStart.HasValue OrElse Seite Is Nothing Then Return
            Dim start = ziehStart.Value
            ziehStart = Nothing
            If Math.Abs(e.X - start.X) + Math.Abs(e.Y - start.Y) < 4 Then
                auswahl.Clear()
                Invalidate()
                LinkAusfuehren(Seitenpunkt(e.Location))
            ElseIf WorkMode = UserInteractiveWorkMode.ZoomMarquee Then
                ' the marked area is zoomed to fill the view
                Dim r = Rectangle.FromLTRB(Math.Min(start.X, e.X), Math.Min(start.Y, e.Y), Math.Max(start.X, e.X), Math.Max(start.Y, e.Y))
                Dim f = Math.Min((ClientSize.Width - 2 * Rand) / Math.Max(r.Width, 1), (ClientSize.Height - 2 * Rand) / Math.Max(r.Height, 1))
                Dim links = (r.X - AutoScrollPosition.X - Rand) * f, oben = (r.Y - AutoScrollPosition.Y - Rand) * f
                Zoom = zoomWert * f
                AutoScrollPosition = New Point(CInt(links), CInt(oben))
            ElseIf WorkMode = UserInteractiveWorkMode.TextSelect AndAlso auswahl.Count > 0 Then
                ' selected words in page order, a new line where the line changes
                Dim sb As New System.Text.StringBuilder()
                Dim vorher As RectangleF? = Nothing
                For Each i In auswahl.OrderBy(Function(x) x)
                    Dim r = Seite.Woerter(i).Value
                    If vorher.HasValue Then sb.Append(If(Math.Abs(r.Bottom - vorher.Value.Bottom) > r.Height / 2, vbCrLf, " "))
                    sb.Append(Seite.Woerter(i).Key)
                    vorher = r
                Next
                RaiseEvent AfterTextSelect(Me, New AfterTextSelectEventArgs(New PDFTextSelection(sb.ToString())))
            End If
        End Sub

        ' a GoTo link the handler does not cancel moves to its page
        Private Sub LinkAusfuehren(ByVal p As PointF)
            For Each l In Seite.Links
                If l.Key.Contains(p) Then
                    Dim args As New BeforeLinkExecuteEventArgs(l.Value)
                    RaiseEvent BeforeLinkExecute(Me, args)
                    If Not args.Cancel AndAlso l.Value.Action.Seite >= 0 Then PageNumber = l.Value.Action.Seite
                    Return
                End If
            Next
        End Sub
    End Class

End Namespace

Namespace O2S.Components.PDFView4NET.Text

    Public Enum PDFHighlightSearchResultsMode
        AllResults
    End Enum

    Public Class PDFTextSelection
        Public ReadOnly Property Text As String
        Friend Sub New(ByVal t As String)
            Text = t
        End Sub
    End Class

End Namespace

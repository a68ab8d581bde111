' Stands in for O2S PDF4NET (O2S.Components.PDF4NET.dll): open a PDF from a stream, draw text on
' its pages and save it. The work is handed on to PDFsharp 6.2 (MIT).
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf.IO

Namespace O2S.Components.PDF4NET

    Public Class PDFDocument
        Private ReadOnly dok As PdfSharp.Pdf.PdfDocument

        Public Property SerialNumber As String
        Public ReadOnly Property Pages As New List(Of PDFPage)

        ' The stream is read whole from its start, so the caller may close it afterwards.
        Public Sub New(ByVal stream As Stream)
            Dim ms As New MemoryStream()
            If stream.CanSeek Then stream.Position = 0
            stream.CopyTo(ms)
            ms.Position = 0
            dok = PdfReader.Open(ms, PdfDocumentOpenMode.Modify)
            For Each p As PdfSharp.Pdf.PdfPage In dok.Pages
                Pages.Add(New PDFPage(p))
            Next
        End Sub

        Public Sub Save(ByVal stream As Stream)
            dok.Save(stream, False)
        End Sub
    End Class

    Public Class PDFPage
        Private ReadOnly seite As PdfSharp.Pdf.PdfPage

        Public Sub New()
        End Sub

        Friend Sub New(ByVal p As PdfSharp.Pdf.PdfPage)
            seite = p
        End Sub

        Public ReadOnly Property Canvas As Graphics.PDFCanvas
            Get
                Return New Graphics.PDFCanvas(seite)
            End Get
        End Property

        Public ReadOnly Property CropBox As PDFRectangle
            Get
                ' a page without a crop box is cropped to its media box
                Dim r = If(seite.HasCropBox, seite.CropBox, seite.MediaBox)
                Return New PDFRectangle With {.Width = r.Width, .Height = r.Height}
            End Get
        End Property
    End Class

    Public Class PDFRectangle
        Public Property Width As Double
        Public Property Height As Double
    End Class

End Namespace

Namespace O2S.Components.PDF4NET.Graphics

    Public Enum PDFTextAlign
        MiddleRight
    End Enum

    Public Class PDFTextFormatOptions
        ' Angle in degrees, counterclockwise, about the top left corner of the text box.
        Public Property Orientation As Integer
    End Class

    Public Class PDFRgbColor
        Friend ReadOnly Farbe As XColor

        Public Sub New(ByVal color As Color)
            Farbe = XColor.FromArgb(color.A, color.R, color.G, color.B)
        End Sub

        Public Sub New(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte)
            Farbe = XColor.FromArgb(r, g, b)
        End Sub
    End Class

    Public Class PDFBrush
        Friend ReadOnly Pinsel As XSolidBrush

        Public Sub New(ByVal color As PDFRgbColor)
            Pinsel = New XSolidBrush(color.Farbe)
        End Sub
    End Class

    ' Coordinates are points from the top left corner of the page; angles turn counterclockwise.
    Public Class PDFCanvas
        Private ReadOnly seite As PdfSharp.Pdf.PdfPage

        Friend Sub New(ByVal p As PdfSharp.Pdf.PdfPage)
            seite = p
        End Sub

        Public Sub DrawText(ByVal text As String, ByVal font As Fonts.TrueTypeFont, ByVal pen As Object, ByVal brush As PDFBrush, ByVal x As Double, ByVal y As Double, ByVal rotation As Double, ByVal align As PDFTextAlign)
            Using gfx = XGraphics.FromPdfPage(seite, XGraphicsPdfPageOptions.Append)
                gfx.RotateAtTransform(-rotation, New XPoint(x, y))
                ' MiddleRight: the point is the right end of the text, halfway up its height.
                Dim format As New XStringFormat With {.Alignment = XStringAlignment.Far, .LineAlignment = XLineAlignment.Center}
                gfx.DrawString(text, font.XSchrift, brush.Pinsel, x, y, format)
            End Using
        End Sub

        Public Sub DrawTextBox(ByVal text As String, ByVal font As Fonts.TrueTypeFont, ByVal brush As PDFBrush, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double, ByVal options As PDFTextFormatOptions)
            Using gfx = XGraphics.FromPdfPage(seite, XGraphicsPdfPageOptions.Append)
                gfx.RotateAtTransform(-options.Orientation, New XPoint(x, y))
                Dim tf As New XTextFormatter(gfx)
                tf.DrawString(text.Replace(vbCr, ""), font.XSchrift, brush.Pinsel, New XRect(x, y, width, height), XStringFormats.TopLeft)
            End Using
        End Sub
    End Class

End Namespace

Namespace O2S.Components.PDF4NET.Graphics.Fonts

    Public Class TrueTypeFont
        Private ReadOnly familie As String
        Private ReadOnly groesse As Double

        Public Property Bold As Boolean
        Public Property Italic As Boolean

        ' The font file is read from the stream and served to PDFsharp under a name of its own.
        Public Sub New(ByVal stream As Stream, ByVal size As Double, ByVal embed As Boolean, ByVal subset As Boolean)
            Dim ms As New MemoryStream()
            stream.CopyTo(ms)
            familie = SchriftQuelle.Anmelden(ms.ToArray())
            groesse = size
        End Sub

        Public Sub New(ByVal font As TrueTypeFont, ByVal size As Double)
            familie = font.familie
            groesse = size
            Bold = font.Bold
            Italic = font.Italic
        End Sub

        Friend ReadOnly Property XSchrift As XFont
            Get
                Dim stil = If(Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(Italic, XFontStyleEx.Italic, XFontStyleEx.Regular)
                Return New XFont(familie, groesse, stil)
            End Get
        End Property
    End Class

    ' Font resolver for PDFsharp: one face per font file; bold and italic are simulated.
    Friend Class SchriftQuelle
        Implements IFontResolver

        Private Shared ReadOnly dateien As New Dictionary(Of String, Byte())
        Private Shared ReadOnly instanz As New SchriftQuelle

        Friend Shared Function Anmelden(ByVal daten As Byte()) As String
            SyncLock dateien
                Dim name = "TTF" & BitConverter.ToString(System.Security.Cryptography.MD5.Create().ComputeHash(daten)).Replace("-", "")
                dateien(name) = daten
                If GlobalFontSettings.FontResolver IsNot instanz Then GlobalFontSettings.FontResolver = instanz
                Return name
            End SyncLock
        End Function

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            If Not dateien.ContainsKey(familyName) Then Return Nothing
            Return New FontResolverInfo(familyName, isBold, isItalic)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return dateien(faceName)
        End Function
    End Class

End Namespace

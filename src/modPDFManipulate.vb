' Stamps a PDF held as a string with a personalisation line on every page and, optionally, a
' vertical watermark on both side edges. PersonalPDFString turns the string into bytes, loads them
' as a document, draws with a font embedded in the executable, saves into the caller's stream and
' turns that stream back into the ByRef string.
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDF4NET.Graphics
Imports O2S.Components.PDF4NET.Graphics.Shapes
Imports O2S.Components.PDF4NET.Graphics.Fonts
Imports System.IO
Imports System.Reflection

Module modPDFManipulate
    Public Function PDFMerge(ByVal strOriginalFile1 As String, ByVal strOriginalFile2 As String, ByVal strFilename As String) As Boolean
    End Function
    Public Function PDFSetPassword(ByVal strOriginalFile As String, ByVal strFilename As String) As Boolean
    End Function
    ''' <summary>
    ''' On any failure it shows the exception message and returns False; strPDFString is replaced
    ''' only at the end, so it then keeps its input.
    ''' </summary>
    Public Function PersonalPDFString(ByRef strPDFString As String, ByRef msPDFDok As IO.MemoryStream, ByVal strKundenname As String, Optional ByVal bolSchulversion As Boolean = False) As Boolean
        Dim bolreturn As Boolean = False
        Try
            Dim bytDokument() As Byte
            Dim strMerge As String
            Dim msPDF As IO.MemoryStream = New IO.MemoryStream
            ' Despite the name, this is the ANSI code page 1252, which gives every byte a character of
            ' its own (Encoding.Default is UTF-8 under Mono). The same encoding must turn the string
            ' into bytes here and the saved bytes back into a string below, or the binary PDF data
            ' changes.
            Dim utf8 As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
            Dim bytPDF() As Byte

            bytPDF = utf8.GetBytes(strPDFString)
            msPDF.Write(bytPDF, 0, bytPDF.Length)
            bytPDF = Nothing

            Dim emptyPage As New PDFPage

            Dim pdfDok As New PDFDocument(msPDF)

            Dim textFormatOptions As New PDFTextFormatOptions()
            textFormatOptions.Orientation = 90

            pdfDok.SerialNumber = "PDF4NET-XXXXX-XXXXX-XXXXX-XXXXX-XXXXX"

            msPDF.Close()
            msPDF = Nothing

            'einbindung des TrueTypeFont muss mit dem Punkt über den Namespace erfolgen
            ' Load the font from assembly which has a font resource.
            Dim asm As [Assembly] = [Assembly].LoadFrom(Application.ExecutablePath)
            ' A resource name that does not match the embedded file's namespace-qualified name
            ' makes GetManifestResourceStream return Nothing.
            Dim fontStream As Stream = asm.GetManifestResourceStream("SeltaTia.verdana.ttf")

            Dim fontWatermarkGoogle As New TrueTypeFont(fontStream, 8, True, True)
            fontWatermarkGoogle.Italic = True
            fontStream.Dispose()
            asm = Nothing

            Dim fontWatermarkMISALOR As New TrueTypeFont(fontWatermarkGoogle, 48)
            fontWatermarkMISALOR.Bold = True

            Dim brushText As New PDFBrush(New PDFRgbColor(Color.Black))
            Dim pdfBrushWatermark As New PDFBrush(New PDFRgbColor(180, 180, 180))

            ' strKundenname is ByVal, so this rebuilt text does not reach the caller.
            strKundenname = vbCrLf & "Personalisiert für: " & strKundenname & " am " & Now.ToShortDateString & " © " & Now.ToString("yyyy", New System.Globalization.DateTimeFormatInfo) & " MISALOR, Köln"
            For i As Long = 0 To pdfDok.Pages.Count - 1

                If bolSchulversion Then
                    pdfDok.Pages(i).Canvas.DrawText("S C H U L V E R S I O N", fontWatermarkMISALOR, Nothing, pdfBrushWatermark, 20, 0, 90, PDFTextAlign.MiddleRight)
                    ' The second copy mirrors the first at CropBox.Width - 20; on a 595-point-wide
                    ' page it sits at x 575.
                    pdfDok.Pages(i).Canvas.DrawText("S C H U L V E R S I O N", fontWatermarkMISALOR, Nothing, pdfBrushWatermark, pdfDok.Pages(i).CropBox.Width - 20, 0, 90, PDFTextAlign.MiddleRight)
                End If
                ' On an 842-point-high page the box starts at x 10 and y 822, is 822 wide and 40
                ' high, and uses the 90-degree orientation.
                pdfDok.Pages(i).Canvas.DrawTextBox(strKundenname, fontWatermarkGoogle, brushText, 10, pdfDok.Pages(i).CropBox.Height - 20, pdfDok.Pages(i).CropBox.Height - 20, 40, textFormatOptions)
            Next
            pdfDok.Save(msPDFDok)
            ' ToArray returns the whole stream from its start, so anything msPDFDok held
            ' beforehand ends up in the string too.
            bytDokument = msPDFDok.ToArray
            strMerge = utf8.GetString(bytDokument)
            strPDFString = strMerge
            bytDokument = Nothing
            bolreturn = True
        Catch ex As Exception
            MsgBox(ex.Message)
            bolreturn = False
        End Try
        Return bolreturn
    End Function
End Module

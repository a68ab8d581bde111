' Stands in for ComponentOne C1Report (C1.C1Report.4.dll): loads a report definition from XML
' and prints it with the rows of its DataTable as a plain PrintDocument.
' Definition read: <Reports><Report><Name/><Fields><Field> with Name, Section (Header, Detail or
' Footer), Text, Calculated (True: Text names a column of the row), Width (percent of the line,
' detail fields), Font ("Arial, 10pt, style=Bold"), RTF (True: Text is RTF).
' Header fields stand at the top of every page, footer fields at its bottom, and each row gives
' one detail line with the detail fields side by side.
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing.Printing
Imports System.Xml

Namespace C1.C1Report

    Public Class C1Report
        Inherits Component

        Private berichtName As String

        Public ReadOnly Property Fields As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly Property DataSource As New DataSource

        Public Sub Load(ByVal doc As XmlDocument, ByVal reportName As String)
            Dim bericht As XmlNode = Nothing
            For Each n As XmlNode In doc.SelectNodes("/Reports/Report")
                If n.SelectSingleNode("Name")?.InnerText = reportName Then bericht = n
            Next
            If bericht Is Nothing Then Throw New ArgumentException("Report '" & reportName & "' not found.")
            berichtName = reportName
            Fields.Clear()
            For Each f As XmlNode In bericht.SelectNodes("Fields/Field")
                Dim feld As New Field With {
                    .Bereich = If(f.SelectSingleNode("Section")?.InnerText, "Detail"),
                    .Text = f.SelectSingleNode("Text")?.InnerText,
                    .Berechnet = f.SelectSingleNode("Calculated")?.InnerText = "True",
                    .Rtf = f.SelectSingleNode("RTF")?.InnerText = "True",
                    .Breite = Val(f.SelectSingleNode("Width")?.InnerText)}
                Dim schrift = f.SelectSingleNode("Font")?.InnerText
                If schrift IsNot Nothing Then feld.Schrift = CType(TypeDescriptor.GetConverter(GetType(Font)).ConvertFromInvariantString(schrift), Font)
                Fields.Add(f.SelectSingleNode("Name").InnerText, feld)
            Next
        End Sub

        Private Function Bereich(ByVal name As String) As List(Of Field)
            Return Fields.Values.Where(Function(f) String.Equals(f.Bereich, name, StringComparison.OrdinalIgnoreCase)).ToList()
        End Function

        Public ReadOnly Property Document As PrintDocument
            Get
                Dim pd As New PrintDocument With {.DocumentName = berichtName}
                Dim zeile As Integer
                AddHandler pd.BeginPrint, Sub(s, e) zeile = 0
                AddHandler pd.PrintPage,
                    Sub(s, e)
                        Dim g = e.Graphics, r As RectangleF = e.MarginBounds
                        Dim zeilen = If(TryCast(DataSource.Recordset, DataTable)?.Rows.Cast(Of DataRow).ToList(), New List(Of DataRow))
                        Dim oben = r.Top
                        For Each f In Bereich("Header")
                            oben += f.Zeichnen(g, Nothing, New RectangleF(r.Left, oben, r.Width, r.Height)) + 2
                        Next
                        g.DrawLine(Pens.Black, r.Left, oben, r.Right, oben)
                        oben += 6
                        Dim fuss = Bereich("Footer")
                        Dim unten = r.Bottom - fuss.Sum(Function(f) f.Hoehe(g, Nothing, r.Width) + 2)
                        Dim y = unten
                        g.DrawLine(Pens.Black, r.Left, y - 4, r.Right, y - 4)
                        For Each f In fuss
                            y += f.Zeichnen(g, Nothing, New RectangleF(r.Left, y, r.Width, r.Height)) + 2
                        Next
                        Dim detail = Bereich("Detail")
                        Dim ersteZeile = zeile
                        While zeile < zeilen.Count
                            Dim row = zeilen(zeile)
                            Dim hoehe = 0F, x = r.Left
                            For Each f In detail
                                hoehe = Math.Max(hoehe, f.Hoehe(g, row, f.Spaltenbreite(r.Width, detail.Count) - 4))
                            Next
                            ' a line that does not fit goes to the next page, unless it stands alone
                            If oben + hoehe > unten - 6 AndAlso zeile > ersteZeile Then Exit While
                            For Each f In detail
                                Dim b = f.Spaltenbreite(r.Width, detail.Count)
                                f.Zeichnen(g, row, New RectangleF(x, oben, b - 4, hoehe))
                                x += b
                            Next
                            oben += hoehe + 6
                            zeile += 1
                        End While
                        e.HasMorePages = zeile < zeilen.Count
                    End Sub
                Return pd
            End Get
        End Property
    End Class

    Public Class DataSource
        ''' <summary>
        ''' ConnectionString and RecordSource are stored but never read in this stub, and only a
        ''' DataTable in Recordset supplies rows, whereas C1Report loads the rows itself from the
        ''' connection and record source.
        ''' </summary>
        Public Property ConnectionString As String
        Public Property RecordSource As String
        Public Property Recordset As Object
    End Class

    Public Class Field
        Public Property Text As String
        Friend Bereich As String
        Friend Berechnet, Rtf As Boolean
        Friend Breite As Double
        Friend Schrift As New Font("Arial", 10)

        Friend Function Wert(ByVal row As DataRow) As String
            If Berechnet AndAlso row IsNot Nothing AndAlso Text IsNot Nothing AndAlso row.Table.Columns.Contains(Text) Then Return row(Text).ToString()
            If Rtf AndAlso Text IsNot Nothing Then
                Try
                    ' An RTF field is printed here as its plain text, with the formatting dropped,
                    ' whereas C1Report renders the rich text with its formatting.
                    Using rtb As New RichTextBox With {.Rtf = Text}
                        Return rtb.Text.Trim()
                    End Using
                Catch
                End Try
            End If
            Return Text
        End Function

        Friend Function Spaltenbreite(ByVal gesamt As Single, ByVal anzahl As Integer) As Single
            Return If(Breite > 0, CSng(gesamt * Breite / 100), gesamt / anzahl)
        End Function

        Friend Function Hoehe(ByVal g As Graphics, ByVal row As DataRow, ByVal breite As Single) As Single
            Return g.MeasureString(If(Wert(row), ""), Schrift, CInt(breite)).Height
        End Function

        Friend Function Zeichnen(ByVal g As Graphics, ByVal row As DataRow, ByVal r As RectangleF) As Single
            Dim h = Hoehe(g, row, r.Width)
            g.DrawString(If(Wert(row), ""), Schrift, Brushes.Black, New RectangleF(r.X, r.Y, r.Width, Math.Max(h, r.Height)))
            Return h
        End Function
    End Class

End Namespace

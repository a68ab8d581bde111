' Page comments for the current article are kept in the dsKommentar DataSet, which is read from
' and written to one XML file per article under the local application data folder, shown for the
' page open in the viewer, and printed as a report. KommentareDatenfileLesen creates dsKommentar,
' and the other methods work on its Kommentare table, so it has to have run first. Stored page
' numbers are offset by intAktStartSeite: printing adds intAktStartSeite - 1, and the lookup for
' the viewer page subtracts it again. Printing copies the comments into a flat table, binds that
' table to a report definition loaded from an embedded resource, and shows it in a modal preview
' form.
Imports System.Windows.Forms
Imports C1.C1Report
Imports O2S.Components.PDF4NET
Imports O2S.Components.PDFView4NET
Imports System.IO
Imports System.Xml
Imports System.Data
Imports System.Runtime.InteropServices

Partial Public Class frmPDF
    Inherits System.Windows.Forms.Form

    ' Kommentare: Alle Kommentare drucken
    Private Sub butKommentareDrucken_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butKommentareDrucken.Click

        ' Each click replaces the form-level report object with a new one, so a report from an
        ' earlier click is not reused.
        c1r = New C1Report

        ' c1r auswählen aktuellen Bericht laden
        ' Bericht Interface aufrufen
        ' Werte einsetzen
        ' Drucken

        Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(Application.ExecutablePath)

        Dim xmlBericht As Xml.XmlDocument
        ' If the resource name does not match an embedded resource, GetManifestResourceStream
        ' returns Nothing and the Load call below fails.
        Dim stream As System.IO.Stream = assembly.GetManifestResourceStream("SeltaTia.rptKommentare.xml")

        xmlBericht = New Xml.XmlDocument

        xmlBericht.Load(stream)
        stream.Dispose()
        assembly = Nothing

        ' The second argument picks the named report from the definition that was just loaded.
        c1r.Load(xmlBericht, "rptKommentare")

        ' Dataset für Bericht erzeugen
        Dim dtNeu As New DataTable
        ' The table built below holds only text that is ready to print, so the report needs no
        ' formatting of its own.
        Dim drNeu As DataRow
        Dim drKommentar As DataRow
        Dim lngNeuIDOrder As Int64 = 0
        Dim strNeuDatum As String ' Datum

        ' Spalten definieren
        dtNeu.Columns.Add("IDOrder", Type.GetType("System.Int64"))

        dtNeu.Columns.Add("Seite", Type.GetType("System.String"))
        dtNeu.Columns.Add("Erstellt", Type.GetType("System.String"))
        dtNeu.Columns.Add("Kommentar", Type.GetType("System.String"))

        ' Sorting by Seite keeps the printout in page order, and IDOrder numbers the rows 1, 2, 3
        ' in that order.
        For Each drKommentar In dsKommentar.Tables("Kommentare").Select("", "Seite")
            Dim dtE As DateTime
            strNeuDatum = ""
            lngNeuIDOrder = lngNeuIDOrder + 1
            drNeu = dtNeu.NewRow()
            drNeu.BeginEdit()
            drNeu.Item("IDOrder") = lngNeuIDOrder
            ' The stored page is relative to intAktStartSeite, so for example Seite 3 with
            ' intAktStartSeite 5 prints as "Seite: 7".
            drNeu.Item("Seite") = "Seite: " & CStr(CLng(drKommentar.Item("Seite")) + (intAktStartSeite - 1))
            ' Both dates are optional: with both the text reads "Erstellt am … Geändert am …",
            ' with one only that part appears, and with neither the field stays empty.
            If Not IsDBNull(drKommentar.Item("ErstelltAm")) Then
                dtE = CType(drKommentar.Item("ErstelltAm"), DateTime)
                strNeuDatum = "Erstellt am: " & dtE.ToLongDateString & " " & dtE.ToShortTimeString
            End If
            If Not IsDBNull(drKommentar.Item("GeaendertAm")) Then
                dtE = CType(drKommentar.Item("GeaendertAm"), DateTime)
                If strNeuDatum <> "" Then
                    strNeuDatum = strNeuDatum & " Geändert am: " & dtE.ToLongDateString & " " & dtE.ToShortTimeString
                Else
                    strNeuDatum = "Geändert am: " & dtE.ToLongDateString & " " & dtE.ToShortTimeString
                End If
            End If
            drNeu.Item("Erstellt") = strNeuDatum
            drNeu.Item("Kommentar") = drKommentar.Item("Kommentar")
            drNeu.EndEdit()
            dtNeu.Rows.Add(drNeu)
        Next

        Dim strFusszeile As String
        ' The footer is an RTF document built piece by piece and placed into the report's RTF
        ' footer field, and the closing brace added at the end finishes it.
        strFusszeile = "{\rtf1\ansi\ansicpg1252\deff0\deftab1134{\fonttbl{\f0\fswiss\fprq2\fcharset0 Arial;}}" & vbNewLine

        strFusszeile = strFusszeile & "\viewkind4\uc1\pard\brdrt\brdrs\brdrw20\brsp20\brdrbtw \tqc\tx4536\tqr\tx9072\tx9204\tx9912\tx10620\tx11328\tx12036\tx12744\tx13452\tx14160\tx14868\tx15576\tx16284\tx16992\lang1024\f0\fs12\line  \line  \par" & vbNewLine

        strFusszeile = strFusszeile & "\pard\sl360\slmult1\tx708\tx1416\tx2124\tx2832\tx3540\tx4248\tx4956\tx5664\tx6372\tx7080\tx7788\tx8496\tx9204\tx9912   \line\fs18  \b\fs16  \par" & vbNewLine

        strFusszeile = strFusszeile & "\pard\qj\tqc\tx4536\tqr\tx9072\tx9204\tx9912\tx10620\tx11328\tx12036\tx12744\tx13452\tx14160\tx14868\tx15576\tx16284\tx16992\b0\fs12 Zu beziehen bei der Beispiel-Verlagsgesellschaft, A-1000 Musterstadt, Musterweg 1, Tel. +43/1/000 00 00, E-Mail: office@verlag.example \par" & vbNewLine
        strFusszeile = strFusszeile & "\pard\tx708\tx1416\tx2124\tx2832\tx3540\tx4248\tx4956\tx5664\tx6372\tx7080\tx7788\tx8496\tx9204\tx9912\par" & vbNewLine

        strFusszeile = strFusszeile & "}" & vbNewLine


        c1r.Fields("txtKopfzeile2").Text = Me.Text
        c1r.Fields("txrFusszeileRTF").Text = strFusszeile
        ' "{0:d}" gives the short date in the current culture's format.
        c1r.Fields("txtDruckdatum").Text = "Druckdatum: " & String.Format("{0:d}", Now)

        ' Clearing the connection string and record source makes the report read from the
        ' in-memory table set just after.
        c1r.DataSource.ConnectionString = ""
        c1r.DataSource.RecordSource = ""
        c1r.DataSource.Recordset = dtNeu

        ' Vorschau
        Dim frmP As frmPrint
        frmP = New frmPrint

        frmP.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        frmP.MaximizeBox = True
        frmP.MinimizeBox = True
        frmP.ShowInTaskbar = False
        frmP.ControlBox = True
        frmP.StartPosition = FormStartPosition.CenterParent

        frmP.c1Report = c1r
        ' ShowDialog blocks until the preview form closes.
        frmP.ShowDialog(Me)

        ' Warten Cursor
        Me.Cursor = Cursors.Default

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmP.Dispose()

    End Sub

    ' Kommentare: Datenfile lesen
    Private Sub KommentareDatenfileLesen()

        Dim strPath As String
        Dim strVerzeichnis As String

        strVerzeichnis = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' There is one file per article under LocalApplicationData\SeltaTia, so strIDArtikel must
        ' be set before reading.
        strPath = strVerzeichnis & "\SeltaTia\" & strIDArtikel & ".xml"
        ' Each call replaces the whole DataSet, so any unsaved edits held in memory are dropped.
        dsKommentar = New DataSet
        If IO.File.Exists(strPath) Then
            ' Files written by KommentareDatenfileSchreiben include the schema, so the column
            ' types are read back as well.
            dsKommentar.ReadXml(strPath)
        Else
            ' With no file yet, an empty table with the same columns is created, so the lookups
            ' and printing still find the columns they use.
            dsKommentar.Tables.Add("Kommentare")
            dsKommentar.Tables("Kommentare").Columns.Add("Seite", Type.GetType("System.Int64"))
            dsKommentar.Tables("Kommentare").Columns.Add("Kategorie", Type.GetType("System.String"))
            dsKommentar.Tables("Kommentare").Columns.Add("Merkmal", Type.GetType("System.String"))
            dsKommentar.Tables("Kommentare").Columns.Add("ErstelltAm", Type.GetType("System.DateTime"))
            dsKommentar.Tables("Kommentare").Columns.Add("ErstelltVon", Type.GetType("System.String"))
            dsKommentar.Tables("Kommentare").Columns.Add("GeaendertAm", Type.GetType("System.DateTime"))
            dsKommentar.Tables("Kommentare").Columns.Add("Kommentar", Type.GetType("System.String"))
        End If

    End Sub

    ' Kommentare: Datenfile schreiben
    Private Sub KommentareDatenfileSchreiben()

        Try
            Dim strPath As String
            Dim strVerzeichnis As String

            strVerzeichnis = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            ' This must be the same path that KommentareDatenfileLesen reads from.
            strPath = strVerzeichnis & "\SeltaTia\" & strIDArtikel & ".xml"

            ' Dir returns an empty string when the folder does not exist, and WriteXml needs the
            ' folder to exist.
            If Dir(strVerzeichnis & "\SeltaTia", FileAttribute.Directory) = "" Then
                MkDir(strVerzeichnis & "\SeltaTia")
            End If


            ' WriteSchema stores the column types as well, so Seite and the date columns keep
            ' their types when the file is read back.
            dsKommentar.WriteXml(strPath, System.Data.XmlWriteMode.WriteSchema)
        Catch ex As Exception
            ' Any failure is only reported to the user, and the comments stay in memory unsaved.
            MessageBox.Show(ex.Message, "MISALOR Reader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ' Kommentare: Daten lesen
    Private Sub KommentareDatenlesen()

        Dim drKommentar As DataRow
        Dim drKommentare() As DataRow

        txtKommentarDatum.Text = ""
        txtKommentar.Text = ""
        ' This is the reverse of the print offset. For example, PageNumber 6 with intAktStartSeite
        ' 5 gives 6 + 1 - 4 = 3, the same row that prints as page 7.
        drKommentare = dsKommentar.Tables("Kommentare").Select("Seite=" & CStr(Me.pdfPageView.PageNumber + 1 - (intAktStartSeite - 1)), "")
        If drKommentare.Length > 0 Then
            Dim dtE As DateTime
            Dim strDatum As String
            strDatum = ""

            ' Only the first matching row is shown, even if several rows share the page.
            drKommentar = drKommentare(0)
            If Not IsDBNull(drKommentar.Item("ErstelltAm")) Then
                dtE = CType(drKommentar.Item("ErstelltAm"), DateTime)
                strDatum = "Erstellt am: " & dtE.ToLongDateString & " " & dtE.ToShortTimeString
            End If
            If Not IsDBNull(drKommentar.Item("GeaendertAm")) Then
                dtE = CType(drKommentar.Item("GeaendertAm"), DateTime)
                If strDatum <> "" Then
                    strDatum = strDatum & " Geändert am: " & dtE.ToLongDateString & " " & dtE.ToShortTimeString
                Else
                    strDatum = "Geändert am: " & dtE.ToLongDateString & " " & dtE.ToShortTimeString
                End If
            End If
            txtKommentarDatum.Text = strDatum

            ' A null comment leaves the text box empty, because it was cleared above.
            If Not IsDBNull(drKommentar.Item("Kommentar")) Then
                txtKommentar.Text = CStr(drKommentar.Item("Kommentar"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sequential layout keeps the fields in the declared order for marshalling to the native
    ''' printer information structure, and CharSet.Auto lets the marshaller choose the string width.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure PRINTER_INFO_2
        Dim pServerName As String
        Dim pPrinterName As String
        Dim pShareName As String
        Dim pPortName As String
        Dim pDriverName As String
        Dim pComment As String
        Dim pLocation As String
        Dim pDevMode As Integer
        Dim pSepFile As String
        Dim pPrintProcessor As String
        Dim pDatatype As String
        Dim pParameters As String
        Dim pSecurityDescriptor As Integer
        Dim Attributes As Integer
        Dim Priority As Integer
        Dim DefaultPriority As Integer
        Dim StartTime As Integer
        Dim UntilTime As Integer
        Dim Status As Integer
        Dim cJobs As Integer
        Dim AveragePPM As Integer
    End Structure

End Class

' Loads the client data from the read database into a caller-supplied DataSet and can then compute
' MD5 hashes of the local article files. GetUpdateClientDaten opens the module-level connection,
' points dsUpdate at the caller's DataSet and runs the loaders in a fixed order. Each loader runs
' a SELECT and fills a named table through its own command and adapter. WriteStruktur loads five
' related tables in sequence and adds the md5FGDCheck column to staArtikel. After the connection
' is closed, MakeLocalMD5 fills that column, so it needs WriteStruktur to have completed.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.IO
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports C1.C1Report
Imports System.Runtime.InteropServices

Module modUpdateGetClientDaten
    ''' <summary>
    ''' Opened and closed only in GetUpdateClientDaten. Every loader uses it, so the loaders must
    ''' run while it is open.
    ''' </summary>
    Private myConnData As OleDbConnection
    ''' <summary>
    ''' Holds the caller's DataSet, so every table added here is visible to the caller.
    ''' </summary>
    Private dsUpdate As DataSet
    ''' <summary>
    ''' The result stays False when the connection fails to open, because the function exits before
    ''' the assignment. Otherwise it is set True even if a loader showed an error, since the
    ''' loaders' outcomes are not examined.
    ''' </summary>
    Public Function GetUpdateClientDaten(ByRef dsClientDaten As DataSet) As Boolean
        Try
            myConnData = New OleDbConnection(strConnectionRead)
            myConnData.Open()
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try
        dsUpdate = dsClientDaten
        ' The loaders run in this order. A failing loader only shows its message, and the next one
        ' still runs on the same connection.
        WriteProduktgruppe()
        WriteInhalt()
        WriteNews()
        WriteLink()
        WriteStruktur()
        myConnData.Close()
        myConnData.Dispose()
        If bolMakeMD5Lokal = True Then
            Call MakeLocalMD5()
        End If
        GetUpdateClientDaten = True
    End Function

    ''' <summary>
    ''' Every loader follows the same pattern: build the SELECT, add an empty table of the target
    ''' name, fill it through a new adapter, and dispose both objects in Finally. If the table name
    ''' is already present in the DataSet, Tables.Add throws, the message is shown and the fill is
    ''' skipped.
    ''' </summary>
    Private Function WriteProduktgruppe() As String
        Dim strSQL As String
        Dim cmdDaten As OleDbCommand
        Dim daDaten As OleDbDataAdapter
        Try
            strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
            strSQL = strSQL & " FROM vgProduktgruppe"
            ' Rows reach the table sorted by Bezeichnung. The other queries have no ORDER BY, so
            ' their row order is whatever the database returns.
            strSQL = strSQL & " ORDER BY Bezeichnung"
            cmdDaten = New OleDbCommand(strSQL, myConnData)
            With dsUpdate
                .Tables.Add("vgProduktgruppe")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "vgProduktgruppe")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try
    End Function
    Private Function WriteInhalt() As String
        Dim strSQL As String
        Dim cmdDaten As OleDbCommand
        Dim daDaten As OleDbDataAdapter
        Try
            strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
            strSQL = strSQL & " FROM staCDProduktion"
            cmdDaten = New OleDbCommand(strSQL, myConnData)
            With dsUpdate
                .Tables.Add("staCDProduktion")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "staCDProduktion")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try
    End Function


    Private Function WriteNews() As String
        Dim strSQL As String
        Dim cmdDaten As OleDbCommand
        Dim daDaten As OleDbDataAdapter
        Try
            strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staLizenzenNews"
            cmdDaten = New OleDbCommand(strSQL, myConnData)
            With dsUpdate
                .Tables.Add("staLizenzenNews")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "staLizenzenNews")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try
    End Function

    Private Function WriteLink() As String
        Dim strSQL As String
        Dim cmdDaten As OleDbCommand
        Dim daDaten As OleDbDataAdapter
        Try
            strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
            strSQL = strSQL & " FROM vgArtikelLink"
            cmdDaten = New OleDbCommand(strSQL, myConnData)
            With dsUpdate
                .Tables.Add("vgArtikelLink")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "vgArtikelLink")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads, in order: the article groups, the article-to-group links, the search terms, the
    ''' article-to-search-term links and the articles. Each block exits the whole function on error,
    ''' so a failure leaves every later table out of the DataSet. In particular, staArtikel, loaded
    ''' last, is absent whenever an earlier block failed, and MakeLocalMD5 checks for this.
    ''' </summary>
    Private Function WriteStruktur() As String
        Dim strSQL As String
        Dim cmdDaten As OleDbCommand
        Dim daDaten As OleDbDataAdapter
        Try
            strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
            strSQL = strSQL & " FROM vgArtikelGruppe"
            cmdDaten = New OleDbCommand(strSQL, myConnData)
            With dsUpdate
                .Tables.Add("vgArtikelGruppe")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "vgArtikelGruppe")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try

        ' Link rows pair IDArtikel with IDArtikelgruppe, while vgArtikelGruppe rows point to their
        ' parent through IDArtikelgruppeParent.
        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
        strSQL = strSQL & " FROM staArtikelArtikelgruppen"
        cmdDaten = New OleDbCommand(strSQL, myConnData)
        Try
            With dsUpdate
                .Tables.Add("staArtikelArtikelgruppen")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "staArtikelArtikelgruppen")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try


        ' Search terms have the same parent-child shape through IDArtikelSuchbegriffParent, and
        ' the next block pairs them with articles.
        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
        strSQL = strSQL & "  FROM vgArtikelSuchbegriff"
        cmdDaten = New OleDbCommand(strSQL, myConnData)
        Try
            With dsUpdate
                .Tables.Add("vgArtikelSuchbegriff")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "vgArtikelSuchbegriff")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try

        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
        strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"
        cmdDaten = New OleDbCommand(strSQL, myConnData)
        Try
            With dsUpdate
                .Tables.Add("staArtikelArtikelSuchbegriff")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "staArtikelArtikelSuchbegriff")
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try

        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
        strSQL = strSQL & " FROM staArtikel"
        cmdDaten = New OleDbCommand(strSQL, myConnData)
        Try
            With dsUpdate
                .Tables.Add("staArtikel")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "staArtikel")
                ' md5FGDCheck is not in the query. It is added after Fill, holds DBNull until
                ' MakeLocalMD5 writes it, and stays DBNull when bolMakeMD5Lokal is off.
                .Tables("staArtikel").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
            End With
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes into md5FGDCheck of each staArtikel row the MD5 hash of the file
    ''' strSYSDBPfad\ArtikelDatei. It writes an empty string when ArtikelDatei is DBNull or empty or
    ''' the file does not exist. A topmost progress form counts the rows meanwhile.
    ''' </summary>
    Private Sub MakeLocalMD5()
        Dim drArtikel As DataRow
        Dim lngZaehler As Long
        Dim lngAnzahl As Long
        Dim strMd5 As String
        Dim strMediaPfad As String
        Dim bolExist As Boolean
        Dim frmFortschritt As frmMD5Fortschritt

        ' Contains covers the case where WriteStruktur exited before adding staArtikel; an empty
        ' table also skips showing the form.
        If dsUpdate.Tables.Contains("staArtikel") = False OrElse dsUpdate.Tables("staArtikel").Rows.Count = 0 Then
            Exit Sub
        End If

        lngZaehler = 0
        lngAnzahl = 0
        frmFortschritt = New frmMD5Fortschritt()
        Try
            frmFortschritt.TopMost = True
            frmFortschritt.Show()
            lngAnzahl = dsUpdate.Tables("staArtikel").Rows.Count
            frmFortschritt.pgbDetail.Text = "0 von " & lngAnzahl & " Dateien überprüft"
            frmFortschritt.pgbDetail.Value = 0
            ' For 120 rows the bar reads "0 von 120 Dateien überprüft" with Maximum 120, and after
            ' the last row Value equals Maximum.
            frmFortschritt.pgbDetail.Maximum = lngAnzahl
            frmFortschritt.lblNachrichten.Text = "Lokale Dateien werden überprüft"
            frmFortschritt.lblNachrichten.Refresh()

            For Each drArtikel In dsUpdate.Tables("staArtikel").Rows
                lngZaehler = lngZaehler + 1
                strMd5 = ""
                strMediaPfad = ""
                If IsDBNull(drArtikel("ArtikelDatei")) = False Then
                    strMediaPfad = drArtikel("ArtikelDatei")
                End If
                drArtikel.BeginEdit()
                If strMediaPfad <> "" Then
                    ' The stored file name is appended after a backslash, so it is treated as
                    ' relative to strSYSDBPfad.
                    bolExist = IO.File.Exists(strSYSDBPfad & "\" & strMediaPfad)
                    If bolExist = True Then
                        ' The hashing call has no Try of its own, so an exception from it leaves
                        ' the loop and lands in the empty Catch. In that case, later rows keep
                        ' DBNull, AcceptChanges is skipped and no message appears.
                        strMd5 = MD5FileHash(strSYSDBPfad & "\" & strMediaPfad)
                        drArtikel("md5FGDCheck") = strMd5
                    Else
                        drArtikel("md5FGDCheck") = ""
                    End If
                Else
                    drArtikel("md5FGDCheck") = ""
                End If
                drArtikel.EndEdit()
                frmFortschritt.pgbDetail.Text = lngZaehler & " von " & lngAnzahl & " Dateien überprüft"
                frmFortschritt.pgbDetail.Value = lngZaehler
                frmFortschritt.pgbDetail.Refresh()
                ' DoEvents lets the progress form repaint between files.
                System.Windows.Forms.Application.DoEvents()
            Next

            ' Writing md5FGDCheck marks each row Modified; AcceptChanges resets the rows to
            ' Unchanged so the locally computed hashes are not seen as edits.
            dsUpdate.Tables("staArtikel").AcceptChanges()
        Catch oEx As Exception

        End Try
        ' This runs after the Try, so the progress form closes whether or not the loop finished.
        frmFortschritt.Close()
        frmFortschritt.Dispose()
    End Sub


End Module

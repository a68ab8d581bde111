' Loads the app-licence data from the read database into a caller-supplied DataSet and can then
' compute MD5 hashes of the local article files. GetUpdateAppClientDaten opens the module-level
' connection, points dsUpdate at the caller's DataSet and runs four loaders in a fixed order. Each
' loader runs one SELECT and fills a named table through its own command and adapter. After the
' connection is closed, MakeLocalMD5 fills the md5FGDCheck column that WriteStruktur added, so it
' depends on WriteStruktur having run first.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports System.IO
Imports System
Imports System.Data
Imports System.Data.OleDb

Module modUpdateAppGetClientDaten
    ''' <summary>
    ''' All loaders share this connection. It is opened and closed only in GetUpdateAppClientDaten,
    ''' so the loaders work only between those two points.
    ''' </summary>
    Private myConnData As OleDbConnection
    ''' <summary>
    ''' Refers to the caller's DataSet, so every table added here appears there directly.
    ''' </summary>
    Private dsUpdate As DataSet
    ''' <summary>
    ''' Returns False, the Boolean default, when the connection cannot be opened, after showing the
    ''' error. Otherwise it returns True even if a loader showed an error, because the loaders'
    ''' results are not examined.
    ''' </summary>
    Public Function GetUpdateAppClientDaten(ByRef dsClientDaten As DataSet) As Boolean
        Try
            myConnData = New OleDbConnection(strConnectionRead)
            myConnData.Open()
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try
        dsUpdate = dsClientDaten
        WriteAppLizenzenArtikel()
        WriteNews()
        WriteLink()
        WriteStruktur()
        myConnData.Close()
        myConnData.Dispose()
        If bolMakeMD5Lokal = True Then
            Call MakeLocalMD5()
        End If
        Return True
    End Function

    Private Function WriteAppLizenzenArtikel() As String
        Dim strSQL As String
        Dim cmdAppLizenzenArtikel As OleDbCommand
        Dim daAppLizenzenArtikel As OleDbDataAdapter
        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
        strSQL = strSQL & " FROM staAppLizenzenArtikel"

        cmdAppLizenzenArtikel = New OleDbCommand(strSQL, myConnData)
        Try
            ' Adding the empty table first lets Fill load into it by name, and Fill creates the
            ' columns from the query result. If the DataSet already holds a table of this name,
            ' Tables.Add throws, the message is shown and the fill is skipped.
            dsUpdate.Tables.Add("staAppLizenzenArtikel")
            daAppLizenzenArtikel = New OleDbDataAdapter(cmdAppLizenzenArtikel)
            daAppLizenzenArtikel.Fill(dsUpdate, "staAppLizenzenArtikel")
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            ' The adapter is still Nothing when Tables.Add failed before it was created, hence the
            ' check.
            If daAppLizenzenArtikel IsNot Nothing Then daAppLizenzenArtikel.Dispose()
            cmdAppLizenzenArtikel.Dispose()
        End Try
    End Function
    Private Function WriteNews() As String
        Dim strSQL As String
        Dim cmdNews As OleDbCommand
        Dim daNews As OleDbDataAdapter
        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"

        cmdNews = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staLizenzenNews")
            daNews = New OleDbDataAdapter(cmdNews)
            daNews.Fill(dsUpdate, "staLizenzenNews")
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daNews IsNot Nothing Then daNews.Dispose()
            cmdNews.Dispose()
        End Try
    End Function

    Private Function WriteLink() As String
        Dim strSQL As String
        Dim cmdDaten As OleDbCommand
        Dim daDaten As OleDbDataAdapter
        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        strSQL = strSQL & " FROM vgAppArtikelLink"

        cmdDaten = New OleDbCommand(strSQL, myConnData)
        Try
            ' The app view vgAppArtikelLink is stored under the table name vgArtikelLink.
            ' Likewise, WriteStruktur stores staAppArtikel as staArtikel, which are the names the
            ' non-app loader uses for its tables.
            dsUpdate.Tables.Add("vgArtikelLink")
            daDaten = New OleDbDataAdapter(cmdDaten)
            daDaten.Fill(dsUpdate, "vgArtikelLink")
        Catch oEx As Exception
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        Finally
            If daDaten IsNot Nothing Then daDaten.Dispose()
            cmdDaten.Dispose()
        End Try
    End Function

    Private Function WriteStruktur() As String
        Dim strSQL As String
        Dim cmdDaten As OleDbCommand
        Dim daDaten As OleDbDataAdapter
        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
        strSQL = strSQL & " FROM staAppArtikel"
        cmdDaten = New OleDbCommand(strSQL, myConnData)
        Try
            With dsUpdate
                .Tables.Add("staArtikel")
                daDaten = New OleDbDataAdapter(cmdDaten)
                daDaten.Fill(dsUpdate, "staArtikel")
                ' md5FGDCheck is not part of the query; it is added after Fill and stays DBNull in
                ' every row unless MakeLocalMD5 runs.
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
    ''' For each staArtikel row, hashes the file strSYSDBPfad\ArtikelDatei and stores the hash in
    ''' md5FGDCheck. It stores an empty string when ArtikelDatei is DBNull or empty, the file is
    ''' missing, or hashing fails. A topmost progress form counts the rows meanwhile.
    ''' </summary>
    Private Sub MakeLocalMD5()
        Dim drArtikel As DataRow
        Dim lngZaehler As Long
        Dim lngAnzahl As Long
        Dim strMd5 As String
        Dim strMediaPfad As String
        Dim bolExist As Boolean
        Dim frmFortschritt As frmMD5Fortschritt

        If dsUpdate.Tables("staArtikel").Rows.Count = 0 Then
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
            ' With 250 rows the bar starts at "0 von 250 Dateien überprüft" with Maximum 250, and
            ' the last row sets Value to 250.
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
                    bolExist = IO.File.Exists(strSYSDBPfad & "\" & strMediaPfad)
                    If bolExist = True Then
                        ' A hashing error is caught per file, so one unreadable file gets an empty
                        ' hash and the loop continues.
                        Try
                            strMd5 = MD5FileHash(strSYSDBPfad & "\" & strMediaPfad)
                        Catch oEx As Exception
                            strMd5 = ""
                        End Try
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
                System.Windows.Forms.Application.DoEvents()
            Next

            ' Writing md5FGDCheck marks each row Modified; AcceptChanges returns the rows to
            ' Unchanged so the computed hashes are not seen as pending edits.
            dsUpdate.Tables("staArtikel").AcceptChanges()
        Catch oEx As Exception
            ' An error outside the per-file hashing ends the loop, skips AcceptChanges and is
            ' shown; the progress form is still closed below.
            MsgBox(oEx.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        End Try
        frmFortschritt.Close()
        frmFortschritt.Dispose()
    End Sub

End Module

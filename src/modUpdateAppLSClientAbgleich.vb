' Loads five tables from the read-only offline database into a data set supplied by the caller
' and, when a global flag is set, refills each article row's md5FGD from the file on disk. The
' public entry point opens the module connection, points the shared dsUpdate field at the caller's
' data set, then runs the five table loads in sequence, each adding one named table and filling it
' through that connection. The connection is closed before checksumming, which works only on the
' filled staArtikel table and the files in the offline folder.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb


''' <summary>
''' Fills a caller's data set from the offline copy of MISALOR2.fgd. It can then checksum the local
''' document files so the reader knows which ones are present and intact.
''' </summary>
Module modUpdateAppLSClientAbgleich
    ''' <summary>
    ''' Shared by the loaders below; it is opened in GetUpdateAppLSClientDaten and must stay open
    ''' until the last of them has run.
    ''' </summary>
    Dim myConnData As OleDb.OleDbConnection
    ''' <summary>
    ''' Refers to the caller's data set itself, so every table the loaders add lands in the object
    ''' the caller passed.
    ''' </summary>
    Dim dsUpdate As DataSet

    ''' <summary>
    ''' Returns False only when the connection cannot be opened, after showing the error; a failing
    ''' table load just shows its own message and the function still returns True.
    ''' </summary>
    Public Function GetUpdateAppLSClientDaten(ByRef dsCDDaten As DataSet, strOfflinePfad As String) As Boolean
        Dim mystrConnection As String

        Try
            ' The folder gets a backslash and the file name appended, so "D:\Daten" becomes
            ' "D:\Daten\MISALOR2.fgd"; Mode=Read opens the file for reading only.
            mystrConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Mode=Read;Data Source='" & strOfflinePfad & "\" & "MISALOR2.fgd" & "';"
            myConnData = New OleDb.OleDbConnection(mystrConnection)
            myConnData.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Return False
        End Try

        ' Must be set before the loaders run, since they write only through this field.
        dsUpdate = dsCDDaten

        '*************************************
        '*** Applizenzen updaten
        '*************************************
        WriteLizenzen()
        '*************************************
        '*** Applizenzen-Artikel updaten
        '*************************************
        WriteAppLizenzenArtikel()
        '*************************************
        '*** News updaten
        '*************************************
        WriteNews()
        '*************************************
        '*** Linkliste updaten
        '*************************************
        WriteLink()

        '*************************************
        '*** Struktur updaten
        '*************************************
        WriteStruktur()


        ' Closing here does not affect the checksum step, which reads the filled rows and the
        ' files, not the database.
        myConnData.Close()
        myConnData.Dispose()

        ' When the flag is off, md5FGD keeps the values read from the database.
        If modGlobals.bolMakeMD5Lokal Then
            MakeLocalMD5(strOfflinePfad)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Tables.Add throws if the data set already holds a table of this name, for instance on a
    ''' second call with the same data set; the catch then shows the message and nothing is filled.
    ''' The other four loaders behave the same way.
    ''' </summary>
    Private Function WriteLizenzen() As String
        Dim strSQL As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Cb As OleDb.OleDbCommandBuilder
        Dim Ad As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
        strSQL = strSQL & " FROM staAppLizenzen"

        Cmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staAppLizenzen")
            Ad = New OleDb.OleDbDataAdapter(Cmd)
            Ad.Fill(dsUpdate, "staAppLizenzen")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If Ad IsNot Nothing Then Ad.Dispose()
            Cmd.Dispose()
        End Try


    End Function

    Private Function WriteAppLizenzenArtikel() As String
        Dim strSQL As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Ad As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, nAktiv"
        strSQL = strSQL & " FROM staAppLizenzenArtikel"

        Cmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staAppLizenzenArtikel")
            Ad = New OleDb.OleDbDataAdapter(Cmd)
            Ad.Fill(dsUpdate, "staAppLizenzenArtikel")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If Ad IsNot Nothing Then Ad.Dispose()
            Cmd.Dispose()
        End Try


    End Function


    Private Function WriteNews() As String
        Dim strSQL As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Ad As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"

        Cmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staLizenzenNews")
            Ad = New OleDb.OleDbDataAdapter(Cmd)
            Ad.Fill(dsUpdate, "staLizenzenNews")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If Ad IsNot Nothing Then Ad.Dispose()
            Cmd.Dispose()
        End Try


    End Function


    Private Function WriteLink() As String
        Dim strSQL As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Ad As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        strSQL = strSQL & " FROM vgAppArtikelLink"

        Cmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            ' The data set table name differs from the source view vgAppArtikelLink, so readers of
            ' the data set must use "vgArtikelLink".
            dsUpdate.Tables.Add("vgArtikelLink")
            Ad = New OleDb.OleDbDataAdapter(Cmd)
            Ad.Fill(dsUpdate, "vgArtikelLink")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If Ad IsNot Nothing Then Ad.Dispose()
            Cmd.Dispose()
        End Try


    End Function


    Private Function WriteStruktur() As String
        Dim strSQL As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Ad As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
        strSQL = strSQL & " FROM staAppArtikel"

        Cmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            ' Stored as "staArtikel" although read from staAppArtikel; MakeLocalMD5 looks the
            ' table up by this name.
            dsUpdate.Tables.Add("staArtikel")
            Ad = New OleDb.OleDbDataAdapter(Cmd)
            Ad.Fill(dsUpdate, "staArtikel")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If Ad IsNot Nothing Then Ad.Dispose()
            Cmd.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' Expects WriteStruktur to have filled staArtikel, and returns at once without showing the
    ''' progress form when that table has no rows.
    ''' </summary>
    Private Sub MakeLocalMD5(strOfflinePfad As String)
        Dim SDr As DataRow
        Dim frmFortschritt As frmMD5Fortschritt

        Dim currentRecord As Long = 0
        Dim recordCount As Long = 0
        Dim strArtikelDatei As String
        Dim strMD5 As String
        Dim bolExists As Boolean


        If dsUpdate.Tables("staArtikel").Rows.Count = 0 Then
            Exit Sub
        End If

        frmFortschritt = New frmMD5Fortschritt

        Try
            With frmFortschritt
                .TopMost = True
                .Show()

                recordCount = dsUpdate.Tables("staArtikel").Rows.Count
                ' With 250 rows the bar starts at "0 von 250 Dateien überprüft" with maximum 250,
                ' and each processed row advances it by one.
                .pgbDetail.Text = "0 von " & recordCount & " Dateien überprüft"
                .pgbDetail.Value = 0
                .pgbDetail.Maximum = recordCount
                .lblNachrichten.Text = "Lokale Dateien werden überprüft"
                .lblNachrichten.Refresh()

                For Each SDr In dsUpdate.Tables("staArtikel").Rows
                    currentRecord = currentRecord + 1
                    strMD5 = ""
                    strArtikelDatei = ""

                    ' A null file name is treated like an empty one, so the row ends up with an
                    ' empty hash.
                    If Not IsDBNull(SDr("ArtikelDatei")) Then
                        strArtikelDatei = SDr("ArtikelDatei")
                    End If

                    SDr.BeginEdit()

                    If Not strArtikelDatei = "" Then
                        ' Files are looked up under the offline path, where the update writes them.
                        bolExists = System.IO.File.Exists(strOfflinePfad & "\" & strArtikelDatei)
                        ' For ArtikelDatei "a.pdf" and folder "D:\Daten" the hash is taken of
                        ' "D:\Daten\a.pdf"; a missing file or an empty name sets md5FGD to an
                        ' empty string instead of keeping the stored value.
                        If bolExists = True Then
                            strMD5 = MD5FileHash(strOfflinePfad & "\" & strArtikelDatei)
                            SDr("md5FGD") = strMD5
                        Else
                            SDr("md5FGD") = ""
                        End If
                    Else
                        SDr("md5FGD") = ""
                    End If

                    SDr.EndEdit()

                    .pgbDetail.Text = currentRecord & " von " & recordCount & " Dateien überprüft"
                    .pgbDetail.Value = currentRecord
                    .pgbDetail.Refresh()

                    ' Lets the form repaint and handle messages between files, since the loop runs
                    ' on the UI thread.
                    Windows.Forms.Application.DoEvents()
                Next

                ' Marks the rewritten md5FGD values as unchanged, so the rows look as if they had
                ' been loaded that way and do not appear as pending changes.
                dsUpdate.Tables("staArtikel").AcceptChanges()

            End With
        Catch ex As Exception

        End Try

        ' Reached both after the loop completes and after any exception in it; after an exception,
        ' rows already processed keep their new hash but AcceptChanges has not run for them.
        frmFortschritt.Close()
        frmFortschritt.Dispose()


    End Sub

End Module

' Loads the same five tables as the offline loader into the caller's data set, reading them from
' the database file in the server folder. The entry point opens the module connection, points
' dsUpdate at the caller's data set, runs the five loaders in order through that connection and
' closes it. Each loader adds one named table and fills it; a failure shows a message and the next
' loader still runs.
Imports System.Data
Imports System.Data.OleDb

''' <summary>
''' Loads the same five tables as the offline load, but from the server copy of MISALOR2.fgd. No
''' local checksumming is done, so md5FGD keeps the values stored in the database.
''' </summary>
Module modUpdateAppLSServerAbgleich
    ''' <summary>
    ''' Private to this module and separate from the offline loader's fields of the same name;
    ''' opened by GetUpdateAppLSServerDaten and needed open by every loader.
    ''' </summary>
    Dim myConnData As OleDb.OleDbConnection
    ''' <summary>
    ''' Holds the caller's data set itself, so tables added here are visible to the caller.
    ''' </summary>
    Dim dsUpdate As DataSet

    ''' <summary>
    ''' False means only that the connection could not be opened; failures of individual tables are
    ''' reported by message box and still end in True.
    ''' </summary>
    Public Function GetUpdateAppLSServerDaten(ByRef dsCDDaten As DataSet, strServerPfad As String) As Boolean
        Dim mystrConnection As String

        Try
            ' A folder "\\srv\daten" becomes the source "\\srv\daten\MISALOR2.fgd", opened for
            ' reading only.
            mystrConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Mode=Read;Data Source='" & strServerPfad & "\" & "MISALOR2.fgd" & "';"
            myConnData = New OleDb.OleDbConnection(mystrConnection)
            myConnData.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Return False
        End Try

        ' Set before the loaders, which write only through this field.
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

        ' Released after the last loader; nothing in this module reads the database afterwards.
        myConnData.Close()
        myConnData.Dispose()

        Return True

    End Function

    Private Function WriteLizenzen() As String
        Dim strSQL As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Cb As OleDb.OleDbCommandBuilder
        Dim Ad As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart, IDINTApplication, Aenderung"
        strSQL = strSQL & " FROM staAppLizenzen"

        Cmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            ' Adding fails if the data set already has a table of this name, as on a second call
            ' with the same data set; the load is then skipped with a message. Each loader behaves
            ' this way.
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
            ' Named "vgArtikelLink" in the data set though read from vgAppArtikelLink, matching
            ' the offline loader so callers see the same table names from either source.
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
            ' Kept as "staArtikel", the same name the offline loader and its checksum step use, so
            ' either data set can be read the same way.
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

End Module

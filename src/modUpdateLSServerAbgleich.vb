' Reads the same tables and views as modUpdateLSClientAbgleich, but from MISALOR2.fgd in the
' folder passed as strServerPfad, filling them into the caller's DataSet over a read-only Jet OLE
' DB connection. GetUpdateLSServerDaten opens the connection, shares it and the DataSet with the
' private Write routines through module fields, runs those routines in a fixed order and then
' closes the connection. Every table load has its own error handler that shows a message box and
' carries on, so one failed table does not stop the others.
Imports System.Data.OleDb
Imports System.Data.DataTable

Module modUpdateLSServerAbgleich

    ''' <summary>
    ''' Shared by the Write routines, which assume it is open. Only GetUpdateLSServerDaten opens and
    ''' closes it.
    ''' </summary>
    Private myConnData As OleDbConnection
    ''' <summary>
    ''' This is the same object the caller passed in, so every table filled here is seen by the
    ''' caller through dsCDDaten.
    ''' </summary>
    Private dsUpdate As DataSet

    ''' <summary>
    ''' False means the connection could not be opened and nothing was loaded. True means the Write
    ''' routines ran, though any of them may have failed and left its table empty or absent.
    ''' </summary>
    Public Function GetUpdateLSServerDaten(ByRef dsCDDaten As DataSet, _
                                           ByVal strServerPfad As String) As Boolean

        Try
            Dim myConnString As String
            ' Data Source is built from strServerPfad, a backslash and the file name. Mode=Read
            ' keeps the connection read-only.
            myConnString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database " & _
                           "Password='<DB_PASSWORD>';" & _
                           "Jet OLEDB:Database Locking Mode=0;Mode=Read;Data Source='" & strServerPfad & "\MISALOR2.fgd';"
            myConnData = New OleDbConnection(myConnString)
            myConnData.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Return False
        End Try

        ' Set before the Write calls because they reach the DataSet only through this field.
        dsUpdate = dsCDDaten

        ' Each routine runs its own independent query, so this order only decides the order of the
        ' tables and of any error messages. The table names must not already be in the DataSet, or
        ' Add throws for each one.
        WriteLizenzen()
        WriteProduktgruppe()
        WriteInhalt()
        WriteNews()
        WriteLink()
        WriteStruktur()

        ' Every Write routine catches its own exceptions, so this close runs after all of them
        ' have finished.
        myConnData.Close()
        myConnData.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' Fills a DataTable named staLizenzen with every row of the source table of that name.
    ''' </summary>
    Private Function WriteLizenzen() As String
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cmdTemp As OleDbCommand

        strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, " & _
                 "Lizenzkey, Registrierung, Freischaltung, " & _
                 "FreischaltungAm, IDLizenztyp, IDLizenzart, " & _
                 "IDINTProduktgruppe, Aenderung"
        strSQL = strSQL & " FROM staLizenzen"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            ' Fill finds the just-added empty table by name and adds the query's columns to it. If
            ' Add fails, Fill is never reached for this table.
            dsUpdate.Tables.Add("staLizenzen")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "staLizenzen")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            ' The Nothing check covers an Add failure, which throws before the adapter is created.
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

    End Function

    Private Function WriteProduktgruppe() As String
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cmdTemp As OleDbCommand

        strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, " & _
                 "Sortierung, CD, Intern, nAktiv"
        strSQL = strSQL & " FROM vgProduktgruppe"
        ' The rows of this table arrive in Bezeichnung order, while the unsorted queries keep
        ' whatever order the provider returns.
        strSQL = strSQL & " ORDER BY Bezeichnung"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("vgProduktgruppe")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "vgProduktgruppe")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

    End Function

    Private Function WriteInhalt() As String
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cmdTemp As OleDbCommand

        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, " & _
                 "InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
        strSQL = strSQL & " FROM staCDProduktion"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staCDProduktion")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "staCDProduktion")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

    End Function

    Private Function WriteNews() As String
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cmdTemp As OleDbCommand

        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, " & _
                 "Bis, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staLizenzenNews")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "staLizenzenNews")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

    End Function

    Private Function WriteLink() As String
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cmdTemp As OleDbCommand

        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        strSQL = strSQL & " FROM vgArtikelLink"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("vgArtikelLink")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "vgArtikelLink")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Runs five queries one after another with separate error handling, reusing da and cmdTemp.
    ''' Each block makes a new command only after the previous one was disposed in its Finally.
    ''' </summary>
    Private Function WriteStruktur() As String
        Dim strSQL As String
        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cmdTemp As OleDbCommand

        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, " & _
                 "CD, Intern, Ueberschrift, nAktiv, Sortierung"
        strSQL = strSQL & " FROM vgArtikelGruppe"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("vgArtikelGruppe")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "vgArtikelGruppe")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

        ' If Add throws here, da still refers to the adapter from the block before, which is
        ' already disposed, and it is disposed again.
        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
        strSQL = strSQL & " FROM staArtikelArtikelgruppen"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staArtikelArtikelgruppen")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "staArtikelArtikelgruppen")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, " & _
                 "Langtext, CD, nAktiv, Sortierung"
        strSQL = strSQL & "  FROM vgArtikelSuchbegriff"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("vgArtikelSuchbegriff")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "vgArtikelSuchbegriff")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
        strSQL = strSQL & " FROM staArtikelArtikelSuchbegriff"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staArtikelArtikelSuchbegriff")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "staArtikelArtikelSuchbegriff")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

        ' Only the listed columns reach the DataTable, so a new database column must be added to
        ' this list before it is loaded.
        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, " & _
                 "BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, " & _
                 "Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, " & _
                 "ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
        strSQL = strSQL & " FROM staArtikel"

        cmdTemp = New OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staArtikel")
            da = New OleDbDataAdapter(cmdTemp)
            da.Fill(dsUpdate, "staArtikel")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If da IsNot Nothing Then da.Dispose()
            cmdTemp.Dispose()
        End Try

    End Function

End Module

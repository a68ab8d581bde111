' Copies the reference tables of the MISALOR2.fgd Jet database into a DataSet supplied by the
' caller. GetUpdateCDDaten opens one connection and stores it and the target DataSet in module
' fields. It then calls the table loaders in a fixed order and closes the connection. Each loader
' runs its SELECT over that shared connection, adds an empty table named after the source table
' and fills it. Each loader reports its own errors, so one failing table does not stop the others.
Imports System.Data.OleDb

Module modUpdateCDAbgleich

    ''' <summary>
    ''' Shared by GetUpdateCDDaten and every loader; each command is built on it, so it must be open
    ''' before any loader runs.
    ''' </summary>
    Dim myConnData As OleDbConnection
    ''' <summary>
    ''' Refers to the DataSet object the caller passed in, so the tables the loaders add appear in
    ''' the caller's DataSet.
    ''' </summary>
    Dim dsUpdate As DataSet

    ''' <summary>
    ''' Loads the tables of MISALOR2.fgd into dsCDDaten. Returns False, after a message box, only
    ''' when the database cannot be opened. A failing query shows its own message box and the
    ''' remaining tables still load, so True does not mean every table was filled. The table names
    ''' must not already exist in dsCDDaten, because Tables.Add rejects a duplicate name.
    ''' </summary>
    Function GetUpdateCDDaten(ByRef dsCDDaten As DataSet, strCDPfad As String) As Boolean
        Dim strConnection As String
        Try
            ' The file path is strCDPfad followed by "\MISALOR2.fgd", so strCDPfad is a folder
            ' without a trailing backslash: "D:" gives "D:\MISALOR2.fgd". Open happens only here,
            ' so a wrong path or password ends the function with False before any table is
            ' touched.
            strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<database-password>';Jet OLEDB:Database Locking Mode=0;Mode=Read|Share Exclusive;Data Source='" & strCDPfad & "\MISALOR2.fgd';"
            myConnData = New OleDbConnection(strConnection)
            myConnData.Open()
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Return False
        End Try

        ' This assignment must come before the loader calls, because they read dsUpdate instead of
        ' taking the DataSet as a parameter.
        dsUpdate = dsCDDaten

        ' The call order only sets the order in which tables are added; no loader reads another
        ' loader's result.
        WriteProduktgruppe()
        WriteInhalt()
        WriteNews()
        WriteLink()
        WriteStruktur()

        ' Reached after all loaders, because each one catches its own exceptions and returns
        ' normally even when its query failed.
        myConnData.Close()
        myConnData.Dispose()

        Return True
    End Function

    ''' <summary>
    ''' Loads vgProduktgruppe, the only table here that is sorted in SQL (by Bezeichnung). Its rows
    ''' therefore enter the DataSet in that order, while the other tables keep the order the
    ''' provider returns.
    ''' </summary>
    Private Function WriteProduktgruppe() As String

        Dim strSQL As String
        Dim myCmd As OleDbCommand
        Dim myDa As OleDbDataAdapter
        Dim myCb As OleDbCommandBuilder

        strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
        strSQL &= " FROM vgProduktgruppe"
        strSQL &= " ORDER BY Bezeichnung"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            ' Adding the named table first lets Fill create its columns from the query. A
            ' duplicate name throws here and skips Fill. A failing Fill leaves the empty table in
            ' the DataSet.
            dsUpdate.Tables.Add("vgProduktgruppe")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "vgProduktgruppe")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            ' myDa is still Nothing when Tables.Add throws before the adapter is built, hence the
            ' check; the command is created outside the Try, so it always exists.
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads staCDProduktion unsorted, with the same add, fill and message steps as
    ''' WriteProduktgruppe.
    ''' </summary>
    Private Function WriteInhalt() As String

        Dim strSQL As String
        Dim myCmd As OleDbCommand
        Dim myDa As OleDbDataAdapter
        Dim myCb As OleDbCommandBuilder

        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
        strSQL &= " FROM staCDProduktion"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staCDProduktion")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "staCDProduktion")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads every row of staLizenzenNews; there is no filter on the Von and Bis columns.
    ''' </summary>
    Private Function WriteNews() As String

        Dim strSQL As String
        Dim myCmd As OleDbCommand
        Dim myDa As OleDbDataAdapter
        Dim myCb As OleDbCommandBuilder

        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
        strSQL &= " FROM staLizenzenNews"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staLizenzenNews")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "staLizenzenNews")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    Private Function WriteLink() As String

        Dim strSQL As String
        Dim myCmd As OleDbCommand
        Dim myDa As OleDbDataAdapter
        Dim myCb As OleDbCommandBuilder

        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        strSQL &= " FROM vgArtikelLink"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("vgArtikelLink")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "vgArtikelLink")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads five tables in sequence, each in its own Try block, so a failure in one shows a
    ''' message and the next block still runs.
    ''' </summary>
    Private Function WriteStruktur() As String

        Dim strSQL As String
        Dim myCmd As OleDbCommand
        Dim myDa As OleDbDataAdapter
        Dim myCb As OleDbCommandBuilder


        ' IDArtikelgruppeParent is selected next to each group's ID, so the group rows keep their
        ' parent column in the DataSet.
        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
        strSQL &= " FROM vgArtikelGruppe"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("vgArtikelGruppe")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "vgArtikelGruppe")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

        ' Pairs IDArtikel with IDArtikelgruppe; myCmd and myDa are reused, and each block creates
        ' and disposes its own command and adapter.
        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
        strSQL &= " FROM staArtikelArtikelgruppen"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staArtikelArtikelgruppen")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "staArtikelArtikelgruppen")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

        ' Same layout as the group query, with IDArtikelSuchbegriffParent as the parent column.
        strSQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, Bezeichnung, Langtext, CD, nAktiv, Sortierung"
        strSQL &= "  FROM vgArtikelSuchbegriff"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("vgArtikelSuchbegriff")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "vgArtikelSuchbegriff")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

        strSQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
        strSQL &= " FROM staArtikelArtikelSuchbegriff"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staArtikelArtikelSuchbegriff")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "staArtikelArtikelSuchbegriff")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try

        ' The widest query; md5FGD and the date columns are copied as the provider returns them,
        ' with no conversion here.
        strSQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
        strSQL &= " FROM staArtikel"
        myCmd = New OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staArtikel")
            myDa = New OleDbDataAdapter(myCmd)
            myDa.Fill(dsUpdate, "staArtikel")
        Catch excError As Exception
            MsgBox(excError.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If myDa IsNot Nothing Then myDa.Dispose()
            myCmd.Dispose()
        End Try


    End Function

End Module

' Copies a fixed set of tables from one password-protected Jet database into a second one, filling
' an extra hash column for article files on the way. MakeDatenimportMISALOR01 opens both databases
' into the module-level connections, then calls the per-table copy routines in a set order, and
' closes both connections in its Finally block. Each routine follows one pattern. It reads every
' source row and an empty destination table with the same columns. It copies the values column by
' column into new rows, then lets an OleDbCommandBuilder generate the INSERT statements. The
' routines only work while both shared connections are open, so they must run inside that
' function's second Try block.
Imports System.Data.OleDb

Module modDatenimportMISALOR01
    ''' <summary>
    ''' Shared by every copy routine: myConnMISALOR01 is the source that is only read, and
    ''' myConnMISALOR02 is the destination that receives inserts. They live at module level, so each
    ''' call of MakeDatenimportMISALOR01 replaces the objects left from the previous call.
    ''' </summary>
    Private myConnMISALOR01 As OleDbConnection
    Private myConnMISALOR02 As OleDbConnection

    ''' <summary>
    ''' Returns False only when either database cannot be opened; an exception thrown by a copy step
    ''' is not caught here, so it leaves the function after the connections are closed, and True is
    ''' returned only when every step finished.
    ''' </summary>
    Public Function MakeDatenimportMISALOR01(ByVal strMISALOR01Pfad As String, ByVal strMISALOR02Pfad As String) As Boolean
        Try
            Dim strCon As String

            ' Both connection strings differ only in Data Source; the path is wrapped in single
            ' quotes inside the string, and each database is opened with the same password.
            strCon = "Provider='Microsoft.Jet.OLEDB.4.0';" & _
                "Jet OLEDB:Database Password='<DB_PASSWORD>';" & _
                "Jet OLEDB:Database Locking Mode=0;" & _
                    "Data Source='" & strMISALOR01Pfad & "';"
            myConnMISALOR01 = New OleDbConnection(strCon)
            ' The source is opened first, so a failure here leaves the destination field untouched
            ' from any earlier call.
            myConnMISALOR01.Open()

            strCon = "Provider='Microsoft.Jet.OLEDB.4.0';" & _
                "Jet OLEDB:Database Password='<DB_PASSWORD>';" & _
                "Jet OLEDB:Database Locking Mode=0;" & _
                   "Data Source='" & strMISALOR02Pfad & "';"
            myConnMISALOR02 = New OleDbConnection(strCon)
            myConnMISALOR02.Open()

        Catch ex As Exception
            ' Either field may still hold an object from an earlier call or may be Nothing if this
            ' is the first call, hence the Nothing checks before disposing.
            If myConnMISALOR01 IsNot Nothing Then myConnMISALOR01.Dispose()
            If myConnMISALOR02 IsNot Nothing Then myConnMISALOR02.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            ' Assigning to the function name sets the return value, and Exit Function skips the
            ' copy steps entirely.
            MakeDatenimportMISALOR01 = False
            Exit Function
        End Try

        ' The steps run strictly in this order and an exception in one stops all later ones, so
        ' tables already copied stay in the destination while the remaining tables stay empty.
        Try
            ' Only the article step needs the source path, because it resolves attached files
            ' relative to the source database's folder.
            MakeArtikel(strMISALOR01Pfad)
            MakeArtikelArtikelgruppen()
            MakeArtikelArtikelSuchbegriff()
            MakeCDProduktion()
            MakeLizenzen()
            MakeLizenzenNews()
            MakeArtikelGruppe()
            MakeArtikelLink()
            MakeArtikelSuchbegriff()
            MakeProduktgruppe()
            MakeSoftwareClient()

        Finally
            ' Runs whether or not a copy step above throws an exception.
            myConnMISALOR01.Close()
            myConnMISALOR01.Dispose()
            myConnMISALOR02.Close()
            myConnMISALOR02.Dispose()
        End Try

        MakeDatenimportMISALOR01 = True
    End Function

    ''' <summary>
    ''' Copies staArtikel and, for each row, stores a hash of the referenced file in the
    ''' destination-only column md5FGD. The source query has 21 columns and the destination query
    ''' has 22, so md5FGD is the one column the generic copy loop cannot fill.
    ''' </summary>
    Private Sub MakeArtikel(ByVal strMISALOR01Pfad As String)
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow
        Dim strMD5 As String
        Dim strDatei As String
        Dim strMISALOR01Path As String

        ' Files named in ArtikelDatei are looked up next to the source database, so only the
        ' directory part of the path is kept.
        strMISALOR01Path = System.IO.Path.GetDirectoryName(strMISALOR01Pfad)

        Try
            mySQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv"
            mySQL = mySQL & " FROM staArtikel"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            ' The IS NULL filter on the key matches no rows as long as IDArtikel holds no nulls,
            ' so Fill returns an empty table that still carries the destination's column schema,
            ' including md5FGD.
            mySQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv, md5FGD"
            mySQL = mySQL & " FROM staArtikel"
            mySQL = mySQL & " WHERE  IDArtikel IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            ' Read errors are only shown, and execution continues. A failed source read leaves an
            ' empty table, so nothing is inserted. A failed destination read leaves a table with
            ' no columns, and the first copied field then throws.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Every source row becomes a new destination row. Existing destination rows are never
        ' read, so this always appends rather than merging.
        For Each drMISALOR01 In dtMISALOR01.Rows
            strMD5 = ""
            strDatei = ""
            ' NewRow creates a row with the destination table's columns but does not attach it; it
            ' is attached only by Rows.Add below.
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            ' Iterates the source columns, so every source column name must also exist in the
            ' destination table; md5FGD keeps its default until set below.
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            ' A DBNull file name is treated like an empty one, which CStr alone could not convert.
            If Not IsDBNull(drMISALOR01("ArtikelDatei")) Then
                strDatei = CStr(drMISALOR01("ArtikelDatei"))

            End If
            If strDatei <> "" Then
                ' The path is built as folder plus backslash plus file name, e.g. source at
                ' C:\Daten\a.mdb with ArtikelDatei "x.pdf" checks C:\Daten\x.pdf.
                If System.IO.File.Exists(strMISALOR01Path & "\" & strDatei) Then
                    ' MD5FileHash is given the full path, and its string result is stored as is.
                    strMD5 = MD5FileHash(strMISALOR01Path & "\" & strDatei)
                    drMISALOR02("md5FGD") = strMD5
                Else
                    ' A missing file gets an empty string, not DBNull, the same as a row without a
                    ' file name.
                    drMISALOR02("md5FGD") = ""
                End If
            Else
                drMISALOR02("md5FGD") = ""
            End If
            drMISALOR02.EndEdit()
            ' Rows.Add marks the row as Added, which is what makes the adapter issue an INSERT for
            ' it during Update.
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        ' The command builder derives its SQL from this SELECT, so the column list must match the
        ' destination table's columns used above, md5FGD included.
        mySQL = "SELECT IDArtikel, Artikelnr, Abkuerzung, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, Erstelldatum, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Ausserkraftzahl, Ersetzt, ErsetztDurch, Personal, NeuBis, Neu, Suchbegriffe, nAktiv, md5FGD"
        mySQL = mySQL & " FROM staArtikel"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        ' Linking the builder to the adapter lets it generate commands from the table metadata
        ' returned by the SELECT.
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        ' GetUpdateCommand requires the SELECT to expose a primary key or unique column and throws
        ' otherwise. Since all rows here are Added, only the insert command is actually executed.
        da.UpdateCommand = cb.GetUpdateCommand
        ' Runs one INSERT per Added row, e.g. 40 source rows give 40 inserts. A key that already
        ' exists in the destination raises an exception that propagates to the caller.
        da.Update(dtMISALOR02)
        ' Marks the inserted rows as Unchanged so the table no longer reports pending changes
        ' before it is disposed.
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the staArtikelArtikelgruppen link rows between articles and article groups unchanged,
    ''' using the same read, copy and insert pattern as the other table routines.
    ''' </summary>
    Private Sub MakeArtikelArtikelgruppen()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
            mySQL = mySQL & " FROM staArtikelArtikelgruppen"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
            mySQL = mySQL & " FROM staArtikelArtikelgruppen"
            ' Matches no rows while the key is never null, so the fill only takes over the
            ' destination's three-column schema.
            mySQL = mySQL & " WHERE  IDArtikelArtikelgruppen IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Source and destination share the same three column names, so each row is copied in full
        ' with nothing derived.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
        mySQL = mySQL & " FROM staArtikelArtikelgruppen"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Inserts every copied link row; duplicate IDArtikelArtikelgruppen values already in the
        ' destination make this throw.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the staArtikelArtikelSuchbegriff link rows between articles and search terms
    ''' unchanged.
    ''' </summary>
    Private Sub MakeArtikelArtikelSuchbegriff()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
            mySQL = mySQL & " FROM staArtikelArtikelSuchbegriff"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
            mySQL = mySQL & " FROM staArtikelArtikelSuchbegriff"
            ' An empty result that still carries the destination schema is all that is needed,
            ' because rows are only appended and never compared.
            mySQL = mySQL & " WHERE  IDArtikelArtikelSuchbegriff IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Copies each link row value by value into a new Added row of the destination table.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDArtikelArtikelSuchbegriff, IDArtikel, IDArtikelSuchbegriff"
        mySQL = mySQL & " FROM staArtikelArtikelSuchbegriff"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Writes all copied rows as inserts through the builder-generated command; rows that
        ' already exist are not skipped.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staCDProduktion with its 13 columns, including the lock and change-tracking fields,
    ''' exactly as read.
    ''' </summary>
    Private Sub MakeCDProduktion()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM staCDProduktion"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM staCDProduktion"
            ' Returns no rows as long as IDCDProduktion is never null, leaving only the
            ' destination column layout.
            mySQL = mySQL & " WHERE IDCDProduktion IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Values such as the Locked flag and the change dates are carried over unchanged rather
        ' than reset.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv, Locked, Aenderung, AenderungVon"
        mySQL = mySQL & " FROM staCDProduktion"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' One insert per source row; any failure leaves the rows inserted so far in place and
        ' stops the later steps.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staLizenzen with all 14 listed columns, including Lizenzkey, unchanged into the
    ''' destination.
    ''' </summary>
    Private Sub MakeLizenzen()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM staLizenzen"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM staLizenzen"
            ' Used only to get the destination's schema; the IS NULL key filter keeps the result
            ' empty.
            mySQL = mySQL & " WHERE IDLizenzen IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Each licence row is reproduced field by field; no column is filtered or transformed.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Locked, Aenderung, AenderungVon"
        mySQL = mySQL & " FROM staLizenzen"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Existing licence numbers in the destination are not checked first, so a repeated key
        ' fails here.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staLizenzenNews entries, including the Bild column and the Von and Bis fields, in the
    ''' same way.
    ''' </summary>
    Private Sub MakeLizenzenNews()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM staLizenzenNews"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM staLizenzenNews"
            ' Keeps the fill to the empty schema of the destination table, so new rows get its
            ' column types.
            mySQL = mySQL & " WHERE IDLizenzenNews IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Every source row is appended, regardless of its Von and Bis values.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
        mySQL = mySQL & " FROM staLizenzenNews"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Inserts all news rows in a single Update call.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the article group rows of vgArtikelGruppe, including the IDArtikelgruppeParent
    ''' reference, unchanged.
    ''' </summary>
    Private Sub MakeArtikelGruppe()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
            mySQL = mySQL & " FROM vgArtikelGruppe"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
            mySQL = mySQL & " FROM vgArtikelGruppe"
            ' The key filter keeps the result empty so that only the destination column layout is
            ' loaded.
            mySQL = mySQL & " WHERE IDArtikelgruppe IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Parent references are copied as plain values, so the groups are inserted in the order
        ' the source query returns them.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, CD, Intern, Ueberschrift, nAktiv, Sortierung"
        mySQL = mySQL & " FROM vgArtikelGruppe"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Generates and runs the INSERT for each group row; the update command is built but not
        ' used for Added rows.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the 12 listed columns of vgArtikelLink, which tie links to articles and carry their
    ''' validity dates.
    ''' </summary>
    Private Sub MakeArtikelLink()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDLink, Link, IDArtikel, IDArtikelArt, IDArtikelSammlungArt, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM vgArtikelLink"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDLink, Link, IDArtikel, IDArtikelArt, IDArtikelSammlungArt, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM vgArtikelLink"
            ' Loads no rows, only the structure of the destination table for the rows built below.
            mySQL = mySQL & " WHERE IDLink IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Copies each link row field by field; no date or flag is recalculated.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDLink, Link, IDArtikel, IDArtikelArt, IDArtikelSammlungArt, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
        mySQL = mySQL & " FROM vgArtikelLink"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Inserts every link row; a key conflict stops this step and every step after it.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the search term rows of vgArtikelSuchbegriff, including the parent and product group
    ''' references.
    ''' </summary>
    Private Sub MakeArtikelSuchbegriff()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, IDProduktgruppe, Bezeichnung, Langtext, CD, Sortierung, nAktiv, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM vgArtikelSuchbegriff"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, IDProduktgruppe, Bezeichnung, Langtext, CD, Sortierung, nAktiv, Locked, Aenderung, AenderungVon"
            mySQL = mySQL & " FROM vgArtikelSuchbegriff"
            ' Yields an empty table with the destination's 11 columns, provided
            ' IDArtikelSuchbegriff holds no nulls.
            mySQL = mySQL & " WHERE IDArtikelSuchbegriff IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Each search term row is appended as a new Added row, with its values copied by column
        ' name.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDArtikelSuchbegriff, IDArtikelSuchbegriffParent, IDProduktgruppe, Bezeichnung, Langtext, CD, Sortierung, nAktiv, Locked, Aenderung, AenderungVon"
        mySQL = mySQL & " FROM vgArtikelSuchbegriff"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Sends one insert per row to the destination through the generated command.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the eight listed columns of vgProduktgruppe unchanged.
    ''' </summary>
    Private Sub MakeProduktgruppe()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
            mySQL = mySQL & " FROM vgProduktgruppe"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
            mySQL = mySQL & " FROM vgProduktgruppe"
            ' Schema-only read of the destination, done through the empty IS NULL key match.
            mySQL = mySQL & " WHERE  IDProduktgruppe IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Copies each product group row as is, including IDINTProduktgruppe and the flag columns.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
        mySQL = mySQL & " FROM vgProduktgruppe"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Inserts the product groups; this runs after the article and licence steps, whose rows
        ' are already stored by then.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the two columns of vgSoftwareClient and is the last step in
    ''' MakeDatenimportMISALOR01's sequence.
    ''' </summary>
    Private Sub MakeSoftwareClient()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDSoftwareClient, Version"
            mySQL = mySQL & " FROM vgSoftwareClient"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDSoftwareClient, Version"
            mySQL = mySQL & " FROM vgSoftwareClient"
            ' Returns no rows while IDSoftwareClient is never null, giving the two-column
            ' destination layout.
            mySQL = mySQL & " WHERE  IDSoftwareClient IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Every source row is appended without checking whether the destination already holds the
        ' same version entry.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDSoftwareClient, Version"
        mySQL = mySQL & " FROM vgSoftwareClient"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Inserts the rows; a duplicate IDSoftwareClient throws here, after all other tables have
        ' already been written.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same read, copy and insert pattern for the two columns of vgSoftwareServer,
    ''' through the shared connections.
    ''' </summary>
    Private Sub MakeSoftwareServer()
        Dim mySQL As String
        Dim da As OleDbDataAdapter
        Dim cm As OleDbCommand
        Dim cb As OleDbCommandBuilder
        Dim c As DataColumn
        Dim dtMISALOR01 As New DataTable
        Dim drMISALOR01 As DataRow
        Dim dtMISALOR02 As New DataTable
        Dim drMISALOR02 As DataRow

        Try
            mySQL = "SELECT IDSoftwareServer, Version"
            mySQL = mySQL & " FROM vgSoftwareServer"

            cm = New OleDbCommand(mySQL, myConnMISALOR01)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR01)
            da.Dispose()
            cm.Dispose()

            mySQL = "SELECT IDSoftwareServer, Version"
            mySQL = mySQL & " FROM vgSoftwareServer"
            ' The IS NULL key filter loads only the destination schema for vgSoftwareServer.
            mySQL = mySQL & " WHERE  IDSoftwareServer IS NULL"
            cm = New OleDbCommand(mySQL, myConnMISALOR02)
            da = New OleDbDataAdapter(cm)
            da.Fill(dtMISALOR02)
            da.Dispose()
            cm.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
        End Try

        ' Each server row is copied field by field into a new Added destination row.
        For Each drMISALOR01 In dtMISALOR01.Rows
            drMISALOR02 = dtMISALOR02.NewRow

            drMISALOR02.BeginEdit()
            For Each c In dtMISALOR01.Columns
                drMISALOR02(c.ColumnName) = drMISALOR01(c.ColumnName)
            Next
            drMISALOR02.EndEdit()
            dtMISALOR02.Rows.Add(drMISALOR02)
        Next


        mySQL = "SELECT IDSoftwareServer, Version"
        mySQL = mySQL & " FROM vgSoftwareServer"

        da = New OleDbDataAdapter(mySQL, myConnMISALOR02)
        cb = New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand
        da.UpdateCommand = cb.GetUpdateCommand
        ' Writes every copied row as an insert; it needs myConnMISALOR02 to still be open when
        ' called.
        da.Update(dtMISALOR02)
        dtMISALOR02.AcceptChanges()
        cb.Dispose()
        da.Dispose()

        dtMISALOR01.Dispose()
        dtMISALOR02.Dispose()
    End Sub

End Module

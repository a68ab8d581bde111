' Merges the temporary data files an update leaves in a data folder into the program's stored Jet
' databases, one pair of files at a time. MakeDatenImportCD opens a source file and its target
' file into the two module-level connections and runs the copy subs meant for that pair. It then
' closes both and moves on: TEMPFGSV2 into MISALOR2, TEMPFGSVIG into FGSVIG, then TEMPFGSVIS into
' FGSVIS. Each copy sub reads one whole table or query from the source, builds matching rows in an
' empty table shaped like the target, and inserts them through an OleDbCommandBuilder. Progress is
' shown on the frmFileCopy passed in.
Imports System.Data.OleDb
Imports System.Math

Module modDatenImportCD
    ''' <summary>
    ''' Source side of the current pair; every step sub reads its full table from here. It is bound
    ''' to a new connection for each of the three pairs.
    ''' </summary>
    Private myConnMISALOR01 As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Target side of the current pair; step subs read their empty template from it and insert the
    ''' copied rows into it.
    ''' </summary>
    Private myConnMISALOR02 As System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' Start check: data that an update left in the data folder (TEMPFGSV2/TEMPFGSVIG/TEMPFGSVIS.fgd)
    ''' is imported through frmFileCopy. The temporary files are then removed and
    ''' bolSYSStartDatenNochalsLaden asks the caller to load the data again.
    ''' </summary>
    Public Sub CheckDatenClientImport(ByVal strPfad As String, ByVal intIDINTProduktgruppe As Long, ByVal dtLizenzenAkt As DataTable, ByVal dtAppLizenzenAkt As DataTable, ByVal aktForm As Form)
        ' Only TEMPFGSV2 is tested. If it is absent nothing happens, even when the other two
        ' temporary files are present.
        If Not System.IO.File.Exists(System.IO.Path.Combine(strPfad, "TEMPFGSV2.fgd")) Then Exit Sub

        Dim frmImport As New frmFileCopy
        frmImport.strPfad = strPfad
        frmImport.intIDINTProduktgruppe = intIDINTProduktgruppe
        ' Shown modally with aktForm as owner, so the lines below run only after the dialog has
        ' closed.
        frmImport.ShowDialog(aktForm)
        ' An empty strMeldung counts as success. Any other value leaves the temporary files and
        ' the flag untouched, so a later call finds TEMPFGSV2 again and shows the dialog once
        ' more.
        If frmImport.strMeldung = "" Then
            ' All three files are deleted by name. File.Delete raises no error for a file that
            ' does not exist, so a missing TEMPFGSVIG or TEMPFGSVIS does not stop the loop.
            For Each strDatei As String In {"TEMPFGSV2.fgd", "TEMPFGSVIG.fgd", "TEMPFGSVIS.fgd"}
                System.IO.File.Delete(System.IO.Path.Combine(strPfad, strDatei))
            Next
            bolSYSStartDatenNochalsLaden = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        frmImport.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True only when all three pairs could be opened and no exception left a step sub. A
    ''' pair that cannot be opened shows a message and returns False, but rows already inserted by
    ''' earlier pairs stay in their targets. A step sub that fails while reading shows its own
    ''' message and returns normally, so the import goes on and can still end with True.
    ''' </summary>
    Public Function MakeDatenImportCD(ByVal strPfad As String, ByRef frmAktFileCopy As frmFileCopy) As Boolean
        MakeDatenImportCD = False

        'vorhandene Dateien übertragen / erstellen
        Try
            Dim myConnString As String
            ' strPfad is joined to the file name with a literal backslash and placed between
            ' single quotes in Data Source, so a single quote inside the path would end the value
            ' early.
            myConnString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Jet OLEDB:Database Locking Mode=0;" & _
                "Data Source='" & strPfad & "\TEMPFGSV2.fgd';"
            ' First pair: TEMPFGSV2 is the source for the nine steps below.
            myConnMISALOR01 = New System.Data.OleDb.OleDbConnection(myConnString)
            myConnMISALOR01.Open()

            myConnString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Jet OLEDB:Database Locking Mode=0;" & _
                "Data Source='" & strPfad & "\MISALOR2.fgd';"
            ' MISALOR2 receives the rows of the first pair.
            myConnMISALOR02 = New System.Data.OleDb.OleDbConnection(myConnString)
            myConnMISALOR02.Open()
        Catch ex As Exception
            ' On a first call the target field is still Nothing when the source fails to open,
            ' hence the checks before Dispose.
            If Not myConnMISALOR01 Is Nothing Then myConnMISALOR01.Dispose()
            If Not myConnMISALOR02 Is Nothing Then myConnMISALOR02.Dispose()
            ' The error is shown here; the caller sees only the False result.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        ' A step that throws closes both connections; the exception is passed on.
        Try
            ' One tick per finished step: 1 to 9 for the first pair, 10 after FGSVIG and 11 after
            ' FGSVIS, so Maximum must equal the total number of ticks.
            frmAktFileCopy.proDateien.Value = 0
            frmAktFileCopy.proDateien.Maximum = 11
            frmAktFileCopy.lblDateien.Text = "Datenabgleich wird durchgeführt, bitte warten!"
            ' Refresh repaints at once, because the long synchronous steps below keep the message
            ' loop from painting the label and bar.
            frmAktFileCopy.lblDateien.Refresh()

            ' The step subs read and write through the module-level connections, not parameters. Each
            ' one therefore acts on whichever pair is open when it is called. These nine must run
            ' while TEMPFGSV2 is the source and MISALOR2 the target.
            MakeArtikel()
            ' The value is always the count of steps finished so far.
            frmAktFileCopy.proDateien.Value = 1
            frmAktFileCopy.proDateien.Refresh()
            MakeArtikelArtikelgruppen()
            frmAktFileCopy.proDateien.Value = 2
            frmAktFileCopy.proDateien.Refresh()
            MakeArtikelArtikelSuchbegriff()
            frmAktFileCopy.proDateien.Value = 3
            frmAktFileCopy.proDateien.Refresh()
            MakeCDProduktion()
            frmAktFileCopy.proDateien.Value = 4
            frmAktFileCopy.proDateien.Refresh()
            MakeLizenzenNews()
            frmAktFileCopy.proDateien.Value = 5
            frmAktFileCopy.proDateien.Refresh()
            MakeArtikelGruppe()
            frmAktFileCopy.proDateien.Value = 6
            frmAktFileCopy.proDateien.Refresh()
            MakeArtikelLink()
            frmAktFileCopy.proDateien.Value = 7
            frmAktFileCopy.proDateien.Refresh()
            MakeArtikelSuchbegriff()
            frmAktFileCopy.proDateien.Value = 8
            frmAktFileCopy.proDateien.Refresh()
            MakeProduktgruppe()
            frmAktFileCopy.proDateien.Value = 9
            frmAktFileCopy.proDateien.Refresh()

            ' Both fields are reassigned below, so the first pair is closed and released before
            ' the second is opened into the same fields.
            myConnMISALOR01.Close()
            myConnMISALOR01.Dispose()
            myConnMISALOR02.Close()
            myConnMISALOR02.Dispose()

            ' Second pair: TEMPFGSVIG as source and FGSVIG as target, used only by the
            ' staArtikelInhalt step.
            Try
                Dim myConnString As String
                myConnString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Jet OLEDB:Database Locking Mode=0;" & _
                    "Data Source='" & strPfad & "\TEMPFGSVIG.fgd';"
                myConnMISALOR01 = New System.Data.OleDb.OleDbConnection(myConnString)
                myConnMISALOR01.Open()


                myConnString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Jet OLEDB:Database Locking Mode=0;" & _
                    "Data Source='" & strPfad & "\FGSVIG.fgd';"
                myConnMISALOR02 = New System.Data.OleDb.OleDbConnection(myConnString)
                myConnMISALOR02.Open()
            Catch ex As Exception
                ' If a new connection was not created, the field still holds the first pair's
                ' connection, already disposed above; disposing it again does no harm.
                If Not myConnMISALOR01 Is Nothing Then myConnMISALOR01.Dispose()
                If Not myConnMISALOR02 Is Nothing Then myConnMISALOR02.Dispose()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                ' Leaves with False. The exception is handled here, so the outer Catch is not
                ' reached.
                Exit Function
            End Try

            ' Runs against the second pair only; the first pair's connections are already closed.
            MakeIndexGesamt()

            frmAktFileCopy.proDateien.Value = 10
            frmAktFileCopy.proDateien.Refresh()

            myConnMISALOR01.Close()
            myConnMISALOR01.Dispose()
            myConnMISALOR02.Close()
            myConnMISALOR02.Dispose()

            ' Third pair: TEMPFGSVIS as source and FGSVIS as target, used only by the
            ' staArtikelInhaltSeiten step.
            Try
                Dim myConnString As String
                myConnString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Jet OLEDB:Database Locking Mode=0;" & _
                    "Data Source='" & strPfad & "\TEMPFGSVIS.fgd';"
                myConnMISALOR01 = New System.Data.OleDb.OleDbConnection(myConnString)
                myConnMISALOR01.Open()


                myConnString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Jet OLEDB:Database Locking Mode=0;" & _
                    "Data Source='" & strPfad & "\FGSVIS.fgd';"
                myConnMISALOR02 = New System.Data.OleDb.OleDbConnection(myConnString)
                myConnMISALOR02.Open()
            Catch ex As Exception
                If Not myConnMISALOR01 Is Nothing Then myConnMISALOR01.Dispose()
                If Not myConnMISALOR02 Is Nothing Then myConnMISALOR02.Dispose()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
                Exit Function
            End Try

            ' Runs against the third pair only.
            MakeIndexSeiten()

            frmAktFileCopy.proDateien.Value = 11
            frmAktFileCopy.proDateien.Refresh()

            ' The label is cleared once every step is done.
            frmAktFileCopy.lblDateien.Text = ""
            frmAktFileCopy.lblDateien.Refresh()
            frmAktFileCopy.proDateien.Value = 11
            frmAktFileCopy.proDateien.Refresh()

            ' The last pair is closed here, so no connection stays open after a successful run.
            myConnMISALOR01.Close()
            myConnMISALOR01.Dispose()
            myConnMISALOR02.Close()
            myConnMISALOR02.Dispose()
        Catch
            myConnMISALOR01.Dispose()
            myConnMISALOR02.Dispose()
            ' A bare Throw passes on the original exception with its stack trace, so the caller
            ' sees the step's own error.
            Throw
        End Try

        ' Reached only when no exception left the outer Try and no pair failed to open.
        MakeDatenImportCD = True
    End Function

    ''' <summary>
    ''' Copies every row of staArtikel from source to target. It fills one table from the source and
    ''' an empty template from the target, builds one target row per source row by copying each
    ''' column by name, then has an adapter insert the new rows. A failure while reading shows a
    ''' message and ends the sub with nothing written.
    ''' </summary>
    Private Sub MakeArtikel()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM staArtikel"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            ' Fill reads the whole table without a filter, so every source row will be inserted;
            ' an empty source table leads to no inserts at all.
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM staArtikel"
            ' Asking for rows whose key is null gives TabellenNeu the target's columns and types.
            ' Any row Fill does return is in the Unchanged state and is not written back by
            ' Update.
            mySQL &= " WHERE  IDArtikel IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            ' The sub returns normally after the message, so MakeDatenImportCD carries on with the
            ' next step.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            ' NewRow uses the target's layout, so target columns that the source lacks keep their
            ' default, normally DBNull.
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                ' Lookup is by column name. A source column missing in the target makes the
                ' indexer throw, as does a value that cannot be converted to the target column's
                ' type.
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            ' Exceptions from here to the end of the sub are not caught locally. They leave
            ' MakeDatenImportCD, which closes both connections.
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM staArtikel"
        ' This unfiltered SELECT is handed to the command builder so that it can learn the
        ' target's columns for the generated INSERT.
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        ' Every copied row is in the Added state, so Update uses this INSERT once per row, source
        ' key values included. With 3 source rows, TabellenNeu holds 3 Added rows and Update
        ' issues 3 INSERTs.
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        ' Rows are sent one after another without a transaction. If one fails, for example on a
        ' duplicate key, the rows before it stay inserted and the exception ends the sub.
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        ' Both tables are local to this sub and are released once the insert is done.
        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy as MakeArtikel for staArtikelArtikelgruppen on the first pair, with
    ''' IDArtikelArtikelgruppen as the column tested for null in the template query.
    ''' </summary>
    Private Sub MakeArtikelArtikelgruppen()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelArtikelgruppen"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelArtikelgruppen"
            ' Only the target's layout is wanted here; the IDArtikelArtikelgruppen values that get
            ' inserted are the ones copied from the source.
            mySQL &= " WHERE  IDArtikelArtikelgruppen IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM staArtikelArtikelgruppen"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        ' An exception from this insert is not caught here; it reaches the outer Catch in
        ' MakeDatenImportCD.
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for staArtikelArtikelSuchbegriff on the first pair; IDArtikelArtikelSuchbegriff is
    ''' the column tested for null in the template query.
    ''' </summary>
    Private Sub MakeArtikelArtikelSuchbegriff()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelArtikelSuchbegriff"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelArtikelSuchbegriff"
            mySQL &= " WHERE  IDArtikelArtikelSuchbegriff IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            ' A missing staArtikelArtikelSuchbegriff in either file ends up here; the import then
            ' continues without this table.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM staArtikelArtikelSuchbegriff"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        ' Source rows whose key already exists in the target are not skipped beforehand; the
        ' database decides whether the INSERT succeeds.
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for staCDProduktion on the first pair; IDCDProduktion is the column tested for
    ''' null in the template query.
    ''' </summary>
    Private Sub MakeCDProduktion()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM staCDProduktion"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM staCDProduktion"
            mySQL &= " WHERE IDCDProduktion IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                ' Copying by name means the column order may differ between source and target
                ' files.
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM staCDProduktion"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for staLizenzenNews on the first pair; IDLizenzenNews is the column tested for
    ''' null in the template query.
    ''' </summary>
    Private Sub MakeLizenzenNews()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM staLizenzenNews"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM staLizenzenNews"
            mySQL &= " WHERE IDLizenzenNews IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM staLizenzenNews"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        ' With an empty staLizenzenNews in the source, TabellenNeu has no Added rows and Update
        ' sends nothing.
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for vgArtikelGruppe on the first pair; IDArtikelgruppe is the column tested for
    ''' null in the template query.
    ''' </summary>
    Private Sub MakeArtikelGruppe()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM vgArtikelGruppe"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM vgArtikelGruppe"
            mySQL &= " WHERE IDArtikelgruppe IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM vgArtikelGruppe"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        ' The command builder works from the columns this SELECT returns for vgArtikelGruppe in
        ' the target file.
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for vgArtikelLink on the first pair; IDLink is the column tested for null in the
    ''' template query.
    ''' </summary>
    Private Sub MakeArtikelLink()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM vgArtikelLink"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM vgArtikelLink"
            ' IDLink is the key column tested here, unlike the other steps, whose tested column
            ' repeats the table name.
            mySQL &= " WHERE IDLink IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM vgArtikelLink"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for vgArtikelSuchbegriff on the first pair; IDArtikelSuchbegriff is the column
    ''' tested for null in the template query.
    ''' </summary>
    Private Sub MakeArtikelSuchbegriff()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM vgArtikelSuchbegriff"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM vgArtikelSuchbegriff"
            mySQL &= " WHERE IDArtikelSuchbegriff IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM vgArtikelSuchbegriff"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for vgProduktgruppe, the last of the nine first-pair steps; IDProduktgruppe is the
    ''' column tested for null in the template query.
    ''' </summary>
    Private Sub MakeProduktgruppe()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM vgProduktgruppe"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM vgProduktgruppe"
            mySQL &= " WHERE  IDProduktgruppe IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM vgProduktgruppe"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        ' This is the last insert into MISALOR2; MakeDatenImportCD closes the first pair right
        ' after this step.
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for staArtikelInhalt, run only while TEMPFGSVIG and FGSVIG are the open pair; the
    ''' template query tests a column named ID for null.
    ''' </summary>
    Private Sub MakeIndexGesamt()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelInhalt"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelInhalt"
            ' The tested column is ID here, so the template query depends on the target table
            ' having a column of that name.
            mySQL &= " WHERE  ID IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM staArtikelInhalt"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        ' An exception here leaves MakeDatenImportCD before the third pair is opened.
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

    ''' <summary>
    ''' Same copy for staArtikelInhaltSeiten, run only while TEMPFGSVIS and FGSVIS are the open
    ''' pair; the template query tests a column named ID for null.
    ''' </summary>
    Private Sub MakeIndexSeiten()
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter
        Dim mySQL As String
        Dim myCommandBuilder As OleDbCommandBuilder
        Dim TabellenAlt As System.Data.DataTable = New DataTable
        Dim TabellenNeu As System.Data.DataTable = New DataTable
        Dim LineAlt As System.Data.DataRow
        Dim LineNeu As System.Data.DataRow
        Dim ColumnAlt As System.Data.DataColumn

        'Daten vom aktuellen Datenimport abrufen
        Try
            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelInhaltSeiten"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR01)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenAlt)
            myDataAdapter.Dispose()
            myCommand.Dispose()

            mySQL = "SELECT *"
            mySQL &= " FROM staArtikelInhaltSeiten"
            mySQL &= " WHERE  ID IS NULL"
            myCommand = New OleDbCommand(mySQL, myConnMISALOR02)
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(TabellenNeu)
            myDataAdapter.Dispose()
            myCommand.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Sub
        Finally
        End Try

        'Satz zwischen Tabellen kopieren
        For Each LineAlt In TabellenAlt.Rows
            LineNeu = TabellenNeu.NewRow
            LineNeu.BeginEdit()
            For Each ColumnAlt In TabellenAlt.Columns
                LineNeu(ColumnAlt.ColumnName) = LineAlt(ColumnAlt.ColumnName)
            Next
            LineNeu.EndEdit()
            TabellenNeu.Rows.Add(LineNeu)
        Next

        'Neue Sätze zur Bestandsdatei hinzufügen
        mySQL = "SELECT *"
        mySQL &= " FROM staArtikelInhaltSeiten"
        myDataAdapter = New OleDb.OleDbDataAdapter(mySQL, myConnMISALOR02)
        myCommandBuilder = New OleDb.OleDbCommandBuilder(myDataAdapter)
        myDataAdapter.InsertCommand = myCommandBuilder.GetInsertCommand()
        myDataAdapter.UpdateCommand = myCommandBuilder.GetUpdateCommand()
        ' This is the last insert of the whole import; MakeDatenImportCD closes the third pair
        ' right after this step.
        myDataAdapter.Update(TabellenNeu)
        TabellenNeu.AcceptChanges()
        myCommandBuilder.Dispose()
        myDataAdapter.Dispose()

        TabellenAlt.Dispose()
        TabellenNeu.Dispose()
    End Sub

End Module

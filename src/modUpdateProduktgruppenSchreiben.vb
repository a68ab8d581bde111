' Merges incoming product-group rows into the vgProduktgruppe table over OleDb.
' WriteProduktgruppenUpdate loads the whole table into a DataTable, then matches each row of
' dsUpdate's vgProduktgruppe table on the pair IDProduktgruppe and IDINTProduktgruppe. A match has
' its non-key columns overwritten; otherwise a new row is appended. One adapter Update then saves
' all added and modified rows, leaving database rows absent from dsUpdate untouched.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Module modUpdateProduktgruppenSchreiben
    ''' <summary>
    ''' Suche nach Produktgruppen ID und Produktgruppe INT um die Produktgruppe zu schreiben
    ''' </summary>
    Public Function WriteProduktgruppenUpdate(ByRef dsUpdate As DataSet) As Boolean
        Dim strSQL As String
        Dim oleCmd As OleDb.OleDbCommand
        Dim oleDA As OleDb.OleDbDataAdapter
        Dim oleCB As OleDb.OleDbCommandBuilder
        Dim oleConn As OleDb.OleDbConnection

        Dim dt As DataTable
        Dim drTemp() As DataRow
        Dim dc As DataColumn
        Dim row As DataRow
        Dim rowZiel As DataRow

        Try
            oleConn = New OleDb.OleDbConnection(strConnectionWrite)
            ' A failed open is reported in a message box, then the function returns its default
            ' False.
            oleConn.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, "BRARIRA Reader")
            Exit Function
        End Try

        Try
            dt = New DataTable

            strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
            strSQL = strSQL & " FROM vgProduktgruppe"

            oleCmd = New OleDb.OleDbCommand(strSQL, oleConn)
            oleDA = New OleDb.OleDbDataAdapter(oleCmd)
            ' Fill loads every row of the table; the matching below happens in memory on this
            ' copy.
            oleDA.Fill(dt)
            oleDA.Dispose()
            oleCmd.Dispose()

            For Each row In dsUpdate.Tables("vgProduktgruppe").Rows
                ' IDProduktgruppe is compared as quoted text and IDINTProduktgruppe as an unquoted
                ' number; a row with "A1" and 3 gives IDProduktgruppe = 'A1' AND
                ' IDINTProduktgruppe = 3. Select also sees rows added earlier in this loop. So two
                ' incoming rows with the same pair produce one insert, overwritten by the later
                ' row's values.
                drTemp = dt.Select("IDProduktgruppe = '" & row.Item("IDProduktgruppe") & "' AND IDINTProduktgruppe = " & row.Item("IDINTProduktgruppe"), "")
                If drTemp.Length > 0 Then
                    'Update
                    rowZiel = drTemp(0)
                    rowZiel.BeginEdit()
                    For Each dc In dt.Columns
                        Select Case dc.ColumnName
                            ' The key pair is skipped because it already equals the filter values.
                            Case "IDProduktgruppe", "IDINTProduktgruppe"
                            Case Else
                                rowZiel.Item(dc.ColumnName) = row.Item(dc.ColumnName)
                        End Select
                    Next
                    rowZiel.EndEdit()
                Else
                    'insert
                    rowZiel = dt.NewRow
                    rowZiel.BeginEdit()
                    For Each dc In dt.Columns
                        ' Every column of dt must also exist in the incoming table, since values
                        ' are fetched by name in both the insert and update paths.
                        rowZiel.Item(dc.ColumnName) = row.Item(dc.ColumnName)
                    Next
                    rowZiel.EndEdit()
                    dt.Rows.Add(rowZiel)
                End If
            Next

            strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv"
            strSQL = strSQL & " FROM vgProduktgruppe"

            ' The SELECT matches the fill query, so the generated INSERT and UPDATE parameters map
            ' onto dt's columns; no delete command is set.
            oleDA = New OleDb.OleDbDataAdapter(strSQL, oleConn)
            oleCB = New OleDb.OleDbCommandBuilder(oleDA)

            oleDA.InsertCommand = oleCB.GetInsertCommand
            oleDA.UpdateCommand = oleCB.GetUpdateCommand
            oleDA.Update(dt)
            dt.AcceptChanges()
            ' True is set only after Update returns; an exception before that point keeps the
            ' default False.
            WriteProduktgruppenUpdate = True
            oleCB.Dispose()
            oleDA.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OKOnly, "BRARIRA Reader")
        Finally
            If oleCB IsNot Nothing Then oleCB.Dispose()
            If oleDA IsNot Nothing Then oleDA.Dispose()
            oleConn.Close()
            oleConn.Dispose()
        End Try

    End Function
End Module

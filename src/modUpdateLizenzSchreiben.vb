' Writes an activation key back into one licence record of the staLizenzen table over an OleDb
' connection. WriteLizenzUpdate looks the record up by name, location, licence key and
' registration key. On a match it sets Freischaltung and the FreischaltungAm timestamp, then saves
' the row through an adapter whose UPDATE is generated by a command builder. It returns True only
' after that save; no match, a failed connection and any caught exception all leave the default
' False.
Imports System.Data.OleDb
Imports System.data.SqlClient
Imports C1.Win.C1Report

Module modUpdateLizenzSchreiben
    Private Structure WriteClient
        Public strIDIndex As String
        Public strMeldung As String
    End Structure

    Public Function WriteLizenzUpdate(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As Boolean
        Dim strSQL As String
        Dim oleCmd As OleDb.OleDbCommand
        Dim oleDA As OleDb.OleDbDataAdapter
        Dim oleCB As OleDb.OleDbCommandBuilder
        Dim oleConn As OleDb.OleDbConnection
        Dim udtClient As WriteClient

        Dim dt As DataTable
        Dim dr As DataRow
        Dim bolChanges As Boolean = False

        Try
            oleConn = New OleDb.OleDbConnection(strConnectionWrite)
            ' If opening fails, the function ends without a message, returning its default False.
            oleConn.Open()
        Catch ex As Exception
            Exit Function
        End Try

        Try
            dt = New DataTable

            strSQL = "SELECT staLizenzen.IDLizenzen, staLizenzen.Lizenznummer, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.FreischaltungAm, staLizenzen.IDLizenztyp, staLizenzen.IDLizenzart, staLizenzen.IDINTProduktgruppe"
            strSQL = strSQL & " FROM staLizenzen"
            ' OleDb binds ? placeholders by position, so the four parameters below must stay in
            ' this order; their names are ignored.
            strSQL = strSQL & " WHERE Name=? AND Ort=? AND Lizenzkey=? AND Registrierung=?"

            oleCmd = New OleDb.OleDbCommand(strSQL, oleConn)
            ' If() turns a Nothing argument into an empty string, so a missing value searches for
            ' an empty field instead of passing a null parameter.
            oleCmd.Parameters.AddWithValue("Name", If(strName, ""))
            oleCmd.Parameters.AddWithValue("Ort", If(strOrt, ""))
            oleCmd.Parameters.AddWithValue("Lizenzkey", If(strLizenzkey, ""))
            oleCmd.Parameters.AddWithValue("Registrierung", If(strRegistrierkey, ""))
            oleDA = New OleDb.OleDbDataAdapter(oleCmd)
            oleDA.Fill(dt)

            If dt.Rows.Count > 0 Then

                ' Only the first matching row is changed, even if several records match all four
                ' values.
                dr = dt.Rows(0)
                dr.BeginEdit()
                dr("Freischaltung") = strFreischaltkey
                ' Now() reads the local machine's clock, not the database server's.
                dr("FreischaltungAm") = Now()
                dr.EndEdit()

                strSQL = "SELECT staLizenzen.IDLizenzen, staLizenzen.Lizenznummer, staLizenzen.Name, staLizenzen.Ort, staLizenzen.Lizenzkey, staLizenzen.Registrierung, staLizenzen.Freischaltung, staLizenzen.FreischaltungAm, staLizenzen.IDLizenztyp, staLizenzen.IDLizenzart, staLizenzen.IDINTProduktgruppe"
                strSQL = strSQL & " FROM staLizenzen"

                ' This second adapter only generates the save commands. Its SELECT lists the same
                ' columns as the query that filled dt, so the builder's parameters map onto dt's
                ' columns by name.
                oleDA = New OleDb.OleDbDataAdapter(strSQL, oleConn)
                oleCB = New OleDb.OleDbCommandBuilder(oleDA)

                oleDA.InsertCommand = oleCB.GetInsertCommand
                oleDA.UpdateCommand = oleCB.GetUpdateCommand
                ' Update sends only rows in Modified state, which here is the single edited row.
                oleDA.Update(dt)
                dt.AcceptChanges()
                oleCB.Dispose()
                oleDA.Dispose()

                WriteLizenzUpdate = True
            Else
                WriteLizenzUpdate = False

            End If
        Catch ex As Exception
            ' Errors from the query or the save are shown to the user, and the result stays False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            If oleCB IsNot Nothing Then oleCB.Dispose()
            If oleDA IsNot Nothing Then oleDA.Dispose()
            ' Runs after both success and a caught failure, so the connection is closed either
            ' way.
            oleConn.Close()
            oleConn.Dispose()
        End Try

    End Function
End Module

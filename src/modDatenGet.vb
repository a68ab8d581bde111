''' <summary>
''' Reads all rows of staLizenzen through an OleDb connection on strConnectionRead and returns a
''' status string. GetDBLizenzen checks each row with GetLizenzGesamtDetail and GetMachineID, but
''' the returned value depends only on whether any row was read: Leer for none and Gueltig
''' otherwise. If the connection cannot be opened, it shows the error and returns Nothing.
''' </summary>
Module modDatenGet

    Public Function GetDBLizenzen() As String
        Dim sqlconSource As Data.OleDb.OleDbConnection
        Dim sqlcmSource As Data.OleDb.OleDbCommand
        Dim sqldaSource As Data.OleDb.OleDbDataAdapter
        Dim dtSource As Data.DataTable

        Dim sqlCmdBuilderSource As Data.OleDb.OleDbCommandBuilder
        Dim drSource As Data.DataRow

        Dim strSQL As String
        Dim bolLizGueltig As Boolean
        Dim lizDetail As LizenzDetail
        Dim strGueltigkeit As String

        sqlconSource = New Data.OleDb.OleDbConnection(strConnectionRead)
        Try
            ' On failure the error is shown, and the jump skips the query and cleanup, leaving
            ' strGueltigkeit unassigned.
            sqlconSource.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            GoTo Exit1
        End Try

        dtSource = New Data.DataTable
        strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe"
        strSQL &= " FROM staLizenzen"
        sqlcmSource = New Data.OleDb.OleDbCommand(strSQL, sqlconSource)
        Try
            sqldaSource = New Data.OleDb.OleDbDataAdapter(sqlcmSource)
            ' A failed query is only reported. dtSource then stays empty, and the result is Leer.
            sqldaSource.Fill(dtSource)
            sqldaSource.Dispose()
            sqlcmSource.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            sqldaSource.Dispose()
            sqlcmSource.Dispose()
        End Try

        If dtSource.Rows.Count = 0 Then
            strGueltigkeit = "Leer"
        Else
            For Each drSource In dtSource.Rows
                ' Each column is cast to String, so a null in Name, Ort, Lizenzkey, Registrierung
                ' or Freischaltung raises an exception here.
                lizDetail = GetLizenzGesamtDetail(CType(drSource("Name"), String), CType(drSource("Ort"), String), CType(drSource("Lizenzkey"), String), CType(drSource("Registrierung"), String), CType(drSource("Freischaltung"), String), "")
                If lizDetail.strMeldung = "" Then
                    If lizDetail.bolGueltig Then
                        ' A row sets bolLizGueltig only when its details carry no message, are
                        ' marked valid, have a total hardware number that matches this machine's
                        ' ID as text, and have licence type 1 or 2.
                        If lizDetail.intHDNrGesamt.ToString = GetMachineID() Then

                            If lizDetail.intLizenzart = 1 Or lizDetail.intLizenzart = 2 Then
                                bolLizGueltig = True
                            End If
                        End If
                    End If
                End If
            Next
            If dtSource.Rows.Count = 0 Then
                strGueltigkeit = "Leer"
            Else
                strGueltigkeit = "Gueltig"
            End If
        End If

        dtSource.Dispose()

        ' The connection is closed only on the path where it opened.
        sqlconSource.Close()
        sqlconSource.Dispose()

Exit1:
        Return strGueltigkeit
    End Function

End Module

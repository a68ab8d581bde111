' Reads the content rows for one article ID from two Jet databases, FGSVIG.fgd and FGSVIS.fgd in
' the folder strCDPfad, into a new DataSet. GetUpdateServerFileIndex first opens both connections.
' It then queries staArtikelInhalt from the first database and staArtikelInhaltSeiten from the
' second. It reports the outcome in an UpdateCDFileIndexDetail instead of throwing or showing a
' message.
Imports System.Data.OleDb

Module modUpdateCDGetIndex

#Region "Structure"

    ''' <summary>
    ''' Result of GetUpdateServerFileIndex. bolInOrdnung is True only after both queries have run.
    ''' strMeldung holds the exception message on failure and stays empty on success. dsIndex is set
    ''' only on success.
    ''' </summary>
    Structure UpdateCDFileIndexDetail
        Dim strMeldung As String
        Dim bolInOrdnung As Boolean
        Dim dsIndex As DataSet
    End Structure

#End Region

    Function GetUpdateServerFileIndex(strIDFilename As String, strCDPfad As String) As UpdateCDFileIndexDetail
        Dim myConnIGDatenDB As OleDbConnection
        Dim myConnISDatenDB As OleDbConnection
        Dim myCmdOleDb As OleDbCommand
        Dim myDaOleDb As OleDbDataAdapter
        Dim dsUpdate As DataSet

        Dim structResult As New UpdateCDFileIndexDetail
        structResult.strMeldung = ""
        structResult.bolInOrdnung = False

        Dim strConnection As String
        Try
            strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<database-password>';Jet OLEDB:Database Locking Mode=0;Mode=Read|Share Exclusive;Data Source='" & strCDPfad & "\FGSVIG.fgd';"
            myConnIGDatenDB = New OleDbConnection(strConnection)
            myConnIGDatenDB.Open()

            strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<database-password>';Jet OLEDB:Database Locking Mode=0;Mode=Read|Share Exclusive;Data Source='" & strCDPfad & "\FGSVIS.fgd';"
            myConnISDatenDB = New OleDbConnection(strConnection)
            ' If this second Open fails, the Catch returns with bolInOrdnung False and the
            ' message, so no query runs.
            myConnISDatenDB.Open()

        Catch excError As Exception
            structResult.strMeldung = excError.Message
            If myConnIGDatenDB IsNot Nothing Then myConnIGDatenDB.Dispose()
            Return structResult
        End Try

        Dim strSql As String
        Try
            dsUpdate = New DataSet
            strSql = "SELECT ID, IDArtikel, Inhalt"
            strSql &= " FROM staArtikelInhalt"
            strSql &= " WHERE IDArtikel=?"
            myCmdOleDb = New OleDbCommand(strSql, myConnIGDatenDB)
            ' OleDb binds the ? placeholder by position, not by the name given. A Nothing ID is
            ' sent as an empty string, which matches only rows whose IDArtikel equals that empty
            ' string.
            myCmdOleDb.Parameters.AddWithValue("IDArtikel", If(strIDFilename, ""))
            dsUpdate.Tables.Add("staArtikelInhalt")
            myDaOleDb = New OleDbDataAdapter(myCmdOleDb)
            myDaOleDb.Fill(dsUpdate, "staArtikelInhalt")

            strSql = "SELECT ID, IDArtikel, Seite, Inhalt"
            strSql &= " FROM staArtikelInhaltSeiten"
            strSql &= " WHERE IDArtikel=?"
            myCmdOleDb = New OleDbCommand(strSql, myConnISDatenDB)
            myCmdOleDb.Parameters.AddWithValue("IDArtikel", If(strIDFilename, ""))
            dsUpdate.Tables.Add("staArtikelInhaltSeiten")
            myDaOleDb = New OleDbDataAdapter(myCmdOleDb)
            myDaOleDb.Fill(dsUpdate, "staArtikelInhaltSeiten")
            ' AcceptChanges marks the filled rows as Unchanged, so a later GetChanges on dsIndex
            ' reports none.
            dsUpdate.AcceptChanges()
            structResult.dsIndex = dsUpdate
            structResult.bolInOrdnung = True
        Catch excError As Exception
            structResult.strMeldung = excError.Message
            structResult.bolInOrdnung = False
        Finally
            If myDaOleDb IsNot Nothing Then myDaOleDb.Dispose()
            myCmdOleDb.Dispose()
            dsUpdate.Dispose()

            ' The Finally closes both connections whether or not the queries succeeded.
            myConnIGDatenDB.Close()
            myConnIGDatenDB.Dispose()

            myConnISDatenDB.Close()
            myConnISDatenDB.Dispose()
        End Try

        Return structResult
    End Function


End Module

' Works out the latest update date for a license and an app license by combining production cutoff
' dates from the in-memory tables dtProduktgruppen and dtProduktionen with the Aenderung column
' stored in staLizenzen and staAppLizenzen. DateTime.MinValue means "no date" in every function
' here, and GetLetztesUpdate merges the other getters' results by keeping the later date. The
' database functions open their own OleDb connection per call from strConnectionRead or
' strConnectionWrite and read the first matching row into a DataTable. They show errors in a
' message box instead of throwing, and the setters change Aenderung on that row and write it back
' through a command builder.
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms

Module modDatumDaten

    ''' <summary>
    ''' Returns the latest of three dates: the license's newest production cutoff, its stored
    ''' Aenderung, and the app license's stored Aenderung; an empty ID skips its part. With a cutoff
    ''' on day 10, a license change on day 20 and an app change on day 15, the result is day 20.
    ''' </summary>
    Function GetLetztesUpdate(ByVal strIDLizenzen As String, ByVal strIDAppLizenzen As String) As Date

        Dim dtLetztesUpdateAnderun As Date
        Dim dtLetztesStichdatum As Date
        Dim dtLetztesAppUpdate As Date 'aktAppUpdatedatum

        GetLetztesUpdate = DateTime.MinValue

        If strIDLizenzen <> "" Then
            dtLetztesStichdatum = GetLastDatenStichdatum(strIDLizenzen)
            dtLetztesUpdateAnderun = GetDBLastUpdateDatum(strIDLizenzen)

            ' A license without any production cutoff returns MinValue here at once, so the app
            ' license below is not consulted in that case.
            If dtLetztesStichdatum = DateTime.MinValue Then
                Exit Function
            End If

            ' A missing stored change keeps the cutoff date; otherwise the later of the two wins,
            ' and a tie goes to the cutoff.
            If dtLetztesUpdateAnderun = DateTime.MinValue Then
                GetLetztesUpdate = dtLetztesStichdatum
            ElseIf dtLetztesUpdateAnderun > dtLetztesStichdatum Then
                GetLetztesUpdate = dtLetztesUpdateAnderun
            Else
                GetLetztesUpdate = dtLetztesStichdatum
            End If

        End If

        If strIDAppLizenzen <> "" Then
            dtLetztesAppUpdate = GetDBLastAppUpdateDatum(strIDAppLizenzen)

            ' A stored app change replaces the result only when it is later, or when there is no
            ' license date at all.
            If dtLetztesAppUpdate <> DateTime.MinValue Then
                If GetLetztesUpdate <> DateTime.MinValue Then
                    If dtLetztesAppUpdate > GetLetztesUpdate Then
                        GetLetztesUpdate = dtLetztesAppUpdate
                    End If
                Else
                    GetLetztesUpdate = dtLetztesAppUpdate
                End If
            Else
                ' This is reached with MinValue only when no license ID was given, because a given
                ' license has either exited above or set a date; the fallback is then six months
                ' before the current local time.
                If GetLetztesUpdate = DateTime.MinValue Then
                    GetLetztesUpdate = Now.AddMonths(-6)
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the earliest cutoff (ascending sort) of the first product group of the license that
    ''' has any productions; later groups are not compared, so this is not the minimum across all
    ''' groups.
    ''' </summary>
    Function GetDatenStichdatum(ByVal strIDLizenzen As String) As Date
        Dim drProduktdaten As DataRow
        Dim drProduktionen As DataRow
        Dim arrDrProD() As DataRow
        Dim arrDrProN() As DataRow

        GetDatenStichdatum = DateTime.MinValue

        arrDrProD = dtProduktgruppen.Select("IDLizenzen='" & strIDLizenzen & "'", "")

        For Each drProduktdaten In arrDrProD
            arrDrProN = dtProduktionen.Select("IDProduktgruppe='" & drProduktdaten("IDProduktgruppe") & "'", "Stichdatum")
            For Each drProduktionen In arrDrProN
                ' Only the first row of the sorted array is read; Exit For leaves the inner loop,
                ' and the check below stops the outer loop once a date was found.
                GetDatenStichdatum = drProduktionen("Stichdatum")
                Exit For
            Next
            If GetDatenStichdatum <> DateTime.MinValue Then
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Same walk as GetDatenStichdatum but sorted descending, giving the newest cutoff of the first
    ''' product group that has productions; GetLetztesUpdate uses this one.
    ''' </summary>
    Function GetLastDatenStichdatum(ByVal strIDLizenzen As String) As Date
        Dim drProduktdaten As DataRow
        Dim drProduktionen As DataRow
        Dim arrDrProD() As DataRow
        Dim arrDrProN() As DataRow

        GetLastDatenStichdatum = DateTime.MinValue

        arrDrProD = dtProduktgruppen.Select("IDLizenzen='" & strIDLizenzen & "'", "")

        For Each drProduktdaten In arrDrProD
            arrDrProN = dtProduktionen.Select("IDProduktgruppe='" & drProduktdaten("IDProduktgruppe") & "'", "Stichdatum DESC")
            For Each drProduktionen In arrDrProN
                GetLastDatenStichdatum = drProduktionen("Stichdatum")
                Exit For
            Next
            If GetLastDatenStichdatum <> DateTime.MinValue Then
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads Aenderung of one staLizenzen row; returns MinValue when the connection cannot be
    ''' opened, no row matches, the query fails or the column is NULL.
    ''' </summary>
    Function GetDBLastUpdateDatum(ByVal strIDLizenzen As String) As Date

        GetDBLastUpdateDatum = DateTime.MinValue

        Dim dtLizenzen As New DataTable
        Dim dbConnectionRead As New OleDbConnection(strConnectionRead)
        Try
            dbConnectionRead.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        Dim strSelect As String

        strSelect = "SELECT IDLizenzen, Aenderung"
        strSelect = strSelect & " FROM staLizenzen"
        ' Single quotes in the ID are doubled so the literal stays valid inside the SQL string.
        strSelect = strSelect & " WHERE IDLizenzen ='" & Replace(strIDLizenzen, "'", "''") & "'"

        Dim dbCommandLizenzen As OleDbCommand = New OleDbCommand(strSelect, dbConnectionRead)
        Dim dbAdapterLizenzen As OleDbDataAdapter
        Try
            '   --- Lizenzen aus Datenbank einlesen
            dbAdapterLizenzen = New OleDbDataAdapter(dbCommandLizenzen)
            dbAdapterLizenzen.Fill(dtLizenzen)
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            ' Runs after the explicit Dispose calls above as well; disposing these components a
            ' second time has no further effect.
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()
        End Try

        '   --- Lizenzen in Data Row übertragen
        If dtLizenzen.Rows.Count > 0 Then
            Dim drLizenzen As DataRow

            ' Only the first matching row is read, and the value is converted to Date implicitly.
            drLizenzen = dtLizenzen.Rows(0)

            If Not IsDBNull(drLizenzen("Aenderung")) Then
                GetDBLastUpdateDatum = drLizenzen("Aenderung")
            End If
        End If

        ' A failure in Fill is caught above, so this cleanup still runs and the connection is
        ' closed.
        dtLizenzen.Dispose()
        dbConnectionRead.Close()
        dbConnectionRead.Dispose()

    End Function

    ''' <summary>
    ''' Writes aktUpdatedatum into Aenderung of an existing staLizenzen row and returns True only
    ''' after the update succeeded; a missing row inserts nothing and returns False, as do a failed
    ''' connection and any exception, which is shown in a message box.
    ''' </summary>
    Function SetDBLastUpdateDatum(ByVal strIDLizenzen As String, ByVal aktUpdatedatum As DateTime) As Boolean

        SetDBLastUpdateDatum = False

        '   --- Daten aus Datenbank einlesen
        Dim dtLizenzen As New DataTable
        Dim drLizenzen As DataRow
        Dim dbConnectionWrite As OleDbConnection
        dbConnectionWrite = New OleDbConnection(strConnectionWrite)
        Try
            dbConnectionWrite.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        Dim strSelect As String

        strSelect = "SELECT IDLizenzen, Aenderung"
        strSelect = strSelect & " FROM staLizenzen"
        strSelect = strSelect & " WHERE IDLizenzen ='" & Replace(strIDLizenzen, "'", "''") & "'"

        Dim dbCommandLizenzen As OleDbCommand

        dbCommandLizenzen = New OleDbCommand(strSelect, dbConnectionWrite)

        Dim dbAdapterLizenzen As OleDbDataAdapter

        Try
            '   --- Daten aus Datenbank einlesen
            dbAdapterLizenzen = New OleDbDataAdapter(dbCommandLizenzen)
            dbAdapterLizenzen.Fill(dtLizenzen)
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()

            '   --- Datenaenderung eintragen
            If dtLizenzen.Rows.Count > 0 Then

                Dim dbCommandBuilder As OleDbCommandBuilder
                drLizenzen = dtLizenzen.Rows(0)

                ' The row is edited in the table filled by the filtered query, so its state
                ' becomes Modified and Update sends exactly this one row.
                drLizenzen.BeginEdit()
                drLizenzen("Aenderung") = aktUpdatedatum
                drLizenzen.EndEdit()

                ' The second adapter's plain single-table SELECT gives OleDbCommandBuilder the
                ' schema it needs to generate INSERT and UPDATE statements; the builder needs a
                ' key or unique column among the selected columns to locate the row.
                strSelect = "SELECT IDLizenzen, Aenderung"
                strSelect = strSelect & " FROM staLizenzen"

                dbAdapterLizenzen = New OleDbDataAdapter(strSelect, dbConnectionWrite)
                dbCommandBuilder = New OleDbCommandBuilder(dbAdapterLizenzen)
                dbAdapterLizenzen.InsertCommand = dbCommandBuilder.GetInsertCommand()
                dbAdapterLizenzen.UpdateCommand = dbCommandBuilder.GetUpdateCommand()
                ' The generated UPDATE matches the row by its originally read values, so if
                ' Aenderung changed in the database since the fill, Update throws a concurrency
                ' exception and the function returns False.
                dbAdapterLizenzen.Update(dtLizenzen)
                dtLizenzen.AcceptChanges()
                SetDBLastUpdateDatum = True
                dbCommandBuilder.Dispose()
                dbAdapterLizenzen.Dispose()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()
        End Try

        dtLizenzen.Dispose()
        dbConnectionWrite.Close()
        dbConnectionWrite.Dispose()

    End Function

    ''' <summary>
    ''' Counterpart of GetDBLastUpdateDatum for staAppLizenzen keyed by IDAppLizenzen, returning
    ''' MinValue in the same cases.
    ''' </summary>
    Function GetDBLastAppUpdateDatum(ByVal strIDAppLizenzen As String) As Date

        GetDBLastAppUpdateDatum = DateTime.MinValue

        Dim dtAppLizenzen As New DataTable
        Dim dbConnectionRead As New OleDbConnection(strConnectionRead)
        Try
            dbConnectionRead.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        Dim strSelect As String

        strSelect = "SELECT IDAppLizenzen, Aenderung"
        strSelect = strSelect & " FROM staAppLizenzen"
        strSelect = strSelect & " WHERE IDAppLizenzen ='" & Replace(strIDAppLizenzen, "'", "''") & "'"

        Dim dbCommandLizenzen As OleDbCommand = New OleDbCommand(strSelect, dbConnectionRead)
        Dim dbAdapterLizenzen As OleDbDataAdapter
        Try
            '   --- Lizenzen aus Datenbank einlesen
            dbAdapterLizenzen = New OleDbDataAdapter(dbCommandLizenzen)
            dbAdapterLizenzen.Fill(dtAppLizenzen)
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()
        End Try

        '   --- Lizenzen in Data Row übertragen
        If dtAppLizenzen.Rows.Count > 0 Then
            Dim drLizenzen As DataRow

            drLizenzen = dtAppLizenzen.Rows(0)

            If Not IsDBNull(drLizenzen("Aenderung")) Then
                GetDBLastAppUpdateDatum = drLizenzen("Aenderung")
            End If
        End If

        dtAppLizenzen.Dispose()
        dbConnectionRead.Close()
        dbConnectionRead.Dispose()

    End Function

    ''' <summary>
    ''' Counterpart of SetDBLastUpdateDatum for staAppLizenzen; it returns True only when an
    ''' existing row keyed by IDAppLizenzen was updated.
    ''' </summary>
    Function SetDBLastAppUpdateDatum(ByVal strIDAppLizenzen As String, ByVal aktUpdatedatum As DateTime) As Boolean
        SetDBLastAppUpdateDatum = False

        '   --- Daten aus Datenbank einlesen
        Dim dtAppLizenzen As New DataTable
        Dim drLizenzen As DataRow
        Dim dbConnectionWrite As OleDbConnection
        dbConnectionWrite = New OleDbConnection(strConnectionWrite)
        Try
            dbConnectionWrite.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
            Exit Function
        End Try

        Dim strSelect As String

        strSelect = "SELECT IDAppLizenzen, Aenderung"
        strSelect = strSelect & " FROM staAppLizenzen"
        strSelect = strSelect & " WHERE IDAppLizenzen ='" & Replace(strIDAppLizenzen, "'", "''") & "'"

        Dim dbCommandLizenzen As OleDbCommand

        dbCommandLizenzen = New OleDbCommand(strSelect, dbConnectionWrite)

        Dim dbAdapterLizenzen As OleDbDataAdapter

        Try
            '   --- Daten aus Datenbank einlesen
            dbAdapterLizenzen = New OleDbDataAdapter(dbCommandLizenzen)
            dbAdapterLizenzen.Fill(dtAppLizenzen)
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()

            '   --- Datenaenderung eintragen
            If dtAppLizenzen.Rows.Count > 0 Then

                Dim dbCommandBuilder As OleDbCommandBuilder
                drLizenzen = dtAppLizenzen.Rows(0)

                drLizenzen.BeginEdit()
                drLizenzen("Aenderung") = aktUpdatedatum
                drLizenzen.EndEdit()

                strSelect = "SELECT IDAppLizenzen, Aenderung"
                strSelect = strSelect & " FROM staAppLizenzen"

                ' As in SetDBLastUpdateDatum, this unfiltered SELECT only supplies the schema for
                ' the command builder, and the update touches only the one modified row.
                dbAdapterLizenzen = New OleDbDataAdapter(strSelect, dbConnectionWrite)
                dbCommandBuilder = New OleDbCommandBuilder(dbAdapterLizenzen)
                dbAdapterLizenzen.InsertCommand = dbCommandBuilder.GetInsertCommand()
                dbAdapterLizenzen.UpdateCommand = dbCommandBuilder.GetUpdateCommand()
                dbAdapterLizenzen.Update(dtAppLizenzen)
                dtAppLizenzen.AcceptChanges()
                SetDBLastAppUpdateDatum = True
                dbCommandBuilder.Dispose()
                dbAdapterLizenzen.Dispose()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "MISALOR Reader")
        Finally
            dbAdapterLizenzen.Dispose()
            dbCommandLizenzen.Dispose()
        End Try

        dtAppLizenzen.Dispose()
        dbConnectionWrite.Close()
        dbConnectionWrite.Dispose()
    End Function

End Module

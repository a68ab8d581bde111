' Works out where the last-opened database lives by comparing it with the local, server and
' offline path lists kept in the registry, and stamps when a server path was last connected. Each
' public call rereads the registry through modGetSetRegistry, and rebuilds the shared DataSet into
' a staLokal and a staServer table with Datenlesen. It then queries or edits those tables and
' disposes the DataSet. Server entries are kept as three parallel pipe-separated lists (paths,
' offline paths, last-connection stamps). These lists are read and written by position, so their
' entries must stay aligned.
Option Strict Off
Option Explicit On

Imports System.Data

Module modGetCheckDatenpfad
	
	''' <summary>
	''' Result of CheckDatenpfad: which of the three lists contain the last database, together with
	''' the matching paths and the parsed last-connection stamp.
	''' </summary>
	Public Structure DatenpfadAktiv
		Dim bolClientPfad As Boolean
		Dim bolServerPfad As Boolean
		Dim bolOfflinePfad As Boolean
		Dim strClientPfad As String
		Dim strServerPfad As String
		Dim datServerDatum As Date
		Dim strOfflinePfad As String
		Dim strMeldung As String
	End Structure
	
	''' <summary>
	''' One lookup hit from FindServer or FindOffline; strServerDatum holds the raw, unparsed stamp
	''' text.
	''' </summary>
	Public Structure DatenpfadFind
		Dim strServerPfad As String
		Dim strOfflinePfad As String
		Dim strServerDatum As String
        Dim bolTreffer As Boolean
    End Structure
	
	''' <summary>
	''' Exists only between the New DataSet and the Dispose of one public call. The private routines
	''' all read it and assume Datenlesen has filled it.
	''' </summary>
	Private dsDatenbanken As DataSet
	Private aktDBPfadeDetail As modGetSetRegistry.DBPfadeDetail
	''' <summary>
	''' Last-database path, copied by Datenlesen and written back unchanged by Datenschreiben.
	''' </summary>
	Private strAktLastDb As String
	
	Public Function CheckDatenpfad() As DatenpfadAktiv
		Dim objDatenpfadAktiv As DatenpfadAktiv
		
		'Löschen des Store
        objDatenpfadAktiv.bolClientPfad = False
        objDatenpfadAktiv.bolServerPfad = False
        objDatenpfadAktiv.bolOfflinePfad = False
        objDatenpfadAktiv.strClientPfad = ""
        objDatenpfadAktiv.strServerPfad = ""
        objDatenpfadAktiv.strOfflinePfad = ""
        objDatenpfadAktiv.datServerDatum = Nothing
		
		'Lesen der Datenbankpfade
		aktDBPfadeDetail = modGetSetRegistry.RegDatenlesen
		
		With aktDBPfadeDetail
			' With no last database recorded, the all-false, empty result is returned and the path
			' lists are not examined.
			If .strLastDB = "" Then
			Else
				
				'Dataset anlegen
                dsDatenbanken = New DataSet
				
				'mit Informationen versorgen
				Datenlesen()
				
				'Suchen Lokal
				If FindLocal((.strLastDB)) = True Then
					objDatenpfadAktiv.strClientPfad = .strLastDB
					objDatenpfadAktiv.bolClientPfad = True
				End If
		
				'Suchen Server Daten
                Dim objFind As DatenpfadFind
                objFind.bolTreffer = False
                objFind.strServerDatum = ""
                objFind.strServerPfad = ""
                objFind.strOfflinePfad = ""
				objFind = FindServer((.strLastDB))
				
				If objFind.bolTreffer = True Then
					objDatenpfadAktiv.strServerPfad = objFind.strServerPfad
					objDatenpfadAktiv.strOfflinePfad = objFind.strOfflinePfad
					' Only "NO" or an empty value skips the parse. Any other value must match "MMyyyydd" exactly,
					' that is month, four-digit year, then day.
					If objFind.strServerDatum <> "NO" And objFind.strServerDatum <> "" Then
						objDatenpfadAktiv.datServerDatum = Date.ParseExact(objFind.strServerDatum, "MMyyyydd", New System.Globalization.DateTimeFormatInfo())
					End If
					objDatenpfadAktiv.bolServerPfad = True
				End If
                objFind.bolTreffer = False
                objFind.strServerDatum = ""
                objFind.strServerPfad = ""
                objFind.strOfflinePfad = ""
				
				'Suchen Offline Daten
				objFind = FindOffline((.strLastDB))
				
				' An offline hit overwrites the server path, offline path and stamp found above.
				' So when the path matches one row's Pfad and another row's Offline, the offline
				' row wins. Here only "NO" skips the parse; any other value, empty included, goes
				' straight to ParseExact, which throws on text not in "MMyyyydd".
				If objFind.bolTreffer = True Then
					objDatenpfadAktiv.strServerPfad = objFind.strServerPfad
					objDatenpfadAktiv.strOfflinePfad = objFind.strOfflinePfad
					If objFind.strServerDatum <> "NO" Then
						objDatenpfadAktiv.datServerDatum = Date.ParseExact(objFind.strServerDatum, "MMyyyydd", New System.Globalization.DateTimeFormatInfo())
					End If
					objDatenpfadAktiv.bolOfflinePfad = True
				End If
				
				'Dataset freigeben
                dsDatenbanken.Dispose()
			End If
		End With ' aktDBPfadeDetail
		
		CheckDatenpfad = objDatenpfadAktiv
	End Function
	
	Public Function WriteServerConnection(ByVal strAktPfad As String) As Boolean
		Dim datAktDat As Date
		Dim dtrAktuell As DataRow
		Dim strAktLizenzart As String
		Dim strDatAktDatum As String
		
		'Rückgabe
		WriteServerConnection = False
		
		'Lesen der Datenbankpfade
		aktDBPfadeDetail = modGetSetRegistry.RegDatenlesen
		
		With aktDBPfadeDetail
			' Returns False without writing when no last database is recorded.
			If .strLastDB = "" Then
			Else
				strAktLastDb = ""
				
				'Dataset anlegen
                dsDatenbanken = New DataSet
				
				'mit Informationen versorgen
				Datenlesen()
				
				datAktDat = Now
				strDatAktDatum = datAktDat.ToString("MMyyyydd", New System.Globalization.DateTimeFormatInfo())
				
				' Every row whose Pfad equals the argument is stamped, duplicates included. With
				' no match, the lists are still written back unchanged.
				For Each dtrAktuell In dsDatenbanken.Tables("staServer").Rows
					If dtrAktuell("Pfad") = strAktPfad Then
						dtrAktuell.BeginEdit()
						dtrAktuell("Last") = strDatAktDatum
						dtrAktuell.EndEdit()
					End If
				Next dtrAktuell
				
				dsDatenbanken.AcceptChanges()
				
				'Schreiben
				WriteServerConnection = Datenschreiben()
				
				'Dataset freigeben
                dsDatenbanken.Dispose()
			End If
		End With ' aktDBPfadeDetail
		
	End Function
	
	Private Sub Datenlesen()
		' Any exception is shown in a message box and swallowed, so callers carry on with whatever
		' tables were created before the failure.
		Try
			Dim dteDat As Date
			
			'Setzen der Aktuellen
			strAktLastDb = aktDBPfadeDetail.strLastDB
			
			'Add Tables
            dsDatenbanken.Tables.Add("staLokal")
            dsDatenbanken.Tables("staLokal").Columns.Add("IDDatenbank", System.Type.GetType("System.Int64"))
            dsDatenbanken.Tables("staLokal").Columns.Add("IDArt", System.Type.GetType("System.Int64"))
            dsDatenbanken.Tables("staLokal").Columns.Add("Lizenzart", System.Type.GetType("System.String"))
            dsDatenbanken.Tables("staLokal").Columns.Add("Pfad", System.Type.GetType("System.String"))
			
			'mit Inhalt füllen
			With aktDBPfadeDetail
				If .strLocalDB = "" Then
				Else
					DatenlesenLokal()
				End If
				
				'sortieren
                dsDatenbanken.Tables("staLokal").DefaultView.Sort = "IDDatenbank ASC"
				
				'Add Tables
                dsDatenbanken.Tables.Add("staServer")
                dsDatenbanken.Tables("staServer").Columns.Add("IDDatenbank", System.Type.GetType("System.Int64"))
                dsDatenbanken.Tables("staServer").Columns.Add("IDArt", System.Type.GetType("System.Int64"))
                dsDatenbanken.Tables("staServer").Columns.Add("Lizenzart", System.Type.GetType("System.String"))
                dsDatenbanken.Tables("staServer").Columns.Add("Pfad", System.Type.GetType("System.String"))
                dsDatenbanken.Tables("staServer").Columns.Add("Offline", System.Type.GetType("System.String"))
                dsDatenbanken.Tables("staServer").Columns.Add("Last", System.Type.GetType("System.String"))
				
				If .strServerDB = "" Then
				Else
					DatenlesenServer()
				End If
			End With ' aktDBPfadeDetail
			
			'sortieren
            dsDatenbanken.Tables("staServer").DefaultView.Sort = "IDDatenbank ASC"
			
		Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "MISALOR Reader")
		End Try
		
	End Sub
	
	Private Sub DatenlesenLokal()
		Dim dtrNewRow As DataRow
		Dim intCount As Long
		
		Dim strAktPfad As String
		
		' Each pipe-separated piece becomes one row with a 1-based IDDatenbank, even an empty
		' piece. For example, "a||b" gives three rows, the middle one with an empty Pfad, which
		' Datenschreiben later drops.
		Dim strValues() As String = Split(aktDBPfadeDetail.strLocalDB, "|")
		intCount = 0

        For Each strAktPfad In strValues
			intCount = intCount + 1
            dtrNewRow = dsDatenbanken.Tables("staLokal").NewRow()

            dtrNewRow.BeginEdit()
			
            dtrNewRow("IDDatenbank") = intCount
            dtrNewRow("IDArt") = 1
            dtrNewRow("Lizenzart") = "Lokal"
            dtrNewRow("Pfad") = strAktPfad
			
            dtrNewRow.EndEdit()
            dsDatenbanken.Tables("staLokal").Rows.Add(dtrNewRow)
        Next strAktPfad

        dsDatenbanken.Tables("staLokal").AcceptChanges()
	End Sub
	
	Private Sub DatenlesenServer()
		Dim dtrNewRow As DataRow
		Dim intCount As Long
        Dim intCountInner As Long
		
		Dim strAktPfad As String
        Dim strValues() As String = Split(aktDBPfadeDetail.strServerDB, "|")
		
		Dim strOffline As String
        Dim strValuesOffline() As String = Split(aktDBPfadeDetail.strOfflineDB, "|")
		
		Dim strDatum As String
        Dim strValuesDatum() As String = Split(aktDBPfadeDetail.strServerDBLast, "|")
		
		
		intCount = 0
        intCountInner = 0

        For Each strAktPfad In strValues
			intCount = intCount + 1
            dtrNewRow = dsDatenbanken.Tables("staServer").NewRow()

            dtrNewRow.BeginEdit()

            dtrNewRow("IDDatenbank") = intCount
            dtrNewRow("IDArt") = 2
            dtrNewRow("Lizenzart") = "Server"
            dtrNewRow("Pfad") = strAktPfad
            intCountInner = 0
            ' Pairs the nth server path with the nth offline entry by scanning the whole list each
            ' time. If this list is shorter than the server list, the column stays DBNull: servers
            ' "A|B" with offline "X" give row A the Offline value X and row B a DBNull Offline.
            For Each strOffline In strValuesOffline
                intCountInner = intCountInner + 1
                If intCount = intCountInner Then
                    If strOffline <> "" Then
                        dtrNewRow("Offline") = strOffline
                    Else
                        dtrNewRow("Offline") = ""
                    End If
                End If
            Next 'strOffline

            intCountInner = 0
            ' Stamps are paired with server paths by position in the same way.
            For Each strDatum In strValuesDatum
                intCountInner = intCountInner + 1
                If intCount = intCountInner Then
                    If strDatum <> "" Then
                        dtrNewRow("Last") = strDatum
                    Else
                        dtrNewRow("Last") = ""
                    End If
                End If
            Next 'strDatum

            dtrNewRow.EndEdit()
            dsDatenbanken.Tables("staServer").Rows.Add(dtrNewRow)
        Next strAktPfad

        dsDatenbanken.Tables("staServer").AcceptChanges()

    End Sub
    Private Function Datenschreiben() As Boolean
        Dim strLastpath As String
        Dim intCount As Long

        Dim dtrNewRow As DataRow
        Dim strLokal As String
        Dim strServer As String
        Dim strOffline As String
        Dim strDatum As String



        'Init
        intCount = 0
        strLastpath = ""
        strLokal = ""
        strServer = ""
        strOffline = ""
        strDatum = ""


        strLastpath = strAktLastDb

        ' Rows with an empty Pfad are left out of the rebuilt lists.
        For Each dtrNewRow In dsDatenbanken.Tables("staLokal").Rows
            If dtrNewRow("Pfad") <> "" Then
                If strLokal = "" Then
                    strLokal = strLokal & dtrNewRow("Pfad")
                Else
                    strLokal = strLokal & "|" & dtrNewRow("Pfad")
                End If
            End If
        Next
        ' Offline and Last are appended in the same pass as the server path, so the nth entries of
        ' the three strings stay aligned. Once strServer holds a "|" (from the second kept row
        ' on), entries get a leading separator. Rows A (Offline X, Last L1) and B (Offline empty,
        ' Last L2) give "A|B", "X|" and "L1|L2".
        For Each dtrNewRow In dsDatenbanken.Tables("staServer").Rows
            intCount = intCount + 1
            If dtrNewRow("Pfad") <> "" Then
                If strServer = "" Then
                    strServer = strServer & dtrNewRow("Pfad")
                Else
                    strServer = strServer & "|" & dtrNewRow("Pfad")
                End If
                If InStr(strServer, "|") = 0 Then
                    If dtrNewRow("Pfad") <> "" Then
                        strOffline = strOffline & dtrNewRow("Offline")
                    Else
                        strOffline = strOffline & "NO"
                    End If
                Else

                    If dtrNewRow("Pfad") <> "" Then
                        strOffline = strOffline & "|" & dtrNewRow("Offline")
                    Else
                        strOffline = strOffline & "|NO"
                    End If
                End If
                If InStr(strServer, "|") = 0 Then
                    If dtrNewRow("Pfad") <> "" Then
                        strDatum = strDatum & dtrNewRow("Last")
                    Else
                        strDatum = strDatum & "NO"
                    End If
                Else

                    If dtrNewRow("Pfad") <> "" Then
                        strDatum = strDatum & "|" & dtrNewRow("Last")
                    Else
                        strDatum = strDatum & "|NO"
                    End If
                End If
            End If

        Next

        'Rückgabe
        Datenschreiben = True

        Dim strErrMessage As String


        'Registry
        modGetSetRegistry.RegDatenschreiben(strLastpath, strLokal, strServer, strDatum, strOffline, strErrMessage)

        If strErrMessage <> "" Then
            Datenschreiben = False
        End If

    End Function
    ''' <summary>
    ''' Returns the first exact match of the whole path against the local list; no normalisation of
    ''' separators or spacing is done here.
    ''' </summary>
    Private Function FindLocal(ByVal strAktPfad As String) As Boolean
        Dim dtrDatei As DataRow

        Dim bolRueck As Boolean

        bolRueck = False

        For Each dtrDatei In dsDatenbanken.Tables("staLokal").Rows
            If dtrDatei("Pfad") = strAktPfad Then
                bolRueck = True
                Exit For
            End If
        Next dtrDatei
        FindLocal = bolRueck

    End Function
    ''' <summary>
    ''' Matches on Pfad and returns the first hit. ToString turns a DBNull Offline or Last into an
    ''' empty string, which CheckDatenpfad then skips parsing.
    ''' </summary>
    Private Function FindServer(ByVal strAktPfad As String) As DatenpfadFind
        Dim objFind As DatenpfadFind

        Dim dtrDatei As DataRow

        objFind.bolTreffer = False
        objFind.strServerDatum = ""
        objFind.strServerPfad = ""
        objFind.strOfflinePfad = ""

        For Each dtrDatei In dsDatenbanken.Tables("staServer").Rows
            If dtrDatei("Pfad") = strAktPfad Then
                objFind.bolTreffer = True
                objFind.strServerDatum = dtrDatei("Last").ToString()
                objFind.strServerPfad = dtrDatei("Pfad")
                objFind.strOfflinePfad = dtrDatei("Offline").ToString()
                Exit For
            End If
        Next dtrDatei

        FindServer = objFind

    End Function
    ''' <summary>
    ''' Matches the path against each row's Offline column instead, returning that row's server
    ''' path, offline path and stamp. The stamp and offline values are read here without ToString.
    ''' </summary>
    Private Function FindOffline(ByVal strAktPfad As String) As DatenpfadFind
        Dim objFind As DatenpfadFind
        Dim dtrDatei As DataRow

        objFind.bolTreffer = False
        objFind.strServerDatum = ""
        objFind.strServerPfad = ""
        objFind.strOfflinePfad = ""

        For Each dtrDatei In dsDatenbanken.Tables("staServer").Rows
            If dtrDatei("Offline").ToString() = strAktPfad Then
                objFind.bolTreffer = True
                objFind.strServerDatum = dtrDatei("Last")
                objFind.strServerPfad = dtrDatei("Pfad")
                objFind.strOfflinePfad = dtrDatei("Offline")
                Exit For
            End If
        Next dtrDatei

        FindOffline = objFind

    End Function
End Module

''' <summary>
''' Reconciles five client tables against their server counterparts and builds a dataset of only the
''' rows that need action. MakeAppLSAbgleich loads the client data and adds four Boolean marker
''' columns (upAenderung, upNeu, upDownload, upDelete) to each table. It then hands both datasets to
''' MakeVergleich, which overwrites differing client rows from the server, appends server-only rows
''' and marks client-only rows for deletion. Only when MakeVergleich reports a difference does
''' MakeNeu copy every row with upAenderung set into an emptied copy of the client dataset, returned
''' through the ByRef parameter; the string result "YES" or "NO" tells the caller which path ran.
''' </summary>
Module modUpdateAppLSAbgleich
	''' <summary>
	''' Returns "YES" and replaces dsClientUp when anything differs, otherwise returns "NO" and
	''' leaves dsClientUp exactly as the caller passed it, so callers must check the string before
	''' using dsClientUp.
	''' </summary>
	Public Function MakeAppLSAbgleich(ByRef dsClientUp As DataSet, ByRef dsServer As DataSet, ByVal strOfflinepfad As String) As String

		Dim dsClient As New DataSet
		Dim strState As String = ""


		' The loaded dataset must contain the five tables named below, since Tables(name) on a
		' missing table yields Nothing and the following Columns.Add calls would fail.
		GetUpdateAppLSClientDaten(dsClient, strOfflinepfad)

		'Vergleichsfeld hinzufügen
		dsClient.Tables("staAppLizenzen").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
		' The marker columns must not already exist in the loaded tables, because adding a
		' duplicate column name raises an exception; in every row already present they start as
		' DBNull, not False, which later lets unchanged rows fall outside the "upAenderung = True"
		' filter in MakeNeu.
		dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
		dsClient.Tables("staLizenzenNews").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
		dsClient.Tables("vgArtikelLink").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
		dsClient.Tables("staArtikel").Columns.Add("upAenderung", Type.GetType("System.Boolean"))

		' upNeu is set only on rows that MakeVergleich appends because their ID exists on the
		' server but not on the client.
		dsClient.Tables("staAppLizenzen").Columns.Add("upNeu", Type.GetType("System.Boolean"))
		dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upNeu", Type.GetType("System.Boolean"))
		dsClient.Tables("staLizenzenNews").Columns.Add("upNeu", Type.GetType("System.Boolean"))
		dsClient.Tables("vgArtikelLink").Columns.Add("upNeu", Type.GetType("System.Boolean"))
		dsClient.Tables("staArtikel").Columns.Add("upNeu", Type.GetType("System.Boolean"))

		' upDownload is set per table by MakeVergleich: never for staAppLizenzen, always for
		' changed or new rows of the three link and news tables, and for staArtikel only when the
		' hash or one of six named columns differs.
		dsClient.Tables("staAppLizenzen").Columns.Add("upDownload", Type.GetType("System.Boolean"))
		dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upDownload", Type.GetType("System.Boolean"))
		dsClient.Tables("staLizenzenNews").Columns.Add("upDownload", Type.GetType("System.Boolean"))
		dsClient.Tables("vgArtikelLink").Columns.Add("upDownload", Type.GetType("System.Boolean"))
		dsClient.Tables("staArtikel").Columns.Add("upDownload", Type.GetType("System.Boolean"))

		' upDelete is set only by the deletion passes, for client rows whose ID no longer occurs
		' in the server table.
		dsClient.Tables("staAppLizenzen").Columns.Add("upDelete", Type.GetType("System.Boolean"))
		dsClient.Tables("staAppLizenzenArtikel").Columns.Add("upDelete", Type.GetType("System.Boolean"))
		dsClient.Tables("staLizenzenNews").Columns.Add("upDelete", Type.GetType("System.Boolean"))
		dsClient.Tables("vgArtikelLink").Columns.Add("upDelete", Type.GetType("System.Boolean"))
		dsClient.Tables("staArtikel").Columns.Add("upDelete", Type.GetType("System.Boolean"))

		' MakeVergleich mutates dsClient (and some dsServer rows) even when it returns False, but
		' on that path the modified client data is simply discarded.
		If MakeVergleich(dsServer, dsClient) = False Then
			strState = "NO"
		Else
			' Copy brings over schema, including the four marker columns, and data; clearing the
			' five tables keeps the schema so MakeNeu can fill them with flagged rows only, while
			' any other table in the copy keeps its rows.
			dsClientUp = dsClient.Copy
			dsClientUp.Tables("staAppLizenzen").Clear()
			dsClientUp.Tables("staAppLizenzenArtikel").Clear()
			dsClientUp.Tables("staLizenzenNews").Clear()
			dsClientUp.Tables("vgArtikelLink").Clear()
			dsClientUp.Tables("staArtikel").Clear()
			' Example: server IDs 1 and 2, client IDs 2 and 3, row 2 identical; row 1 arrives with
			' upNeu True, row 3 with upDelete True, and row 2 is left out because its upAenderung
			' is still DBNull.
			MakeNeu(dsClient, dsClientUp)
			strState = "YES"
		End If
		Return strState
	End Function

	''' <summary>
	''' Walks the five tables in a fixed order, and for each runs three passes: match each server
	''' row to a client row by its ID column and compare, append unmatched server rows, then mark
	''' client rows missing on the server. Returns True if any pass found something, and commits the
	''' client tables so row states stay Unchanged and the markers carry all change information.
	''' </summary>
	Private Function MakeVergleich(ByRef dsServer As DataSet, ByRef dsClient As DataSet) As Boolean
		'Server Vergleichstabellen durchgehen und einzeln vergleichen
		Dim boolChanges As Boolean = False
		Dim boolChanged As Boolean = False
		' Captured once so every date comparison in all five tables uses the same instant; server
		' dates later than this are ignored for all tables except staAppLizenzen.
		Dim datNow As Date = Now
		Dim dcServer As DataColumn
		Dim drClient As DataRow
		Dim drAryClient() As DataRow
		Dim drServer As DataRow
		Dim strTestServer, strTestClient As String

		'Server Vergleichstabellen durchgehen und einzeln vergleichen
		'Tabelle tblAppLizenzen vergleichen
		For Each drServer In dsServer.Tables("staAppLizenzen").Rows
			'Suchen nach allen unbestätigten Sätzen 
			drAryClient = dsClient.Tables("staAppLizenzen").Select("IDAppLizenzen = '" & drServer("IDAppLizenzen") & "'")
			' Only the first matching client row is used; if the server holds two rows with one
			' ID, both are compared against and may overwrite that same client row, the later one
			' winning.
			If drAryClient.GetLength(0) > 0 Then
				'Prüfen ob Aenderungen im Datensatz vorliegen
				drClient = drAryClient(0)
				' Reset per server row so one changed row does not mark the next one; the
				' table-wide result lives in boolChanges.
				boolChanged = False
				For Each dcServer In dsServer.Tables("staAppLizenzen").Columns
					' Normalizing DBNull to False or "" on both sides keeps a null on one side and
					' an empty value on the other from counting as a difference; server rows are
					' edited too, and because only client tables are accepted those server rows
					' stay in Modified state.
					If dcServer.DataType.ToString = "System.Boolean" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = False
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = False
							drServer.EndEdit()
						End If
					End If
					If dcServer.DataType.ToString = "System.String" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = ""
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = ""
							drServer.EndEdit()
						End If
					End If
					' For this table any difference counts, including dates in the future: a null
					' on one side against a value on the other, or two unequal values compared
					' with the late-bound <> operator.
					If IsDBNull(drClient(dcServer.ColumnName)) = False Or IsDBNull(drServer(dcServer.ColumnName)) = False Then
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							If IsDBNull(drClient(dcServer.ColumnName)) = False Then
								boolChanged = True
							End If
						Else
							If IsDBNull(drClient(dcServer.ColumnName)) = False Then
								If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
									boolChanged = True
								End If
							Else
								boolChanged = True
							End If
						End If
					End If
				Next
				'Ueberschreiben und Commit auf dem Client
				If boolChanged = True Then
					'Serverdaten übernehmen
					drClient.BeginEdit()
					' On change every server column is copied, except that a null server date
					' leaves the client's date in place; the loop runs over server columns, so
					' each of them must also exist in the client table.
					For Each dcServer In dsServer.Tables("staAppLizenzen").Columns
						If dcServer.DataType.ToString = "System.DateTime" Then
							If IsDBNull(drServer(dcServer.ColumnName)) = False Then
								drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
							End If
						Else
							drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
						End If
					Next
					' staAppLizenzen rows are never marked for download, changed or new.
					drClient("upAenderung") = True
					drClient("upNeu") = False
					drClient("upDownload") = False
					drClient.EndEdit()
					boolChanges = True
				End If
			Else
				'Hinzufügen Client
				drClient = dsClient.Tables("staAppLizenzen").NewRow()
				' The new client row gets no value for a server date that is DBNull, so it keeps
				' whatever default the client column supplies.
				drClient.BeginEdit()
				For Each dcServer In dsServer.Tables("staAppLizenzen").Columns
					If dcServer.DataType.ToString = "System.DateTime" Then
						If IsDBNull(drServer(dcServer.ColumnName)) = False Then
							drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
						End If
					Else
						drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
					End If
				Next
				drClient("upAenderung") = True
				drClient("upNeu") = True
				drClient("upDownload") = False
				drClient.EndEdit()
				' The added row is also seen by the deletion pass below, but since its ID comes
				' from the server it is never marked for deletion there.
				dsClient.Tables("staAppLizenzen").Rows.Add(drClient)
				boolChanges = True
			End If
		Next
		'Loeschen Client
		For Each drClient In dsClient.Tables("staAppLizenzen").Rows
			'Suchen nach allen  Sätzen 
			drAryClient = dsServer.Tables("staAppLizenzen").Select("IDAppLizenzen = '" & drClient("IDAppLizenzen") & "'")
			'nicht Vorhanden
			If drAryClient.GetLength(0) = 0 Then
				' The row is only flagged, not removed, so it still reaches dsClientUp with
				' upDelete True for the caller to act on.
				drClient.BeginEdit()
				drClient("upAenderung") = True
				drClient("upDelete") = True
				drClient.EndEdit()
				boolChanges = True
			End If
		Next
		' Accepting here turns the edits and additions into Unchanged rows before the next table
		' is processed.
		dsClient.Tables("staAppLizenzen").AcceptChanges()


		'Tabelle AppLizenzenArtikel
		For Each drServer In dsServer.Tables("staAppLizenzenArtikel").Rows
			'Suchen nach allen unbestätigten Sätzen 
			drAryClient = dsClient.Tables("staAppLizenzenArtikel").Select("IDAppLizenzenArtikel = '" & drServer("IDAppLizenzenArtikel") & "'")
			' Same matching scheme as above, but unlike staAppLizenzen this table and the two that
			' follow ignore future server dates and treat a server null against a client value as
			' no change.
			If drAryClient.GetLength(0) > 0 Then
				'Prüfen ob Aenderungen im Datensatz vorliegen
				drClient = drAryClient(0)
				boolChanged = False
				For Each dcServer In dsServer.Tables("staAppLizenzenArtikel").Columns
					If dcServer.DataType.ToString = "System.Boolean" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = False
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = False
							drServer.EndEdit()
						End If
					End If
					If dcServer.DataType.ToString = "System.String" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = ""
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = ""
							drServer.EndEdit()
						End If
					End If
					' Boolean columns were already normalized, so the inner Boolean test cannot
					' fire; in effect a server DBNull never marks the row here.
					If IsDBNull(drClient(dcServer.ColumnName)) = False Or IsDBNull(drServer(dcServer.ColumnName)) = False Then
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							If IsDBNull(drClient(dcServer.ColumnName)) = False Then
								If dcServer.DataType.ToString = "System.Boolean" Then
									If drClient(dcServer.ColumnName) = True Then
										boolChanged = True
									End If
								End If
							End If
						Else
							' A server date after datNow neither marks the row nor is copied; for
							' example a date one day ahead leaves the client's date untouched even
							' when other columns differ.
							If dcServer.DataType.ToString = "System.DateTime" Then
								If Not (drServer(dcServer.ColumnName) > datNow) Then
									If IsDBNull(drClient(dcServer.ColumnName)) = False Then
										If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
											boolChanged = True
										End If
									Else
										boolChanged = True
									End If
								End If
							Else
								If IsDBNull(drClient(dcServer.ColumnName)) = False Then
									If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
										boolChanged = True
									End If
								Else
									boolChanged = True
								End If
							End If
						End If
					End If
				Next
				'Ueberschreiben und Commit auf dem Client
				If boolChanged = True Then
					'Serverdaten übernehmen
					drClient.BeginEdit()
					' Null or future server dates are skipped, so the client keeps its old date in
					' those columns while all other columns take the server value.
					For Each dcServer In dsServer.Tables("staAppLizenzenArtikel").Columns
						If dcServer.DataType.ToString = "System.DateTime" Then
							If IsDBNull(drServer(dcServer.ColumnName)) = False Then
								If Not (drServer(dcServer.ColumnName) > datNow) Then
									drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
								End If
							End If
						Else
							drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
						End If
					Next
					drClient("upAenderung") = True
					drClient("upNeu") = False
					' Every changed row of this table is marked for download, regardless of which
					' column differed.
					drClient("upDownload") = True
					drClient.EndEdit()
					boolChanges = True
				End If
			Else
				'Hinzufügen Client
				drClient = dsClient.Tables("staAppLizenzenArtikel").NewRow()
				drClient.BeginEdit()
				' New rows copy every server column as is, including DBNull and future dates,
				' unlike the update path above.
				For Each dcServer In dsServer.Tables("staAppLizenzenArtikel").Columns
					drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
				Next
				drClient("upAenderung") = True
				drClient("upNeu") = True
				drClient("upDownload") = True
				drClient.EndEdit()
				dsClient.Tables("staAppLizenzenArtikel").Rows.Add(drClient)
				boolChanges = True
			End If
		Next
		'Loeschen Client
		For Each drClient In dsClient.Tables("staAppLizenzenArtikel").Rows
			'Suchen nach allen  Sätzen 
			drAryClient = dsServer.Tables("staAppLizenzenArtikel").Select("IDAppLizenzenArtikel = '" & drClient("IDAppLizenzenArtikel") & "'")
			'nicht Vorhanden
			If drAryClient.GetLength(0) = 0 Then
				drClient.BeginEdit()
				drClient("upAenderung") = True
				drClient("upDelete") = True
				drClient.EndEdit()
				boolChanges = True
			End If
		Next
		' Committed before staLizenzenNews is processed, matching the per-table order of this
		' function.
		dsClient.Tables("staAppLizenzenArtikel").AcceptChanges()


		'Tabelle StaLizenzenNews
		'Server Vergleichstablelen durchgehen und einzeln vergleichen
		For Each drServer In dsServer.Tables("staLizenzenNews").Rows
			'Suchen nach allen unbestätigten Sätzen 
			drAryClient = dsClient.Tables("staLizenzenNews").Select("IDLizenzenNews = '" & drServer("IDLizenzenNews") & "'")
			' Identical rules to staAppLizenzenArtikel: ID match, null normalization, future dates
			' ignored, changed and new rows marked for download.
			If drAryClient.GetLength(0) > 0 Then
				'Prüfen ob Aenderungen im Datensatz vorliegen
				drClient = drAryClient(0)
				boolChanged = False
				For Each dcServer In dsServer.Tables("staLizenzenNews").Columns
					If dcServer.DataType.ToString = "System.Boolean" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = False
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = False
							drServer.EndEdit()
						End If
					End If
					If dcServer.DataType.ToString = "System.String" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = ""
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = ""
							drServer.EndEdit()
						End If
					End If
					If IsDBNull(drClient(dcServer.ColumnName)) = False Or IsDBNull(drServer(dcServer.ColumnName)) = False Then
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							If IsDBNull(drClient(dcServer.ColumnName)) = False Then
								If dcServer.DataType.ToString = "System.Boolean" Then
									If drClient(dcServer.ColumnName) = True Then
										boolChanged = True
									End If
								End If
							End If
						Else
							' The Not (> datNow) form lets a date equal to datNow still be
							' compared and copied.
							If dcServer.DataType.ToString = "System.DateTime" Then
								If Not (drServer(dcServer.ColumnName) > datNow) Then
									If IsDBNull(drClient(dcServer.ColumnName)) = False Then
										If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
											boolChanged = True
										End If
									Else
										boolChanged = True
									End If
								End If
							Else
								If IsDBNull(drClient(dcServer.ColumnName)) = False Then
									If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
										boolChanged = True
									End If
								Else
									boolChanged = True
								End If
							End If
						End If
					End If
				Next
				'Ueberschreiben und Commit auf dem Client
				If boolChanged = True Then
					'Serverdaten übernehmen
					drClient.BeginEdit()
					For Each dcServer In dsServer.Tables("staLizenzenNews").Columns
						If dcServer.DataType.ToString = "System.DateTime" Then
							If IsDBNull(drServer(dcServer.ColumnName)) = False Then
								If Not (drServer(dcServer.ColumnName) > datNow) Then
									drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
								End If
							End If
						Else
							drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
						End If
					Next
					drClient("upAenderung") = True
					drClient("upNeu") = False
					' As in the previous table, any change marks the row for download.
					drClient("upDownload") = True
					drClient.EndEdit()
					boolChanges = True
				End If
			Else
				'Hinzufügen Client
				drClient = dsClient.Tables("staLizenzenNews").NewRow()
				drClient.BeginEdit()
				For Each dcServer In dsServer.Tables("staLizenzenNews").Columns
					drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
				Next
				drClient("upAenderung") = True
				drClient("upNeu") = True
				drClient("upDownload") = True
				drClient.EndEdit()
				dsClient.Tables("staLizenzenNews").Rows.Add(drClient)
				boolChanges = True
			End If
		Next
		'Loeschen Client
		For Each drClient In dsClient.Tables("staLizenzenNews").Rows
			'Suchen nach allen  Sätzen 
			drAryClient = dsServer.Tables("staLizenzenNews").Select("IDLizenzenNews = '" & drClient("IDLizenzenNews") & "'")
			'nicht Vorhanden
			If drAryClient.GetLength(0) = 0 Then
				drClient.BeginEdit()
				drClient("upAenderung") = True
				drClient("upDelete") = True
				drClient.EndEdit()
				boolChanges = True
			End If
		Next
		' Client rows deleted on the server keep their data here; only their markers change.
		dsClient.Tables("staLizenzenNews").AcceptChanges()


		'Tabelle vgArtikelLink
		'Server Vergleichstablelen durchgehen und einzeln vergleichen
		For Each drServer In dsServer.Tables("vgArtikelLink").Rows
			'Suchen nach allen unbestätigten Sätzen 
			drAryClient = dsClient.Tables("vgArtikelLink").Select("IDLink = '" & drServer("IDLink") & "'")
			' Matched on IDLink; same rules as the two tables before.
			If drAryClient.GetLength(0) > 0 Then
				'Prüfen ob Aenderungen im Datensatz vorliegen
				drClient = drAryClient(0)
				boolChanged = False
				For Each dcServer In dsServer.Tables("vgArtikelLink").Columns
					If dcServer.DataType.ToString = "System.Boolean" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = False
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = False
							drServer.EndEdit()
						End If
					End If
					If dcServer.DataType.ToString = "System.String" Then
						If IsDBNull(drClient(dcServer.ColumnName)) = True Then
							drClient.BeginEdit()
							drClient(dcServer.ColumnName) = ""
							drClient.EndEdit()
						End If
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							drServer.BeginEdit()
							drServer(dcServer.ColumnName) = ""
							drServer.EndEdit()
						End If
					End If
					If IsDBNull(drClient(dcServer.ColumnName)) = False Or IsDBNull(drServer(dcServer.ColumnName)) = False Then
						If IsDBNull(drServer(dcServer.ColumnName)) = True Then
							If IsDBNull(drClient(dcServer.ColumnName)) = False Then
								If dcServer.DataType.ToString = "System.Boolean" Then
									If drClient(dcServer.ColumnName) = True Then
										boolChanged = True
									End If
								End If
							End If
						Else
							' Future server dates are skipped both in this comparison and in the
							' copy below, so they can never cause or carry a change.
							If dcServer.DataType.ToString = "System.DateTime" Then
								If Not (drServer(dcServer.ColumnName) > datNow) Then
									If IsDBNull(drClient(dcServer.ColumnName)) = False Then
										If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
											boolChanged = True
										End If
									Else
										boolChanged = True
									End If
								End If
							Else
								If IsDBNull(drClient(dcServer.ColumnName)) = False Then
									If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
										boolChanged = True
									End If
								Else
									boolChanged = True
								End If
							End If
						End If
					End If
				Next
				'Ueberschreiben und Commit auf dem Client
				If boolChanged = True Then
					'Serverdaten übernehmen
					drClient.BeginEdit()
					For Each dcServer In dsServer.Tables("vgArtikelLink").Columns
						If dcServer.DataType.ToString = "System.DateTime" Then
							If IsDBNull(drServer(dcServer.ColumnName)) = False Then
								If Not (drServer(dcServer.ColumnName) > datNow) Then
									drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
								End If
							End If
						Else
							drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
						End If
					Next
					drClient("upAenderung") = True
					drClient("upNeu") = False
					' Every changed link row is marked for download.
					drClient("upDownload") = True
					drClient.EndEdit()
					boolChanges = True
				End If
			Else
				'Hinzufügen Client
				drClient = dsClient.Tables("vgArtikelLink").NewRow()
				drClient.BeginEdit()
				For Each dcServer In dsServer.Tables("vgArtikelLink").Columns
					drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
				Next
				drClient("upAenderung") = True
				drClient("upNeu") = True
				drClient("upDownload") = True
				drClient.EndEdit()
				dsClient.Tables("vgArtikelLink").Rows.Add(drClient)
				boolChanges = True
			End If
		Next
		'Loeschen
		For Each drClient In dsClient.Tables("vgArtikelLink").Rows
			'Suchen nach allen  Sätzen 
			drAryClient = dsServer.Tables("vgArtikelLink").Select("IDLink = '" & drClient("IDLink") & "'")
			'nicht Vorhanden
			If drAryClient.GetLength(0) = 0 Then
				drClient.BeginEdit()
				drClient("upAenderung") = True
				drClient("upDelete") = True
				drClient.EndEdit()
				boolChanges = True
			End If
		Next
		' Committing this table before staArtikel keeps each table's accepted state independent of
		' later failures.
		dsClient.Tables("vgArtikelLink").AcceptChanges()


		'Tabelle staArtikel
		'Server Vergleichstablelen durchgehen und einzeln vergleichen
		For Each drServer In dsServer.Tables("staArtikel").Rows
			'Suchen nach allen unbestätigten Sätzen 
			drAryClient = dsClient.Tables("staArtikel").Select("IDArtikel = '" & drServer("IDArtikel") & "'")
			' staArtikel differs from the other tables in two ways: the md5FGD hash is compared
			' case-insensitively, and upDownload is set only when the hash or one of six named
			' columns actually changes.
			If drAryClient.GetLength(0) > 0 Then
				'Prüfen ob Aenderungen im Datensatz vorliegen
				drClient = drAryClient(0)
				boolChanged = False
				For Each dcServer In dsServer.Tables("staArtikel").Columns
					' The hash column bypasses the generic type checks; both sides become
					' uppercase or "" before comparing, so values differing only in letter case do
					' not count as a change.
					If dcServer.ColumnName = "md5FGD" Then
						strTestServer = ""
						strTestClient = ""
						If IsDBNull(drClient("md5FGD")) = False Then
							strTestServer = drClient("md5FGD")
							drClient.BeginEdit()
							' Uppercasing the stored values makes the later copy and comparison in
							' the update branch consistent with this test.
							drClient("md5FGD") = UCase(drClient("md5FGD"))
							drClient.EndEdit()
						Else
							drClient.BeginEdit()
							drClient("md5FGD") = ""
							drClient.EndEdit()
						End If
						If IsDBNull(drServer("md5FGD")) = False Then
							strTestClient = drServer("md5FGD")
							drServer.BeginEdit()
							drServer("md5FGD") = UCase(drServer("md5FGD"))
							drServer.EndEdit()
						Else
							drServer.BeginEdit()
							drServer("md5FGD") = ""
							drServer.EndEdit()
						End If

						' strTestServer holds the client value and strTestClient the server value;
						' both are uppercased again, so the comparison is symmetric either way.
						If UCase(strTestServer) <> UCase(strTestClient) Then
							boolChanged = True
						End If
					Else
						' All other columns follow the same normalization and comparison rules as
						' the three preceding tables.
						If dcServer.DataType.ToString = "System.Boolean" Then
							If IsDBNull(drClient(dcServer.ColumnName)) = True Then
								drClient.BeginEdit()
								drClient(dcServer.ColumnName) = False
								drClient.EndEdit()
							End If
							If IsDBNull(drServer(dcServer.ColumnName)) = True Then
								drServer.BeginEdit()
								drServer(dcServer.ColumnName) = False
								drServer.EndEdit()
							End If
						End If
						If dcServer.DataType.ToString = "System.String" Then
							If IsDBNull(drClient(dcServer.ColumnName)) = True Then
								drClient.BeginEdit()
								drClient(dcServer.ColumnName) = ""
								drClient.EndEdit()
							End If
							If IsDBNull(drServer(dcServer.ColumnName)) = True Then
								drServer.BeginEdit()
								drServer(dcServer.ColumnName) = ""
								drServer.EndEdit()
							End If
						End If
						If IsDBNull(drClient(dcServer.ColumnName)) = False Or IsDBNull(drServer(dcServer.ColumnName)) = False Then
							If IsDBNull(drServer(dcServer.ColumnName)) = True Then
								If IsDBNull(drClient(dcServer.ColumnName)) = False Then
									If dcServer.DataType.ToString = "System.Boolean" Then
										If drClient(dcServer.ColumnName) = True Then
											boolChanged = True
										End If
									End If
								End If
							Else
								If dcServer.DataType.ToString = "System.DateTime" Then
									If Not (drServer(dcServer.ColumnName) > datNow) Then
										If IsDBNull(drClient(dcServer.ColumnName)) = False Then
											If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
												boolChanged = True
											End If
										Else
											boolChanged = True
										End If
									End If
								Else
									If IsDBNull(drClient(dcServer.ColumnName)) = False Then
										If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
											boolChanged = True
										End If
									Else
										boolChanged = True
									End If
								End If
							End If
						End If
					End If
				Next
				'Ueberschreiben und Commit auf dem Client
				If boolChanged = True Then
					'Serverdaten übernehmen
					drClient.BeginEdit()
					' Starts at False so that upDownload ends True only if one of the per-column
					' checks below sets it.
					drClient("upDownload") = False
					For Each dcServer In dsServer.Tables("staArtikel").Columns
						If dcServer.ColumnName = "md5FGD" Then
							' Both sides are non-null strings by now, so a hash that differs other
							' than by case marks the row for download.
							If UCase(drClient("md5FGD")) <> UCase(drServer("md5FGD")) Then
								drClient("upDownload") = True
							End If
							' The client always receives the server hash in uppercase, keeping
							' client values uniform for future comparisons.
							drClient("md5FGD") = UCase(drServer("md5FGD"))
						Else
							If dcServer.DataType.ToString = "System.DateTime" Then
								If IsDBNull(drServer(dcServer.ColumnName)) = False Then
									If Not (drServer(dcServer.ColumnName) > datNow) Then
										' boolChanged is reused here per column to decide the
										' download flag; the row-level result was already recorded
										' in boolChanges below.
										boolChanged = False
										If IsDBNull(drClient(dcServer.ColumnName)) = False Or IsDBNull(drServer(dcServer.ColumnName)) = False Then
											If IsDBNull(drServer(dcServer.ColumnName)) = True Then
												If IsDBNull(drClient(dcServer.ColumnName)) = False Then
													If dcServer.DataType.ToString = "System.Boolean" Then
														If drClient(dcServer.ColumnName) = True Then
															boolChanged = True
														End If
													End If
												End If
											Else
												If IsDBNull(drClient(dcServer.ColumnName)) = False Then
													If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
														boolChanged = True
													End If
												Else
													boolChanged = True
												End If
											End If
										End If
										' Only changes in Erstelldatum, Ausgabedatum,
										' Aenderungsdatum, ArtikelLink, ArtikelDatei or ArtikelExt
										' trigger a download; a change confined to any other
										' column gives upAenderung True with upDownload False.
										If boolChanged = True Then
											Select Case dcServer.ColumnName
												Case "Erstelldatum"
													drClient("upDownload") = True
												Case "Ausgabedatum"
													drClient("upDownload") = True
												Case "Aenderungsdatum"
													drClient("upDownload") = True
												Case "ArtikelLink"
													drClient("upDownload") = True
												Case "ArtikelDatei"
													drClient("upDownload") = True
												Case "ArtikelExt"
													drClient("upDownload") = True
											End Select
										End If
										' Copied only when the server date is present and not in
										' the future, so a skipped date neither triggers a
										' download nor overwrites the client.
										drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
									End If
								End If
							Else
								' Non-date columns are always copied, including DBNull, after
								' checking whether they belong to the download-triggering set.
								boolChanged = False
								If IsDBNull(drClient(dcServer.ColumnName)) = False Or IsDBNull(drServer(dcServer.ColumnName)) = False Then
									If IsDBNull(drServer(dcServer.ColumnName)) = True Then
										If IsDBNull(drClient(dcServer.ColumnName)) = False Then
											If dcServer.DataType.ToString = "System.Boolean" Then
												If drClient(dcServer.ColumnName) = True Then
													boolChanged = True
												End If
											End If
										End If
									Else
										If IsDBNull(drClient(dcServer.ColumnName)) = False Then
											If drClient(dcServer.ColumnName) <> drServer(dcServer.ColumnName) Then
												boolChanged = True
											End If
										Else
											boolChanged = True
										End If
									End If
								End If
								If boolChanged = True Then
									Select Case dcServer.ColumnName
										Case "Erstelldatum"
											drClient("upDownload") = True
										Case "Ausgabedatum"
											drClient("upDownload") = True
										Case "Aenderungsdatum"
											drClient("upDownload") = True
										Case "ArtikelLink"
											drClient("upDownload") = True
										Case "ArtikelDatei"
											drClient("upDownload") = True
										Case "ArtikelExt"
											drClient("upDownload") = True
									End Select
								End If
								' Overwrites unconditionally, so after this loop every non-date
								' column matches the server.
								drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
							End If
						End If
					Next
					' upDownload is left as computed above, unlike the other tables where it is
					' set to a fixed value here.
					drClient("upAenderung") = True
					drClient("upNeu") = False
					drClient.EndEdit()
					boolChanges = True
				End If
			Else
				'Hinzufügen Client
				drClient = dsClient.Tables("staArtikel").NewRow()
				' New article rows copy all server columns unchanged, including the hash without
				' uppercasing, and are always marked for download.
				drClient.BeginEdit()
				For Each dcServer In dsServer.Tables("staArtikel").Columns
					drClient(dcServer.ColumnName) = drServer(dcServer.ColumnName)
				Next
				drClient("upAenderung") = True
				drClient("upNeu") = True
				drClient("upDownload") = True
				drClient.EndEdit()
				dsClient.Tables("staArtikel").Rows.Add(drClient)
				boolChanges = True
			End If
		Next
		'Loeschen
		For Each drClient In dsClient.Tables("staArtikel").Rows
			'Suchen nach allen  Sätzen 
			drAryClient = dsServer.Tables("staArtikel").Select("IDArtikel = '" & drClient("IDArtikel") & "'")
			'nicht Vorhanden
			If drAryClient.GetLength(0) = 0 Then
				' Deletion marking works as in the other tables; upDownload stays DBNull and
				' becomes False in MakeNeu.
				drClient.BeginEdit()
				drClient("upAenderung") = True
				drClient("upDelete") = True
				drClient.EndEdit()
				boolChanges = True
			End If
		Next
		' Commits the last table; every client row now has state Unchanged, with changes expressed
		' only through the marker columns.
		dsClient.Tables("staArtikel").AcceptChanges()

		' Accepts the whole dataset once more; after the per-table commits above there are no
		' pending client edits left.
		dsClient.AcceptChanges()
		' True when at least one row in any of the five tables was added, changed or marked for
		' deletion.
		MakeVergleich = boolChanges
	End Function

	''' <summary>
	''' Copies each client row whose upAenderung is True into the same table of dsClientUp, which
	''' must already carry the client schema, as the Copy in MakeAppLSAbgleich ensures.
	''' </summary>
	Private Function MakeNeu(ByRef dsClient As DataSet, ByRef dsClientUp As DataSet) As Boolean
		' Seven slots are declared but only indices 1 to 5 are filled and read; index 0 and 6 stay
		' unused.
		Dim intTables(6) As String
		Dim i As Short
		Dim dr As DataRow
		Dim drNew As DataRow
		Dim dc As DataColumn

		' The processing order here differs from MakeVergleich, which does not matter because each
		' table is copied independently.
		intTables(1) = "staAppLizenzen"
		intTables(2) = "staAppLizenzenArtikel"
		intTables(3) = "staArtikel"
		intTables(4) = "staLizenzenNews"
		intTables(5) = "vgArtikelLink"

		For i = 1 To 5
			' Rows whose upAenderung is still DBNull, that is rows MakeVergleich found identical,
			' do not match this filter and are left out.
			For Each dr In dsClient.Tables(intTables(i)).Select("upAenderung = True")
				drNew = dsClientUp.Tables(intTables(i)).NewRow
				drNew.BeginEdit()
				For Each dc In dsClient.Tables(intTables(i)).Columns

					' Copies by column name, so dsClientUp's table must have every column of the
					' client table.
					drNew(dc.ColumnName) = dr(dc.ColumnName)

					' Marker columns never set for a row, such as upDelete on a changed row or
					' upNeu on a deleted one, arrive as DBNull and are stored as False so the
					' caller sees definite values.
					If dc.DataType.ToString = "System.Boolean" Then
						If IsDBNull(drNew(dc.ColumnName)) = True Then
							drNew(dc.ColumnName) = False
						End If
					End If

				Next
				drNew.EndEdit()
				' Adding the row after EndEdit makes it visible to the accept call below, which
				' clears its Added state.
				dsClientUp.Tables(intTables(i)).Rows.Add(drNew)
			Next
			' After accepting, every copied row is Unchanged, so the caller sees intent only
			' through the four marker columns.
			dsClientUp.Tables(intTables(i)).AcceptChanges()
		Next
		' Commits the whole result dataset, including any tables outside the five processed here.
		dsClientUp.AcceptChanges()
	End Function

End Module

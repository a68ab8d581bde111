''' <summary>
''' Rows are matched by the strID column only. Each method records its result in the client columns
''' upAenderung, upNeu, upDownload and upDelete, which must exist in the client table, and ends with
''' AcceptChanges.
''' </summary>
Module modAbgleich


	''' <summary>
	''' Abgleich eines Existierenden Dataset mit ID als PK-Column vorbei an der Dateibehandlung
	''' </summary>
	''' <param name="dsServer">Quell-DS</param>
	''' <param name="dsClient">Ziel-DS</param>
	''' <param name="bolAenderungen">Rueckmelde-Variable mit: True, wenn etwas abgeglichen wurde. Sollte immer vor Aufruf ggf auf False gesetzt werden.</param>
	''' <param name="strTable">Zu verarbeitende Tabelle (in beiden DS geich!</param>
	''' <param name="strID">PK-Column</param>
	''' <param name="datStichdatum">Kann bei Einzeltabellen als letztes Abgleichsdatum angegeben werden. Ist nur bei der Voll-Abgleich-Funktion anders besetzt.</param>
	Public Sub MakeDetailVergleichOhneDatei(ByRef dsServer As DataSet, ByRef dsClient As DataSet, ByRef bolAenderungen As Boolean, ByVal strTable As String, ByVal strID As String, ByVal datStichdatum As Date)

		Dim bolChangeExist As Boolean = False
		Dim dcServer As DataColumn
		Dim dtrClient As DataRow
		Dim dtr() As DataRow
		Dim dtrServer As DataRow
		'Ist die aktuelle Tabelle im Client-DataSet leer, akzeptiere alle Server-Daten 1:1
		If dsClient.Tables(strTable).Rows.Count = 0 And dsServer.Tables(strTable).Rows.Count > 0 Then
			Debug.Print("Hallo")
			For Each dtrServer In dsServer.Tables(strTable).Rows
				dsClient.Tables(strTable).ImportRow(dtrServer)
			Next dtrServer
			For Each dtrClient In dsClient.Tables(strTable).Rows
				dtrClient("upAenderung") = True
				dtrClient("upNeu") = True
				dtrClient("upDownload") = False
				dtrClient("upDelete") = False
			Next dtrClient
			' bolAenderungen is only ever set to True, never back to False, so callers reset it
			' before the call.
			bolAenderungen = True
		Else
			For Each dtrServer In dsServer.Tables(strTable).Rows
				' Only the first client row with a matching key is compared and updated; further
				' rows with the same key stay as they are.
				dtr = dsClient.Tables(strTable).Select(strID & " = '" & dtrServer(strID) & "'")
				If dtr.GetLength(0) > 0 Then
					dtrClient = dtr(0)
					bolChangeExist = False
					For Each dcServer In dsServer.Tables(strTable).Columns
						' Null Booleans and strings are set to False and "" in both rows before
						' the compare, so null against False or "" is no change. This writes into
						' the server DataSet as well.
						If dcServer.DataType.ToString = "System.Boolean" Then
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								dtrServer.BeginEdit()
								dtrServer(dcServer.ColumnName) = False
								dtrServer.EndEdit()
							End If
							If IsDBNull(dtrClient(dcServer.ColumnName)) Then
								dtrClient.BeginEdit()
								dtrClient(dcServer.ColumnName) = False
								dtrClient.EndEdit()
							End If
						End If

						If dcServer.DataType.ToString = "System.String" Then
							If IsDBNull(dtrClient(dcServer.ColumnName)) Then
								dtrClient.BeginEdit()
								dtrClient(dcServer.ColumnName) = ""
								dtrClient.EndEdit()
							End If
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								dtrServer.BeginEdit()
								dtrServer(dcServer.ColumnName) = ""
								dtrServer.EndEdit()
							End If
						End If

						If Not (IsDBNull(dtrClient(dcServer.ColumnName)) And _
									 IsDBNull(dtrServer(dcServer.ColumnName))) Then
							'Wen mindestens ein Wert befuellt ist, dann muss auch mindestens einer nicht Gleich sein

							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								'Wenn der Client belegt ist und nicht der Aktuelle Server, dann akzeptieren
								If Not IsDBNull(dtrClient(dcServer.ColumnName)) Then
									'Jetzt bloss nicht zurueck Uebernehmen
									bolChangeExist = True
								Else
									Continue For
								End If
							Else
								If IsDBNull(dtrClient(dcServer.ColumnName)) Then
									bolChangeExist = True
								Else
									If dtrClient(dcServer.ColumnName) <> dtrServer(dcServer.ColumnName) Then
										bolChangeExist = True
									End If
								End If
							End If
						End If
					Next dcServer
					'Opt. kann noch geprueft werden, ob ein Rueckkanal fuer Aenderungen noetig ist. 
					'Bei BG nicht noetig. (18.03.2014 V0003)
					If bolChangeExist Then
						dtrClient.BeginEdit()
						' Every server column is copied by name, so the client table needs all of
						' them; the four flag columns are set after the copy and override any
						' server values in them.
						For Each dcServer In dsServer.Tables(strTable).Columns
							dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
						Next dcServer
						dtrClient("upAenderung") = True
						dtrClient("upNeu") = False
						dtrClient("upDownload") = False
						dtrClient("upDelete") = False
						dtrClient.EndEdit()
						bolAenderungen = True
						' AcceptChanges leaves every row Unchanged, so later steps must read
						' upAenderung, upNeu, upDownload and upDelete rather than RowState.
						dsClient.Tables(strTable).AcceptChanges()
					End If
				Else
					dtrClient = dsClient.Tables(strTable).NewRow()
					dtrClient.BeginEdit()
					For Each dcServer In dsServer.Tables(strTable).Columns
						dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
					Next dcServer
					dtrClient("upAenderung") = True
					dtrClient("upNeu") = True
					dtrClient("upDownload") = False
					dtrClient("upDelete") = False
					dtrClient.EndEdit()
					dsClient.Tables(strTable).Rows.Add(dtrClient)
					bolAenderungen = True
					dsClient.Tables(strTable).AcceptChanges()
				End If
			Next dtrServer
		End If
		' This also covers the import branch, whose rows would otherwise keep their Added or
		' Modified state.
		dsClient.Tables(strTable).AcceptChanges()
	End Sub

	''' <summary>
	''' Compares rows that carry a file: like MakeDetailVergleichOhneDatei, but md5FGD is compared
	''' as a checksum and changes to file-related columns set upDownload. There is no empty-table
	''' shortcut; every server row is looked up in the client table.
	''' </summary>
	Public Sub MakeDetailVergleichMitDatei(ByRef dsServer As DataSet, ByRef dsClient As DataSet, ByRef bolAenderungen As Boolean, ByVal strTable As String, ByVal strID As String, ByVal datStichdatum As Date, ByVal bolNurInhalt As Boolean)

		Dim bolChangeExist As Boolean = False
		Dim dcServer As DataColumn
		Dim dtrClient As DataRow
		Dim dtr() As DataRow
		Dim dtrServer As DataRow

		For Each dtrServer In dsServer.Tables(strTable).Rows
			dtr = dsClient.Tables(strTable).Select(strID & " = '" & dtrServer(strID) & "'")
			If dtr.GetLength(0) > 0 Then
				dtrClient = dtr(0)
				bolChangeExist = False
				For Each dcServer In dsServer.Tables(strTable).Columns
					' When the server table has md5FGD, the client table also needs md5FGDCheck,
					' which is read and normalised here.
					If dcServer.ColumnName = "md5FGD" Then
						'MD5 spezial
						'checke auf Kleinbuchstaben. Das Ziel darf nur 1A aufweisen
						Dim strClientMD5 As String
						Dim strClientMD5Check As String
						Dim strServerMD5 As String
						strClientMD5 = ""
						strClientMD5Check = ""
						strServerMD5 = ""
						' The original value is kept for the compare and the column is upper-cased
						' in place, so checksums that differ only in case never count as a change;
						' a null becomes "".
						If Not IsDBNull(dtrClient("md5FGD")) Then
							strClientMD5 = dtrClient("md5FGD")
							dtrClient.BeginEdit()
							dtrClient("md5FGD") = UCase(dtrClient("md5FGD"))
							dtrClient.EndEdit()
						Else
							dtrClient.BeginEdit()
							dtrClient("md5FGD") = ""
							dtrClient.EndEdit()
						End If
						If Not IsDBNull(dtrClient("md5FGDCheck")) Then
							strClientMD5Check = dtrClient("md5FGDCheck")
							dtrClient.BeginEdit()
							dtrClient("md5FGDCheck") = UCase(dtrClient("md5FGDCheck"))
							dtrClient.EndEdit()
						Else
							dtrClient.BeginEdit()
							dtrClient("md5FGDCheck") = ""
							dtrClient.EndEdit()
						End If
						If Not IsDBNull(dtrServer("md5FGD")) Then
							strServerMD5 = dtrServer("md5FGD")
							dtrServer.BeginEdit()
							dtrServer("md5FGD") = UCase(dtrServer("md5FGD"))
							dtrServer.EndEdit()
						Else
							dtrServer.BeginEdit()
							dtrServer("md5FGD") = ""
							dtrServer.EndEdit()
						End If
						' With bolNurInhalt True the checksums are still normalised but never mark
						' the row as changed.
						If Not bolNurInhalt Then
							If modGlobals.bolMakeMD5Lokal Then
								' With bolMakeMD5Lokal the server checksum is compared to
								' md5FGDCheck, and only if those agree is md5FGD checked against
								' md5FGDCheck. Example: server "AB12", md5FGDCheck "ab12" and
								' md5FGD "CD34" pass the first test but count as a change in the
								' second.
								If UCase(strClientMD5Check) <> UCase(strServerMD5) Then
									bolChangeExist = True
								Else
									If UCase(strClientMD5) <> UCase(strClientMD5Check) Then
										bolChangeExist = True
									End If
								End If
							Else
								If UCase(strClientMD5) <> UCase(strServerMD5) Then
									bolChangeExist = True
								End If

							End If
						End If

					Else

						If dcServer.DataType.ToString = "System.Boolean" Then
							If IsDBNull(dtrClient(dcServer.ColumnName)) Then
								dtrClient.BeginEdit()
								dtrClient(dcServer.ColumnName) = False
								dtrClient.EndEdit()
							End If
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								dtrServer.BeginEdit()
								dtrServer(dcServer.ColumnName) = False
								dtrServer.EndEdit()
							End If
						End If

						If dcServer.DataType.ToString = "System.String" Then
							If IsDBNull(dtrClient(dcServer.ColumnName)) Then
								dtrClient.BeginEdit()
								dtrClient(dcServer.ColumnName) = ""
								dtrClient.EndEdit()
							End If
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								dtrServer.BeginEdit()
								dtrServer(dcServer.ColumnName) = ""
								dtrServer.EndEdit()
							End If
						End If

						If Not (IsDBNull(dtrClient(dcServer.ColumnName)) And IsDBNull(dtrServer(dcServer.ColumnName))) Then
							'Wen mindestens ein Wert befuellt ist, dann muss auch mindestens einer nicht Gleich sein
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								'Wenn der Client belegt ist und nicht der Aktuelle Server, dann akzeptieren
								If Not IsDBNull(dtrClient(dcServer.ColumnName)) Then
									'Jetzt bloss nicht zurueck Uebernehmen
									bolChangeExist = True
								Else
									Continue For
								End If
							Else
								If IsDBNull(dtrClient(dcServer.ColumnName)) Then
									bolChangeExist = True
								Else
									If dtrClient(dcServer.ColumnName) <> dtrServer(dcServer.ColumnName) Then
										If dcServer.ColumnName = "ArtikelLink" Or dcServer.ColumnName = "ArtikelDatei" Or dcServer.ColumnName = "ArtikelExt" Then
											' For these three columns an empty server value never
											' counts as a change against a filled client value;
											' server nulls were already turned into "" above, so
											' they are ignored as well.
											If Not (dtrServer(dcServer.ColumnName) = "" And dtrClient(dcServer.ColumnName) <> "") Then
												bolChangeExist = True
											End If
										Else
											bolChangeExist = True
										End If
									End If
								End If
							End If
						End If
					End If
				Next dcServer
				'Opt. kann noch geprueft werden, ob ein Rueckkanal fuer Aenderungen noetig ist. 
				'Bei BG nicht noetig. (18.03.2014 V0003)
				If bolChangeExist Then
					dtrClient.BeginEdit()
					' upDownload is recomputed from scratch: it ends True only if the checksum
					' differs or one of the columns listed in the Select Case below changed.
					dtrClient("upDownload") = False
					For Each dcServer In dsServer.Tables(strTable).Columns
						If dcServer.ColumnName = "md5FGD" Then
							'Abweichende MD5 bringt die Datei zum download


							If bolMakeMD5Lokal Then
								If UCase(dtrClient("md5FGDCheck")) <> UCase(dtrServer("md5FGD")) Then dtrClient("upDownload") = True
							Else
								If UCase(dtrClient("md5FGD")) <> UCase(dtrServer("md5FGD")) Then dtrClient("upDownload") = True
							End If
							' Only md5FGD is taken over from the server; md5FGDCheck keeps its
							' client value.
							dtrClient("md5FGD") = UCase(dtrServer("md5FGD"))


						Else

							' A null server date is copied over without any download check; only
							' filled server dates can set upDownload.
							If dcServer.DataType.ToString = "System.DateTime" Then
								'Bei Datumsfeldern werden nur belegte Server-Werte geprueft
								If Not IsDBNull(dtrServer(dcServer.ColumnName)) Then
									' bolChangeExist is reused here as a per-column result and
									' reset for every column, so after this loop it no longer
									' tells whether the row changed; the row flags below are set
									' regardless of it.
									bolChangeExist = False
									If Not (IsDBNull(dtrClient(dcServer.ColumnName)) And IsDBNull(dtrServer(dcServer.ColumnName))) Then
										'Wen mindestens ein Wert befuellt ist, dann muss auch mindestens einer nicht Gleich sein
										If IsDBNull(dtrServer(dcServer.ColumnName)) Then
											'Wenn der Client belegt ist und nicht der Aktuelle Server, dann akzeptieren
											If Not IsDBNull(dtrClient(dcServer.ColumnName)) Then
												'Jetzt bloss nicht zurueck Uebernehmen
												bolChangeExist = True
											Else
												Continue For
											End If
										Else
											If IsDBNull(dtrClient(dcServer.ColumnName)) Then
												bolChangeExist = True
											Else
												If dtrClient(dcServer.ColumnName) <> dtrServer(dcServer.ColumnName) Then
													bolChangeExist = True
												End If
											End If
										End If
									End If
									If bolChangeExist Then
										'Downloads
										Select Case dcServer.ColumnName
											Case "Ausgabedatum"
												dtrClient("upDownload") = True
											Case "AenderungsdatumIntern"
												dtrClient("upDownload") = True
											Case "ArtikelLink"
												dtrClient("upDownload") = True
											Case "ArtikelDatei"
												dtrClient("upDownload") = True
											Case "ArtikelExt"
												dtrClient("upDownload") = True
										End Select
									End If

									dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
								Else
									dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)

								End If
							Else
								' Same per-column reuse of bolChangeExist as for dates; only the
								' Select Case below reads it.
								bolChangeExist = False
								If Not (IsDBNull(dtrClient(dcServer.ColumnName)) And IsDBNull(dtrServer(dcServer.ColumnName))) Then
									'Wen mindestens ein Wert befuellt ist, dann muss auch mindestens einer nicht Gleich sein
									If IsDBNull(dtrServer(dcServer.ColumnName)) Then
										'Wenn der Client belegt ist und nicht der Aktuelle Server, dann akzeptieren
										If Not IsDBNull(dtrClient(dcServer.ColumnName)) Then
											'Jetzt bloss nicht zurueck Uebernehmen
											bolChangeExist = True
										Else
											Continue For
										End If
									Else
										If IsDBNull(dtrClient(dcServer.ColumnName)) Then
											bolChangeExist = True
										Else
											If dtrClient(dcServer.ColumnName) <> dtrServer(dcServer.ColumnName) Then
												bolChangeExist = True
											End If
										End If
									End If
								End If
								If bolChangeExist Then
									'Downloads
									Select Case dcServer.ColumnName
										Case "Ausgabedatum"
											dtrClient("upDownload") = True
										Case "AenderungsdatumIntern"
											dtrClient("upDownload") = True
										Case "ArtikelLink"
											dtrClient("upDownload") = True
										Case "ArtikelDatei"
											dtrClient("upDownload") = True
										Case "ArtikelExt"
											dtrClient("upDownload") = True
									End Select
								End If

								' The server value is copied even for ArtikelLink, ArtikelDatei
								' and ArtikelExt, so once another column triggers the update, an
								' empty server value replaces a filled client one and sets
								' upDownload.
								dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
							End If
						End If
					Next dcServer
					dtrClient("upAenderung") = True
					dtrClient("upNeu") = False
					dtrClient("upDelete") = False
					dtrClient.EndEdit()
					bolAenderungen = True
				End If
			Else
				dtrClient = dsClient.Tables(strTable).NewRow()
				dtrClient.BeginEdit()
				For Each dcServer In dsServer.Tables(strTable).Columns
					dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
				Next dcServer
				dtrClient("upAenderung") = True
				dtrClient("upNeu") = True
				' New rows are marked for download here, while MakeDetailVergleichOhneDatei adds
				' them with upDownload False.
				dtrClient("upDownload") = True
				dtrClient("upDelete") = False
				dtrClient.EndEdit()
				dsClient.Tables(strTable).Rows.Add(dtrClient)
				bolAenderungen = True
			End If
		Next dtrServer
		dsClient.Tables(strTable).AcceptChanges()
	End Sub

	''' <summary>
	''' Exuivalent zu original, aber fuer Produktversionen, die als eigentlich Neuen Datensatz eingetragen werden
	''' </summary>
	''' <param name="dsServer">S: Quell-DS</param>
	''' <param name="dsClient">S: Ziel-DS</param>
	''' <param name="bolAenderungen">S: Rueckmelde-Variable mit: True, wenn etwas abgeglichen wurde. Sollte immer vor Aufruf ggf auf False gesetzt werden.</param>
	''' <param name="strTable">S: Zu verarbeitende Tabelle (in beiden DS geich!</param>
	''' <param name="strID">S: PK-Column</param>
	''' <param name="datStichdatum">S: Kann bei Einzeltabellen als letztes Abgleichsdatum angegeben werden. Ist nur bei der Voll-Abgleich-Funktion anders besetzt.</param>
	''' <param name="bolNurInhalt">S: Wenn True, wird die MD5 bei der Aenderungspruefung nicht verglichen</param>
	Public Sub MakeDetailVergleichProduktVersionen(ByRef dsServer As DataSet, ByRef dsClient As DataSet, ByRef bolAenderungen As Boolean, ByVal strTable As String, ByVal strID As String, ByVal datStichdatum As Date, ByVal bolNurInhalt As Boolean)

		Dim bolChangeExist As Boolean = False
		Dim dcServer As DataColumn
		Dim dtrClient As DataRow
		Dim dtr() As DataRow
		Dim dtrServer As DataRow
		For Each dtrServer In dsServer.Tables(strTable).Rows
			dtr = dsClient.Tables(strTable).Select(strID & " = '" & dtrServer(strID) & "'")
			If dtr.Length > 0 Then
				dtrClient = dtr(0)

				bolChangeExist = False
				For Each dcServer In dsServer.Tables(strTable).Columns
					' The checksum handling matches MakeDetailVergleichMitDatei, including the
					' bolMakeMD5Lokal and bolNurInhalt rules.
					If dcServer.ColumnName = "md5FGD" Then
						'MD5 spezial
						'checke auf Kleinbuchstaben. Das Ziel darf nur 1A aufweisen
						Dim strClientMD5 As String
						Dim strClientMD5Check As String
						Dim strServerMD5 As String
						strClientMD5 = ""
						strClientMD5Check = ""
						strServerMD5 = ""
						If Not IsDBNull(dtrClient("md5FGD")) Then
							strClientMD5 = dtrClient("md5FGD")
							dtrClient.BeginEdit()
							dtrClient("md5FGD") = UCase(dtrClient("md5FGD"))
							dtrClient.EndEdit()
						Else
							dtrClient.BeginEdit()
							dtrClient("md5FGD") = ""
							dtrClient.EndEdit()
						End If
						If Not IsDBNull(dtrClient("md5FGDCheck")) Then
							strClientMD5Check = dtrClient("md5FGDCheck")
							dtrClient.BeginEdit()
							dtrClient("md5FGDCheck") = UCase(dtrClient("md5FGDCheck"))
							dtrClient.EndEdit()
						Else
							dtrClient.BeginEdit()
							dtrClient("md5FGDCheck") = ""
							dtrClient.EndEdit()
						End If
						If Not IsDBNull(dtrServer("md5FGD")) Then
							strServerMD5 = dtrServer("md5FGD")
							dtrServer.BeginEdit()
							dtrServer("md5FGD") = UCase(dtrServer("md5FGD"))
							dtrServer.EndEdit()
						Else
							dtrServer.BeginEdit()
							dtrServer("md5FGD") = ""
							dtrServer.EndEdit()
						End If
						If Not bolNurInhalt Then
							If modGlobals.bolMakeMD5Lokal Then
								If UCase(strClientMD5Check) <> UCase(strServerMD5) Then
									bolChangeExist = True
								Else
									If UCase(strClientMD5) <> UCase(strClientMD5Check) Then
										bolChangeExist = True
									End If
								End If
							Else
								If UCase(strClientMD5) <> UCase(strServerMD5) Then
									bolChangeExist = True
								End If

							End If
						End If

					Else

						If dcServer.DataType.ToString = "System.Boolean" Then
							If IsDBNull(dtrClient(dcServer.ColumnName)) Then
								dtrClient.BeginEdit()
								dtrClient(dcServer.ColumnName) = False
								dtrClient.EndEdit()
							End If
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								dtrServer.BeginEdit()
								dtrServer(dcServer.ColumnName) = False
								dtrServer.EndEdit()
							End If
						End If

						If dcServer.DataType.ToString = "System.String" Then
							If IsDBNull(dtrClient(dcServer.ColumnName)) Then
								dtrClient.BeginEdit()
								dtrClient(dcServer.ColumnName) = ""
								dtrClient.EndEdit()
							End If
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								dtrServer.BeginEdit()
								dtrServer(dcServer.ColumnName) = ""
								dtrServer.EndEdit()
							End If
						End If

						If Not (IsDBNull(dtrClient(dcServer.ColumnName)) And IsDBNull(dtrServer(dcServer.ColumnName))) Then
							'Wen mindestens ein Wert befuellt ist, dann muss auch mindestens einer nicht Gleich sein
							If IsDBNull(dtrServer(dcServer.ColumnName)) Then
								'Wenn der Client belegt ist und nicht der Aktuelle Server, dann akzeptieren
								If Not IsDBNull(dtrClient(dcServer.ColumnName)) Then
									'Jetzt bloss nicht zurueck Uebernehmen
									bolChangeExist = True
								Else
									Continue For
								End If
							Else
								If IsDBNull(dtrClient(dcServer.ColumnName)) Then
									bolChangeExist = True
								Else
									If dtrClient(dcServer.ColumnName) <> dtrServer(dcServer.ColumnName) Then
										' Same rule as for the Artikel columns in
										' MakeDetailVergleichMitDatei, applied to the Datei
										' columns.
										If dcServer.ColumnName = "DateiLink" Or dcServer.ColumnName = "DateiDatei" Or dcServer.ColumnName = "DateiExt" Then
											If Not (dtrServer(dcServer.ColumnName) = "" And dtrClient(dcServer.ColumnName) <> "") Then
												bolChangeExist = True
											End If
										Else
											bolChangeExist = True
										End If
									End If
								End If
							End If
						End If
					End If
				Next dcServer

				If bolChangeExist Then
					dtrClient.BeginEdit()
					dtrClient("upDownload") = False
					For Each dcServer In dsServer.Tables(strTable).Columns
						If dcServer.ColumnName = "md5FGD" Then
							'Abweichende MD5 bringt die Datei zum download
							If bolMakeMD5Lokal Then
								If UCase(dtrClient("md5FGDCheck")) <> UCase(dtrServer("md5FGD")) Then dtrClient("upDownload") = True
							Else
								If UCase(dtrClient("md5FGD")) <> UCase(dtrServer("md5FGD")) Then dtrClient("upDownload") = True
							End If
							dtrClient("md5FGD") = UCase(dtrServer("md5FGD"))
						Else
							If dcServer.DataType.ToString = "System.DateTime" Then
								'Bei Datumsfeldern werden nur belegte Server-Werte geprueft
								If Not IsDBNull(dtrServer(dcServer.ColumnName)) Then
									bolChangeExist = False
									If Not (IsDBNull(dtrClient(dcServer.ColumnName)) And IsDBNull(dtrServer(dcServer.ColumnName))) Then
										'Wen mindestens ein Wert befuellt ist, dann muss auch mindestens einer nicht Gleich sein
										If IsDBNull(dtrServer(dcServer.ColumnName)) Then
											'Wenn der Client belegt ist und nicht der Aktuelle Server, dann akzeptieren
											If Not IsDBNull(dtrClient(dcServer.ColumnName)) Then
												'Jetzt bloss nicht zurueck Uebernehmen
												bolChangeExist = True
											Else
												Continue For
											End If
										Else
											If IsDBNull(dtrClient(dcServer.ColumnName)) Then
												bolChangeExist = True
											Else
												If dtrClient(dcServer.ColumnName) <> dtrServer(dcServer.ColumnName) Then
													bolChangeExist = True
												End If
											End If
										End If
									End If
									If bolChangeExist Then
										'Downloads
										Select Case dcServer.ColumnName
											Case "Ausgabedatum"
												dtrClient("upDownload") = True
											Case "Aenderungsdatum"
												dtrClient("upDownload") = True
											Case "AenderungsdatumIntern"
												dtrClient("upDownload") = True
											Case "DateiLink"
												dtrClient("upDownload") = True
											Case "DateiDatei"
												dtrClient("upDownload") = True
											Case "DateiExt"
												dtrClient("upDownload") = True
											Case "DateiDatum"
												dtrClient("upDownload") = True
										End Select
									End If
									dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
								Else
									dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
								End If
							Else
								bolChangeExist = False
								If Not (IsDBNull(dtrClient(dcServer.ColumnName)) And IsDBNull(dtrServer(dcServer.ColumnName))) Then
									'Wen mindestens ein Wert befuellt ist, dann muss auch mindestens einer nicht Gleich sein
									If IsDBNull(dtrServer(dcServer.ColumnName)) Then
										'Wenn der Client belegt ist und nicht der Aktuelle Server, dann akzeptieren
										If Not IsDBNull(dtrClient(dcServer.ColumnName)) Then
											'Jetzt bloss nicht zurueck Uebernehmen
											bolChangeExist = True
										Else
											Continue For
										End If
									Else
										If IsDBNull(dtrClient(dcServer.ColumnName)) Then
											bolChangeExist = True
										Else
											If dtrClient(dcServer.ColumnName) <> dtrServer(dcServer.ColumnName) Then
												bolChangeExist = True
											End If
										End If
									End If
								End If
								If bolChangeExist Then
									'Downloads
									Select Case dcServer.ColumnName
										Case "Ausgabedatum"
											dtrClient("upDownload") = True
										Case "Aenderungsdatum"
											dtrClient("upDownload") = True
										Case "AenderungsdatumIntern"
											dtrClient("upDownload") = True
										Case "DateiLink"
											dtrClient("upDownload") = True
										Case "DateiDatei"
											dtrClient("upDownload") = True
										Case "DateiExt"
											dtrClient("upDownload") = True
										Case "DateiDatum"
											dtrClient("upDownload") = True
									End Select
								End If
								dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
							End If
						End If
					Next dcServer
					dtrClient("upAenderung") = True
					dtrClient("upNeu") = False
					dtrClient("upDelete") = False
					dtrClient.EndEdit()
					bolAenderungen = True
				End If
			Else
				dtrClient = dsClient.Tables(strTable).NewRow()
				dtrClient.BeginEdit()
				For Each dcServer In dsServer.Tables(strTable).Columns
					dtrClient(dcServer.ColumnName) = dtrServer(dcServer.ColumnName)
				Next dcServer
				dtrClient("upAenderung") = True
				dtrClient("upNeu") = True
				dtrClient("upDownload") = True
				dtrClient("upDelete") = False
				dtrClient.EndEdit()
				dsClient.Tables(strTable).Rows.Add(dtrClient)
				bolAenderungen = True
			End If
		Next dtrServer
		dsClient.Tables(strTable).AcceptChanges()
	End Sub

	''' <summary>
	''' Prueft beide DS auf Datensaetze, die auf dem Server geloescht wurden
	''' </summary>
	''' <param name="dsServer">Quell-DS</param>
	''' <param name="dsClient">Ziel-DS</param>
	''' <param name="bolAenderungen">Rueckmelde-Variable mit: True, wenn etwas abgeglichen wurde. Sollte immer vor Aufruf ggf auf False gesetzt werden.</param>
	''' <param name="strTable">Zu verarbeitende Tabelle (in beiden DS geich!</param>
	''' <param name="strID">PK-Column</param>
	Public Sub MakeDetailVergleichDelete(ByRef dsServer As DataSet, ByRef dsClient As DataSet, ByRef bolAenderungen As Boolean, ByVal strTable As String, ByVal strID As String)

		Dim dtr() As DataRow
		Dim dtrClient As DataRow
		' Client rows whose key has no server match are only flagged, not removed; upNeu and
		' upDownload keep their values, and rows flagged earlier stay flagged.
		For Each dtrClient In dsClient.Tables(strTable).Rows
			dtr = dsServer.Tables(strTable).Select(strID & " = '" & dtrClient(strID) & "'")
			If dtr.GetLength(0) = 0 Then
				'Auf der Server DB geloescht
				'Delete auf UP setzen
				dtrClient("upAenderung") = True
				dtrClient("upDelete") = True
				bolAenderungen = True
			End If
		Next dtrClient
		dsClient.Tables(strTable).AcceptChanges()
	End Sub

End Module

' Keeps a reading history in the shared dsVerlauf DataSet: one row per article ID with the time it
' was last opened. The history is mirrored to an XML file under the local application data folder.
' A separate in-memory table, dtSYSTEMPVerlauf, lists the articles opened in the current run.
' VerlaufDatenfileLesen must run first, because VerlaufDokumentSchreiben selects from the Verlauf
' table that it creates.
Imports System.IO
Module modVerlauf
    ''' <summary>
    ''' Unlike the writer, this method has no Try, so an unreadable file raises its exception to the
    ''' caller.
    ''' </summary>
    Public Sub VerlaufDatenfileLesen()
        Dim strFilename As String
        Dim strVerzeichnis As String
        strVerzeichnis = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        strFilename = strVerzeichnis + "\KVReader\ver.xml"
        dsVerlauf.Dispose()
        dsVerlauf = New DataSet
        If File.Exists(strFilename) Then
            dsVerlauf.ReadXml(strFilename, XmlReadMode.ReadSchema)
        Else
            dsVerlauf.Tables.Add("Verlauf")
            dsVerlauf.Tables("Verlauf").Columns.Add("ID", Type.GetType("System.String"))
            dsVerlauf.Tables("Verlauf").Columns.Add("GAm", Type.GetType("System.DateTime"))
        End If
    End Sub

    Public Sub VerlaufDatenfileSchreiben()
        Try
            Dim dsSave As DataSet
            Dim strVerzeichnis As String
            Dim Dateiname As String
            strVerzeichnis = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Dateiname = strVerzeichnis + "\KVReader\ver.xml"
            ' Dir returns an empty string when the folder is missing. The folder is created then,
            ' so that WriteXml does not fail on the path.
            If Dir(strVerzeichnis + "\KVReader", FileAttribute.Directory) = "" Then
                'Verzeichnis nicht vorhanden. Anlegen
                MkDir(strVerzeichnis + "\KVReader")
            End If
            dsSave = New DataSet
            ' Writing a committed copy leaves the row states of the live dsVerlauf untouched.
            dsSave = dsVerlauf.Copy
            dsSave.AcceptChanges()
            dsSave.WriteXml(Dateiname, XmlWriteMode.WriteSchema)
            dsSave.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps one row per article: an existing ID only has its GAm reset to now, while a new ID is
    ''' added. The file is rewritten on every call.
    ''' </summary>
    Public Sub VerlaufDokumentSchreiben(ByVal strIDArtikel As String, ByVal strDateiname As String)
        If strIDArtikel = "" Then
            Exit Sub
        Else
            Dim drow As DataRow
            Dim rowArr As DataRow()
            rowArr = dsVerlauf.Tables("Verlauf").Select("ID='" & strIDArtikel & "'", "")
            If rowArr.Length > 0 Then
                drow = rowArr(0)
            Else
                drow = dsVerlauf.Tables("Verlauf").NewRow
                drow.Item("ID") = strIDArtikel
                dsVerlauf.Tables("Verlauf").Rows.Add(drow)
            End If
            drow.Item("GAm") = Now
            dsVerlauf.Tables("Verlauf").AcceptChanges()
            VerlaufDatenfileSchreiben()
        End If
    End Sub
    ''' <summary>
    ''' Records the article once in the in-memory table, which is not written to disk here. It then
    ''' calls CheckPurple on the main form, whether or not the ID was new.
    ''' </summary>
    Public Sub VerlaufTEMPDokumentSchreiben(ByVal strIDArtikel As String)
        If strIDArtikel = "" Then
            Exit Sub
        End If
        Dim drow As DataRow
        Dim rowArr As DataRow()
        rowArr = dtSYSTEMPVerlauf.Select("IDArtikel='" & strIDArtikel & "'", "")
        If rowArr.Length = 0 Then
            drow = dtSYSTEMPVerlauf.NewRow
            drow.Item("IDArtikel") = strIDArtikel
            dtSYSTEMPVerlauf.Rows.Add(drow)
            dtSYSTEMPVerlauf.AcceptChanges()
        End If
        aktfrmHaupt.CheckPurple(strIDArtikel)
    End Sub
    ''' <summary>
    ''' Returns True when VerlaufTEMPDokumentSchreiben has recorded the article in this session. An
    ''' empty ID gives False.
    ''' </summary>
    Public Function CheckVerlaufTEMPDokument(ByVal strIDArtikel As String) As Boolean
        Dim bolReturn As Boolean = False
        If strIDArtikel = "" Then
            Return bolReturn
        Else
            Dim rowArr As DataRow()
            rowArr = dtSYSTEMPVerlauf.Select("IDArtikel='" & strIDArtikel & "'", "")
            If rowArr.Length > 0 Then
                bolReturn = True
            End If
        End If
        Return bolReturn
    End Function
End Module

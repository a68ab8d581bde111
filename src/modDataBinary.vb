' Persists application state as XML strings in the user settings: the windows currently showing
' PDFs, and the favourites table in the shared dsFavoriten DataSet. Each save writes a DataSet
' with its schema to a MemoryStream and stores the UTF-8 text in a string setting. Each load turns
' that string back into bytes and reads it with ReadSchema, so column types such as the GAm
' DateTime survive the round trip. A setting that is Nothing or shorter than ten characters counts
' as absent. Every favourites edit ends in FavoritenDatenSchreiben, which saves and then refreshes
' the favourites tree on the main form.
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Compression
Module modDataBinary
    ''' <summary>
    ''' Serialises the DataSet with its schema through a GZipStream into memory. Closing the
    ''' GZipStream before ToArray flushes the last compressed block, so the array is complete. Any
    ''' exception yields Nothing.
    ''' </summary>
    Private Function CompressData(ByVal ds As DataSet) As Byte()
        Try
            Dim data() As Byte
            Dim memStream As MemoryStream = New MemoryStream()
            Dim zipStream As GZipStream = New GZipStream(memStream, CompressionMode.Compress)
            ds.WriteXml(zipStream, XmlWriteMode.WriteSchema)
            zipStream.Close()
            data = memStream.ToArray()
            memStream.Close()
            Return (data)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reverses CompressData by unzipping the bytes and reading the XML, with its embedded schema,
    ''' into a new DataSet. Input that is corrupt or not GZip yields Nothing instead of an
    ''' exception.
    ''' </summary>
    Private Function DecompressData(ByVal data() As Byte) As DataSet
        Try
            Dim memStream As MemoryStream = New MemoryStream(data)
            Dim unzipStream As GZipStream = New GZipStream(memStream, CompressionMode.Decompress)
            Dim decompDS As DataSet = New DataSet()
            decompDS.ReadXml(unzipStream, XmlReadMode.ReadSchema)
            unzipStream.Close()
            memStream.Close()
            Return decompDS
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Records each open form named frmPDF as one row, so that MakeLastDokumente can reopen it at
    ''' the next start. Forms named frmPDFWB match a case with no body and are not recorded.
    ''' </summary>
    Public Sub SaveLastDokumente()
        'dim structure to save datatable
        Dim frm As Form
        Dim strFormName As String
        Dim dsGeoeffnet As New DataSet()
        Dim frmPDFAkt As frmPDF
        Dim drow As DataRow
        dsGeoeffnet.Tables.Add("staDokumente")
        dsGeoeffnet.Tables("staDokumente").Columns.Add("strPDFName", Type.GetType("System.String"))
        dsGeoeffnet.Tables("staDokumente").Columns.Add("strPDFTitel", Type.GetType("System.String"))
        For Each frm In Application.OpenForms
            strFormName = frm.Name
            Select Case strFormName
                Case "frmPDF"
                    frmPDFAkt = DirectCast(frm, frmPDF)
                    drow = dsGeoeffnet.Tables("staDokumente").NewRow
                    ' Article ID and PDF name are packed into one column, separated by a pipe. For
                    ' example, article A1 with file x.pdf is stored as A1|x.pdf. MakeLastDokumente
                    ' hands this combined value back to OpenPDF unchanged.
                    drow.Item("strPDFName") = frmPDFAkt.strIDArtikel & "|" & frmPDFAkt.strPDFName
                    drow.Item("strPDFTitel") = frmPDFAkt.Text
                    dsGeoeffnet.Tables("staDokumente").Rows.Add(drow)
                Case "frmPDFWB"
            End Select
        Next frm

        dsGeoeffnet.AcceptChanges()
        Dim memStream As MemoryStream = New MemoryStream()
        dsGeoeffnet.WriteXml(memStream, XmlWriteMode.WriteSchema)
        Dim str As String
        ' The XML bytes become a string so they fit a string-typed setting; MakeLastDokumente
        ' converts them back with the same UTF-8 encoding.
        str = Text.Encoding.UTF8.GetString(memStream.ToArray())
        My.Settings.dsLetzteDokumente = str
        My.Settings.Save()
        dsGeoeffnet.Dispose()
    End Sub
    ''' <summary>
    ''' Reopens the windows saved by SaveLastDokumente, but only when the bolDokumenteStartLaden
    ''' setting is true.
    ''' </summary>
    Public Sub MakeLastDokumente()
        Dim bolDokumenteStartLaden As Boolean = False
        If Not IsNothing(My.Settings.bolDokumenteStartLaden) Then
            bolDokumenteStartLaden = My.Settings.bolDokumenteStartLaden
        End If
        If bolDokumenteStartLaden Then
            ' In VB, comparing a String with = Nothing also matches an empty string. Shorter saved
            ' text is also treated as nothing to restore.
            If My.Settings.dsLetzteDokumente = Nothing Then
                Exit Sub
            ElseIf My.Settings.dsLetzteDokumente = "" Or My.Settings.dsLetzteDokumente.Length < 10 Then
                Exit Sub
            Else
                Dim bytData As Byte() 'azzero il mio array di byte
                Dim myStr As String
                myStr = My.Settings.dsLetzteDokumente
                bytData = System.Text.Encoding.UTF8.GetBytes(myStr) 'copio la stringa nell'array di byte
                Dim memStream As MemoryStream = New MemoryStream(bytData) 'creo il memory stream e gli carico l'array di byte
                Dim dsGeoeffnet As New DataSet() 'creo la data table
                dsGeoeffnet.ReadXml(memStream, XmlReadMode.ReadSchema) 'carico la table con quanto salvato nello user e settings
                If dsGeoeffnet.Tables.Contains("staDokumente") Then
                    For Each drow As DataRow In dsGeoeffnet.Tables("staDokumente").Rows
                        Dim strPDFName As String = ""
                        Dim strPDFTitel As String = ""
                        strPDFName = drow.Item("strPDFName")
                        strPDFTitel = drow.Item("strPDFTitel")
                        OpenPDF(strPDFName, strPDFTitel, aktfrmHaupt, False)
                        ' Lets each newly opened window process its pending messages before the
                        ' next one is opened.
                        Application.DoEvents()
                    Next
                End If
                dsGeoeffnet.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replaces dsFavoriten with a fresh DataSet. When saved text exists it is loaded from the
    ''' settings; otherwise it gets an empty Favoriten table with an ID string column and a GAm
    ''' DateTime column. Exceptions, including those from parsing the stored XML, are swallowed.
    ''' </summary>
    Public Sub FavoritenDatenLesen()
        Try
            Dim blnFavoritenVorhanden As Boolean = True
            If My.Settings.dsFavoriten = Nothing Then
                blnFavoritenVorhanden = False
            ElseIf My.Settings.dsFavoriten = "" Or My.Settings.dsFavoriten.Length < 10 Then
                blnFavoritenVorhanden = False
            End If
            dsFavoriten.Dispose()
            dsFavoriten = New DataSet
            If blnFavoritenVorhanden = False Then
                dsFavoriten.Tables.Add("Favoriten")
                dsFavoriten.Tables("Favoriten").Columns.Add("ID", Type.GetType("System.String"))
                dsFavoriten.Tables("Favoriten").Columns.Add("GAm", Type.GetType("System.DateTime"))
            Else
                Dim bytData As Byte()
                Dim myStr As String
                myStr = My.Settings.dsFavoriten
                bytData = System.Text.Encoding.UTF8.GetBytes(myStr)
                Dim memStream As MemoryStream = New MemoryStream(bytData)
                dsFavoriten.ReadXml(memStream, XmlReadMode.ReadSchema)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Commits pending changes so that deleted rows are dropped, stores the table as XML in the
    ''' settings, and redraws the favourites tree. Any failure is swallowed silently.
    ''' </summary>
    Public Sub FavoritenDatenSchreiben()
        Try
            dsFavoriten.AcceptChanges()
            Dim memStream As MemoryStream = New MemoryStream()
            dsFavoriten.WriteXml(memStream, XmlWriteMode.WriteSchema)
            Dim str As String
            str = Text.Encoding.UTF8.GetString(memStream.ToArray())
            My.Settings.dsFavoriten = str
            My.Settings.Save()
            aktfrmHaupt.TreeFillFavoriten()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds the article to the favourites with the current time as GAm and saves. An ID that is
    ''' already present leaves both the table and the settings untouched.
    ''' </summary>
    Public Sub FavoritenDokumentSchreiben(ByVal strIDArtikel As String)
        If strIDArtikel = "" Then
            Exit Sub
        Else
            Dim drow As DataRow
            Dim rowArr As DataRow()
            rowArr = dsFavoriten.Tables("Favoriten").Select("ID='" & strIDArtikel & "'", "")
            If rowArr.Length > 0 Then
                drow = rowArr(0)
            Else
                drow = dsFavoriten.Tables("Favoriten").NewRow
                drow.Item("ID") = strIDArtikel
                drow.Item("GAm") = Now
                dsFavoriten.Tables("Favoriten").Rows.Add(drow)
                dsFavoriten.Tables("Favoriten").AcceptChanges()
                FavoritenDatenSchreiben()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the first row whose ID matches, commits the deletion and saves. An empty or unknown
    ''' ID changes nothing.
    ''' </summary>
    Public Sub FavoritenDokumentDelete(ByVal strIDArtikel As String)
        If strIDArtikel = "" Then
            Exit Sub
        Else
            Dim drow As DataRow
            Dim rowArr As DataRow()
            rowArr = dsFavoriten.Tables("Favoriten").Select("ID='" & strIDArtikel & "'", "")
            If rowArr.Length > 0 Then
                drow = rowArr(0)
                drow.Delete()
                dsFavoriten.Tables("Favoriten").AcceptChanges()
                FavoritenDatenSchreiben()
            End If
        End If
    End Sub
End Module

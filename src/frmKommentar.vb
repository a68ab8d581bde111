' Shows and saves the comment for one page of a document, kept in the "Kommentare" table of a
' DataSet that the caller supplies. Before the form is shown, the caller must set dsKommentar,
' aktGeaendert, the two page numbers and the title, because Load reads them. Load turns the page
' number into a page relative to the start page, looks up that page's row and fills the fields.
' Whether a row was found decides whether saving inserts a new row or updates the existing one. A
' successful save commits the table, flags aktGeaendert and closes the form.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Report
Imports O2S.Components.PDFView4NET
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinToolbars

Public Class frmKommentar
    Public aktGeaendert As clsGeaendert
    Public strIDArtikel As String
    Public intLocalSeite As Long
    Public intLocalStartSeite As Long
    Public strTitel As String
    Public dsKommentar As DataSet
    ''' <summary>
    ''' Relative page, intLocalSeite - (intLocalStartSeite - 1); for example, page 12 with start
    ''' page 5 gives 8.
    ''' </summary>
    Private intAktSeiteBerechnet As Long
    ''' <summary>
    ''' Set by Datenlesen and read by Datenschreiben: 1 means no row exists for the page (insert), 2
    ''' means a row was found (update).
    ''' </summary>
    Private intArt As Integer
    ''' <summary>
    ''' True while Load fills the fields, so their ValueChanged events do not enable the save
    ''' button.
    ''' </summary>
    Private bolAufbau As Boolean
    Private bolFirstTime = True
    Public Sub New()
        MyBase.New()

        '--- Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        '--- Fügen Sie Initialisierungen nach dem InitializeComponent() - Aufruf hinzu.
        Me.Icon = My.Resources.MISALORIcon
    End Sub

    Private Sub Datenlesen()
        Dim rowArray() As DataRow
        Dim rowData As DataRow
        Dim datAktDatum As Date
        ' Only the first row that matches the page is used; the form stays empty when none
        ' matches.
        rowArray = dsKommentar.Tables("Kommentare").Select("Seite=" & CStr(intAktSeiteBerechnet), "")
        If rowArray.Length = 0 Then
            ' Nicht gefunden
            intArt = 1
        Else
            ' Gefunden
            intArt = 2
            rowData = rowArray(0)
            If IsDBNull(rowData.Item("ErstelltAm")) = False Then
                datAktDatum = CDate(rowData.Item("ErstelltAm"))
                txtErstelltAm.Text = datAktDatum.ToLongDateString & " " & datAktDatum.ToShortTimeString()
            End If
            If IsDBNull(rowData.Item("GeaendertAm")) = False Then
                datAktDatum = CDate(rowData.Item("GeaendertAm"))
                txtGeaendertAm.Text = datAktDatum.ToLongDateString & " " & datAktDatum.ToShortTimeString()
            End If
            If IsDBNull(rowData.Item("Kommentar")) = False Then
                txtKommentar.Text = CType(rowData.Item("Kommentar"), String)
            End If
        End If
    End Sub

    Private Function Datenschreiben() As Boolean
        Dim rowData As DataRow
        Dim rowArray() As DataRow
        Datenschreiben = False
        Try
            If intArt = 1 Then
                rowData = dsKommentar.Tables("Kommentare").NewRow
            Else
                ' Selects the row again and takes element 0, which relies on Datenlesen having
                ' found it (intArt 2).
                rowArray = dsKommentar.Tables("Kommentare").Select("Seite=" & CStr(intAktSeiteBerechnet), "")
                rowData = rowArray(0)
            End If
            rowData.BeginEdit()
            rowData.Item("Seite") = intAktSeiteBerechnet
            rowData.Item("Kategorie") = ""
            rowData.Item("Merkmal") = ""
            ' An updated row keeps its creation time; only a new row gets the current time.
            If IsDBNull(rowData.Item("ErstelltAm")) = True Then
                rowData.Item("ErstelltAm") = Now()
            End If
            rowData.Item("ErstelltVon") = ""
            ' Only updates get a change time; new rows have it cleared.
            If intArt <> 1 Then
                rowData.Item("GeaendertAm") = Now()
            Else
                rowData.Item("GeaendertAm") = DBNull.Value
            End If
            rowData.Item("Kommentar") = txtKommentar.Text
            rowData.EndEdit()
            If intArt = 1 Then
                dsKommentar.Tables("Kommentare").Rows.Add(rowData)
            End If
            ' Commits the row so the table holds no pending changes; the edit is signalled through
            ' IDHaupt set to "JA".
            dsKommentar.Tables("Kommentare").AcceptChanges()

            aktGeaendert.IDHaupt = "JA"

            Datenschreiben = True

        Catch ex As Exception
            ' Any error leaves the function returning False, so the click handler keeps the form
            ' open.
            System.Windows.Forms.MessageBox.Show("Es ist ein Fehler aufgetreten: " & vbCrLf _
                    & vbCrLf & ex.Message, "RENBEDOR Reader", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        Finally

        End Try
    End Function

    Private Sub frmKommentar_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The focus is moved only on the first activation, not each time the form regains focus.
        If bolFirstTime = True Then
            bolFirstTime = False
            txtKommentar.Focus()
        End If
    End Sub

    Private Sub frmKommentar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bolAufbau = True
        txtDokumentTitel.Text = strTitel
        intAktSeiteBerechnet = intLocalSeite - (intLocalStartSeite - 1)
        Datenlesen()
        ' Disabled even when a comment was loaded, so a save needs an edit first.
        butSchreiben.Enabled = False
        bolAufbau = False
    End Sub

    Private Sub butSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSchreiben.Click
        If Datenschreiben() = True Then
            Me.Close()
        End If
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        Me.Close()
    End Sub


    Private Sub txt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtErstelltAm.ValueChanged, txtKommentar.ValueChanged, txtGeaendertAm.ValueChanged, txtDokumentTitel.ValueChanged
        If bolAufbau = False Then
            CheckSchreibenEnabled()
        End If
    End Sub

    Private Sub CheckSchreibenEnabled()
        Dim bolSchreibenEnabled As Boolean

        bolSchreibenEnabled = True
        ' Text made only of spaces still counts as a comment and enables saving.
        If txtKommentar.Text = "" Then bolSchreibenEnabled = False
        If bolSchreibenEnabled = True Then
            butSchreiben.Enabled = True
        Else
            butSchreiben.Enabled = False
        End If
    End Sub

End Class

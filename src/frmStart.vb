' Runs the start window: on load it shows the first news row from dtNews and builds a change-log
' grid from dtArtikel, then loads a start page into the embedded browser. Two chained timers wait
' for the global bolSYSStartReady flag before a BackgroundWorker calls WebWerbungStart to fetch
' Base64 HTML, falling back to an embedded resource page. A third timer then ends the worker. The
' shared flag bolAufbau marks this build phase: while it is True the browser navigates freely, and
' afterwards every navigation is cancelled and only http, https and mailto links go to the system
' shell. Toolbar commands dock the form into the main MDI window or float it, and double-clicking
' a grid row opens that article's PDF through modPDFForm.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.ComponentModel

Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Public Class frmStart
    Inherits System.Windows.Forms.Form

#Region "deklarationen"

    ''' <summary>
    ''' Starts True so the initial page and the worker's page can load. It is set False by DoWork,
    ''' RunWorkerCompleted or timBeenden, whichever runs first, and from then on
    ''' webStartWerbung_Navigating cancels every navigation.
    ''' </summary>
    Dim bolAufbau As Boolean = True
    Dim bolFirstView As Boolean
    ''' <summary>
    ''' Counts rows added in the second pass of ListFillLogbuch, where it caps the rows added
    ''' without a change date at 30.
    ''' </summary>
    Dim intAnzahl As Long

    ''' <summary>
    ''' Holds a row-less copy of the dsArtikelListe schema plus a Sortierdatum column. It is bound
    ''' to dgArtikel and searched again by openArtikel, so both must see the same table name and
    ''' columns.
    ''' </summary>
    Dim dsArtikelLogbuch As DataSet
    Private WithEvents bgwCopyThread As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' DoWork clears this field and reads it after WebWerbungStart, which receives this form,
    ''' returns. A non-empty value is decoded as Base64 of UTF-8 HTML.
    ''' </summary>
    Public strCopyHTMLText As String = ""

#End Region

#Region "MenuToolbar"

    ''' <summary>
    ''' Moves the form into the main window as an MDI child, or out of it as a free window. Which of
    ''' the two tools is offered is switched in frmStart_Resize from the current MdiParent, not
    ''' here. Errors in either branch are swallowed.
    ''' </summary>
    Private Sub RTFUltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick
        Dim w As Long
        Dim h As Long

        Select Case (e.Tool.Key)
            Case "mnuAnzeigeInReader"
                Try
                    Me.SuspendLayout()

                    Me.MdiParent = aktfrmHaupt

                    Me.ResumeLayout()
                    Me.Refresh()

                Catch ex As Exception

                End Try

            Case "mnuAnzeigeAusReader"

                Try
                    ' The size is taken before detaching because clearing MdiParent and resetting
                    ' WindowState can change the form's dimensions. DoEvents lets those changes be
                    ' processed, and only then is the old size put back.
                    w = Me.Width
                    h = Me.Height
                    Me.SuspendLayout()

                    Me.MdiParent = Nothing
                    Me.StartPosition = FormStartPosition.CenterScreen
                    Me.WindowState = FormWindowState.Normal
                    System.Windows.Forms.Application.DoEvents()

                    Me.Width = w
                    Me.Height = h

                    Me.ResumeLayout()
                    Me.Refresh()

                Catch ex As Exception
                    ' Layout is resumed on failure as well, so the form is not left with layout
                    ' suspended.
                    Me.ResumeLayout()
                    Me.Refresh()
                End Try

        End Select


    End Sub


#End Region

#Region "Form"

    Public Sub New()

        MyBase.New()

        Call InitializeComponent()

        Me.Icon = My.Resources.MISALORIcon

        ' Replaces the global draw filter each time a start form is built. The tab control then
        ' draws its tabs without focus rectangles.
        gloInfragisticsNoFocusRect = New InfragisticsNoFocusRect

        Me.tabGesamt.DrawFilter = gloInfragisticsNoFocusRect

        ' The initial toolbar state assumes the form starts inside the main window.
        ' frmStart_Resize corrects it according to MdiParent.
        Me.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = False
        Me.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = False
        Me.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = True
        Me.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = True


        Try
            ' If the browser has no document yet, this access throws and the custom context-menu
            ' handler is simply not attached.
            AddHandler Me.webStartWerbung.Document.ContextMenuShowing, New HtmlElementEventHandler(AddressOf Me.WebContextMenuShowing)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmStart_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated


    End Sub
    ''' <summary>
    ''' Layout is suspended while the user drags the border and resumed in frmStart_ResizeEnd.
    ''' </summary>
    Private Sub frmStart_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin

        Me.SuspendLayout()

    End Sub
    Private Sub frmStart_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        Me.ResumeLayout()

    End Sub
    Private Sub frmStart_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Me.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Centres panInhalt in a 750 by 650 area, so a height of 850 gives Top = 100 and a width of
    ''' 700 gives Left = 0. It then offers the toolbar tool that matches the docking state.
    ''' </summary>
    Private Sub frmStart_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


        If Me.Height > 650 Then
            ' With Option Strict Off the Double result is rounded to the integer Top with banker's
            ' rounding. A height of 651 gives 0.5, which rounds to 0, and 653 gives 1.5, which
            ' rounds to 2.
            Me.panInhalt.Top = (Me.Height - 650) / 2
        Else
            Me.panInhalt.Top = 0
        End If
        If Me.Width > 750 Then
            Me.panInhalt.Left = (Me.Width - 750) / 2
        Else
            Me.panInhalt.Left = 0
        End If

        Me.Refresh()

        'toolbar
        If IsNothing(Me.MdiParent) Then

            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = True
            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = True
            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = False
            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = False

        Else

            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = False
            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = False
            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = True
            Me.MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Reads the news and the log grid synchronously and shows the embedded start page. It then
    ''' starts timSysStart, which begins the background page load later.
    ''' </summary>
    Private Sub frmStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Application.DoEvents()
        bolFirstView = True

        Datenlesen()

        Try
            Dim html As System.IO.Stream
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(Application.ExecutablePath)

            html = asm.GetManifestResourceStream("SeltaTia.htmlStartReader2.html")


            Me.webStartWerbung.DocumentStream = html
        Catch ex As Exception

        End Try

        Me.bgwCopyThread.WorkerReportsProgress = True
        Me.bgwCopyThread.WorkerSupportsCancellation = True

        Me.timSysStart.Enabled = True
        Me.timSysStart.Start()

    End Sub
    ''' <summary>
    ''' Polls the global bolSYSStartReady. Once it is True, this timer stops itself and hands over
    ''' to timStart, so the worker never starts before that flag is set.
    ''' </summary>
    Private Sub timSysStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timSysStart.Tick

        If bolSYSStartReady = True Then
            Me.timSysStart.Stop()
            Me.timSysStart.Enabled = False

            Me.timStart.Enabled = True
            Me.timStart.Start()

        End If

    End Sub
    ''' <summary>
    ''' Runs as a one-shot timer that stops itself first, so RunWorkerAsync, which throws on a busy
    ''' worker, is called once. timBeenden is started before the worker so its limit counts from the
    ''' start of the download.
    ''' </summary>
    Private Sub timStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timStart.Tick

        Me.timStart.Stop()
        Me.timStart.Enabled = False

        Me.bgwCopyThread.WorkerReportsProgress = True
        Me.bgwCopyThread.WorkerSupportsCancellation = True

        Me.timBeenden.Enabled = True
        Me.timBeenden.Start()
        Me.bgwCopyThread.RunWorkerAsync()

    End Sub
    ''' <summary>
    ''' CancelAsync only sets CancellationPending on a busy worker, and the worker is then disposed.
    ''' </summary>
    Private Sub frmStart_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Me.bgwCopyThread.IsBusy Then
            Me.bgwCopyThread.CancelAsync()
            Me.bgwCopyThread.Dispose()
        End If

    End Sub

#End Region

#Region "Daten"

    ''' <summary>
    ''' Fills the news box from the first row of dtNews, with Inhalt as RTF and Bild as Base64 image
    ''' text. An exception stops the news part where it occurred. ListFillLogbuch runs in every
    ''' case, even when dtNews has no rows.
    ''' </summary>
    Private Sub Datenlesen()
        Dim row As DataRow
        Dim img As Byte()

        If dtNews.Rows.Count > 0 Then

            Try

                row = dtNews.Rows(0)

                If Not IsDBNull(row("Inhalt")) Then
                    Me.txtNews.Rtf = row("Inhalt").ToString
                Else
                    Me.txtNews.Rtf = ""
                End If

                If Not IsDBNull(row("Bild")) Then
                    If (row("Bild") <> "") Then
                        ' Bild holds Base64 text that is decoded to bytes and turned into an
                        ' image. An empty string leaves picNews unchanged.
                        img = modByteString.FromBase64Byte(row("Bild"))
                        Me.picNews.Image = createImage(img)
                    End If
                End If

            Catch ex As Exception

            End Try

        End If

        ListFillLogbuch()

    End Sub
    ''' <summary>
    ''' Image.FromStream needs its stream to stay open for the image's lifetime, so the MemoryStream
    ''' is deliberately not disposed here.
    ''' </summary>
    Private Function createImage(ByVal image_data As Byte()) As System.Drawing.Image
        Dim convertImage As System.Drawing.Image

        convertImage = System.Drawing.Image.FromStream(New IO.MemoryStream(image_data))

        Return convertImage

    End Function


    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Process.Start with a mailto URI hands it to the shell's default mail handler.
        Process.Start("mailto:info@publisher.example")
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Process.Start("http://www.publisher.example")
    End Sub
    Private Sub txtNews_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtNews.LinkClicked


    End Sub
    ''' <summary>
    ''' Builds the log of current articles in two passes over dtArtikel. Both passes skip rows whose
    ''' Ausserkraftdatum is today or earlier. The result is bound to dgArtikel, and the Logbuch tab
    ''' is shown only when rows exist.
    ''' </summary>
    Private Sub ListFillLogbuch()
        Dim dr As DataRow
        Dim drNeu As DataRow
        Dim sStr() As DataRow
        Dim Col As DataColumn

        Dim sortData As DateTime
        Dim AenderungsData As DateTime
        Dim AusgabeData As DateTime

        Me.Cursor = Cursors.WaitCursor
        me.SuspendLayout()

        ' Clone copies only the schema, so rows come solely from the two passes. Sortierdatum is
        ' added to the copy only, which leaves dsArtikelListe unchanged.
        dsArtikelLogbuch = dsArtikelListe.Clone

        dsArtikelLogbuch.Tables("dtArtikelListe").Clear()
        dsArtikelLogbuch.Tables("dtArtikelListe").Columns.Add("Sortierdatum", Type.GetType("System.DateTime"))
        dsArtikelLogbuch.AcceptChanges()

        ' A new DateTime is DateTime.MinValue, which serves as the reset value for each row's
        ' dates.
        Dim dtVergleich As New DateTime

        AenderungsData = dtVergleich
        AusgabeData = dtVergleich
        sortData = dtVergleich

        'Das Logbuch ist sortiert nach Änderungsdatum

        'Buch mit Änderungsdatum
        sStr = dtArtikel.Select("(Aenderungsdatum IS NOT NULL) AND (Ausserkraftdatum IS NULL OR Ausserkraftdatum > '" & DateAndTime.Now.ToShortDateString() & "')", "Ausgabedatum DESC, IDArtikel")
        ' First pass: articles that have a change date, newest issue first.
        For Each dr In sStr

            AenderungsData = dtVergleich
            AusgabeData = dtVergleich
            sortData = dtVergleich

            drNeu = dsArtikelLogbuch.Tables("dtArtikelListe").NewRow
            drNeu.BeginEdit()
            ' Copies every column by name except Suchtext and Sortierdatum, so dtArtikel must
            ' contain each other column of dtArtikelListe. Suchtext stays DBNull, which makes
            ' openArtikel take the plain OpenPDF path.
            For Each Col In dsArtikelLogbuch.Tables("dtArtikelListe").Columns

                Select Case Col.ColumnName
                    Case "Suchtext", "Sortierdatum"

                    Case Else
                        drNeu.Item(Col.ColumnName) = dr.Item(Col.ColumnName)
                End Select
            Next
            ' Sortierdatum takes the later of issue date and change date. An article issued in
            ' month 3 and changed in month 18 sorts under month 18. One changed in month 2 but
            ' issued in month 3 sorts under month 3.
            AusgabeData = dr.Item("Ausgabedatum")
            sortData = AusgabeData
            AenderungsData = dr.Item("Aenderungsdatum")
            If AenderungsData > AusgabeData Then
                sortData = AenderungsData
            End If
            drNeu.Item("Sortierdatum") = sortData
            drNeu.EndEdit()
            dsArtikelLogbuch.Tables("dtArtikelListe").Rows.Add(drNeu)

        Next
        dsArtikelLogbuch.Tables("dtArtikelListe").AcceptChanges()

        intAnzahl = 0
        'Buch ohne Änderungsdatum
        sStr = dtArtikel.Select("(Aenderungsdatum IS NULL) AND (Ausserkraftdatum IS NULL OR Ausserkraftdatum > '" & DateAndTime.Now.ToShortDateString() & "')", "Ausgabedatum DESC, IDArtikel")
        ' Second pass: articles without a change date. Any IDArtikel already in the log is
        ' skipped.
        For Each dr In sStr

            Dim drV() As DataRow
            'Prüfen, ob Artikel schon im Logbuch enthalten ist
            drV = dsArtikelLogbuch.Tables("dtArtikelListe").Select("IDArtikel='" & dr.Item("IDArtikel") & "'", "")
            If drV.Length = 0 Then
                'Wenn Buch hier, dann muss das mit dem Ausgabedatum neuer sein

                intAnzahl = intAnzahl + 1
                ' The counter is raised before the check, so the 31st new row ends the loop and at
                ' most 30 are added. Because of the Ausgabedatum DESC order, these are the 30 most
                ' recently issued.
                If intAnzahl > 30 Then
                    Exit For
                End If

                drNeu = dsArtikelLogbuch.Tables("dtArtikelListe").NewRow
                drNeu.BeginEdit()
                For Each Col In dsArtikelLogbuch.Tables("dtArtikelListe").Columns

                    Select Case Col.ColumnName
                        Case "Suchtext", "Sortierdatum"

                        Case Else
                            drNeu.Item(Col.ColumnName) = dr.Item(Col.ColumnName)
                    End Select
                Next

                ' Without a change date, the issue date alone decides the position in the log.
                drNeu.Item("Sortierdatum") = dr.Item("Ausgabedatum")
                drNeu.EndEdit()
                dsArtikelLogbuch.Tables("dtArtikelListe").Rows.Add(drNeu)

            End If

        Next
        dsArtikelLogbuch.Tables("dtArtikelListe").AcceptChanges()

        ' Sorts newest activity first. Issue date, number, abbreviation and title break ties.
        dsArtikelLogbuch.Tables("dtArtikelListe").DefaultView.Sort = "Sortierdatum DESC, Ausgabedatum DESC, Artikelnr, Abkuerzung, Bezeichnung"
        dsArtikelLogbuch.Tables("dtArtikelListe").DefaultView.ApplyDefaultSort = True

        dgArtikel.DataSource = dsArtikelLogbuch.Tables("dtArtikelListe").DefaultView

        dgArtikel.Refresh()

        If dsArtikelLogbuch.Tables("dtArtikelListe").Rows.Count > 0 Then
            tabLogbuch.Tab.Visible = True
        Else
            tabLogbuch.Tab.Visible = False
        End If

        System.Windows.Forms.Application.DoEvents()

        me.ResumeLayout()
        Me.Refresh()

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Configures dgArtikel as a read-only, single-row-select list. Columns are addressed by
    ''' position, so the indexes depend on the column order of dtArtikelListe: 0, 1 and 7 to 11 are
    ''' hidden, and 2 to 6 are shown.
    ''' </summary>
    Private Sub dgArtikel_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgArtikel.InitializeLayout
        e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        e.Layout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        e.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False

        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        e.Layout.Override.MaxSelectedRows = 1
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

        ' Set row appearance. A background color helps identify the rows.
        e.Layout.Override.RowAppearance.BackColor = Color.FromArgb(245, 245, 245)

        ' Set up a special appearance for alternate rows. 
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.FromArgb(245, 245, 224)

        e.Layout.Bands(0).Columns(0).Hidden = True
        e.Layout.Bands(0).Columns(1).Hidden = True
        e.Layout.Bands(0).Columns(7).Hidden = True
        e.Layout.Bands(0).Columns(8).Hidden = True
        e.Layout.Bands(0).Columns(9).Hidden = True
        e.Layout.Bands(0).Columns(10).Hidden = True
        e.Layout.Bands(0).Columns(11).Hidden = True
        e.Layout.Bands(0).Columns("Sortierdatum").Hidden = True


        e.Layout.Bands(0).Columns(2).Header.Caption = "MISALOR Nr."
        e.Layout.Bands(0).Columns(3).Header.Caption = "Abkürzung"
        e.Layout.Bands(0).Columns(4).Header.Caption = "Titel"
        e.Layout.Bands(0).Columns(5).Header.Caption = "Aufnahme"
        e.Layout.Bands(0).Columns(6).Header.Caption = "Änderung"
        e.Layout.Bands(0).Columns(7).Header.Caption = "Ungültig ab"

        ' Columns 5 and 6 show only the full German month name and the year of their dates.
        e.Layout.Bands(0).Columns(5).Format = "MMMM, yyyy"
        e.Layout.Bands(0).Columns(5).FormatInfo = System.Globalization.CultureInfo.CreateSpecificCulture("de")
        e.Layout.Bands(0).Columns(6).Format = "MMMM, yyyy"
        e.Layout.Bands(0).Columns(6).FormatInfo = System.Globalization.CultureInfo.CreateSpecificCulture("de")

        e.Layout.Bands(0).Columns(2).Width = 80
        e.Layout.Bands(0).Columns(3).Width = 90
        ' The title column fills the remaining width. A panel 900 wide gives 510, and any width up
        ' to 570 gives a fixed 110.
        If Me.panLogbuchBack.Width > 570 Then
            e.Layout.Bands(0).Columns(4).Width = Me.panLogbuchBack.Width - 390
        Else
            e.Layout.Bands(0).Columns(4).Width = 110
        End If
        e.Layout.Bands(0).Columns(5).Width = 100
        e.Layout.Bands(0).Columns(6).Width = 100

    End Sub
    Private Sub dgArtikel_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgArtikel.DoubleClickRow
        ' Column 0 is expected to hold IDArtikel, because openArtikel looks the row up by that
        ' column.
        openArtikel(e.Row.Cells(0).Text)
    End Sub
    ''' <summary>
    ''' Finds the log row by IDArtikel and opens its PDF under aktfrmHaupt. The file argument has
    ''' the form "ID|ArtikelDatei". The title is "Artikelnr Abkuerzung Bezeichnung (issue month year
    ''' - end month year)", with the end part only when Ausserkraftdatum is set. No match does
    ''' nothing.
    ''' </summary>
    Private Sub openArtikel(Optional ByVal strID As String = "")
        Dim dr As DataRow
        Dim drV() As DataRow
        Dim strTitel As String
        Dim Datei As String

        drV = dsArtikelLogbuch.Tables("dtArtikelListe").Select("IDArtikel='" & strID & "'")

        If drV.Length > 0 Then
            dr = drV(0)

            If Not IsDBNull(dr("IDArtikel")) Then
                Datei = dr("IDArtikel")
            End If
            ' The separator is always appended, so an article without a file gives "ID|".
            Datei = Datei & "|"

            If Not IsDBNull(dr("ArtikelDatei")) Then
                Datei = Datei & dr("ArtikelDatei")
            End If
            If Not IsDBNull(dr("Artikelnr")) Then
                strTitel = dr("Artikelnr")
            End If
            If Not IsDBNull(dr("Abkuerzung")) Then
                strTitel = strTitel & " " & dr("Abkuerzung")
            End If
            If Not IsDBNull(dr("Bezeichnung")) Then
                strTitel = strTitel & " " & dr("Bezeichnung")
            End If
            If Not IsDBNull(dr("Ausgabedatum")) Then
                strTitel = strTitel & " (" & Format(dr("Ausgabedatum"), "MMMM yyyy")
                If Not IsDBNull(dr("Ausserkraftdatum")) Then
                    strTitel = strTitel & " - " & Format(dr("Ausserkraftdatum"), "MMMM yyyy")
                End If
                strTitel = strTitel & ")"
            End If

            ' Trim removes the leading space left when Artikelnr is DBNull.
            strTitel = Trim(strTitel)

            ' With a search text the PDF opens with the text to search for. It always opens under
            ' the main window.
            If Not IsDBNull(dr("Suchtext")) Then
                If dr("Suchtext") <> "" Then
                    Call modPDFForm.OpenPDFSuchen(Datei, strTitel, aktfrmHaupt, dr("Suchtext"))
                Else
                    Call modPDFForm.OpenPDF(Datei, strTitel, aktfrmHaupt, False)
                End If
            Else
                Call modPDFForm.OpenPDF(Datei, strTitel, aktfrmHaupt, False)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Keeps the title column filling the panel. The offset depends on whether column 7 is shown.
    ''' Shown: above 540 the width is panel minus 470. Hidden: above 470 it is panel minus 400, so a
    ''' panel 800 wide gives 400. These offsets differ from the 390 used in
    ''' dgArtikel_InitializeLayout, so the first resize can change the width set at layout time.
    ''' </summary>
    Private Sub panLogbuchBack_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles panLogbuchBack.Resize

        Me.SuspendLayout()

        If dgArtikel.DisplayLayout.Bands.Count > 0 Then
            If dgArtikel.DisplayLayout.Bands(0).Columns.Count > 0 Then

                If Not dgArtikel.DisplayLayout.Bands(0).Columns(7).Hidden Then
                    If Me.panLogbuchBack.Width > 540 Then
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = Me.panLogbuchBack.Width - 470
                    Else
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
                    End If
                Else
                    If Me.panLogbuchBack.Width > 470 Then
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = Me.panLogbuchBack.Width - 400
                    Else
                        dgArtikel.DisplayLayout.Bands(0).Columns(4).Width = 110
                    End If
                End If

            End If

        End If

        Me.ResumeLayout()

    End Sub
    ''' <summary>
    ''' The two tabs act as buttons. They open the abbreviation or contents article through
    ''' openArtikelAllgemein, preferring the strSYSIDArtikel value (flag False) over the
    ''' strSYSIDAppArtikel value (flag True). They then reselect the previous tab, so neither tab
    ''' stays selected.
    ''' </summary>
    Private Sub tabGesamt_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tabGesamt.SelectedTabChanged

        Select Case e.Tab.Key

            Case "Abkuerzungen"
                If strSYSIDArtikelABKUERZ <> "" Then
                    Call modPDFForm.openArtikelAllgemein(strSYSIDArtikelABKUERZ, False)
                Else
                    If strSYSIDAppArtikelABKUERZ <> "" Then
                        Call modPDFForm.openArtikelAllgemein(strSYSIDAppArtikelABKUERZ, True)
                    End If
                End If
                ' Reselecting raises this event again for the previous tab, which falls through
                ' the Select Case unless its key is one of these two.
                Me.tabGesamt.SelectedTab = e.PreviousSelectedTab

            Case "Inhaltsuebersicht"
                If strSYSIDArtikelINHALT <> "" Then
                    Call modPDFForm.openArtikelAllgemein(strSYSIDArtikelINHALT, False)
                Else
                    If strSYSIDAppArtikelINHALT <> "" Then
                        Call modPDFForm.openArtikelAllgemein(strSYSIDAppArtikelINHALT, True)
                    End If
                End If
                Me.tabGesamt.SelectedTab = e.PreviousSelectedTab

        End Select

    End Sub
#Region "Update-Thread"


    Private Sub bgwCopyThread_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles bgwCopyThread.Disposed
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. The browser is touched only through Me.Invoke, which runs
    ''' SetStartDocumentText or SetStartDocumentStream on the UI thread.
    ''' </summary>
    Private Sub bgwCopyThread_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCopyThread.DoWork
        Try

            Try
                strCopyHTMLText = ""

                Call WebWerbungStart(Me, bgwCopyThread)

                If strCopyHTMLText <> "" Then
                    ' Invalid Base64 throws a FormatException. The inner Catch exits without
                    ' changing bolAufbau, which RunWorkerCompleted then clears.
                    Dim b() As Byte = System.Convert.FromBase64String(strCopyHTMLText)
                    strCopyHTMLText = System.Text.Encoding.UTF8.GetString(b)
                    Me.Invoke(New Action(Of String)(AddressOf SetStartDocumentText), strCopyHTMLText)
                Else
                    Try
                        Dim html As System.IO.Stream
                        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(Application.ExecutablePath)

                        ' Fallback to the same embedded page that frmStart_Load shows.
                        html = asm.GetManifestResourceStream("SeltaTia.htmlStartReader2.html")


                        Me.Invoke(New Action(Of System.IO.Stream)(AddressOf SetStartDocumentStream), html)
                    Catch ex As Exception

                    End Try

                End If

                bolAufbau = False
                Exit Sub
            Catch ex As Exception
                Exit Sub
            End Try

        Finally
        End Try

    End Sub
    Private Sub SetStartDocumentText(ByVal text As String)
        Me.webStartWerbung.DocumentText = text
    End Sub
    Private Sub SetStartDocumentStream(ByVal stream As System.IO.Stream)
        Me.webStartWerbung.DocumentStream = stream
    End Sub
    Private Sub bgwCopyThread_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwCopyThread.ProgressChanged

    End Sub
    ''' <summary>
    ''' Clears the build flag after every end of DoWork, including one that ended in an exception.
    ''' </summary>
    Private Sub bgwCopyThread_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCopyThread.RunWorkerCompleted

        bolAufbau = False

    End Sub
    ''' <summary>
    ''' Acts as a one-shot limit started just before the worker. It cancels a busy worker, disposes
    ''' it, and ends the build phase, so browser navigation is intercepted from then on even if the
    ''' download is still running.
    ''' </summary>
    Private Sub timBeenden_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timBeenden.Tick
        Me.timBeenden.Stop()
        Me.timBeenden.Enabled = False

        If Me.bgwCopyThread.IsBusy Then
            Me.bgwCopyThread.CancelAsync()
        End If
        Me.bgwCopyThread.Dispose()
        bolAufbau = False
    End Sub
    ''' <summary>
    ''' Shows the control's own ContextMenuStrip at the cursor. Setting ReturnValue to False
    ''' suppresses the browser's default menu.
    ''' </summary>
    Private Sub WebContextMenuShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs)
        Me.webStartWerbung.ContextMenuStrip.Show(Cursor.Position)
        e.ReturnValue = False
    End Sub

    Private Sub webStartWerbung_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles webStartWerbung.Navigating

        ' After the build phase nothing loads inside the control. Links with other schemes, such
        ' as file or about, are just cancelled.
        If bolAufbau = False Then
            e.Cancel = True
            If e.Url.ToString() <> "" AndAlso IsExternalLink(e.Url) Then
                System.Diagnostics.Process.Start(e.Url.ToString)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only for absolute http, https or mailto URIs. Nothing or a relative URI gives
    ''' False, and about:blank is absolute but its about scheme also gives False.
    ''' </summary>
    Private Shared Function IsExternalLink(ByVal url As Uri) As Boolean
        If url Is Nothing OrElse Not url.IsAbsoluteUri Then Return False
        Return url.Scheme = Uri.UriSchemeHttp OrElse url.Scheme = Uri.UriSchemeHttps OrElse url.Scheme = Uri.UriSchemeMailto
    End Function
#End Region


#End Region

End Class

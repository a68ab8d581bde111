' Runs the PDF viewer window: it sets up the toolbar, handles every toolbar command by its key,
' prints through the Windows print dialog, and switches zoom tools and page layouts. The
' constructor sets the first menu state, and frmPDF_Resize later keeps the dock and undock items
' in step with MdiParent. Printing checks the chosen printer's driver name through GetPrinterInfo,
' which asks the Win32 spooler for printer data. ChangeZoomWorkMode and ChangeDisplaystatus keep
' each group of state buttons down to at most one checked button. They use the shared flag
' bolDisplayStatusChange so that the handler ignores ToolClick events raised while they uncheck
' the other buttons.
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class frmPDF
    Inherits System.Windows.Forms.Form

    Private bolAufbau As Boolean = True

    Private bolFirstStart As Boolean = True

    ' aktueller gesuchter text
    Private strAktSuchenText As String = ""

    ' DisplayStatus im ToolClick abfangen
    Private bolDisplayStatusChange As Boolean = False

    Private incrementalSearchStarted As Boolean = False

    Private dtAktWoerterbuch As New DataTable
    Private bolMitWoerterbuch As Boolean = False


    ''' <summary>
    ''' Builds the form with the comment area hidden and the dictionary tab hidden. The toolbar
    ''' starts in the docked state: only "out of reader" is offered, and saving, page saving, text
    ''' selection and printing are hidden and disabled.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Me.Icon = My.Resources.MISALORIcon

        ' Kommentarbereich zunächst ausblenden
        splitKommentar.Visible = False
        ' The splitter and the panel are always shown or hidden together, here and in the
        ' mnuAnzeigeKommentare toggle.
        panKommentar.Visible = False

        ' The shared draw filter stops the tab control from drawing a focus rectangle.
        tabPDFGesamt.DrawFilter = gloInfragisticsNoFocusRect

        ' Menüpunkte einstellen
        MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = False
        ' This first state assumes the form is an MDI child. frmPDF_Resize sets it again from
        ' MdiParent on every resize and after each dock or undock command.
        MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = False
        MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = True
        MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = True
        ' Even if these items were shown, their ToolClick cases return at once without doing
        ' anything.
        MainUltraToolbarsManager.Tools("mnuAnzeigePDFSpeichern").SharedProps.Visible = False
        MainUltraToolbarsManager.Tools("mnuAnzeigePDFSpeichern").SharedProps.Enabled = False
        MainUltraToolbarsManager.Tools("mnuAnzeigePDFSeitenSpeichern").SharedProps.Visible = False
        MainUltraToolbarsManager.Tools("mnuAnzeigePDFSeitenSpeichern").SharedProps.Enabled = False
        MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector").SharedProps.Visible = False
        MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector").SharedProps.Enabled = False
        MainUltraToolbarsManager.Tools("mnuBearbeitenDrucken").SharedProps.Visible = False
        MainUltraToolbarsManager.Tools("mnuBearbeitenDrucken").SharedProps.Enabled = False

        ' Tastenkürzel für Zoom
        MainUltraToolbarsManager.Tools("mnuAnzeigeZoomVergroeszern2").SharedProps.Shortcut = CType(Keys.Control Or Keys.Add, Shortcut)
        ' Keys.Add and Keys.Subtract are the numeric keypad plus and minus keys. The Keys
        ' combination is cast to Shortcut, whose values use the same bit pattern.
        MainUltraToolbarsManager.Tools("mnuAnzeigeZoomVerkleinern").SharedProps.Shortcut = CType(Keys.Control Or Keys.Subtract, Shortcut)

        ' The tab and bolMitWoerterbuch are reset together, so the form starts without a
        ' dictionary in both its view and its state.
        tabPDFGesamt.Tabs("Wörterbuch").Visible = False
        bolMitWoerterbuch = False
    End Sub

    ''' <summary>
    ''' Reads the level-2 spooler data for the named printer. Any failure is shown in a message box
    ''' and gives back an empty PRINTER_INFO_2, so the caller must cope with fields that are
    ''' Nothing.
    ''' </summary>
    Private Function GetPrinterInfo(ByVal sName As String) As PRINTER_INFO_2
        ' pInfo = Konvertierter Struktur Eintrag von pIinfoIntPtr
        Dim pInfo As New PRINTER_INFO_2
        ' hPrinter = Handle des Druckers
        Dim hPrinter As IntPtr = IntPtr.Zero
        ' pIinfo = Lokaler Pointer für Datenstruktur
        Dim pInfoIntPtr As IntPtr = IntPtr.Zero
        ' Größe der neuen oder benötigten Printer Struct
        Dim sizeNeeded As Integer = -1
        ' Größe der Printer Struct
        Dim sizeStruct As Integer = -1

        Try
            ' If opening fails, the exception skips the inner Try, so its Finally never runs. No
            ' handle or buffer exists yet at that point.
            If Not OpenPrinter(sName, hPrinter, IntPtr.Zero) Then Marshal.ThrowExceptionForHR(Marshal.GetHRForLastWin32Error())
            ' Uses the usual two-call pattern: the first GetPrinter call, with a null buffer and
            ' size 0, only reports the required byte count in sizeNeeded. That count sizes the
            ' unmanaged buffer for the second call, which fills it.
            Try
                ' Größe der Printer Struct ermitteln
                GetPrinter(hPrinter, 2, IntPtr.Zero, 0, sizeNeeded)
                ' Speicher reserviern
                pInfoIntPtr = Marshal.AllocHGlobal(sizeNeeded)
                ' Printer info holen
                sizeStruct = sizeNeeded
                ' sizeStruct passes the size of the buffer just allocated, while sizeNeeded
                ' receives the count again. A printer whose data grew between the two calls makes
                ' this call fail and throw.
                If Not GetPrinter(hPrinter, 2, pInfoIntPtr, sizeStruct, sizeNeeded) Then Marshal.ThrowExceptionForHR(Marshal.GetHRForLastWin32Error())
                ' Lesen der Datenstruktur in Landsvariablen
                pInfo = CType(Marshal.PtrToStructure(pInfoIntPtr, GetType(PRINTER_INFO_2)), PRINTER_INFO_2)
                ' The Return still runs the Finally block, so the handle is closed and the buffer
                ' freed after PtrToStructure has built the managed copy.
                Return pInfo
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK)
            Finally
                ' Printer Handle schließen
                ClosePrinter(hPrinter)
                ' Speicher wieder freigeben
                Marshal.FreeHGlobal(pInfoIntPtr)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK)
        End Try
        ' Reached only after an error was shown; the default structure has a Nothing driver name.
        Return New PRINTER_INFO_2
    End Function


#Region "ToolClick Event"


    ''' <summary>
    ''' Dispatches on the tool key. Keys not listed here are ignored.
    ''' </summary>
    Private Sub RTFUltraToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick

        Select Case e.Tool.Key

            Case "mnuAnzeigeZuFavorit"
                ' An empty article id means no document is loaded, so the favourite is neither
                ' written nor deleted. CheckFavorit then refreshes the favourite state for the
                ' current article.
                If strIDArtikel <> "" Then
                    FavoritenDokumentSchreiben(strIDArtikel)
                    CheckFavorit()
                End If

            Case "mnuAnzeigeVonFavorit"
                If strIDArtikel <> "" Then
                    FavoritenDokumentDelete(strIDArtikel)
                    CheckFavorit()
                End If


            Case "mnuAnzeigePDFSpeichern"
                Return

            Case "mnuAnzeigePDFSeitenSpeichern"
                Return

            Case "mnuBearbeitenDrucken"

                ' Stops at once when the loaded document has no pages, so MaximumPage below is
                ' always at least 1.
                If pdfPageView.Document.Pages.Count <= 0 Then Return

                ' nun Windows Drucker Dialog aufrufen
                Dim dlg As PrintDialog = New PrintDialog
                ' The last remembered printer is preselected when one was chosen in an earlier
                ' print.
                dlg.PrinterSettings.PrintFileName = strPDFName
                If aktDrucker <> "" Then dlg.PrinterSettings.PrinterName = aktDrucker

                dlg.PrinterSettings.Copies = 1
                dlg.PrinterSettings.MinimumPage = 1
                dlg.PrinterSettings.MaximumPage = pdfPageView.Document.Pages.Count

                ' The dialog counts pages from 1, while PageNumber is used in this file as a
                ' zero-based index into Pages, so both values are moved up by 1. For example, view
                ' index 4 gives pages 5 to 5, and only the current page is printed unless the user
                ' changes the range.
                dlg.PrinterSettings.FromPage = pdfPageView.PageNumber + 1
                dlg.PrinterSettings.ToPage = pdfPageView.PageNumber + 1

                dlg.AllowCurrentPage = True
                dlg.AllowPrintToFile = False
                dlg.AllowSomePages = True
                dlg.AllowSelection = False
                dlg.AllowCurrentPage = False


                dlg.PrintToFile = False
                dlg.ShowHelp = False
                dlg.ShowNetwork = False

                ' Druckdialog anzeigen
                Dim dlgResult As DialogResult = dlg.ShowDialog()

                ' Wenn Ok geklickt
                If dlgResult = DialogResult.OK Then
                    ' prüfen, wenn die PDF Druck mit cute Datei drucken
                    If dlg.PrinterSettings.PrintToFile = True Then
                        ' The "print to file" box can still be ticked by the user even though
                        ' AllowPrintToFile is off, so the result is checked after OK and the job
                        ' is refused.
                        MessageBox.Show("Das Erstellen von digitalen Dateien aus dieser Anwendung ist laut Lizenzvertrag nicht zulässig!", "MISALOR Reader Lizenzverstoß", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        dlg.Dispose()
                        Return
                    End If

                    ' den aktuellen Drucker sichern
                    aktDrucker = dlg.PrinterSettings.PrinterName


                    ' Drucker info holen
                    Dim PrinterInfos As PRINTER_INFO_2 = GetPrinterInfo(dlg.PrinterSettings.PrinterName)

                    ' Appending "" turns a Nothing driver name from a failed GetPrinterInfo into
                    ' an empty string, so the checks below do not fail on it.
                    Dim strDrucker As String = PrinterInfos.pDriverName & ""

                    ' PDF Drucker nicht erlauben
                    If bolSYSPDFDrucken = False Then
                        ' The test ignores case and matches anywhere in the driver name: a driver
                        ' called "Adobe PDF Converter" holds both "PDF" and "ADOBE" and is
                        ' refused. A system flag bolSYSPDFDrucken set to True skips this test.
                        If InStr(UCase(strDrucker), "PDF") > 0 Or InStr(UCase(strDrucker), "ADOBE") > 0 Then
                            MessageBox.Show("Das Erstellen von PDF-Dokumenten aus dieser Anwendung ist laut Lizenzvertrag nicht zulässig!", "MISALOR Reader Lizenzverstoß", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return
                        End If
                    End If

                    ' ab jezt in bolAktDruck true dann OnActiveChanged
                    bolAktDruck = True
                    bolAktDruck = True
                    ' These global flags mark a print as running for other code that tests them.
                    ' They are set to False again on both the failure path and the success path.
                    bolAktPDFGetPrint = True

                    aktfrmHaupt.Enabled = False
                    ' Disabling the main window and letting pending messages run first makes the
                    ' disabled state take effect before the long print starts.
                    System.Windows.Forms.Application.DoEvents()
                    aktfrmHaupt.SuspendLayout()


                    ' A splash window is shown while the print runs.
                    OpenSplashSPrintBGW()

                    Try
                        ' Printsettings versorgen
                        Dim mySettings As New O2S.Components.PDFView4NET.Printing.PDFPrintSettings(dlg.PrinterSettings)
                        ' Each page is scaled to fit inside the printer's margins, whatever the
                        ' size of the PDF page.
                        mySettings.PageScaling = O2S.Components.PDFView4NET.Printing.PageScaling.FitToPrinterMargins
                        pdfDocument.Print(mySettings)
                    Catch ex As Exception
                        ' Every exception from building the settings or printing is reported as a
                        ' print job already running. The state is then rolled back exactly as on
                        ' success: flags cleared, main window enabled, dialog disposed.
                        MsgBox("Es wird bereits gedruckt!" & vbCrLf & vbCrLf & "Bitte warten Sie den vorhergehenden Druckauftrag ab.", MsgBoxStyle.Information)
                        bolAktDruck = False
                        bolAktPDFGetPrint = False
                        aktfrmHaupt.Enabled = True
                        aktfrmHaupt.ResumeLayout()
                        dlg.Dispose()
                        Return
                    End Try

                    ' The main window is enabled again and the print flags are cleared.
                    aktfrmHaupt.Enabled = True
                    System.Windows.Forms.Application.DoEvents()
                    aktfrmHaupt.ResumeLayout()


                    dlg.Dispose()
                    bolAktPDFGetPrint = False
                    bolAktDruck = False
                End If

            Case "mnuBearbeitenSuchen"
                ' Opens the search page of the web site in the default browser through the shell.
                System.Diagnostics.Process.Start("http://www.reader.example/default.aspx?loc=suchen")


            ' Zoom 100 shows the page at its actual size. The other two items switch to
            ' fit-to-height and fit-to-width zoom modes.
            Case "mnuAnzeigeOriginalgroesze"
                ' aktualisert
                pdfPageView.Zoom = 100

            Case "mnuAnzeigeFenstergroesze"
                ' aktualisert
                pdfPageView.ZoomMode = O2S.Components.PDFView4NET.PDFZoomMode.FitHeight

            Case "mnuAnzeigeFensterbreite"
                ' aktualisert
                pdfPageView.ZoomMode = O2S.Components.PDFView4NET.PDFZoomMode.FitWidth

            Case "mnuAnzeigeZoomVergroeszern2"
                ' aktualisert
                ZoomPlus()

            Case "mnuAnzeigeZoomVerkleinern"
                ' aktualisert
                ZoomMinus()

            ' The bolDisplayStatusChange guard on this and the following state buttons ignores the
            ' ToolClick events raised while ChangeZoomWorkMode or ChangeDisplaystatus unchecks the
            ' other buttons, so those methods are never re-entered.
            Case "mnuAnzeigeZoomBereichVergroeszern"
                ' aktualisert
                If bolDisplayStatusChange = False Then
                    ChangeZoomWorkMode("mnuAnzeigeZoomBereichVergroeszern")
                End If

            Case "mnuAnzeigeZoomDynamisch"
                ' aktualisert
                If bolDisplayStatusChange = False Then
                    ChangeZoomWorkMode("mnuAnzeigeZoomDynamisch")
                End If


            Case "mnuAnzeigeDisplaySinglePage"
                ' aktualisert
                If bolDisplayStatusChange = False Then
                    ChangeDisplaystatus("mnuAnzeigeDisplaySinglePage")
                End If

            Case "mnuAnzeigeDisplayOneColumn"
                ' aktualisert
                If bolDisplayStatusChange = False Then
                    ChangeDisplaystatus("mnuAnzeigeDisplayOneColumn")
                End If

            Case "mnuAnzeigeDisplayTwoColumns"
                ' aktualisert
                If bolDisplayStatusChange = False Then
                    ChangeDisplaystatus("mnuAnzeigeDisplayTwoColumns")
                End If


            Case "mnuAnzeigeTextSelector"
                If bolDisplayStatusChange = False Then
                    ChangeZoomWorkMode("mnuAnzeigeTextSelector")
                End If

            Case "mnuAnzeigeKommentare"
                ' Flackern verhindern
                Me.SuspendLayout()

                ' Works as a toggle: each click flips both controls to the opposite of the
                ' splitter's current visibility.
                If splitKommentar.Visible = True Then
                    splitKommentar.Visible = False
                    panKommentar.Visible = False
                Else

                    splitKommentar.Visible = True
                    panKommentar.Visible = True
                End If

                Me.ResumeLayout()

            Case "mnuAnzeigeProblemmeldung"
                If strIDArtikel <> "" Then
                    ' Opens the problem report as a modal, fixed-size dialog centred on this form,
                    ' with no control box, only for a loaded article.
                    Dim frm As New frmProblemmeldung
                    frm.strIDDokument = strIDArtikel

                    frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                    frm.MaximizeBox = False
                    frm.MinimizeBox = False
                    frm.ShowInTaskbar = False
                    frm.ControlBox = False
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog(Me)
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here.
                    frm.Dispose()
                End If

            Case "mnuAnzeigeRotateRight"
                ' Rotates only the current page, by 90 degrees clockwise. Fix drops any fraction
                ' of the stored rotation.
                Dim pageRotation As Integer = Fix(pdfDocument.Pages(pdfPageView.PageNumber).Rotation)
                pageRotation = pageRotation + 90
                ' Wraps around at the full circle: 270 + 90 = 360 becomes 0.
                If pageRotation >= 360 Then pageRotation = 0
                pdfDocument.Pages(pdfPageView.PageNumber).Rotation = pageRotation

            Case "mnuAnzeigeRotateLeft"
                Dim pageRotation As Integer = Fix(pdfDocument.Pages(pdfPageView.PageNumber).Rotation)
                pageRotation = pageRotation - 90
                ' Wraps around below zero: 0 - 90 = -90 becomes 270.
                If pageRotation < 0 Then pageRotation = 270
                pdfDocument.Pages(pdfPageView.PageNumber).Rotation = pageRotation


            Case "mnuAnzeigeInReader"
                Try
                    Me.SuspendLayout()
                    ' Docks the form into the main window as an MDI child.
                    Me.MdiParent = aktfrmHaupt
                    ' Calls the resize handler directly so the dock and undock menu items are
                    ' switched even if changing MdiParent raises no Resize event.
                    frmPDF_Resize(Me, EventArgs.Empty)
                    Me.ResumeLayout()
                    Me.Refresh()
                Catch ex As Exception

                End Try


            Case "mnuAnzeigeAusReader"
                Try

                    ' The size is saved first because leaving the MDI parent and setting
                    ' WindowState to Normal can change it. The size is restored after pending
                    ' messages have run.
                    Dim w As Int64 = Me.Width
                    Dim h As Int64 = Me.Height
                    Me.SuspendLayout()
                    Me.MdiParent = Nothing
                    Me.StartPosition = FormStartPosition.CenterScreen
                    Me.WindowState = FormWindowState.Normal
                    System.Windows.Forms.Application.DoEvents()
                    Me.Width = w
                    Me.Height = h
                    frmPDF_Resize(Me, EventArgs.Empty)
                    Me.ResumeLayout()
                    Me.Refresh()
                Catch ex As Exception
                    Me.ResumeLayout()
                    Me.Refresh()
                End Try

        End Select

    End Sub


#End Region

#Region "frmPDF_Resize"

    ''' <summary>
    ''' Shows only the menu item that fits the current state. With no MdiParent (a free window) it
    ''' offers "in reader"; as an MDI child it offers "out of reader".
    ''' </summary>
    Private Sub frmPDF_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Jetzt menuitems disable stellen
        If IsNothing(Me.MdiParent) Then
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = True
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = True
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = False
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = False
        Else
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Visible = False
            MainUltraToolbarsManager.Tools("mnuAnzeigeInReader").SharedProps.Enabled = False
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Visible = True
            MainUltraToolbarsManager.Tools("mnuAnzeigeAusReader").SharedProps.Enabled = True
        End If

    End Sub

#End Region

#Region "PDF-View"

#Region "change"

    ''' <summary>
    ''' Turns on the viewer interaction mode for the clicked state button, or turns it off when the
    ''' button was unchecked. The Checked value read here is the state after the click.
    ''' bolDisplayStatusChange stays True for the whole method.
    ''' </summary>
    Private Sub ChangeZoomWorkMode(ByVal strButton As String)
        ' wenn die aktion von Displaystuas kommt, die button change nicht auswerten
        bolDisplayStatusChange = True

        ' schon von änderung betroffenen anderen buttons abschalten, wenn bereits drücken
        Select Case strButton

            Case "mnuAnzeigeZoomBereichVergroeszern"
                Dim tbButtonVergroeszern As Infragistics.Win.UltraWinToolbars.StateButtonTool
                tbButtonVergroeszern = MainUltraToolbarsManager.Tools("mnuAnzeigeZoomBereichVergroeszern")

                ' Before each new mode the view is set to None and repainted, so the old
                ' interaction mode is ended before the new one starts.
                If tbButtonVergroeszern.Checked = True Then
                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.None
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()

                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.ZoomMarquee
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()


                    ' andere, noch gedrückte Buttons heraus nehmen
                    tbButtonVergroeszern = MainUltraToolbarsManager.Tools("mnuAnzeigeZoomDynamisch")
                    ' Unchecking the other two tools keeps the marquee zoom, dynamic zoom and text
                    ' selection tools exclusive. The events these changes may raise are skipped by
                    ' the ToolClick guard.
                    tbButtonVergroeszern.Checked = False

                    tbButtonVergroeszern = MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector")
                    tbButtonVergroeszern.Checked = False

                    ' Marquee and dynamic zoom use the default cursor, while text selection below
                    ' sets the I-beam cursor.
                    pdfPageView.Cursor = Cursors.Default
                Else
                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.None
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()

                End If

            Case "mnuAnzeigeZoomDynamisch"
                Dim tbButtonDynamisch As Infragistics.Win.UltraWinToolbars.StateButtonTool
                tbButtonDynamisch = MainUltraToolbarsManager.Tools("mnuAnzeigeZoomDynamisch")

                If tbButtonDynamisch.Checked = True Then
                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.None
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()

                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.ZoomDynamic
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()

                    ' andere noch gedrückte Buttons heraus nehmen
                    tbButtonDynamisch = MainUltraToolbarsManager.Tools("mnuAnzeigeZoomBereichVergroeszern")
                    tbButtonDynamisch.Checked = False

                    tbButtonDynamisch = MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector")
                    tbButtonDynamisch.Checked = False

                    pdfPageView.Cursor = Cursors.Default
                Else
                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.None
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()
                End If

            Case "mnuAnzeigeTextSelector"
                Dim tbButtonSelector As Infragistics.Win.UltraWinToolbars.StateButtonTool
                tbButtonSelector = MainUltraToolbarsManager.Tools("mnuAnzeigeTextSelector")

                If tbButtonSelector.Checked = True Then

                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.None
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()

                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.TextSelect
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()

                    ' andere noch gedrückte Buttons heraus nehmen
                    tbButtonSelector = MainUltraToolbarsManager.Tools("mnuAnzeigeZoomDynamisch")
                    tbButtonSelector.Checked = False

                    tbButtonSelector = MainUltraToolbarsManager.Tools("mnuAnzeigeZoomBereichVergroeszern")
                    tbButtonSelector.Checked = False

                    ' The I-beam cursor shows text-selection mode. Unchecking this tool sets the
                    ' default cursor back, which the two zoom tools also use.
                    pdfPageView.Cursor = Cursors.IBeam
                Else
                    pdfPageView.WorkMode = O2S.Components.PDFView4NET.UserInteractiveWorkMode.None
                    System.Windows.Forms.Application.DoEvents()
                    pdfPageView.Refresh()
                    pdfPageView.Cursor = Cursors.Default
                End If

        End Select

        ' Cleared only at the end, so nested clicks raised during the method are ignored but later
        ' clicks from the user are handled.
        bolDisplayStatusChange = False
    End Sub

    ''' <summary>
    ''' Sets the page layout for the clicked layout button and unchecks the other two, so that at
    ''' most one layout button stays checked. Unchecking the active button goes back to the layout
    ''' stored in the document. For example, checking "two columns" while "one column" is active
    ''' sets TwoColumnLeft and unchecks "one column", and the nested click for that change is
    ''' ignored.
    ''' </summary>
    Private Sub ChangeDisplaystatus(ByVal strButton As String)
        ' wenn die aktion von Displaystuas kommt, die button change nicht auswerten
        bolDisplayStatusChange = True

        ' schon von änderung betroffenen anderen buttons abschalten, wenn bereits drücken
        Select Case strButton

            Case "mnuAnzeigeDisplaySinglePage"
                Dim tbButtonSinglePage As Infragistics.Win.UltraWinToolbars.StateButtonTool
                tbButtonSinglePage = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplaySinglePage")

                ' As in ChangeZoomWorkMode, Checked already holds the state after the user's
                ' click.
                If tbButtonSinglePage.Checked = True Then
                    pdfPageView.PageDisplayLayout = O2S.Components.PDFView4NET.PDFPageDisplayLayout.SinglePage
                    ' andere noch gedrückte Buttons heraus nehmen
                    tbButtonSinglePage = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayOneColumn")
                    tbButtonSinglePage.Checked = False
                    tbButtonSinglePage = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayTwoColumns")
                    tbButtonSinglePage.Checked = False
                Else
                    ' With no layout button checked, the view uses the layout that the PDF
                    ' document itself asks for.
                    pdfPageView.PageDisplayLayout = O2S.Components.PDFView4NET.PDFPageDisplayLayout.DocumentDefault
                End If

            Case "mnuAnzeigeDisplayOneColumn"
                Dim tbButtonOneColumn As Infragistics.Win.UltraWinToolbars.StateButtonTool
                tbButtonOneColumn = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayOneColumn")

                If tbButtonOneColumn.Checked = True Then
                    pdfPageView.PageDisplayLayout = O2S.Components.PDFView4NET.PDFPageDisplayLayout.OneColumn
                    ' andere noch gedrückte Buttons heraus nehmen
                    tbButtonOneColumn = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplaySinglePage")
                    tbButtonOneColumn.Checked = False
                    tbButtonOneColumn = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayTwoColumns")
                    tbButtonOneColumn.Checked = False
                Else
                    pdfPageView.PageDisplayLayout = O2S.Components.PDFView4NET.PDFPageDisplayLayout.DocumentDefault
                End If

            Case "mnuAnzeigeDisplayTwoColumns"
                Dim tbButtonTwoColumns As Infragistics.Win.UltraWinToolbars.StateButtonTool
                tbButtonTwoColumns = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayTwoColumns")

                If tbButtonTwoColumns.Checked = True Then
                    pdfPageView.PageDisplayLayout = O2S.Components.PDFView4NET.PDFPageDisplayLayout.TwoColumnLeft
                    ' andere noch gedrückte Buttons heraus nehmen
                    tbButtonTwoColumns = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplaySinglePage")
                    tbButtonTwoColumns.Checked = False
                    tbButtonTwoColumns = MainUltraToolbarsManager.Tools("mnuAnzeigeDisplayOneColumn")
                    tbButtonTwoColumns.Checked = False
                Else
                    pdfPageView.PageDisplayLayout = O2S.Components.PDFView4NET.PDFPageDisplayLayout.DocumentDefault
                End If

        End Select

        ' Reset here so that the next click from the user on any state button is handled again.
        bolDisplayStatusChange = False
    End Sub

#End Region

#End Region


End Class

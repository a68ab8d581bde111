' Main MDI window of the reader: it sets up the UI, runs the start-up sequence and routes every
' ribbon or menu command. The constructor translates third-party control texts into German, loads
' an embedded style library, records the machine ID and workstation name, and deletes a leftover
' update installer from the temp folder. Load only starts timStart; its first tick does the heavy
' start-up work. In that work the application exits when no machine ID exists, the database path
' may be asked for, the product group is taken from the licence table, and the data is rebuilt
' behind a splash if the import check asks for it. FormClosing saves state once, guarded by the
' shared bolSYSClosing flag, and then ends the application.
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Threading


Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Felder"

    Private bolAufbau As Boolean = True

    Private bolStartInhalt As Boolean = False
    ''' <summary>
    ''' Read only on the first timer tick. When it is True and the database path is local,
    ''' frmDBEingabe is shown so a new database path can be entered before any data is checked or
    ''' loaded.
    ''' </summary>
    Private bolStartLizenzBeendetUpdateDurchfuehren As Boolean = False
    ''' <summary>
    ''' When True on the first timer tick, the splash is closed and the application exits before any
    ''' data is loaded. The tick also sets it True itself when strSYSMachineID is empty.
    ''' </summary>
    Private bolStartCloseMe As Boolean = False
    ''' <summary>
    ''' Lets the body of timStart_Tick run only once, even if another tick is already queued before
    ''' the timer is stopped.
    ''' </summary>
    Private bolFirsttime As Boolean = True

#End Region

#Region "MainUltraToolbarsManager_ToolClick"
    ''' <summary>
    ''' Dispatches on the tool's Key string. A key with no matching Case does nothing. Two licence
    ''' keys share openLizenzHinzu, and the data-path and licence-reactivation keys both open
    ''' openDBPfade.
    ''' </summary>
    Private Sub MainUltraToolbarsManager_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainUltraToolbarsManager.ToolClick
        Select Case e.Tool.Key
            Case "mnuMISALORNews"
                OpenStart()
            Case "mnuDateiOeffnen"
                OpenOeffnen()
            Case "mnuDateiSchlieszen"

                ' ActiveMdiChild is only used when at least one child exists, so it is not Nothing
                ' here.
                If MdiChildren.Length > 0 Then
                    ActiveMdiChild.Close()
                End If

            Case "mnuDateiBeenden"

                ' The splash is closed and disposed first, and DoEvents lets pending messages run
                ' before Application.Exit. The same sequence appears in the update and start-up
                ' exit paths below.
                If Not IsNothing(aktFRMSplash) Then
                    aktFRMSplash.Close()
                    aktFRMSplash.Dispose()
                End If

                Application.DoEvents()
                Application.Exit()

            Case "mnuInhaltsverzeichnisAnzeigen"

                ' This key returns at once and performs no action.
                Exit Sub

            Case "mnuInhaltsverzeichnisDrucken"
                GetDruckInhaltsverzeichnisAlt()

            Case "mnuFensterueberlappend"
                LayoutMdi(MdiLayout.Cascade)
            Case "mnuFensteruntereinander"
                LayoutMdi(MdiLayout.TileHorizontal)
            Case "mnuFensternebeneinander"
                LayoutMdi(MdiLayout.TileVertical)
            Case "mnuFensterAlle"
                ' The wait cursor is shown while all children close. Any exception from a Close is
                ' caught inside the Try, so the cursor is still reset afterwards.
                Me.Cursor = Cursors.WaitCursor
                Try
                    ' MdiChildren returns an array, so closing a child during the loop does not
                    ' alter the collection being enumerated.
                    For Each frmChild As Form In MdiChildren
                        frmChild.Close()
                    Next
                Catch ex As Exception

                End Try
                Me.Cursor = Cursors.Default


            Case "mnuMISALORHomepage"
                ' Process.Start with a web address hands it to the shell, which opens it in the
                ' default browser. The cases below work the same way.
                Process.Start("http://www.publisher.example")
            Case "mnuMISALORShop"
                Process.Start("http://www.publisher.example/catalog/index.php")
            Case "mnuMISALORVeranstaltungen"
                Process.Start("http://www.publisher.example")
            Case "mnuMISALORKontakt"
                Process.Start("http://www.publisher.example/catalog/info_pages.php?pages_id=8")
            Case "mnuMISALOROrganisation"
                Process.Start("http://www.publisher.example")
            Case "mnuDatenUpdateOnline"
                openLokalWebUpdate(False)
            Case "mnuDatenupdateCD"
                openLokalCDUpdate()
            Case "mnuDatenupdateServer"
                openLokalServerUpdate()
            Case "mnuDatenLizenzhinzu", "mnuDatenLizenzenHinzu"
                openLizenzHinzu()
            Case "mnuDatenLizenzenLoeschen"
                openLizenzLoeschen()
            Case "mnuDatenDatenpfade", "mnuDatenLizenzenReaktivieren"
                openDBPfade()
            Case "mnuDatenProxy"
                openProxy()
            Case "mnuDatenPDFOptionen"
                openPDFOptionen()

            Case "mnuHilfeAGB"
                Process.Start("http://www.publisher.example/catalog/info_pages.php?pages_id=7")
            Case "mnuHilfeAngebotAbokunden"
                Process.Start("http://www.publisher.example/default.aspx?loc=aboservice")
            Case "mnuMISALORNewsletter"
                Process.Start("http://www.reader-service.example/Service2/newsletter/newsletterliste.aspx")
            Case "mnuHilfeHilfe"
                OpenHilfePDF(Me, False)

            Case "mnuHelpUpdateSuchen"

                ' The update dialog opens only when no form named frmInfo is loaded.
                If Not modForm.FormIsLoaded("frmInfo", Me) Then
                    Dim frmFormular As New frmReaderUpdate
                    ' An empty licence object is given to the dialog. Its Status is read after
                    ' ShowDialog returns, because ShowDialog blocks until the dialog closes.
                    Dim aktLizenzPur As New clsLizenzPur("", "", "", "", "", "")

                    frmFormular.aktLizenzPur = aktLizenzPur

                    With frmFormular
                        .MaximizeBox = False
                        .MinimizeBox = False
                        .ShowInTaskbar = True
                        .ControlBox = False

                        .StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                        .TopMost = True

                        .ShowDialog()
                        .Dispose()

                    End With

                    ' "Update" launches the installer from the temp folder and ends the
                    ' application. "Close" and any other status leave the reader running.
                    Select Case aktLizenzPur.Status
                        Case "Update"
                            Dim strTempPfad As String = System.IO.Path.GetTempPath()

                            ' This is the same temp path and file name that the constructor
                            ' deletes at start-up.
                            If System.IO.File.Exists(System.IO.Path.Combine(strTempPfad, strSYSUpdateDatei)) Then
                                Try
                                    Process.Start(System.IO.Path.Combine(strTempPfad, strSYSUpdateDatei))
                                Catch ex As Exception
                                    ' If the installer cannot be started, the user is told and the
                                    ' sub returns without exiting the application.
                                    System.Windows.Forms.MessageBox.Show("Die Update-Datei konnte nicht gestartet werden!", "Update-Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End Try

                                If Not IsNothing(aktFRMSplash) Then
                                    aktFRMSplash.Close()
                                    aktFRMSplash.Dispose()
                                End If

                                Application.DoEvents()
                                Application.Exit()
                            Else
                                System.Windows.Forms.MessageBox.Show("Die Update-Datei konnte nicht gefunden werden!", "Update-Datei", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        Case "Close"

                    End Select


                End If

            Case "mnuHelpOnlineVerbindungtesten"
                openOnlineVerbindungtesten()

            Case "mnuHelpDBPfadBerechtigungenTesten"
                openDBPfadBerechtigungenTesten()

            Case "mnuHelpInfo"

                ' Modal info dialog, shown centred on this window only when no frmInfo is already
                ' open.
                If Not modForm.FormIsLoaded("frmInfo", Me) Then
                    Dim frmInfo As New frmInfo

                    With frmInfo
                        .ShowInTaskbar = False
                        .StartPosition = FormStartPosition.CenterParent
                        .ShowDialog()
                        .Dispose()
                    End With
                End If

            Case "mnuInhaltsuebersicht"            'Inhaltsübersicht und Anleitung
                ' The general contents article is preferred and opened with False. When it is
                ' empty, the app-specific article is opened with True. When both IDs are empty,
                ' nothing happens.
                If strSYSIDArtikelINHALT <> "" Then
                    openArtikelAllgemein(strSYSIDArtikelINHALT, False)
                Else
                    If strSYSIDAppArtikelINHALT <> "" Then
                        openArtikelAllgemein(strSYSIDAppArtikelINHALT, True)
                    End If
                End If

        End Select
    End Sub
#End Region

#Region "FRM Laden"
    ''' <summary>
    ''' Builds the main form. Localisation, styling and workstation set-up all run inside one Try,
    ''' so a failure partway through leaves the remaining steps undone but still reaches
    ''' ResumeLayout and the temp-file cleanup.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Me.Icon = My.Resources.MISALORIcon

        ' One draw-filter instance is shared by the three tab controls below.
        gloInfragisticsNoFocusRect = New InfragisticsNoFocusRect

        tabUpdateStichtag.DrawFilter = gloInfragisticsNoFocusRect
        tabMenu.DrawFilter = gloInfragisticsNoFocusRect
        tabDokumente.DrawFilter = gloInfragisticsNoFocusRect

        Try

            ' Customizer strings belong to the control library as a whole rather than to one
            ' control, so setting them here changes the texts of every tabbed MDI, toolbar and
            ' grid control in the process.
            With Infragistics.Win.UltraWinTabbedMdi.Resources.Customizer
                .SetCustomizedString("MenuItemCancel", "Abbruch")
                .SetCustomizedString("MenuItemClose", "Schließen")
                .SetCustomizedString("MenuItemMaximize", "Maximieren")
                .SetCustomizedString("MenuItemMoveToNextGroup", "Zur nächsten Gruppe hinzufügen")
                .SetCustomizedString("MenuItemMoveToPreviousGroup", "Zur vorhergehenden Gruppe hinzufügen")
                .SetCustomizedString("MenuItemNewHorizontalGroup", "Neue horizontale Gruppe")
                .SetCustomizedString("MenuItemNewVerticalGroup", "Neue vertikale Gruppe")
            End With
            With Infragistics.Win.UltraWinToolbars.Resources.Customizer
                .SetCustomizedString("RibbonDisplayOptions", "Multifunktionsleiste Anzeige-Eigenschaften")
                .SetCustomizedString("RibbonDisplayOptions_AutoHide_Description", "Multifunktionsleiste ausblenden. Klicken Sie oben.")
                .SetCustomizedString("RibbonDisplayOptions_AutoHide_Title", "Multifunktionsleiste automatisch ausblenden")
                .SetCustomizedString("RibbonDisplayOptions_Full_Description", "Multifunktionsleiste, Registerkarten<BR/>und Befehle immer anzeigen")
                .SetCustomizedString("RibbonDisplayOptions_Full_Title", "Registerkarten und Befehle anzeigen")
                .SetCustomizedString("RibbonDisplayOptions_TabsOnly_Description", "Nur Registerkarten anzeigen.<BR/>Klicken Sie auf eine Registerkarte,<BR/>um die Befehle zu zeigen.")
                .SetCustomizedString("RibbonDisplayOptions_TabsOnly_Title", "Registerkarten anzeigen")
                .SetCustomizedString("RibbonPinButton_Expand_TooltipText", "Multifunktionsleiste erweitern")
                .SetCustomizedString("RibbonPinButton_Minimize_TooltipText", "Multifunktionsleiste minimieren")
            End With
            With Infragistics.Win.UltraWinGrid.Resources.Customizer

                ' The {0} placeholders in these texts are filled in by the grid, for example with
                ' the column name.
                .SetCustomizedString("FilterDialogApplyLabelText", "Filter auf {0} mit folgenden Kriterien:")
                .SetCustomizedString("FilterClearButtonToolTip_FilterCell", "Klicken Sie hier, um die Filterkriterien für {0} zu löschen.")
                .SetCustomizedString("FilterClearButtonToolTip_RowSelector", "Klicken Sie hier, um alle Filterkriterien zu löschen.")

                .SetCustomizedString("FilterDialogAllComboItem", "Alle (All)")
                .SetCustomizedString("FilterDialogAnyComboItem", "Jeder (Any)")
                .SetCustomizedString("FilterDialogCancelButtonText", "Abbrechen")
                .SetCustomizedString("FilterDialogConditionAddButtonText", "Hinzufügen")
                .SetCustomizedString("FilterDialogConditionDeleteButtonText", "Löschen")
                .SetCustomizedString("FilterDialogDeleteButton_AccessibleDescription", "Löschen Sie die ausgewählten Einstellungen.")
                .SetCustomizedString("FilterDialogOkButtonNoFiltersText", "Kein Filter")
                .SetCustomizedString("FilterDialogOkButtonText", "&OK")
                .SetCustomizedString("FilterDialogTitle", "Benutzerdefiniert Filter")
                .SetCustomizedString("RowFilterDialogBlanksItem", "(Leerzeichen)")
                .SetCustomizedString("RowFilterDialogDBNullItem", "(DBNull)")
                .SetCustomizedString("RowFilterDialogEmptyTextItem", "(Leerer Text)")

                .SetCustomizedString("RowFilterDropDown_Operator_Contains", "enthält")
                .SetCustomizedString("RowFilterDropDown_Operator_DoesNotContain", "enthält nicht")
                .SetCustomizedString("RowFilterDropDown_Operator_DoesNotEndWith", "endet nicht mit")
                .SetCustomizedString("RowFilterDropDown_Operator_DoesNotMatch", "keine Übereinstimmung mit")
                .SetCustomizedString("RowFilterDropDown_Operator_DoesNotStartWith", "beginnt nicht mit")
                .SetCustomizedString("RowFilterDropDown_Operator_EndsWith", "endet mit")
                .SetCustomizedString("RowFilterDropDown_Operator_Equals", "=")
                .SetCustomizedString("RowFilterDropDown_Operator_GreaterThan", ">")
                .SetCustomizedString("RowFilterDropDown_Operator_GreaterThanOrEqualTo", ">=")
                .SetCustomizedString("RowFilterDropDown_Operator_LessThan", "<")
                .SetCustomizedString("RowFilterDropDown_Operator_LessThanOrEqualTo", "<=")
                .SetCustomizedString("RowFilterDropDown_Operator_Like", "wie")
                .SetCustomizedString("RowFilterDropDown_Operator_Match", "Übereinstimmung")
                .SetCustomizedString("RowFilterDropDown_Operator_NotEquals", "!=")
                .SetCustomizedString("RowFilterDropDown_Operator_NotLike", "nicht wie")
                .SetCustomizedString("RowFilterDropDown_Operator_StartsWith", "beginnt mit")

                .SetCustomizedString("RowFilterDropDownAllItem", "(Alle)")
                .SetCustomizedString("RowFilterDropDownBlanksItem", "(Leer)")
                .SetCustomizedString("RowFilterDropDownCustomItem", "(Benutzerdefiniert)")
                .SetCustomizedString("RowFilterDropDownEquals", "gleich")
                .SetCustomizedString("RowFilterDropDownErrorsItem", "(Fehler)")
                .SetCustomizedString("RowFilterDropDownGreaterThan", "größer als")
                .SetCustomizedString("RowFilterDropDownGreaterThanOrEqualTo", "größer als oder gleich")
                .SetCustomizedString("RowFilterDropDownLessThan", "weniger als")
                .SetCustomizedString("RowFilterDropDownLessThanOrEqualTo", "weniger als oder gleich")
                .SetCustomizedString("RowFilterDropDownLike", "wie")
                .SetCustomizedString("RowFilterDropDownMatch", "entspricht Regular Expression")
                .SetCustomizedString("RowFilterDropDownNonBlanksItem", "(Keine Leerzeichen)")
                .SetCustomizedString("RowFilterDropDownNonErrorsItem", "(Keine Fehler)")
                .SetCustomizedString("RowFilterDropDownNotEquals", "ist nicht gleich")

                .SetCustomizedString("RowFilterLogicalOperator_And", "AND")
                .SetCustomizedString("RowFilterLogicalOperator_Or", "OR")
                .SetCustomizedString("RowFilterPatternCaption", "Ungültiges Suchmuster")

                .SetCustomizedString("RowFilterPatternError", "Fehler beim Analysieren von {0}. Bitte geben Sie ein gültiges Suchmuster ein.")
                .SetCustomizedString("RowFilterPatternException", "Ungültiges Suchmuster {0}.")
                .SetCustomizedString("RowFilterRegexError", "Fehler beim Analysieren der Regular Expression {0}. Bitte geben Sie eine gültige Regular Expression ein.")
                .SetCustomizedString("RowFilterRegexErrorCaption", "Ungültige Regular Expression")
                .SetCustomizedString("RowFilterRegexException", "Ungültige Regular Expression {0}.")

            End With

            ' Paired with the ResumeLayout after the Try. That call runs even when the block
            ' throws, because the exception is caught.
            Me.SuspendLayout()

#Region ""
            'MDI Formblatt-sinnvoll
            aktfrmHaupt = Me
            ' The window title is built from the global version string.
            Me.Text = "MISALOR Reader V " & strSYSSeltaTiaVersion

            ' Pairs with SetFormStart, which FormClosing calls.
            GetFormStart()

            'Initialisiert alle Komponenten
            InitializeUI()

            With Infragistics.Win.UltraWinExplorerBar.Resources.Customizer
                .SetCustomizedString("NavigationQuickCustomizeMenu_ShowMoreButtons", "Mehr Ebenen")
                .SetCustomizedString("NavigationQuickCustomizeMenu_ShowFewerButtons", "Weniger Ebenen")
                .SetCustomizedString("NavigationQuickCustomizeMenu_NavigationPaneOptions", "Navigationsoptionen")
                .SetCustomizedString("NavigationQuickCustomizeMenu_AddOrRemoveButtons", "Ebenen hinzufügen/entfernen")
            End With


            ' An empty machine ID makes the first timer tick show an error and end the
            ' application.
            strSYSMachineID = GetMachineID()

            Dim strArbeitsplatz As String = ""

            strArbeitsplatz = System.Environment.MachineName & "\" & System.Environment.UserName

            If strArbeitsplatz.Length > 200 Then
                strArbeitsplatz = strArbeitsplatz.Substring(0, 200)
            End If

            strSYSArbeitsplatz = strArbeitsplatz


            ' A fresh history table with a single string column IDArtikel is created on every
            ' construction.
            dtSYSTEMPVerlauf = New DataTable

            dtSYSTEMPVerlauf.Columns.Add("IDArtikel", Type.GetType("System.String"))

            ' DoEvents and Refresh let the window paint before the remaining set-up steps run.
            Application.DoEvents()
            Me.Refresh()
            Application.DoEvents()

            ' The list panel is sized first and then hidden through ShowPanListBack(False).
            panListBack.Height = 60
            ShowPanListBack(False)

            panSuchbegriffeTop.Height = 20

            aktfrmHaupt = Me

#End Region

        Catch ex As Exception

        End Try

        Me.ResumeLayout()

        ' Removes an installer left in the temp folder from an earlier update check. This is the
        ' same path the update menu launches after its dialog.
        Dim strTempPfad As String = System.IO.Path.GetTempPath()

        If System.IO.File.Exists(System.IO.Path.Combine(strTempPfad, strSYSUpdateDatei)) Then
            Try
                System.IO.File.Delete(System.IO.Path.Combine(strTempPfad, strSYSUpdateDatei))
            Catch ex As Exception
                ' Dasselbe Installationsprogramm wurde noch einmal heruntergeladen
                ' This is okay.
            End Try
        End If

    End Sub

#End Region

#Region "InitializeUI"


    ''' <summary>
    ''' UI set-up currently consists only of applying the application style.
    ''' </summary>
    Private Sub InitializeUI()

        InitializeAppStyling()

    End Sub

#End Region

#Region "InitializeAppStyling"


    Private Sub InitializeAppStyling()
        ' The style library is read from an embedded resource whose name is resolved relative to
        ' frmHaupt's namespace. Using closes the stream once loading is done, and
        ' UpdateStyleManager applies the loaded styles to the application.
        _appStylingLibrary = New Infragistics.Win.AppStyling.Runtime.ApplicationStyleLibrary

        Using libStream As System.IO.Stream = GetType(frmHaupt).Module.Assembly.GetManifestResourceStream(GetType(frmHaupt), "Office2013DarkGray.isl")
            _appStylingLibrary.Load(libStream)
        End Using

        _appStylingLibrary.UpdateStyleManager()
    End Sub

#End Region

#Region "FRM Activated"

#Region "Private Sub frmHaupt_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated"


    Private Sub frmHaupt_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

#End Region

#End Region

#Region "FRM Load"

#Region "Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load"

    ''' <summary>
    ''' Load only starts the timer, so the heavy start-up work in timStart_Tick runs after the form
    ''' has been shown and the message loop is running.
    ''' </summary>
    Private Sub frmHaupt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        timStart.Enabled = True
        timStart.Start()

    End Sub

#End Region

#Region "Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick"

    Private Sub timStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStart.Tick

        If bolFirsttime = True Then
            bolFirsttime = False

            ' The timer is stopped and the form disabled for the whole start-up sequence; both are
            ' re-enabled at the end of this block.
            timStart.Stop()
            timStart.Enabled = False
            Me.Enabled = False

            Application.DoEvents()
            Me.Refresh()

            'Sichern neues Formblatt
            Me.SuspendLayout()

#Region ""
            InitializeData()

            ' The error is shown only when no earlier step has already set bolStartCloseMe. After
            ' it, the close flag sends the tick into the exit path below.
            If bolStartCloseMe = False And strSYSMachineID = "" Then
                MsgBox("Es konnte keine eindeutige Identifikation des Rechners erstellt werden!" & vbNewLine & vbNewLine & "Dies wird durch systembedingte Probleme hervor gerufen!" & vbNewLine & vbNewLine & "Der Reader muss daher beendet werden.", MsgBoxStyle.Critical, "MISALOR Reader")

                bolStartCloseMe = True
            End If

            ' Exit path: the splash is closed, the application ends, and no data is loaded.
            If bolStartCloseMe = True Then

                If Not IsNothing(aktFRMSplash) Then
                    aktFRMSplash.Close()
                    aktFRMSplash.Dispose()
                End If

                Application.DoEvents()
                Application.Exit()
                Exit Sub
            End If


            If bolSYSDBPfadIsLocal = True Then

                ' Layout is resumed and the window brought forward before the modal dialog, then
                ' suspended again once the dialog returns.
                If bolStartLizenzBeendetUpdateDurchfuehren = True Then
                    Me.ResumeLayout()
                    Me.BringToFront()

                    Dim frmGeaendert As New frmDBEingabe

                    Dim aktGeaendert As New clsGeaendert("", "", "", "")

                    frmGeaendert.aktGeaendert = aktGeaendert

                    With frmGeaendert
                        .FormBorderStyle = FormBorderStyle.Sizable
                        .MaximizeBox = False
                        .MinimizeBox = False
                        .ShowInTaskbar = True
                        .ControlBox = False

                        .StartPosition = System.Windows.Forms.FormStartPosition.CenterParent

                        .ShowDialog(Me)
                        .Dispose()
                    End With

                    ' A non-empty IDHaupt replaces the database path. An empty value keeps the
                    ' current path.
                    If aktGeaendert.IDHaupt <> "" Then
                        strSYSDBPfad = aktGeaendert.IDHaupt
                    End If

                    Me.SuspendLayout()

                End If

                ' When no product group is set yet, it is taken from the first licence row. If
                ' there are no rows, or the value is DBNull, it stays 0 and the import check below
                ' is skipped.
                If intSYSIDINTProduktgruppe = 0 Then
                    If dtLizenzen.Rows.Count > 0 Then
                        Dim drSYSTEMP As DataRow = dtLizenzen.Rows(0)

                        If Not IsDBNull(drSYSTEMP.Item("IDINTProduktgruppe")) Then
                            intSYSIDINTProduktgruppe = CType(drSYSTEMP.Item("IDINTProduktgruppe"), Long)
                        End If


                    End If
                End If


                ' bolSYSStartDatenNochalsLaden is reset to False before CheckDatenClientImport, so
                ' that it is True afterwards only if this check set it.
                If intSYSIDINTProduktgruppe > 0 Then

                    bolSYSStartDatenNochalsLaden = False

                    Call CheckDatenClientImport(strSYSDBPfad, intSYSIDINTProduktgruppe, dtLizenzen, dtAppLizenzen, Me)

                    If bolSYSStartDatenNochalsLaden = True Then

                        ' A splash is shown while the data is cleared and reloaded. Any error is
                        ' shown in a message box, and Finally closes the splash in both cases.
                        Dim frmSplash As New frmSplash

                        Try
                            frmSplash.Show()
                            frmSplash.lblNachrichten.Text = "Bitte warten, die Datenstruktur wird aufgebaut"
                            frmSplash.lblNachrichten.Refresh()
                            Application.DoEvents()

                            aktfrmHaupt.Datenloeschen()

                            aktfrmHaupt.HauptDatenladen(False, "")

                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        Finally
                            frmSplash.Close()
                            frmSplash.Dispose()
                        End Try

                    End If
                End If

            End If


#End Region

            ' Re-enables the form, focuses the search box and marks start-up as complete in
            ' bolSYSStartReady.
            Me.Enabled = True

            Me.ResumeLayout()
            Me.BringToFront()

            txtSuchbegriffe.Focus()

            bolSYSStartReady = True

        End If
    End Sub

#End Region

#End Region

#Region "FRM Load"

#Region "Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing"

    Private Sub frmHaupt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Application.Exit below raises FormClosing once more; that second call has nothing to do.
        If bolSYSClosing = True Then Exit Sub
        bolSYSClosing = True

        Try
            ' Window state and the last open documents are saved in that order. Because both calls
            ' share one Try, an exception in SetFormStart skips SaveLastDokumente and the exit
            ' calls.
            SetFormStart()

            SaveLastDokumente()


            Application.Exit()
            Application.ExitThread()

        Catch ex As Exception

        End Try


    End Sub

#End Region

#End Region

#Region "frmHaupt_ResizeBegin"
    Private Sub frmHaupt_ResizeBegin(sender As Object, e As System.EventArgs) Handles Me.ResizeBegin
        ' Layout is suspended for the whole drag-resize, so the controls are laid out once in
        ' ResizeEnd rather than at every step of the drag.
        Me.SuspendLayout()
    End Sub
#End Region

#Region "frmHaupt_ResizeEnd"
    Private Sub frmHaupt_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        ' Resumes the layout suspended in ResizeBegin and applies it once for the final size.
        Me.ResumeLayout()
    End Sub
#End Region

End Class

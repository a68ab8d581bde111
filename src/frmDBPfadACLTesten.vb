' Checks the current user's access rights on four locations and shows each result on its own tab
' page: the database directory in strSYSDBPfad, the file MISALOR2.fgd inside it, a SeltaTia folder
' under the common application data folder, and the Settings.xml inside that folder. Loading the
' form only starts a timer, and the first tick runs MakeDaten. MakeDaten calls PermissionsLesen
' once per location, passing a selector from 1 to 4 that picks the matching message box, grid and
' tab. PermissionsLesen runs CheckAccountRights, binds the rights table to the grid and colours
' the tab by write access. ListfillDatenpfad and the shared InitializeLayout handler then shape
' the four grids.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class frmDBPfadACLTesten
    Public bolStart As Boolean
    Private bolAufbau As Boolean
    ''' <summary>
    ''' Starts True and is cleared on the first tick, so the checks run once even if another tick
    ''' arrives.
    ''' </summary>
    Private bolFirstTime As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.Icon = My.Resources.MISALORIcon

        ' A new draw filter replaces whatever the global variable held before, and both tab
        ' controls share this one instance.
        gloInfragisticsNoFocusRect = New InfragisticsNoFocusRect

        tabGesamt.DrawFilter = gloInfragisticsNoFocusRect
        Me.tabGesamtPfade.DrawFilter = gloInfragisticsNoFocusRect

    End Sub


    ''' <summary>
    ''' Load happens before the form is shown, so starting the checks from a timer lets the window
    ''' appear before the access tests run.
    ''' </summary>
    Private Sub timStart_Tick(sender As System.Object, e As System.EventArgs) Handles timStart.Tick
        If Me.bolFirstTime = True Then
            Me.bolFirstTime = False

            ' The timer is stopped before any work starts, so no further tick is queued while
            ' DoEvents below pumps messages.
            Me.timStart.Stop()
            Me.timStart.Enabled = False
            Me.SuspendLayout()

            Try
                ' Tabs are looked up by key. If no tab has this key, the lookup throws, MakeDaten
                ' is skipped and the error goes to the message box.
                Me.tabGesamt.Tabs("Lizenzkey").Visible = True
                Me.tabGesamt.Tabs("Lizenzkey").Enabled = True

                Call Me.MakeDaten()

                Application.DoEvents()
            Catch ex As Exception
                ' PermissionsLesen sets the wait cursor before its slower steps, so an exception
                ' there could leave it showing without this reset.
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' ResumeLayout sits after the Try block, so layout resumes on both the success and the
            ' error path.
            Me.ResumeLayout()
        End If
    End Sub

    Private Sub frmDBPfadACLTesten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.timStart.Enabled = True
        Me.timStart.Start()
    End Sub

    Private Sub frmDBPfadACLTesten_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub butTab1Abbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butTab1Abbruch.Click
        '------------------------------------------------------------
        ' Modul frmDBPfadACLTesten verlassen
        '------------------------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each selector must match the location passed with it: 1 is the database folder, 2 is the
    ''' data file in it, 3 is the settings folder and 4 is the settings file.
    ''' </summary>
    Private Sub MakeDaten()
        '-----------------------------------
        'DB Pfad in DB Pfad eintragen
        '-----------------------------------
        Call PermissionsLesen(strSYSDBPfad, 1)

        Call PermissionsLesen(strSYSDBPfad & "\MISALOR2.fgd", 2)

        '-----------------------------------
        ' Pfade aus Registry ermitteln
        '-----------------------------------
        Dim oManager As SettingsManager
        Dim strAppdataAll As String

        oManager = New SettingsManager
        ' Both settings paths are built by plain concatenation on this base folder. For a base of
        ' X, the folder becomes X\SeltaTia and the file becomes X\SeltaTia\Settings.xml.
        strAppdataAll = oManager.GetSpecialFolder("CommonApplicationData")

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'P E R M I S S I O N S   L E S E N
        Dim strSettingsDir As String
        Dim strSettingsFile As String

        strSettingsDir = strAppdataAll & "\" & "SeltaTia"
        strSettingsFile = strAppdataAll & "\SeltaTia\Settings.xml"

        oManager = Nothing

        Call PermissionsLesen(strSettingsDir, 3)

        Call PermissionsLesen(strSettingsFile, 4)

    End Sub

    ''' <summary>
    ''' intArt must be 1 to 4. Any other value leaves dgAkt, txtMeldAkt and tabPermAkt unset, so the
    ''' first use of dgAkt throws.
    ''' </summary>
    Private Sub PermissionsLesen(ByVal strAktPfad As String, ByVal intArt As Short)
        '-----------------------------------------------------------------
        'Zugriffsrechte des Benutzers auf den MISALOR-Pfad überprüfen
        '-----------------------------------------------------------------
        Me.Cursor = Cursors.WaitCursor

        Dim oRights As AccessRightsDetail

        Dim dgAkt As UltraGrid
        Dim tabPermAkt As UltraWinTabControl.UltraTabPageControl
        Dim txtMeldAkt As Infragistics.Win.UltraWinEditors.UltraTextEditor

        Select Case intArt
            Case 1
                txtMeldAkt = Me.txtMeldungDatenpfad
                dgAkt = Me.dgListeDatenpfad
                tabPermAkt = Me.tabPermDatenPfad

            Case 2
                txtMeldAkt = Me.txtMeldungDatendatei
                dgAkt = Me.dgListeDatendatei
                tabPermAkt = Me.tabPermDatenDatei

            Case 3
                txtMeldAkt = Me.txtMeldungINIPfad
                dgAkt = Me.dgListeINIPfad
                tabPermAkt = Me.tabPermINIPfad

            Case 4
                txtMeldAkt = Me.txtMeldungINIDatei
                dgAkt = Me.dgListeINIDatei
                tabPermAkt = Me.tabPermINIDatei

        End Select

        ' The grid is unbound before the test, so it stays empty when the check fails and the
        ' early exit below is taken.
        dgAkt.DataSource = Nothing

        ' Assigning rather than appending clears the text left by any earlier run and starts it
        ' with a date and time stamp.
        txtMeldAkt.Text = Now.ToShortDateString & " " & Now.ToLongTimeString & vbNewLine

        oRights = CheckAccountRights(strAktPfad)

        txtMeldAkt.Text &= strAktPfad & " wurde getestet." & vbNewLine

        ' Refresh repaints the message box at once, so the tested path shows before the table is
        ' built.
        txtMeldAkt.Refresh()
        Me.Cursor = Cursors.Default

        ' When the check does not succeed, no table is bound and ListfillDatenpfad is skipped.
        ' This matters because its named columns would not exist.
        If oRights.bolInOrdnung = True Then
            Me.Cursor = Cursors.WaitCursor
            Dim oTable As New DataTable
            MakeAccountRightsTable(oRights, oTable)
            Me.Cursor = Cursors.Default

            ' Write access counts as present when either full control or write is set. Both flags
            ' are read because Or does not short-circuit.
            If oRights.bolFullControl = True Or oRights.bolWrite = True Then
                txtMeldAkt.Text &= "Schreibzugriff vorhanden!"

                Dim appVorlage02 As New Infragistics.Win.Appearance
                appVorlage02.BackColor = Color.Green
                appVorlage02.BackColor2 = Color.Green
                tabPermAkt.Tab.Appearance = appVorlage02
            Else
                txtMeldAkt.Text &= "Schreibzugriff NICHT vorhanden!"

                Dim appVorlage02 As New Infragistics.Win.Appearance
                appVorlage02.BackColor = Color.Red
                appVorlage02.BackColor2 = Color.Red
                tabPermAkt.Tab.Appearance = appVorlage02
            End If

            ' Binding has to come before ListfillDatenpfad, because the columns exist only after
            ' the grid is bound. MakeAccountRightsTable must produce the columns Berechtigungen,
            ' Zulassen and Verweigern, or the lookups there throw.
            dgAkt.DataSource = oTable.DefaultView

            Call ListfillDatenpfad(dgAkt)
        Else
            txtMeldAkt.Text &= "Schreibzugriff NICHT vorhanden!"

            Dim appVorlage02 As New Infragistics.Win.Appearance
            appVorlage02.BackColor = Color.Red
            appVorlage02.BackColor2 = Color.Red
            tabPermAkt.Tab.Appearance = appVorlage02
            Exit Sub
        End If
    End Sub

    Private Sub ListfillDatenpfad(ByRef dgAkt As UltraGrid)
        Dim columns As Infragistics.Win.UltraWinGrid.ColumnsCollection

        ' Only band 0 is configured, which matches the single-band view set in InitializeLayout.
        With dgAkt.DisplayLayout.Bands(0)
            .Override.AllowColMoving = AllowColMoving.NotAllowed
            .Override.AllowColSwapping = AllowColSwapping.NotAllowed
            .Override.AllowColSizing = AllowColSizing.None
            .Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
            .Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.False
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
            .Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        End With

        columns = dgAkt.DisplayLayout.Bands(0).Columns

        ' Column sizing is disabled above, so these widths are final: 300 + 100 + 100 = 500 pixels
        ' for the three columns.
        columns("Berechtigungen").Width = 300
        columns("Zulassen").Width = 100
        columns("Verweigern").Width = 100

        columns("Berechtigungen").Header.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
        columns("Berechtigungen").Header.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle

        columns("Zulassen").Header.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
        columns("Zulassen").Header.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle

        columns("Verweigern").Header.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
        columns("Verweigern").Header.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle

        ' Keeping the columns out of the column chooser stops users from hiding any of them.
        columns("Berechtigungen").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
        columns("Zulassen").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True
        columns("Verweigern").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True

        columns("Berechtigungen").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        columns("Zulassen").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
        columns("Verweigern").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center

        ' Fixed headers only take effect because InitializeLayout sets UseFixedHeaders. Hiding the
        ' indicator also removes the user's way to unpin them.
        columns("Berechtigungen").Header.Fixed = True
        columns("Berechtigungen").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None

        columns("Zulassen").Header.Fixed = True
        columns("Zulassen").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None

        columns("Verweigern").Header.Fixed = True
        columns("Verweigern").Header.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None

    End Sub

    ''' <summary>
    ''' One handler serves all four grids. It fires when a data source is bound, so it runs before
    ''' ListfillDatenpfad applies the column settings.
    ''' </summary>
    Private Sub dgListe_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgListeDatendatei.InitializeLayout, dgListeDatenpfad.InitializeLayout, dgListeINIDatei.InitializeLayout, dgListeINIPfad.InitializeLayout
        '------------------------------------------------------------
        ' Layout und Design des Grids definieren
        '------------------------------------------------------------
        With e.Layout
            .UseFixedHeaders = True
            .GroupByBox.Hidden = True
            .ViewStyle = ViewStyle.SingleBand
        End With

        'Selektierbar
        e.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
        ' Single selection together with MaxSelectedRows = 1 below limits each grid to one
        ' selected row.
        e.Layout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single

        'Add-New-Box 
        e.Layout.Override.AllowAddNew = AllowAddNew.No

        'Delete Right-Click
        e.Layout.Override.AllowDelete = DefaultableBoolean.False
        ' With adding, deleting and updating all turned off, the grids are read-only views of the
        ' rights table.
        e.Layout.Override.AllowUpdate = DefaultableBoolean.False

        'MaxSelectedRws = 1 
        e.Layout.Override.MaxSelectedRows = 1

        'Header-Selektion nicht zulassen
        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

        'Hintergrund "Row" weiß
        e.Layout.Override.RowAppearance.BackColor = Color.Transparent
        ' Transparent rows let the white layout background set below show through, including on
        ' alternate rows.
        e.Layout.Override.RowAlternateAppearance.BackColor = Color.Transparent

        'Hintergrund -"Cards" weiß
        Dim appVorlageCards As New Infragistics.Win.Appearance
        appVorlageCards.BackColor = Color.White
        appVorlageCards.BorderColor = Color.Transparent
        appVorlageCards.BorderColor2 = Color.Transparent
        appVorlageCards.BorderColor3DBase = Color.Transparent

        ' sender is typed as Object, so this assignment is late-bound and relies on Option Strict
        ' being off.
        sender.DisplayLayout.Appearance = appVorlageCards
    End Sub

End Class
